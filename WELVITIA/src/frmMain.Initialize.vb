Imports libERG

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub Initialize()

        If splashpage Then
            Me.Visible = False

            tmpWelcome = New frmWelcome(selectedLanguage)
            tmpWelcome.Show()
            tmpWelcome.Update()
        Else
            tmpWelcome = Nothing
        End If

        ' The tab control gets a fixed width of 964 and a left offset of 3 before anything else is
        ' laid out, so every tab page starts from the same size whichever language branch runs
        ' below.
        TabControl1.Width = 964
        TabControl1.Left = 3

        ' SetPrintMenu is called before the database is opened, so whatever it does must not
        ' depend on WELVITIAData, the data views or the grids, none of which exist yet at this
        ' point.
        SetPrintMenu()
        ' IncrementProgress is called with rising values through this method: 10, 30, 50, 70, 80,
        ' 90 and 100, then 0 once the hidden controls are revealed. Each call marks a point in the
        ' build, so the order of these calls follows the order of the work.
        IncrementProgress(10)

        ' Sets the search timer period to 750; for the standard Windows Forms and System.Timers
        ' timer types the unit is milliseconds, which gives three quarters of a second.
        timerSearch.Interval = 750

        ' blankMaterial is created empty here and only filled in near the end (guide number 111,
        ' every flag False), just before it may be passed to createGuidePage when no material was
        ' carried over.
        blankMaterial = New clsDangerousGood

        ' The message form is created once per Initialize call and kept in a field, so it is ready
        ' before any grid or guide page code runs.
        WELVITIAMessage = New frmMessageBox

        '---a style used by name of materials
        ' Each style starts from its grid's own, since Mono does not fill a grid's empty font and
        ' colours from the grid as .NET does.
        dgvCellstyle = New DataGridViewCellStyle(dgvBlue.DefaultCellStyle)
        ' Two selection styles are prepared. The first gets light grey selection colours and goes
        ' to the name list grid (dgvBlue). The second gets dark sea green and is shared by the
        ' TIH, water and chemical grids. Their colours are filled in further down, before the
        ' styles are assigned to the grids.
        dgvCellstyle2 = New DataGridViewCellStyle(dgvTIH.DefaultCellStyle)

        '---create the stack
        WaterStack = New Stack

        ' TOCArray is replaced with a new empty list on every call, so running Initialize again
        ' starts the table of contents from scratch instead of appending a second copy of the
        ' entries added below.
        TOCArray = New ArrayList

        ' These three columns become the image flag columns of the name grid. They are filled in
        ' separately inside each language branch, where only their texts differ, and are added to
        ' dgvBlue after it has been bound to its data view.
        Dim PictureColumn As clsStatusColumn
        Dim PictureColumn2 As clsStatusColumn
        Dim PictureColumn3 As clsStatusColumn
        Dim PictureColumnPadding As Integer
        Dim tocEntry As clsTOCEntry

        PictureColumn = New clsStatusColumn
        PictureColumn2 = New clsStatusColumn
        PictureColumn3 = New clsStatusColumn

        ' This is the padding on each side of a column image. Each image column width is image
        ' width + 2 × 6 + 1, so a 16-pixel icon gives a 16 + 12 + 1 = 29-pixel column.
        PictureColumnPadding = 6

        Try
            ' Opens the data layer with the connection string from application settings and the
            ' current language code. Every later lookup in this method goes through WELVITIAData:
            ' the name refresh, the four tables and the grids bound to them.
            WELVITIAData = New clsWELVITIAData(My.Settings.SQLCEDataStr, selectedLanguage)
        Catch ex As Exception

            ' A connection failure shows a message with code -20010 and the exception text, in
            ' the active language, and closes the window, since none of the steps below can run
            ' without data. A language code other than ENG, FRA or SPA shows no message at all.
            Select Case selectedLanguage
                Case "ENG"
                    MessageBox.Show("-20010: An error occured while connecting to the database, " & ex.Message)
                Case "FRA"
                    MessageBox.Show("-20010: Une erreur s'est produite lors de la connexion à la base de données, " & ex.Message)
                Case "SPA"
                    MessageBox.Show("-20010: Se ha producido un error cuando se establece la conexión a la base de datos, " & ex.Message)
            End Select
            ' The splash is closed too, as Mono fails to finalize a form left open at the exit.
            If splashpage Then tmpWelcome.Close()
            Me.Close()
            Exit Sub
        End Try

        ' Applies only when a material was carried over from a session in another language. Its
        ' name is fetched again in the new language and its Language is updated, so the outer test
        ' is False the next time it is checked. An empty DangerID skips the lookup and leaves the
        ' old name and language in place.
        If switchLanguage.DangerousGood.Language <> selectedLanguage Then
            If Not switchLanguage.DangerousGood.DangerID = "" Then
                'ok same language update the info
                switchLanguage.DangerousGood.Name = WELVITIAData.GetName(switchLanguage.DangerousGood)
                switchLanguage.DangerousGood.Language = selectedLanguage
            End If
        End If

        ' Both TIH user controls take their texts from the language before their tables are bound
        ' and shown further down.
        UcTIH1.setLanguage()
        UcTIH2.setLanguage()

        ' Selection colours for the name grid: a light grey background with black text, so
        ' selected rows stay readable.
        dgvCellstyle.SelectionBackColor = Color.LightGray
        dgvCellstyle.SelectionForeColor = Color.Black

        ' Selection colours shared by the chemical, TIH and water grids: a dark sea green
        ' background with black text.
        dgvCellstyle2.SelectionBackColor = Color.DarkSeaGreen
        dgvCellstyle2.SelectionForeColor = Color.Black

        ' The guide page title control gets the language code directly, before any guide page is
        ' created later in this method.
        UcGuidePageTitle1.Language = selectedLanguage

        ' The document viewer gets equal margins of 75 on all four sides, draft view and no
        ' border. EditReadOnly stops users typing into the text it shows.
        txtxtDocument.PageMargins = New TXTextControl.PageMargins(75, 75, 75, 75)
        txtxtDocument.ViewMode = TXTextControl.ViewMode.DraftView
        txtxtDocument.BorderStyle = TXTextControl.BorderStyle.None
        txtxtDocument.EditMode = TXTextControl.EditMode.EditReadOnly

        ' The data connection and the common styles are now in place; the language-specific texts
        ' follow.
        IncrementProgress(30)

        ' Only ENG, FRA and SPA are handled. Any other code leaves every caption, the search field
        ' list, the image column texts, the zone images and TOCArray unset. The later resizing of
        ' picZone then throws NullReferenceException, because no image was loaded.
        Select Case selectedLanguage
            Case "ENG"

                ' The context menu items are found by name. The string indexer of a
                ' ToolStripItemCollection returns Nothing when no item has that name, so renaming
                ' tsmiShowAll or tsmiRefresh in the designer would make these lines throw in every
                ' language.
                cmsDataGridView.Items("tsmiShowAll").Text = "Show All"
                cmsDataGridView.Items("tsmiRefresh").Text = "Refresh"

                tslblSearch.Text = "Search"
                ' The window title is the same string in all three branches; only the controls
                ' below are translated.
                Me.Text = "SELVAZA ERGO 2008"

                tabSearch.Text = "Search Results"
                tabSearch.ToolTipText = "Search Results"
                tabWhitePages.Text = "Table of Contents"
                tabWhitePages.ToolTipText = "Table of Contents"
                tabPlacards.Text = "Placards"
                tabPlacards.ToolTipText = "Placards"
                tabGuidePage.Text = "Emergency Response Guides"
                tabGuidePage.ToolTipText = "Emergency Response Guides"
                tabTIH.Text = "TIIPAD"
                tabTIH.ToolTipText = "Table of Initial Isolation and Protective Action Distances"
                tabWater.Text = "Water Reactive"
                tabWater.ToolTipText = "List of Water Reactive Materials"
                tabChemical.Text = "Chemical Warfare"
                tabChemical.ToolTipText = "Chemical Warfare Agents"
                tabHistory.Text = "History"
                tabHistory.ToolTipText = "History"

                ' The toolbar clear button is given its caption here and again further down with
                ' the same text, so either line alone sets it.
                tsbtnClearSearch.Text = "Show All"

                FileToolStripMenuItem.Text = "File"
                PrintToolStripMenuItem.Text = "Print"
                ExitToolStripMenuItem.Text = "Quit"
                LanguageToolStripMenuItem.Text = "Language"
                EnglishToolStripMenuItem.Text = "English"
                ' Exactly one language item is checked, the one in use. The French and Spanish
                ' branches check their own item and clear the other two.
                EnglishToolStripMenuItem.Checked = True
                FrenchToolStripMenuItem.Text = "French"
                FrenchToolStripMenuItem.Checked = False
                SpanishToolStripMenuItem.Text = "Spanish"
                SpanishToolStripMenuItem.Checked = False
                SetLanguageToolStripMenuItem.Text = "Set default language"

                UnitsToolStripMenuItem.Text = "Units"
                MetricToolStripMenuItem.Text = "Metric"
                ImperialToolStripMenuItem.Text = "Imperial"
                ' English shows and enables the Imperial choice and the set-default units item.
                ' The French branch hides and disables both; the Spanish branch enables them like
                ' here.
                ImperialToolStripMenuItem.Enabled = True
                ImperialToolStripMenuItem.Visible = True
                SetUnitsToolStripMenuItem.Text = "Set default"
                SetUnitsToolStripMenuItem.Enabled = True

                HelpToolStripMenuItem.Text = "About"
                HowToUseERGToolStripMenuItem.Text = "How to use ERGO 2008"
                AboutToolStripMenuItem.Text = "About ERGO 2008"

                lblCriteria.Text = "Search for:"
                lblField.Text = "In:"

                ' The list is cleared before it is filled, so a repeated Initialize does not
                ' double the entries. Item order is fixed in all three languages: index 0 is the
                ' material name, 1 the guide number and 2 the ID number. SelectedIndex 0 is set
                ' after binding, so the name field is always the starting choice.
                cmbSearchField.Items.Clear()
                cmbSearchField.Items.Add("Name of Material")
                cmbSearchField.Items.Add("Guide No.")
                cmbSearchField.Items.Add("ID No.")

                lblAddInfo.Text = "Press ENTER for results."

                rdaOr.Text = "Or"
                rdaAnd.Text = "And"
                btnAdd.Text = "Add"
                btnClearSearch.Text = "Clear"

                'setup tool tips
                ERGToolTip.SetToolTip(rdaOr, """Or"" means the search can match any criteria")
                ERGToolTip.SetToolTip(rdaAnd, """And"" means the search must match all criteria")
                ERGToolTip.SetToolTip(btnAdd, "Include in Search criteria")
                ERGToolTip.SetToolTip(btnClearSearch, "Delete all criteria")

                ' Only tool tips are set for the index and chart buttons; their visible text is
                ' not changed in this branch.
                tsbtnBlueOrder.ToolTipText = "Name of Material Index"
                tsbtnYellowOrder.ToolTipText = "ID Number Index"
                tsbtnOrangePage.ToolTipText = "Guide Pages"
                tsbtnRoad.ToolTipText = "Road Trailer Identification Chart"
                tsbtnRail.ToolTipText = "Rail Car Identification Chart"
                tsbtnPlacards.ToolTipText = "Table of Placards and Initial Response Guide to Use On-Scene"
                tsbtnTIH.ToolTipText = "Table of Initial Isolation and Protective Action Distances"
                tsbtnWater.ToolTipText = "Water Reactive Materials"
                tsbtnChemical.ToolTipText = "Chemical Warfare Agent Index"
                tsbtnAdvSearch.Text = "Advanced Search"
                tsbtnAdvSearch.ToolTipText = "Advanced Search"
                tsbtnClearSearch.Text = "Show All"
                tsbtnClearSearch.ToolTipText = "Show All"

                lblGuidePageList.Text = "Guide Pages"
                lblTOC.Text = "Table of Contents"

                PictureColumn.Name = "TIH_Image"
                ' The width is measured from the image in ImageList1 whose key is tih.gif. That
                ' key must exist, or the indexer returns Nothing and reading Width throws. The
                ' same holds for water.gif and chemical.gif below.
                PictureColumn.Width = ImageList1.Images("tih.gif").Width + (2 * PictureColumnPadding) + 1
                PictureColumn.ImageLayout = DataGridViewImageCellLayout.NotSet
                PictureColumn.Description = "Toxic Inhalation Hazard"
                PictureColumn.ToolTipText = "Toxic Inhalation Hazard"
                ' Only the TIH column sets NullValue. Cells whose bound tih value is null display
                ' DBNull instead of the column default, while the water and chemical columns keep
                ' their own default.
                PictureColumn.DefaultCellStyle.NullValue = DBNull.Value
                ' DataPropertyName ties the column to the tih field of the bound view, so each row
                ' takes its cell value from the material table instead of from code. The water and
                ' chemwar columns below work the same way.
                PictureColumn.DataPropertyName = "tih"

                PictureColumn2.Name = "Water_Image"
                PictureColumn2.Width = ImageList1.Images("water.gif").Width + (2 * PictureColumnPadding) + 1
                PictureColumn2.ImageLayout = DataGridViewImageCellLayout.NotSet
                PictureColumn2.Description = "Water Reactive Material"
                PictureColumn2.ToolTipText = "Water Reactive Material"
                PictureColumn2.DataPropertyName = "water"

                PictureColumn3.Name = "Chemical_Image"
                PictureColumn3.Width = ImageList1.Images("chemical.gif").Width + (2 * PictureColumnPadding) + 1
                PictureColumn3.ImageLayout = DataGridViewImageCellLayout.NotSet
                PictureColumn3.Description = "Chemical Warfare Agent"
                PictureColumn3.ToolTipText = "Chemical Warfare Agent"
                PictureColumn3.DataPropertyName = "chemwar"

                ' This status text is the only place in this branch where the label is written;
                ' ShowStatusCaption is called again near the end of the method.
                ToolStripStatusLabel1.Text = "Loading Guide Pages into memory"

                'add zone images
                picZone.Image = Image.FromFile(Application.StartupPath & "/english/pazone.gif")
                picIzone.Image = Image.FromFile(Application.StartupPath & "/english/izone.gif")

                btnAdd.Text = "Add"
                btnClearSearch.Text = "Clear"

                'need bring the float panel to the front
                lblFloat.BringToFront()

                ' TOC entries are added in display order, and the ArrayList keeps that order.
                ' Section title rows use EntryEvent noaction, Title True and IndianRed. Document
                ' rows hold the full path of an RTF file in the language folder. Blue rows hold a
                ' keyword (rail, road, placards, yellow, blue, water, guide or tiipad) instead of
                ' a path. The French and Spanish branches add the same 31 entries with the same
                ' events in the same order.
                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "Resources"
                tocEntry.EntryEvent = "noaction"
                tocEntry.Title = True
                tocEntry.Colour = Color.IndianRed
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "ERG2008 User's Guide"
                tocEntry.EntryEvent = Application.StartupPath & "\english\user.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "Emergency Response Telephone Numbers"
                tocEntry.EntryEvent = Application.StartupPath & "\english\emergency.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "Protective Clothing"
                tocEntry.EntryEvent = Application.StartupPath & "\english\clothing.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "Criminal/Terrorist Use of Chemical/Biological/Radiological Agents"
                tocEntry.EntryEvent = Application.StartupPath & "\english\criminal.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "Glossary"
                tocEntry.EntryEvent = Application.StartupPath & "\english\glossary.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "Background on the TIIPAD"
                tocEntry.EntryEvent = Application.StartupPath & "\english\background.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "Publication Data"
                tocEntry.EntryEvent = Application.StartupPath & "\english\publication.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                ' Second section title row. It follows the Resources documents and, like every
                ' title row, carries noaction instead of a file path or a keyword.
                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "Identification"
                tocEntry.EntryEvent = "noaction"
                tocEntry.Title = True
                tocEntry.Colour = Color.IndianRed
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "How to Use the Guidebook During an Incident Involving Dangerous Goods"
                tocEntry.EntryEvent = Application.StartupPath & "\english\guidebook.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "Hazard Classification System"
                tocEntry.EntryEvent = Application.StartupPath & "\english\hazard.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "Shipping Documents (Papers)"
                tocEntry.EntryEvent = Application.StartupPath & "\english\shipping.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "Rail Car Identification Chart"
                ' A keyword instead of a path: rail, road, placards, yellow, blue, water, guide
                ' and tiipad stay the same in every language, so selecting these rows depends only
                ' on EntryEvent and never on the translated display text.
                tocEntry.EntryEvent = "rail"
                tocEntry.Title = False
                tocEntry.Colour = Color.Blue
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "Road Trailer Identification Chart"
                tocEntry.EntryEvent = "road"
                tocEntry.Title = False
                tocEntry.Colour = Color.Blue
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "Hazard Identification Codes Displayed on some Intermodal Containers"
                tocEntry.EntryEvent = Application.StartupPath & "\english\intermodal.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "Pipeline Transportation"
                tocEntry.EntryEvent = Application.StartupPath & "\english\pipelines.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "Table of Placards and Initial Response Guide to Use On-Scene"
                tocEntry.EntryEvent = "placards"
                tocEntry.Title = False
                tocEntry.Colour = Color.Blue
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "Introduction"
                tocEntry.EntryEvent = Application.StartupPath & "\english\intro_placard.rtf"
                tocEntry.Title = False
                ' Indent is set only on sub-entries like this one, which must directly follow the
                ' row they belong to; here that is the placards row. Entries that never set Indent
                ' keep their default.
                tocEntry.Indent = True
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "ID Number Index"
                tocEntry.EntryEvent = "yellow"
                tocEntry.Title = False
                tocEntry.Colour = Color.Blue
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "Name of Material Index"
                tocEntry.EntryEvent = "blue"
                tocEntry.Title = False
                tocEntry.Colour = Color.Blue
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "Table of Water-Reactive Materials Which Produce Toxic Gases"
                tocEntry.EntryEvent = "water"
                tocEntry.Title = False
                tocEntry.Colour = Color.Blue
                TOCArray.Add(tocEntry)

                ' Third and last section title row. It opens the Actions group, which runs to the
                ' end of the list.
                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "Actions"
                tocEntry.EntryEvent = "noaction"
                tocEntry.Title = True
                tocEntry.Colour = Color.IndianRed
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "Safety Precautions"
                tocEntry.EntryEvent = Application.StartupPath & "\english\safety.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "Protective Actions"
                tocEntry.EntryEvent = Application.StartupPath & "\english\protective.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "Protective Action Decision Factors to Consider"
                tocEntry.EntryEvent = Application.StartupPath & "\english\factors.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "Who to Call for Assistance"
                tocEntry.EntryEvent = Application.StartupPath & "\english\assistance.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "Fire and Spill Control"
                tocEntry.EntryEvent = Application.StartupPath & "\english\control.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "Guide Number Index"
                tocEntry.EntryEvent = "guide"
                tocEntry.Title = False
                tocEntry.Colour = Color.Blue
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "Table of Initial Isolation and Protective Action Distances (TIIPAD)"
                tocEntry.EntryEvent = "tiipad"
                tocEntry.Title = False
                tocEntry.Colour = Color.Blue
                TOCArray.Add(tocEntry)

                ' The two indented TIIPAD entries must stay right after the tiipad keyword row to
                ' appear under it.
                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "Introduction"
                tocEntry.EntryEvent = Application.StartupPath & "\english\intro_tiipad.rtf"
                tocEntry.Title = False
                tocEntry.Indent = True
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                tocEntry.DisplayText = "How to Use the TIIPAD"
                tocEntry.EntryEvent = Application.StartupPath & "\english\use_tiipad.rtf"
                tocEntry.Title = False
                tocEntry.Indent = True
                TOCArray.Add(tocEntry)

            Case "FRA"

                ' The French branch mirrors the English one step by step. Only the strings, the
                ' checked language item, the units items and the image folder (francais) differ.
                cmsDataGridView.Items("tsmiShowAll").Text = "Tout afficher"
                cmsDataGridView.Items("tsmiRefresh").Text = "Mise à jour"

                tslblSearch.Text = "Recherche"
                Me.Text = "SELVAZA ERGO 2008"

                tabSearch.Text = "Résultats de la recherche"
                tabSearch.ToolTipText = "Résultats de la recherche"
                tabWhitePages.Text = "Table des matières"
                tabWhitePages.ToolTipText = "Table des matières"
                tabPlacards.Text = "Plaques"
                tabPlacards.ToolTipText = "Plaques"
                tabGuidePage.Text = "Guides des mesures d'urgence"
                tabGuidePage.ToolTipText = "Guides des mesures d'urgence"
                ' The TIH tab takes the French abbreviation, while its tool tip holds the full
                ' table name.
                tabTIH.Text = "TDIIAP"
                tabTIH.ToolTipText = "Tableau des distances d'isolation initiales et d'activités de protection"
                tabWater.Text = "Réagissant à l'eau"
                tabWater.ToolTipText = "Liste des matières dangereuses réagissant à l'eau"
                tabChemical.Text = "Guerre chimique"
                tabChemical.ToolTipText = "Guerre chimique"
                tabHistory.Text = "Historique"
                tabHistory.ToolTipText = "Historique"

                tsbtnClearSearch.Text = "Tout afficher"

                FileToolStripMenuItem.Text = "Fichier"
                PrintToolStripMenuItem.Text = "Imprimer"
                ExitToolStripMenuItem.Text = "Quitter"
                LanguageToolStripMenuItem.Text = "Langue"
                EnglishToolStripMenuItem.Text = "Anglais"
                EnglishToolStripMenuItem.Checked = False
                FrenchToolStripMenuItem.Text = "Français"
                ' Français is the only checked item in this branch.
                FrenchToolStripMenuItem.Checked = True
                SpanishToolStripMenuItem.Text = "Espagnol"
                SpanishToolStripMenuItem.Checked = False
                SetLanguageToolStripMenuItem.Text = "Langue par défaut"

                UnitsToolStripMenuItem.Text = "Unités"
                MetricToolStripMenuItem.Text = "Métriques"
                ImperialToolStripMenuItem.Text = "Impériales"
                ' In French the Imperial choice is hidden and disabled and the set-default units
                ' item is disabled, so only metric units can be picked from the menu.
                ImperialToolStripMenuItem.Enabled = False
                ImperialToolStripMenuItem.Visible = False
                SetUnitsToolStripMenuItem.Text = "Par défaut"
                SetUnitsToolStripMenuItem.Enabled = False

                HelpToolStripMenuItem.Text = "Au sujet de"
                HowToUseERGToolStripMenuItem.Text = "Comment utiliser ERGO 2008"
                AboutToolStripMenuItem.Text = "Au sujet d'ERGO 2008"

                lblCriteria.Text = "Recherche pour:"
                lblField.Text = "Dans:"

                cmbSearchField.Items.Clear()
                cmbSearchField.Items.Add("Nom de la matière")
                cmbSearchField.Items.Add("Guide")
                ' The third search field is captioned NIP and keeps index 2, the ID number
                ' position, so code that goes by SelectedIndex behaves the same in all languages.
                cmbSearchField.Items.Add("NIP")

                lblAddInfo.Text = "Appuyer sur ENTER / RETOUR pour avoir les résultats"

                rdaOr.Text = "Ou"
                rdaAnd.Text = "Et"
                btnAdd.Text = "Ajouter"
                btnClearSearch.Text = "Effacer"

                'setup tool tips
                ERGToolTip.SetToolTip(rdaOr, """OU"" signifie que la recherche peut contenir un des mots entrés")
                ERGToolTip.SetToolTip(rdaAnd, """ET"" signifie que la recherche doit contenir tous les mots entrés")
                ERGToolTip.SetToolTip(btnAdd, "Ajouter dans la recherche")
                ERGToolTip.SetToolTip(btnClearSearch, "Supprimer tous les critères")

                tsbtnBlueOrder.ToolTipText = "Index des noms des matières"
                tsbtnYellowOrder.ToolTipText = "Index des numéros d'identification"
                tsbtnOrangePage.ToolTipText = "Pages Guides"
                tsbtnRoad.ToolTipText = "Tableau d'identification des remorques"
                tsbtnRail.ToolTipText = "Tableau d'identification des wagons"
                tsbtnPlacards.ToolTipText = "Tableau des plaques et guides d'intervention à utiliser sur place"
                tsbtnTIH.ToolTipText = "Tableau des distances d'isolation initiales et d'activités de protection"
                tsbtnWater.ToolTipText = "Matières réagissant à l'eau"
                tsbtnChemical.ToolTipText = "Index des agents de guerre chimique"
                tsbtnAdvSearch.Text = "Recherche avancée"
                tsbtnAdvSearch.ToolTipText = "Recherche avancée"
                tsbtnClearSearch.Text = "Tout afficher"
                tsbtnClearSearch.ToolTipText = "Tout afficher"
                ' The units toolbar button is captioned and tipped Métriques, matching the
                ' metric-only menu set above.
                tsbtnUnits.Text = "Métriques"
                tsbtnUnits.ToolTipText = "Métriques"

                lblGuidePageList.Text = "Pages Guides"
                lblTOC.Text = "Table des matières"

                PictureColumn.Name = "TIH_Image"
                ' Same width rule as in English: image width + 2 × 6 + 1 pixels, taken from the
                ' same ImageList1 keys.
                PictureColumn.Width = ImageList1.Images("tih.gif").Width + (2 * PictureColumnPadding) + 1
                PictureColumn.ImageLayout = DataGridViewImageCellLayout.NotSet
                PictureColumn.Description = "Toxique par inhalation"
                PictureColumn.ToolTipText = "Toxique par inhalation"
                PictureColumn.DefaultCellStyle.NullValue = DBNull.Value
                PictureColumn.DataPropertyName = "tih"

                PictureColumn2.Name = "Water_Image"
                PictureColumn2.Width = ImageList1.Images("water.gif").Width + (2 * PictureColumnPadding) + 1
                PictureColumn2.ImageLayout = DataGridViewImageCellLayout.NotSet
                PictureColumn2.Description = "Matières réagissant à l'eau"
                PictureColumn2.ToolTipText = "Matières réagissant à l'eau"
                PictureColumn2.DataPropertyName = "water"

                PictureColumn3.Name = "Chemical_Image"
                PictureColumn3.Width = ImageList1.Images("chemical.gif").Width + (2 * PictureColumnPadding) + 1
                PictureColumn3.ImageLayout = DataGridViewImageCellLayout.NotSet
                PictureColumn3.Description = "Agent de guerre chimique"
                PictureColumn3.ToolTipText = "Agent de guerre chimique"
                PictureColumn3.DataPropertyName = "chemwar"

                ToolStripStatusLabel1.Text = "Chargement des pages guides en memoire"

                'add zone images
                picZone.Image = Image.FromFile(Application.StartupPath & "/francais/pazone.gif")
                picIzone.Image = Image.FromFile(Application.StartupPath & "/francais/izone.gif")

                ' The French table of contents uses the same structure as the English one: title
                ' rows IndianRed with noaction, keyword rows blue, document rows pointing into the
                ' francais folder.
                tocEntry = New clsTOCEntry
                'Ressources
                tocEntry.DisplayText = "Ressources"
                tocEntry.EntryEvent = "noaction"
                tocEntry.Title = True
                tocEntry.Colour = Color.IndianRed
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'GMU2008 Guide de l'utilisateur
                tocEntry.DisplayText = "GMU2008 Guide de l'utilisateur"
                tocEntry.EntryEvent = Application.StartupPath & "\francais\user.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Organismes d'intervention d'urgence
                tocEntry.DisplayText = "Organismes d'intervention d'urgence"
                tocEntry.EntryEvent = Application.StartupPath & "\francais\emergency.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Vêtements de protection
                tocEntry.DisplayText = "Vêtements de protection"
                tocEntry.EntryEvent = Application.StartupPath & "\francais\clothing.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Usage à but criminel ou terroriste des agents chimiques/biologiques/radiologiques
                tocEntry.DisplayText = "Usage à but criminel ou terroriste des agents chimiques/biologiques/radiologiques"
                tocEntry.EntryEvent = Application.StartupPath & "\francais\criminal.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Glossaire
                tocEntry.DisplayText = "Glossaire"
                tocEntry.EntryEvent = Application.StartupPath & "\francais\glossary.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Renseignements généraux concernant le TDIIAP
                tocEntry.DisplayText = "Renseignements généraux concernant le TDIIAP"
                tocEntry.EntryEvent = Application.StartupPath & "\francais\background.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Données concernant la publication
                tocEntry.DisplayText = "Données concernant la publication"
                tocEntry.EntryEvent = Application.StartupPath & "\francais\publication.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Identification
                tocEntry.DisplayText = "Identification"
                tocEntry.EntryEvent = "noaction"
                tocEntry.Title = True
                tocEntry.Colour = Color.IndianRed
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Comment utiliser ce guide lors d'un incident mettant en cause des marchandises dangereuses
                tocEntry.DisplayText = "Comment utiliser ce guide lors d'un incident mettant en cause des marchandises dangereuses"
                tocEntry.EntryEvent = Application.StartupPath & "\francais\guidebook.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Système de classification des risques
                tocEntry.DisplayText = "Système de classification des risques"
                tocEntry.EntryEvent = Application.StartupPath & "\francais\hazard.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Documents d'expédition
                tocEntry.DisplayText = "Documents d'expédition"
                tocEntry.EntryEvent = Application.StartupPath & "\francais\shipping.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Tableau d'identification des wagons
                tocEntry.DisplayText = "Tableau d'identification des wagons"
                ' The keyword is the same as in English, so the rail chart entry is handled the
                ' same way whatever the display language.
                tocEntry.EntryEvent = "rail"
                tocEntry.Title = False
                tocEntry.Colour = Color.Blue
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Tableau d'identification des remorques
                tocEntry.DisplayText = "Tableau d'identification des remorques"
                tocEntry.EntryEvent = "road"
                tocEntry.Title = False
                tocEntry.Colour = Color.Blue
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Codes d'identification du danger indiqués sur certains conteneurs intermodaux
                tocEntry.DisplayText = "Codes d'identification du danger indiqués sur certains conteneurs intermodaux"
                tocEntry.EntryEvent = Application.StartupPath & "\francais\intermodal.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Transport pipelinier
                tocEntry.DisplayText = "Transport pipelinier"
                tocEntry.EntryEvent = Application.StartupPath & "\francais\pipelines.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Tableau des plaques et guides d'intervention à utiliser sur place
                tocEntry.DisplayText = "Tableau des plaques et guides d'intervention à utiliser sur place"
                tocEntry.EntryEvent = "placards"
                tocEntry.Title = False
                tocEntry.Colour = Color.Blue
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Introduction
                tocEntry.DisplayText = "Introduction"
                tocEntry.EntryEvent = Application.StartupPath & "\francais\intro_placard.rtf"
                tocEntry.Title = False
                ' Indented under the French placards row directly above it.
                tocEntry.Indent = True
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Index des numéros d'identification
                tocEntry.DisplayText = "Index des numéros d'identification"
                tocEntry.EntryEvent = "yellow"
                tocEntry.Title = False
                tocEntry.Colour = Color.Blue
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Index des noms des matières
                tocEntry.DisplayText = "Index des noms des matières"
                tocEntry.EntryEvent = "blue"
                tocEntry.Title = False
                tocEntry.Colour = Color.Blue
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Liste des matières dangereuses réagissant à l'eau
                tocEntry.DisplayText = "Liste des matières dangereuses réagissant à l'eau"
                tocEntry.EntryEvent = "water"
                tocEntry.Title = False
                tocEntry.Colour = Color.Blue
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Actions
                tocEntry.DisplayText = "Actions"
                tocEntry.EntryEvent = "noaction"
                tocEntry.Title = True
                tocEntry.Colour = Color.IndianRed
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Précautions en matière de sécurité
                tocEntry.DisplayText = "Précautions en matière de sécurité"
                tocEntry.EntryEvent = Application.StartupPath & "\francais\safety.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Activités et mesures de protection
                tocEntry.DisplayText = "Activités et mesures de protection"
                tocEntry.EntryEvent = Application.StartupPath & "\francais\protective.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Facteurs influençant le choix des activités de protection
                tocEntry.DisplayText = "Facteurs influençant le choix des activités de protection"
                tocEntry.EntryEvent = Application.StartupPath & "\francais\factors.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Qui contacter pour assistance supplémentaire
                tocEntry.DisplayText = "Qui contacter pour assistance supplémentaire"
                tocEntry.EntryEvent = Application.StartupPath & "\francais\assistance.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Contrôle des incendies et des déversements
                tocEntry.DisplayText = "Contrôle des incendies et des déversements"
                tocEntry.EntryEvent = Application.StartupPath & "\francais\control.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Index des pages Guides
                tocEntry.DisplayText = "Index des pages Guides"
                tocEntry.EntryEvent = "guide"
                tocEntry.Title = False
                tocEntry.Colour = Color.Blue
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Tableau des distances d'isolation initiales et d'activités de protection (TDIIAP)
                tocEntry.DisplayText = "Tableau des distances d'isolation initiales et d'activités de protection (TDIIAP)"
                ' The tiipad keyword row; the two indented French entries after it are its
                ' sub-entries.
                tocEntry.EntryEvent = "tiipad"
                tocEntry.Title = False
                tocEntry.Colour = Color.Blue
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Introduction
                tocEntry.DisplayText = "Introduction"
                tocEntry.EntryEvent = Application.StartupPath & "\francais\intro_tiipad.rtf"
                tocEntry.Title = False
                tocEntry.Indent = True
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Mode d'emploi du TDIIAP
                tocEntry.DisplayText = "Mode d'emploi du TDIIAP"
                tocEntry.EntryEvent = Application.StartupPath & "\francais\use_tiipad.rtf"
                tocEntry.Title = False
                tocEntry.Indent = True
                TOCArray.Add(tocEntry)

            ' The Spanish branch follows the same pattern, with files and zone images taken from
            ' the espanol folder.
            Case "SPA"
                cmsDataGridView.Items("tsmiShowAll").Text = "Ver todo"
                cmsDataGridView.Items("tsmiRefresh").Text = "Actualización"

                tslblSearch.Text = "Buscar"
                Me.Text = "SELVAZA ERGO 2008"

                tabSearch.Text = "Resultados de la búsqueda"
                tabSearch.ToolTipText = "Resultados de la búsqueda"
                tabWhitePages.Text = "Tabla de Contenidos"
                tabWhitePages.ToolTipText = "Tabla de Contenidos"
                tabPlacards.Text = "Carteles"
                tabPlacards.ToolTipText = "Carteles"
                tabGuidePage.Text = "Guías de Respuesta a Emergencias"
                tabGuidePage.ToolTipText = "Guías de Respuesta a Emergencias"
                tabTIH.Text = "TDAIAP"
                tabTIH.ToolTipText = "Tabla de Distancias de Aislamiento Inicial y Accion Protectora"
                tabWater.Text = "Reactivos con el Agua"
                tabWater.ToolTipText = "Lista de Materiales Reactivos con el Agua que producen gases tóxicos"
                tabChemical.Text = "Armas Químicas"
                tabChemical.ToolTipText = "Armas Químicas"
                tabHistory.Text = "Historial"
                tabHistory.ToolTipText = "Historial"

                tsbtnClearSearch.Text = "Ver todo"

                FileToolStripMenuItem.Text = "Archivo"
                PrintToolStripMenuItem.Text = "Imprimir"
                ExitToolStripMenuItem.Text = "Salir"
                LanguageToolStripMenuItem.Text = "Idioma"
                EnglishToolStripMenuItem.Text = "Inglés"
                EnglishToolStripMenuItem.Checked = False
                FrenchToolStripMenuItem.Text = "Francés"
                FrenchToolStripMenuItem.Checked = False
                SpanishToolStripMenuItem.Text = "Español"
                ' Español is the only checked item in this branch.
                SpanishToolStripMenuItem.Checked = True
                SetLanguageToolStripMenuItem.Text = "Determinar Idioma"

                UnitsToolStripMenuItem.Text = "Unidades"
                MetricToolStripMenuItem.Text = "Métrico"
                ImperialToolStripMenuItem.Text = "Imperial"
                ' Unlike French, Spanish enables and shows the Imperial choice and the set-default
                ' units item again, as English does.
                ImperialToolStripMenuItem.Enabled = True
                ImperialToolStripMenuItem.Visible = True
                SetUnitsToolStripMenuItem.Text = "Por Defecto"
                SetUnitsToolStripMenuItem.Enabled = True

                HelpToolStripMenuItem.Text = "Acerca de.."
                HowToUseERGToolStripMenuItem.Text = "Como usar ERGO 2008"
                AboutToolStripMenuItem.Text = "Acerca de ERGO 2008"

                lblCriteria.Text = "Buscar para:"
                lblField.Text = "En:"

                cmbSearchField.Items.Clear()
                cmbSearchField.Items.Add("Nombre del material")
                cmbSearchField.Items.Add("Guía")
                ' The third search item is captioned NIP here too and stays at index 2.
                cmbSearchField.Items.Add("NIP")

                lblAddInfo.Text = "Presione ENTER para los resultados"

                rdaOr.Text = "O"
                rdaAnd.Text = "Y"
                btnAdd.Text = "Añadir"
                btnClearSearch.Text = "Borrar"

                'setup tool tips
                ERGToolTip.SetToolTip(rdaOr, """O"" significa que la búsqueda puede cumplir con cualquiera de los criterios")
                ERGToolTip.SetToolTip(rdaAnd, """Y"" significa que la búsqueda debe cumplir con todos los criterios")
                ERGToolTip.SetToolTip(btnAdd, "Añadir en la búsqueda")
                ERGToolTip.SetToolTip(btnClearSearch, "Eliminar todos los criterios")

                tsbtnBlueOrder.ToolTipText = "Indice del nombre del material"
                tsbtnYellowOrder.ToolTipText = "Indice del número de identificación"
                tsbtnOrangePage.ToolTipText = "Páginas de la Guía"
                tsbtnRoad.ToolTipText = "Tabla de identificación para remolques"
                tsbtnRail.ToolTipText = "Tabla de identificación para carros de ferrocarril"
                tsbtnPlacards.ToolTipText = "Tabla de Carteles y Guía de Respuesta Inicial para usarse en el lugar"
                tsbtnTIH.ToolTipText = "Tabla de Distancias de Aislamiento Inicial y Accion Protectora"
                tsbtnWater.ToolTipText = "Materiales Reactivos con el Agua"
                tsbtnChemical.ToolTipText = "Indice de Armas Químicas"
                tsbtnAdvSearch.Text = "Búsqueda avanzada"
                tsbtnAdvSearch.ToolTipText = "Búsqueda avanzada"
                tsbtnClearSearch.Text = "Mostrar todo"
                tsbtnClearSearch.ToolTipText = "Mostrar todo"
                ' The units toolbar button is captioned Métrico in Spanish; the English branch
                ' leaves its text unchanged.
                tsbtnUnits.Text = "Métrico"
                tsbtnUnits.ToolTipText = "Métrico"

                lblGuidePageList.Text = "Páginas de la Guía"
                lblTOC.Text = "Tabla de Contenidos"

                PictureColumn.Name = "TIH_Image"
                PictureColumn.Width = ImageList1.Images("tih.gif").Width + (2 * PictureColumnPadding) + 1
                PictureColumn.ImageLayout = DataGridViewImageCellLayout.NotSet
                PictureColumn.Description = "Riesgo de inhalación tóxica"
                PictureColumn.ToolTipText = "Riesgo de inhalación tóxica"
                PictureColumn.DefaultCellStyle.NullValue = DBNull.Value
                PictureColumn.DataPropertyName = "tih"

                PictureColumn2.Name = "Water_Image"
                PictureColumn2.Width = ImageList1.Images("water.gif").Width + (2 * PictureColumnPadding) + 1
                PictureColumn2.ImageLayout = DataGridViewImageCellLayout.NotSet
                PictureColumn2.Description = "Materiales reactivos con el agua"
                PictureColumn2.ToolTipText = "Materiales reactivos con el agua"
                PictureColumn2.DataPropertyName = "water"

                PictureColumn3.Name = "Chemical_Image"
                PictureColumn3.Width = ImageList1.Images("chemical.gif").Width + (2 * PictureColumnPadding) + 1
                PictureColumn3.ImageLayout = DataGridViewImageCellLayout.NotSet
                PictureColumn3.Description = "Armas químicas"
                PictureColumn3.ToolTipText = "Armas químicas"
                PictureColumn3.DataPropertyName = "chemwar"

                ToolStripStatusLabel1.Text = "Guía de Páginas carga en la memoria"

                'add zone images
                picZone.Image = Image.FromFile(Application.StartupPath & "/espanol/pazone.gif")
                picIzone.Image = Image.FromFile(Application.StartupPath & "/espanol/izone.gif")

                ' The Spanish table of contents has the same 31 entries, events and order as the
                ' other languages, with document paths in the espanol folder.
                tocEntry = New clsTOCEntry
                'Recursos
                tocEntry.DisplayText = "Recursos"
                tocEntry.EntryEvent = "noaction"
                tocEntry.Title = True
                tocEntry.Colour = Color.IndianRed
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Guía del usario GRE2008
                tocEntry.DisplayText = "Guía del usario GRE2008"
                tocEntry.EntryEvent = Application.StartupPath & "\espanol\user.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Números de teléfono de respuesta de emergencia
                tocEntry.DisplayText = "Números de teléfono de respuesta de emergencia"
                tocEntry.EntryEvent = Application.StartupPath & "\espanol\emergency.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Ropa de protección personal
                tocEntry.DisplayText = "Ropa de protección personal"
                tocEntry.EntryEvent = Application.StartupPath & "\espanol\clothing.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Uso terrorista/criminal de agentes químicos/biológicos/radiológicos
                tocEntry.DisplayText = "Uso terrorista/criminal de agentes químicos/biológicos/radiológicos"
                tocEntry.EntryEvent = Application.StartupPath & "\espanol\criminal.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Glosario
                tocEntry.DisplayText = "Glosario"
                tocEntry.EntryEvent = Application.StartupPath & "\espanol\glossary.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Información acerca de la TDAIAP
                tocEntry.DisplayText = "Información acerca de la TDAIAP"
                tocEntry.EntryEvent = Application.StartupPath & "\espanol\background.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Datos de publicatión
                tocEntry.DisplayText = "Datos de publicatión"
                tocEntry.EntryEvent = Application.StartupPath & "\espanol\publication.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Identificación
                tocEntry.DisplayText = "Identificación"
                tocEntry.EntryEvent = "noaction"
                tocEntry.Title = True
                tocEntry.Colour = Color.IndianRed
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Como usar esta guía durante un incidente que involucra materiales peligrosos
                tocEntry.DisplayText = "Como usar esta guía durante un incidente que involucra materiales peligrosos"
                tocEntry.EntryEvent = Application.StartupPath & "\espanol\guidebook.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Sistema de clasificación de riesgo
                tocEntry.DisplayText = "Sistema de clasificación de riesgo"
                tocEntry.EntryEvent = Application.StartupPath & "\espanol\hazard.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Documentos de embarque
                tocEntry.DisplayText = "Documentos de embarque"
                tocEntry.EntryEvent = Application.StartupPath & "\espanol\shipping.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Tabla de identificación para carros de ferrocarril
                tocEntry.DisplayText = "Tabla de identificación para carros de ferrocarril"
                ' The keyword rows carry the same events in every language, so only their display
                ' text is translated.
                tocEntry.EntryEvent = "rail"
                tocEntry.Title = False
                tocEntry.Colour = Color.Blue
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Tabla de identificación para remolques
                tocEntry.DisplayText = "Tabla de identificación para remolques"
                tocEntry.EntryEvent = "road"
                tocEntry.Title = False
                tocEntry.Colour = Color.Blue
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Códigos de identificación de riesgos en contenedores intermodales
                tocEntry.DisplayText = "Códigos de identificación de riesgos en contenedores intermodales"
                tocEntry.EntryEvent = Application.StartupPath & "\espanol\intermodal.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Transporte por tubería
                tocEntry.DisplayText = "Transporte por tubería"
                tocEntry.EntryEvent = Application.StartupPath & "\espanol\pipelines.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Tabla de Carteles y Guía de Respuesta Inicial para usarse en el lugar
                tocEntry.DisplayText = "Tabla de Carteles y Guía de Respuesta Inicial para usarse en el lugar"
                tocEntry.EntryEvent = "placards"
                tocEntry.Title = False
                tocEntry.Colour = Color.Blue
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Introducción
                tocEntry.DisplayText = "Introducción"
                tocEntry.EntryEvent = Application.StartupPath & "\espanol\intro_placard.rtf"
                tocEntry.Title = False
                ' Indented under the Spanish placards row directly above it.
                tocEntry.Indent = True
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Indice del Número de Identificación
                tocEntry.DisplayText = "Indice del Número de Identificación"
                tocEntry.EntryEvent = "yellow"
                tocEntry.Title = False
                tocEntry.Colour = Color.Blue
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Indice del Nombre del material
                tocEntry.DisplayText = "Indice del Nombre del material"
                tocEntry.EntryEvent = "blue"
                tocEntry.Title = False
                tocEntry.Colour = Color.Blue
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Lista de Materiales Reactivos con el Agua que producen gases tóxicos
                tocEntry.DisplayText = "Lista de Materiales Reactivos con el Agua que producen gases tóxicos"
                tocEntry.EntryEvent = "water"
                tocEntry.Title = False
                tocEntry.Colour = Color.Blue
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Acciones
                tocEntry.DisplayText = "Acciones"
                tocEntry.EntryEvent = "noaction"
                tocEntry.Title = True
                tocEntry.Colour = Color.IndianRed
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Precauciones de seguridad
                tocEntry.DisplayText = "Precauciones de seguridad"
                tocEntry.EntryEvent = Application.StartupPath & "\espanol\safety.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Acciones de Protección
                tocEntry.DisplayText = "Acciones de Protección"
                tocEntry.EntryEvent = Application.StartupPath & "\espanol\protective.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Factores a considerar en la decisión de acciones de protección
                tocEntry.DisplayText = "Factores a considerar en la decisión de acciones de protección"
                tocEntry.EntryEvent = Application.StartupPath & "\espanol\factors.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'A quien llamar por ayuda
                tocEntry.DisplayText = "A quien llamar por ayuda"
                tocEntry.EntryEvent = Application.StartupPath & "\espanol\assistance.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Control de incendios y derrames
                tocEntry.DisplayText = "Control de incendios y derrames"
                tocEntry.EntryEvent = Application.StartupPath & "\espanol\control.rtf"
                tocEntry.Title = False
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Indice del número de Guía
                tocEntry.DisplayText = "Indice del número de Guía"
                tocEntry.EntryEvent = "guide"
                tocEntry.Title = False
                tocEntry.Colour = Color.Blue
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Tabla de Distancias de Aislamiento Inicial y Accion Protectora (TDAIAP)
                tocEntry.DisplayText = "Tabla de Distancias de Aislamiento Inicial y Accion Protectora (TDAIAP)"
                ' The tiipad keyword row, followed by its two indented Spanish sub-entries.
                tocEntry.EntryEvent = "tiipad"
                tocEntry.Title = False
                tocEntry.Colour = Color.Blue
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Introducción
                tocEntry.DisplayText = "Introducción"
                tocEntry.EntryEvent = Application.StartupPath & "\espanol\intro_tiipad.rtf"
                tocEntry.Title = False
                tocEntry.Indent = True
                TOCArray.Add(tocEntry)

                tocEntry = New clsTOCEntry
                'Cómo usar la TDAIAP
                tocEntry.DisplayText = "Cómo usar la TDAIAP"
                tocEntry.EntryEvent = Application.StartupPath & "\espanol\use_tiipad.rtf"
                tocEntry.Title = False
                tocEntry.Indent = True
                TOCArray.Add(tocEntry)

        End Select

        ' All language-specific texts, images and TOC entries are in place from here on.
        IncrementProgress(50)

        ' Each picture box is sized to its image plus 10 pixels in each direction. A 300 × 200
        ' image gives a 310 × 210 box. This relies on one of the language branches having loaded
        ' the image.
        picZone.Width = picZone.Image.Width + 10
        picZone.Height = picZone.Image.Height + 10
        picZone.BorderStyle = BorderStyle.FixedSingle

        picIzone.Width = picIzone.Image.Width + 10
        picIzone.Height = picIzone.Image.Height + 10
        picIzone.BorderStyle = BorderStyle.FixedSingle

        ' The three language items are disabled just before the background worker starts, so the
        ' language cannot be switched while that work runs. Nothing later in this method enables
        ' them again.
        EnglishToolStripMenuItem.Enabled = False
        FrenchToolStripMenuItem.Enabled = False
        SpanishToolStripMenuItem.Enabled = False

        ' RunWorkerAsync raises DoWork on a thread-pool thread and returns at once, so the rest of
        ' this method runs alongside it. Calling it while the worker is still busy throws
        ' InvalidOperationException.
        BackgroundWorker1.RunWorkerAsync()

        'FUNCTION
        'Function to set the print dialog setting to the users default print setting
        setPrintLanguage(ppreviewGuide)

        ' GetDataSet is called once per table, and each DataView is looked up by exact table name:
        ' material, tih, water and chemical. The views, not the tables, are given to the grids, so
        ' sorting and filtering happen on the views.
        Try
            '**************************************************************
            'Linking data to tables
            '**************************************************************

            '----blue table
            dvMaterial = New DataView(WELVITIAData.GetDataSet.Tables("material"))

            '----tih table
            dvTIH = New DataView(WELVITIAData.GetDataSet.Tables("tih"))

            '----water table
            dvWater = New DataView(WELVITIAData.GetDataSet.Tables("water"))

            '----chemical table
            dvChemical = New DataView(WELVITIAData.GetDataSet.Tables("chemical"))
        Catch ex As Exception

            ' A failure in this block shows code -20011 with the exception text in the active
            ' language and closes the window, as the sort and binding steps below need the views.
            Select Case selectedLanguage
                Case "ENG"
                    MessageBox.Show("-20011: An error occured while loading the tables, " & ex.Message)
                Case "FRA"
                    MessageBox.Show("-20011: Une erreur s'est produite lors du chargement des tableaux, " & ex.Message)
                Case "SPA"
                    MessageBox.Show("-20011: Se ha producido un error al cargar los cuadros, " & ex.Message)
            End Select
            ' The splash is closed too, as Mono fails to finalize a form left open at the exit.
            If splashpage Then tmpWelcome.Close()
            Me.Close()
            Exit Sub
        End Try

        ' The data views are created; the default sort and the grid binding follow.
        IncrementProgress(70)

        'set blue table default sort order
        dvMaterial.Sort = "sort_order_num ASC"

        ' FormatDGV stays False while the four grids are bound and formatted, and is set back to
        ' True only after formatDGVChemical and LoadHistory have run.
        FormatDGV = False

        '**************************************************************
        'Data grid views linking
        '**************************************************************

        ' Mono makes a grid's columns anew when its handle is created, which would undo the
        ' formatting below on the tabs not shown yet, so those handles are made first.
        Dim gridHandles() As IntPtr = {dgvTIH.Handle, dgvWater.Handle, dgvChemical.Handle}

        '----blue DGV

        dgvBlue.DataSource = dvMaterial

        '----tih DGV
        dgvTIH.DataSource = dvTIH

        '----water DGV
        dgvWater.DataSource = dvWater

        '----chemical DGV
        dgvChemical.DataSource = dvChemical

        '---add the picture column to the blue table
        ' The image columns are added after DataSource is set, so they come after the columns
        ' bound from the material view. Each is then filled from the field named in its
        ' DataPropertyName.
        dgvBlue.Columns.Add(PictureColumn)
        dgvBlue.Columns.Add(PictureColumn2)
        dgvBlue.Columns.Add(PictureColumn3)

        ' Styles are assigned after the columns exist. The name grid uses the light grey selection
        ' style, and the other three grids share the dark sea green style.
        dgvBlue.DefaultCellStyle = dgvCellstyle
        dgvChemical.DefaultCellStyle = dgvCellstyle2
        dgvTIH.DefaultCellStyle = dgvCellstyle2
        dgvWater.DefaultCellStyle = dgvCellstyle2

        ' The four format calls run only after binding and after the image columns are added, so
        ' the columns they work on already exist.
        formatDGVBlue()
        formatDGVTIH()
        formatDGVWater()
        formatDGVChemical()
        ' LoadHistory runs while FormatDGV is still False.
        LoadHistory()
        IncrementProgress(80)

        ' From here FormatDGV is True for the rest of the session.
        FormatDGV = True

        ' This requires the search field list filled in the language branch; with no items,
        ' setting index 0 throws ArgumentOutOfRangeException.
        cmbSearchField.SelectedIndex = 0

        ' The list chosen before a language switch is restored. Only the value yellow selects the
        ' ID order; any other value, including an empty one, selects the name order.
        If switchLanguage.SelectedList = "yellow" Then
            ChangeOrder("yellow")
        Else
            ChangeOrder("blue")
        End If

        ' The guide page list is loaded after the grids are bound and the order is chosen.
        LoadGuidePageList()
        IncrementProgress(90)

        ' blankMaterial stands for no material: guide number 111 with the spilled, water, weapon
        ' and TIH flags all off. It is used only when nothing was carried over from a language
        ' switch.
        blankMaterial.GuideNumber = "111"
        blankMaterial.Spilled = False
        blankMaterial.Water = False
        blankMaterial.Weapon = False
        blankMaterial.TIH = False

        ' SetUnits runs before the first guide page is created.
        SetUnits()

        ' And evaluates both sides. A DangerID of "" with an empty guide number draws
        ' blankMaterial. A DangerID of "" with guide number 128 draws the carried-over material,
        ' so a switch made while viewing a guide with no selected material keeps that guide.
        If switchLanguage.DangerousGood.DangerID = "" And switchLanguage.DangerousGood.GuideNumber = "" Then
            createGuidePage(blankMaterial)
        Else
            createGuidePage(switchLanguage.DangerousGood)
        End If
        ' Images, placard text and the table of contents are loaded after the first guide page.
        ' LoadTOC comes last of the three, once TOCArray has been filled by the language branch.
        LoadImages()

        LoadPlacardText()

        LoadTOC()

        IncrementProgress(100)

        ' PrintDocument margins are in hundredths of an inch, so 40 is 0.4 inch on the left and
        ' right and 50 is 0.5 inch at the top and bottom.
        pdocGuide.DefaultPageSettings.Margins.Left = 40
        pdocGuide.DefaultPageSettings.Margins.Right = 40
        pdocGuide.DefaultPageSettings.Margins.Top = 50
        pdocGuide.DefaultPageSettings.Margins.Bottom = 50

        ' Only the local references are cleared. The three columns stay alive in dgvBlue.Columns,
        ' which now holds them.
        PictureColumn = Nothing
        PictureColumn2 = Nothing
        PictureColumn3 = Nothing
        tocEntry = Nothing
        ' Assigning Nothing to an Integer sets it to 0. The column widths computed earlier are not
        ' affected.
        PictureColumnPadding = Nothing

        ' The main controls are revealed only if the tab control is still hidden. The progress
        ' call with 0 comes after they are visible.
        If Not TabControl1.Visible Then

            ToolStripStatusLabel1.Visible = True
            TabControl1.Visible = True
            ToolStrip1.Visible = True
            MenuStrip1.Visible = True

            IncrementProgress(0)

        End If

        ' The advanced search area starts hidden.
        AdvSearchShow(False)

        ' The status caption is refreshed, and the second status label is hidden once loading is
        ' finished.
        ShowStatusCaption()
        ToolStripStatusLabel2.Visible = False

        ' This ends the splash sequence started at the top: the main form becomes visible and only
        ' then is the welcome form hidden and closed, so there is no moment with neither window
        ' on screen.
        If splashpage Then
            Me.Visible = True
            tmpWelcome.Hide()
            tmpWelcome.Close()
            tmpWelcome = Nothing
        End If
    End Sub

End Class
