Imports PdfSharp.Pdf.IO

Public Class ExportTests
    Inherits FormTest

    ''' <summary>
    ''' The KC Firma line below drops the semicolon from this name and writes "5,00" as 5, and
    ''' Bread's "2,5" as 2.5.
    ''' </summary>
    Shared ReadOnly Milk As String() = {"Mleko; 2%", "5,00", "10.00", "12.30", "50.00", "11.50", "61.50", "23"}
    Shared ReadOnly Bread As String() = {"Chleb", "2,5", "4.00", "4.32", "10.00", "0.80", "10.80", "8"}

    <Fact>
    Public Sub KcFirmaWritesOneLinePerRow()
        Run("ReadCSVfileWithDQ", Epp("20240129000000", Milk, Bread))
        ' Slashes in FV/12/A become underscores in the file name, and each line is
        ' EAN;quantity;net price;name;rate;;unit;invoice number.
        Assert.Equal("Powstał plik: FV_12_A.txt", Dialog(Sub() f.Button3.PerformClick()))
        Assert.Equal({"5900000000000;5;10.00;Mleko 2%;23;;szt;FV/12/A", "5900000000001;2.5;4.00;Chleb;8;;szt;FV/12/A"}, Exported("FV_12_A.txt"))
    End Sub

    <Fact>
    Public Sub ExportOfAnEmptyGridWritesNothing()
        Dim before As Integer = Directory.GetFiles(Application.StartupPath).Length
        ' An empty grid shows only the message and writes no file.
        Assert.Equal("Brak danych", Dialog(Sub() f.Button3.PerformClick()))
        Assert.Equal(before, Directory.GetFiles(Application.StartupPath).Length)
    End Sub

    <Fact>
    Public Sub PcMarketSumsRatesAndReadsBack()
        Dim juice As String() = {"Sok", "3.0000", "2.00", "2.46", "6.00", "1.38", "7.38", "23"}
        Dim roll As String() = {"Bulka", "2.5000", "4.00", "4.32", "10.00", "0.80", "10.80", "8"}
        Dim water As String() = {"Woda", "6.0000", "1.00", "1.23", "6.00", "1.38", "7.38", "23"}
        ' Juice and water share the 23% rate, so their rows are summed: net 6.00 + 6.00 = 12.00
        ' and VAT 1.38 + 1.38 = 2.76.
        Run("ReadCSVfileWithDQ", Epp("20240129000000", juice, water, roll))
        Assert.Equal("Powstał plik: FV_12_A.txt", Dialog(Sub() f.Button4.PerformClick()))

        Dim lines As String() = Exported("FV_12_A.txt")
        Assert.Contains("IloscLinii:3", lines)
        Assert.Equal({"Stawka:Vat{23}SumaNet{12.00}SumaVat{2.76}", "Stawka:Vat{8}SumaNet{10.00}SumaVat{0.80}"}, lines.Where(Function(l) l.StartsWith("Stawka:")))
        ' This is the header total 123.00, not the rows' gross sum of 25.56.
        Assert.Equal("DoZaplaty:123.00", lines.Last())

        Dim rows = Enumerable.Range(0, 3).Select(Function(i) Cells(i)).ToArray()
        ' The names are plain ASCII, so the encoding used here does not change them.
        Run("ReadTXTfile", Write("pc.txt", String.Join(vbCrLf, lines), Encoding.Default))
        Assert.Equal(3, f.DataGridView1.RowCount)
        For i = 0 To 2
            Assert.Equal({rows(i)(2), rows(i)(6), rows(i)(7)}, {Cells(i)(2), Cells(i)(6), Cells(i)(7)})
        Next
    End Sub

    <Fact>
    Public Sub ExpedientHeaderAndPositions()
        Run("ReadCSVfileWithDQ", Epp("20240115000000", Milk))
        Assert.Equal("Powstał plik: FV_12_A.fs2", Dialog(Sub() f.Button5.PerformClick()))
        Dim lines As String() = Exported("FV_12_A.fs2")
        Assert.Equal("Eldorado 2000|1.0.0|2024.01.15 00:00:00|1||", lines(1))
        ' A deadline equal to the issue date ends this line in G, and the later deadline below
        ' gives P.
        Assert.Equal("1|1|SUBIEKT|SUBIEKT|FV/12/A|123-456-78-90|123.00|2024.01.15 00:00:00|G|1", lines(3))
        ' The position carries quantity 5 from "5,00" and the name without its semicolon.
        Assert.Equal({"IDX1", "1", "5", "10.00", "23", "szt", "", "5900000000000", "50.00", "Mleko 2%", "", "", "", ""}, lines(5).Split("|"c))

        Run("ReadCSVfileWithDQ", Epp("20240129000000", Milk))
        Dialog(Sub() f.Button5.PerformClick())
        Assert.EndsWith("|P|1", Exported("FV_12_A.fs2")(3))
    End Sub

    <Fact>
    Public Sub PdfBreaksPagesAndCanBeExportedTwice()
        ' 47 rows overflow one PDF page, and the second export overwrites the first file.
        Run("ReadCSVfileWithDQ", Epp("20240129000000", Enumerable.Repeat(Milk, 47).ToArray()))
        For Each time In {1, 2}
            Assert.Equal("Powstał plik: FV_12_A.pdf", Dialog(Sub() f.Button7.PerformClick()))
        Next
        ' This is a relative path, resolved against the working directory.
        Using pdf = PdfReader.Open("FV_12_A.pdf", PdfDocumentOpenMode.Import)
            Assert.Equal(2, pdf.PageCount)
        End Using
        File.Delete("FV_12_A.pdf")
    End Sub
End Class
