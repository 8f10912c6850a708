Imports System.Data.SqlTypes
Imports System.IO

''' <summary>
''' Loads the history table once, newest first, and keeps a string list of its dangerous_good_id
''' values for CheckHistory. Write, Delete and DeleteAll change only the database, so the loaded
''' table and list stay as they were until a new instance is built. The language stored here picks
''' the error text in every method.
''' </summary>
Public Class clsHistory

    ''' <summary>
    ''' Holds the snapshot taken in the constructor, ordered by history_id descending, and
    ''' GetHistoryTable hands this same table out.
    ''' </summary>
    Private HistoryDataTable As DataTable
    ''' <summary>
    ''' Has one entry per history row, kept as a string and in the same newest-first order, with
    ''' duplicates kept.
    ''' </summary>
    Private HistoryArray As ArrayList
    ''' <summary>
    ''' After a successful construction this is exactly ENG, FRA or SPA, and each error path selects
    ''' its message text by it.
    ''' </summary>
    Private Language As String

#Region "Class Setup"

    Public Sub New(ByRef ERGData As libTDGData.clsTDGData, ByVal selectedLanguage As String)
        Dim HistoryRow As DataRow
        Dim sql As String
        Dim message As String

        'If the language selected is a valid language
        Language = selectedLanguage
        ' String.Compare here is case-sensitive, so a value such as eng goes to the
        ' invalid-language branch.
        If String.Compare(Language, "ENG") = 0 OrElse _
           String.Compare(Language, "FRA") = 0 OrElse _
           String.Compare(Language, "SPA") = 0 Then

            'Assign the SQL to the sql string
            sql = My.Settings.HistorySQL.ToString

            'Get all the information from the DB
            Try
                'Create a new arraylist that will contain the ID's of past historical searches
                HistoryArray = New ArrayList

                'Create a datatable from datareader
                'Add order by, as this will make sure in the database the highest order num is always on top
                sql = sql + " order by history_id desc"

                'Get the datatable
                HistoryDataTable = ERGData.GetDataTable(sql)
                ' Names the table history, which is the name callers see on the table
                ' GetHistoryTable returns.
                HistoryDataTable.TableName = "history"

                'Fill in the arraylist with all the history
                For Each HistoryRow In HistoryDataTable.Rows
                    ' The value is stored through ToString, so CheckHistory matches only an equal
                    ' string; a database value 42 is stored as "42".
                    HistoryArray.Add(HistoryRow.Item("dangerous_good_id").ToString)
                Next

            Catch ex As Exception
                'Throw an error to the screen
                Select Case Language
                    ' All three languages raise the same code -14010 and differ only in text, with
                    ' the inner exception's message appended.
                    Case "ENG"
                        message = "An error occured while retrieving the history, " + ex.Message
                        Throw New System.Exception("-14010: " + message)
                    Case "FRA"
                        message = "Une erreur s'est produite lors de la récupération de l'histoire, " + ex.Message
                        Throw New System.Exception("-14010: " + message)
                    Case "SPA"
                        message = "Se ha producido un error a la hora de buscar la historia, " + ex.Message
                        Throw New System.Exception("-14010: " + message)
                End Select
            End Try

            'Clean up
            sql = Nothing
            HistoryRow = Nothing

        Else
            ' An unsupported language is reported as -14011 instead of loading anything; as it
            ' matches none of the three codes, the message is in English.
            Select Case Language
                Case "ENG"
                    message = "An error occured while retrieving the history, an invalid language was specified"
                    Throw New System.Exception("-14011: " + message)
                Case "FRA"
                    message = "Une erreur s'est produite lors de la récupération de l'histoire, une langue non valide a été spécifiée"
                    Throw New System.Exception("-14011: " + message)
                Case "SPA"
                    message = "Se ha producido un error a la hora de buscar la historia, un idioma no válido se especificó"
                    Throw New System.Exception("-14011: " + message)
                Case Else
                    Throw New System.Exception("-14011: An error occured while retrieving the history, an invalid language was specified")
            End Select

        End If

    End Sub

#End Region

#Region "Class Properties"

    ''' <summary>
    ''' Returns the same DataTable the constructor loaded, not a copy, so a caller's changes show up
    ''' here too.
    ''' </summary>
    Public ReadOnly Property GetHistoryTable() As DataTable
        Get
            Return HistoryDataTable
        End Get
    End Property

#End Region

#Region "Class Procedures"

    '*******************************************
    'Procedure: Write
    'Purpose: To add a History object to a .ERGD file
    'Input: A handle to the .ERGD file, a clsDangerousGood object
    'Output: The ID of the newly added history object, an integer
    '*******************************************
    Public Function Write(ByRef ERGData As clsTDGSQLCE.clsSQLCEData, _
                          ByVal dangerousGood As clsDangerousGood) As Integer

        ' Write picks the next history_id as the current maximum plus one and builds one literal
        ' insert statement. It returns the result of execSQLstr converted to an integer.
        Dim sql As String
        Dim message As String
        ' This holds the maximum id text first, then the new id, and finally whatever execSQLstr
        ' returns.
        Dim currentID As String = ""
        Dim dangerName As String = ""

        'Set up default sql
        sql = "insert into history (" + _
                                     "history_id," + _
                                     "material_id," + _
                                     "GUIDE_NUMBER_CD," + _
                                     "DANGEROUS_GOOD_ID," + _
                                     "water," + _
                                     "spilled," + _
                                     "toxic," + _
                                     "chemical," + _
                                     "poly," + _
                                     "dangerous_good_name_txt" + _
                                     ") values ("

        'Get the largest value history_id so far, so that we can increment it by 1
        Dim maxSQL As String = "select max(history_id) from history"

        Try
            'Grab the current max, if exists
            currentID = ERGData.GetOneField(maxSQL)

            'If the current ID is error, make this the very first view, if not already exists,
            If currentID <> "error" Then
                ' Val reads the numeric text and Str formats the sum with a leading space for
                ' positive numbers; for example a maximum of 7 becomes " 8", and the space sits
                ' harmlessly in the values list.
                currentID = Str((Val(currentID) + 1))
            Else
                'If the db is empty there are no histories yet
                currentID = "1"
            End If

            'Escape apostrophes in the name
            dangerName = dangerousGood.Name
            ' Doubling each apostrophe keeps the quoted SQL literal intact; for example O'Brien
            ' becomes O''Brien. Only the name is quoted, while UN, GuideNumber and DangerID go in
            ' unquoted as numeric literals.
            dangerName = dangerName.Replace("'", "''")

            ' The five flags are stored as 'Y' or 'N' in this order: Water to water, Spilled to
            ' spilled, TIH to toxic, Weapon to chemical and Polymerization to poly.
            sql = sql + currentID + "," + _
            dangerousGood.UN + "," + _
            dangerousGood.GuideNumber + "," + _
            dangerousGood.DangerID + ",'" + _
            IIf(dangerousGood.Water = True, "Y", "N") + "','" + _
            IIf(dangerousGood.Spilled = True, "Y", "N") + "','" + _
            IIf(dangerousGood.TIH = True, "Y", "N") + "','" + _
            IIf(dangerousGood.Weapon = True, "Y", "N") + "','" + _
            IIf(dangerousGood.Polymerization = True, "Y", "N") + "','" + _
             dangerName + "')"

            ' The return value of execSQLstr replaces the computed id, and that value is what CInt
            ' converts at the end.
            currentID = ERGData.execSQLstr(sql, False, "")

        Catch ex As Exception
            'If the insert failed, just throw an invalid number back
            currentID = -9999

            ' An insert failure surfaces as -14020 in the chosen language.
            Select Case Language
                Case "ENG"
                    message = "An error occured while writing the history, " + ex.Message
                    Throw New System.Exception("-14020: " + message)
                Case "FRA"
                    message = "Une erreur s'est produite lors de l'écriture de l'histoire, " + ex.Message
                    Throw New System.Exception("-14020: " + message)
                Case "SPA"
                    message = "Se ha producido un error al escribir la historia, " + ex.Message
                    Throw New System.Exception("-14020: " + message)
            End Select
        End Try

        'Clean up
        sql = Nothing
        maxSQL = Nothing
        dangerName = Nothing

        ' CInt runs outside the Try, so a non-numeric result here raises a cast error without the
        ' -14020 code.
        Return CInt(currentID)

    End Function

    '*******************************************
    'Procedure: Delete
    'Purpose: To delete a History object from a .ERGD file
    'Input: A handle to the .ERGD file, a clsDangerousGood object
    'Output: None
    '*******************************************
    Public Sub Delete(ByRef ERGData As clsTDGSQLCE.clsSQLCEData, _
                      ByVal dangerousGood As clsDangerousGood)

        ' Delete appends a filter on both dangerous_good_id and the escaped name, so every history
        ' row matching that pair is removed.
        Dim sql As String

        'Set up the default sql
        sql = My.Settings.HistoryDelSQL.ToString

        'Add the history details to sql
        Try
            ' DangerID is inserted unquoted as a number, and only the name is quoted with its
            ' apostrophes doubled.
            sql = sql + " where dangerous_good_id =" + dangerousGood.DangerID.ToString + " and dangerous_good_name_txt='" + _
                  dangerousGood.Name.ToString.Replace("'", "''") + "'"
            ERGData.execSQLstr(sql, False, "")

        Catch ex As Exception
            ' Delete failures use code -14030.
            Select Case Language
                Case "ENG"
                    Throw New System.Exception("-14030: An error occured while deleting the history, " + ex.Message)
                Case "FRA"
                    Throw New System.Exception("-14030: Une erreur s'est produite lors de la suppression de l'histoire, " + ex.Message)
                Case "SPA"
                    Throw New System.Exception("-14030: Se ha producido un error al eliminar la historia, " + ex.Message)
            End Select
        End Try

    End Sub

    '*******************************************
    'Procedure: DeleteAll
    'Purpose: To delete all History objects from a .ERGD file
    'Input: A handle to the .ERGD file
    'Output: None
    '*******************************************
    Public Sub DeleteAll(ByRef ERGdata As clsTDGSQLCE.clsSQLCEData)

        ' DeleteAll runs the same HistoryDelSQL statement as Delete but adds no where clause, so
        ' it affects every row that statement covers.
        Dim sql As String

        'Set up the default sql
        sql = My.Settings.HistoryDelSQL.ToString

        'Add the history details to sql
        Try
            ERGdata.execSQLstr(sql, False, "")

        Catch ex As Exception

            ' DeleteAll failures use code -14040, with the same texts as Delete.
            Select Case Language
                Case "ENG"
                    Throw New System.Exception("-14040: An error occured while deleting the history, " + ex.Message)
                Case "FRA"
                    Throw New System.Exception("-14040: Une erreur s'est produite lors de la suppression de l'histoire, " + ex.Message)
                Case "SPA"
                    Throw New System.Exception("-14040: Se ha producido un error al eliminar la historia, " + ex.Message)
            End Select

        End Try

    End Sub

    '*******************************************
    'Procedure: CheckHistory
    'Purpose: To determine if a History object is in the loaded history
    'Input: A clsDangerousGood object
    'Output: Boolean, True or False
    '*******************************************
    Public Function CheckHistory(ByVal dangerousGood As clsDangerousGood) As Boolean

        ' Contains compares by equality against the strings loaded at construction, so entries
        ' written later by Write are not found here.
        Return HistoryArray.Contains(dangerousGood.DangerID)

    End Function

#End Region

End Class
