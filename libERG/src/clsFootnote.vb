''' <summary>
''' Loads the footnotes for one language and keeps a separate list of the guide numbers that have at
''' least one footnote, which GetFootnote checks before it runs a lookup.
''' </summary>
Public Class clsFootnote
    Private FootnoteDataTable As DataTable
    ''' <summary>
    ''' Declared without a type, so it is typed as Object; it holds the language code.
    ''' </summary>
    Private Language
    Private FootnoteArray As New ArrayList
    Public Sub New(ByRef ERGData As libTDGData.clsTDGData, ByVal selectedLanguage As String)
        Language = selectedLanguage
        ' Only exact, case-sensitive "ENG", "FRA" or "SPA" is accepted, because ignoreCase is
        ' False; any other value throws -19011 before a query runs.
        If String.Compare(Language, "ENG", False) = 0 OrElse String.Compare(Language, "FRA", False) = 0 OrElse String.Compare(Language, "SPA", False) = 0 Then
            'Contruct a SQL string
            Dim query As String = My.Settings.FootnoteSQL.ToString
            'Return the recordset of the result of the Query
            Try
                ' A WHERE clause is appended here, so the query in settings must not already
                ' contain one.
                query &= " where language_cd='" & Language & "'"
                FootnoteDataTable = ERGData.GetDataTable(query)
                FootnoteDataTable.TableName = "footnote"
                'Instanciate and populate the footnote array
                For Each row As DataRow In Me.FootnoteDataTable.Rows
                    ' Each guide number is added once even when several rows share it; values are
                    ' stored as read from the column, with no conversion.
                    If Not Me.FootnoteArray.Contains(row.Item("guide_number_cd")) Then
                        Me.FootnoteArray.Add(row.Item("guide_number_cd"))
                    End If
                Next
            Catch ex As Exception
                Select Case Language
                    Case "ENG"
                        Throw New Exception("-19010: An error occured while retrieving the list of footnotes, " & ex.Message)
                    Case "FRA"
                        Throw New Exception("-19010: Une erreur s'est produite lors de la récupération de la liste de note de bas de page, " & ex.Message)
                    Case "SPA"
                        Throw New Exception("-19010: Se ha producido un error a la hora de buscar la lista de nota de pie de página, " & ex.Message)
                End Select
            End Try
            query = Nothing
        Else
            ' This message is only in English because no valid language is available to choose the
            ' wording.
            Throw New Exception("-19011: An error occured while retrieving the list of footnotes, an invalid language was specified")
        End If
    End Sub
    Public ReadOnly Property GetFootnoteTable() As DataTable
        Get
            Return FootnoteDataTable
        End Get
    End Property
    Public ReadOnly Property GetFootnoteArray() As ArrayList
        Get
            Return Me.FootnoteArray
        End Get
    End Property
End Class
