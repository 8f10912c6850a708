''' <summary>
''' Builds every loader over one shared database connection and gathers their tables into a single
''' DataSet keyed by table name; the lookup methods below then query those named tables.
''' </summary>
Public Class clsWELVITIAData
    Private WELVITIADataSet As New DataSet
    ''' <summary>
    ''' The connection wrapper is shared by every loader and by history writes and deletes; Clear
    ''' closes it.
    ''' </summary>
    Private ERGData As libTDGData.clsTDGData
    Private GuidePageData As clsGuidePageData
    Private Orange As clsOrange
    Private TIH As clsTIH
    Private Material As clsMaterial
    Private Water As clsWater
    Private Chemical As clsChemical
    Private History As clsHistory
    Private Images As clsERGImages
    Private Footnote As clsFootnote
    Private selectedLanguage As String
    ''' <summary>
    ''' Holds the guide numbers "111" through "172" as strings and is checked by checkGuide.
    ''' </summary>
    Private GuideArray As New ArrayList
    Public Sub New(ByVal connectionStr As String, ByVal language As String)
        Me.selectedLanguage = language

        Try

            'Instanciate common parts of the database
            ERGData = New clsTDGSQLCE.clsSQLCEData(connectionStr, selectedLanguage)
            ' The order matters: Water receives the Material loader and Chemical filters
            ' Material's table, so Material must be built before both.
            Me.Orange = New clsOrange(ERGData, selectedLanguage)
            Me.TIH = New clsTIH(ERGData, selectedLanguage)
            Me.Material = New clsMaterial(ERGData, selectedLanguage)
            Me.Water = New clsWater(ERGData, selectedLanguage, Me.Material)
            ' Chemical gets a filtered copy made by DataView.ToTable, so its rows are separate
            ' from the material table's rows.
            Me.Chemical = New clsChemical(Me.Material.GetMaterialTable, selectedLanguage)
            Me.History = New clsHistory(ERGData, selectedLanguage)
            Me.Images = New clsERGImages(ERGData, selectedLanguage)
            Me.Footnote = New clsFootnote(ERGData, selectedLanguage)

            'Add common datatables to the dataset
            Me.WELVITIADataSet.Tables.Add(Orange.GetOrangeTable)
            ' Later lookups find these tables by the names the loaders gave them, such as "tih",
            ' "material", "footnote", "history" and "orange".
            Me.WELVITIADataSet.Tables.Add(TIH.GetTIHTable)
            Me.WELVITIADataSet.Tables.Add(Material.GetMaterialTable)
            Me.WELVITIADataSet.Tables.Add(Water.GetWaterTable)
            Me.WELVITIADataSet.Tables.Add(Chemical.GetChemicalTable)
            Me.WELVITIADataSet.Tables.Add(History.GetHistoryTable)
            Me.WELVITIADataSet.Tables.Add(Images.GetImagesTable)
            Me.WELVITIADataSet.Tables.Add(Footnote.GetFootnoteTable)

            'Instanciate the guide pages
            Me.GuidePageData = New clsGuidePageData(WELVITIADataSet.Tables.Item("orange"), selectedLanguage)

            'Instanciate the Guide Array Property
            For aGuide As Integer = 111 To 172
                ' The numbers are stored as strings so that checkGuide's Contains compares one
                ' string with another; an integer entry would never equal a string argument.
                Me.GuideArray.Add(aGuide.ToString)
            Next
        Catch ex As Exception
            Select Case selectedLanguage
                Case "ENG"
                    Throw New Exception("-11010: An error occured while initializing a WELVITIAData class, " & ex.Message)
                Case "FRA"
                    Throw New Exception("-11010: Une erreur s'est produite lors de l'initialisation d'une WELVITIAData classe, " & ex.Message)
                Case "SPA"
                    Throw New Exception("-11010: Se ha producido un error mientras se inicializa un WELVITIAData clase, " & ex.Message)
                Case Else
                    Throw New Exception("-11010: An error occured while initializing a WELVITIAData class, " & ex.Message)
            End Select
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Drops every loader and the dataset and closes the connection; after this the object can no
    ''' longer be used, because later calls would reach fields set to Nothing.
    ''' </summary>
    Public Sub Clear()
        GuidePageData = Nothing
        selectedLanguage = Nothing
        Orange = Nothing
        TIH = Nothing
        Material = Nothing
        Water = Nothing
        Chemical = Nothing
        History = Nothing
        Images = Nothing
        Footnote = Nothing
        GuideArray = Nothing
        WELVITIADataSet = Nothing
        ERGData.Close()
        ERGData = Nothing
    End Sub
    Public ReadOnly Property GetDataSet As DataSet
        Get
            Return Me.WELVITIADataSet
        End Get
    End Property
    ''' <summary>
    ''' Checks for an exact entry in Material's ID list; the ID is not trimmed and case is not
    ''' changed.
    ''' </summary>
    Public Function CheckID(ByVal IDNumber As String) As Boolean
        Dim IDArray As ArrayList = Material.IDCheckArray
        If IDArray.Contains(IDNumber) Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Function CheckName(ByVal MaterialName As String) As Boolean
        Dim tempMaterialTable As DataTable = Me.Material.GetMaterialTable
        Try
            ' Matches any name that contains the text, using LIKE '%text%'. Asterisks are dropped,
            ' as the grid's filter drops them, single quotes are doubled so that an apostrophe in
            ' the name stays inside the filter literal, and [, ] and % are put in brackets so that
            ' they match themselves.
            Dim result() As DataRow = tempMaterialTable.Select("dangerous_good_name_txt like '%" & Text.RegularExpressions.Regex.Replace(Replace(Replace(MaterialName, "*", ""), "'", "''"), "[\[\]%]", "[$0]") & "%'")

            If result.Length > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw New Exception("-11011: An error occured while initializing a WELVITIAData class, " & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Returns true only for the exact strings "111" to "172"; a value such as "0111" or " 111"
    ''' returns false.
    ''' </summary>
    Public Function checkGuide(ByVal GuideNumber As String) As Boolean
        If Me.GuideArray.Contains(GuideNumber) Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Function GetGuidePage(ByVal GuideNumber As String) As clsGuidePage
        ' Hands off to the page builder made over the "orange" table, using the language chosen at
        ' construction.
        Return GuidePageData.GetGuidePage(GuideNumber, selectedLanguage)
    End Function
    ''' <summary>
    ''' Selects one "tih" row by material ID and circumstance code, then copies its six metric and
    ''' six imperial distances into a clsTIHInfo.
    ''' </summary>
    Public Function GetTIHInfo(ByVal dangerousGood As clsDangerousGood) As clsTIHInfo
        Dim returnInfo As New clsTIHInfo
        Dim tihDataRow As DataRow
        Try
            ' The checks run in order and each later match replaces the row, so Weapon (code 3)
            ' takes precedence over Spilled (code 1), which takes precedence over Water (code 2)
            ' and plain TIH (code 0). For example, with TIH, Water and Spilled set: this test
            ' fails because of Water, the next one picks code 1, and the water test is skipped, so
            ' code 1 is used.
            If dangerousGood.TIH And Not (dangerousGood.Water Or dangerousGood.Weapon) Then
                ' DangerID goes into the filter without quotes, so it must be numeric text. If no
                ' row matches, indexing (0) throws, and the error is rethrown as -11030.
                tihDataRow = Me.WELVITIADataSet.Tables("tih").Select("dangerous_good_id=" & dangerousGood.DangerID & " and circumstance_type_cd=0")(0)
            End If
            If dangerousGood.Spilled Then
                tihDataRow = Me.WELVITIADataSet.Tables("tih").Select("dangerous_good_id=" & dangerousGood.DangerID & " and circumstance_type_cd=1")(0)
            End If
            If Not dangerousGood.Spilled And dangerousGood.Water Then
                tihDataRow = Me.WELVITIADataSet.Tables("tih").Select("dangerous_good_id=" & dangerousGood.DangerID & " and circumstance_type_cd=2")(0)
            End If
            If dangerousGood.Weapon Then
                tihDataRow = Me.WELVITIADataSet.Tables("tih").Select("dangerous_good_id=" & dangerousGood.DangerID & " and circumstance_type_cd=3")(0)
            End If
            With returnInfo
                .Circumstance = tihDataRow.Item("circumstance_type_txt").ToString
                .SmallIsolateM = tihDataRow.Item("simetric").ToString
                .SmallDayProtectM = tihDataRow.Item("spdmetric").ToString
                .SmallNightProtectM = tihDataRow.Item("spnmetric").ToString
                .LargeIsolateM = tihDataRow.Item("limetric").ToString
                .LargeDayProtectM = tihDataRow.Item("lpdmetric").ToString
                .LargeNightProtectM = tihDataRow.Item("lpnmetric").ToString
                .SmallIsolateI = tihDataRow.Item("siimperial").ToString
                .SmallDayProtectI = tihDataRow.Item("spdimperial").ToString
                .SmallNightProtectI = tihDataRow.Item("spnimperial").ToString
                .LargeIsolateI = tihDataRow.Item("liimperial").ToString
                .LargeDayProtectI = tihDataRow.Item("lpdimperial").ToString
                .LargeNightProtectI = tihDataRow.Item("lpnimperial").ToString
            End With
        Catch ex As Exception
            Select Case Me.selectedLanguage
                Case "ENG"
                    Throw New Exception("-11030: An error occured while retrieving TIH info, " & ex.Message)
                Case "FRA"
                    Throw New Exception("-11030: Une erreur s'est produite lors de la récupération des infos TIH, " & ex.Message)
                Case "SPA"
                    Throw New Exception("-11030: Se ha producido un error a la hora de buscar información TIH, " & ex.Message)
            End Select
        End Try
        tihDataRow = Nothing
        Return returnInfo
    End Function
    Public Function writeHistory(ByVal dangerousGood As clsDangerousGood) As Integer
        Me.History.Write(Me.ERGData, dangerousGood)
    End Function
    ''' <summary>
    ''' Removes the "history" table and loads it again, so the dataset matches history rows written
    ''' to or deleted from the database since it was loaded.
    ''' </summary>
    Public Sub refreshHistory()
        Me.WELVITIADataSet.Tables.Remove("history")
        Me.History = Nothing
        Me.History = New clsHistory(ERGData, selectedLanguage)
        Me.WELVITIADataSet.Tables.Add(Me.History.GetHistoryTable)
    End Sub
    Public ReadOnly Property GasArray As Collection
        Get
            Return Me.Water.GasArray
        End Get
    End Property
    Public Function CheckHistory(ByVal dangerousGood As clsDangerousGood) As Boolean
        If Me.History.CheckHistory(dangerousGood) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' A material named "ERGAllHistory" clears every history entry instead of one.
    ''' </summary>
    Public Sub deleteHistory(ByVal dangerousGood As clsDangerousGood)
        If dangerousGood.Name.ToString = "ERGAllHistory" Then
            Me.History.DeleteAll(Me.ERGData)
        Else
            Me.History.Delete(Me.ERGData, dangerousGood)
        End If
    End Sub
    Public Function GetName(ByVal dangerousGood As clsDangerousGood) As String
        ' Takes the first material row with this ID; indexing (0) throws when none matches.
        Dim materialDataRow As DataRow = Me.WELVITIADataSet.Tables("material").Select("dangerous_good_id=" & dangerousGood.DangerID)(0)
        Return materialDataRow.Item("dangerous_good_name_txt").ToString
    End Function
    Public Function GetFootnote(ByVal guideNum As String) As String
        Dim footnoteArray As ArrayList = Footnote.GetFootnoteArray
        ' Guides that have no footnote return an empty string, so Select is only run for guides
        ' known to have a row.
        If footnoteArray.Contains(guideNum) Then
            ' Only the first footnote row for the guide is returned.
            Dim footnoteRow As DataRow = WELVITIADataSet.Tables("footnote").Select("guide_number_cd=" & guideNum)(0)
            Return footnoteRow.Item("footnote_txt").ToString
        Else
            Return ""
        End If
    End Function
End Class
