Imports System.IO

''' <summary>
''' The "How to use" window: shows the user's guide of the language set before Show.
''' </summary>
Public Class frmUseERG

    Public Language As String = "ENG"

    Private Sub frmUseERG_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim folder As String = "english"

        Select Case Language
            Case "ENG"
                Me.Text = "How to use ERGO 2008"
            Case "FRA"
                Me.Text = "Comment utiliser ERGO 2008"
                folder = "francais"
            Case "SPA"
                Me.Text = "Cómo usar ERGO 2008"
                folder = "espanol"
        End Select
        rtbUserGuide.LoadFile(Path.Combine(Path.Combine(Application.StartupPath, folder), "user.rtf"))
    End Sub

End Class
