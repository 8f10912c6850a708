Imports TXTextControl
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on each click of the tab strip. It reads the selected page's Tag key, sets the
    ''' advanced-search button and panel for that page, and then checks for an empty result, resizes
    ''' grid rows and refreshes the status caption.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        Dim tagName As String
        Dim cell As DataGridViewCell

        ' Every tab page must carry a Tag string. The Case keys below have to match those Tags
        ' exactly, because Select Case compares strings.
        tagName = TabControl1.SelectedTab.Tag.ToString

        ' Both zone pictures are hidden on every tab click, so neither stays over the newly chosen
        ' page.
        If picIzone.Visible = True Then
            picIzone.Visible = False
        End If

        If picZone.Visible = True Then
            picZone.Visible = False
        End If


        Select Case tagName
            Case "placards"
                ' Pages without a searchable grid disable the advanced-search button and close the
                ' advanced panel if it is open.
                tsbtnAdvSearch.Enabled = False
                If pnlSearch.Visible = True Then
                    AdvSearchShow(False)
                End If

            Case "search"
                tsbtnAdvSearch.Enabled = True
                ' AdvSearchMode records that the advanced panel was in use, so returning to a
                ' searchable tab reopens it. Otherwise focus goes to the quick-search box.
                If AdvSearchMode Then
                    AdvSearchShow(True)
                Else
                    tstxtSearch.Focus()
                End If

            Case "guidepage"
                tsbtnAdvSearch.Enabled = False
                tstxtSearch.Enabled = False
                If pnlSearch.Visible = True Then
                    AdvSearchShow(False)
                End If

            Case "tih"
                tsbtnAdvSearch.Enabled = True
                If AdvSearchMode Then
                    AdvSearchShow(True)
                Else
                    tstxtSearch.Focus()
                End If

            Case "water"
                ' The row-count guard keeps the Rows(0) indexing below from running on a water
                ' table that is filtered down to nothing.
                If dgvWater.Rows.Count > 0 Then
                    ' All selected cells are cleared first, and then cells 0, 2 and 4 of the first
                    ' row are selected. The water grid therefore always opens with the same three
                    ' columns of its top row highlighted.
                    For Each cell In dgvWater.SelectedCells
                        cell.Selected = False
                    Next
                    dgvWater.Rows(0).Cells(0).Selected = True
                    dgvWater.Rows(0).Cells(2).Selected = True
                    dgvWater.Rows(0).Cells(4).Selected = True
                    cell = Nothing
                End If
                tsbtnAdvSearch.Enabled = True
                If AdvSearchMode Then
                    AdvSearchShow(True)
                Else
                    tstxtSearch.Focus()
                End If


            Case "chemical"
                tsbtnAdvSearch.Enabled = True
                If AdvSearchMode Then
                    AdvSearchShow(True)
                Else
                    tstxtSearch.Focus()
                End If


            Case "white"
                tsbtnAdvSearch.Enabled = False
                If pnlSearch.Visible = True Then
                    AdvSearchShow(False)
                End If
                txtxtDocument.Focus()
                ' The reference document is loaded only while the text control holds a single
                ' line. The Tag of the second control on pnlTOC is read as the RTF path, so later
                ' visits keep whatever TOC entry the user opened.
                If txtxtDocument.Lines.Count = 1 Then
                    txtxtDocument.Load(pnlTOC.Controls(1).Tag, Global.TXTextControl.StreamType.RichTextFormat)
                End If

            ' The history page has no search, so it closes the advanced panel and disables the
            ' quick-search box, as the placard and guide pages do.
            Case "history"
                tsbtnAdvSearch.Enabled = False
                If pnlSearch.Visible = True Then
                    AdvSearchShow(False)
                End If
                tstxtSearch.Enabled = False

        End Select

        ' These three steps run for every tab, after the branch above has set the search controls.
        ' A results popup can then send the user back to the search tab with the panel state
        ' already settled.
        CheckResultsMessage()
        ResizeDataGridRows()
        ShowStatusCaption()

        tagName = Nothing
    End Sub

    ''' <summary>
    ''' Decides whether the current tab shows an empty result for an active search. If it does, a
    ''' localized popup is shown and the user is returned to the search tab.
    ''' </summary>
    Private Sub CheckResultsMessage()

        Dim noResults As Boolean = False
        Dim Message As String = ""
        Dim Caption As String = ""
        Dim searchCriteria As String = ""
        Dim tagName As String
        Dim formulaSearch As Boolean = False

        ' The criteria come from the quick-search box when it has text, otherwise from the
        ' advanced box. In the latter case formulaSearch asks for the taller scrolling popup. For
        ' example, an empty quick box and an advanced box holding "acid [OR] base" give
        ' searchCriteria "acid [OR] base" and formulaSearch True.
        If tstxtSearch.Text = "" Then
            searchCriteria = txtSearchCriteria.Text
            formulaSearch = True
        Else
            searchCriteria = tstxtSearch.Text
        End If

        tagName = TabControl1.SelectedTab.Tag.ToString

        Select Case tagName
            Case "search"
                If dgvBlue.RowCount = 0 Then


                    ' Only the ENG, FRA and SPA codes build text. Any other selectedLanguage
                    ' leaves Message and Caption empty while noResults is still set.
                    Select Case selectedLanguage
                        Case "ENG"
                            Caption = "Search criteria:"
                            Message = searchCriteria & " produced no results." & vbCrLf & "Verify your criteria."
                        Case "FRA"
                            Caption = "Critères de recherche:"
                            Message = "Aucun résultat pour " & IIf(tstxtSearch.Text = "", txtSearchCriteria.Text, tstxtSearch.Text) & "." & vbCrLf & "Vérifiez vos critères."
                        Case "SPA"
                            Caption = "Los criterios de búsqueda:"
                            Message = searchCriteria & " no ha producido resultados." & vbCrLf & "Verifique sus criterios."
                    End Select

                    noResults = True
                End If

            Case "guidepage"
                ' On the guide page, an empty guide list counts as no result only while the UcTIH1
                ' view is hidden.
                If Not UcTIH1.Visible Then
                    If lstGuidePages.Items.Count <= 0 Then
                        noResults = True

                        Select Case selectedLanguage
                            Case "ENG"
                                Caption = "Search criteria:"
                                Message = searchCriteria & " produced no results." & vbCrLf & "Verify your criteria."
                            Case "FRA"
                                Caption = "Critères de recherche:"
                                Message = "Aucun résultat pour " & searchCriteria & "." & vbCrLf & "Vérifiez vos critères."
                            Case "SPA"
                                Caption = "Los criterios de búsqueda:"
                                Message = searchCriteria & " no ha producido resultados." & vbCrLf & "Verifique sus criterios."
                        End Select
                    End If
                End If

            Case "tih"
                If dgvTIH.RowCount = 0 Then
                    noResults = True

                    ' An empty TIH grid is split two ways. If the main material grid dgvBlue is
                    ' also empty, the criteria matched nothing and the generic message is used.
                    ' Otherwise materials matched but none is in this table, so a TIH-specific
                    ' message is used.
                    If dgvBlue.RowCount = 0 Then
                        Select Case selectedLanguage
                            Case "ENG"
                                Caption = "Search criteria:"
                                Message = searchCriteria & " produced no results." & vbCrLf & "Verify your criteria."
                            Case "FRA"
                                Caption = "Critères de recherche:"
                                Message = "Aucun résultat pour " & searchCriteria & "." & vbCrLf & "Vérifiez vos critères."
                            Case "SPA"
                                Caption = "Los criterios de búsqueda:"
                                Message = searchCriteria & " no ha producido resultados." & vbCrLf & "Verifique sus criterios."
                        End Select
                    Else
                        Select Case selectedLanguage
                            Case "ENG"
                                Caption = "Search criteria:"
                                ' ShowPopUp turns the ":^" marker into a colon followed by a blank
                                ' line. For messages over 30 characters it also strips the vbCrLf
                                ' pair that follows.
                                Message = "There are no TIH results for this criteria:^" & vbCrLf & vbCrLf & searchCriteria
                            Case "FRA"
                                Caption = "Critères de recherche:"
                                Message = "Ce critère de recherche ne génère aucun résultat pour TIH:^" & vbCrLf & vbCrLf & searchCriteria
                            Case "SPA"
                                Caption = "Los criterios de búsqueda:"
                                Message = "No ha producido resultados para RIT:^" & vbCrLf & vbCrLf & searchCriteria
                        End Select
                    End If

                End If

            Case "water"
                If dgvWater.RowCount = 0 Then
                    noResults = True

                    ' This is the same two-level test as the TIH branch: an empty dgvBlue means no
                    ' match anywhere, otherwise only the water-reactive table is empty.
                    If dgvBlue.RowCount = 0 Then
                        Select Case selectedLanguage
                            Case "ENG"
                                Caption = "Search criteria:"
                                Message = searchCriteria & " produced no results." & vbCrLf & "Verify your criteria."
                            Case "FRA"
                                Caption = "Critères de recherche:"
                                Message = "Aucun résultat pour " & searchCriteria & "." & vbCrLf & "Vérifiez vos critères."
                            Case "SPA"
                                Caption = "Los criterios de búsqueda:"
                                Message = searchCriteria & " no ha producido resultados." & vbCrLf & "Verifique sus criterios."
                        End Select


                    Else
                        Select Case selectedLanguage
                            Case "ENG"
                                Caption = "Search criteria:"
                                Message = "There are no Water Reactive results for this criteria:^" & vbCrLf & vbCrLf & searchCriteria
                            Case "FRA"
                                Caption = "Critères de recherche:"
                                Message = "Ce critère de recherche ne génère aucun résultat pour Matières dangereuses réagissant à l'eau:^" & vbCrLf & vbCrLf & searchCriteria
                            Case "SPA"
                                Caption = "Los criterios de búsqueda:"
                                Message = "No ha producido resultados para materiales reactivos al agua:^" & vbCrLf & vbCrLf & searchCriteria
                        End Select
                    End If
                End If


            Case "chemical"
                If dgvChemical.RowCount = 0 Then
                    noResults = True

                    ' This is the same two-level test for the chemical warfare table: generic text
                    ' when dgvBlue is empty, table-specific text when only this grid is empty.
                    If dgvBlue.RowCount = 0 Then
                        Select Case selectedLanguage
                            Case "ENG"
                                Caption = "Search criteria:"
                                Message = searchCriteria & " produced no results." & vbCrLf & "Verify your criteria."
                            Case "FRA"
                                Caption = "Critères de recherche:"
                                Message = "Aucun résultat pour " & searchCriteria & "." & vbCrLf & "Vérifiez vos critères."
                            Case "SPA"
                                Caption = "Los criterios de búsqueda:"
                                Message = searchCriteria & " no ha producido resultados." & vbCrLf & "Verifique sus criterios."
                        End Select

                    Else
                        Select Case selectedLanguage
                            Case "ENG"
                                Caption = "Search criteria:"
                                Message = "There are no Chemical Warfare results for this criteria:^" & vbCrLf & vbCrLf & searchCriteria
                            Case "FRA"
                                Caption = "Critères de recherche:"
                                Message = "Ce critère de recherche ne génère aucun résultat pour Agents de guerre chimique:^" & vbCrLf & vbCrLf & searchCriteria
                            Case "SPA"
                                Caption = "Los criterios de búsqueda:"
                                Message = "No ha producido resultados para Armas químicas:^" & vbCrLf & vbCrLf & searchCriteria
                        End Select
                    End If

                End If

        End Select

        ' The popup needs both an empty result and some criteria text in either box, so an empty
        ' grid with no search typed stays silent. ShowPopUp is modal, and only after it closes is
        ' the search tab selected. The advanced panel is then reopened if advanced mode was in use
        ' and the panel is hidden.
        If noResults And ((tstxtSearch.Text <> "") Or (txtSearchCriteria.Text <> "")) Then
            ShowPopUp(Message, Caption, "OK", formulaSearch)

            TabControl1.SelectedTab = TabControl1.TabPages("tabSearch")

            If Not pnlSearch.Visible And AdvSearchMode Then
                AdvSearchShow(True)
            End If

        End If
        noResults = False
        Message = Nothing
        Caption = Nothing

    End Sub

    ''' <summary>
    ''' Shows a modal frmMessageBox with a single accept button. Messages over 30 characters are
    ''' reflowed: every vbCrLf becomes a space, the ":^" marker with the two spaces after it becomes
    ''' a colon and a blank line, and each English, French or Spanish boolean operator gets a space
    ''' before it and a line break after. Example: "No TIH results:^" &amp; vbCrLf &amp; vbCrLf
    ''' &amp; "acid [OR] base" (34 characters) becomes "No TIH results:", a blank line,
    ''' "acid  [OR]" and then " base". Shorter messages keep their breaks untouched.
    ''' </summary>
    Private Sub ShowPopUp(ByVal popMessage As String, ByVal popCaption As String, ByVal popAccept As String, Optional ByVal popScroll As Boolean = False)
        Dim popHeight As Integer = 150

        If popMessage.Length > 30 Then
            popMessage = popMessage.Replace(vbCrLf, " ")
            popMessage = popMessage.Replace(":^  ", ":" & vbCrLf & vbCrLf)
            popMessage = popMessage.Replace("[OR]", " [OR]" & vbCrLf)
            popMessage = popMessage.Replace("[AND]", " [AND]" & vbCrLf)
            popMessage = popMessage.Replace("[OU]", " [OU]" & vbCrLf)
            popMessage = popMessage.Replace("[ET]", " [ET]" & vbCrLf)
            popMessage = popMessage.Replace("[O]", " [O]" & vbCrLf)
            popMessage = popMessage.Replace("[Y]", " [Y]" & vbCrLf)
        End If


        ' Advanced (formula) searches get 175 pixels of height instead of 150, together with the
        ' scroll flag passed to the form.
        If popScroll Then
            popHeight = 175
        End If

        ' The accept text is paired with DialogResult.OK, and an empty second button text with
        ' Cancel. The form is 300 pixels wide and receives the current language.
        Dim MessageForm As New frmMessageBox(popMessage, popCaption, popAccept, Windows.Forms.DialogResult.OK, "", Windows.Forms.DialogResult.Cancel, 300, popHeight, True, selectedLanguage, popScroll)

        MessageForm.ShowDialog()
        MessageForm.Dispose()
        MessageForm = Nothing
    End Sub
    ''' <summary>
    ''' Fires whenever the selected page changes, including changes made in code through
    ''' SelectedTab. It sets the Print menu item and the quick-search box for the new page,
    ''' separately from the advanced-search handling in the Click handler.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim tagName As String

        tagName = TabControl1.SelectedTab.Tag.ToString

        Select Case tagName
            Case "placards"
                PrintToolStripMenuItem.Enabled = False
                tstxtSearch.Enabled = False

            Case "white"
                PrintToolStripMenuItem.Enabled = True
                tstxtSearch.Enabled = False

            Case "search"
                PrintToolStripMenuItem.Enabled = False
                ' The quick-search box is enabled only while the advanced panel is hidden, so the
                ' two search inputs are never active together. Focus is given only if the box
                ' ended up enabled.
                If pnlSearch.Visible = False Then
                    tstxtSearch.Enabled = True
                End If
                If tstxtSearch.Enabled Then
                    tstxtSearch.Focus()
                End If

            Case "guidepage"
                ' Only the guide page and the white reference document enable printing; every
                ' other page disables it.
                PrintToolStripMenuItem.Enabled = True
                tstxtSearch.Enabled = False
                rtbGuidePage.Focus()

            Case "tih"
                PrintToolStripMenuItem.Enabled = False
                If pnlSearch.Visible = False Then
                    tstxtSearch.Enabled = True
                End If
                If tstxtSearch.Enabled Then
                    tstxtSearch.Focus()
                End If


            Case "water"
                PrintToolStripMenuItem.Enabled = False
                If pnlSearch.Visible = False Then
                    tstxtSearch.Enabled = True
                End If
                If tstxtSearch.Enabled Then
                    tstxtSearch.Focus()
                End If

            Case "chemical"
                PrintToolStripMenuItem.Enabled = False
                If pnlSearch.Visible = False Then
                    tstxtSearch.Enabled = True
                End If

                If tstxtSearch.Enabled Then
                    tstxtSearch.Focus()
                End If

            Case "history"
                PrintToolStripMenuItem.Enabled = False
                tstxtSearch.Enabled = False
        End Select

        tagName = Nothing
    End Sub


    'Turn off any material visibility filtering
    Private Sub ResetRowFilters()
        ' An empty RowFilter makes each DataView expose all its rows again. All four views are
        ' cleared together, so no table keeps a filter from an earlier search.
        dvMaterial.RowFilter = ""
        dvTIH.RowFilter = ""
        dvWater.RowFilter = ""
        dvChemical.RowFilter = ""
    End Sub

    ''' <summary>
    ''' Adds each image row of the "images" table to its placard panel through AddImage.
    ''' </summary>
    Private Sub LoadImages()
        Dim ERGImage As clsERGImage

        For Each imageRow As DataRow In WELVITIAData.GetDataSet.Tables("images").Select("image_type_cd='image'")
            ERGImage = New clsERGImage
            ' Image.FromFile takes no backslashes under Mono, so the path is joined with Path.Combine.
            ERGImage.ERGImage = Image.FromFile(IO.Path.Combine(Application.StartupPath, imageRow("file_name_txt").ToString))
            ERGImage.ERGSmall = New Size(imageRow("width"), imageRow("height"))
            ERGImage.ERGLarge = New Size(imageRow("large_width"), imageRow("large_height"))
            ERGImage.ERGPanel = imageRow("panel_num")
            ERGImage.ERGXCoord = imageRow("x_coord")
            ERGImage.ERGYCoord = imageRow("y_coord")
            ERGImage.ERGGuideNumber = imageRow("guide_number_cd").ToString
            AddImage(ERGImage)
        Next
    End Sub

    ''' <summary>
    ''' Adds each label row of the "images" table in the selected language to its placard panel
    ''' through AddLabel.
    ''' </summary>
    Private Sub LoadPlacardText()
        Dim ERGLabel As clsERGLabel

        For Each labelRow As DataRow In WELVITIAData.GetDataSet.Tables("images").Select("image_type_cd='label' and language_cd='" & selectedLanguage & "'")
            ERGLabel = New clsERGLabel
            ERGLabel.ERGLabelText = labelRow("label_txt").ToString
            ERGLabel.ERGSize = New Size(labelRow("width"), labelRow("height"))
            ERGLabel.ERGPanel = labelRow("panel_num")
            ERGLabel.ERGXCoord = labelRow("x_coord")
            ERGLabel.ERGYCoord = labelRow("y_coord")
            ERGLabel.ERGFontSize = labelRow("font_size")
            ERGLabel.ERGBold = (labelRow("bold_ind") = 1)
            ERGLabel.ERGCentered = (labelRow("centered_ind") = 1)
            AddLabel(ERGLabel)
        Next
    End Sub

    ''' <summary>
    ''' Builds a label for one placard-screen text item from clsERGLabel: size, Arial at the given
    ''' size in bold or regular, position, alignment and text. ERGPanel picks the host panel: 1 and
    ''' 2 for the two placard panels, 3 for rail and 4 for road. Any other value leaves the label
    ''' unattached.
    ''' </summary>
    Private Sub AddLabel(ByVal ERGlabel As clsERGLabel)
        Dim labelFontStyle As FontStyle

        Dim ERGLab As New System.Windows.Forms.Label

        ' Hovering shows the label's text enlarged beside the panel through ERGText_Hover.
        AddHandler ERGLab.MouseHover, AddressOf ERGText_Hover

        'set the display properties from the table row
        If ERGlabel.ERGBold Then
            labelFontStyle = FontStyle.Bold
        Else
            labelFontStyle = FontStyle.Regular
        End If

        With ERGLab
            .Size = ERGlabel.ERGSize
            'labels must be arialed, with a specified font size
            .Font = New Font("Arial", ERGlabel.ERGFontSize, labelFontStyle)
            'locate the label
            .Location = New Drawing.Point(ERGlabel.ERGXCoord, ERGlabel.ERGYCoord)
            .TextAlign = IIf(ERGlabel.ERGCentered, Drawing.ContentAlignment.TopCenter, Drawing.ContentAlignment.TopLeft)
            .Text = ERGlabel.ERGLabelText
            ' The clsERGLabel record is kept in Tag so that later code can reach the source item.
            .Tag = ERGlabel
        End With
        Select Case ERGlabel.ERGPanel
            Case 1
                Me.pnlPlacards1.Controls.Add(ERGLab)

            Case 2
                Me.pnlPlacards2.Controls.Add(ERGLab)

            Case 3
                Me.pnlRail.Controls.Add(ERGLab)

            Case 4
                Me.pnlRoad.Controls.Add(ERGLab)

        End Select

        ERGLab = Nothing
        labelFontStyle = FontStyle.Regular
    End Sub

    ''' <summary>
    ''' Wraps a clsERGImage in a ucPic control, places it by its coordinates and adds it to a panel
    ''' using the same 1 to 4 mapping as AddLabel. The record goes into Tag because every handler
    ''' reads it back from sender.
    ''' </summary>
    Private Sub AddImage(ByVal ERGImage As clsERGImage)
        Dim ERGNewPic As New PictureControl.ucPic(ERGImage)

        ERGNewPic.Tag = ERGImage
        AddHandler ERGNewPic.PictureDoubleClick, AddressOf ERGPicture_DoubleClick
        ' Right-click and hover both show the large preview, while double-click opens the guide
        ' page.
        AddHandler ERGNewPic.PictureRightClick, AddressOf ERGPicture_MouseHover
        AddHandler ERGNewPic.PictureMouseHover, AddressOf ERGPicture_MouseHover

        ERGNewPic.Location = New Drawing.Point(ERGImage.ERGXCoord, ERGImage.ERGYCoord)

        Select Case ERGImage.ERGPanel
            Case 1
                Me.pnlPlacards1.Controls.Add(ERGNewPic)

            Case 2
                Me.pnlPlacards2.Controls.Add(ERGNewPic)

            Case 3
                Me.pnlRail.Controls.Add(ERGNewPic)

            Case 4
                Me.pnlRoad.Controls.Add(ERGNewPic)
        End Select

        ERGNewPic = Nothing

    End Sub

    ''' <summary>
    ''' Shows the hovered image in picLarge in place of the enlarged text. It stores the record in
    ''' picLarge.Tag so a double-click on the preview can open the same guide. The preview is placed
    ''' 10 pixels right of the first visible panel, checked in the order placards 1, placards 2,
    ''' road, rail. For example, a visible panel 600 pixels wide puts picLarge at Left 610.
    ''' </summary>
    Public Sub ERGPicture_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs)

        lblTextLarge.Visible = False
        picLarge.Visible = True
        ' sender is typed Object, so .tag is late-bound. The value must be the clsERGImage stored
        ' by AddImage.
        Dim imageTag As clsERGImage = sender.tag
        picLarge.Image = imageTag.ERGImage
        picLarge.Tag = imageTag

        If pnlPlacards1.Visible Then
            picLarge.Left = pnlPlacards1.Width + 10
        ElseIf pnlPlacards2.Visible Then
            picLarge.Left = pnlPlacards2.Width + 10

        ElseIf pnlRoad.Visible Then
            picLarge.Left = pnlRoad.Width + 10
        ElseIf pnlRail.Visible Then
            picLarge.Left = pnlRail.Width + 10
        End If

        imageTag = Nothing


    End Sub

    ''' <summary>
    ''' Repeats the preview steps of the hover handler and then opens the guide page for the image's
    ''' guide number.
    ''' </summary>
    Public Sub ERGPicture_DoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim imageTag As clsERGImage = sender.tag

        blankMaterial.GuideNumber = imageTag.ERGGuideNumber
        picLarge.Image = imageTag.ERGImage
        picLarge.Tag = imageTag

        If pnlPlacards1.Visible Then
            picLarge.Left = pnlPlacards1.Width + 10
        ElseIf pnlPlacards2.Visible Then
            picLarge.Left = pnlPlacards2.Width + 10

        ElseIf pnlRoad.Visible Then
            picLarge.Left = pnlRoad.Width + 10
        ElseIf pnlRail.Visible Then
            picLarge.Left = pnlRail.Width + 10
        End If

        ' A guide number of -99 leaves the user on the placard tab with only the preview updated.
        ' Otherwise the quick-search text is cleared and the guide title is tagged "showall".
        ' UpdateDatagrid then refills the grid for that guide, and the guide page tab is selected.
        If Val(blankMaterial.GuideNumber.ToString) <> -99 Then
            tstxtSearch.Text = ""
            UcGuidePageTitle1.Tag = "showall"

            UpdateDatagrid("basic", blankMaterial.GuideNumber)

            TabControl1.SelectedTab = TabControl1.TabPages("tabGuidePage")

        End If
        imageTag = Nothing
    End Sub

    ''' <summary>
    ''' Shows the hovered label's text in lblTextLarge as Arial 10, keeping its bold state, and
    ''' hides the image preview. Text and font are read from sender late-bound.
    ''' </summary>
    Public Sub ERGText_Hover(ByVal sender As Object, ByVal e As System.EventArgs)

        picLarge.Visible = False
        lblTextLarge.Visible = True
        lblTextLarge.Text = sender.text
        If sender.font.bold Then
            lblTextLarge.Font = New Font("Arial", 10, FontStyle.Bold)
        Else
            lblTextLarge.Font = New Font("Arial", 10, FontStyle.Regular)
        End If
    End Sub

    ''' <summary>
    ''' Each of the four panel buttons leaves exactly one of the placard, rail and road panels
    ''' visible. Each also clears the preview text and image left from the previous panel.
    ''' </summary>
    Private Sub btnPlacards1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlacards1.Click
        pnlPlacards2.Visible = False
        pnlPlacards1.Visible = True
        pnlRoad.Visible = False
        pnlRail.Visible = False
        lblTextLarge.Text = ""
        picLarge.Image = Nothing
    End Sub

    Private Sub btnRail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRail.Click
        pnlPlacards2.Visible = False
        pnlPlacards1.Visible = False
        pnlRoad.Visible = False
        pnlRail.Visible = True

        lblTextLarge.Text = ""
        lblTextLarge.Visible = False
        picLarge.Image = Nothing
    End Sub

    Private Sub btnRoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRoad.Click
        pnlPlacards2.Visible = False
        pnlPlacards1.Visible = False
        pnlRoad.Visible = True
        pnlRail.Visible = False

        lblTextLarge.Text = ""
        lblTextLarge.Visible = False
        picLarge.Image = Nothing
    End Sub

    Private Sub btnPlacards2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlacards2.Click
        pnlPlacards2.Visible = True
        pnlPlacards1.Visible = False
        pnlRoad.Visible = False
        pnlRail.Visible = False

        lblTextLarge.Text = ""
        lblTextLarge.Visible = False
        picLarge.Image = Nothing
    End Sub

    ''' <summary>
    ''' Lets the enlarged preview act like the image it shows. The record in its Tag, set by the
    ''' hover or click handlers, supplies the guide number, and the same -99 check and steps as
    ''' ERGPicture_DoubleClick follow.
    ''' </summary>
    Private Sub picLarge_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picLarge.MouseDoubleClick
        Dim imageTag As clsERGImage = sender.tag
        blankMaterial.GuideNumber = imageTag.ERGGuideNumber
        If Val(blankMaterial.GuideNumber.ToString) <> -99 Then

            tstxtSearch.Text = ""
            UcGuidePageTitle1.Tag = "showall"

            UpdateDatagrid("basic", blankMaterial.GuideNumber)

            TabControl1.SelectedTab = TabControl1.TabPages("tabGuidePage")


        End If

        imageTag = Nothing

    End Sub
    ''' <summary>
    ''' This is the toolbar route to the placards. It disables advanced search, closes its panel,
    ''' selects the tab and clicks btnPlacards1 so the first placard panel is shown fresh.
    ''' </summary>
    Private Sub tsbtnPlacards_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnPlacards.Click
        tsbtnAdvSearch.Enabled = False
        If Me.pnlSearch.Visible = True Then
            AdvSearchShow(False)
        End If

        TabControl1.SelectedTab = tabPlacards
        btnPlacards1.PerformClick()
    End Sub

    ''' <summary>
    ''' Handles a click on a table-of-contents label whose Tag names the target. Fixed keywords
    ''' switch to a tab, and placards, road and rail also show their panel. "yellow" and "blue" open
    ''' the search tab and reorder it through ChangeOrder, while "noaction" does nothing. The search,
    ''' water and TIIPAD tabs get the advanced-search button enabled, as their toolbar buttons do.
    ''' </summary>
    Private Sub TOCEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim lblOrg As Label = sender

        Try
            Select Case lblOrg.Tag
                Case "noaction"
                    'do nothing

                Case "placards"
                    Me.TabControl1.SelectedTab = Me.tabPlacards
                    btnPlacards1.PerformClick()

                Case "road"
                    Me.TabControl1.SelectedTab = Me.tabPlacards
                    btnRoad.PerformClick()

                Case "rail"
                    Me.TabControl1.SelectedTab = Me.tabPlacards
                    btnRail.PerformClick()

                Case "yellow"
                    tsbtnAdvSearch.Enabled = True
                    Me.TabControl1.SelectedTab = Me.tabSearch
                    ChangeOrder("yellow")

                Case "blue"
                    tsbtnAdvSearch.Enabled = True
                    Me.TabControl1.SelectedTab = Me.tabSearch
                    ChangeOrder("blue")

                Case "water"
                    tsbtnAdvSearch.Enabled = True
                    Me.TabControl1.SelectedTab = Me.tabWater

                Case "tiipad"
                    tsbtnAdvSearch.Enabled = True
                    Me.TabControl1.SelectedTab = Me.tabTIH

                Case "guide"
                    Me.TabControl1.SelectedTab = Me.tabGuidePage

                Case Else
                    ' Any other Tag ending in ".rtf" is treated as a file path. Mid with start
                    ' Len-3 and length 4 takes the last four characters: for "guide.rtf" (9
                    ' characters) it starts at position 6 and gives ".rtf".
                    If Mid(lblOrg.Tag, Len(lblOrg.Tag) - 3, 4) = ".rtf" Then

                        ' The control is cleared first so the new RTF replaces the previous
                        ' document rather than mixing with it.
                        Me.txtxtDocument.Clear()
                        Me.txtxtDocument.Load(lblOrg.Tag, TXTextControl.StreamType.RichTextFormat)
                        Me.txtxtDocument.Focus()
                    End If
            End Select

        Catch ex As Exception
            ' Any exception raised while handling the click is reported with code -20030 in the
            ' current language. An unrecognised language code shows no message.
            Select Case selectedLanguage
                Case "ENG"
                    MessageBox.Show("-20030: An error occured in the mouse click event handler, " & ex.Message)
                Case "FRA"
                    MessageBox.Show("-20030: Une erreur s'est produite dans l'événement en un clic de souris, " & ex.Message)
                Case "SPA"
                    MessageBox.Show("-20030: Se ha producido un error en el manejador de evento clic del mouse, " & ex.Message)
            End Select
        End Try
        lblOrg = Nothing
    End Sub

    ''' <summary>
    ''' Overlays lblFloat on the hovered TOC entry as a white, 10-point copy with the same text, Tag
    ''' and colour. Entry coordinates are relative to pnlTOC, so the panel's offset is added, and
    ''' the vertical formula centres lblFloat on the entry. Example: an entry with Top 40 and height
    ''' 14 on a panel at Top 100, with lblFloat height 20, gives 40 + 100 - 10 + 7 = 137.
    ''' </summary>
    Private Sub TOCEntry_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim lblOrg As Label = sender

        If lblFloat.Font.Size <> 10.0! Then lblFloat.Font = New Font("Microsoft Sans Serif", 10.0!, FontStyle.Regular, GraphicsUnit.Point)
        lblFloat.Text = Trim(lblOrg.Text)
        lblFloat.Tag = lblOrg.Tag
        lblFloat.ForeColor = lblOrg.ForeColor
        lblFloat.BackColor = Color.White
        lblFloat.Left = lblOrg.Left + pnlTOC.Left + 2
        lblFloat.Top = lblOrg.Top + pnlTOC.Top - (lblFloat.Height / 2) + lblOrg.Height / 2
        lblFloat.Visible = True

        lblOrg = Nothing
    End Sub


End Class
