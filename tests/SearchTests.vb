' Each test starts its own main window over fresh copies of the data and settings files and drives
' it through the Ui helpers: TypeSearch, PerformClick, and Answering for message boxes. Results
' are read back from the grids with Column, and every test ends with CloseMainWindow so the next
' start finds no leftover forms. The expected counts, such as 8 materials and 62 guide pages, are
' those of the data file copied from the program's folder.
Imports WELVITIA

''' <summary>
''' Quick search, the index buttons and the advanced search panel.
''' </summary>
Public Class SearchTests

    <Fact>
    Public Sub QuickSearchFiltersEveryListAndTheGuideList()
        Dim form As frmMain = StartMainWindow()

        ' TypeSearch sets the text and then raises KeyUp, which is how a typed key would reach the
        ' form's search handler.
        TypeSearch(form, "tox")
        ' The names are sorted before comparing, so the test does not depend on the grid's row
        ' order.
        Assert.Equal({"Toxigas A", "Toxigas B"}, Column(form.dgvBlue, "dangerous_good_name_txt").OrderBy(Function(n) n))
        Assert.Equal(2, form.dgvTIH.RowCount)
        Assert.Equal(0, form.dgvWater.RowCount)
        ' The guide list narrows to the guides of the matches: Toxigas A is on guide 125 and
        ' Toxigas B on guide 124, as the history tests show.
        Assert.Equal({"Guide 124", "Guide 125"}, form.lstGuidePages.Items.Cast(Of Object).Select(Function(i) i.ToString))

        ' Four digits or more search by ID number.
        TypeSearch(form, "9004")
        Assert.Equal({"Hydroreactive powder"}, Column(form.dgvBlue, "dangerous_good_name_txt"))
        Assert.Equal(2, form.dgvTIH.RowCount)
        Assert.Equal(1, form.dgvWater.RowCount)

        ' Up to three digits search by name.
        TypeSearch(form, "900")
        ' Every sample ID starts with 900, but three digits are read as a name, so nothing
        ' matches.
        Assert.Equal(0, form.dgvBlue.RowCount)
        CloseMainWindow(form)
    End Sub

    <Fact>
    Public Sub QuickSearchTakesSpecialCharactersLiterally()
        Dim form As frmMain = StartMainWindow()
        ' An apostrophe, brackets and a percent sign must be matched as plain characters. Only
        ' "O'H" hits a name, "O'Hara's reagent", so the expected count is 1 for it and 0 for the
        ' rest.
        For Each text As String In {"O'H", "[", "]", "%", "a[b]%"}
            TypeSearch(form, text)
            Assert.Equal(If(text = "O'H", 1, 0), form.dgvBlue.RowCount)
        Next
        ' An asterisk is dropped.
        TypeSearch(form, "X (*")
        ' Without the asterisk the text is "X (", which only "Agent X (sample nerve agent)"
        ' contains.
        Assert.Equal({"Agent X (sample nerve agent)"}, Column(form.dgvBlue, "dangerous_good_name_txt"))
        CloseMainWindow(form)
    End Sub

    <Fact>
    Public Sub ASearchWithNoResultShowsThePopup()
        ' "FRA" replaces ENG in the settings copy, so the popup text is French.
        Dim form As frmMain = StartMainWindow("FRA")
        Dim texts As List(Of String) = Answering({True},
            Sub()
                TypeSearch(form, "zzzz")
                ' The popup comes from the search timer. The loop pumps messages until the timer
                ' stops or the tab changes, and gives up after 5 seconds so that a missing popup
                ' cannot hang the test.
                Dim waitUntil As Date = Now.AddSeconds(5)
                Do While Now < waitUntil And form.TabControl1.SelectedTab Is form.tabSearch And form.timerSearch.Enabled
                    Application.DoEvents()
                Loop
            End Sub)
        Assert.Equal({"Aucun résultat pour zzzz. Vérifiez vos critères."}, texts)
        CloseMainWindow(form)
    End Sub

    <Fact>
    Public Sub ShowAllAndRefreshRestoreTheLists()
        Dim form As frmMain = StartMainWindow()
        TypeSearch(form, "tox")
        form.tsbtnClearSearch.PerformClick()
        Assert.Equal("", form.tstxtSearch.Text)
        ' Clearing restores all 8 materials and all 62 guide pages.
        Assert.Equal(8, form.dgvBlue.RowCount)
        Assert.Equal(62, form.lstGuidePages.Items.Count)

        TypeSearch(form, "tox")
        form.tsmiShowAll.PerformClick()
        Assert.Equal(8, form.dgvBlue.RowCount)

        TypeSearch(form, "tox")
        form.tsmiRefresh.PerformClick()
        ' Show All brings back the 8 rows. Refresh gives 2 rows, so it reapplies the "tox" still
        ' in the box rather than clearing it.
        Assert.Equal(2, form.dgvBlue.RowCount)
        CloseMainWindow(form)
    End Sub

    <Fact>
    Public Sub IndexButtonsOrderTheListByNameOrID()
        Dim form As frmMain = StartMainWindow()
        form.tsbtnBlueOrder.PerformClick()
        ' By name, "Agent X" sorts before Hydroreactive, Mixed, O'Hara and Toxigas.
        Assert.Equal("Agent X (sample nerve agent)", form.dgvBlue("dangerous_good_name_txt", 0).Value)
        Assert.Equal("dangerous_good_name_txt", FirstColumn(form.dgvBlue))
        Assert.Equal(Color.LightSteelBlue, form.tabSearch.BackColor)

        form.tsbtnYellowOrder.PerformClick()
        ' The -1 entry sorts before 9001; the sample data has no 9007.
        Assert.Equal({"-1", "9001", "9002", "9003", "9004", "9005", "9006", "9008"}, Column(form.dgvBlue, "un_number"))
        Assert.Equal("id_number", FirstColumn(form.dgvBlue))
        Assert.Equal(Color.Yellow, form.tabSearch.BackColor)
        CloseMainWindow(form)
    End Sub

    ''' <summary>
    ''' Takes the leftmost column as the user sees it (lowest DisplayIndex among visible columns),
    ''' which need not be Columns(0).
    ''' </summary>
    Private Function FirstColumn(ByVal grid As DataGridView) As String
        Return grid.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).First.Name
    End Function

    <Fact>
    Public Sub AdvancedSearchCombinesCriteria()
        Dim form As frmMain = StartMainWindow()
        form.tsbtnAdvSearch.PerformClick()
        Assert.True(form.pnlSearch.Visible)

        form.txtCriteria.Text = "tox"
        ' The first criterion has no joiner and finds the 2 Toxigas rows.
        form.btnAdd.PerformClick()
        Assert.Equal(2, form.dgvBlue.RowCount)
        form.rdaAnd.Checked = True
        form.txtCriteria.Text = "B"
        form.btnAdd.PerformClick()
        Assert.Equal({"Toxigas B"}, Column(form.dgvBlue, "dangerous_good_name_txt"))

        ' Guide and ID criteria can only be joined with Or.
        form.cmbSearchField.SelectedIndex = 2
        Assert.False(form.rdaAnd.Enabled)
        Assert.True(form.rdaOr.Checked)
        form.txtCriteria.Text = "9001"
        form.btnAdd.PerformClick()
        ' Or adds the 9001 material to Toxigas B, giving 2 rows.
        Assert.Equal(2, form.dgvBlue.RowCount)
        ' Each criterion is written as its field label, its value and the joiner before it, each
        ' on its own CRLF line.
        Assert.Equal("Name of Material = " & vbCrLf & "tox" & vbCrLf & "[AND]" & vbCrLf & "Name of Material = " & vbCrLf & "B" & vbCrLf &
                     "[OR]" & vbCrLf & "ID No. = " & vbCrLf & "9001" & vbCrLf, form.txtSearchCriteria.Text)

        form.btnClearSearch.PerformClick()
        Assert.Equal(8, form.dgvBlue.RowCount)
        Assert.Equal("", form.txtSearchCriteria.Text)

        ' A name with an apostrophe.
        form.cmbSearchField.SelectedIndex = 0
        form.txtCriteria.Text = "O'H"
        ' The single True answer keeps an unexpected box from blocking the test, while
        ' Assert.Empty still fails if a box appears.
        Assert.Empty(Answering({True}, Sub() form.btnAdd.PerformClick()))
        Assert.Equal({"O'Hara's reagent"}, Column(form.dgvBlue, "dangerous_good_name_txt"))
        form.btnClearSearch.PerformClick()

        ' A name with an asterisk, which the filter drops.
        form.txtCriteria.Text = "toxi*"
        ' With the asterisk dropped, "toxi" matches both Toxigas rows.
        Assert.Empty(Answering({True}, Sub() form.btnAdd.PerformClick()))
        Assert.Equal({"Toxigas A", "Toxigas B"}, Column(form.dgvBlue, "dangerous_good_name_txt"))
        form.btnClearSearch.PerformClick()

        form.btnCloseSearch.PerformClick()
        Assert.False(form.pnlSearch.Visible)
        CloseMainWindow(form)
    End Sub

    <Fact>
    Public Sub AdvancedSearchRefusesBadCriteria()
        Dim form As frmMain = StartMainWindow()
        form.tsbtnAdvSearch.PerformClick()
        ' There are six criteria but only five texts. The empty name "0:" shows no box, since the
        ' first text is already the one for zzz.
        Dim texts As List(Of String) = Answering({True, True, True, True, True},
            Sub()
                ' Each entry is "field index:text"; index 0 is the name field and index 1 is the
                ' guide field.
                For Each criterion In {"0:", "0:zzz", "1:abc", "1:110", "2:", "2:1234"}
                    form.cmbSearchField.SelectedIndex = CInt(criterion.Split(":"c)(0))
                    form.txtCriteria.Text = criterion.Split(":"c)(1)
                    form.btnAdd.PerformClick()
                Next
            End Sub)
        ' 110 and 1234 are numeric but are not a known guide or ID, so they get the second kind of
        ' message.
        Assert.Equal({"No results for zzz in ""Name of Material"" field. Verify your criteria.",
                      "Search criteria in ""Guide No."" field must be numeric. Verify your criteria.",
                      "Not a valid Guide Number.",
                      "Search criteria in ""ID No."" field must be numeric. Verify your criteria.",
                      "Not a valid ID Number."}, texts)
        ' No criterion was accepted, so the criteria text stays empty and all 8 rows remain.
        Assert.Equal("", form.txtSearchCriteria.Text)
        Assert.Equal(8, form.dgvBlue.RowCount)
        CloseMainWindow(form)
    End Sub

End Class
