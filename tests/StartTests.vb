Imports WELVITIA

Public Class StartTests

    <Fact>
    Public Sub StartsWithTheSplashAndFillsTheMainWindow()
        Dim form As frmMain = StartMainWindow()

        ' The splash was shown, then hidden.
        Assert.False(Application.OpenForms.OfType(Of frmWelcome).Single.Visible)
        Assert.True(form.Visible And form.TabControl1.Visible)
        Assert.Equal(8, form.dgvBlue.RowCount)
        Assert.Equal("Mixed load, unidentified cargo", form.dgvBlue("dangerous_good_name_txt", 0).Value)
        Assert.Equal(5, form.dgvTIH.RowCount)
        Assert.Equal("Hydroreactive powder", form.dgvWater("dangerous_good_name_txt", 0).Value)
        Assert.Equal("Agent X (sample nerve agent)", form.dgvChemical("dangerous_good_name_txt", 0).Value)
        Assert.Equal("GUIDE 111", form.UcGuidePageTitle1.Title)
        Assert.Contains("Sample hazard text of guide 111.", form.rtbGuidePage.Text)
        CloseMainWindow(form)
    End Sub

End Class
