Imports System.Data.SqlTypes

''' <summary>
''' Loads the guide-page rows for one language, ordered by rownum, and exposes them unchanged
''' through GetOrangeTable.
''' </summary>
Public Class clsOrange

    Private OrangeDataTable As DataTable
    Private Language As String

#Region "Class Setup"

    Public Sub New(ByRef ERGData As libTDGData.clsTDGData, ByVal selectedLanguage As String)
        Dim sql As String
        Dim message As String

        'set up the class language
        Language = selectedLanguage

        'If the language selected is a valid language
        If String.Compare(Language, "ENG") = 0 OrElse _
           String.Compare(Language, "FRA") = 0 OrElse _
           String.Compare(Language, "SPA") = 0 Then

            'Assign the SQL to the sql string
            sql = My.Settings.OrangeSQL.ToString

            'Get all the information from the DB
            Try
                'Create a datatable from datareader
                sql = sql + " where language_cd='" + Language + "' order by rownum"
                ' Ordering by rownum keeps the page rows in that column's sequence for whoever
                ' reads the table.
                OrangeDataTable = ERGData.GetDataTable(sql)
                OrangeDataTable.TableName = "orange"

            Catch ex As Exception
                'Throw an error to the screen
                Select Case Language
                    ' A load failure is reported as -16010 in the chosen language.
                    Case "ENG"
                        message = "An error occured while retrieving the guide pages, " + ex.Message
                        Throw New System.Exception("-16010: " + message)
                    Case "FRA"
                        message = "Une erreur s'est produite lors de la récupération des pages du guide, " + ex.Message
                        Throw New System.Exception("-16010: " + message)
                    Case "SPA"
                        message = "Se ha producido un error a la hora de buscar páginas de la guía, " + ex.Message
                        Throw New System.Exception("-16010: " + message)
                End Select
            End Try

            'Clean up
            sql = Nothing

        Else
            ' An invalid language is reported as -16011, and this message is always in English.
            Throw New System.Exception("-16011: An error occured while retrieving the guide pages, an invalid language was specified")
        End If

    End Sub

#End Region

#Region "Class Properties"

    ''' <summary>
    ''' Returns the loaded table itself, not a copy.
    ''' </summary>
    Public ReadOnly Property GetOrangeTable() As DataTable
        Get
            Return OrangeDataTable
        End Get
    End Property

#End Region

End Class
