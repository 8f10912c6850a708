Namespace libTDGData
    ''' <summary>
    ''' The data-access type every loader takes: each call runs one SQL statement on the open
    ''' database, and Close releases it.
    ''' </summary>
    Public MustInherit Class clsTDGData
        Public MustOverride Function GetDataTable(ByVal sql As String) As DataTable
        ''' <summary>
        ''' Returns the first field of the first row as text, or "error" when the query gives no
        ''' value.
        ''' </summary>
        Public MustOverride Function GetOneField(ByVal sql As String) As String
        ''' <summary>
        ''' Runs a statement that returns no rows. It returns the number of rows changed, or, when
        ''' returnValue is True, the first field that valueSQL selects afterwards.
        ''' </summary>
        Public MustOverride Function execSQLstr(ByVal sql As String, ByVal returnValue As Boolean, ByVal valueSQL As String) As String
        Public MustOverride Sub Close()
    End Class
End Namespace
