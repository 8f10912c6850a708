' These tests switch units, fill and prune the history tree, and change the language through the
' menus. The Set items write to the ERG2008.xml copy in the current directory, and
' RestartMainWindow then starts a new window over that same file to show the choice was kept.
' Since every test starts over fresh copies, what one test writes never reaches another.
Imports WELVITIA

''' <summary>
''' Units, history and language.
''' </summary>
Public Class SettingsTests

    ''' <summary>
    ''' These are the TIH grid's visible columns under imperial units, in display order. They are
    ''' compared before and after a restart.
    ''' </summary>
    Private ReadOnly ImperialColumns As String() = {"un_number", "NameCircumstance", "siimperialu", "spdimperial", "spnimperial", "liimperialu", "lpdimperial", "lpnimperial"}

    <Fact>
    Public Sub UnitsSwitchTheDistancesAndSetTheDefault()
        Dim form As frmMain = StartMainWindow()
        ' Column 0, row 0 opens the first TIH entry in UcTIH1, whose small isolation distance
        ' shows 30 m in metric units.
        DoubleClickCell(form.dgvTIH, 0, 0)
        Assert.Equal("30 m", form.UcTIH1.txtSmallIsolate.Text)

        form.tsbtnUnits.PerformClick()
        ' The same entry in imperial units reads 100 ft and 0.1 mi. The grid shows siimperialu in
        ' place of simetric.
        Assert.Equal("100 ft", form.UcTIH1.txtSmallIsolate.Text)
        Assert.Equal("0.1 mi", form.UcTIH1.txtSmallProtectDay.Text)
        Assert.True(form.dgvTIH.Columns("siimperialu").Visible)
        Assert.False(form.dgvTIH.Columns("simetric").Visible)
        Assert.Equal("100 ft", form.dgvTIH("siimperialu", 0).FormattedValue)
        Assert.Equal(ImperialColumns, VisibleColumns(form.dgvTIH))
        Assert.True(form.ImperialToolStripMenuItem.Checked)

        form.MetricToolStripMenuItem.PerformClick()
        Assert.Equal("30 m", form.UcTIH1.txtSmallIsolate.Text)
        Assert.True(form.dgvTIH.Columns("simetric").Visible)
        Assert.True(form.MetricToolStripMenuItem.Checked)

        form.ImperialToolStripMenuItem.PerformClick()
        ' Set units saves the current choice, imperial, to the settings file.
        form.SetUnitsToolStripMenuItem.PerformClick()
        Assert.Contains("<unit>IMPERIAL</unit>", File.ReadAllText("ERG2008.xml"))
        form = RestartMainWindow(form)
        ' The new window reads IMPERIAL back and checks the menu item and columns to match.
        Assert.True(form.ImperialToolStripMenuItem.Checked)
        Assert.Equal(ImperialColumns, VisibleColumns(form.dgvTIH))
        CloseMainWindow(form)
    End Sub

    <Fact>
    Public Sub HistoryListsEachOpenedItemOnceAndReopensIt()
        Dim form As frmMain = StartMainWindow()
        DoubleClickCell(form.dgvTIH, 0, 0)
        ' The same entry opened twice should be listed only once.
        DoubleClickCell(form.dgvTIH, 0, 0)
        ' Two accept answers are ready for the boxes that opening a water entry can show.
        Answering({True, True}, Sub() DoubleClickCell(form.dgvWater, 0, 0))
        DoubleClickCell(form.dgvChemical, 0, 0)

        form.TabControl1.SelectedTab = form.tabHistory
        Application.DoEvents()
        Dim root As TreeNode = form.trvHistory.Nodes(0)
        Assert.Equal("History", root.Text)
        ' Entries are newest first: chemical, then water, then TIH, the reverse of the order they
        ' were opened.
        Assert.Equal({"Agent X (sample nerve agent) ( ID No. 9005, Guide No. 153)",
                      "Hydroreactive powder ( ID No. 9004, Guide No. 139)",
                      "Toxigas A ( ID No. 9002, Guide No. 125)"}, root.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        ' ImageIndex is mapped back to its key, so each entry's icon names the list it came from.
        Assert.Equal({"chemical.gif", "water.gif", "tih.gif"}, root.Nodes.Cast(Of TreeNode).Select(Function(n) form.ImageList1.Images.Keys(n.ImageIndex)))
        Assert.Equal({"Toxigas A ( ID No. 9002, Guide No. 125)", "Toxigas B ( ID No. 9003, Guide No. 124)"}, root.Nodes(1).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))

        ' Left-clicking the Toxigas A entry reopens it on its guide page, 125, with the material
        ' shown.
        ClickNode(form.trvHistory, root.Nodes(2), MouseButtons.Left)
        Assert.Same(form.tabGuidePage, form.TabControl1.SelectedTab)
        Assert.Equal("GUIDE 125", form.UcGuidePageTitle1.Title)
        Assert.Equal("Toxigas A", form.UcTIH1.rtbMaterial.Text)
        CloseMainWindow(form)
    End Sub

    <Fact>
    Public Sub HistoryDeletesOneEntryOrAll()
        Dim form As frmMain = StartMainWindow()
        DoubleClickCell(form.dgvTIH, 0, 0)
        ' Row 1 is Toxigas B. Being newest, it becomes the first child under the root.
        DoubleClickCell(form.dgvTIH, 0, 1)
        form.TabControl1.SelectedTab = form.tabHistory
        Application.DoEvents()

        ClickNode(form.trvHistory, form.trvHistory.Nodes(0).Nodes(0), MouseButtons.Right)
        Assert.Equal("Delete Toxigas B?", form.tsmiDelete.Text)
        form.tsmiDelete.PerformClick()
        Assert.Equal({"Toxigas A ( ID No. 9002, Guide No. 125)"}, form.trvHistory.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))

        ' Right-clicking the root rather than an entry turns the menu item into Delete All.
        ClickNode(form.trvHistory, form.trvHistory.Nodes(0), MouseButtons.Right)
        Assert.Equal("Delete All?", form.tsmiDelete.Text)
        form.tsmiDelete.PerformClick()
        Assert.Equal(0, form.trvHistory.Nodes(0).Nodes.Count)
        CloseMainWindow(form)
    End Sub

    <Fact>
    Public Sub LanguageRestartsTheWindowKeepingTheItemShown()
        Dim form As frmMain = StartMainWindow()
        ' Row 1 is Toxigas B, ID 9003 on guide 124.
        DoubleClickCell(form.dgvTIH, 0, 1)

        ' The item shown and the units stay.
        form.SpanishToolStripMenuItem.PerformClick()
        ' Waits because the guide pages load again in the background, and the language menu stays
        ' disabled until they are in.
        WaitForGuidePages(form)
        Assert.Equal("Archivo", form.FileToolStripMenuItem.Text)
        Assert.True(form.SpanishToolStripMenuItem.Checked)
        Assert.Equal("Nombre del material", form.dgvBlue.Columns("dangerous_good_name_txt").HeaderText)
        Assert.Equal("Toxigás B ( NIP 9003) ", form.UcGuidePageTitle1.lblChemical.Text)
        Assert.Equal("MATERIALES DE EJEMPLO - GUÍA 124", form.UcGuidePageTitle1.lblSubtitle.Text)
        Assert.Contains("PELIGROS POTENCIALES" & vbTab & vbLf & "INCENDIO O EXPLOSIÓN" & vbLf & "· Texto de ejemplo de los peligros de la guía 124.", form.rtbGuidePage.Text)
        Assert.Equal("Toxigás B", form.UcTIH1.rtbMaterial.Text)
        ' Toxigas B's small isolation distance is 60 m; the metric units survive the switch.
        Assert.Equal("60 m", form.UcTIH1.txtSmallIsolate.Text)

        form.SetLanguageToolStripMenuItem.PerformClick()
        Assert.Contains("<language>SPA</language>", File.ReadAllText("ERG2008.xml"))
        ' The restarted window reads SPA from the saved file, so it comes up in Spanish.
        form = RestartMainWindow(form)
        Assert.Equal("Archivo", form.FileToolStripMenuItem.Text)
        CloseMainWindow(form)
    End Sub

End Class
