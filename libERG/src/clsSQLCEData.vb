' Implements the abstract data-access type on SQL Server Compact by holding one connection that
' the constructor opens and every query reuses until Close. Callers build it, run GetDataTable,
' GetOneField or execSQLstr, then call Close.
Imports System.Data.SqlServerCe

Namespace clsTDGSQLCE
    ''' <summary>
    ''' SQL Server Compact implementation of clsTDGData: opens the database that the connection
    ''' string names and keeps it open until Close.
    ''' </summary>
    Public Class clsSQLCEData
        Inherits libTDGData.clsTDGData

        Private ERGConnection As SqlCeConnection

        Public Sub New(ByVal connectionString As String, ByVal selectedLanguage As String)
            Try
                ERGConnection = New SqlCeConnection(connectionString)
                ERGConnection.Open()
            Catch ex As Exception
                ' Only the message text of the original failure survives, prefixed with a fixed
                ' code; any language other than FRA or SPA, including Nothing, gets English.
                Select Case selectedLanguage
                    Case "FRA"
                        Throw New Exception("-18010: Une erreur s'est produite lors de l'ouverture de la base de données, " & ex.Message)
                    Case "SPA"
                        Throw New Exception("-18010: Se ha producido un error al abrir la base de datos, " & ex.Message)
                    Case Else
                        Throw New Exception("-18010: An error occured while opening the database, " & ex.Message)
                End Select
            End Try
        End Sub

        Public Overrides Function GetDataTable(ByVal sql As String) As DataTable
            Dim returnTable As New DataTable
            Dim adapter As New SqlCeDataAdapter(sql, ERGConnection)
            adapter.Fill(returnTable)
            Return returnTable
        End Function

        Public Overrides Function GetOneField(ByVal sql As String) As String
            Dim field As Object = New SqlCeCommand(sql, ERGConnection).ExecuteScalar()
            ' ExecuteScalar gives Nothing when no row comes back and DBNull when the first field
            ' is null; both map to the text "error", which a stored value "error" would match too.
            If field Is Nothing OrElse field Is DBNull.Value Then
                Return "error"
            End If
            Return field.ToString
        End Function

        Public Overrides Function execSQLstr(ByVal sql As String, ByVal returnValue As Boolean, ByVal valueSQL As String) As String
            Dim rowsChanged As Integer = New SqlCeCommand(sql, ERGConnection).ExecuteNonQuery()
            ' When returnValue is True, the row count is discarded and valueSQL runs afterwards on
            ' the same open connection.
            If returnValue Then
                Return GetOneField(valueSQL)
            End If
            Return rowsChanged.ToString
        End Function

        Public Overrides Sub Close()
            ERGConnection.Close()
        End Sub
    End Class
End Namespace
