Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.Xml
Imports System.IO
Imports TXTextControl
Imports libERG


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Private Functions"

    ''' <summary>
    ''' Rearranges the shared search grid between two layouts of the same data. "blue" puts the
    ''' material name first and orders rows by sort_order_num. "yellow" puts the ID number first and
    ''' orders rows by un_number. Only column display positions, the view's sort and the search tab
    ''' colour change; the row filter is left as it was, so callers run the search again afterwards.
    ''' Any other value changes nothing except the formatting flag and the cleared selection.
    ''' </summary>
    Private Sub ChangeOrder(ByVal sortOrder As String)
        Dim cCode As DataGridViewColumn
        Dim cId As DataGridViewColumn
        Dim cName As DataGridViewColumn
        'Sets the major formatting flag
        FormatDGV = True

        ' The grid's bound DataView is sorted in place, so the RowFilter set by the last search
        ' stays in effect while the order changes.
        Dim dv As DataView = CType(dgvBlue.DataSource, DataView)

        'Switch between blue and yellow pages
        Select Case sortOrder
            Case "blue"
                cName = dgvBlue.Columns("dangerous_good_name_txt")
                cName.DisplayIndex = 0
                ' Setting one column's DisplayIndex shifts the others, so the final layout depends
                ' on the order of these four assignments; polymerization ends at index 3 in both
                ' layouts.
                cCode = dgvBlue.Columns("guide_number_cd")
                cCode.DisplayIndex = 2
                cId = dgvBlue.Columns("id_number")
                cId.DisplayIndex = 4
                dgvBlue.Columns("polymerization").DisplayIndex = 3
                dv.Sort = "sort_order_num asc"
                tabSearch.BackColor = Color.LightSteelBlue
            Case "yellow"
                cName = dgvBlue.Columns("dangerous_good_name_txt")
                cName.DisplayIndex = 4
                cCode = dgvBlue.Columns("guide_number_cd")
                cCode.DisplayIndex = 1
                cId = dgvBlue.Columns("id_number")
                cId.DisplayIndex = 0
                dgvBlue.Columns("polymerization").DisplayIndex = 3
                dv.Sort = "un_number asc"
                tabSearch.BackColor = Color.Yellow
        End Select
        dgvBlue.ClearSelection()
        dgvBlue.DataSource = dv
        cName = Nothing
        cCode = Nothing
        cId = Nothing
        dv = Nothing
    End Sub

    ''' <summary>
    ''' SuppressKeyPress keeps Enter and the Control key from reaching the search box as input; the
    ''' key code of either Control key is ControlKey.
    ''' </summary>
    Private Sub tstxtSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tstxtSearch.KeyDown
        Select Case e.KeyCode
            Case Keys.ControlKey
                e.SuppressKeyPress = True
            Case Keys.Enter
                e.SuppressKeyPress = True
        End Select
    End Sub

    ''' <summary>
    ''' Runs a basic search on every key release except Enter, so the grid filters while the user
    ''' types. Example: typing "1017" filters by name on "1", "10" and "101", then by ID 1017 once
    ''' the fourth digit is released. A disabled search box triggers nothing.
    ''' </summary>
    Private Sub tstxtSearch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tstxtSearch.KeyUp
        If e.KeyCode <> Keys.Enter Then
            If tstxtSearch.Enabled = True Then
                UpdateDatagrid("basic")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the guide page list with one entry per distinct guide_number_cd in listTable, or
    ''' with the full list when the title control's Tag is "showall". It then selects either the
    ''' first page or the page for guidenumber. The guide page viewer is disabled while the
    ''' selection changes, then re-enabled and focused. listTable is only read.
    ''' </summary>
    Private Sub UpdateGuidePageList(ByRef listTable As DataTable, Optional ByVal guidenumber As String = "")
        Dim GuidePage As clsGuidePageNumber
        Dim itemIndex As Integer
        Dim currentGuidePage As DataRow
        Dim guidePrefix As String = ""
        Dim GuideList As New ArrayList
        'Clear the collection of pages
        lstGuidePages.Items.Clear()

        ' FindString below searches for this prefix followed by the guide number, so it must match
        ' the text the items display. Any language other than these three leaves the prefix empty.
        Select Case selectedLanguage
            Case "ENG"
                guidePrefix = "Guide "
            Case "FRA"
                guidePrefix = "Guide "
            Case "SPA"
                guidePrefix = "Guia "
        End Select

        ' "showall" is set by the basic search when the box is empty, and by the blue and yellow
        ' buttons when no search is active.
        If Not UcGuidePageTitle1.Tag = "showall" Then
            'Populate the guide page list with the guide pages of the listed materials
            For Each currentGuidePage In listTable.Rows
                'Populate the guide page list with the value in the datatable
                GuidePage = New clsGuidePageNumber

                GuidePage.GuideTitle = guidePrefix & currentGuidePage("guide_number_cd").ToString
                GuidePage.GuideNumber = currentGuidePage("guide_number_cd").ToString

                ' GuideList records the numbers already added, so ten materials that share one
                ' guide produce a single entry. The comparison is on the raw string, so numbers
                ' that differ by any character stay separate.
                If Not GuideList.Contains(GuidePage.GuideNumber) Then
                    GuideList.Add(GuidePage.GuideNumber)
                    lstGuidePages.Items.Add(GuidePage)
                End If

                GuidePage = Nothing
            Next
        Else
            'Reset the guide page list to show all guide pages
            UcGuidePageTitle1.Tag = ""
            lstGuidePages.Tag = ""
            ' The list was emptied at the top of this method, so the count is zero here and the
            ' full list is loaded each time show-all is requested.
            If lstGuidePages.Items.Count < 62 Then
                LoadGuidePageList()
            End If
        End If

        ' Sorting is switched on after the items are added, which orders them by their displayed
        ' text as strings, not as numbers.
        lstGuidePages.Sorted = True
        lstGuidePages.Tag = ""

        ' With no requested guide, the first sorted entry is shown. The "noaction" tag wraps only
        ' the ClearSelected call and is reset to empty before SelectedIndex is set, so only the
        ' final selection happens with an empty tag.
        If guidenumber = "" Then
            If lstGuidePages.Items.Count > 0 Then
                rtbGuidePage.Enabled = False
                lstGuidePages.Tag = "noaction"

                lstGuidePages.ClearSelected()
                lstGuidePages.Tag = ""
                itemIndex = 0
                lstGuidePages.SelectedIndex = itemIndex

                rtbGuidePage.Enabled = True
                rtbGuidePage.Focus()
            Else
                ' When no materials match, the title and page text are cleared and the list's Tag
                ' stays at "noaction" in this branch.
                rtbGuidePage.Enabled = False
                lstGuidePages.Tag = "noaction"
                UcGuidePageTitle1.Clear()
                rtbGuidePage.Clear()
                rtbGuidePage.Enabled = True
                rtbGuidePage.Focus()
            End If
        Else
            rtbGuidePage.Enabled = False
            lstGuidePages.Tag = "noaction"

            lstGuidePages.ClearSelected()
            lstGuidePages.Tag = ""
            itemIndex = 0

            ' FindString matches the start of an item's displayed text, ignores case, and returns
            ' -1 when nothing matches; assigning -1 to SelectedIndex leaves nothing selected.
            ' Example: in ENG, guidenumber "128" searches for "Guide 128".
            itemIndex = lstGuidePages.FindString(guidePrefix & guidenumber)

            lstGuidePages.SelectedIndex = itemIndex
            rtbGuidePage.Enabled = True
            rtbGuidePage.Focus()
        End If


        guidePrefix = Nothing
        currentGuidePage = Nothing
        GuideList = Nothing
        GuidePage = Nothing
    End Sub

    ''' <summary>
    ''' Prepares user text for use inside a quoted LIKE pattern in a DataView RowFilter. Asterisks
    ''' are removed so the user cannot add wildcards, and single quotes are doubled to stay inside
    ''' the string literal. The characters [, ] and % are wrapped in brackets so they match
    ''' literally, with ¢ and ¤ used as temporary markers for the opening and closing bracket. Any ¢
    ''' the user typed is stripped first so it cannot become a bracket. Examples: "50%" becomes
    ''' "50¢%¤" and then "50[%]"; "a[b" becomes "a[[]b"; "O'Neil" becomes "O''Neil".
    ''' </summary>
    Private Function EscapeSQL(ByVal Criteria As String) As String
        Dim returnCriteria As String

        returnCriteria = Criteria
        'Remove all default wildcards
        If returnCriteria.Contains("*") Then
            returnCriteria = returnCriteria.Replace("*", "")
        End If

        'Remove the placeholder characters
        If returnCriteria.Contains("¢") Then
            returnCriteria = returnCriteria.Replace("¢", "")
        End If

        'Duplicate quotes
        If returnCriteria.Contains("'") Then
            returnCriteria = returnCriteria.Replace("'", "''")
        End If

        'Change [ to ¢[¤
        If returnCriteria.Contains("[") Then
            returnCriteria = returnCriteria.Replace("[", "¢[¤")
        End If

        'Change ] to ¢]¤
        If returnCriteria.Contains("]") Then
            returnCriteria = returnCriteria.Replace("]", "¢]¤")
        End If

        'Change % to ¢%¤
        If returnCriteria.Contains("%") Then
            returnCriteria = returnCriteria.Replace("%", "¢%¤")
        End If

        'If the string at this point contains a special character
        'the special character is open bracket
        If returnCriteria.Contains("¢") Then
            ' The markers are turned into brackets only after all three replacements, so the [ and
            ' ] added as escapes are not escaped a second time.
            returnCriteria = returnCriteria.Replace("¢", "[")
        End If


        'This will reinsert the special characters
        'The special character is closed bracket
        If returnCriteria.Contains("¤") Then
            returnCriteria = returnCriteria.Replace("¤", "]")
        End If

        Return returnCriteria
    End Function


    ''' <summary>
    ''' Applies the current search to the four shared DataViews (material, toxic, water and
    ''' chemical), so every results tab shows the same selection. It then refreshes the status text
    ''' and rebuilds the guide page list from the filtered material rows. "basic" reads the toolbar
    ''' search box and discards any advanced criteria. "advanced" builds one filter from the
    ''' criteria already in searchCriteria. guidenumber is passed on to choose which guide page is
    ''' selected.
    ''' </summary>
    Private Sub UpdateDatagrid(ByVal mode As String, Optional ByVal guidenumber As String = "")
        'Changes the row filter by specifying criteria
        'Basic search (single string)
        'Basic search (unique id number)
        'Advanced Search (unique id number)
        'Advanced Search (description)
        Dim searchText As String
        Dim returnCriteria As String
        Dim icriteriacount As Integer


        ' The search timer is stopped while the filters change and started again once the guide
        ' list has been rebuilt.
        timerSearch.Stop()

        Dim sourceTable As DataTable
        Select Case mode
            Case "basic"
                ' Basic mode empties the advanced criteria list and its display text. Later order
                ' or tab changes therefore run a basic search instead of the old advanced one.
                AdvSearchMode = False
                searchCriteria = Nothing
                searchCriteria = New ArrayList
                txtSearchCriteria.Text = ""

                'Single search criteria
                Select Case tstxtSearch.Text.Length
                    ' An empty box removes all filters and asks the guide page list to show every
                    ' page.
                    Case 0
                        dvMaterial.RowFilter = ""
                        dvTIH.RowFilter = ""
                        dvWater.RowFilter = ""
                        dvChemical.RowFilter = ""

                        UcGuidePageTitle1.Tag = "showall"
                    ' One to three characters are always treated as part of a name, even if they
                    ' are digits. Example: "12" gives dangerous_good_name_txt like '%12%'.
                    Case 1, 2, 3
                        searchText = EscapeSQL(tstxtSearch.Text)

                        ' If escaping leaves nothing, because the text held only * or ¢
                        ' characters, the filters from the previous search stay in place.
                        If searchText <> "" Then
                            dvMaterial.RowFilter = "dangerous_good_name_txt like '%" & searchText & "%'"
                            dvTIH.RowFilter = "dangerous_good_name_txt like '%" & searchText & "%'"
                            dvWater.RowFilter = "dangerous_good_name_txt like '%" & searchText & "%'"
                            dvChemical.RowFilter = "dangerous_good_name_txt like '%" & searchText & "%'"
                        End If

                        searchText = Nothing
                    Case Is >= 4
                        ' Four or more characters that parse as a number and contain no comma,
                        ' minus sign or decimal point are treated as an ID number and matched
                        ' exactly. Example: "1017" gives un_number=1017. Text such as "1017a" or
                        ' "1,017" falls through to a name search.
                        If IsNumeric(tstxtSearch.Text) And Not (tstxtSearch.Text.Contains(",") Or tstxtSearch.Text.Contains("-") Or tstxtSearch.Text.Contains(".")) Then
                            dvMaterial.RowFilter = "un_number=" & tstxtSearch.Text
                            dvTIH.RowFilter = "un_number=" & tstxtSearch.Text
                            dvWater.RowFilter = "un_number=" & tstxtSearch.Text
                            dvChemical.RowFilter = "un_number=" & tstxtSearch.Text
                        Else
                            searchText = EscapeSQL(tstxtSearch.Text)

                            If searchText <> "" Then
                                dvMaterial.RowFilter = "dangerous_good_name_txt like '%" & searchText & "%'"
                                dvTIH.RowFilter = "dangerous_good_name_txt like '%" & searchText & "%'"
                                dvWater.RowFilter = "dangerous_good_name_txt like '%" & searchText & "%'"
                                dvChemical.RowFilter = "dangerous_good_name_txt like '%" & searchText & "%'"
                            End If
                            searchText = Nothing

                        End If
                End Select

                ' Row heights are recalculated for the displayed cells, and selections are cleared
                ' so no row from the previous result stays highlighted.
                dgvBlue.AutoResizeRows(DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders)
                dgvTIH.AutoResizeRows(DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders)
                dgvWater.AutoResizeRows(DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders)
                dgvChemical.AutoResizeRows(DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders)

                dgvBlue.ClearSelection()
                dgvTIH.ClearSelection()
                dgvWater.ClearSelection()
                dgvChemical.ClearSelection()

            ' Criteria are joined left to right in the order they were added, with no grouping. An
            ' expression such as "A or B and C" reaches the filter as written, and AND binds
            ' before OR in RowFilter expressions. The first criterion's operation is ignored, and
            ' a later criterion whose operation is neither "or" nor "and" adds nothing. Field
            ' labels are matched in English, French and Spanish.
            Case "advanced"
                returnCriteria = ""
                icriteriacount = 0

                For Each tempCriteria As clsCriteria In searchCriteria
                    icriteriacount += 1

                    Select Case tempCriteria.SearchField
                        Case "Name of Material", "Nom de la matière", "Nombre del material"
                            If icriteriacount > 1 Then
                                Select Case tempCriteria.SearchOperation
                                    Case "or"
                                        returnCriteria = returnCriteria & " or dangerous_good_name_txt like '%" & tempCriteria.SearchCriteria & "%'"
                                    Case "and"
                                        returnCriteria = returnCriteria & " and dangerous_good_name_txt like '%" & tempCriteria.SearchCriteria & "%'"
                                End Select
                            Else
                                returnCriteria = "dangerous_good_name_txt like '%" & tempCriteria.SearchCriteria & "%'"
                            End If

                        ' Guide criteria use LIKE, so "12" matches any guide number that contains
                        ' 12. ID criteria compare un_number for equality and are inserted without
                        ' quotes.
                        Case "Guide No.", "Guide", "Guía"
                            If icriteriacount > 1 Then
                                Select Case tempCriteria.SearchOperation
                                    Case "or"
                                        returnCriteria = returnCriteria & " or guide_number_cd like '%" & tempCriteria.SearchCriteria & "%'"
                                    Case "and"
                                        returnCriteria = returnCriteria & " and guide_number_cd like '%" & tempCriteria.SearchCriteria & "%'"
                                End Select
                            Else
                                returnCriteria = "guide_number_cd like '%" & tempCriteria.SearchCriteria & "%'"
                            End If

                        Case "ID No.", "NIP"
                            If icriteriacount > 1 Then
                                Select Case tempCriteria.SearchOperation
                                    Case "or"
                                        returnCriteria = returnCriteria & " or un_number=" & tempCriteria.SearchCriteria
                                    Case "and"
                                        returnCriteria = returnCriteria & " and un_number=" & tempCriteria.SearchCriteria
                                End Select
                            Else
                                returnCriteria = "un_number=" & tempCriteria.SearchCriteria
                            End If
                    End Select

                    ' The filter is applied after every criterion, not just the last one, so the
                    ' views pass through each partial filter before ending on the full expression.
                    dvMaterial.RowFilter = returnCriteria
                    dvTIH.RowFilter = returnCriteria
                    dvWater.RowFilter = returnCriteria
                    dvChemical.RowFilter = returnCriteria

                    dgvBlue.AutoResizeRows(DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders)
                    dgvTIH.AutoResizeRows(DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders)
                    dgvWater.AutoResizeRows(DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders)
                    dgvChemical.AutoResizeRows(DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders)

                    dgvBlue.ClearSelection()
                    dgvTIH.ClearSelection()
                    dgvWater.ClearSelection()
                    dgvChemical.ClearSelection()

                Next
        End Select

        ' The guide page list is built only from the material view's filtered rows; the toxic,
        ' water and chemical views add no pages.
        sourceTable = dvMaterial.ToTable()
        ShowStatusCaption()
        ' The "noaction" tag set here covers the Items.Clear and additions in UpdateGuidePageList;
        ' that method resets the tag before it makes its own selection.
        lstGuidePages.Tag = "noaction"
        UpdateGuidePageList(sourceTable, guidenumber)
        timerSearch.Start()

        sourceTable = Nothing
    End Sub

    ''' <summary>
    ''' Sets every column of the given grid to NotSortable, so clicking a header cannot reorder rows
    ''' and the order from ChangeOrder's dv.Sort is kept.
    ''' </summary>
    Private Sub disableSorting(ByRef dgvName As DataGridView)
        Dim column As DataGridViewColumn

        'Disables sorting in the datagrid view control by looping thru the
        'columns collection

        For Each column In dgvName.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        column = Nothing
    End Sub
#End Region

#Region "Tool Strip Items"
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Switches to name order, then runs whichever search is active again so the guide list and
    ''' status match the new order. With an empty box and no criteria, the guide list is set to show
    ''' every page.
    ''' </summary>
    Private Sub tsbtnBlueOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnBlueOrder.Click
        'Sets to blue
        ChangeOrder("blue")
        tsbtnAdvSearch.Enabled = True

        'Sets the focus on the search tab
        TabControl1.SelectedTab = tabSearch

        If tstxtSearch.Text = "" And searchCriteria.Count = 0 Then
            UcGuidePageTitle1.Tag = "showall"
        Else
            UcGuidePageTitle1.Tag = ""
        End If

        If searchCriteria.Count > 0 Then
            UpdateDatagrid("advanced")
        Else
            UpdateDatagrid("basic")
        End If

        ' A basic search sets AdvSearchMode to False, so after a basic search this branch returns
        ' focus to the search box instead of reopening the advanced panel.
        If AdvSearchMode Then
            AdvSearchShow(True)
        Else
            tstxtSearch.Focus()
        End If

        CheckResultsMessage()

        'This event resets the datagrid rows based on the column selected
        ResizeDataGridRows()

        'This shows the currently selected datagridview results
        ShowStatusCaption()

    End Sub

    ''' <summary>
    ''' Does the same steps as the blue order button, but uses ID-number order and the yellow
    ''' background.
    ''' </summary>
    Private Sub tsbtnYellowOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnYellowOrder.Click
        'Sets to yellow
        ChangeOrder("yellow")
        tsbtnAdvSearch.Enabled = True

        'Sets the focus on the search tab
        TabControl1.SelectedTab = tabSearch

        If tstxtSearch.Text = "" And searchCriteria.Count = 0 Then
            UcGuidePageTitle1.Tag = "showall"
        Else
            UcGuidePageTitle1.Tag = ""
        End If

        If searchCriteria.Count > 0 Then
            UpdateDatagrid("advanced")
        Else
            UpdateDatagrid("basic")
        End If
        If AdvSearchMode Then
            AdvSearchShow(True)
        Else
            tstxtSearch.Focus()
        End If

        CheckResultsMessage()

        'This event resets the datagrid rows based on the column selected
        ResizeDataGridRows()

        'This shows the currently selected datagridview results
        ShowStatusCaption()

    End Sub

    ''' <summary>
    ''' The guide page tab has no search grid, so advanced search is disabled and its panel hidden
    ''' before the tab is switched.
    ''' </summary>
    Private Sub tsbtnOrangePage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnOrangePage.Click
        tsbtnAdvSearch.Enabled = False
        If pnlSearch.Visible = True Then AdvSearchShow(False)

        'Show the guide page
        TabControl1.SelectedTab = tabGuidePage

        CheckResultsMessage()

        'This event resets the datagrid rows based on the column selected
        ResizeDataGridRows()

        'This shows the currently selected datagridview results
        ShowStatusCaption()


    End Sub

    ''' <summary>
    ''' After the placard tab is selected, PerformClick runs btnRail's Click handler as if the user
    ''' had pressed it.
    ''' </summary>
    Private Sub tsbtnRail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnRail.Click
        tsbtnAdvSearch.Enabled = False
        If pnlSearch.Visible = True Then AdvSearchShow(False)

        'Show the placards page
        TabControl1.SelectedTab = tabPlacards
        btnRail.PerformClick()

    End Sub

    ''' <summary>
    ''' Works like the rail button, but clicks btnRoad.
    ''' </summary>
    Private Sub tsbtnRoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnRoad.Click
        tsbtnAdvSearch.Enabled = False
        If pnlSearch.Visible = True Then AdvSearchShow(False)

        'Show the placards page
        TabControl1.SelectedTab = tabPlacards
        btnRoad.PerformClick()


    End Sub

    ''' <summary>
    ''' UpdateDatagrid has already filtered the toxic view with the same criteria, so switching to
    ''' it needs no new search. Advanced search stays enabled.
    ''' </summary>
    Private Sub tsbtnTIH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnTIH.Click
        tsbtnAdvSearch.Enabled = True

        TabControl1.SelectedTab = tabTIH

        If AdvSearchMode Then
            AdvSearchShow(True)
        Else
            tstxtSearch.Focus()
        End If

        CheckResultsMessage()

        'This event resets the datagrid rows based on the column selected
        ResizeDataGridRows()

        'This shows the currently selected datagridview results
        ShowStatusCaption()
    End Sub

    ''' <summary>
    ''' Like the toxic tab, the water view already holds the current filter, so only the tab and
    ''' focus change.
    ''' </summary>
    Private Sub tsbtnWater_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnWater.Click
        tsbtnAdvSearch.Enabled = True

        'Sets the focus on the water tab
        TabControl1.SelectedTab = tabWater

        If AdvSearchMode Then
            AdvSearchShow(True)
        Else
            tstxtSearch.Focus()
        End If

        CheckResultsMessage()

        'This event resets the datagrid rows based on the column selected
        ResizeDataGridRows()

        'This shows the currently selected datagridview results
        ShowStatusCaption()

    End Sub

    ''' <summary>
    ''' The chemical view already holds the current filter, so only the tab and focus change.
    ''' </summary>
    Private Sub tsbtnChemical_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnChemical.Click
        tsbtnAdvSearch.Enabled = True

        'Sets the focus on the chemical tab
        TabControl1.SelectedTab = tabChemical

        If AdvSearchMode Then
            AdvSearchShow(True)
        Else
            tstxtSearch.Focus()
        End If

        CheckResultsMessage()

        'This event resets the datagrid rows based on the column selected
        ResizeDataGridRows()

        'This shows the currently selected datagridview results
        ShowStatusCaption()

    End Sub
#End Region

#Region "History"
    ''' <summary>
    ''' Rebuilds the history tree from the "history" table. It adds one root in the current
    ''' language, then one node per history row with a clsDangerousGood in its Tag. Each
    ''' water-reactive entry also gets child nodes for its gases, taken from WELVITIAData.GasArray.
    ''' The tree is cleared first and fully expanded at the end.
    ''' </summary>
    Private Sub LoadHistory()
        Dim node As TreeNode
        Dim subnode As TreeNode
        Dim ERGDangerousGood As clsDangerousGood
        Dim ERGHistory As DataTable
        Dim rowHistory As DataRow
        Dim rootNode As TreeNode = Nothing
        Dim waterkey As String
        Dim waterMaterial As clsDangerousGood
        Dim gases As Collection

        waterkey = ""

        ' Both sources are read on every call, so callers refresh the history data set first, as
        ' WriteHistory and tsmiDelete_Click do.
        ERGHistory = WELVITIAData.GetDataSet.Tables("history")
        gases = WELVITIAData.GasArray

        trvHistory.Nodes.Clear()

        'Adds the root node in the current language
        Select Case selectedLanguage
            Case "ENG"
                rootNode = trvHistory.Nodes.Add("History")
            Case "FRA"
                rootNode = trvHistory.Nodes.Add("Historique")
            Case "SPA"
                rootNode = trvHistory.Nodes.Add("Historial")
        End Select

        rootNode.ImageIndex = ImageList1.Images.IndexOfKey("Find_s.gif")
        rootNode.SelectedImageIndex = ImageList1.Images.IndexOfKey("Find_s.gif")

        For Each rowHistory In ERGHistory.Rows
            ERGDangerousGood = New clsDangerousGood
            ERGDangerousGood.UN = rowHistory("material_id").ToString
            ERGDangerousGood.GuideNumber = rowHistory("guide_number_cd").ToString
            ' Only an exact "Y" sets a flag; "y", "N" or an empty value all give False.
            ERGDangerousGood.Polymerization = IIf(rowHistory("poly") = "Y", True, False)
            ERGDangerousGood.TIH = IIf(rowHistory("toxic") = "Y", True, False)
            ERGDangerousGood.Spilled = IIf(rowHistory("spilled") = "Y", True, False)
            ERGDangerousGood.Water = IIf(rowHistory("water") = "Y", True, False)
            ERGDangerousGood.DangerID = rowHistory("dangerous_good_id").ToString
            ' GetName receives the object with UN, guide number, flags and DangerID already filled
            ' in, but before Weapon is set.
            ERGDangerousGood.Name = WELVITIAData.GetName(ERGDangerousGood)
            ERGDangerousGood.Weapon = IIf(rowHistory("chemical") = "Y", True, False)

            'Create a parent node by the name specified.
            node = rootNode.Nodes.Add(ERGDangerousGood.ToString("history", selectedLanguage))
            node.Tag = ERGDangerousGood
            node.ImageIndex = ImageList1.Images.IndexOfKey("Find_s.gif")
            node.SelectedImageIndex = ImageList1.Images.IndexOfKey("Find_s.gif")

            ' The icon checks run in order and each overwrites the previous one. A row flagged
            ' both toxic and water shows the water icon, and a chemical flag overrides both.
            If ERGDangerousGood.TIH = True Then
                node.ImageIndex = ImageList1.Images.IndexOfKey("tih.gif")
                node.SelectedImageIndex = ImageList1.Images.IndexOfKey("tih.gif")
            End If

            If ERGDangerousGood.Water = True Then
                node.ImageIndex = ImageList1.Images.IndexOfKey("water.gif")
                node.SelectedImageIndex = ImageList1.Images.IndexOfKey("water.gif")
                'Populate gas list
                waterkey = GenWaterKey(ERGDangerousGood.UN, ERGDangerousGood.GuideNumber, ERGDangerousGood.Name)
                waterMaterial = CType(gases.Item(waterkey), clsDangerousGood)

                ' Gas child nodes always get the toxic icon and carry their own clsDangerousGood
                ' in Tag. The left-click handler opens them like any other history entry.
                For Each gas As clsDangerousGood In waterMaterial.Gas
                    subnode = node.Nodes.Add(gas.ToString("history", selectedLanguage))
                    subnode.ImageIndex = ImageList1.Images.IndexOfKey("tih.gif")
                    subnode.SelectedImageIndex = ImageList1.Images.IndexOfKey("tih.gif")
                    subnode.Tag = gas
                Next
            End If

            If ERGDangerousGood.Weapon = True Then
                node.ImageIndex = ImageList1.Images.IndexOfKey("chemical.gif")
                node.SelectedImageIndex = ImageList1.Images.IndexOfKey("chemical.gif")
            End If
        Next

        trvHistory.ExpandAll()

        'ERG cleanup
        node = Nothing
        rootNode = Nothing
        subnode = Nothing
        ERGDangerousGood = Nothing
        waterkey = Nothing
        rowHistory = Nothing
        ERGHistory = Nothing
        gases = Nothing
        waterMaterial = Nothing
    End Sub


    ''' <summary>
    ''' Adds a search to the history only when CheckHistory says it is not stored yet, so repeated
    ''' lookups of one material leave a single entry. The file is written, the data set refreshed
    ''' and the tree rebuilt in that order, because LoadHistory reads the history table from
    ''' WELVITIAData.GetDataSet.
    ''' </summary>
    Private Sub WriteHistory(ByVal DangerousGood As clsDangerousGood)
        'Checks if the row exists in the table, if not, add it
        If Not WELVITIAData.CheckHistory(DangerousGood) Then
            'Write current search to xml file
            WELVITIAData.writeHistory(DangerousGood)

            'Refresh the history dataset
            WELVITIAData.refreshHistory()

            'Add new node to the history list
            trvHistory.Nodes.Clear()
            LoadHistory()

        End If

    End Sub


    ''' <summary>
    ''' Uses MouseDown with GetNodeAt so a right click first selects the node under the pointer;
    ''' tsmiDelete_Click later acts on SelectedNode. The root (level 0) offers deleting everything,
    ''' and a history entry (level 1) offers deleting itself. Gas children at level 2 get no menu. A
    ''' left click on any node below the root opens its guide page.
    ''' </summary>
    Private Sub trvHistory_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trvHistory.MouseDown
        Dim node As TreeNode

        Dim deleteAllText As String
        Dim deleteText As String
        deleteAllText = ""
        deleteText = ""
        node = trvHistory.GetNodeAt(e.X, e.Y)

        If Not node Is Nothing Then

            Select Case e.Button
                Case Windows.Forms.MouseButtons.Right
                    trvHistory.SelectedNode = node

                    ' Any other language leaves the menu text empty.
                    Select Case selectedLanguage
                        Case "ENG"
                            deleteAllText = "Delete All?"
                            deleteText = "Delete "
                        Case "FRA"
                            deleteAllText = "Supprimer tout?"
                            deleteText = "Supprimer "
                        Case "SPA"
                            deleteAllText = "¿Eliminar todo?"
                            deleteText = "¿Eliminar  "
                    End Select

                    Select Case node.Level
                        Case 0
                            cmsHistory.Items("tsmiDelete").Text = deleteAllText
                            cmsHistory.Show(trvHistory, New Point(e.X, e.Y))
                        Case 1
                            Dim historyEntry As clsDangerousGood = CType(node.Tag, clsDangerousGood)
                            cmsHistory.Items("tsmiDelete").Text = deleteText & historyEntry.Name.ToString & "?"
                            cmsHistory.Show(trvHistory, New Point(e.X, e.Y))
                            historyEntry = Nothing
                    End Select
                Case MouseButtons.Left
                    If node.Level > 0 Then

                        'Clear the current water chart stack because we are going back in
                        WaterStack.Clear()

                        Dim historyEntry As clsDangerousGood = CType(node.Tag, clsDangerousGood)

                        'Set the new language
                        historyEntry.Language = selectedLanguage

                        TabControl1.SelectedTab = TabControl1.TabPages("tabGuidePage")
                        Call createGuidePage(historyEntry)

                        historyEntry = Nothing
                    End If


            End Select
        End If
        node = Nothing
        deleteAllText = Nothing
        deleteText = Nothing
    End Sub

    ''' <summary>
    ''' Recognizes the root node by its text in any of the three languages. It then passes
    ''' deleteHistory a placeholder item named "ERGAllHistory" instead of a real entry. Otherwise
    ''' the entry in the selected node's Tag is deleted. The data set is refreshed before
    ''' LoadHistory rebuilds the tree from it.
    ''' </summary>
    Private Sub tsmiDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiDelete.Click
        Dim node As TreeNode
        Dim item As clsDangerousGood

        node = trvHistory.SelectedNode

        If node.Text = "History" Or node.Text = "Historique" Or node.Text = "Historial" Then
            item = New clsDangerousGood
            item.Name = "ERGAllHistory"
        Else
            item = CType(node.Tag, clsDangerousGood)
        End If

        WELVITIAData.deleteHistory(item)
        trvHistory.Nodes.Clear()
        WELVITIAData.refreshHistory()

        LoadHistory()

        node = Nothing
        item = Nothing
    End Sub
#End Region

    ''' <summary>
    ''' Saves selectedLanguage into the language element of ERG2008.xml, which ReadXML(True) reads
    ''' back. The file is opened by a relative path, so it resolves against the current working
    ''' directory. Setting XmlResolver to Nothing stops the load from fetching external resources
    ''' such as a DTD. A missing file or element ends in a message box, and nothing is saved.
    ''' </summary>
    Private Sub WriteLanguage()
        Dim settingsDoc As XmlDocument
        Dim node As XmlNode

        Try
            settingsDoc = New XmlDocument
            settingsDoc.XmlResolver = Nothing
            settingsDoc.Load("ERG2008.xml")
            node = settingsDoc.DocumentElement.SelectSingleNode("/application/language")
            node.InnerText = selectedLanguage
            settingsDoc.Save("ERG2008.xml")

            settingsDoc = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Repeats WriteLanguage's load, change and save steps for the unit element, taking its value
    ''' from appUnits; a failure likewise shows a message and saves nothing.
    ''' </summary>
    Private Sub WriteUnits()
        Dim settingsDoc As XmlDocument
        Dim node As XmlNode

        Try
            settingsDoc = New XmlDocument
            settingsDoc.XmlResolver = Nothing
            settingsDoc.Load("ERG2008.xml")
            node = settingsDoc.DocumentElement.SelectSingleNode("/application/unit")
            node.InnerText = appUnits
            settingsDoc.Save("ERG2008.xml")

            settingsDoc = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads settings from ERG2008.xml: the language (only when readLanguage is True), the splash
    ''' page, the print menu and the units. All elements are located first and then read in that
    ''' order. If one is missing, the exception stops the method there and later settings keep their
    ''' previous values. The error is shown, not raised.
    ''' </summary>
    Private Sub ReadXML(Optional ByVal readLanguage As Boolean = False)
        Dim settingsDoc As XmlDocument
        Dim langNode As XmlNode
        Dim splashNode As XmlNode
        Dim printNode As XmlNode
        Dim unitNode As XmlNode

        Try
            settingsDoc = New XmlDocument
            settingsDoc.XmlResolver = Nothing
            settingsDoc.Load("ERG2008.xml")
            langNode = settingsDoc.DocumentElement.SelectSingleNode("/application/language")
            splashNode = settingsDoc.DocumentElement.SelectSingleNode("/application/splash")
            printNode = settingsDoc.DocumentElement.SelectSingleNode("/application/print")
            unitNode = settingsDoc.DocumentElement.SelectSingleNode("/application/unit")

            'Read the language if it exists
            If readLanguage Then
                ' A language value other than ENG, FRA or SPA leaves both selectedLanguage and the
                ' saved setting unchanged.
                Select Case langNode.InnerText
                    Case "ENG"
                        selectedLanguage = "ENG"
                        My.Settings.language = "ENG"
                    Case "FRA"
                        selectedLanguage = "FRA"
                        My.Settings.language = "FRA"
                    Case "SPA"
                        selectedLanguage = "SPA"
                        My.Settings.language = "SPA"
                End Select
            End If

            'Read the splash value
            If splashNode.InnerText = "true" Then
                splashpage = True
            Else
                splashpage = False
            End If


            'Read the print value
            If printNode.InnerText = "true" Then
                appPrintMenu = True
            Else
                appPrintMenu = False
            End If

            'Read the unit type
            appUnits = unitNode.InnerText

            'Store the unit type on the units button
            tsbtnUnits.Tag = appUnits

            settingsDoc = Nothing
            langNode = Nothing
            splashNode = Nothing
            printNode = Nothing
            unitNode = Nothing

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
