''' <summary>
''' One line of guide text with its category, group, formatting flags and footnote code, each copied
''' from one row of the orange table.
''' </summary>
Public Class clsGuideSentence
    Public Category As String
    Public SubCategory As String
    Public GroupText As String
    Public Sentence As String
    Public Bullet As Boolean
    Public Bold As Boolean
    Public Footnote As String
End Class
