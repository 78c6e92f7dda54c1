''' <summary>
''' Unit tests fixing how ClsTable splits, pads, reads typed values with fallbacks and joins, and
''' how ClsEnumération and ClsCombos map enum values to texts; each test builds its own objects, so
''' none depends on another.
''' </summary>
Public Class TestsTable

    <Fact>
    Public Sub Découpe_Complète_Au_Minimum()
        ' Splitting gives two items and the minimum of 4 pads the table with empty strings; index
        ' 9, past the end, must read as empty rather than throw.
        Dim lTable As New ClsTable("1²2", "²", 4, "", "")
        Assert.Equal(4, lTable.Count)
        Assert.Equal(2, lTable.ItemInt(1))
        Assert.Equal(String.Empty, lTable(3))
        Assert.Equal(String.Empty, lTable(9))
        Assert.Empty(New ClsTable(String.Empty, "¹", 0, "", ""))
        ' vSépàppliquer adds "-" as a second separator, so the text splits into three items.
        Assert.Equal({"Club", "A", "B"}, New ClsTable("Club=A-B", "=", 0, vSépàppliquer:="-").ToArray)
    End Sub

    <Fact>
    Public Sub Valeurs_Relues_Comme_Ecrites()
        Dim lTable As New ClsTable(5) From {12, True, "Tuesday", Date.Today}
        lTable.Add_Hex(&HFF00)
        Dim lRelue As New ClsTable(lTable.Join("¹"), "¹", 0, "", "")
        Assert.Equal(12, lRelue.ItemInt(0))
        Assert.True(lRelue.ItemBool(1))
        Assert.False(lRelue.ItemBool(7))
        Assert.Equal(DayOfWeek.Tuesday, lRelue.ItemEnum(Of DayOfWeek)(2))
        Assert.Equal(Date.Today, lRelue.ItemDate(3, Date.MinValue))
        Assert.Equal("00FF00", lRelue(4))
        ' 9 lies outside the 0 to 6 range of DayOfWeek and "x" is no date, so both readers fall
        ' back; the fallback date comes back without its 08:00.
        Assert.Equal(DayOfWeek.Sunday, New ClsTable("9¹x", "¹", 0, "", "").ItemEnum(Of DayOfWeek)(0))
        Assert.Equal(New Date(2000, 1, 1), New ClsTable("x", "¹", 0, "", "").ItemDate(0, New Date(2000, 1, 1, 8, 0, 0)))
    End Sub

    <Fact>
    Public Sub JoinCSV_Garde_Les_Champs_Et_Les_Lignes()
        Dim lTable As New ClsTable({"Club", "U11;;;", "dit ""x""", "A" & vbCrLf & "B", String.Empty})
        ' Quotes are doubled inside a quoted field, the line break becomes a space, and the empty
        ' last field leaves a trailing separator.
        Assert.Equal("Club;U11;;;;""dit """"x"""""";A B;", lTable.JoinCSV(";"))
        Assert.Equal("5=1²2", New ClsTable(2) From {"5=1²2", String.Empty}.Join(String.Empty))
        Dim lTest As New ClsTable
        lTest.Add_Test(String.Empty)
        Assert.Empty(lTest)
    End Sub

    Private Enum EEssai
        Zéro
        _Un
        _Deux
    End Enum

    Private Class ClsEEssai
        Inherits ClsEnumération(Of EEssai)
        Public Sub New()
            MyBase.New(EEssai._Un)
            Add(EEssai.Zéro, String.Empty)
            Add(EEssai._Un, "1", "A", "G")
            Add(EEssai._Deux, New Font("Arial", 8))
        End Sub
    End Class

    <Fact>
    Public Sub Enumération_Textes_Et_Défaut()
        Dim lEnum As New ClsEEssai
        Assert.Equal(3, lEnum.Count)
        Assert.Equal("1", lEnum.EString(EEssai._Un))
        Assert.Equal("A", lEnum.ETexte(EEssai._Un))
        Assert.Equal("G", lEnum.ETexte(EEssai._Un, 1))
        Assert.Equal(String.Empty, lEnum.ETexte(EEssai.Zéro, 2))
        Assert.Equal(EEssai._Deux, lEnum.EEnum(2))
        ' 7 matches no entry, so EEnum returns _Un, the default passed to the base constructor.
        Assert.Equal(EEssai._Un, lEnum.EEnum(7))
        Assert.IsType(Of Font)(lEnum.EObject(EEssai._Deux))
        Assert.Equal({"", "1", "_Deux"}, lEnum.Get_Combos.ConvertAll(Function(v) v.ATexte).ToArray)
    End Sub

    <Fact>
    Public Sub Combos_D_Une_Enum_Sans_Une_Valeur()
        Dim lCombos As New ClsCombos(GetType(Printing.Duplex))
        ' Duplex.Default is -1, so removing -1 leaves three values, which are reindexed 0 to 2.
        lCombos.Remove_Liste(-1)
        Assert.Equal(3, lCombos.Count)
        Assert.DoesNotContain(lCombos, Function(v) CType(v.ATag, Printing.Duplex) = Printing.Duplex.Default)
        Assert.Equal({0, 1, 2}, lCombos.ConvertAll(Function(v) v.AIndex).ToArray)
        Dim lEnum As New ClsCombos(GetType(EEssai))
        ' Built from the enum type itself, the text drops the leading underscore of _Deux.
        Assert.Equal("Deux", lEnum(2).ATexte)
    End Sub

End Class
