''' <summary>
''' Holds the material rows flagged as chemical weapons for one language as a separate table named
''' "chemical", which the shared dataset later looks up by that name.
''' </summary>
Public Class clsChemical
    Private ChemicalDataTable As DataTable
    Public Sub New(ByVal MaterialTable As DataTable, ByVal language As String)
        Dim materialView As New DataView(MaterialTable)
        Try
            ' Keeps only rows whose chemwar value is the text '3' and whose language_cd equals the
            ' given code; ToTable then copies the matches into a new table.
            materialView.RowFilter = "chemwar='3' and language_cd='" & language & "'"
            Me.ChemicalDataTable = materialView.ToTable()
            Me.ChemicalDataTable.TableName = "chemical"
        Catch ex As Exception
            ' The -10010 prefix is the same in every language and only the wording after it
            ' changes; the underlying error message is appended at the end.
            Select Case language
                Case "ENG"
                    Throw New Exception("-10010: An error occured while retrieving the chemical weapons table, " & ex.Message)
                Case "FRA"
                    Throw New Exception("-10010: Une erreur s'est produite lors de la récupération des armes chimiques tableau, " & ex.Message)
                Case "SPA"
                    Throw New Exception("-10010: Se ha producido un error a la hora de buscar las armas químicas de mesa, " & ex.Message)
            End Select
        Finally
            materialView = Nothing
        End Try
    End Sub
    Public ReadOnly Property GetChemicalTable As DataTable
        Get
            Return Me.ChemicalDataTable
        End Get
    End Property
End Class
