''' <summary>
''' Pairs a guide number with its title; ToString returns the title, so formatting this object as
''' text shows the title.
''' </summary>
Public Class clsGuidePageNumber
    Public GuideTitle As String
    Public GuideNumber As String
    Public Overrides Function ToString() As String
        Return Me.GuideTitle.ToString
    End Function
End Class
