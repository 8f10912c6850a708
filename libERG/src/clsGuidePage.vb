''' <summary>
''' One guide page: a subtitle followed by its sentences.
''' </summary>
Public Class clsGuidePage
    Public subTitle As String = ""
    Public Material As clsDangerousGood
    ''' <summary>
    ''' Holds clsGuideSentence objects in the order of the source rows.
    ''' </summary>
    Public GuideSentences As New ArrayList
End Class
