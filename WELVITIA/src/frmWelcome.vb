''' <summary>
''' The splash shown while the main window loads; frmMain.IncrementProgress moves tspbWelcome from 0
''' to 100.
''' </summary>
Public Class frmWelcome

    Public Sub New(ByVal language As String)
        InitializeComponent()
        Select Case language
            Case "ENG"
                lblLoading.Text = "Loading, please wait..."
            Case "FRA"
                lblLoading.Text = "Chargement en cours, veuillez patienter..."
            Case "SPA"
                lblLoading.Text = "Cargando, espere por favor..."
        End Select
    End Sub

End Class
