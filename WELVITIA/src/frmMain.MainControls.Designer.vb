Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LanguageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnglishToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FrenchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpanishToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetLanguageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnitsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImperialToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MetricToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetUnitsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabSearch As System.Windows.Forms.TabPage
    Friend WithEvents tabGuidePage As System.Windows.Forms.TabPage
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents tstxtSearch As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbtnPlacards As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnYellowOrder As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgvBlue As System.Windows.Forms.DataGridView
    Friend WithEvents tabTIH As System.Windows.Forms.TabPage
    Friend WithEvents UcGuidePageTitle1 As WELVITIA.ucGuidePageTitle
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents UcTIH1 As WELVITIA.TIH
    Friend WithEvents dgvTIH As System.Windows.Forms.DataGridView
    Friend WithEvents UcTIH2 As WELVITIA.TIH
    Friend WithEvents tsbtnUnits As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblGuidePageList As System.Windows.Forms.Label
    Friend WithEvents lstGuidePages As System.Windows.Forms.ListBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents tabWater As System.Windows.Forms.TabPage
    Friend WithEvents dgvWater As System.Windows.Forms.DataGridView
    Friend WithEvents tabChemical As System.Windows.Forms.TabPage
    Friend WithEvents dgvChemical As System.Windows.Forms.DataGridView
    Friend WithEvents tabHistory As System.Windows.Forms.TabPage
End Class
