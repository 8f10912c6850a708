''' <summary>
''' Pairs a dangerous good with a list name, both initialised so neither starts as Nothing.
''' </summary>
Public Class clsSwitchLanguage

    Public DangerousGood As clsDangerousGood

    Public SelectedList As String

    Public Sub New()

        DangerousGood = New clsDangerousGood

        SelectedList = ""

    End Sub

End Class
