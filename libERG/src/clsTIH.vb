Imports System.Data.SqlTypes

''' <summary>
''' Loads the TIH rows for one language and adds three computed string columns for display: the name
''' with its circumstance, and the small and large imperial distances with their units.
''' </summary>
Public Class clsTIH

    Private TIHDataTable As DataTable
    Private Language As String

#Region "Class Setup"

    Public Sub New(ByRef ERGData As libTDGData.clsTDGData, ByVal selectedLanguage As String)
        Dim TIHColumnName As DataColumn
        Dim SmallIsoColumnNameU As DataColumn
        Dim LargeIsoColumnNameU As DataColumn
        Dim sql As String
        Dim message As String

        'If the language selected is a valid language
        Language = selectedLanguage

        If String.Compare(Language, "ENG") = 0 OrElse _
           String.Compare(Language, "FRA") = 0 OrElse _
           String.Compare(Language, "SPA") = 0 Then

            'Assign the SQL to the sql string
            sql = My.Settings.TIHSQL.ToString

            TIHColumnName = New DataColumn
            SmallIsoColumnNameU = New DataColumn
            LargeIsoColumnNameU = New DataColumn

            'The name is shown together with its circumstance.
            'Get all the information from the DB
            Try
                'create a datatable from datareader
                sql = sql + " where language_cd='" + Language + "'"
                ' Rows are limited to the chosen language, which at this point is one of the three
                ' checked values.
                TIHDataTable = ERGData.GetDataTable(sql)
                TIHDataTable.TableName = "tih"

                '' Define Name with circumstance column. using the TIHDataTable
                '' Then add column to table.
                TIHColumnName.DataType = GetType(System.String)
                ' When circumstance_type_cd is above 0, the circumstance text is appended in
                ' parentheses inside b tags; for example name X with circumstance Y gives X
                ' <b>(Y)</b>, and a code of 0 gives just X.
                TIHColumnName.Expression = "iif(circumstance_type_cd>0, dangerous_good_name_txt + ' <b>(' + circumstance_type_txt +')</b>',dangerous_good_name_txt)"
                TIHColumnName.ColumnName = "NameCircumstance"
                TIHDataTable.Columns.Add(TIHColumnName)

                '' Define SIIMPERIALU column using the TIHDataTable
                '' Adding the column to table.
                SmallIsoColumnNameU.DataType = GetType(System.String)
                ' A unit of feet is shortened to ft, and any other unit is appended as it is after
                ' a space; for example 100 with feet gives 100 ft.
                SmallIsoColumnNameU.Expression = "iif(siimperialunit='feet',siimperial + ' ft',siimperial + ' ' + siimperialunit)"
                SmallIsoColumnNameU.ColumnName = "siimperialu"
                TIHDataTable.Columns.Add(SmallIsoColumnNameU)

                '' Define LIIMPERIALU column using the TIHDataTable
                '' Adding the column to table.
                LargeIsoColumnNameU.DataType = GetType(System.String)
                ' Follows the same rule as SIIMPERIALU, but uses the liimperial and liimperialunit
                ' columns.
                LargeIsoColumnNameU.Expression = "iif(liimperialunit='feet',liimperial + ' ft', liimperial + ' ' + liimperialunit)"
                LargeIsoColumnNameU.ColumnName = "liimperialu"
                TIHDataTable.Columns.Add(LargeIsoColumnNameU)

            Catch ex As Exception
                'Throw an error to the screen
                Select Case Language
                    ' A load failure is reported as -17010 in the chosen language.
                    Case "ENG"
                        message = "An error occured while retrieving the TIH table, " + ex.Message
                        Throw New System.Exception("-17010: " + message)
                    Case "FRA"
                        message = "Une erreur s'est produite lors de la récupération de la table de TIH, " + ex.Message
                        Throw New System.Exception("-17010: " + message)
                    Case "SPA"
                        message = "Se ha producido un error a la hora de buscar la mesa HIT, " + ex.Message
                        Throw New System.Exception("-17010: " + message)
                End Select
            End Try

            'clean up
            sql = Nothing
            TIHColumnName = Nothing

        Else
            ' An invalid language is reported as -17011, and this message is always in English.
            Throw New System.Exception("-17011: An error occured while retrieving the TIH table, an invalid language was entered")
        End If

    End Sub

#End Region

#Region "Class Properties"

    ''' <summary>
    ''' Returns the loaded table, including the three computed columns.
    ''' </summary>
    Public ReadOnly Property GetTIHTable() As DataTable
        Get
            Return TIHDataTable
        End Get
    End Property

#End Region

End Class
