Option Explicit On
Imports libERG

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Class Level Variables"

#End Region

#Region "Form Events"
    ''' <summary>
    ''' This sets the value rather than adding to it. The caller passes the absolute progress, which
    ''' must lie between the bar's minimum and maximum or the progress bar rejects it.
    ''' </summary>
    Public Sub IncrementProgress(ByVal progress As Integer)
        tmpWelcome.tspbWelcome.Value = progress
    End Sub
    ''' <summary>
    ''' The grid raises this for every cell, so a flagged row is coloured cell by cell. e.CellStyle
    ''' colours the cell being formatted, and the three image cells are also coloured through their
    ''' own Style so the side labels match the row.
    ''' </summary>
    Private Sub dgvBlue_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvBlue.CellFormatting
        Dim li_val As String = ""
        Dim cellwater As DataGridViewCell
        Dim celltih As DataGridViewCell
        Dim cellchem As DataGridViewCell

        ' Highlighting applies only while FormatDGV is True. Otherwise all three checks are
        ' skipped and the cell keeps its default style.
        If FormatDGV = True Then
            cellwater = dgvBlue.Rows(e.RowIndex).Cells("Water_Image")
            celltih = dgvBlue.Rows(e.RowIndex).Cells("TIH_Image")
            cellchem = dgvBlue.Rows(e.RowIndex).Cells("Chemical_Image")

            'For TIH ( 0= TIH, 1=WATER, 2=BOTH, 3=Chemwar )
            If dgvBlue.Rows(e.RowIndex).Cells("tih").Value IsNot DBNull.Value Then
                ' DBNull values are filtered out just above, so CStr only sees real codes. A tih
                ' of "0" or "2" marks the row as toxic by inhalation, per the code key above.
                li_val = CStr(dgvBlue.Rows(e.RowIndex).Cells("tih").Value)
                If li_val = "0" Or li_val = "2" Then  'tih has value and is in the blue pages
                    dgvBlue.Rows(e.RowIndex).Cells("tih").ToolTipText = "TIH"
                    e.FormattingApplied = True
                    e.CellStyle.BackColor = selectedColour
                    e.CellStyle.SelectionBackColor = Color.DarkSeaGreen
                    'labels on sides
                    cellwater.Style.BackColor = selectedColour
                    cellwater.Style.SelectionBackColor = Color.DarkSeaGreen

                    celltih.Style.BackColor = selectedColour
                    celltih.Style.SelectionBackColor = Color.DarkSeaGreen

                    cellchem.Style.BackColor = selectedColour
                    cellchem.Style.SelectionBackColor = Color.DarkSeaGreen
                End If
            End If

            ' Each flag column is checked on its own, so a row can match several of these blocks.
            ' They all apply the same colours, so the result is the same whichever ones match.
            If dgvBlue.Rows(e.RowIndex).Cells("water").Value IsNot DBNull.Value Then
                li_val = CStr(dgvBlue.Rows(e.RowIndex).Cells("water").Value)
                If li_val = "1" Then  'water has value and is in the blue pages
                    dgvBlue.Rows(e.RowIndex).Cells("water").ToolTipText = "WRM"
                    e.FormattingApplied = True
                    e.CellStyle.BackColor = selectedColour
                    e.CellStyle.SelectionBackColor = Color.DarkSeaGreen
                    'labels on sides
                    cellwater.Style.BackColor = selectedColour
                    cellwater.Style.SelectionBackColor = Color.DarkSeaGreen

                    celltih.Style.BackColor = selectedColour
                    celltih.Style.SelectionBackColor = Color.DarkSeaGreen

                    cellchem.Style.BackColor = selectedColour
                    cellchem.Style.SelectionBackColor = Color.DarkSeaGreen
                End If
            End If

            ' Chemical-weapon rows are recognised only by the code "3" in the chemwar column, the
            ' same code the double-click handler turns into the Weapon flag.
            If dgvBlue.Rows(e.RowIndex).Cells("chemwar").Value IsNot DBNull.Value Then
                li_val = CStr(dgvBlue.Rows(e.RowIndex).Cells("chemwar").Value)
                If li_val = "3" Then 'chemwar has value and is in the blue pages
                    dgvBlue.Rows(e.RowIndex).Cells("chemwar").ToolTipText = "CWA"
                    e.FormattingApplied = True
                    e.CellStyle.BackColor = selectedColour
                    e.CellStyle.SelectionBackColor = Color.DarkSeaGreen
                    'labels on sides
                    cellwater.Style.BackColor = selectedColour
                    cellwater.Style.SelectionBackColor = Color.DarkSeaGreen

                    celltih.Style.BackColor = selectedColour
                    celltih.Style.SelectionBackColor = Color.DarkSeaGreen

                    cellchem.Style.BackColor = selectedColour
                    cellchem.Style.SelectionBackColor = Color.DarkSeaGreen
                End If
            End If

        End If

        li_val = Nothing
        cellwater = Nothing
        celltih = Nothing
        cellchem = Nothing

    End Sub

    ''' <summary>
    ''' Lays out dgvBlue after its data is bound: it hides the code columns, sets language-dependent
    ''' headers, locks the grid to read-only single-row selection and arranges the display order.
    ''' Every named column must already exist, or the Columns lookup returns nothing and the
    ''' property access fails.
    ''' </summary>
    Private Sub formatDGVBlue()

        Dim col_IDnumber, col_Name, col_Guide, col_ID As DataGridViewColumn

        'Make unwated columns invisible
        dgvBlue.Columns("un_number").Visible = False
        dgvBlue.Columns("polymerization_ind").Visible = False
        dgvBlue.Columns("language_cd").Visible = False
        dgvBlue.Columns("tih").Visible = False
        dgvBlue.Columns("water").Visible = False
        dgvBlue.Columns("chemwar").Visible = False
        dgvBlue.Columns("sort_order_num").Visible = False
        dgvBlue.Columns("dangerous_good_id").Visible = False 'Mandatory to find guide page for dblclk

        'Set up ID Number
        col_IDnumber = dgvBlue.Columns("id_number")
        ' These display index and width settings are overridden further down. The same id_number
        ' column is later moved to index 4 and the name column narrowed from 600 to 500, so the
        ' later values are the ones that take effect.
        col_IDnumber.DisplayIndex = 0
        col_IDnumber.Width = 50

        'language dependant dgv headings and tool tips (polymerization tool tip has to be set)
        Select Case selectedLanguage
            Case "ENG"
                col_IDnumber.HeaderText = "ID No."
                dgvBlue.Columns("guide_number_cd").HeaderText = "Guide No."
                dgvBlue.Columns("dangerous_good_name_txt").HeaderText = "Name of Material"
                dgvBlue.Columns("TIH_Image").HeaderText = "TIH"
                dgvBlue.Columns("Water_Image").HeaderText = "WRM"
                dgvBlue.Columns("Chemical_Image").HeaderText = "CWA"
                ' The polymerization column's header stays the fixed "P" set below in every
                ' language. Only its tooltip is translated, which is why the tooltip has to be set
                ' here.
                dgvBlue.Columns("polymerization").ToolTipText = "Explosive Polymerization Hazard"
            Case "FRA"
                col_IDnumber.HeaderText = "NIP"
                dgvBlue.Columns("guide_number_cd").HeaderText = "Guide"
                dgvBlue.Columns("dangerous_good_name_txt").HeaderText = "Nom de la matière"
                dgvBlue.Columns("TIH_Image").HeaderText = "TIH"
                dgvBlue.Columns("Water_Image").HeaderText = "MRE"
                dgvBlue.Columns("Chemical_Image").HeaderText = "AGC"
                dgvBlue.Columns("polymerization").ToolTipText = "Risque de polymérisation explosive"
            Case "SPA"
                col_IDnumber.HeaderText = "NIP"
                dgvBlue.Columns("guide_number_cd").HeaderText = "Número de guía"
                dgvBlue.Columns("dangerous_good_name_txt").HeaderText = "Nombre del material"
                dgvBlue.Columns("TIH_Image").HeaderText = "RIT"
                dgvBlue.Columns("Water_Image").HeaderText = "MRA"
                dgvBlue.Columns("Chemical_Image").HeaderText = "AQ"
                dgvBlue.Columns("polymerization").ToolTipText = "Riesgo de polimerización explosiva"
        End Select

        'set column properties
        'Set up name column for internal wrap and height expansion
        dgvBlue.Columns("dangerous_good_name_txt").DefaultCellStyle.WrapMode = DataGridViewTriState.True
        ' Wrapping, together with the row autosizing done on scroll, lets long material names make
        ' the row taller instead of being cut off.
        dgvBlue.Columns("dangerous_good_name_txt").DefaultCellStyle.Font = New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point)
        dgvBlue.Columns("guide_number_cd").Width = 50
        dgvBlue.Columns("dangerous_good_name_txt").Width = 600
        dgvBlue.Columns("guide_number_cd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter
        dgvBlue.Columns("id_number").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter

        'Set properties to MSCA
        dgvBlue.AllowUserToAddRows = False
        dgvBlue.AllowUserToDeleteRows = False
        dgvBlue.AllowUserToOrderColumns = False
        dgvBlue.ReadOnly = True
        dgvBlue.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvBlue.MultiSelect = False
        dgvBlue.AllowUserToResizeColumns = False
        dgvBlue.AllowUserToResizeRows = False
        dgvBlue.RowHeadersVisible = False

        disableSorting(dgvBlue)

        'labels
        col_Name = dgvBlue.Columns("dangerous_good_name_txt")
        ' Final left-to-right order: name at 0, guide number at 2, polymerization at 3, ID at 4.
        ' The grid shifts the remaining visible columns around these indexes.
        col_Name.DisplayIndex = 0
        col_Name.Width = 500
        col_Guide = dgvBlue.Columns("guide_number_cd")
        col_Guide.DisplayIndex = 2
        col_ID = dgvBlue.Columns("id_number")
        col_ID.DisplayIndex = 4
        dgvBlue.Columns("polymerization").DisplayIndex = 3
        dgvBlue.Columns("polymerization").HeaderText = "P"
        dgvBlue.Columns("polymerization").Width = 20

        ' Clearing the selection leaves no row highlighted right after the layout, so no material
        ' looks chosen before the user picks one.
        dgvBlue.ClearSelection()

        col_IDnumber = Nothing
        col_Name = Nothing
        col_Guide = Nothing
        col_ID = Nothing

    End Sub

    ''' <summary>
    ''' Turns the double-clicked row into a clsDangerousGood, warns about polymerization, asks the
    ''' water question for water-reactive material, then records history and builds the guide page.
    ''' The modal dialogs run first, so their answers are in the object before the page is created.
    ''' </summary>
    Private Sub dgvBlue_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvBlue.CellMouseDoubleClick
        'create a new object of type clsDangerousGood
        Dim currentDG As New clsDangerousGood
        Dim PolymerMessage As frmMessageBox
        Dim lsMessageText As String
        Dim lsMessageCaption As String
        Dim lsAcceptText As String
        lsMessageText = ""
        lsMessageCaption = ""
        lsAcceptText = ""

        'defensive programming
        If e.RowIndex >= 0 Then

            'Add to the history dropdown
            currentDG.DangerID = dgvBlue("dangerous_good_id", e.RowIndex).Value.ToString
            ' A double-click on the header has RowIndex -1 and is skipped by the check above, so
            ' the row lookups here always get a data row.
            currentDG.UN = dgvBlue("un_number", e.RowIndex).Value.ToString
            currentDG.GuideNumber = dgvBlue("guide_number_cd", e.RowIndex).Value.ToString
            currentDG.Name = dgvBlue("dangerous_good_name_txt", e.RowIndex).Value.ToString
            ' TIH is True for code "0" or "2". A DBNull cell gives an empty string from ToString
            ' and so False. IIf evaluates both branches and returns an Object, which is converted
            ' to Boolean on assignment.
            currentDG.TIH = IIf(dgvBlue("tih", e.RowIndex).Value.ToString = "2" Or dgvBlue("tih", e.RowIndex).Value.ToString = "0", True, False)
            currentDG.Water = IIf(dgvBlue("water", e.RowIndex).Value.ToString = "1", True, False)
            currentDG.Weapon = IIf(dgvBlue("chemwar", e.RowIndex).Value.ToString = "3", True, False)
            ' The warning flag comes from the hidden polymerization_ind column, not from the
            ' visible "P" column, and "1" means the warning applies.
            currentDG.Polymerization = IIf(dgvBlue("polymerization_ind", e.RowIndex).Value.ToString = "1", True, False)

            'display polymerization warning if it applies
            If currentDG.Polymerization Then
                'Create a WARNING message if polymerization is SET TO STAY UNTIL THERE IS A NEW SELECTION
                Select Case selectedLanguage
                    Case "ENG"
                        lsMessageCaption = "Explosive Polymerization Hazard"
                        lsMessageText = "WARNING: This material is prone to explosive polymerization."
                        lsAcceptText = "OK"
                    Case "FRA"
                        lsMessageCaption = "Risque de polymérisation explosive"
                        lsMessageText = "ATTENTION: Ce produit peut se polymériser explosivement."
                        lsAcceptText = "OK"
                    Case "SPA"
                        lsMessageCaption = "Riesgo de polimerización explosiva"
                        lsMessageText = "ADVERTENCIA: Este material tiende a presentar riesgo de polimerización explosiva."
                        lsAcceptText = "OK"
                End Select
                'create new message box, show it, and wait for value to be returned
                PolymerMessage = New frmMessageBox(lsMessageText, lsMessageCaption, lsAcceptText, System.Windows.Forms.DialogResult.OK, "", System.Windows.Forms.DialogResult.Cancel, 300, 120, True, "ENG", False)
                ' A new dialog is built for each warning. ShowDialog blocks until it is dismissed
                ' and its result is ignored, so the flow always continues to the water question.
                PolymerMessage.ShowDialog()
                PolymerMessage.Dispose()
            End If

            ' The water question is asked only for water-reactive rows. Spilled is True only when
            ' the shared dialog returns OK, and False for any other result.
            Select Case selectedLanguage
                Case "ENG"
                    If currentDG.Water = True Then
                        ' The English branch keeps whatever width the shared dialog has at the
                        ' moment, while French and Spanish set explicit widths of 275 and 225. The
                        ' mbReset that follows keeps those widths from carrying into the next use.
                        WELVITIAMessage.mbCaption = "Water Reactive Material"
                        WELVITIAMessage.mbCancelText = "No"
                        WELVITIAMessage.mbAcceptText = "Yes"
                        WELVITIAMessage.mbMessageText = ("Was the material spilled in water?")
                        currentDG.Spilled = IIf(WELVITIAMessage.ShowDialog() = Windows.Forms.DialogResult.OK, True, False)
                        'reset it for the safety of others
                        WELVITIAMessage.mbReset()
                    End If
                Case "FRA"
                    If currentDG.Water = True Then
                        WELVITIAMessage.mbCaption = "Matière dangereuse réagissant à l'eau"
                        WELVITIAMessage.mbCancelText = "Non"
                        WELVITIAMessage.mbAcceptText = "Oui"
                        WELVITIAMessage.mbMessageText = ("Le matériel a-t-il été déversé dans l'eau?")
                        WELVITIAMessage.mbWidth = 275
                        currentDG.Spilled = IIf(WELVITIAMessage.ShowDialog() = Windows.Forms.DialogResult.OK, True, False)
                        'reset it for the safety of others
                        WELVITIAMessage.mbReset()
                    End If
                Case "SPA"
                    If currentDG.Water = True Then
                        WELVITIAMessage.mbCaption = "Material Reactivo con el Agua"
                        WELVITIAMessage.mbCancelText = "No"
                        WELVITIAMessage.mbAcceptText = "Sí"
                        WELVITIAMessage.mbMessageText = ("¿El producto se derramó en el agua?")
                        WELVITIAMessage.mbWidth = 225
                        currentDG.Spilled = IIf(WELVITIAMessage.ShowDialog() = Windows.Forms.DialogResult.OK, True, False)
                        'reset it for the safety of others
                        WELVITIAMessage.mbReset()
                    End If
            End Select

            'Write to the most recently used (history) drop down
            WriteHistory(currentDG)
            ' WriteHistory receives the object before Language is assigned below. The stack is
            ' emptied on every new selection from this list.
            WaterStack.Clear()

            'reset the listbox actions
            lstGuidePages.Tag = "noaction"

            'pass to the datacontroller instance to store the current language into the object property (and thus the database) - used for building the pages later
            currentDG.Language = selectedLanguage

            'hide advanced search
            AdvSearchShow(False)

            'make the guide page come in front
            TabControl1.SelectedTab = TabControl1.TabPages("tabGuidePage")

            'based on the drilldown selection, create the control for the guidepage
            createGuidePage(currentDG)
            ShowStatusCaption()
        End If

        'free the memory
        lsMessageText = Nothing
        currentDG = Nothing
        PolymerMessage = Nothing
        lsMessageCaption = Nothing
        lsAcceptText = Nothing
    End Sub

    ''' <summary>
    ''' Right-clicks open the shared context menu at the pointer. MousePosition is in screen
    ''' coordinates, so it is converted to grid client coordinates first.
    ''' </summary>
    Private Sub dgvBlue_CellMouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvBlue.CellMouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim p As Point = Me.dgvBlue.PointToClient(MousePosition)
            Me.cmsDataGridView.Show(Me.dgvBlue, p)
        End If
    End Sub

    ''' <summary>
    ''' Only rows now on screen are resized. Wrapped names get their full height as they scroll into
    ''' view, without measuring every row in the list.
    ''' </summary>
    Private Sub dgvBlue_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvBlue.Scroll
        dgvBlue.AutoResizeRows(DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders)
    End Sub

    ''' <summary>
    ''' Lays out dgvTIH for the current appUnits: code columns are hidden, one set of six distance
    ''' columns is shown with fixed widths, the UN and circumstance columns are placed first, and
    ''' both header bands are hidden.
    ''' </summary>
    Private Sub formatDGVTIH()

        dgvTIH.Columns("dangerous_good_name_txt").Visible = False
        dgvTIH.Columns("dangerous_good_id").Visible = False
        dgvTIH.Columns("language_cd").Visible = False
        dgvTIH.Columns("circumstance_type_cd").Visible = False
        dgvTIH.Columns("circumstance_type_txt").Visible = False
        dgvTIH.Columns("guide_number_cd").Visible = False
        dgvTIH.Columns("polymerization_ind").Visible = False
        dgvTIH.Columns("sort_order_num").Visible = False

        ' These four imperial columns stay hidden in both unit modes. Imperial mode shows
        ' siimperialu and liimperialu instead.
        dgvTIH.Columns("siimperialunit").Visible = False
        dgvTIH.Columns("liimperialunit").Visible = False
        dgvTIH.Columns("siimperial").Visible = False
        dgvTIH.Columns("liimperial").Visible = False

        Select Case appUnits
            Case "METRIC"
                dgvTIH.Columns("siimperialu").Visible = False
                dgvTIH.Columns("spdimperial").Visible = False
                dgvTIH.Columns("spnimperial").Visible = False
                dgvTIH.Columns("liimperialu").Visible = False
                dgvTIH.Columns("lpdimperial").Visible = False
                dgvTIH.Columns("lpnimperial").Visible = False

                ' Metric mode sets no display indexes, so the metric columns keep their bound
                ' order after un_number and NameCircumstance, which are placed below.
                dgvTIH.Columns("simetric").Visible = True
                dgvTIH.Columns("spdmetric").Visible = True
                dgvTIH.Columns("spnmetric").Visible = True
                dgvTIH.Columns("limetric").Visible = True
                dgvTIH.Columns("lpdmetric").Visible = True
                dgvTIH.Columns("lpnmetric").Visible = True

                dgvTIH.Columns("simetric").Width = 79
                dgvTIH.Columns("spdmetric").Width = 72
                dgvTIH.Columns("spnmetric").Width = 74
                dgvTIH.Columns("limetric").Width = 78
                dgvTIH.Columns("lpdmetric").Width = 72
                dgvTIH.Columns("lpnmetric").Width = 75

                dgvTIH.Columns("simetric").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter
                dgvTIH.Columns("spdmetric").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter
                dgvTIH.Columns("spnmetric").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter
                dgvTIH.Columns("limetric").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter
                dgvTIH.Columns("lpdmetric").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter
                dgvTIH.Columns("lpnmetric").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter

                ' In both modes the spn and lpn columns are shaded light gray, which sets them
                ' apart from the neighbouring distance columns.
                dgvTIH.Columns("spnmetric").DefaultCellStyle.BackColor = Color.LightGray
                dgvTIH.Columns("lpnmetric").DefaultCellStyle.BackColor = Color.LightGray

            Case "IMPERIAL"
                dgvTIH.Columns("simetric").Visible = False
                dgvTIH.Columns("spdmetric").Visible = False
                dgvTIH.Columns("spnmetric").Visible = False
                dgvTIH.Columns("limetric").Visible = False
                dgvTIH.Columns("lpdmetric").Visible = False
                dgvTIH.Columns("lpnmetric").Visible = False

                dgvTIH.Columns("siimperialu").Visible = True
                dgvTIH.Columns("spdimperial").Visible = True
                dgvTIH.Columns("spnimperial").Visible = True
                dgvTIH.Columns("liimperialu").Visible = True
                dgvTIH.Columns("lpdimperial").Visible = True
                dgvTIH.Columns("lpnimperial").Visible = True

                ' Each imperial column takes the display index of its hidden metric column, so they
                ' follow un_number and NameCircumstance, which are set further down, in metric order.
                ' Mono does not shift the other columns but may put either of the two first.
                dgvTIH.Columns("siimperialu").Width = 79
                dgvTIH.Columns("siimperialu").DisplayIndex = dgvTIH.Columns("simetric").DisplayIndex
                dgvTIH.Columns("spdimperial").Width = 72
                dgvTIH.Columns("spdimperial").DisplayIndex = dgvTIH.Columns("spdmetric").DisplayIndex
                dgvTIH.Columns("spnimperial").Width = 74
                dgvTIH.Columns("spnimperial").DisplayIndex = dgvTIH.Columns("spnmetric").DisplayIndex
                dgvTIH.Columns("liimperialu").Width = 75
                dgvTIH.Columns("liimperialu").DisplayIndex = dgvTIH.Columns("limetric").DisplayIndex
                dgvTIH.Columns("lpdimperial").Width = 75
                dgvTIH.Columns("lpdimperial").DisplayIndex = dgvTIH.Columns("lpdmetric").DisplayIndex
                dgvTIH.Columns("lpnimperial").Width = 75
                dgvTIH.Columns("lpnimperial").DisplayIndex = dgvTIH.Columns("lpnmetric").DisplayIndex

                dgvTIH.Columns("siimperialu").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter
                dgvTIH.Columns("spdimperial").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter
                dgvTIH.Columns("spnimperial").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter
                dgvTIH.Columns("liimperialu").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter
                dgvTIH.Columns("lpdimperial").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter
                dgvTIH.Columns("lpnimperial").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter

                dgvTIH.Columns("spnimperial").DefaultCellStyle.BackColor = Color.LightGray
                dgvTIH.Columns("lpnimperial").DefaultCellStyle.BackColor = Color.LightGray
        End Select

        ' NameCircumstance is custom painted in dgvTIH_CellPainting. The cell width set here feeds
        ' that method's line-wrap test.
        Dim col_Circ As DataGridViewColumn = dgvTIH.Columns("NameCircumstance")
        col_Circ.DisplayIndex = 1
        col_Circ.Width = 240
        col_Circ.DefaultCellStyle.WrapMode = DataGridViewTriState.True

        Dim col_Un As DataGridViewColumn = dgvTIH.Columns("un_number")
        col_Un.DisplayIndex = 0
        col_Un.Width = 38

        dgvTIH.Columns("guide_number_cd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter
        dgvTIH.Columns("un_number").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter

        dgvTIH.AllowUserToAddRows = False
        dgvTIH.AllowUserToDeleteRows = False
        dgvTIH.AllowUserToOrderColumns = False
        dgvTIH.ReadOnly = True
        dgvTIH.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvTIH.MultiSelect = False
        dgvTIH.AllowUserToResizeColumns = False
        dgvTIH.AllowUserToResizeRows = False
        dgvTIH.RowHeadersVisible = False
        ' With both header bands hidden, the grid only paints data cells. dgvTIH_CellPainting
        ' relies on that when it looks up a column by e.ColumnIndex, which would be -1 for a
        ' header.
        dgvTIH.ColumnHeadersVisible = False

        dgvTIH.ClearSelection()

        col_Circ = Nothing
        col_Un = Nothing

        UcTIH2.ShowParent = False

    End Sub

    ''' <summary>
    ''' For French, only the four metric distance columns get a comma as decimal separator, so 0.8
    ''' is shown as "0,8". Imperial columns, simetric, limetric and the other languages keep the
    ''' point. Column names are matched in lower case.
    ''' </summary>
    Private Sub dgvTIH_CellFormatting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvTIH.CellFormatting
        If selectedLanguage = "FRA" Then
            Select Case Me.dgvTIH.Columns(e.ColumnIndex).Name.ToLower
                Case "spdmetric", "spnmetric", "lpdmetric", "lpnmetric"
                    e.Value = e.Value.ToString.Replace(".", ",")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Any single click on a cell hides both zone pictures if they are showing.
    ''' </summary>
    Private Sub dgvTIH_CellMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvTIH.CellMouseClick
        If Me.picIzone.Visible Then Me.picIzone.Visible = False
        If Me.picZone.Visible Then Me.picZone.Visible = False
    End Sub

    ''' <summary>
    ''' Follows the same flow as the blue-list double-click, with two differences. The water case
    ''' comes from the row's circumstance code instead of a question, so the shared WELVITIAMessage
    ''' dialog is never touched here.
    ''' </summary>
    Private Sub dgvTIH_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvTIH.CellMouseDoubleClick
        'create a new object of type clsDangerousGood
        Dim currentDG As New clsDangerousGood
        Dim lsMessageText As String
        Dim lsMessageCaption As String
        Dim lsAcceptText As String
        Dim PolymerMessage As frmMessageBox
        lsMessageText = ""
        lsMessageCaption = ""
        lsAcceptText = ""

        'defensive programming
        If e.RowIndex >= 0 Then

            'Add to the history dropdown
            currentDG.DangerID = dgvTIH("dangerous_good_id", e.RowIndex).Value.ToString
            currentDG.UN = dgvTIH("un_number", e.RowIndex).Value.ToString
            currentDG.GuideNumber = dgvTIH("guide_number_cd", e.RowIndex).Value.ToString
            currentDG.Name = dgvTIH("dangerous_good_name_txt", e.RowIndex).Value.ToString

            ' Code "1" sets Spilled True and Water True, and "2" sets Spilled False and Water
            ' True. Any other code leaves both at whatever clsDangerousGood starts with.
            Select Case dgvTIH("circumstance_type_cd", e.RowIndex).Value.ToString
                Case "1" 'ON LAND
                    currentDG.Spilled = True
                    currentDG.Water = True
                Case "2" 'IN WATER 
                    currentDG.Spilled = False
                    currentDG.Water = True
            End Select

            ' Traced per code: "1" gives TIH False and Weapon False, "2" gives TIH True and Weapon
            ' False, and "3" gives TIH True and Weapon True.
            currentDG.TIH = IIf(dgvTIH("circumstance_type_cd", e.RowIndex).Value.ToString = "1", False, True)
            currentDG.Weapon = IIf(dgvTIH("circumstance_type_cd", e.RowIndex).Value.ToString = "3", True, False)
            currentDG.Polymerization = IIf(dgvTIH("polymerization_ind", e.RowIndex).Value.ToString = "1", True, False)

            'display polymerization warning if it applies
            If currentDG.Polymerization Then
                'Create a WARNING message if polymerization is SET TO STAY UNTIL THERE IS A NEW SELECTION
                Select Case selectedLanguage
                    Case "ENG"
                        lsMessageCaption = "Explosive Polymerization Hazard"
                        lsMessageText = "WARNING: This material is prone to explosive polymerization."
                        lsAcceptText = "OK"
                    Case "FRA"
                        lsMessageCaption = "Risque de polymérisation explosive"
                        lsMessageText = "ATTENTION: Ce produit peut se polymériser explosivement."
                        lsAcceptText = "OK"
                    Case "SPA"
                        lsMessageCaption = "Riesgo de polimerización explosiva"
                        lsMessageText = "ADVERTENCIA: Este material tiende a presentar riesgo de polimerización explosiva."
                        lsAcceptText = "OK"
                End Select
                'create new message box, show it, and wait for value to be returned
                PolymerMessage = New frmMessageBox(lsMessageText, lsMessageCaption, lsAcceptText, System.Windows.Forms.DialogResult.OK, "", System.Windows.Forms.DialogResult.Cancel, 300, 120, True, "ENG", False)
                ' Blocks until the warning is dismissed; the returned result is not used.
                PolymerMessage.ShowDialog()
                PolymerMessage.Dispose()
            End If

            'Write to the most recently used (history) drop down
            WriteHistory(currentDG)
            ' History is written, the stack cleared and the language set before createGuidePage,
            ' in the same order as the blue-list handler.
            WaterStack.Clear()

            'reset the listbox actions
            lstGuidePages.Tag = "noaction"

            'pass to the datacontroller instance to store the current language into the object property (and thus the database) - used for building the pages later
            currentDG.Language = selectedLanguage

            'hide advanced search
            AdvSearchShow(False)

            'make the guide page come in front
            TabControl1.SelectedTab = TabControl1.TabPages("tabGuidePage")

            'based on the drilldown selection, create the control for the guidepage
            createGuidePage(currentDG)
            ShowStatusCaption()
        End If

        'free the memory
        currentDG = Nothing
        lsMessageText = Nothing
        PolymerMessage = Nothing
        lsMessageCaption = Nothing
        lsAcceptText = Nothing
    End Sub

    Private Sub dgvTIH_CellMouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvTIH.CellMouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim p As Point = Me.dgvTIH.PointToClient(MousePosition)
            Me.cmsDataGridView.Show(Me.dgvTIH, p)
        End If
    End Sub

    ''' <summary>
    ''' Paints every cell itself. The circumstance column is drawn one character at a time, so a
    ''' span between &lt;b&gt; and &lt;/b&gt; can switch to bold, and every other cell gets the
    ''' default background and content. e.Handled is set in both cases, so the grid draws nothing on
    ''' top.
    ''' </summary>
    Private Sub dgvTIH_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvTIH.CellPainting
        Dim drawFont, normalFont, boldFont As Font, cellText As String = "", character As String = ""
        Dim i, boldStart, boldEnd, x, y As Integer
        Dim charSize As SizeF

        If Me.dgvTIH.Columns(e.ColumnIndex).Name = "NameCircumstance" Then
            'Paint default background
            e.PaintBackground(e.ClipBounds, True)

            ' The text starts in the cell's normal font.
            normalFont = Me.dgvTIH.Rows(e.RowIndex).Cells(e.ColumnIndex).InheritedStyle.Font
            drawFont = normalFont
            boldFont = New Font(normalFont, FontStyle.Bold)

            'Starting point of text in cell
            x = e.CellBounds.X
            ' Drawing starts at the cell's top-left corner with no padding.
            y = e.CellBounds.Y

            'value of compound cell separated by special characters for formatting
            cellText = e.Value.ToString

            ' An empty value skips the drawing loop, leaving only the painted background.
            If cellText <> "" Then
                ' Tag positions are taken before the tags are stripped, then compared with the
                ' one-based loop counter over the stripped text. For "ab<b>cd</b>e", "<b>" is at
                ' 2, so boldStart is 3 and the third character of "abcde" starts the bold font;
                ' "</b>" is at 7, so boldEnd is 5 and the fifth character returns to the normal
                ' font. With no tags, boldStart is 0 and boldEnd is -3, which never match, so
                ' everything stays normal.
                boldStart = cellText.IndexOf("<b>") + 1
                boldEnd = cellText.IndexOf("</b>") - 2 'this is a compensation for the embedded <b> tags
                cellText = cellText.Replace("<b>", "")
                cellText = cellText.Replace("</b>", "")

                For i = 1 To cellText.Length
                    character = Mid(cellText, i, 1) 'character to be displayed
                    If i = boldStart Then drawFont = boldFont 'bold text
                    If i = boldEnd Then drawFont = normalFont 'back to original font

                    e.Graphics.DrawString(character, drawFont, Brushes.Black, x, y)
                    charSize = TextRenderer.MeasureText(character, drawFont)
                    ' Each character moves x by its measured width less 7. Once x reaches the cell
                    ' width plus 30, drawing drops by one character height and returns to the
                    ' cell's left edge.
                    x = CInt(x + charSize.Width - 7)
                    If x >= e.CellBounds.Width + 30 Then
                        y = CInt(y + charSize.Height)
                        x = e.CellBounds.X
                    End If
                Next
            End If
            boldFont.Dispose()
        Else
            'Paint default background
            e.PaintBackground(e.ClipBounds, True)

            'Paint default Content
            e.PaintContent(e.ClipBounds)
        End If
        ' Because Handled is set, a cell shows only what one of the two branches above drew for
        ' it.
        e.Handled = True
        normalFont = Nothing
        cellText = Nothing
        boldFont = Nothing
        drawFont = Nothing
        x = 0
        y = 0
        charSize = Nothing
        boldStart = 0
        boldEnd = 0
        character = Nothing
    End Sub

    ''' <summary>
    ''' Recomputes heights only for the rows now displayed, in the same way as dgvBlue, so rows that
    ''' scroll into view are sized to their content.
    ''' </summary>
    Private Sub dgvTIH_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgvTIH.Scroll
        dgvTIH.AutoResizeRows(DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders)
    End Sub

#End Region ' form events

End Class
