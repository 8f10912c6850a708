Imports libERG

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must run after dgvWater is bound and selectedLanguage is set: every column is looked up by
    ''' name, and a missing column name gives Nothing and a NullReferenceException on the property
    ''' set.
    ''' </summary>
    Private Sub formatDGVWater()

        'Visibility
        dgvWater.Columns("dangerous_good_id").Visible = False
        ' The flag and the hidden id, number and guide columns for each of the three gases stay in
        ' the grid so the double-click handler can still read them by name.
        dgvWater.Columns("polymerization_ind").Visible = False
        dgvWater.Columns("gasGuide_1").Visible = False
        dgvWater.Columns("gasGuide_2").Visible = False
        dgvWater.Columns("gasGuide_3").Visible = False
        dgvWater.Columns("gasDGID_1").Visible = False
        dgvWater.Columns("gasDGID_2").Visible = False
        dgvWater.Columns("gasDGID_3").Visible = False
        dgvWater.Columns("gasDGUN_1").Visible = False
        dgvWater.Columns("gasDGUN_2").Visible = False
        dgvWater.Columns("gasDGUN_3").Visible = False

        'Position
        dgvWater.Columns("guide_number_cd").DisplayIndex = 1

        'Width
        dgvWater.Columns("guide_number_cd").Width = 50
        dgvWater.Columns("gas_1").Width = 200
        dgvWater.Columns("gas_2").Width = 180
        dgvWater.Columns("gas_3").Width = 180
        ' Wrapping the name column makes row heights vary, which is why the Scroll handler resizes
        ' the rows that come into view.
        With dgvWater.Columns("dangerous_good_name_txt")
            .DisplayIndex = 2
            .Width = 260
            .DefaultCellStyle.WrapMode = DataGridViewTriState.True
        End With
        ' The final order shown is ID number, guide number, then material name, whatever order the
        ' columns came in from the data.
        With dgvWater.Columns("un_number")
            .DisplayIndex = 0
            .Width = 50

            'Language Selection
            Select Case selectedLanguage
                Case "ENG"
                    .HeaderText = "ID" & vbCrLf & "No."
                    dgvWater.Columns("guide_number_cd").HeaderText = "Guide" & vbCrLf & "No."
                    dgvWater.Columns("dangerous_good_name_txt").HeaderText = "Name of Material"
                    dgvWater.Columns("gas_1").HeaderText = "TIH Gas"
                    dgvWater.Columns("gas_2").HeaderText = "TIH Gas"
                    dgvWater.Columns("gas_3").HeaderText = "TIH Gas"
                Case "FRA"
                    .HeaderText = "NIP"
                    dgvWater.Columns("guide_number_cd").HeaderText = "Guide"
                    dgvWater.Columns("dangerous_good_name_txt").HeaderText = "Nom de la matière"
                    dgvWater.Columns("gas_1").HeaderText = "Gaz toxique (TIH)"
                    dgvWater.Columns("gas_2").HeaderText = "Gaz toxique (TIH)"
                    dgvWater.Columns("gas_3").HeaderText = "Gaz toxique (TIH)"
                Case "SPA"
                    .HeaderText = "NIP"
                    dgvWater.Columns("guide_number_cd").HeaderText = "Número" & vbCrLf & "de guía"
                    dgvWater.Columns("dangerous_good_name_txt").HeaderText = "Nombre del material"
                    dgvWater.Columns("gas_1").HeaderText = "Gas tóxico (RIT)"
                    dgvWater.Columns("gas_2").HeaderText = "Gas tóxico (RIT)"
                    dgvWater.Columns("gas_3").HeaderText = "Gas tóxico (RIT)"
            End Select
        End With

        'Selection
        dgvWater.AllowUserToAddRows = False
        dgvWater.AllowUserToDeleteRows = False
        dgvWater.AllowUserToOrderColumns = False
        dgvWater.ReadOnly = True
        ' Cell selection with MultiSelect lets the CellMouseClick handler highlight three cells of
        ' one row together instead of the whole row.
        dgvWater.SelectionMode = DataGridViewSelectionMode.CellSelect
        dgvWater.MultiSelect = True

        'Appearance
        dgvWater.AllowUserToResizeColumns = False
        dgvWater.AllowUserToResizeRows = False
        dgvWater.RowHeadersVisible = False
        dgvWater.ColumnHeadersVisible = True

        'Sorting
        Call disableSorting(dgvWater)

        ' Binding usually leaves the first cell selected, so clearing the selection means the grid
        ' opens with nothing highlighted.
        dgvWater.ClearSelection()
    End Sub

    ''' <summary>
    ''' Column indexes are positions in the bound Columns collection, not DisplayIndex, so hidden
    ''' columns are counted; the row check ignores clicks on the header row, whose index is -1.
    ''' </summary>
    Private Sub dgvWater_CellMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvWater.CellMouseClick
        ' Or here is the non-short-circuit VB operator, which is harmless because all three
        ' operands are plain comparisons.
        If (e.ColumnIndex = 0 Or e.ColumnIndex = 2 Or e.ColumnIndex = 4) And e.RowIndex >= 0 Then
            ' Clicking any of columns 0, 2 or 4 selects all three in that row, so the row's
            ' material columns read as one selection.
            dgvWater.Rows(e.RowIndex).Cells(0).Selected = True
            dgvWater.Rows(e.RowIndex).Cells(2).Selected = True
            dgvWater.Rows(e.RowIndex).Cells(4).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Columns 0, 2 and 4 open the material itself with the polymerization warning and the spill
    ''' question; columns 5, 9 and 13 open one of up to three gases, and any other column does
    ''' nothing.
    ''' </summary>
    Private Sub dgvWater_CellMouseDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvWater.CellMouseDoubleClick
        ' A fresh clsDangerousGood object is built on each double-click and filled only from the
        ' cells of the clicked row.
        Dim DG As New clsDangerousGood()
        Dim hazmatMessage As String = ""
        Dim hazmatCaption As String = ""
        Dim hazmatButtonText As String = ""
        Dim PolymerMessage As frmMessageBox

        If e.RowIndex >= 0 Then

            Select Case e.ColumnIndex

                Case 0, 2, 4

                    'Hydrates new object using data from the selected DG
                    DG.DangerID = dgvWater.Item("dangerous_good_id", e.RowIndex).Value.ToString
                    DG.UN = dgvWater.Item("un_number", e.RowIndex).Value.ToString
                    DG.GuideNumber = dgvWater.Item("guide_number_cd", e.RowIndex).Value.ToString
                    DG.Name = dgvWater.Item("dangerous_good_name_txt", e.RowIndex).Value.ToString
                    DG.TIH = False
                    DG.Water = True
                    ' CBool requires the hidden flag cell to hold a value convertible to Boolean,
                    ' unlike the chemical grid, which compares the text with "1".
                    DG.Polymerization = CBool(dgvWater.Item("polymerization_ind", e.RowIndex).Value)

                    'Polymerization
                    If DG.Polymerization = True Then
                        Select Case selectedLanguage
                            Case "ENG"
                                hazmatCaption = "Explosive Polymerization Hazard"
                                hazmatMessage = "WARNING: This material is prone to explosive polymerization."
                                hazmatButtonText = "OK"
                            Case "FRA"
                                hazmatCaption = "Risque de polymérisation explosive"
                                hazmatMessage = "ATTENTION: Ce produit peut se polymériser explosivement."
                                hazmatButtonText = "OK"
                            Case "SPA"
                                hazmatCaption = "Riesgo de polimerización explosiva"
                                hazmatMessage = "ADVERTENCIA: Este material tiende a presentar riesgo de polimerización explosiva."
                                hazmatButtonText = "OK"
                        End Select
                        PolymerMessage = New frmMessageBox(hazmatMessage, hazmatCaption, hazmatButtonText, Windows.Forms.DialogResult.OK, "", Windows.Forms.DialogResult.Cancel, 300, 120, True, "ENG", False)
                        PolymerMessage.ShowDialog()
                        PolymerMessage.Dispose()
                        PolymerMessage = Nothing
                    End If

                    'Water Reactivity
                    Select Case selectedLanguage
                        Case "ENG"
                            ' Always true at this point, because Water is set to True just above
                            ' for every material opened from this grid.
                            If DG.Water = True Then
                                ' Properties are set on the shared dialog before ShowDialog, and
                                ' mbReset is called after it, so each prompt starts from what
                                ' mbReset leaves rather than from the previous language's texts.
                                WELVITIAMessage.mbCaption = "Water Reactive Material"
                                WELVITIAMessage.mbCancelText = "No"
                                WELVITIAMessage.mbAcceptText = "Yes"
                                WELVITIAMessage.mbMessageText = "Was the material spilled in water?"
                                ' Only an OK result counts as a spill in water; closing the dialog
                                ' any other way records False. IIf returns Object, which VB
                                ' converts to Boolean here.
                                DG.Spilled = IIf(WELVITIAMessage.ShowDialog() = Windows.Forms.DialogResult.OK, True, False)
                                WELVITIAMessage.mbReset()
                            End If
                        Case "FRA"
                            If DG.Water = True Then
                                WELVITIAMessage.mbCaption = "Matière dangereuse réagissant à l'eau"
                                WELVITIAMessage.mbCancelText = "Non"
                                WELVITIAMessage.mbAcceptText = "Oui"
                                WELVITIAMessage.mbMessageText = "Le matériel a-t-il été déversé dans l'eau?"
                                ' English sets no width of its own, so it uses whatever width
                                ' mbReset leaves; French and Spanish widen the dialog for their
                                ' longer text.
                                WELVITIAMessage.mbWidth = 275
                                DG.Spilled = IIf(WELVITIAMessage.ShowDialog() = Windows.Forms.DialogResult.OK, True, False)
                                WELVITIAMessage.mbReset()
                            End If
                        Case "SPA"
                            If DG.Water = True Then
                                WELVITIAMessage.mbCaption = "Material Reactivo con el Agua"
                                WELVITIAMessage.mbCancelText = "No"
                                WELVITIAMessage.mbAcceptText = "Sí"
                                WELVITIAMessage.mbMessageText = "¿El producto se derramó en el agua?"
                                WELVITIAMessage.mbWidth = 225
                                DG.Spilled = IIf(WELVITIAMessage.ShowDialog() = Windows.Forms.DialogResult.OK, True, False)
                                WELVITIAMessage.mbReset()
                            End If
                    End Select

                    ' History is written before Language is assigned below, so the object passed
                    ' to WriteHistory has Language unset at the moment of that call.
                    Call WriteHistory(DG) 'Adds selected DG to history

                    WaterStack.Clear() 'Removes previous items from WaterStack
                    ' The material path and the chemical grid tag the guide-page list with
                    ' "noaction" before opening a page; the three gas paths do not.
                    lstGuidePages.Tag = "noaction"

                    'Moves to guide pages
                    DG.Language = selectedLanguage
                    Me.TabControl1.SelectedTab = Me.TabControl1.TabPages("tabGuidePage")
                    AdvSearchShow(False)
                    Call createGuidePage(DG)
                    ShowStatusCaption()
                    DG = Nothing

                ' A gas is opened as a material in its own right: its id, number and guide come
                ' from hidden columns in the same row, and it gets no polymerization warning and
                ' no spill question.
                Case 5 'gas 1
                    ' An empty gas cell comes back from the data as DBNull; the empty Then branch
                    ' makes a double-click on it do nothing.
                    If dgvWater.Item("gas_1", e.RowIndex).Value Is DBNull.Value Then
                    Else
                        DG.DangerID = dgvWater.Item("gasDGID_1", e.RowIndex).Value.ToString
                        DG.UN = dgvWater.Item("gasDGUN_1", e.RowIndex).Value.ToString
                        DG.GuideNumber = dgvWater.Item("gasGuide_1", e.RowIndex).Value.ToString
                        DG.Name = dgvWater.Item("gas_1", e.RowIndex).Value.ToString
                        ' The gas is flagged TIH and not water-reactive, and Spilled is forced to
                        ' False, so the page built for it is the plain TIH entry.
                        DG.TIH = True
                        DG.Spilled = False
                        DG.Water = False
                        DG.Polymerization = False

                        Call WriteHistory(DG)  'Adds selected DG to history

                        WaterStack.Clear() 'Removes previous items from WaterStack

                        'Moves to guide pages
                        DG.Language = selectedLanguage
                        ' Unlike the material path, the gas paths call AdvSearchShow before
                        ' switching to the guide-page tab.
                        AdvSearchShow(False)
                        Me.TabControl1.SelectedTab = Me.TabControl1.TabPages("tabGuidePage")
                        Call createGuidePage(DG)
                        ShowStatusCaption()
                        DG = Nothing
                    End If

                ' Same steps as gas 1, reading the second set of hidden gas columns; 9 is that gas
                ' column's position in the bound column collection.
                Case 9  'gas 2
                    If dgvWater.Item("gas_2", e.RowIndex).Value Is DBNull.Value Then
                    Else
                        DG.DangerID = dgvWater.Item("gasDGID_2", e.RowIndex).Value.ToString
                        DG.UN = dgvWater.Item("gasDGUN_2", e.RowIndex).Value.ToString
                        DG.GuideNumber = dgvWater.Item("gasGuide_2", e.RowIndex).Value.ToString
                        DG.Name = dgvWater.Item("gas_2", e.RowIndex).Value.ToString
                        DG.TIH = True
                        DG.Spilled = False
                        DG.Water = False
                        DG.Polymerization = False

                        Call WriteHistory(DG)  'Adds selected DG to history

                        WaterStack.Clear() 'Removes previous items from WaterStack

                        'Moves to guide pages
                        DG.Language = selectedLanguage
                        AdvSearchShow(False)
                        Me.TabControl1.SelectedTab = Me.TabControl1.TabPages("tabGuidePage")
                        Call createGuidePage(DG)
                        ShowStatusCaption()
                        DG = Nothing
                    End If

                ' Same steps again for the third gas; only the column names and the index 13
                ' differ.
                Case 13 'gas 3
                    If dgvWater.Item("gas_3", e.RowIndex).Value Is DBNull.Value Then
                    Else
                        DG.DangerID = dgvWater.Item("gasDGID_3", e.RowIndex).Value.ToString
                        DG.UN = dgvWater.Item("gasDGUN_3", e.RowIndex).Value.ToString
                        DG.GuideNumber = dgvWater.Item("gasGuide_3", e.RowIndex).Value.ToString
                        DG.Name = dgvWater.Item("gas_3", e.RowIndex).Value.ToString
                        DG.TIH = True
                        DG.Spilled = False
                        DG.Water = False
                        DG.Polymerization = False

                        Call WriteHistory(DG)  'Adds selected DG to history

                        WaterStack.Clear() 'Removes previous items from WaterStack

                        'Moves to guide pages
                        DG.Language = selectedLanguage
                        AdvSearchShow(False)
                        Me.TabControl1.SelectedTab = Me.TabControl1.TabPages("tabGuidePage")
                        Call createGuidePage(DG)
                        ShowStatusCaption()
                        DG = Nothing
                    End If

            End Select
        End If

    End Sub

    ''' <summary>
    ''' Only the right button opens the menu; the left button's selection is handled by
    ''' CellMouseClick.
    ''' </summary>
    Private Sub dgvWater_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvWater.CellMouseDown
        If e.Button = MouseButtons.Right Then
            ' PointToClient turns the screen cursor position into coordinates inside the grid,
            ' which is what Show(control, point) takes, so the menu opens at the cursor.
            Dim clientPoint As Point = dgvWater.PointToClient(Control.MousePosition)
            cmsDataGridView.Show(dgvWater, clientPoint)
        End If
    End Sub

    Private Sub dgvWater_Scroll(sender As Object, e As ScrollEventArgs) Handles dgvWater.Scroll

        ' Only rows now on screen are measured, so the wrapped name cells get full heights as they
        ' scroll into view without resizing every row in the grid.
        dgvWater.AutoResizeRows(DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders)

    End Sub

    ''' <summary>
    ''' Like formatDGVWater, this needs the grid bound first, and it fails on any column name that
    ''' is missing from the data.
    ''' </summary>
    Private Sub formatDGVChemical()
        'Visibility
        dgvChemical.Columns("polymerization_ind").Visible = False
        dgvChemical.Columns("polymerization").Visible = False
        dgvChemical.Columns("id_number").Visible = False
        dgvChemical.Columns("language_cd").Visible = False
        dgvChemical.Columns("tih").Visible = False
        dgvChemical.Columns("water").Visible = False
        dgvChemical.Columns("chemwar").Visible = False
        dgvChemical.Columns("sort_order_num").Visible = False
        dgvChemical.Columns("dangerous_good_id").Visible = False

        ' Widths are the same in all three cases and only the header texts differ; an unmatched
        ' language leaves both the default headers and the default widths.
        Select Case selectedLanguage
            Case "ENG"
                dgvChemical.Columns("un_number").HeaderText = "ID" & vbCrLf & "No."
                dgvChemical.Columns("guide_number_cd").HeaderText = "Guide" & vbCrLf & "No."
                dgvChemical.Columns("dangerous_good_name_txt").HeaderText = "Name of Material"
                dgvChemical.Columns("dangerous_good_name_txt").Width = 600
                dgvChemical.Columns("guide_number_cd").Width = 50
                dgvChemical.Columns("un_number").Width = 50
            Case "FRA"
                dgvChemical.Columns("un_number").HeaderText = "NIP"
                dgvChemical.Columns("guide_number_cd").HeaderText = "Guide"
                dgvChemical.Columns("dangerous_good_name_txt").HeaderText = "Nom de la matière"
                dgvChemical.Columns("dangerous_good_name_txt").Width = 600
                dgvChemical.Columns("guide_number_cd").Width = 50
                dgvChemical.Columns("un_number").Width = 50
            Case "SPA"
                dgvChemical.Columns("un_number").HeaderText = "NIP"
                dgvChemical.Columns("guide_number_cd").HeaderText = "Número" & vbCrLf & "de guía"
                dgvChemical.Columns("dangerous_good_name_txt").HeaderText = "Nombre del material"
                dgvChemical.Columns("dangerous_good_name_txt").Width = 600
                dgvChemical.Columns("guide_number_cd").Width = 50
                dgvChemical.Columns("un_number").Width = 50
        End Select

        dgvChemical.Columns("dangerous_good_name_txt").DefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgvChemical.Columns("guide_number_cd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter
        dgvChemical.Columns("un_number").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter

        'Selection
        dgvChemical.AllowUserToAddRows = False
        dgvChemical.AllowUserToDeleteRows = False
        dgvChemical.AllowUserToOrderColumns = False
        dgvChemical.ReadOnly = True
        ' Unlike the water grid, a click here selects one whole row, since every visible column
        ' refers to the same material.
        dgvChemical.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvChemical.MultiSelect = False

        'Appearance
        dgvChemical.AllowUserToResizeColumns = False
        dgvChemical.AllowUserToResizeRows = False
        dgvChemical.RowHeadersVisible = False

        'Sorting
        Call disableSorting(dgvChemical)

        dgvChemical.ClearSelection()
    End Sub

    ''' <summary>
    ''' Any cell of a data row opens the material; there are no gas columns here, and no spill
    ''' question is asked.
    ''' </summary>
    Private Sub dgvChemical_CellMouseDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvChemical.CellMouseDoubleClick
        Dim dG As New clsDangerousGood()
        Dim hazmatMessage As String = ""
        Dim hazmatCaption As String = ""
        Dim hazmatButtonText As String = ""
        Dim PolymerMessage As frmMessageBox

        If e.RowIndex >= 0 Then

            'Hydrates new object using data from the selected DG
            dG.DangerID = dgvChemical.Item("dangerous_good_id", e.RowIndex).Value.ToString
            dG.UN = dgvChemical.Item("un_number", e.RowIndex).Value.ToString
            dG.GuideNumber = dgvChemical.Item("guide_number_cd", e.RowIndex).Value.ToString
            dG.Name = dgvChemical.Item("dangerous_good_name_txt", e.RowIndex).Value.ToString
            ' Every entry in this grid is opened as TIH, as a weapon, and as not water-reactive,
            ' whatever the hidden tih, water and chemwar columns hold.
            dG.TIH = True
            dG.Water = False
            dG.Weapon = True
            ' The flag is compared as text, so only a cell whose text is exactly "1" warns; an
            ' empty (DBNull) cell gives an empty string and so False.
            dG.Polymerization = IIf(dgvChemical.Item("polymerization_ind", e.RowIndex).Value.ToString = "1", True, False)

            'Polymerization
            If dG.Polymerization = True Then
                Select Case selectedLanguage
                    Case "ENG"
                        hazmatCaption = "Explosive Polymerization Hazard"
                        hazmatMessage = "WARNING: This material is prone to explosive polymerization."
                        hazmatButtonText = "OK"
                    Case "FRA"
                        hazmatCaption = "Risque de polymérisation explosive"
                        hazmatMessage = "ATTENTION: Ce produit peut se polymériser explosivement."
                        hazmatButtonText = "OK"
                    Case "SPA"
                        hazmatCaption = "Riesgo de polimerización explosiva"
                        hazmatMessage = "ADVERTENCIA: Este material tiende a presentar riesgo de polimerización explosiva."
                        hazmatButtonText = "OK"
                End Select


                ' Built with the same arguments as the water grid's warning, so both grids show
                ' the same dialog layout.
                PolymerMessage = New frmMessageBox(hazmatMessage, hazmatCaption, hazmatButtonText, Windows.Forms.DialogResult.OK, "", Windows.Forms.DialogResult.Cancel, 300, 120, True, "ENG", False)
                PolymerMessage.ShowDialog()
                PolymerMessage.Dispose()
            End If

            Call WriteHistory(dG) 'Adds selected DG to history

            WaterStack.Clear() 'Removes previous items from WaterStack
            lstGuidePages.Tag = "noaction"

            'Moves to guide pages
            dG.Language = selectedLanguage
            AdvSearchShow(False)
            Me.TabControl1.SelectedTab = Me.TabControl1.TabPages("tabGuidePage")
            Call createGuidePage(dG)
            ShowStatusCaption()
        End If
    End Sub
End Class
