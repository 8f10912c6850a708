' Exercises the data library directly through clsWELVITIAData and the individual loaders. xUnit
' makes a new instance for each test, so the constructor gives each test its own temporary copy of
' ERG2008.sdf and Dispose deletes it; history writes and deletes never reach the built file. Tests
' in the assembly run one at a time. The row counts, IDs and names asserted come from the sample
' data file, and most tests end by calling Clear on the object they built.
Imports libERG

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The data library's jobs, through clsWELVITIAData over a copy of the built data file.
''' </summary>
Public Class LibraryTests
    Implements IDisposable

    ''' <summary>
    ''' GetTempFileName creates an empty file at once, which the constructor then overwrites with
    ''' the data file; the connection string names that copy.
    ''' </summary>
    Private ReadOnly dataFile As String = Path.GetTempFileName()
    Private ReadOnly connection As String = "Data Source=" & dataFile

    Public Sub New()
        ' Overwrite must be True because the temporary file already exists.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ERG2008.sdf"), dataFile, True)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(dataFile)
    End Sub

    ''' <summary>
    ''' Builds a good from the loaded material table by ID with only DangerID, UN, guide and name
    ''' set; TIH, Water, Weapon and Spilled keep their defaults until a test sets them. Indexing (0)
    ''' throws if no row has this ID.
    ''' </summary>
    Private Function Material(ByVal data As clsWELVITIAData, ByVal id As Integer) As clsDangerousGood
        Dim row As DataRow = data.GetDataSet.Tables("material").Select("dangerous_good_id=" & id)(0)
        Dim dangerousGood As New clsDangerousGood
        dangerousGood.DangerID = id.ToString
        dangerousGood.UN = row("un_number").ToString
        dangerousGood.GuideNumber = row("guide_number_cd").ToString
        dangerousGood.Name = row("dangerous_good_name_txt").ToString
        Return dangerousGood
    End Function

    <Fact>
    Public Sub LoadsEveryTableInEachLanguage()
        For Each language As String In {"ENG", "FRA", "SPA"}
            Dim data As New clsWELVITIAData(connection, language)
            Dim tables As DataTableCollection = data.GetDataSet.Tables
            Assert.Equal(8, tables("material").Rows.Count)
            ' No material row of another language is loaded, so the same counts hold in all three
            ' languages.
            Assert.Equal(0, tables("material").Select("language_cd<>'" & language & "'").Length)
            Assert.Equal(5, tables("tih").Rows.Count)
            Assert.Equal(62 * 2 + 6, tables("orange").Rows.Count)
            Assert.Equal(1, tables("footnote").Rows.Count)
            Assert.Equal(0, tables("history").Rows.Count)
            ' Rows of type image count in every language, while the others count only in the
            ' selected one.
            Assert.Equal(8 + 5, tables("images").Select("image_type_cd='image' or language_cd='" & language & "'").Length)
            Assert.Equal("9005", tables("chemical").Rows.Cast(Of DataRow).Single()("un_number").ToString)
            ' The exact column order matters to readers of the water table; clsWater reads
            ' gasDGID_1 to gasDGID_3 by name.
            Assert.Equal("un_number,dangerous_good_id,guide_number_cd,polymerization_ind,dangerous_good_name_txt," &
                         "gas_1,gasDGID_1,gasDGUN_1,gasGuide_1,gas_2,gasDGID_2,gasDGUN_2,gasGuide_2,gas_3,gasDGID_3,gasDGUN_3,gasGuide_3",
                         String.Join(",", tables("water").Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))
            ' An unused gas column holds DBNull, which clsWater skips when it adds gases.
            Assert.Equal(DBNull.Value, tables("water").Rows(0)("gas_3"))
            data.Clear()
        Next
    End Sub

    <Fact>
    Public Sub ChecksIDNameAndGuide()
        Dim data As New clsWELVITIAData(connection, "FRA")
        ' CheckID accepts -1 as well as a known ID. CheckName matches the French name, apostrophes
        ' included, and rejects the English one. checkGuide compares guide codes as text, so 0111
        ' fails while 111 passes.
        Assert.True(data.CheckID("9004"))
        Assert.True(data.CheckID("-1"))
        Assert.False(data.CheckID("1234"))
        Assert.True(data.CheckName("toxigaz"))
        Assert.True(data.CheckName("d'O'Hara"))
        Assert.False(data.CheckName("Toxigas"))
        Assert.True(data.checkGuide("111"))
        Assert.True(data.checkGuide("172"))
        Assert.False(data.checkGuide("173"))
        Assert.False(data.checkGuide("0111"))
        data.Clear()
    End Sub

    <Fact>
    Public Sub BuildsAGuidePage()
        Dim data As New clsWELVITIAData(connection, "SPA")
        ' Guide 128 in Spanish gives eight sentences. The first has its category, its subcategory
        ' and bold markup, and a sentence with no subcategory holds -1. Guide 110 has no page and
        ' throws error -13010 with its Spanish message.
        Dim page As clsGuidePage = data.GetGuidePage("128")
        Dim sentences = page.GuideSentences.Cast(Of clsGuideSentence).ToList

        Assert.Equal("MATERIALES DE EJEMPLO - GUÍA 128", page.subTitle)
        Assert.Equal(8, sentences.Count)
        Assert.Equal("PELIGROS POTENCIALES", sentences(0).Category)
        Assert.Equal("INCENDIO O EXPLOSIÓN", sentences(0).SubCategory)
        Assert.StartsWith("<b>", sentences(0).Sentence)
        Assert.True(sentences(1).Bold And sentences(1).Bullet)
        Assert.False(sentences(3).Bullet)
        Assert.Equal("-1", sentences(3).SubCategory)
        Assert.Equal("Incendio grande", sentences(6).GroupText)
        Assert.StartsWith("-13010: Se ha producido un error", Assert.ThrowsAny(Of Exception)(Function() data.GetGuidePage("110")).Message)
        data.Clear()
    End Sub

    <Fact>
    Public Sub GetsTIHDistancesByCircumstance()
        Dim data As New clsWELVITIAData(connection, "ENG")
        Dim powder As clsDangerousGood = Material(data, 4)
        powder.TIH = True
        powder.Water = True
        ' Spilled in water takes precedence over the water and plain TIH rows.
        powder.Spilled = True
        Assert.Equal("when spilled in water", data.GetTIHInfo(powder).Circumstance)
        powder.Spilled = False
        Dim info As clsTIHInfo = data.GetTIHInfo(powder)
        Assert.Equal("when spilled on land", info.Circumstance)
        Assert.Equal("60 m", info.LargeIsolateM)
        Assert.Equal("0.9 mi", info.LargeNightProtectI)

        Dim agent As clsDangerousGood = Material(data, 5)
        agent.TIH = True
        agent.Weapon = True
        Assert.Equal("when used as a weapon", data.GetTIHInfo(agent).Circumstance)

        Dim gas As clsDangerousGood = Material(data, 2)
        gas.TIH = True
        info = data.GetTIHInfo(gas)
        Assert.Equal("at all times", info.Circumstance)
        Assert.Equal("30 m", info.SmallIsolateM)
        Assert.Equal("100", info.SmallIsolateI)

        ' A material with no TIH row.
        gas.Weapon = True
        ' Setting Weapon asks for a weapon row that this gas lacks, so GetTIHInfo throws -11030.
        Assert.StartsWith("-11030: An error occured while retrieving TIH info", Assert.ThrowsAny(Of Exception)(Function() data.GetTIHInfo(gas)).Message)
        data.Clear()
    End Sub

    <Fact>
    Public Sub WritesChecksAndDeletesHistory()
        Dim data As New clsWELVITIAData(connection, "ENG")
        Dim reagent As clsDangerousGood = Material(data, 8)
        Dim agent As clsDangerousGood = Material(data, 5)
        agent.TIH = True
        agent.Weapon = True

        ' writeHistory stores the good at once, but CheckHistory reads the loaded history table,
        ' so refreshHistory must run before a write or delete shows.
        data.writeHistory(reagent)
        ' The loaded history only changes when it is refreshed.
        Assert.False(data.CheckHistory(reagent))
        data.refreshHistory()
        Assert.True(data.CheckHistory(reagent))
        data.writeHistory(agent)
        data.refreshHistory()

        Dim history As DataTable = data.GetDataSet.Tables("history")
        ' History comes back newest first: the agent, written second, has ID 2 and leads. Its
        ' flags are stored as Y or N, with toxic and chemical Y for a TIH weapon.
        Assert.Equal({2, 1}, history.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("history_id"))))
        ' The stored name keeps both apostrophes.
        Assert.Equal("O'Hara's reagent", history.Rows(1)("dangerous_good_name_txt"))
        Assert.Equal({"N", "N", "Y", "Y", "N"}, From column In {"water", "spilled", "toxic", "chemical", "poly"} Select CStr(history.Rows(0)(column)))

        data.deleteHistory(reagent)
        data.refreshHistory()
        Assert.False(data.CheckHistory(reagent))
        Assert.True(data.CheckHistory(agent))

        Dim all As New clsDangerousGood
        ' A good named ERGAllHistory makes deleteHistory clear every history row instead of one.
        all.Name = "ERGAllHistory"
        data.deleteHistory(all)
        data.refreshHistory()
        Assert.Equal(0, data.GetDataSet.Tables("history").Rows.Count)
        data.Clear()
    End Sub

    <Fact>
    Public Sub LooksUpNamesAndFootnotes()
        Dim data As New clsWELVITIAData(connection, "FRA")
        Dim reagent As New clsDangerousGood
        ' Only DangerID is set, which is enough for GetName. A guide without a footnote gives an
        ' empty string rather than an error.
        reagent.DangerID = "8"
        Assert.Equal("Réactif d'O'Hara", data.GetName(reagent))
        Assert.Equal("* Note exemple : les textes de ce guide ne sont que des exemples.", data.GetFootnote("128"))
        Assert.Equal("", data.GetFootnote("111"))
        data.Clear()
    End Sub

    <Fact>
    Public Sub KeepsTheGasesOfWaterReactiveMaterials()
        Dim data As New clsWELVITIAData(connection, "FRA")
        ' The key joins UN number, guide number and name with apostrophes removed, as clsWater
        ' builds it: 9004 & 139 & the French name. The gases follow gas-column order, as
        ' GetMaterialInfo returns them.
        Dim powder As clsDangerousGood = data.GasArray("9004139Poudre hydroréactive")
        Dim gases = powder.Gas.Cast(Of clsDangerousGood).ToList

        Assert.Equal({"Toxigaz A", "Toxigaz B"}, gases.Select(Function(g) g.Name))
        Assert.Equal({"9002", "9003"}, gases.Select(Function(g) g.UN))
        Assert.Equal({"125", "124"}, gases.Select(Function(g) g.GuideNumber))
        Assert.True(gases.All(Function(g) g.TIH And Not g.Polymerization))
        data.Clear()
    End Sub

    <Fact>
    Public Sub ReportsLoaderErrors()
        ' An invalid language is refused by the loaders; the codes are case-sensitive.
        Dim ERGData As New clsTDGSQLCE.clsSQLCEData(connection, "ENG")
        ' Lowercase, unknown and empty codes are refused, each loader with its own error code;
        ' clsWELVITIAData reports an invalid language as -11010.
        Assert.StartsWith("-16011:", Assert.ThrowsAny(Of Exception)(Function() New clsOrange(ERGData, "eng")).Message)
        Assert.StartsWith("-15011:", Assert.ThrowsAny(Of Exception)(Function() New clsMaterial(ERGData, "DEU")).Message)
        Assert.StartsWith("-17011:", Assert.ThrowsAny(Of Exception)(Function() New clsTIH(ERGData, "")).Message)
        Assert.StartsWith("-19011:", Assert.ThrowsAny(Of Exception)(Function() New clsFootnote(ERGData, "fra")).Message)
        Assert.StartsWith("-14011:", Assert.ThrowsAny(Of Exception)(Function() New clsHistory(ERGData, "spa")).Message)
        Assert.StartsWith("-11010:", Assert.ThrowsAny(Of Exception)(Function() New clsWELVITIAData(connection, "eng")).Message)
        ERGData.Close()

        ' A data file that does not exist.
        Dim message As String = Assert.ThrowsAny(Of Exception)(Function() New clsWELVITIAData("Data Source=" & dataFile & ".missing", "FRA")).Message
        ' SqlCeConnection refuses a data file that does not exist, and the French -11010 message
        ' carries the inner -18010 message inside it.
        Assert.StartsWith("-11010: Une erreur s'est produite lors de l'initialisation", message)
        Assert.Contains("-18010:", message)
    End Sub

End Class
