''' <summary>
''' Imports EPP files through ReadCSVfileWithDQ and PC text files through ReadTXTfile, both invoked
''' by reflection on a shown Form1, then checks the grid, four header labels and private fields. EPP
''' input comes from FormTest's Epp builder, and Pc writes code page 852. A later import clears the
''' rows an earlier one left.
''' </summary>
Public Class ImportTests
    Inherits FormTest

    ''' <summary>
    ''' The comma inside the name survives because EPP fields are quoted, and the quantity 5.0000
    ''' reaches the grid unchanged.
    ''' </summary>
    Shared ReadOnly Milk As String() = {"Mleko, 2%", "5.0000", "10.00", "12.30", "50.00", "11.50", "61.50", "23"}
    Shared ReadOnly Bread As String() = {"Chleb żytni", "2.0000", "4.00", "4.32", "8.00", "0.64", "8.64", "8"}

    Private Function Pc(ParamArray lines() As String) As String
        Return Write("zamowienie.txt", String.Join(vbCrLf, lines) & vbCrLf, Encoding.GetEncoding(852))
    End Function

    <Fact>
    Public Sub EppImportFillsTheGridAndLabels()
        ' Milk given twice fills two rows, yet both share IDX1 and the EAN from its single TOWARY
        ' line.
        Run("ReadCSVfileWithDQ", Epp("20240129000000", Milk, Bread, Milk))

        Assert.Equal(3, f.DataGridView1.RowCount)
        ' Cell 8, 2.30, is not in the file: it is gross price minus net price, 12.30 − 10.00.
        Assert.Equal({"1", "IDX1", "Mleko, 2%", "5900000000000", "szt", "23", "5.0000", "10.00", "2.30", "12.30", "50.00", "11.50", "61.50"}, Cells(0))
        Assert.Equal({"2", "IDX2", "Chleb żytni", "5900000000001", "szt", "8"}, Cells(1).Take(6))
        Assert.Equal({"3", "IDX1", "Mleko, 2%", "5900000000000", "szt", "23"}, Cells(2).Take(6))
        ' The address label joins postcode, city and street from header fields 15, 14 and 16.
        Assert.Equal({"Sklep Zażółć", "30-001 Kraków Długa 5", "123-456-78-90", "FV/12/A"}, Labels())
        Assert.Equal("15.01.2024", Field("data_fv"))
        Assert.Equal("29.01.2024", Field("termin_plat"))
    End Sub

    <Fact>
    Public Sub EppSectionsNeedTheirPredecessorAndAreResetByTheNextImport()
        Dim row As String = Fields(19, 10, "1", 12, "1.00", 14, "1.23", 16, "1.00", 17, "0.23", 18, "1.23")
        ' Without a [NAGLOWEK] before it, the [ZAWARTOSC] row is not loaded.
        Run("ReadCSVfileWithDQ", Write("a.epp", "[INFO]" & vbCrLf & "[ZAWARTOSC]" & vbCrLf & row & vbCrLf, Encoding.Default))
        Assert.Equal(0, f.DataGridView1.RowCount)

        Dim open As String = Write("b.epp", "[INFO]" & vbCrLf & "[NAGLOWEK]" & vbCrLf & "[ZAWARTOSC]" & vbCrLf & row & vbCrLf, Encoding.Default)
        Run("ReadCSVfileWithDQ", open)
        Assert.Equal(1, f.DataGridView1.RowCount)
        ' A file holding only a data line and no sections loads nothing, yet it clears the row
        ' left by the previous import.
        Run("ReadCSVfileWithDQ", Write("c.epp", row & vbCrLf, Encoding.Default))
        Assert.Equal(0, f.DataGridView1.RowCount)
    End Sub

    <Fact>
    Public Sub PcImportReadsCodePage852()
        Run("ReadTXTfile", Pc("NazwaWystawcy:Hurtownia Łódź", "AdresWystawcy:90-001 Łódź Piotrkowska 1", "NrDok:ZAM/7",
            "NipWystawcy:111-222-33-44", "Data:15.01.2024", "TerminPlatn:29.01.2024", "DoZaplaty:14.50",
            "Linia:Nazwa{Żurek}Kod{5901}Sww{}PKWiU{}Vat{8}Jm{szt}Ilosc{3}Cena{n2.50}Wartosc{n7.50}TowId{T1}",
            "Linia:Nazwa{Sok}Kod{5902}Sww{}PKWiU{}Vat{23}Jm{l}Ilosc{2}Cena{n3.50}Wartosc{n7.00}TowId{T2}"))

        Assert.Equal(2, f.DataGridView1.RowCount)
        ' Cena and Wartosc lose their leading n, and columns the PC line gives no value for stay
        ' empty.
        Assert.Equal({"1", "T1", "Żurek", "5901", "szt", "8", "3", "2.50", "", "", "7.50", "", ""}, Cells(0))
        Assert.Equal("Sok", Cells(1)(2))
        ' The address label ends with two spaces, which the comparison must include.
        Assert.Equal({"Hurtownia Łódź", "90-001 Łódź Piotrkowska 1  ", "111-222-33-44", "ZAM/7"}, Labels())
        Assert.Equal("ZAM_7", Field("nazwa_pliku"))
    End Sub

    <Fact>
    Public Sub PcOrderNumberWinsAndShortLinesAreSkipped()
        Dim full As String = "Linia:Nazwa{Sok}Kod{5902}Sww{}PKWiU{}Vat{23}Jm{l}Ilosc{2}Cena{n3.50}Wartosc{n7.00}TowId{T2}"
        ' The second Linia lacks Sww and PKWiU and is skipped, and NrZamowien replaces NrDok in
        ' Label54 whichever comes first.
        Run("ReadTXTfile", Pc("NrDok:ZAM/7", "NrZamowien:Z-77", full, "Linia:Nazwa{Sok}Kod{5902}Vat{23}Jm{l}Ilosc{2}Cena{n3.50}Wartosc{n7.00}TowId{T2}"))
        Assert.Equal("Z-77", f.Label54.Text)
        Assert.Equal(1, f.DataGridView1.RowCount)

        Run("ReadTXTfile", Pc("NrZamowien:Z-77", "NrDok:ZAM/7", full))
        Assert.Equal("Z-77", f.Label54.Text)
    End Sub

    <Fact>
    Public Sub EmptyFileWarnsAndLoadsNothing()
        For Each reader In {"ReadCSVfileWithDQ", "ReadTXTfile"}
            Run("ReadCSVfileWithDQ", Epp("20240129000000", Milk))
            Dim result As Object = Nothing
            ' An empty file shows a message box and returns False, and it leaves the grid empty
            ' even with EPP rows loaded just before.
            Assert.Equal("[Software Name]", Dialog(Sub() result = Run(reader, Write("pusty.txt", " " & vbCrLf, Encoding.Default))))
            Assert.False(result)
            Assert.Equal(0, f.DataGridView1.RowCount)
        Next
    End Sub

    <Fact>
    Public Sub KonwerterWritesTheCsvBesideTheSource()
        Dim source As String = Write("zrodlo.epp", """Mleko"",""IDX1"",5" & vbCrLf & """Chleb"",""IDX2"",2" & vbCrLf, Encoding.Default)
        Dim csv As String = Path.Combine(dir, Format(Now, "ddMM") & ".csv")
        ' A stale file with today's ddMM name is overwritten, not appended to.
        File.WriteAllText(csv, "stary")

        Assert.Equal("Konwersja zakończona", Dialog(Sub() f.Konwersja_csv(source)))
        Assert.Equal("NAZWA,INDEKS,ILOSC,CENA,EAN,pozcyja w magazynie,jednostka,Opakowanie,Minmalna ilosc,VAT,EAN2" & vbCrLf &
                     "Mleko,IDX1,5" & vbCrLf & "Chleb,IDX2,2" & vbCrLf, File.ReadAllText(csv, Encoding.Default))
    End Sub

    <Fact>
    Public Sub CzyscEmptiesGridAndLabels()
        Run("ReadCSVfileWithDQ", Epp("20240129000000", Milk))
        f.Button2.PerformClick()
        Assert.Equal(0, f.DataGridView1.RowCount)
        Assert.Equal({"", "", "", ""}, Labels())
        Assert.Equal("", Field("numer_fv"))
    End Sub
End Class
