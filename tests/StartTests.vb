' These tests check the state StartMainWindow returns: the splash is gone, the grids are filled
' from the sample data, and the first guide page is shown. They also check that the TIH grid
' paints text inside <b> tags in bold, measured by counting the dark pixels the cell painting
' leaves.
Imports WELVITIA

Public Class StartTests

    <Fact>
    Public Sub StartsWithTheSplashAndFillsTheMainWindow()
        Dim form As frmMain = StartMainWindow()

        ' The splash was closed.
        Assert.Empty(Application.OpenForms.OfType(Of frmWelcome))
        Assert.True(form.Visible And form.TabControl1.Visible)
        Assert.Equal(8, form.dgvBlue.RowCount)
        ' In the default order "Mixed load" comes first, while ordering by name puts Agent X
        ' first.
        Assert.Equal("Mixed load, unidentified cargo", form.dgvBlue("dangerous_good_name_txt", 0).Value)
        Assert.Equal(5, form.dgvTIH.RowCount)
        Assert.Equal("Hydroreactive powder", form.dgvWater("dangerous_good_name_txt", 0).Value)
        Assert.Equal("Agent X (sample nerve agent)", form.dgvChemical("dangerous_good_name_txt", 0).Value)
        Assert.Equal("GUIDE 111", form.UcGuidePageTitle1.Title)
        Assert.Contains("Sample hazard text of guide 111.", form.rtbGuidePage.Text)
        CloseMainWindow(form)
    End Sub

    <Fact>
    Public Sub TIIPADListDrawsTheCircumstanceInBold()
        Dim form As frmMain = StartMainWindow()
        Dim column As Integer = form.dgvTIH.Columns("NameCircumstance").Index
        ' Paints one NameCircumstance cell into a 300 by 40 bitmap through the grid's
        ' OnCellPainting handler and counts the pixels darker than half brightness. Bold strokes
        ' are wider, so more bold letters leave more ink.
        Dim ink = Function(value As String) As Integer
                      Using picture As New Bitmap(300, 40), graphics As Graphics = Graphics.FromImage(picture)
                          Dim bounds As New Rectangle(0, 0, 300, 40)
                          Raise(form.dgvTIH, "OnCellPainting", New DataGridViewCellPaintingEventArgs(form.dgvTIH, graphics, bounds, bounds, 0, column, DataGridViewElementStates.None, value, value, "",
                                form.dgvTIH.Rows(0).Cells(column).InheritedStyle, New DataGridViewAdvancedBorderStyle, DataGridViewPaintParts.All))
                          Return Enumerable.Range(0, 300 * 40).Count(Function(i) picture.GetPixel(i Mod 300, i \ 300).GetBrightness < 0.5)
                      End Using
                  End Function
        ' Bold begins at the tagged letter, also when it is the first.
        Dim plain As Integer = ink("WW"), half As Integer = ink("W<b>W</b>"), bold As Integer = ink("<b>WW</b>")
        ' "W<b>W</b>" bolds one of the two letters and "<b>WW</b>" bolds both, starting with the
        ' first letter, so the ink must rise from plain to half to bold.
        Assert.True(plain < half And half < bold)
        CloseMainWindow(form)
    End Sub

End Class
