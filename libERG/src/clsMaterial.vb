Imports System.Data.SqlTypes

''' <summary>
''' Loads the dangerous goods for one language and adds two computed display columns. It builds one
''' shared DataView that GetMaterialInfo refilters on every call, and collects the distinct UN
''' numbers for IDCheckArray.
''' </summary>
Public Class clsMaterial

    ''' <summary>
    ''' Holds the dangerous goods for the chosen language, plus the id_number and polymerization
    ''' columns.
    ''' </summary>
    Private MaterialDataTable As DataTable
    ''' <summary>
    ''' This single view is created in the constructor, and GetMaterialInfo overwrites its RowFilter
    ''' and Sort on each call.
    ''' </summary>
    Private MaterialDataView As DataView
    Private Language As String
    ''' <summary>
    ''' Has each distinct un_number once, as a string.
    ''' </summary>
    Private IDArray As ArrayList


#Region "Class Setup"

    Public Sub New(ByRef ERGData As libTDGData.clsTDGData, ByVal selectedLanguage As String)
        Dim MaterialRow As DataRow
        Dim IDColumn As DataColumn
        Dim polymerizeColumn As DataColumn
        Dim sql As String
        Dim message As String

        'save off the language for future queries
        IDArray = New ArrayList
        ' The language is kept both for the query filter and for choosing the error text.
        Language = selectedLanguage

        'If the language selected is a valid language
        If String.Compare(Language, "ENG") = 0 OrElse _
           String.Compare(Language, "FRA") = 0 OrElse _
           String.Compare(Language, "SPA") = 0 Then

            'assign the SQL to the sql string
            sql = My.Settings.MaterialSQL.ToString

            'create new columns used for UN and Polymer
            IDColumn = New DataColumn()
            polymerizeColumn = New DataColumn()

            'Get all the information from the DB
            Try
                'create a datatable from datareader
                sql = sql + " where language_cd='" + Language + "'"
                ' The language is placed inside quotes in the SQL, and at this point it can only
                ' be one of the three checked values.
                MaterialDataTable = ERGData.GetDataTable(sql)
                MaterialDataTable.TableName = "material"

                ' Define UN ID column. using the MaterialDataTable
                ' Then add column to table.
                IDColumn.ColumnName = "id_number"
                IDColumn.DataType = System.Type.GetType("System.String")
                IDColumn.AllowDBNull = True
                ' The computed column turns a un_number of '-1' into an empty string and passes
                ' any other value through; for example 1005 stays 1005.
                IDColumn.Expression = "iif(un_number='-1','',un_number)"
                MaterialDataTable.Columns.Add(IDColumn)

                ' Define Polymerize column using the MaterialDataTable
                ' Adding the column to table.
                polymerizeColumn.ColumnName = "polymerization"
                polymerizeColumn.DataType = System.Type.GetType("System.String")
                polymerizeColumn.AllowDBNull = True
                ' This computed column gives 'P' when polymerization_ind is 1 and an empty string
                ' otherwise.
                polymerizeColumn.Expression = "iif(polymerization_ind=1,'P','')"
                MaterialDataTable.Columns.Add(polymerizeColumn)

                'create a dataview from the datatable. This is created once in the beginning.
                MaterialDataView = New DataView(MaterialDataTable)

                'create another arraylist, to be used for checking whether a supposed dangerous good is in existence or not
                For Each MaterialRow In MaterialDataTable.Rows
                    ' Several rows can share a UN number, so the check keeps each number once in
                    ' the list.
                    If Not IDArray.Contains(MaterialRow.Item("un_number").ToString) Then
                        IDArray.Add(MaterialRow.Item("un_number").ToString)
                    End If
                Next

            Catch ex As Exception
                'Throw an error to the screen
                Select Case Language
                    Case "ENG"
                        message = "An error occured while retrieving the list of dangerous goods, " + ex.Message
                        Throw New System.Exception("-15010: " + message)
                    Case "FRA"
                        message = "Une erreur s'est produite lors de la récupération de la liste des marchandises dangereuses, " + ex.Message
                        Throw New System.Exception("-15010: " + message)
                    Case "SPA"
                        message = "Se ha producido un error a la hora de buscar la lista de mercancías peligrosas, " + ex.Message
                        Throw New System.Exception("-15010: " + message)
                End Select
            End Try

            'clean up
            sql = Nothing
            IDColumn = Nothing
            polymerizeColumn = Nothing
            MaterialRow = Nothing

        Else
            ' An invalid language is reported as -15011, and this message is always in English.
            Throw New System.Exception("-15011: An error occured while retrieving the list of dangerous goods, an invalid language was specified")
        End If

    End Sub

#End Region

#Region "Class Properties"

    Public ReadOnly Property GetMaterialTable() As DataTable
        Get
            Return MaterialDataTable
        End Get
    End Property

    ''' <summary>
    ''' Returns the list itself, so a caller's changes alter the list this instance holds.
    ''' </summary>
    Public ReadOnly Property IDCheckArray() As ArrayList
        Get
            Return IDArray
        End Get
    End Property

#End Region

#Region "Class Procedures"

    '*******************************************
    'Procedure: GetMaterialInfo
    'Purpose: To get more information about a potential dangerous good
    'Input: The dangerousgood's ID, a string
    'Output: A clsDangerousGood class with all its internals filled in
    '*******************************************
    'Uses MaterialDataView, which is created once in the Sub New procedure as it
    'doesn't change once created. Eliminates the need to create a dataview for every call to this function
    Public Function GetMaterialInfo(ByVal DangerGoodID As String) As clsDangerousGood

        ' GetMaterialInfo filters the shared view to one dangerous_good_id and sorts by
        ' sort_order_num descending. It copies the result with ToTable and reads the first row,
        ' which has the highest sort_order_num. When nothing matches, Rows(0) throws, and that is
        ' rethrown as -15020.
        Dim customView As DataView
        Dim customTable As DataTable
        Dim dangerGood As New clsDangerousGood

        'Get the name and guidenumber of a dangerous good
        Try
            'Set the filter to get the correct info
            MaterialDataView.RowFilter = "dangerous_good_id='" + DangerGoodID + "'"
            ' The filter and sort stay set on the shared view after this call returns.
            MaterialDataView.Sort = "sort_order_num desc"
            customView = MaterialDataView
            customTable = customView.ToTable()

            'Set up the dangerous good details
            dangerGood.Name = customTable.Rows(0)("dangerous_good_name_txt").ToString
            dangerGood.GuideNumber = customTable.Rows(0)("guide_number_cd").ToString
            ' Polymerization is True only when polymerization_ind equals "1".
            dangerGood.Polymerization = IIf(customTable.Rows(0)("polymerization_ind") = "1", True, False)
            dangerGood.DangerID = customTable.Rows(0)("dangerous_good_id").ToString
            dangerGood.UN = customTable.Rows(0)("un_number").ToString
            ' TIH is True when tih is "0" or "2"; for example a value of "1" gives False.
            dangerGood.TIH = IIf(customTable.Rows(0)("tih") = "0" Or customTable.Rows(0)("tih") = "2", True, False)

            'Return the class
            GetMaterialInfo = dangerGood

        Catch ex As Exception
            ' Lookup failures, including no matching row, are reported as -15020.
            Select Case Language
                Case "ENG"
                    Throw New System.Exception("-15020: An error occured while retrieving information on the dangerous good, " + ex.Message)
                Case "FRA"
                    Throw New System.Exception("-15020: Une erreur s'est produite lors de la recherche de l'information sur la marchandise dangereuse, " + ex.Message)
                Case "SPA"
                    Throw New System.Exception("-15020: Se ha producido un error a la hora de buscar información sobre la peligrosa buena, " + ex.Message)
            End Select
        End Try

        'Clean up
        customTable = Nothing
        dangerGood = Nothing

    End Function

#End Region

End Class
