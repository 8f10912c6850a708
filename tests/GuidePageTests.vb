' Opens guide pages from the name, TIH, chemical, water and guide lists, and checks the title,
' subtitle, distance panel, footnote and guide text each one leaves on screen. Rows are picked by
' material name through RowOf, or by fixed indices that depend on the order of the sample data.
' Dialogs shown along the way are answered through Answering. Its answers choose paths such as
' whether a material was spilled in water, and the box texts it returns are checked too.
Imports WELVITIA

''' <summary>
''' Opening guide pages from the lists, the spilled-in-water gases, the guide list and the zone figures.
''' </summary>
Public Class GuidePageTests

    ''' <summary>
    ''' Gives the position of the name among the values Column reads from the name column, so a row
    ''' is chosen by material name rather than by where it sits in the grid.
    ''' </summary>
    Private Function RowOf(ByVal grid As DataGridView, ByVal name As String) As Integer
        Return Column(grid, "dangerous_good_name_txt").IndexOf(name)
    End Function

    <Fact>
    Public Sub NameListOpensAPageWithItsFootnote()
        Dim form As frmMain = StartMainWindow()
        DoubleClickCell(form.dgvBlue, 0, RowOf(form.dgvBlue, "Example fuel oil"))

        Assert.Same(form.tabGuidePage, form.TabControl1.SelectedTab)
        Assert.Equal("GUIDE 128", form.UcGuidePageTitle1.Title)
        ' The chemical label is the name followed by the ID number in parentheses, with a trailing
        ' space; the distance panel stays hidden for this material.
        Assert.Equal("Example fuel oil ( ID No. 9001) ", form.UcGuidePageTitle1.lblChemical.Text)
        Assert.Equal("SAMPLE MATERIALS - GUIDE 128", form.UcGuidePageTitle1.lblSubtitle.Text)
        Assert.False(form.UcTIH1.Visible)
        ' Guide text joins a group heading and its bulleted sentence with a line feed, the line
        ' separator of the rich text box.
        Assert.Contains("Small Fire" & vbLf & "· Use sample extinguisher A.", form.rtbGuidePage.Text)
        Assert.Contains("gives off CO2.", form.rtbGuidePage.Text)
        Assert.True(form.lblFootnote.Visible)
        Assert.Equal("* Sample footnote: the texts of this guide are examples only.", form.lblFootnote.Text)
        Assert.Equal("Guide 128", form.lstGuidePages.SelectedItem.ToString)
        CloseMainWindow(form)
    End Sub

    <Fact>
    Public Sub NameListWarnsOfPolymerization()
        Dim form As frmMain = StartMainWindow()
        ' One True answer closes the polymerization warning, the only box shown; the title then
        ' carries the hazard phrase, and this guide shows no footnote.
        Dim texts As List(Of String) = Answering({True}, Sub() DoubleClickCell(form.dgvBlue, 0, RowOf(form.dgvBlue, "Monomer sample, stabilized")))

        Assert.Equal({"WARNING: This material is prone to explosive polymerization."}, texts)
        Assert.Equal("Monomer sample, stabilized ( ID No. 9006) Explosive Polymerization Hazard", form.UcGuidePageTitle1.lblChemical.Text)
        Assert.False(form.lblFootnote.Visible)
        CloseMainWindow(form)
    End Sub

    <Fact>
    Public Sub TIIPADAndChemicalListsOpenPagesWithDistances()
        Dim form As frmMain = StartMainWindow()
        ' Row 1 of the TIH list opens guide 124 with the distance panel shown and filled for
        ' Toxigas B.
        DoubleClickCell(form.dgvTIH, 0, 1)
        Assert.Equal("GUIDE 124", form.UcGuidePageTitle1.Title)
        Assert.True(form.UcTIH1.Visible)
        Assert.Equal("Toxigas B", form.UcTIH1.rtbMaterial.Text)
        Assert.Equal({"9003", "60 m", "0.3 km", "1.1 km", "300 m", "1.9 km", "4.8 km"}, TIHValues(form.UcTIH1))

        ' The chemical list's first row is a weapon: its circumstance is added after the name in
        ' the material box, and pbWeapon shows in the title.
        DoubleClickCell(form.dgvChemical, 0, 0)
        Assert.Equal("GUIDE 153", form.UcGuidePageTitle1.Title)
        Assert.Equal("Agent X (sample nerve agent) (when used as a weapon)", form.UcTIH1.rtbMaterial.Text)
        Assert.True(form.UcGuidePageTitle1.pbWeapon.Visible)

        ' A weapon that also reacts with water shows both icons side by side.
        form.UcGuidePageTitle1.DangerousGood = New libERG.clsDangerousGood With {.Name = "Agent X", .GuideNumber = "153", .TIH = True, .Weapon = True, .Water = True}
        ' The title was given a good with TIH, Weapon and Water all set, so all three icons are
        ' placed at once before their bounds are compared.
        Assert.False(form.UcGuidePageTitle1.pbWater.Bounds.IntersectsWith(form.UcGuidePageTitle1.pbWeapon.Bounds))
        Assert.False(form.UcGuidePageTitle1.pbWater.Bounds.IntersectsWith(form.UcGuidePageTitle1.pbTIH.Bounds))
        CloseMainWindow(form)
    End Sub

    ''' <summary>
    ''' Collects the seven panel texts in a fixed order (ID, small isolate, small day and night
    ''' protect, large isolate, large day and night protect), so a single array assertion covers the
    ''' whole panel.
    ''' </summary>
    Private Function TIHValues(ByVal panel As TIH) As String()
        Return {panel.txtID.Text, panel.txtSmallIsolate.Text, panel.txtSmallProtectDay.Text, panel.txtSmallProtectNight.Text,
                panel.txtLargeIsolate.Text, panel.txtLargeProtectDay.Text, panel.txtLargeProtectNight.Text}
    End Function

    <Fact>
    Public Sub WaterListOpensTheMaterialOrOneOfItsGases()
        Dim form As frmMain = StartMainWindow()
        ' Not spilled in water: no distances.
        Dim texts As List(Of String) = Answering({False}, Sub() DoubleClickCell(form.dgvWater, 2, 0))
        Assert.Equal({"Was the material spilled in water?"}, texts)
        ' Answering False to the spilled question opens the material's own guide 139 with no
        ' distance panel.
        Assert.Equal("GUIDE 139", form.UcGuidePageTitle1.Title)
        Assert.False(form.UcTIH1.Visible)

        ' A cell in column 9 of the same row opens Toxigas B, one of the material's gases, on
        ' guide 124, and no dialog has to be answered for it.
        DoubleClickCell(form.dgvWater, 9, 0)
        Assert.Equal("GUIDE 124", form.UcGuidePageTitle1.Title)
        Assert.Equal("Toxigas B", form.UcTIH1.rtbMaterial.Text)
        CloseMainWindow(form)
    End Sub

    <Fact>
    Public Sub MessageBoxAnswersWithTheResultsItWasGiven()
        ' Each pass answers the box with accept or decline and checks that ShowDialog returns the
        ' DialogResult given for that button: Yes for the first and No for the second.
        For Each accept As Boolean In {True, False}
            Dim box As New frmMessageBox("Spilled in water?", "Water", "Yes", DialogResult.Yes, "No", DialogResult.No)
            Dim result As DialogResult
            Answering({accept}, Sub() result = box.ShowDialog())
            Assert.Equal(If(accept, DialogResult.Yes, DialogResult.No), result)
        Next
    End Sub

    <Fact>
    Public Sub SpilledInWaterShowsTheGasesAndReturnsFromThem()
        Dim form As frmMain = StartMainWindow()
        ' The first True says the material was spilled in water. The second answers a box whose
        ' text, texts(1), lists the gases one per line after a blank line.
        Dim texts As List(Of String) = Answering({True, True}, Sub() DoubleClickCell(form.dgvBlue, 0, RowOf(form.dgvBlue, "Hydroreactive powder")))

        Assert.Equal(2, texts.Count)
        Assert.Contains("produces large amounts of toxic vapours of " & vbCrLf & vbCrLf & "Toxigas A" & vbCrLf & "Toxigas B", texts(1))
        Assert.Equal("Hydroreactive powder (when spilled in water)", form.UcTIH1.rtbMaterial.Text)
        Assert.Equal({"Toxigas A", "Toxigas B"}, form.UcTIH1.lstProducts.Items.Cast(Of Object).Select(Function(i) i.ToString))

        ' Double-clicking the selected gas opens its own guide and distances and shows btnReturn,
        ' which leads back to the material.
        form.UcTIH1.lstProducts.SelectedIndex = 0
        Raise(form.UcTIH1.lstProducts, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal("GUIDE 125", form.UcGuidePageTitle1.Title)
        Assert.Equal({"9002", "30 m", "0.1 km", "0.3 km", "150 m", "0.8 km", "2.1 km"}, TIHValues(form.UcTIH1))
        Assert.True(form.UcTIH1.btnReturn.Visible)

        ' Back on the material, the gases are shown again.
        Assert.Single(Answering({True}, Sub() form.UcTIH1.btnReturn.PerformClick()))
        Assert.Equal("GUIDE 139", form.UcGuidePageTitle1.Title)
        Assert.Equal("Hydroreactive powder (when spilled in water)", form.UcTIH1.rtbMaterial.Text)
        Assert.False(form.UcTIH1.btnReturn.Visible)
        CloseMainWindow(form)
    End Sub

    <Fact>
    Public Sub GuideListShowsThePickedGuide()
        Dim form As frmMain = StartMainWindow()
        ' Index 19 of lstGuidePages is Guide 130 in the sample data; the tab is selected and the
        ' list focused first, as a user picking from it would.
        form.TabControl1.SelectedTab = form.tabGuidePage
        form.lstGuidePages.Focus()
        Application.DoEvents()
        form.lstGuidePages.SelectedIndex = 19
        Assert.Equal("GUIDE 130", form.UcGuidePageTitle1.Title)
        Assert.Contains("Sample first aid text of guide 130.", form.rtbGuidePage.Text)
        CloseMainWindow(form)
    End Sub

    <Fact>
    Public Sub ZoneHeadingsShowAndHideTheFigures()
        Dim form As frmMain = StartMainWindow()
        DoubleClickCell(form.dgvTIH, 0, 0)
        ' Label8 shows picIzone and Label5 shows picZone while hiding picIzone; Label14 hides
        ' picZone. Label11 is clicked before picIzone, whose own click hides it.
        Raise(form.UcTIH1.Label8, "OnClick", EventArgs.Empty)
        Assert.True(form.picIzone.Visible)
        Raise(form.UcTIH1.Label5, "OnClick", EventArgs.Empty)
        Assert.True(form.picZone.Visible)
        Assert.False(form.picIzone.Visible)
        Raise(form.UcTIH1.Label14, "OnClick", EventArgs.Empty)
        Assert.False(form.picZone.Visible)

        Raise(form.UcTIH1.Label11, "OnClick", EventArgs.Empty)
        Raise(form.picIzone, "OnClick", EventArgs.Empty)
        Assert.False(form.picIzone.Visible)
        CloseMainWindow(form)
    End Sub

End Class
