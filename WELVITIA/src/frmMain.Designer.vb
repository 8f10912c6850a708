Partial Class frmMain
    Inherits System.Windows.Forms.Form


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim Selection1 As TXTextControl.Selection = New TXTextControl.Selection
        Dim ListFormat1 As TXTextControl.ListFormat = New TXTextControl.ListFormat
        Dim ParagraphFormat1 As TXTextControl.ParagraphFormat = New TXTextControl.ParagraphFormat
        Dim ClsDG1 As libERG.clsDangerousGood = New libERG.clsDangerousGood
        Dim ClsDG2 As libERG.clsDangerousGood = New libERG.clsDangerousGood
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tslblSearch = New System.Windows.Forms.ToolStripLabel
        Me.tstxtSearch = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbtnYellowOrder = New System.Windows.Forms.ToolStripButton
        Me.tsbtnBlueOrder = New System.Windows.Forms.ToolStripButton
        Me.tsbtnOrangePage = New System.Windows.Forms.ToolStripButton
        Me.tsbtnPlacards = New System.Windows.Forms.ToolStripButton
        Me.tsbtnRail = New System.Windows.Forms.ToolStripButton
        Me.tsbtnRoad = New System.Windows.Forms.ToolStripButton
        Me.tsbtnTIH = New System.Windows.Forms.ToolStripButton
        Me.tsbtnWater = New System.Windows.Forms.ToolStripButton
        Me.tsbtnChemical = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbtnUnits = New System.Windows.Forms.ToolStripButton
        Me.tsbtnClearSearch = New System.Windows.Forms.ToolStripButton
        Me.tsbtnAdvSearch = New System.Windows.Forms.ToolStripButton
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LanguageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnglishToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FrenchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SpanishToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetLanguageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UnitsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImperialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MetricToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetUnitsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HowToUseERGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabSearch = New System.Windows.Forms.TabPage
        Me.dgvBlue = New System.Windows.Forms.DataGridView
        Me.rtbPrint = New RichTextBoxPrintCtrl
        Me.tabWhitePages = New System.Windows.Forms.TabPage
        Me.lblFloat = New System.Windows.Forms.Label
        Me.pnlTOC = New System.Windows.Forms.Panel
        Me.lblTOC = New System.Windows.Forms.Label
        Me.pnlDocument = New System.Windows.Forms.Panel
        Me.txtxtDocument = New TXTextControl.TextControl
        Me.tabPlacards = New System.Windows.Forms.TabPage
        Me.pnlRail = New System.Windows.Forms.Panel
        Me.pnlPlacards1 = New System.Windows.Forms.Panel
        Me.pnlRoad = New System.Windows.Forms.Panel
        Me.pnlPlacards2 = New System.Windows.Forms.Panel
        Me.picLarge = New System.Windows.Forms.PictureBox
        Me.lblTextLarge = New System.Windows.Forms.Label
        Me.btnPlacards2 = New System.Windows.Forms.Button
        Me.imglstplacardbtns = New System.Windows.Forms.ImageList(Me.components)
        Me.btnRail = New System.Windows.Forms.Button
        Me.btnRoad = New System.Windows.Forms.Button
        Me.btnPlacards1 = New System.Windows.Forms.Button
        Me.tabGuidePage = New System.Windows.Forms.TabPage
        Me.lblFootnote = New System.Windows.Forms.Label
        Me.lblGuidePageList = New System.Windows.Forms.Label
        Me.rtbGuidePage = New RichTextBoxPrintCtrl
        Me.lstGuidePages = New System.Windows.Forms.ListBox
        Me.UcTIH1 = New TIH
        Me.UcGuidePageTitle1 = New ucGuidePageTitle
        Me.tabTIH = New System.Windows.Forms.TabPage
        Me.dgvTIH = New System.Windows.Forms.DataGridView
        Me.UcTIH2 = New TIH
        Me.tabWater = New System.Windows.Forms.TabPage
        Me.dgvWater = New System.Windows.Forms.DataGridView
        Me.tabChemical = New System.Windows.Forms.TabPage
        Me.dgvChemical = New System.Windows.Forms.DataGridView
        Me.tabHistory = New System.Windows.Forms.TabPage
        Me.trvHistory = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.cmsHistory = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.ERGToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnClearSearch = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.picIzone = New System.Windows.Forms.PictureBox
        Me.picZone = New System.Windows.Forms.PictureBox
        Me.ppreviewGuide = New System.Windows.Forms.PrintPreviewDialog
        Me.pdocGuide = New System.Drawing.Printing.PrintDocument
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.pnlSearch = New System.Windows.Forms.Panel
        Me.txtSearchCriteria = New System.Windows.Forms.TextBox
        Me.lblAddInfo = New System.Windows.Forms.Label
        Me.lblField = New System.Windows.Forms.Label
        Me.rdaAnd = New System.Windows.Forms.RadioButton
        Me.rdaOr = New System.Windows.Forms.RadioButton
        Me.lblCriteria = New System.Windows.Forms.Label
        Me.txtCriteria = New System.Windows.Forms.TextBox
        Me.cmbSearchField = New System.Windows.Forms.ComboBox
        Me.btnCloseSearch = New System.Windows.Forms.Button
        Me.ppreviewWhite = New System.Windows.Forms.PrintPreviewDialog
        Me.pdocWhite = New System.Drawing.Printing.PrintDocument
        Me.cmsDataGridView = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiShowAll = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.timerSearch = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabSearch.SuspendLayout()
        CType(Me.dgvBlue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabWhitePages.SuspendLayout()
        Me.pnlDocument.SuspendLayout()
        Me.tabPlacards.SuspendLayout()
        CType(Me.picLarge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabGuidePage.SuspendLayout()
        Me.tabTIH.SuspendLayout()
        CType(Me.dgvTIH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabWater.SuspendLayout()
        CType(Me.dgvWater, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabChemical.SuspendLayout()
        CType(Me.dgvChemical, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabHistory.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.cmsHistory.SuspendLayout()
        CType(Me.picIzone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picZone, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearch.SuspendLayout()
        Me.cmsDataGridView.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslblSearch, Me.tstxtSearch, Me.ToolStripSeparator1, Me.tsbtnYellowOrder, Me.tsbtnBlueOrder, Me.tsbtnOrangePage, Me.tsbtnPlacards, Me.tsbtnRail, Me.tsbtnRoad, Me.tsbtnTIH, Me.tsbtnWater, Me.tsbtnChemical, Me.ToolStripSeparator2, Me.tsbtnUnits, Me.tsbtnClearSearch, Me.tsbtnAdvSearch})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(967, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tslblSearch
        '
        Me.tslblSearch.Name = "tslblSearch"
        Me.tslblSearch.Size = New System.Drawing.Size(40, 22)
        Me.tslblSearch.Text = "Search"
        '
        'tstxtSearch
        '
        Me.tstxtSearch.Name = "tstxtSearch"
        Me.tstxtSearch.Size = New System.Drawing.Size(100, 25)
        Me.tstxtSearch.TextBox.MinimumSize = New System.Drawing.Size(100, 25) 'Mono sizes the box to its text
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsbtnYellowOrder
        '
        Me.tsbtnYellowOrder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnYellowOrder.Image = CType(resources.GetObject("tsbtnYellowOrder.Image"), System.Drawing.Image)
        Me.tsbtnYellowOrder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnYellowOrder.Name = "tsbtnYellowOrder"
        Me.tsbtnYellowOrder.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnYellowOrder.Text = "ToolStripButton3"
        '
        'tsbtnBlueOrder
        '
        Me.tsbtnBlueOrder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnBlueOrder.Image = CType(resources.GetObject("tsbtnBlueOrder.Image"), System.Drawing.Image)
        Me.tsbtnBlueOrder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnBlueOrder.Name = "tsbtnBlueOrder"
        Me.tsbtnBlueOrder.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnBlueOrder.Text = "ToolStripButton1"
        '
        'tsbtnOrangePage
        '
        Me.tsbtnOrangePage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnOrangePage.Image = CType(resources.GetObject("tsbtnOrangePage.Image"), System.Drawing.Image)
        Me.tsbtnOrangePage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnOrangePage.Name = "tsbtnOrangePage"
        Me.tsbtnOrangePage.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnOrangePage.Text = "ToolStripButton1"
        '
        'tsbtnPlacards
        '
        Me.tsbtnPlacards.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnPlacards.Image = CType(resources.GetObject("tsbtnPlacards.Image"), System.Drawing.Image)
        Me.tsbtnPlacards.ImageTransparentColor = System.Drawing.Color.White
        Me.tsbtnPlacards.Name = "tsbtnPlacards"
        Me.tsbtnPlacards.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnPlacards.Text = "ToolStripButton2"
        Me.tsbtnPlacards.ToolTipText = "Table of Placards"
        '
        'tsbtnRail
        '
        Me.tsbtnRail.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnRail.Image = CType(resources.GetObject("tsbtnRail.Image"), System.Drawing.Image)
        Me.tsbtnRail.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnRail.Name = "tsbtnRail"
        Me.tsbtnRail.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnRail.Text = "ToolStripButton1"
        '
        'tsbtnRoad
        '
        Me.tsbtnRoad.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnRoad.Image = CType(resources.GetObject("tsbtnRoad.Image"), System.Drawing.Image)
        Me.tsbtnRoad.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnRoad.Name = "tsbtnRoad"
        Me.tsbtnRoad.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnRoad.Text = "ToolStripButton1"
        '
        'tsbtnTIH
        '
        Me.tsbtnTIH.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnTIH.Image = CType(resources.GetObject("tsbtnTIH.Image"), System.Drawing.Image)
        Me.tsbtnTIH.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnTIH.Name = "tsbtnTIH"
        Me.tsbtnTIH.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnTIH.Text = "ToolStripButton1"
        '
        'tsbtnWater
        '
        Me.tsbtnWater.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnWater.Image = CType(resources.GetObject("tsbtnWater.Image"), System.Drawing.Image)
        Me.tsbtnWater.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnWater.Name = "tsbtnWater"
        Me.tsbtnWater.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnWater.Text = "ToolStripButton2"
        '
        'tsbtnChemical
        '
        Me.tsbtnChemical.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnChemical.Image = CType(resources.GetObject("tsbtnChemical.Image"), System.Drawing.Image)
        Me.tsbtnChemical.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnChemical.Name = "tsbtnChemical"
        Me.tsbtnChemical.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnChemical.Text = "ToolStripButton1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsbtnUnits
        '
        Me.tsbtnUnits.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbtnUnits.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline)
        Me.tsbtnUnits.ForeColor = System.Drawing.Color.Blue
        Me.tsbtnUnits.Image = CType(resources.GetObject("tsbtnUnits.Image"), System.Drawing.Image)
        Me.tsbtnUnits.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnUnits.Name = "tsbtnUnits"
        Me.tsbtnUnits.Size = New System.Drawing.Size(40, 22)
        Me.tsbtnUnits.Text = "Metric"
        '
        'tsbtnClearSearch
        '
        Me.tsbtnClearSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbtnClearSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline)
        Me.tsbtnClearSearch.ForeColor = System.Drawing.Color.Blue
        Me.tsbtnClearSearch.Image = CType(resources.GetObject("tsbtnClearSearch.Image"), System.Drawing.Image)
        Me.tsbtnClearSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnClearSearch.Name = "tsbtnClearSearch"
        Me.tsbtnClearSearch.Size = New System.Drawing.Size(51, 22)
        Me.tsbtnClearSearch.Text = "Show All"
        '
        'tsbtnAdvSearch
        '
        Me.tsbtnAdvSearch.CheckOnClick = True
        Me.tsbtnAdvSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbtnAdvSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline)
        Me.tsbtnAdvSearch.ForeColor = System.Drawing.Color.Blue
        Me.tsbtnAdvSearch.Image = CType(resources.GetObject("tsbtnAdvSearch.Image"), System.Drawing.Image)
        Me.tsbtnAdvSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnAdvSearch.Name = "tsbtnAdvSearch"
        Me.tsbtnAdvSearch.Size = New System.Drawing.Size(95, 22)
        Me.tsbtnAdvSearch.Text = "Advanced Search"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.LanguageToolStripMenuItem, Me.UnitsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(967, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrintToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(96, 22)
        Me.PrintToolStripMenuItem.Text = "&Print"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(96, 22)
        Me.ExitToolStripMenuItem.Text = "&Exit"
        '
        'LanguageToolStripMenuItem
        '
        Me.LanguageToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnglishToolStripMenuItem, Me.FrenchToolStripMenuItem, Me.SpanishToolStripMenuItem, Me.SetLanguageToolStripMenuItem})
        Me.LanguageToolStripMenuItem.Name = "LanguageToolStripMenuItem"
        Me.LanguageToolStripMenuItem.Size = New System.Drawing.Size(66, 20)
        Me.LanguageToolStripMenuItem.Text = "&Language"
        '
        'EnglishToolStripMenuItem
        '
        Me.EnglishToolStripMenuItem.Name = "EnglishToolStripMenuItem"
        Me.EnglishToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.EnglishToolStripMenuItem.Text = "&English"
        '
        'FrenchToolStripMenuItem
        '
        Me.FrenchToolStripMenuItem.Name = "FrenchToolStripMenuItem"
        Me.FrenchToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.FrenchToolStripMenuItem.Text = "&French"
        '
        'SpanishToolStripMenuItem
        '
        Me.SpanishToolStripMenuItem.Name = "SpanishToolStripMenuItem"
        Me.SpanishToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.SpanishToolStripMenuItem.Text = "&Spanish"
        '
        'SetLanguageToolStripMenuItem
        '
        Me.SetLanguageToolStripMenuItem.Name = "SetLanguageToolStripMenuItem"
        Me.SetLanguageToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.SetLanguageToolStripMenuItem.Text = "Set &Default"
        '
        'UnitsToolStripMenuItem
        '
        Me.UnitsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImperialToolStripMenuItem, Me.MetricToolStripMenuItem, Me.SetUnitsToolStripMenuItem})
        Me.UnitsToolStripMenuItem.Name = "UnitsToolStripMenuItem"
        Me.UnitsToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
        Me.UnitsToolStripMenuItem.Text = "&Units"
        '
        'ImperialToolStripMenuItem
        '
        Me.ImperialToolStripMenuItem.Name = "ImperialToolStripMenuItem"
        Me.ImperialToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.ImperialToolStripMenuItem.Text = "&Imperial"
        '
        'MetricToolStripMenuItem
        '
        Me.MetricToolStripMenuItem.Name = "MetricToolStripMenuItem"
        Me.MetricToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.MetricToolStripMenuItem.Text = "&Metric"
        '
        'SetUnitsToolStripMenuItem
        '
        Me.SetUnitsToolStripMenuItem.Enabled = False
        Me.SetUnitsToolStripMenuItem.Name = "SetUnitsToolStripMenuItem"
        Me.SetUnitsToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.SetUnitsToolStripMenuItem.Text = "Set &Default"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HowToUseERGToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'HowToUseERGToolStripMenuItem
        '
        Me.HowToUseERGToolStripMenuItem.Name = "HowToUseERGToolStripMenuItem"
        Me.HowToUseERGToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.HowToUseERGToolStripMenuItem.Text = "&How to Use ERG"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.AboutToolStripMenuItem.Text = "&About"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabSearch)
        Me.TabControl1.Controls.Add(Me.tabWhitePages)
        Me.TabControl1.Controls.Add(Me.tabPlacards)
        Me.TabControl1.Controls.Add(Me.tabGuidePage)
        Me.TabControl1.Controls.Add(Me.tabTIH)
        Me.TabControl1.Controls.Add(Me.tabWater)
        Me.TabControl1.Controls.Add(Me.tabChemical)
        Me.TabControl1.Controls.Add(Me.tabHistory)
        Me.TabControl1.Location = New System.Drawing.Point(169, 52)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.ShowToolTips = True
        Me.TabControl1.Size = New System.Drawing.Size(798, 683)
        Me.TabControl1.TabIndex = 2
        '
        'tabSearch
        '
        Me.tabSearch.BackColor = System.Drawing.Color.Yellow
        Me.tabSearch.Controls.Add(Me.dgvBlue)
        Me.tabSearch.Controls.Add(Me.rtbPrint)
        Me.tabSearch.Location = New System.Drawing.Point(4, 22)
        Me.tabSearch.Name = "tabSearch"
        Me.tabSearch.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSearch.Size = New System.Drawing.Size(790, 657)
        Me.tabSearch.TabIndex = 0
        Me.tabSearch.Tag = "search"
        Me.tabSearch.Text = "Search"
        Me.tabSearch.UseVisualStyleBackColor = True
        '
        'dgvBlue
        '
        Me.dgvBlue.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvBlue.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvBlue.Location = New System.Drawing.Point(6, 6)
        Me.dgvBlue.MultiSelect = False
        Me.dgvBlue.Name = "dgvBlue"
        Me.dgvBlue.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvBlue.Size = New System.Drawing.Size(776, 578)
        Me.dgvBlue.TabIndex = 0
        '
        'rtbPrint
        '
        Me.rtbPrint.Location = New System.Drawing.Point(0, 0)
        Me.rtbPrint.Name = "rtbPrint"
        Me.rtbPrint.Size = New System.Drawing.Size(786, 483)
        Me.rtbPrint.TabIndex = 1
        Me.rtbPrint.Text = ""
        Me.rtbPrint.Visible = False
        '
        'tabWhitePages
        '
        Me.tabWhitePages.BackColor = System.Drawing.Color.Transparent
        Me.tabWhitePages.Controls.Add(Me.lblFloat)
        Me.tabWhitePages.Controls.Add(Me.pnlTOC)
        Me.tabWhitePages.Controls.Add(Me.lblTOC)
        Me.tabWhitePages.Controls.Add(Me.pnlDocument)
        Me.tabWhitePages.Location = New System.Drawing.Point(4, 22)
        Me.tabWhitePages.Name = "tabWhitePages"
        Me.tabWhitePages.Size = New System.Drawing.Size(790, 657)
        Me.tabWhitePages.TabIndex = 7
        Me.tabWhitePages.Tag = "white"
        Me.tabWhitePages.Text = "Table of Contents"
        Me.tabWhitePages.UseVisualStyleBackColor = True
        '
        'lblFloat
        '
        Me.lblFloat.AutoSize = True
        Me.lblFloat.UseCompatibleTextRendering = True 'Mono draws no text in a bordered, auto-sized label otherwise
        Me.lblFloat.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFloat.Location = New System.Drawing.Point(202, 3)
        Me.lblFloat.Name = "lblFloat"
        Me.lblFloat.Size = New System.Drawing.Size(41, 15)
        Me.lblFloat.TabIndex = 6
        Me.lblFloat.Text = "Label1"
        Me.lblFloat.Visible = False
        '
        'pnlTOC
        '
        Me.pnlTOC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTOC.Location = New System.Drawing.Point(7, 19)
        Me.pnlTOC.Name = "pnlTOC"
        Me.pnlTOC.Size = New System.Drawing.Size(189, 559)
        Me.pnlTOC.TabIndex = 5
        '
        'lblTOC
        '
        Me.lblTOC.AutoSize = True
        Me.lblTOC.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTOC.Location = New System.Drawing.Point(5, 1)
        Me.lblTOC.Name = "lblTOC"
        Me.lblTOC.Size = New System.Drawing.Size(137, 17)
        Me.lblTOC.TabIndex = 4
        Me.lblTOC.Text = "Table of Contents"
        '
        'pnlDocument
        '
        Me.pnlDocument.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlDocument.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlDocument.Controls.Add(Me.txtxtDocument)
        Me.pnlDocument.Location = New System.Drawing.Point(202, 19)
        Me.pnlDocument.Name = "pnlDocument"
        Me.pnlDocument.Size = New System.Drawing.Size(580, 559)
        Me.pnlDocument.TabIndex = 8
        '
        'txtxtDocument
        '
        Me.txtxtDocument.AcceptsTab = False
        Me.txtxtDocument.AllowUndo = False
        Me.txtxtDocument.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtxtDocument.EditMode = TXTextControl.EditMode.ReadOnly
        Me.txtxtDocument.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtxtDocument.Location = New System.Drawing.Point(4, -1)
        Me.txtxtDocument.Name = "txtxtDocument"
        Selection1.FontName = "Arial"
        Selection1.FontSize = CType(200, Long)
        Selection1.ForeColor = System.Drawing.SystemColors.WindowText
        Selection1.FormattingStyle = "[Normal]"
        ListFormat1.CharAfterNumber = ""
        ListFormat1.HangingIndent = 0
        Selection1.ListFormat = ListFormat1
        ParagraphFormat1.AbsoluteLineSpacing = 228
        Selection1.ParagraphFormat = ParagraphFormat1
        Selection1.Text = ""
        Selection1.TextBackColor = System.Drawing.SystemColors.Window
        Me.txtxtDocument.Selection = Selection1
        Me.txtxtDocument.Size = New System.Drawing.Size(570, 559)
        Me.txtxtDocument.TabIndex = 8
        '
        'tabPlacards
        '
        Me.tabPlacards.BackColor = System.Drawing.Color.Transparent
        Me.tabPlacards.Controls.Add(Me.pnlRail)
        Me.tabPlacards.Controls.Add(Me.pnlPlacards1)
        Me.tabPlacards.Controls.Add(Me.pnlRoad)
        Me.tabPlacards.Controls.Add(Me.pnlPlacards2)
        Me.tabPlacards.Controls.Add(Me.picLarge)
        Me.tabPlacards.Controls.Add(Me.lblTextLarge)
        Me.tabPlacards.Controls.Add(Me.btnPlacards2)
        Me.tabPlacards.Controls.Add(Me.btnRail)
        Me.tabPlacards.Controls.Add(Me.btnRoad)
        Me.tabPlacards.Controls.Add(Me.btnPlacards1)
        Me.tabPlacards.Location = New System.Drawing.Point(4, 22)
        Me.tabPlacards.Name = "tabPlacards"
        Me.tabPlacards.Size = New System.Drawing.Size(790, 657)
        Me.tabPlacards.TabIndex = 6
        Me.tabPlacards.Tag = "placards"
        Me.tabPlacards.Text = "Placards"
        Me.tabPlacards.UseVisualStyleBackColor = True
        '
        'pnlRail
        '
        Me.pnlRail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlRail.BackColor = System.Drawing.Color.White
        Me.pnlRail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlRail.Location = New System.Drawing.Point(3, 3)
        Me.pnlRail.Name = "pnlRail"
        Me.pnlRail.Size = New System.Drawing.Size(464, 572)
        Me.pnlRail.TabIndex = 13
        Me.pnlRail.Visible = False
        '
        'pnlPlacards1
        '
        Me.pnlPlacards1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlPlacards1.BackColor = System.Drawing.Color.White
        Me.pnlPlacards1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPlacards1.Location = New System.Drawing.Point(3, 3)
        Me.pnlPlacards1.Name = "pnlPlacards1"
        Me.pnlPlacards1.Size = New System.Drawing.Size(464, 572)
        Me.pnlPlacards1.TabIndex = 12
        '
        'pnlRoad
        '
        Me.pnlRoad.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlRoad.BackColor = System.Drawing.Color.White
        Me.pnlRoad.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlRoad.Location = New System.Drawing.Point(3, 3)
        Me.pnlRoad.Name = "pnlRoad"
        Me.pnlRoad.Size = New System.Drawing.Size(464, 572)
        Me.pnlRoad.TabIndex = 11
        Me.pnlRoad.Visible = False
        '
        'pnlPlacards2
        '
        Me.pnlPlacards2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlPlacards2.BackColor = System.Drawing.Color.White
        Me.pnlPlacards2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPlacards2.Location = New System.Drawing.Point(3, 3)
        Me.pnlPlacards2.Name = "pnlPlacards2"
        Me.pnlPlacards2.Size = New System.Drawing.Size(464, 572)
        Me.pnlPlacards2.TabIndex = 10
        Me.pnlPlacards2.Visible = False
        '
        'picLarge
        '
        Me.picLarge.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picLarge.BackColor = System.Drawing.Color.White
        Me.picLarge.Location = New System.Drawing.Point(431, 3)
        Me.picLarge.Name = "picLarge"
        Me.picLarge.Size = New System.Drawing.Size(239, 239)
        Me.picLarge.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picLarge.TabIndex = 1
        Me.picLarge.TabStop = False
        '
        'lblTextLarge
        '
        Me.lblTextLarge.BackColor = System.Drawing.Color.White
        Me.lblTextLarge.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTextLarge.Location = New System.Drawing.Point(486, 3)
        Me.lblTextLarge.Name = "lblTextLarge"
        Me.lblTextLarge.Size = New System.Drawing.Size(461, 377)
        Me.lblTextLarge.TabIndex = 4
        Me.lblTextLarge.Visible = False
        '
        'btnPlacards2
        '
        Me.btnPlacards2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPlacards2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnPlacards2.ImageKey = "placards2"
        Me.btnPlacards2.ImageList = Me.imglstplacardbtns
        Me.btnPlacards2.Location = New System.Drawing.Point(518, 456)
        Me.btnPlacards2.Name = "btnPlacards2"
        Me.btnPlacards2.Size = New System.Drawing.Size(84, 119)
        Me.btnPlacards2.TabIndex = 7
        Me.btnPlacards2.UseVisualStyleBackColor = True
        '
        'imglstplacardbtns
        '
        Me.imglstplacardbtns.ImageStream = CType(resources.GetObject("imglstplacardbtns.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstplacardbtns.TransparentColor = System.Drawing.Color.Transparent
        Me.imglstplacardbtns.Images.SetKeyName(0, "placards1")
        Me.imglstplacardbtns.Images.SetKeyName(1, "placards2")
        Me.imglstplacardbtns.Images.SetKeyName(2, "rail")
        Me.imglstplacardbtns.Images.SetKeyName(3, "road")
        Me.imglstplacardbtns.Images.SetKeyName(4, "placards1old")
        '
        'btnRail
        '
        Me.btnRail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRail.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnRail.ImageKey = "rail"
        Me.btnRail.ImageList = Me.imglstplacardbtns
        Me.btnRail.Location = New System.Drawing.Point(608, 456)
        Me.btnRail.Name = "btnRail"
        Me.btnRail.Size = New System.Drawing.Size(84, 119)
        Me.btnRail.TabIndex = 6
        Me.btnRail.UseVisualStyleBackColor = True
        '
        'btnRoad
        '
        Me.btnRoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRoad.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnRoad.ImageKey = "road"
        Me.btnRoad.ImageList = Me.imglstplacardbtns
        Me.btnRoad.Location = New System.Drawing.Point(698, 456)
        Me.btnRoad.Name = "btnRoad"
        Me.btnRoad.Size = New System.Drawing.Size(84, 119)
        Me.btnRoad.TabIndex = 5
        Me.btnRoad.UseVisualStyleBackColor = True
        '
        'btnPlacards1
        '
        Me.btnPlacards1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPlacards1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnPlacards1.ImageKey = "placards1"
        Me.btnPlacards1.ImageList = Me.imglstplacardbtns
        Me.btnPlacards1.Location = New System.Drawing.Point(428, 456)
        Me.btnPlacards1.Name = "btnPlacards1"
        Me.btnPlacards1.Size = New System.Drawing.Size(84, 119)
        Me.btnPlacards1.TabIndex = 3
        Me.btnPlacards1.UseVisualStyleBackColor = True
        '
        'tabGuidePage
        '
        Me.tabGuidePage.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.tabGuidePage.Controls.Add(Me.lblFootnote)
        Me.tabGuidePage.Controls.Add(Me.lblGuidePageList)
        Me.tabGuidePage.Controls.Add(Me.rtbGuidePage)
        Me.tabGuidePage.Controls.Add(Me.lstGuidePages)
        Me.tabGuidePage.Controls.Add(Me.UcTIH1)
        Me.tabGuidePage.Controls.Add(Me.UcGuidePageTitle1)
        Me.tabGuidePage.Location = New System.Drawing.Point(4, 22)
        Me.tabGuidePage.Name = "tabGuidePage"
        Me.tabGuidePage.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGuidePage.Size = New System.Drawing.Size(790, 657)
        Me.tabGuidePage.TabIndex = 1
        Me.tabGuidePage.Tag = "guidepage"
        Me.tabGuidePage.Text = "Emergency Response Guides"
        Me.tabGuidePage.UseVisualStyleBackColor = True
        '
        'lblFootnote
        '
        Me.lblFootnote.AutoSize = True
        Me.lblFootnote.UseCompatibleTextRendering = True 'Mono draws no text in a bordered, auto-sized label otherwise
        Me.lblFootnote.BackColor = System.Drawing.Color.White
        Me.lblFootnote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFootnote.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFootnote.Location = New System.Drawing.Point(132, 551)
        Me.lblFootnote.Name = "lblFootnote"
        Me.lblFootnote.Size = New System.Drawing.Size(564, 18)
        Me.lblFootnote.TabIndex = 12
        Me.lblFootnote.Text = "*For information on ""Compatibility Group"" letters, refer to the Glossary section." & _
            ""
        '
        'lblGuidePageList
        '
        Me.lblGuidePageList.AutoSize = True
        Me.lblGuidePageList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGuidePageList.Location = New System.Drawing.Point(6, 11)
        Me.lblGuidePageList.Name = "lblGuidePageList"
        Me.lblGuidePageList.Size = New System.Drawing.Size(79, 13)
        Me.lblGuidePageList.TabIndex = 10
        Me.lblGuidePageList.Text = "Guide Pages"
        '
        'rtbGuidePage
        '
        Me.rtbGuidePage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rtbGuidePage.BackColor = System.Drawing.Color.White
        Me.rtbGuidePage.Location = New System.Drawing.Point(132, 261)
        Me.rtbGuidePage.Name = "rtbGuidePage"
        Me.rtbGuidePage.ReadOnly = True
        Me.rtbGuidePage.RightMargin = 685
        Me.rtbGuidePage.Size = New System.Drawing.Size(728, 283)
        Me.rtbGuidePage.TabIndex = 11
        Me.rtbGuidePage.Text = ""
        '
        'lstGuidePages
        '
        Me.lstGuidePages.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstGuidePages.FormattingEnabled = True
        Me.lstGuidePages.Location = New System.Drawing.Point(6, 30)
        Me.lstGuidePages.Name = "lstGuidePages"
        Me.lstGuidePages.Size = New System.Drawing.Size(120, 524)
        Me.lstGuidePages.TabIndex = 9
        '
        'UcTIH1
        '
        Me.UcTIH1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcTIH1.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.UcTIH1.ChangeUnit = "METRIC"
        Me.UcTIH1.DangerousGood = ClsDG1
        Me.UcTIH1.ID = ""
        Me.UcTIH1.IZoneVisible = False
        Me.UcTIH1.LargeIsolate = ""
        Me.UcTIH1.LargeProtectDay = ""
        Me.UcTIH1.LargeProtectNight = ""
        Me.UcTIH1.Location = New System.Drawing.Point(132, 6)
        Me.UcTIH1.Name = "UcTIH1"
        Me.UcTIH1.ShowParent = False
        Me.UcTIH1.ShowTIH = True
        Me.UcTIH1.ShowWater = False
        Me.UcTIH1.Size = New System.Drawing.Size(559, 157)
        Me.UcTIH1.SmallIsolate = ""
        Me.UcTIH1.SmallProtectDay = ""
        Me.UcTIH1.SmallProtectNight = ""
        Me.UcTIH1.TabIndex = 8
        Me.UcTIH1.UnmodifiedName = Nothing
        Me.UcTIH1.ZoneVisible = False
        '
        'UcGuidePageTitle1
        '
        Me.UcGuidePageTitle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.UcGuidePageTitle1.Location = New System.Drawing.Point(132, 169)
        Me.UcGuidePageTitle1.Name = "UcGuidePageTitle1"
        Me.UcGuidePageTitle1.Size = New System.Drawing.Size(728, 82)
        Me.UcGuidePageTitle1.TabIndex = 5
        '
        'tabTIH
        '
        Me.tabTIH.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.tabTIH.Controls.Add(Me.dgvTIH)
        Me.tabTIH.Controls.Add(Me.UcTIH2)
        Me.tabTIH.Location = New System.Drawing.Point(4, 22)
        Me.tabTIH.Name = "tabTIH"
        Me.tabTIH.Size = New System.Drawing.Size(790, 657)
        Me.tabTIH.TabIndex = 2
        Me.tabTIH.Tag = "tih"
        Me.tabTIH.Text = "TIIPAD"
        Me.tabTIH.ToolTipText = "Table of Initial Isolation and Protective Action Distances"
        Me.tabTIH.UseVisualStyleBackColor = True
        '
        'dgvTIH
        '
        Me.dgvTIH.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgvTIH.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTIH.Location = New System.Drawing.Point(8, 116)
        Me.dgvTIH.Name = "dgvTIH"
        Me.dgvTIH.Size = New System.Drawing.Size(749, 458)
        Me.dgvTIH.TabIndex = 1
        '
        'UcTIH2
        '
        Me.UcTIH2.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.UcTIH2.ChangeUnit = "METRIC"
        Me.UcTIH2.DangerousGood = ClsDG2
        Me.UcTIH2.ID = ""
        Me.UcTIH2.IZoneVisible = False
        Me.UcTIH2.LargeIsolate = ""
        Me.UcTIH2.LargeProtectDay = ""
        Me.UcTIH2.LargeProtectNight = ""
        Me.UcTIH2.Location = New System.Drawing.Point(8, 3)
        Me.UcTIH2.Name = "UcTIH2"
        Me.UcTIH2.ShowParent = False
        Me.UcTIH2.ShowTIH = False
        Me.UcTIH2.ShowWater = False
        Me.UcTIH2.Size = New System.Drawing.Size(728, 113)
        Me.UcTIH2.SmallIsolate = ""
        Me.UcTIH2.SmallProtectDay = ""
        Me.UcTIH2.SmallProtectNight = ""
        Me.UcTIH2.TabIndex = 0
        Me.UcTIH2.UnmodifiedName = Nothing
        Me.UcTIH2.ZoneVisible = False
        '
        'tabWater
        '
        Me.tabWater.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.tabWater.Controls.Add(Me.dgvWater)
        Me.tabWater.Location = New System.Drawing.Point(4, 22)
        Me.tabWater.Name = "tabWater"
        Me.tabWater.Size = New System.Drawing.Size(790, 657)
        Me.tabWater.TabIndex = 3
        Me.tabWater.Tag = "water"
        Me.tabWater.Text = "Water Reactive"
        Me.tabWater.ToolTipText = "Water Reactive Materials"
        Me.tabWater.UseVisualStyleBackColor = True
        '
        'dgvWater
        '
        Me.dgvWater.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvWater.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvWater.Location = New System.Drawing.Point(3, 3)
        Me.dgvWater.Name = "dgvWater"
        Me.dgvWater.Size = New System.Drawing.Size(776, 578)
        Me.dgvWater.TabIndex = 0
        '
        'tabChemical
        '
        Me.tabChemical.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.tabChemical.Controls.Add(Me.dgvChemical)
        Me.tabChemical.Location = New System.Drawing.Point(4, 22)
        Me.tabChemical.Name = "tabChemical"
        Me.tabChemical.Size = New System.Drawing.Size(790, 657)
        Me.tabChemical.TabIndex = 4
        Me.tabChemical.Tag = "chemical"
        Me.tabChemical.Text = "Chemical Warfare"
        Me.tabChemical.UseVisualStyleBackColor = True
        '
        'dgvChemical
        '
        Me.dgvChemical.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgvChemical.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvChemical.Location = New System.Drawing.Point(8, 3)
        Me.dgvChemical.Name = "dgvChemical"
        Me.dgvChemical.Size = New System.Drawing.Size(776, 578)
        Me.dgvChemical.TabIndex = 0
        '
        'tabHistory
        '
        Me.tabHistory.BackColor = System.Drawing.Color.Transparent
        Me.tabHistory.Controls.Add(Me.trvHistory)
        Me.tabHistory.Location = New System.Drawing.Point(4, 22)
        Me.tabHistory.Name = "tabHistory"
        Me.tabHistory.Size = New System.Drawing.Size(790, 657)
        Me.tabHistory.TabIndex = 5
        Me.tabHistory.Tag = "history"
        Me.tabHistory.Text = "History"
        Me.tabHistory.UseVisualStyleBackColor = True
        '
        'trvHistory
        '
        Me.trvHistory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.trvHistory.ImageIndex = 0
        Me.trvHistory.ImageList = Me.ImageList1
        Me.trvHistory.Location = New System.Drawing.Point(8, 3)
        Me.trvHistory.Name = "trvHistory"
        Me.trvHistory.SelectedImageIndex = 0
        Me.trvHistory.Size = New System.Drawing.Size(779, 578)
        Me.trvHistory.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "selvaza.gif")
        Me.ImageList1.Images.SetKeyName(1, "blue.gif")
        Me.ImageList1.Images.SetKeyName(2, "yellow.gif")
        Me.ImageList1.Images.SetKeyName(3, "orange.gif")
        Me.ImageList1.Images.SetKeyName(4, "rail.gif")
        Me.ImageList1.Images.SetKeyName(5, "road.gif")
        Me.ImageList1.Images.SetKeyName(6, "tih.gif")
        Me.ImageList1.Images.SetKeyName(7, "water.gif")
        Me.ImageList1.Images.SetKeyName(8, "chemical.gif")
        Me.ImageList1.Images.SetKeyName(9, "blank.gif")
        Me.ImageList1.Images.SetKeyName(10, "Find_s.gif")
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBar1, Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 661)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(967, 22)
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(300, 16)
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(111, 17)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(111, 17)
        Me.ToolStripStatusLabel2.Text = "ToolStripStatusLabel2"
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'cmsHistory
        '
        Me.cmsHistory.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDelete})
        Me.cmsHistory.Name = "cmsHistory"
        Me.cmsHistory.Size = New System.Drawing.Size(106, 26)
        '
        'tsmiDelete
        '
        Me.tsmiDelete.Name = "tsmiDelete"
        Me.tsmiDelete.Size = New System.Drawing.Size(105, 22)
        Me.tsmiDelete.Text = "Delete"
        '
        'btnClearSearch
        '
        Me.btnClearSearch.Location = New System.Drawing.Point(83, 132)
        Me.btnClearSearch.Name = "btnClearSearch"
        Me.btnClearSearch.Size = New System.Drawing.Size(69, 23)
        Me.btnClearSearch.TabIndex = 8
        Me.btnClearSearch.Text = "Clear"
        Me.ERGToolTip.SetToolTip(Me.btnClearSearch, "Delete all criteria")
        Me.btnClearSearch.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(9, 132)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(68, 23)
        Me.btnAdd.TabIndex = 3
        Me.btnAdd.Text = "Add"
        Me.ERGToolTip.SetToolTip(Me.btnAdd, "Include in Search Criteria")
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'picIzone
        '
        Me.picIzone.BackColor = System.Drawing.Color.White
        Me.picIzone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picIzone.Image = CType(resources.GetObject("picIzone.Image"), System.Drawing.Image)
        Me.picIzone.InitialImage = Nothing
        Me.picIzone.Location = New System.Drawing.Point(0, 0)
        Me.picIzone.Name = "picIzone"
        Me.picIzone.Size = New System.Drawing.Size(224, 152)
        Me.picIzone.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picIzone.TabIndex = 4
        Me.picIzone.TabStop = False
        Me.picIzone.Visible = False
        '
        'picZone
        '
        Me.picZone.BackColor = System.Drawing.Color.White
        Me.picZone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picZone.Image = CType(resources.GetObject("picZone.Image"), System.Drawing.Image)
        Me.picZone.Location = New System.Drawing.Point(8, 8)
        Me.picZone.Name = "picZone"
        Me.picZone.Size = New System.Drawing.Size(496, 232)
        Me.picZone.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picZone.TabIndex = 5
        Me.picZone.TabStop = False
        Me.picZone.Visible = False
        '
        'ppreviewGuide
        '
        Me.ppreviewGuide.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.ppreviewGuide.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.ppreviewGuide.ClientSize = New System.Drawing.Size(400, 300)
        Me.ppreviewGuide.Document = Me.pdocGuide
        Me.ppreviewGuide.Enabled = True
        Me.ppreviewGuide.Icon = CType(resources.GetObject("ppreviewGuide.Icon"), System.Drawing.Icon)
        Me.ppreviewGuide.Name = "PrintPreviewDialog1"
        Me.ppreviewGuide.Visible = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.Document = Me.pdocGuide
        Me.PrintDialog1.UseEXDialog = True
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = System.Drawing.Color.Silver
        Me.pnlSearch.Controls.Add(Me.txtSearchCriteria)
        Me.pnlSearch.Controls.Add(Me.lblAddInfo)
        Me.pnlSearch.Controls.Add(Me.lblField)
        Me.pnlSearch.Controls.Add(Me.btnClearSearch)
        Me.pnlSearch.Controls.Add(Me.rdaAnd)
        Me.pnlSearch.Controls.Add(Me.rdaOr)
        Me.pnlSearch.Controls.Add(Me.lblCriteria)
        Me.pnlSearch.Controls.Add(Me.txtCriteria)
        Me.pnlSearch.Controls.Add(Me.btnAdd)
        Me.pnlSearch.Controls.Add(Me.cmbSearchField)
        Me.pnlSearch.Controls.Add(Me.btnCloseSearch)
        Me.pnlSearch.Location = New System.Drawing.Point(3, 52)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(164, 606)
        Me.pnlSearch.TabIndex = 6
        Me.pnlSearch.Visible = False
        '
        'txtSearchCriteria
        '
        Me.txtSearchCriteria.Location = New System.Drawing.Point(4, 194)
        Me.txtSearchCriteria.Multiline = True
        Me.txtSearchCriteria.Name = "txtSearchCriteria"
        Me.txtSearchCriteria.ReadOnly = True
        Me.txtSearchCriteria.Size = New System.Drawing.Size(157, 405)
        Me.txtSearchCriteria.TabIndex = 12
        '
        'lblAddInfo
        '
        Me.lblAddInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddInfo.ForeColor = System.Drawing.Color.Blue
        Me.lblAddInfo.Location = New System.Drawing.Point(3, 160)
        Me.lblAddInfo.Name = "lblAddInfo"
        Me.lblAddInfo.Size = New System.Drawing.Size(158, 29)
        Me.lblAddInfo.TabIndex = 11
        Me.lblAddInfo.Text = "Press ENTER for results."
        Me.lblAddInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblField
        '
        Me.lblField.AutoSize = True
        Me.lblField.Location = New System.Drawing.Point(6, 59)
        Me.lblField.Name = "lblField"
        Me.lblField.Size = New System.Drawing.Size(29, 13)
        Me.lblField.TabIndex = 10
        Me.lblField.Text = "Field"
        '
        'rdaAnd
        '
        Me.rdaAnd.AutoSize = True
        Me.rdaAnd.Location = New System.Drawing.Point(82, 107)
        Me.rdaAnd.Name = "rdaAnd"
        Me.rdaAnd.Size = New System.Drawing.Size(44, 17)
        Me.rdaAnd.TabIndex = 7
        Me.rdaAnd.Text = "And"
        Me.rdaAnd.UseVisualStyleBackColor = True
        '
        'rdaOr
        '
        Me.rdaOr.AutoSize = True
        Me.rdaOr.Checked = True
        Me.rdaOr.Location = New System.Drawing.Point(23, 107)
        Me.rdaOr.Name = "rdaOr"
        Me.rdaOr.Size = New System.Drawing.Size(36, 17)
        Me.rdaOr.TabIndex = 6
        Me.rdaOr.TabStop = True
        Me.rdaOr.Text = "Or"
        Me.rdaOr.UseVisualStyleBackColor = True
        '
        'lblCriteria
        '
        Me.lblCriteria.AutoSize = True
        Me.lblCriteria.Location = New System.Drawing.Point(3, 12)
        Me.lblCriteria.Name = "lblCriteria"
        Me.lblCriteria.Size = New System.Drawing.Size(68, 13)
        Me.lblCriteria.TabIndex = 5
        Me.lblCriteria.Text = "Search Term"
        '
        'txtCriteria
        '
        Me.txtCriteria.Location = New System.Drawing.Point(3, 30)
        Me.txtCriteria.Name = "txtCriteria"
        Me.txtCriteria.Size = New System.Drawing.Size(157, 20)
        Me.txtCriteria.TabIndex = 4
        '
        'cmbSearchField
        '
        Me.cmbSearchField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSearchField.FormattingEnabled = True
        Me.cmbSearchField.Location = New System.Drawing.Point(3, 77)
        Me.cmbSearchField.Name = "cmbSearchField"
        Me.cmbSearchField.Size = New System.Drawing.Size(157, 21)
        Me.cmbSearchField.TabIndex = 2
        '
        'btnCloseSearch
        '
        Me.btnCloseSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCloseSearch.Location = New System.Drawing.Point(142, 2)
        Me.btnCloseSearch.Name = "btnCloseSearch"
        Me.btnCloseSearch.Size = New System.Drawing.Size(18, 17)
        Me.btnCloseSearch.TabIndex = 0
        Me.btnCloseSearch.Text = "X"
        Me.btnCloseSearch.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCloseSearch.UseVisualStyleBackColor = True
        '
        'ppreviewWhite
        '
        Me.ppreviewWhite.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.ppreviewWhite.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.ppreviewWhite.ClientSize = New System.Drawing.Size(400, 300)
        Me.ppreviewWhite.Document = Me.pdocWhite
        Me.ppreviewWhite.Enabled = True
        Me.ppreviewWhite.Icon = CType(resources.GetObject("ppreviewWhite.Icon"), System.Drawing.Icon)
        Me.ppreviewWhite.Name = "ppreviewWhite"
        Me.ppreviewWhite.Visible = False
        '
        'cmsDataGridView
        '
        Me.cmsDataGridView.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiShowAll, Me.tsmiRefresh})
        Me.cmsDataGridView.Name = "cmsRefresh"
        Me.cmsDataGridView.Size = New System.Drawing.Size(171, 48)
        '
        'tsmiShowAll
        '
        Me.tsmiShowAll.Name = "tsmiShowAll"
        Me.tsmiShowAll.Size = New System.Drawing.Size(170, 22)
        Me.tsmiShowAll.Text = "ToolStripMenuItem1"
        '
        'tsmiRefresh
        '
        Me.tsmiRefresh.Name = "tsmiRefresh"
        Me.tsmiRefresh.Size = New System.Drawing.Size(170, 22)
        Me.tsmiRefresh.Text = "ToolStripMenuItem1"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(967, 683)
        Me.Controls.Add(Me.pnlSearch)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.picZone)
        Me.Controls.Add(Me.picIzone)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximumSize = New System.Drawing.Size(975, 717)
        Me.MinimumSize = New System.Drawing.Size(975, 717)
        Me.Name = "frmMain"
        Me.Text = "SELVAZA Emergency Response Guidebook 2008"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tabSearch.ResumeLayout(False)
        CType(Me.dgvBlue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabWhitePages.ResumeLayout(False)
        Me.tabWhitePages.PerformLayout()
        Me.pnlDocument.ResumeLayout(False)
        Me.tabPlacards.ResumeLayout(False)
        Me.tabPlacards.PerformLayout()
        CType(Me.picLarge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabGuidePage.ResumeLayout(False)
        Me.tabGuidePage.PerformLayout()
        Me.tabTIH.ResumeLayout(False)
        CType(Me.dgvTIH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabWater.ResumeLayout(False)
        CType(Me.dgvWater, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabChemical.ResumeLayout(False)
        CType(Me.dgvChemical, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabHistory.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.cmsHistory.ResumeLayout(False)
        CType(Me.picIzone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picZone, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.cmsDataGridView.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
