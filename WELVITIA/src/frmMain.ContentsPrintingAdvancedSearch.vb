Imports libERG
Imports TXTextControl

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Table of Contents Loading"

    ''' <summary>
    ''' Implements the main form's table of contents, TIH zone diagrams, printing, advanced search,
    ''' status captions and floating-label navigation, with every caption and message chosen by the
    ''' shared selectedLanguage code ("ENG", "FRA" or "SPA"). LoadTOC turns each TOCArray entry into
    ''' a label stacked in pnlTOC, and this handler restores one of LoadTOC's two fonts when the
    ''' pointer leaves a label: 9pt bold if the label's font is currently bold, otherwise 8.25pt
    ''' regular. btnAdd_Click appends validated clsCriteria objects to the shared searchCriteria
    ''' list and refreshes the grid in "advanced" mode, and both clear buttons replace that list and
    ''' refresh in "basic" mode. For printing, the guide page is assembled in rtbPrint and paged out
    ''' by pdocGuide's handlers, which carry their place between pages in checkPrint. WaterStack
    ''' pairs each TIH product selection with a later return to the product shown before it.
    ''' </summary>
    Private Sub TOCEntry_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The cast assumes the handler is attached only to labels, as LoadTOC does for non-title
        ' entries.
        Dim obj As Label = CType(sender, Label)
        If obj.Font.Bold Then
            obj.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Else
            obj.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        End If
        obj = Nothing


    End Sub

    ''' <summary>
    ''' Positions each label from the one added on the previous pass through
    ''' pnlTOC.Controls(intCounter - 1), so it assumes pnlTOC holds no other controls before the
    ''' first label is added.
    ''' </summary>
    Private Sub LoadTOC()
        Dim intCounter As Integer = 0
        Dim addSpace As Boolean = False
        ' These two fonts are shared by every label created here and are the same faces
        ' TOCEntry_MouseLeave recreates.
        Dim entryFont As New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Dim titleFont As New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Dim curEntry As clsTOCEntry
        Dim tocLabel As Label
        For Each curEntry In TOCArray
            tocLabel = New Label

            ' 16 is the entry height and titles override it with 18; the height read at placement
            ' time is the step from the previous label's Top.
            tocLabel.Height = 16

            ' Indented entries are shifted by four leading spaces in the text instead of a Left
            ' offset, so every label keeps Left at 0.
            If curEntry.Indent Then
                tocLabel.Text = "    " & curEntry.DisplayText
            Else
                tocLabel.Text = curEntry.DisplayText
            End If

            tocLabel.AutoSize = True
            ' The entry's EntryEvent travels on the label's Tag, the only per-entry data the
            ' shared handlers below can reach through sender.
            tocLabel.Tag = curEntry.EntryEvent

            ' Only ordinary entries get hover, leave and click handlers; titles are headings with
            ' no handlers.
            If Not curEntry.Title Then
                tocLabel.Font = entryFont
                tocLabel.ForeColor = curEntry.Colour
                AddHandler tocLabel.MouseHover, AddressOf TOCEntry_MouseHover
                AddHandler tocLabel.MouseLeave, AddressOf TOCEntry_MouseLeave
                AddHandler tocLabel.Click, AddressOf TOCEntry_Click
            Else
                ' addSpace is raised and consumed within the same title's pass at the check below,
                ' so every title except one placed at position 0 gets 4 extra pixels above it.
                addSpace = True
                tocLabel.Height = 18
                tocLabel.Font = titleFont
                tocLabel.ForeColor = curEntry.Colour
            End If

            ' Worked example: previous label Top 100; a title of height 18 lands at 100 + 18 + 4 =
            ' 122, an entry of height 16 lands at 116. The step uses the current label's height,
            ' not the previous one's.
            If intCounter <> 0 Then
                If tocLabel.Height = 18 And addSpace Then
                    tocLabel.Top = pnlTOC.Controls(intCounter - 1).Top + tocLabel.Height + 4
                    addSpace = False
                Else
                    tocLabel.Top = pnlTOC.Controls(intCounter - 1).Top + tocLabel.Height
                End If
            Else
                ' The first label always sits at 0 and gets no extra title gap, even if it is a
                ' title.
                tocLabel.Top = 0
            End If
            pnlTOC.Controls.Add(tocLabel)
            intCounter += 1
        Next
        ' These assignments only drop the local references; the fonts must stay undisposed because
        ' every label created above still uses them.
        intCounter = Nothing
        addSpace = Nothing
        curEntry = Nothing
        tocLabel = Nothing
        titleFont = Nothing
        entryFont = Nothing
    End Sub
#End Region

#Region "TIH Controls"
    ''' <summary>
    ''' Returns to the product saved by UcTIH1_ProductSelected: pops it, hides the parent link and
    ''' redraws its guide page. It relies on that earlier Push, and ShowParent is set True only
    ''' there.
    ''' </summary>
    Private Sub UcTIH1_ParentSelected() Handles UcTIH1.ParentSelected

        Dim waterGas As clsDangerousGood = CType(WaterStack.Pop, clsDangerousGood)
        UcTIH1.ShowParent = False
        createGuidePage(waterGas)
        waterGas = Nothing

    End Sub

    ''' <summary>
    ''' Pushes the product UcTIH1 currently shows before displaying the selected one (the waterGas
    ''' argument), so the parent link can later return to it.
    ''' </summary>
    Private Sub UcTIH1_ProductSelected(ByVal waterGas As libERG.clsDangerousGood) Handles UcTIH1.ProductSelected

        WaterStack.Push(UcTIH1.DangerousGood)
        UcTIH1.ShowParent = True
        createGuidePage(waterGas)

    End Sub

    ''' <summary>
    ''' Toggles the Izone picture. Opening it first hides the Zone picture, so only one diagram
    ''' shows at a time.
    ''' </summary>
    Private Sub Izone_Clicked() Handles UcTIH1.ShowIZone, UcTIH2.ShowIZone

        If picIzone.Visible Then
            picIzone.Visible = False
        Else
            picZone.Visible = False
            ' Centres the picture on the form. Example: form 1000x700 with a 401x300 picture gives
            ' X = CInt(599 / 2) = CInt(299.5) = 300 (CInt rounds halves to even) and Y = 200.
            picIzone.Location = New Point(CInt((Me.Width - picIzone.Width) / 2), CInt((Me.Height - picIzone.Height) / 2))
            picIzone.BringToFront()
            picIzone.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Mirror of Izone_Clicked: toggles the Zone picture and hides the Izone picture when opening.
    ''' </summary>
    Private Sub Zone_Clicked() Handles UcTIH1.ShowZone, UcTIH2.ShowZone

        If picZone.Visible Then
            picZone.Visible = False
        Else
            picIzone.Visible = False
            picZone.Location = New Point(CInt((Me.Width - picZone.Width) / 2), CInt((Me.Height - picZone.Height) / 2))
            picZone.BringToFront()
            picZone.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Clicking a shown diagram dismisses it.
    ''' </summary>
    Private Sub picIzone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picIzone.Click
        picIzone.Visible = False
    End Sub

    Private Sub picZone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picZone.Click
        picZone.Visible = False
    End Sub
#End Region

#Region "Printing"

    ''' <summary>
    ''' Chooses the print job by the selected tab's Tag. Any other tab does nothing.
    ''' </summary>
    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        Select Case TabControl1.SelectedTab.Tag
            Case "guidepage"
                ' Rebuilds rtbPrint from the guide page each time, so earlier pasted snapshots
                ' don't accumulate.
                rtbPrint.Rtf = rtbGuidePage.Rtf
                ' Moving the caret to 0 makes the pastes below insert at the start. Each paste
                ' leaves the caret after the image, so the order is the UcTIH1 snapshot, then the
                ' title snapshot, then the guide text.
                rtbPrint.Select(0, 0)
                If UcTIH1.Visible Then

                    ' Create a graphics object for getting a copy of the UserControl
                    Dim targetGraphics As Graphics = Me.UcTIH1.CreateGraphics()

                    ' Create and instantiate the Bitmap object to the size of the UserControl
                    Dim aBitmap As New Bitmap(Me.UcTIH1.Width, Me.UcTIH1.Height, targetGraphics)

                    ' Create the Graphics object of the Bitmap
                    Dim bitMapGraphics As Graphics = Graphics.FromImage(aBitmap)

                    ' Get the device context of the Graphics object created from the Bitmap
                    Dim destDC As IntPtr = bitMapGraphics.GetHdc()

                    ' Get the device context of the Graphics object created from the UserControl
                    Dim srcDC As IntPtr = targetGraphics.GetHdc()

                    ' Select a UserControl to copy; bitblit the drawing to the Bitmap object
                    Me.UcTIH1.Select()
                    ' BitBlt copies the pixels currently on screen in the control's area, so the
                    ' snapshot reflects whatever is painted there at this moment.
                    BitBlt(destDC, 0, 0, Me.UcTIH1.Width, Me.UcTIH1.Height, srcDC, 0, 0, SRCCOPY)

                    ' Release both of the device contexts
                    targetGraphics.ReleaseHdc(srcDC)
                    ' Both device contexts are released before the bitmap is handed to the
                    ' clipboard; the bitmap cannot be used by GDI+ while its HDC is held.
                    bitMapGraphics.ReleaseHdc(destDC)

                    ' Set the data of the Clipboard to the Bitmap object
                    Clipboard.SetDataObject(aBitmap)

                    ' Paste the image into the print text box; Mono's clipboard holds no images, so it
                    ' is handed over directly.
                    rtbPrint.Paste(aBitmap)
                    targetGraphics.Dispose()
                    bitMapGraphics.Dispose()
                    targetGraphics = Nothing
                    aBitmap = Nothing
                    bitMapGraphics = Nothing
                    destDC = Nothing
                    srcDC = Nothing
                End If
                If UcGuidePageTitle1.Visible Then

                    ' Create a graphics object for getting a copy of the UserControl
                    Dim targetGraphics As Graphics = Me.UcGuidePageTitle1.CreateGraphics()

                    ' Create and instantiate the Bitmap object to the size of the UserControl
                    Dim aBitmap As New Bitmap(Me.UcGuidePageTitle1.Width, Me.UcGuidePageTitle1.Height, targetGraphics)

                    ' Create the Graphics object of the Bitmap
                    Dim bitMapGraphics As Graphics = Graphics.FromImage(aBitmap)

                    ' Get the device context of the Graphics object created from the Bitmap
                    Dim destDC As IntPtr = bitMapGraphics.GetHdc()

                    ' Get the device context of the Graphics object created from the UserControl
                    Dim srcDC As IntPtr = targetGraphics.GetHdc()

                    ' Same screen copy as for UcTIH1, here for the guide page title control.
                    BitBlt(destDC, 0, 0, Me.UcGuidePageTitle1.Width, Me.UcGuidePageTitle1.Height, srcDC, 0, 0, SRCCOPY)

                    ' Release both of the device contexts
                    targetGraphics.ReleaseHdc(srcDC)
                    bitMapGraphics.ReleaseHdc(destDC)

                    ' Set the data of the Clipboard to the Bitmap object
                    Clipboard.SetDataObject(aBitmap, False)
                    rtbPrint.Paste(aBitmap)
                    targetGraphics.Dispose()
                    bitMapGraphics.Dispose()
                    targetGraphics = Nothing
                    aBitmap = Nothing
                    bitMapGraphics = Nothing
                    destDC = Nothing
                    srcDC = Nothing
                End If
                ppreviewGuide.ShowDialog()
            ' Prints the TX Text Control document through pdocWhite with a clsPrintController
            ' parented to this form, then shows the preview.
            Case "white"
                Dim documentController As New clsPrintController
                setPrintLanguage(ppreviewWhite)
                documentController.SetParent(Me)
                ' The document and pdocWhite get the same margin numbers. On the PrintDocument
                ' these are hundredths of an inch: 0.4 inch left and right, 0.5 inch top and
                ' bottom.
                txtxtDocument.PageMargins.Left = 40
                txtxtDocument.PageMargins.Right = 40
                txtxtDocument.PageMargins.Top = 50
                txtxtDocument.PageMargins.Bottom = 50
                pdocWhite.PrintController = documentController
                pdocWhite.DefaultPageSettings.Margins.Left = 40
                pdocWhite.DefaultPageSettings.Margins.Right = 40
                pdocWhite.DefaultPageSettings.Margins.Top = 50
                pdocWhite.DefaultPageSettings.Margins.Bottom = 50
                txtxtDocument.Print(pdocWhite)
                ' The standard controller is restored before pdocWhite is given to the preview, so
                ' printing started from the preview does not go through clsPrintController.
                pdocWhite.PrintController = New Printing.StandardPrintController
                ppreviewWhite.Document = pdocWhite
                ppreviewWhite.ShowDialog()
                documentController = Nothing
        End Select
    End Sub

    ''' <summary>
    ''' Resets the previewed document to StandardPrintController each time a preview dialog
    ''' activates; sender must be a PrintPreviewDialog.
    ''' </summary>
    Private Sub docPrintPreview_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ppreviewGuide.Activated, ppreviewWhite.Activated
        CType(sender, PrintPreviewDialog).Document.PrintController = New Printing.StandardPrintController
    End Sub

    ''' <summary>
    ''' Resets the offset at the start of every print run. Without this, printing after a preview
    ''' would start where the preview ended and produce no text.
    ''' </summary>
    Private Sub pdocGuide_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles pdocGuide.BeginPrint
        checkPrint = 0
    End Sub

    ''' <summary>
    ''' The value returned by rtbPrint.Print becomes the start offset for the next page. Example:
    ''' TextLength 5000 and a first page returning 2100 requests another page, and the next call
    ''' starts at 2100.
    ''' </summary>
    Private Sub pdocGuide_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdocGuide.PrintPage
        checkPrint = rtbPrint.Print(checkPrint, rtbPrint.TextLength, e)

        If checkPrint < rtbPrint.TextLength Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If

    End Sub

    ''' <summary>
    ''' Relabels a preview dialog by position. It assumes the toolbar is Controls(1) and that items
    ''' 0, 1, 3 to 7, 9 and 11 are the buttons named here, so any change to the dialog's built-in
    ''' layout breaks the indexes.
    ''' </summary>
    Private Sub setPrintLanguage(ByRef printPreviewDialogInstance As PrintPreviewDialog)

        printPreviewDialogInstance.ShowIcon = False
        Dim printButtons As ToolStrip
        ' Mono's dialog has its own tool bar, not a ToolStrip, and keeps its own captions. Its
        ' print button prints nothing, so it is joined here, once, to monoPrintButton_Click.
        printButtons = TryCast(printPreviewDialogInstance.Controls(1), ToolStrip)
        If printButtons Is Nothing Then
            RemoveHandler CType(printPreviewDialogInstance.Controls(0), ToolBar).ButtonClick, AddressOf monoPrintButton_Click
            AddHandler CType(printPreviewDialogInstance.Controls(0), ToolBar).ButtonClick, AddressOf monoPrintButton_Click
            Exit Sub
        End If

        Select Case selectedLanguage
            ' English only replaces the close and page captions; the other tooltips keep the
            ' dialog's defaults. An unmatched language code changes nothing apart from ShowIcon.
            Case "ENG"
                printButtons.Items(9).Text = "Close"
                printButtons.Items(9).ToolTipText = "Close"
                printButtons.Items(11).Text = "Page"
                printButtons.Items(11).ToolTipText = "Page"


            Case "FRA"
                printPreviewDialogInstance.Text = "Aperçu avant impression"
                printButtons.Items(0).ToolTipText = "Imprimer"
                printButtons.Items(1).ToolTipText = "Zoom"
                printButtons.Items(3).ToolTipText = "1 page"
                printButtons.Items(4).ToolTipText = "2 pages"
                printButtons.Items(5).ToolTipText = "3 pages"
                printButtons.Items(6).ToolTipText = "4 pages"
                printButtons.Items(7).ToolTipText = "6 pages"
                printButtons.Items(9).Text = "Fermer"
                printButtons.Items(9).ToolTipText = "Fermer"
                printButtons.Items(11).Text = "Page"
                printButtons.Items(11).ToolTipText = "Page"


            Case "SPA"
                printPreviewDialogInstance.Text = "Vistar preliminar"
                printButtons.Items(0).ToolTipText = "Imprimir"
                printButtons.Items(1).ToolTipText = "Zoom"
                printButtons.Items(3).ToolTipText = "1 página"
                printButtons.Items(4).ToolTipText = "2 páginas"
                printButtons.Items(5).ToolTipText = "3 páginas"
                printButtons.Items(6).ToolTipText = "4 páginas"
                printButtons.Items(7).ToolTipText = "6 páginas"
                printButtons.Items(9).Text = "Cerrar"
                printButtons.Items(9).ToolTipText = "Cerrar"
                printButtons.Items(11).Text = "Página"
                printButtons.Items(11).ToolTipText = "Página"
        End Select
        printButtons = Nothing

    End Sub

    ''' <summary>
    ''' Prints the previewed document when the first button (Tag 0) of Mono's preview tool bar is
    ''' clicked, as the print button of .NET's dialog does. Mono's preview leaves its own
    ''' controller on the document after drawing it, so the reset of docPrintPreview_Activated
    ''' is made again first.
    ''' </summary>
    Private Sub monoPrintButton_Click(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs)
        Dim dialog As PrintPreviewDialog = CType(CType(sender, ToolBar).Parent, PrintPreviewDialog)
        If Equals(e.Button.Tag, 0) Then
            docPrintPreview_Activated(dialog, e)
            dialog.Document.Print()
        End If
    End Sub

#End Region

#Region "Search Controls"

    ''' <summary>
    ''' Shows or hides the search panel and resizes the grid around it: 945 wide at Left 8 when
    ''' hidden, 768 wide at Left 174 when shown. Showing it makes Enter press btnAdd.
    ''' </summary>
    Private Sub AdvanceSearchToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If pnlSearch.Visible Then
            pnlSearch.Visible = False
            dgvBlue.Width = 945
            dgvBlue.Left = 8
        Else
            AcceptButton = btnAdd
            pnlSearch.Visible = True
            dgvBlue.Width = 768
            dgvBlue.Left = 174
        End If
    End Sub

    Private Sub btnCloseSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCloseSearch.Click
        AdvSearchShow(False)
    End Sub

    ''' <summary>
    ''' Validates one criterion for the current language's field names, then appends it to
    ''' searchCriteria and the criteria summary. Fields are matched on the lower-cased combo text,
    ''' and a field name that matches no case leaves criteriaValid True.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim newSearch As New clsCriteria
        Dim criteriaValid As Boolean = True
        Dim txtMsg As String = ""
        Dim msgCaption As String = ""
        Dim orMarker As String = ""
        Dim andMarker As String = ""
        Select Case selectedLanguage
            Case "ENG"
                orMarker = "[OR]"
                andMarker = "[AND]"
                msgCaption = "Advance Search Error"
                ' SearchCriteria is escaped by EscapeSQL for the grid's filter, while DisplayCriteria
                ' keeps the raw text for CheckName, which escapes it itself, and the messages.
                newSearch.SearchCriteria = txtCriteria.Text
                newSearch.DisplayCriteria = txtCriteria.Text
                Select Case cmbSearchField.Text.ToLower
                    Case "name of material"
                        ' An empty name is rejected with no message; the Else branch of the final
                        ' check then only returns focus to txtCriteria.
                        If txtCriteria.Text = "" Then
                            criteriaValid = False
                        Else
                            newSearch.SearchCriteria = EscapeSQL(newSearch.SearchCriteria)
                            If Not WELVITIAData.CheckName(newSearch.DisplayCriteria) Then
                                criteriaValid = False
                                txtMsg = "No results for " & newSearch.DisplayCriteria & " in ""Name of Material"" field. Verify your criteria."
                            End If
                        End If
                    Case "guide no."
                        ' Guide and ID criteria must pass IsNumeric before the data lookup, so
                        ' empty text is rejected with the "must be numeric" message.
                        If IsNumeric(newSearch.SearchCriteria) Then
                            If Not WELVITIAData.checkGuide(newSearch.SearchCriteria) Then
                                criteriaValid = False
                                txtMsg = "Not a valid Guide Number."
                            End If
                        Else
                            criteriaValid = False
                            txtMsg = "Search criteria in ""Guide No."" field must be numeric. Verify your criteria."
                        End If
                    Case "id no."
                        If IsNumeric(newSearch.SearchCriteria) Then
                            If Not WELVITIAData.CheckID(newSearch.SearchCriteria) Then
                                criteriaValid = False
                                txtMsg = "Not a valid ID Number."
                            End If
                        Else
                            criteriaValid = False
                            txtMsg = "Search criteria in ""ID No."" field must be numeric. Verify your criteria."
                        End If
                End Select
            Case "FRA"
                orMarker = "[OU]"
                andMarker = "[ET]"
                msgCaption = "Erreur dans la recherche avancée"
                newSearch.SearchCriteria = txtCriteria.Text
                newSearch.DisplayCriteria = txtCriteria.Text
                Select Case cmbSearchField.Text.ToLower
                    Case "nom de la matière"
                        If txtCriteria.Text = "" Then
                            criteriaValid = False
                        Else
                            newSearch.SearchCriteria = EscapeSQL(newSearch.SearchCriteria)
                            If Not WELVITIAData.CheckName(newSearch.DisplayCriteria) Then
                                criteriaValid = False
                                txtMsg = "Aucun résultat pour " & newSearch.DisplayCriteria & " dans le champ ""Nom de la matière"". Vérifiez vos critères."
                            End If
                        End If
                    Case "guide"
                        If IsNumeric(newSearch.SearchCriteria) Then
                            If Not WELVITIAData.checkGuide(newSearch.SearchCriteria) Then
                                criteriaValid = False
                                txtMsg = "Guide non valide"
                            End If
                        Else
                            criteriaValid = False
                            txtMsg = "Critères de recherche dans le champ ""Guide"" doit être numérique. Vérifiez vos critères."
                        End If
                    Case "nip"
                        If IsNumeric(newSearch.SearchCriteria) Then
                            If Not WELVITIAData.CheckID(newSearch.SearchCriteria) Then
                                criteriaValid = False
                                txtMsg = "Numéro d'identification (NIP) non valide"
                            End If
                        Else
                            criteriaValid = False
                            txtMsg = "Critères de recherche dans le champ ""NIP"" doit être numérique. Vérifiez vos critères."
                        End If
                End Select
            Case "SPA"
                orMarker = "[O]"
                andMarker = "[Y]"
                msgCaption = "Error en la búsqueda avanzada"
                newSearch.SearchCriteria = txtCriteria.Text
                newSearch.DisplayCriteria = txtCriteria.Text
                Select Case cmbSearchField.Text.ToLower
                    Case "nombre del material"
                        If newSearch.SearchCriteria = "" Then
                            criteriaValid = False
                        Else
                            newSearch.SearchCriteria = EscapeSQL(newSearch.SearchCriteria)
                            If Not WELVITIAData.CheckName(newSearch.DisplayCriteria) Then
                                criteriaValid = False
                                txtMsg = newSearch.DisplayCriteria & " no ha producido resultados en el campo ""Nombre del Material"". Verifique sus criterios."
                            End If
                        End If
                    Case "guía"
                        If IsNumeric(newSearch.SearchCriteria) Then
                            If Not WELVITIAData.checkGuide(newSearch.SearchCriteria) Then
                                criteriaValid = False
                                txtMsg = "No es un Guía válido "
                            End If
                        Else
                            criteriaValid = False
                            txtMsg = "El criterio de búsqueda en el campo ""Guía"" debe ser numérico. Verifique su criterio."
                        End If
                    Case "nip"
                        If IsNumeric(newSearch.SearchCriteria) Then
                            If Not WELVITIAData.CheckID(newSearch.SearchCriteria) Then
                                criteriaValid = False
                                txtMsg = "No es un número de identificación (NIP) válido"
                            End If
                        Else
                            criteriaValid = False
                            txtMsg = "El criterio de búsqueda en el campo ""NIP"" debe ser numérico. Verifique su criterio."
                        End If
                End Select
        End Select
        ' SearchOperation and SearchField are set only when txtCriteria has text; the quick search
        ' box is cleared so the two search paths don't mix.
        If criteriaValid Then
            tstxtSearch.Text = ""
            If txtCriteria.Text <> "" Then
                If rdaOr.Checked Then
                    newSearch.SearchOperation = "or"
                End If
                If rdaAnd.Checked Then
                    newSearch.SearchOperation = "and"
                End If
                newSearch.SearchField = cmbSearchField.Text
            End If

            ' The first criterion has no operator line. Later ones are preceded by the localized
            ' OR or AND marker, chosen from the new criterion's own SearchOperation. Example in
            ' English: adding "acid", then OR "chlorine", gives "Name of Material = ", "acid",
            ' "[OR]", "Name of Material = ", "chlorine". Any operation other than "or" shows the
            ' AND marker.
            If txtSearchCriteria.Text = "" Then
                txtSearchCriteria.Text &= newSearch.SearchField & " = " & vbNewLine
                txtSearchCriteria.Text &= newSearch.DisplayCriteria & vbNewLine
            Else
                txtSearchCriteria.Text &= IIf(newSearch.SearchOperation = "or", orMarker, andMarker) & vbNewLine
                txtSearchCriteria.Text &= newSearch.SearchField & " = " & vbNewLine
                txtSearchCriteria.Text &= newSearch.DisplayCriteria & vbNewLine
            End If


            ' The input is cleared before the criterion is stored, and the grid is then refreshed
            ' in "advanced" mode from the whole searchCriteria list.
            txtCriteria.Text = ""
            searchCriteria.Add(newSearch)
            UpdateDatagrid("advanced", "")
        Else
            If txtMsg <> "" Then
                ShowPopUp(txtMsg, msgCaption, "OK", False)
            End If
            txtCriteria.Focus()
        End If
        newSearch = Nothing
        criteriaValid = Nothing
        msgCaption = Nothing
        txtMsg = Nothing
    End Sub

    ''' <summary>
    ''' Replaces the criteria list with a new empty one, clears all three search text boxes, sets
    ''' UcGuidePageTitle1.Tag to "showall" and refreshes the grid in "basic" mode. Unlike
    ''' tsbtnClearSearch_Click, it also refreshes the status count.
    ''' </summary>
    Private Sub btnClearSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearSearch.Click
        searchCriteria = Nothing
        searchCriteria = New ArrayList
        txtSearchCriteria.Text = ""
        tstxtSearch.Text = ""
        txtCriteria.Text = ""
        UcGuidePageTitle1.Tag = "showall"
        UpdateDatagrid("basic", "")
        ShowStatusCaption()
        txtCriteria.Focus()
    End Sub

    ''' <summary>
    ''' Name criteria may use OR or AND. Guide and ID criteria are forced to OR with AND disabled.
    ''' The match is on the exact display text in any of the three languages, unlike btnAdd_Click's
    ''' lower-cased match.
    ''' </summary>
    Private Sub cmbSearchField_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSearchField.SelectedIndexChanged
        Select Case cmbSearchField.Text
            Case "Name of Material", "Nom de la matière", "Nombre del material"
                rdaOr.Enabled = True
                rdaAnd.Enabled = True
            Case "Guide No.", "Guide", "Guía"
                rdaOr.Enabled = True
                rdaOr.Checked = True
                rdaAnd.Enabled = False
            Case "ID No.", "NIP"
                rdaOr.Enabled = True
                rdaOr.Checked = True
                rdaAnd.Enabled = False
        End Select
    End Sub

#End Region

#Region "Tool Bar"

    Private Sub SetUnitsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetUnitsToolStripMenuItem.Click
        WriteUnits()
    End Sub

    Private Sub SetLanguageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetLanguageToolStripMenuItem.Click
        WriteLanguage()
    End Sub

    ''' <summary>
    ''' Sets the status bar from the selected tab's Tag: a row or item count with a localized
    ''' suffix, or a fixed hint. Example: 12 rows in dgvBlue under "ENG" shows "12 result(s)". An
    ''' unmatched language leaves the suffix empty ("12"), and an unmatched tab leaves the label
    ''' unchanged.
    ''' </summary>
    Private Sub ShowStatusCaption()
        Dim resultSuffix As String = ""
        Dim placardsHint As String = ""
        Dim historyHint As String = ""
        Select Case selectedLanguage
            Case "ENG"
                resultSuffix = " result(s)"
                placardsHint = "Mouse over image to enlarge, double-click to go to Guide page"
                historyHint = "Right click to delete"
            Case "FRA"
                resultSuffix = " résultat(s)"
                placardsHint = "Pointer la souris sur l'image pour l'agrandir, double cliquer pour accéder à la page Guide."
                historyHint = "Cliquer à droite pour supprimer"
            Case "SPA"
                resultSuffix = " resultado(s)"
                placardsHint = "Para agrandar coloque el mouse sobre la imagen, y presione dos veces para la página de la Guía."
                historyHint = "Botón derecho para eliminar"
        End Select
        Select Case TabControl1.SelectedTab.Tag
            Case "search"
                ToolStripStatusLabel1.Text = dgvBlue.Rows.Count & resultSuffix
            Case "tih"
                ToolStripStatusLabel1.Text = dgvTIH.Rows.Count & resultSuffix
            Case "water"
                ToolStripStatusLabel1.Text = dgvWater.Rows.Count & resultSuffix
            Case "chemical"
                ToolStripStatusLabel1.Text = dgvChemical.Rows.Count & resultSuffix
            Case "placards"
                ToolStripStatusLabel1.Text = placardsHint
            Case "guidepage"
                ToolStripStatusLabel1.Text = lstGuidePages.Items.Count & resultSuffix
            Case "white"
                ToolStripStatusLabel1.Text = ""
            Case "history"
                ToolStripStatusLabel1.Text = historyHint
        End Select
        resultSuffix = Nothing
        placardsHint = Nothing
        historyHint = Nothing
    End Sub


    ''' <summary>
    ''' Same reset as btnClearSearch_Click without the status refresh. Focus goes to whichever
    ''' search box is visible.
    ''' </summary>
    Private Sub tsbtnClearSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnClearSearch.Click
        searchCriteria = Nothing
        searchCriteria = New ArrayList
        txtSearchCriteria.Text = ""
        tstxtSearch.Text = ""
        txtCriteria.Text = ""
        UcGuidePageTitle1.Tag = "showall"
        UpdateDatagrid("basic", "")
        If pnlSearch.Visible Then
            txtCriteria.Focus()
        Else
            tstxtSearch.Focus()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The label's Tag is a command. Fixed keys switch tabs, press placard buttons or reorder the
    ''' search tab, enabling advanced search on the tabs that have it, and "noaction" does nothing.
    ''' Any other Tag ending in ".rtf" is a file path loaded into txtxtDocument.
    ''' </summary>
    Private Sub lblFloat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFloat.Click

        Try
            Select Case lblFloat.Tag
                Case "noaction"
                Case "placards"
                    TabControl1.SelectedTab = tabPlacards
                    btnPlacards1.PerformClick()
                Case "road"
                    TabControl1.SelectedTab = tabPlacards
                    btnRoad.PerformClick()
                Case "rail"
                    TabControl1.SelectedTab = tabPlacards
                    btnRail.PerformClick()
                Case "yellow"
                    tsbtnAdvSearch.Enabled = True
                    TabControl1.SelectedTab = tabSearch
                    ChangeOrder("yellow")
                Case "blue"
                    tsbtnAdvSearch.Enabled = True
                    TabControl1.SelectedTab = tabSearch
                    ChangeOrder("blue")
                Case "water"
                    tsbtnAdvSearch.Enabled = True
                    TabControl1.SelectedTab = tabWater
                Case "tiipad"
                    tsbtnAdvSearch.Enabled = True
                    TabControl1.SelectedTab = tabTIH

                Case "guide"
                    TabControl1.SelectedTab = tabGuidePage
                Case Else
                    ' Mid takes the last four characters: "guide.rtf" (length 9) gives Mid from 6
                    ' for 4, which is ".rtf". The test is case-sensitive. A Tag shorter than four
                    ' characters gives Mid a start below 1, which raises an error that the Catch
                    ' reports.
                    If Mid(lblFloat.Tag, Len(lblFloat.Tag) - 3, 4) = ".rtf" Then
                        txtxtDocument.Clear()
                        txtxtDocument.Load(lblFloat.Tag, StreamType.RichTextFormat)
                        txtxtDocument.Focus()
                    End If


            End Select

        Catch ex As Exception
            ' Errors are reported with the -20030 prefix in the current language; an unmatched
            ' language shows nothing.
            Select Case selectedLanguage
                Case "ENG"
                    MessageBox.Show("-20030: An error occured in the mouse click event handler, " & ex.Message)
                Case "FRA"
                    MessageBox.Show("-20030: Une erreur s'est produite dans l'événement en un clic de souris, " & ex.Message)
                Case "SPA"
                    MessageBox.Show("-20030: Se ha producido un error en el manejador de evento clic del mouse, " & ex.Message)
            End Select
        End Try
        ' Runs after every outcome, including errors and "noaction", so a click always dismisses
        ' the floating label.
        lblFloat.Visible = False
    End Sub

#Region "Floating Label"
    ''' <summary>
    ''' Leaving either the floating label or the TOC panel hides the floating label.
    ''' </summary>
    Private Sub lblFloat_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFloat.MouseLeave
        ' Mono also raises these leaves when the floating label appears under the pointer, so the
        ' label stays while the pointer is over it.
        lblFloat.Visible = lblFloat.Bounds.Contains(tabWhitePages.PointToClient(MousePosition))
    End Sub

    Private Sub pnlTOC_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlTOC.MouseLeave
        lblFloat.Visible = lblFloat.Bounds.Contains(tabWhitePages.PointToClient(MousePosition))
    End Sub
#End Region

    ''' <summary>
    ''' Opening sets AdvSearchMode before AdvSearchShow(True) runs; closing leaves AdvSearchMode
    ''' untouched.
    ''' </summary>
    Private Sub tsbtnAdvSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnAdvSearch.Click
        If pnlSearch.Visible Then
            AdvSearchShow(False)
        Else
            AdvSearchMode = True
            AdvSearchShow(True)
        End If
    End Sub

End Class
