' Loads invoice or order data from three kinds of input files into DataGridView1 and a set of
' form-level header fields, then writes that data out as a semicolon text file, a tagged text
' order, a pipe-separated fs2 file or a PDF. Each reader clears the grid and the header fields
' first, fills them, and then copies the recipient details into Label51 to Label54. The export
' buttons read the grid by column name or index and read the header fields, so a reader must run
' before any export, and every export stops when the grid is empty. The base name of each output
' file comes from nazwa_pliku, which the last reader set. Konwersja_csv stands apart: it rewrites
' a file on disk and touches neither the grid nor the fields.
Imports System.IO
Imports System.Text



Public Class Form1
    ''' <summary>
    ''' Section flags for ReadCSVfileWithDQ. They mark which section the current line belongs to,
    ''' survive between lines because they are fields, and are all cleared when that method
    ''' finishes.
    ''' </summary>
    Dim info As Boolean = False
    Dim naglowek As Boolean = False
    Dim zawartosc As Boolean = False
    Dim towary As Boolean = False

    ''' <summary>
    ''' Base name of every output file. The readers build it from the document number with each of
    ''' the characters \/:*?"&lt;&gt;| replaced by an underscore. Button7 substitutes the current
    ''' time when it is empty; the other exporters use it as it stands.
    ''' </summary>
    Dim nazwa_pliku As String = ""
    ''' <summary>
    ''' Header values that the readers fill and the exporters read. Both readers and Button2 reset
    ''' all of them together, so no value from an earlier file survives a new load.
    ''' </summary>
    Dim numer_fv As String = ""
    Dim data_fv As String = ""
    Dim termin_plat As String = ""
    Dim nazwa_odbiorcy As String = ""
    Dim kod_odbiorcy As String = ""
    Dim miasto_odbiorcy As String = ""
    Dim ulica_odbiorcy As String = ""
    Dim nip_odbiorcy As String = ""
    Dim dozaplaty As String = ""

    Private Sub Form1_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Dim kolor As String = "216;228;248"
        ' Mid takes three characters from positions 1, 5 and 9 of the semicolon-separated text,
        ' giving 216, 228 and 248. VB converts each piece to an Integer for FromArgb.
        BackColor = Color.FromArgb(Mid(kolor, 1, 3), Mid(kolor, 5, 3), Mid(kolor, 9, 3))
        Label51.Text = ""
        Label52.Text = ""
        Label53.Text = ""
        Label54.Text = ""
        ' The handler is registered when the form is first shown, before any button can be
        ' clicked, so it is in place by the time Button7 first needs the PdfSharp types.
        AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf Resolver
    End Sub

    ''' <summary>
    ''' Runs when the runtime cannot resolve an assembly. It reads the whole embedded resource
    ''' "PdfSharp.dll" into a byte array and loads that array from memory as the result.
    ''' </summary>
    Private Shared Function Resolver(sender As Object, args As ResolveEventArgs) As System.Reflection.Assembly
        Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
        Dim str As IO.Stream = asm.GetManifestResourceStream("PdfSharp.dll")
        ' A VB array bound is its upper index, so Length - 1 gives an array of exactly Length
        ' bytes.
        Dim data(CInt(str.Length - 1)) As Byte
        str.Read(data, 0, data.Length)
        Dim l_assembly As System.Reflection.Assembly = System.Reflection.Assembly.Load(data)
        Resolver = l_assembly
    End Function



    ''' <summary>
    ''' Loads an EPP invoice through ReadCSVfileWithDQ. A cancelled dialog or an empty file name
    ''' leaves the grid and fields as they were.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter = "Pliki (*.epp)|*.epp"
        OpenFileDialog1.Title = "Faktura w formacie EPP"
        OpenFileDialog1.FileName = ""
        Dim Path As String = ""
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Path = OpenFileDialog1.FileName  'Choose the file name
            If Len(Path) = 0 Then
                Exit Sub
            Else
                ReadCSVfileWithDQ(Path)
            End If
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Loads a text order through ReadTXTfile, which decodes it with code page 852.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        OpenFileDialog2.InitialDirectory = Application.StartupPath
        OpenFileDialog2.Filter = "Pliki (*.txt)|*.txt"
        OpenFileDialog2.Title = "Zamówienie PC-MARKET"
        OpenFileDialog2.FileName = ""
        Dim Path As String = ""
        If OpenFileDialog2.ShowDialog = Windows.Forms.DialogResult.OK Then
            Path = OpenFileDialog2.FileName  'Choose the file name
            If Len(Path) = 0 Then
                Exit Sub
            Else
                ReadTXTfile(Path)
            End If
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Passes any chosen file to Konwersja_csv. The filter allows every file type here, not only
    ''' .epp.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter = "Pliki (*.epp)|*.epp|Pliki (*.csv)|*.csv|Wszystkie pliki|*.*"
        OpenFileDialog1.Title = "Faktura w formacie CSV"
        OpenFileDialog1.FileName = ""
        Dim Path As String = ""
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Path = OpenFileDialog1.FileName  'Choose the file name
            If Len(Path) = 0 Then
                Exit Sub
            Else
                Konwersja_csv(Path)
            End If
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Writes a file named after today's day and month (ddMM.csv) in the source file's folder. The
    ''' file starts with a fixed column header line, followed by every source line with all double
    ''' quotes removed. Because the quotes go, commas inside quoted fields become separators:
    ''' "A,B",1 becomes A,B,1. A second run on the same day replaces the earlier output.
    ''' </summary>
    Public Function Konwersja_csv(filename)
        Dim PathDirectory As String = Path.GetDirectoryName(filename)
        If System.IO.File.Exists(PathDirectory & "\" & Format(Now, "ddMM") & ".csv") Then System.IO.File.Delete(PathDirectory & "\" & Format(Now, "ddMM") & ".csv")
        Dim fileStream As New System.IO.FileStream(PathDirectory & "\" & Format(Now, "ddMM") & ".csv", System.IO.FileMode.Create, System.IO.FileAccess.Write)
        ' Encoding.Default is used both for reading and for writing.
        Dim csv As New StreamWriter(fileStream, System.Text.Encoding.Default)

        Dim str As String = ""
        ' Reading goes line by line until ReadLine returns Nothing at the end of the file. An
        ' empty source produces only the header line.
        Dim sr As StreamReader = New StreamReader(filename.ToString, System.Text.Encoding.Default)
        str = sr.ReadLine
        csv.Write("NAZWA,INDEKS,ILOSC,CENA,EAN,pozcyja w magazynie,jednostka,Opakowanie,Minmalna ilosc,VAT,EAN2" & vbCrLf)
        Do Until str Is Nothing
            csv.Write(str.Replace("""", ""))
            csv.Write(vbCrLf)
            str = sr.ReadLine

        Loop
        ' The reader, the writer and then the stream are closed in turn, which flushes the output
        ' before the confirmation dialog appears.
        sr.Close()
        csv.Close() 'plik zamykany
        fileStream.Close() 'strumien zamykany
        ' _okno_ serves as the form's message dialog: each operation sets its Label1 text and then
        ' shows it modally.
        _okno_.Label1.Text = "Konwersja zakończona"
        _okno_.ShowDialog()

    End Function

    ''' <summary>
    ''' Reads a Key:value text order. Each line is tested for every known key by substring, and its
    ''' value is the line with the key text removed. Lines that contain "Linia:" become grid rows.
    ''' The function returns False only for an empty file, and by then the grid has already been
    ''' cleared.
    ''' </summary>
    Private Function ReadTXTfile(ByVal filename) As Boolean
        DataGridView1.Rows.Clear()
        nazwa_pliku = ""
        numer_fv = ""
        data_fv = ""
        termin_plat = ""
        nazwa_odbiorcy = ""
        kod_odbiorcy = ""
        miasto_odbiorcy = ""
        ulica_odbiorcy = ""
        nip_odbiorcy = ""
        dozaplaty = ""
        Dim nn As Int32
        Dim tablica_linijka() As String
        Dim temp1() As String
        Dim licznik As Integer = 0
        ' The whole file is decoded with code page 852, so its accented letters must be encoded in
        ' that code page.
        Dim ConfigFileContents As String = My.Computer.FileSystem.ReadAllText(filename, System.Text.Encoding.GetEncoding(852))

        If ConfigFileContents.Trim = "" Then
            MessageBox.Show("Data file is empty!!", "[Software Name]", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return False
        End If
        ' Lines are split on CR LF only. A file with bare LF line ends comes through as one line,
        ' and then only the first key found on it takes effect.
        tablica_linijka = Split(ConfigFileContents, vbCrLf)
        For nn = 0 To tablica_linijka.Length - 1

            ' Contains matches the key anywhere in the line, and Replace removes every occurrence
            ' of the key, not only the one at the start.
            If tablica_linijka(nn).Contains("NazwaWystawcy:") Then nazwa_odbiorcy = tablica_linijka(nn).Replace("NazwaWystawcy:", "")
            If tablica_linijka(nn).Contains("AdresWystawcy:") Then
                miasto_odbiorcy = ""
                kod_odbiorcy = tablica_linijka(nn).Replace("AdresWystawcy:", "")
                ulica_odbiorcy = ""
            End If
            ' NrZamowien takes priority, because NrDok is used only while nazwa_pliku is still
            ' empty. A NrZamowien line that comes after NrDok still overwrites it.
            If tablica_linijka(nn).Contains("NrZamowien:") Then
                nazwa_pliku = wytnij_znaki(tablica_linijka(nn).Replace("NrZamowien:", ""), "\/:*?""<>|")
                numer_fv = tablica_linijka(nn).Replace("NrZamowien:", "")
            End If
            If tablica_linijka(nn).Contains("NrDok:") And nazwa_pliku = "" Then
                nazwa_pliku = wytnij_znaki(tablica_linijka(nn).Replace("NrDok:", ""), "\/:*?""<>|")
                numer_fv = tablica_linijka(nn).Replace("NrDok:", "")
            End If
            ' The key is matched without regard to case, and the stored value is upper-cased as
            ' well.
            If tablica_linijka(nn).ToUpper.Contains("NIPWYSTAWCY:") Then nip_odbiorcy = tablica_linijka(nn).ToUpper.Replace("NIPWYSTAWCY:", "")
            If tablica_linijka(nn).Contains("Data:") Then data_fv = tablica_linijka(nn).Replace("Data:", "")
            If tablica_linijka(nn).Contains("TerminPlatn:") Then termin_plat = tablica_linijka(nn).Replace("TerminPlatn:", "")
            If tablica_linijka(nn).Contains("DoZaplaty:") Then dozaplaty = tablica_linijka(nn).Replace("DoZaplaty:", "")

            ' Commas outside double quotes are turned into tabs and then the quotes are removed,
            ' the same scheme ReadCSVfileWithDQ uses. The values themselves are then located by
            ' tag with wartosc_znacznika.
            If tablica_linijka(nn).Contains("Linia:") Then
                Dim chars As Char() = tablica_linijka(nn).ToCharArray
                Dim s As String = ""

                Dim inQuotes As Boolean = False
                For i As Integer = 0 To chars.Length - 1
                    ' Each double quote flips inQuotes, so a comma between an opening and a
                    ' closing quote stays a comma. The quote characters are kept in s and stripped
                    ' afterwards.
                    If (chars(i) = """" And inQuotes = False) Then
                        inQuotes = True
                    ElseIf (chars(i) = """" And inQuotes = True) Then
                        inQuotes = False
                    End If

                    If chars(i) = "," Then
                        If inQuotes Then
                            s += chars(i).ToString
                            Continue For
                        Else
                            chars(i) = vbTab
                        End If
                    End If
                    s += chars(i).ToString
                Next
                Console.WriteLine(s)
                tablica_linijka(nn) = s.Replace("""", "")
                Console.WriteLine(tablica_linijka(nn))
                ' The pieces are only counted. More than 10 pieces means at least 10 closing
                ' braces, and a Linia line with fewer is skipped.
                temp1 = Split(tablica_linijka(nn), "}")
                If temp1.Count > 10 Then
                    DataGridView1.Rows.Add()
                    ' licznik follows the grid's row count, because rows are added only here and
                    ' the grid was cleared at the start. Column 0 holds a 1-based line number.
                    DataGridView1.Rows(licznik).Cells(0).Value = (licznik + 1).ToString
                    DataGridView1.Rows(licznik).Cells(1).Value = wartosc_znacznika(tablica_linijka(nn), "TowId{")
                    DataGridView1.Rows(licznik).Cells(2).Value = wartosc_znacznika(tablica_linijka(nn), "Nazwa{")
                    DataGridView1.Rows(licznik).Cells(3).Value = wartosc_znacznika(tablica_linijka(nn), "Kod{")
                    DataGridView1.Rows(licznik).Cells(4).Value = wartosc_znacznika(tablica_linijka(nn), "Jm{")
                    DataGridView1.Rows(licznik).Cells(5).Value = wartosc_znacznika(tablica_linijka(nn), "Vat{")
                    DataGridView1.Rows(licznik).Cells(6).Value = wartosc_znacznika(tablica_linijka(nn), "Ilosc{")
                    ' The tag includes the "n" prefix, so "Cena{n12.50}" gives 12.50. This matches
                    ' the Cena{n and Wartosc{n form that Button4 writes.
                    DataGridView1.Rows(licznik).Cells(7).Value = wartosc_znacznika(tablica_linijka(nn), "Cena{n")
                    DataGridView1.Rows(licznik).Cells(10).Value = wartosc_znacznika(tablica_linijka(nn), "Wartosc{n")
                    licznik = licznik + 1
                End If
            Else
            End If
        Next

        ' The labels are refreshed from the fields after the whole file has been read, and Button7
        ' prints these labels in the PDF header.
        Label51.Text = nazwa_odbiorcy
        Label52.Text = kod_odbiorcy & " " & miasto_odbiorcy & " " & ulica_odbiorcy
        Label53.Text = nip_odbiorcy
        Label54.Text = numer_fv

        Return True
    End Function


    ''' <summary>
    ''' Returns the text between the first occurrence of a tag and the next closing brace.
    ''' ReadTXTfile calls it once per grid column, passing the same Linia line each time.
    ''' </summary>
    Public Function wartosc_znacznika(tekst, znacznik)
        Dim c As String = ""
        If Len(tekst) > 0 And tekst.ToString.Contains(znacznik) Then
            ' Mid is 1-based and IndexOf is 0-based, hence the +1. Example: "Jm{szt}Vat{23}" with
            ' the tag "Vat{" gives IndexOf 7 and a start of 12, which yields "23}" and then "23". Each
            ' tag must be followed by a closing brace, or the length passed to Mid becomes -1. If
            ' the tag is absent, the result is "".
            c = Mid(tekst, tekst.ToString.IndexOf(znacznik) + Len(znacznik) + 1, Len(tekst))
            ' IndexOf counts from zero, so it equals the number of characters before the brace,
            ' and Mid keeps exactly those characters.
            c = Mid(c, 1, c.IndexOf("}"))

        End If
        Return c
    End Function

    ''' <summary>
    ''' Returns everything after the first opening brace. The +2 covers both the 1-based Mid and
    ''' skipping the brace: "Vat{23}" gives IndexOf 3, a start of 5, and the result "23}".
    ''' </summary>
    Public Function po_klamrze(tekst)
        Dim c As String = ""
        If Len(tekst) > 0 And tekst.ToString.Contains("{") Then
            c = Mid(tekst, tekst.ToString.IndexOf("{") + 2, Len(tekst))
        End If
        Return c
    End Function

    ''' <summary>
    ''' Reads an EPP file as a sequence of sections. NAGLOWEK lines fill the header fields,
    ''' ZAWARTOSC lines add one grid row each, and TOWARY lines complete the rows that share a
    ''' product code. Only lines that contain a double quote are parsed; marker lines and blank
    ''' lines otherwise only move the section flags.
    ''' </summary>
    Private Function ReadCSVfileWithDQ(ByVal filename) As Boolean
        DataGridView1.Rows.Clear()

        nazwa_pliku = ""
        numer_fv = ""
        data_fv = ""
        termin_plat = ""
        nazwa_odbiorcy = ""
        kod_odbiorcy = ""
        miasto_odbiorcy = ""
        ulica_odbiorcy = ""
        nip_odbiorcy = ""
        dozaplaty = ""
        Dim nn As Int32
        Dim tablica_linijka() As String
        Dim temp1() As String
        Dim ConfigFileContents As String = My.Computer.FileSystem.ReadAllText(filename, System.Text.Encoding.Default)

        If ConfigFileContents.Trim = "" Then
            MessageBox.Show("Data file is empty!!", "[Software Name]", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return False
        End If
        tablica_linijka = Split(ConfigFileContents, vbCrLf)
        For nn = 0 To tablica_linijka.Length - 1

            ' The section order is enforced: NAGLOWEK counts only after INFO, and ZAWARTOSC only
            ' after NAGLOWEK. TOWARY switches on from any state. All of these tests are substring
            ' matches on the whole line.
            If tablica_linijka(nn).Contains("INFO") Then info = True
            If info = True And tablica_linijka(nn).Contains("NAGLOWEK") Then
                info = False
                naglowek = True
                zawartosc = False
                towary = False
            End If
            If naglowek = True And tablica_linijka(nn).Contains("ZAWARTOSC") Then
                info = False
                naglowek = False
                zawartosc = True
                towary = False
            End If
            If tablica_linijka(nn).Contains("TOWARY") Then
                info = False
                naglowek = False
                zawartosc = False
                towary = True
            End If
            ' A line that switched a flag is itself parsed under the new flags if it contains a
            ' quote.
            If tablica_linijka(nn).Contains("""") Then
                Dim chars As Char() = tablica_linijka(nn).ToCharArray
                Dim s As String = ""

                Dim inQuotes As Boolean = False
                ' Example: "A,B",3 becomes "A,B" tab 3, then A,B tab 3 once the quotes are
                ' removed, so the fields are A,B and 3.
                For i As Integer = 0 To chars.Length - 1
                    If (chars(i) = """" And inQuotes = False) Then
                        inQuotes = True
                    ElseIf (chars(i) = """" And inQuotes = True) Then
                        inQuotes = False
                    End If

                    If chars(i) = "," Then
                        If inQuotes Then
                            s += chars(i).ToString
                            Continue For
                        Else
                            chars(i) = vbTab
                        End If
                    End If
                    s += chars(i).ToString
                Next
                Console.WriteLine(s)
                tablica_linijka(nn) = s.Replace("""", "")
                Console.WriteLine(tablica_linijka(nn))
                ' After the split, field indexes match the comma positions in the source line,
                ' counting from 0.
                temp1 = Split(tablica_linijka(nn), vbTab)
                If naglowek = True Then
                    If temp1.Count > 28 Then
                        ' Header fields by position: 4 feeds both nazwa_pliku and numer_fv, 13 to
                        ' 17 feed the recipient fields, 21 feeds data_fv, 29 feeds dozaplaty and
                        ' 34 feeds termin_plat.
                        nazwa_pliku = wytnij_znaki(temp1(4), "\/:*?""<>|")
                        numer_fv = temp1(4)
                        nazwa_odbiorcy = temp1(13)
                        miasto_odbiorcy = temp1(14)
                        kod_odbiorcy = temp1(15)
                        ulica_odbiorcy = temp1(16)
                        nip_odbiorcy = temp1(17)
                        data_fv = temp1(21)
                        dozaplaty = temp1(29)
                        termin_plat = temp1(34)
                        ' Only values longer than 8 characters are converted, using their first 8
                        ' characters in year, month, day order. date_to_txt8("12345678") gives
                        ' 78.56.1234. A value of 8 characters or fewer is kept unchanged.
                        If Len(data_fv) > 8 Then data_fv = date_to_txt8(Mid(data_fv, 1, 8))
                        If Len(termin_plat) > 8 Then termin_plat = date_to_txt8(Mid(termin_plat, 1, 8))
                    End If
                End If
                If zawartosc = True Then
                    If temp1.Count > 10 Then
                        DataGridView1.Rows.Add()
                        ' Content fields by position: 2 product code, 10 quantity, 12 net price,
                        ' 14 gross price, 16 net value, 17 VAT value, 18 gross value.
                        DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(1).Value = temp1(2)
                        DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(6).Value = temp1(10)
                        DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(7).Value = temp1(12)
                        DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(9).Value = temp1(14)
                        ' Column 8 gets gross price minus net price. Dots are swapped for commas
                        ' before parsing, so the parse relies on the current culture using a comma
                        ' as the decimal separator. With 12.30 and 10.00 the result is 2.3, which
                        ' is formatted as 2,30 and written as 2.30.
                        If IsNumeric(DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(9).Value.ToString.Replace(".", ",")) And IsNumeric(DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(7).Value.ToString.Replace(".", ",")) Then
                            DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(8).Value = Format(Convert.ToDouble(DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(9).Value.ToString.Replace(".", ",")) - Convert.ToDouble(DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(7).Value.ToString.Replace(".", ",")), "0.00").Replace(",", ".")
                        End If
                        DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(10).Value = temp1(16)
                        DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(11).Value = temp1(17)
                        DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(12).Value = temp1(18)
                    End If
                End If
                If towary = True Then
                    If temp1.Count > 10 Then
                        ' Goods lines fill columns 0-5 of every row that the ZAWARTOSC section
                        ' already created with the same product code, so one product may stand on
                        ' several content rows. TOWARY must therefore follow ZAWARTOSC.
                        For Each wiersz As DataGridViewRow In DataGridView1.Rows
                            ' Cells that are still empty convert to "", so they never match a
                            ' non-empty code.
                            If Convert.ToString(wiersz.Cells(1).Value) <> temp1(1) Then Continue For
                            ' The line number is taken from the row's position, because the goods
                            ' section fills column 0 afresh.
                            wiersz.Cells(0).Value = (wiersz.Index + 1).ToString
                            wiersz.Cells(1).Value = temp1(1)
                            wiersz.Cells(2).Value = temp1(4)
                            wiersz.Cells(3).Value = temp1(2)
                            wiersz.Cells(4).Value = temp1(9)
                            wiersz.Cells(5).Value = temp1(10)
                        Next
                    End If
                End If
            Else


            End If
        Next

        ' The labels show whatever the NAGLOWEK section set. They stay empty if that section never
        ' appeared.
        Label51.Text = nazwa_odbiorcy
        Label52.Text = kod_odbiorcy & " " & miasto_odbiorcy & " " & ulica_odbiorcy
        Label53.Text = nip_odbiorcy
        Label54.Text = numer_fv

        ' The flags are fields, so they must be cleared here, or the next file would begin inside
        ' the last section of this one.
        info = False
        naglowek = False
        zawartosc = False
        towary = False
        Return True
    End Function

    ''' <summary>
    ''' Rearranges text in year, month, day order into day.month.year with dots, for example
    ''' "12345678" into "78.56.1234". No date parsing is done, so shorter input gives a partly empty
    ''' result.
    ''' </summary>
    Public Function date_to_txt8(txt)
        Dim d As String = ""
        d = Mid(txt, 7, 2) & "." & Mid(txt, 5, 2) & "." & Mid(txt, 1, 4)
        Return d
    End Function

    ''' <summary>
    ''' Clears the grid, every header field and the labels, leaving the same state as before any
    ''' file was loaded.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        DataGridView1.Rows.Clear()

        nazwa_pliku = ""
        numer_fv = ""
        data_fv = ""
        termin_plat = ""
        nazwa_odbiorcy = ""
        kod_odbiorcy = ""
        miasto_odbiorcy = ""
        ulica_odbiorcy = ""
        nip_odbiorcy = ""
        dozaplaty = ""

        Label51.Text = ""
        Label52.Text = ""
        Label53.Text = ""
        Label54.Text = ""

    End Sub

    ''' <summary>
    ''' Writes nazwa_pliku.txt in the program folder with one semicolon-separated line per grid row:
    ''' ean, quantity, net price, name, vat, an empty field, unit and numer_fv. Cells are read by
    ''' designer column name, so renaming a grid column changes what is written.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If DataGridView1.Rows.Count = 0 Then
            _okno_.Label1.Text = "Brak danych"
            _okno_.ShowDialog()
            Exit Sub
        End If
        If System.IO.File.Exists(Application.StartupPath & "\" & nazwa_pliku & ".txt") Then System.IO.File.Delete(Application.StartupPath & "\" & nazwa_pliku & ".txt")
        Dim fileStream As New System.IO.FileStream(Application.StartupPath & "\" & nazwa_pliku & ".txt", System.IO.FileMode.Create, System.IO.FileAccess.Write)
        Dim txt1 As New StreamWriter(fileStream, System.Text.Encoding.Default)
        ' The row count is converted to Int16, so more than 32767 rows cannot be exported.
        Dim il As Int16 = Convert.ToInt16(DataGridView1.RowCount)
        Dim i As Integer
        Dim ilosc, nazwa_tow, netto, w2, kod_m, vat, ean As String
        Try
            For i = 0 To il - 1
                kod_m = Convert.ToString(DataGridView1.Rows(i).Cells("jm").Value)
                ' The nazwa cell must hold a value on every row, because it is read with ToString
                ' rather than Convert.ToString. Semicolons are removed because they are the field
                ' separator.
                nazwa_tow = DataGridView1.Rows(i).Cells("nazwa").Value.ToString.Replace(";", "")
                vat = Convert.ToString(DataGridView1.Rows(i).Cells("podatek0").Value)
                ilosc = Convert.ToString(DataGridView1.Rows(i).Cells("ilosc").Value)
                netto = Convert.ToString(DataGridView1.Rows(i).Cells("netto").Value)
                ean = Convert.ToString(DataGridView1.Rows(i).Cells("ean").Value)
                ' A whole-number quantity loses its fraction, so 3,00 is written as 3. Any other
                ' text is kept and only has its commas turned into dots.
                If IsNumeric(ilosc) Then
                    If Convert.ToDouble(ilosc) = Int(Convert.ToDouble(ilosc)) Then
                        ilosc = Convert.ToString(Int(Convert.ToDouble(ilosc)))
                    End If
                End If
                w2 = ""
                txt1.WriteLine(ean & ";" & przecinek_na_kropka(ilosc) & ";" & przecinek_na_kropka(netto) & ";" & nazwa_tow & ";" & vat & ";" & w2 & ";" & kod_m & ";" & numer_fv)
            Next i
        Catch
            ' The file is closed before the error goes on, so it is not left open and locked.
            txt1.Close()
            Throw
        End Try
        txt1.Close()
        _okno_.Label1.Text = "Powstał plik: " & nazwa_pliku & ".txt"
        _okno_.ShowDialog()
    End Sub

    ''' <summary>
    ''' Writes a Key:value text order with fixed issuer lines, the recipient fields, one Linia line
    ''' per grid row and then per-rate totals. The Linia lines use the same tag{value} form that
    ''' ReadTXTfile reads back through wartosc_znacznika.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        If DataGridView1.Rows.Count = 0 Then
            _okno_.Label1.Text = "Brak danych"
            _okno_.ShowDialog()
            Exit Sub
        End If
        If System.IO.File.Exists(Application.StartupPath & "\" & nazwa_pliku & ".txt") Then System.IO.File.Delete(Application.StartupPath & "\" & nazwa_pliku & ".txt")
        Dim fileStream As New System.IO.FileStream(Application.StartupPath & "\" & nazwa_pliku & ".txt", System.IO.FileMode.Create, System.IO.FileAccess.Write)
        Dim txt1 As New StreamWriter(fileStream, System.Text.Encoding.Default)
        Dim il As Int16 = Convert.ToInt16(DataGridView1.RowCount)
        Dim i As Integer
        Dim ilosc, nazwa_tow, kod_m, wbrutto, netto, ean, podatek0, wnetto, wvat As String
        ' Net and VAT sums are kept for the rates 23, 8 and 5. wartosc_brutto adds up the gross
        ' value of every row.
        Dim suma_net23, suma_net8, suma_net5, suma_vat23, suma_vat8, suma_vat5, wartosc_brutto As Double
        suma_net23 = 0
        suma_net8 = 0
        suma_net5 = 0
        suma_vat23 = 0
        suma_vat8 = 0
        suma_vat5 = 0
        wartosc_brutto = 0
        txt1.WriteLine("TypPolskichLiter:LA")
        txt1.WriteLine("TypDok:FAKTURA")
        txt1.WriteLine("NrDok:" & numer_fv)
        txt1.WriteLine("Data:" & data_fv)
        txt1.WriteLine("TerminPlatn:" & termin_plat)
        txt1.WriteLine("IndeksCentralny:SWW")
        txt1.WriteLine("NazwaWystawcy:Firma Handlowa Przykład")
        txt1.WriteLine("AdresWystawcy:00-950 Przykładowo Testowa 1")
        txt1.WriteLine("KodWystawcy:00-950")
        txt1.WriteLine("MiastoWystawcy:Przykładowo")
        txt1.WriteLine("UlicaWystawcy:Testowa 1")
        txt1.WriteLine("NipWystawcy:000-000-00-00")
        txt1.WriteLine("BankWystawcy:")
        txt1.WriteLine("KontoWystawcy:")
        txt1.WriteLine("TelefonWystawcy:(0-00) 000-00-00")
        txt1.WriteLine("NrWystawcyWSieciSklepow:0")
        txt1.WriteLine("NazwaOdbiorcy:" & nazwa_odbiorcy)
        txt1.WriteLine("AdresOdbiorcy:" & kod_odbiorcy & " " & miasto_odbiorcy & " " & ulica_odbiorcy)
        txt1.WriteLine("KodOdbiorcy:" & kod_odbiorcy)
        txt1.WriteLine("MiastoOdbiorcy:" & miasto_odbiorcy)
        txt1.WriteLine("UlicaOdbiorcy:" & ulica_odbiorcy)
        txt1.WriteLine("NipOdbiorcy:" & nip_odbiorcy)
        txt1.WriteLine("KontoOdbiorcy:")
        txt1.WriteLine("TelefonOdbiorcy:")
        txt1.WriteLine("NrOdbiorcyWSieciSklepow:")
        ' The line count is the grid's row count, written before the lines themselves.
        txt1.WriteLine("IloscLinii:" & il.ToString)
        Try
            For i = 0 To il - 1
                kod_m = Convert.ToString(DataGridView1.Rows(i).Cells("jm").Value)
                nazwa_tow = DataGridView1.Rows(i).Cells("nazwa").Value.ToString.Replace(";", "")
                podatek0 = Convert.ToString(DataGridView1.Rows(i).Cells("podatek0").Value)
                ilosc = Convert.ToString(DataGridView1.Rows(i).Cells("ilosc").Value)
                netto = Convert.ToString(DataGridView1.Rows(i).Cells("netto").Value)
                ean = Convert.ToString(DataGridView1.Rows(i).Cells("ean").Value)
                wnetto = Convert.ToString(DataGridView1.Rows(i).Cells("wnetto").Value)
                wvat = Convert.ToString(DataGridView1.Rows(i).Cells("wvat").Value)
                wbrutto = Convert.ToString(DataGridView1.Rows(i).Cells("wbrutto").Value)
                ' A rate matches only as the exact text 23, 8 or 5. Any other rate, such as "0" or
                ' "23%", adds nothing to the per-rate sums but still counts toward wartosc_brutto.
                If podatek0 = "23" Then
                    suma_net23 = suma_net23 + Convert.ToDouble(wnetto.Replace(".", ","))
                    suma_vat23 = suma_vat23 + Convert.ToDouble(wvat.Replace(".", ","))
                End If
                If podatek0 = "8" Then
                    suma_net8 = suma_net8 + Convert.ToDouble(wnetto.Replace(".", ","))
                    suma_vat8 = suma_vat8 + Convert.ToDouble(wvat.Replace(".", ","))
                End If
                If podatek0 = "5" Then
                    suma_net5 = suma_net5 + Convert.ToDouble(wnetto.Replace(".", ","))
                    suma_vat5 = suma_vat5 + Convert.ToDouble(wvat.Replace(".", ","))
                End If
                ' wbrutto is converted on every row, so it must hold a number on every row. wnetto and wvat
                ' need to be numbers only on rows whose rate is 23, 8 or 5.
                wartosc_brutto = wartosc_brutto + Convert.ToDouble(wbrutto.Replace(".", ","))
                If IsNumeric(ilosc) Then
                    If Convert.ToDouble(ilosc) = Int(Convert.ToDouble(ilosc)) Then
                        ilosc = Convert.ToString(Int(Convert.ToDouble(ilosc)))
                    End If
                End If
                ' Example output:
                ' Linia:Nazwa{Cukier}Kod{123}Sww{}PKWiU{}Vat{23}Jm{szt}Ilosc{2}Cena{n1.50}Wartosc{n3.00}CenaSp{n3.69}.
                ' The name is trimmed, and the price cells are written exactly as they appear in
                ' the grid.
                txt1.WriteLine("Linia:" & "Nazwa{" & Trim(nazwa_tow) & "}" & "Kod{" & ean & "}" & "Sww{" & "}" & "PKWiU{" & "}" & "Vat{" & podatek0 & "}" & "Jm{" & kod_m & "}" & "Ilosc{" & ilosc & "}" & "Cena{n" & netto & "}" & "Wartosc{n" & wnetto & "}" & "CenaSp{n" & wbrutto & "}")
            Next i
        Catch
            ' The file is closed before the error goes on, so it is not left open and locked.
            txt1.Close()
            Throw
        End Try
        ' A Stawka line is written only for a rate whose net sum is above zero. Its VAT total is
        ' the net sum times the rate: a net sum of 100 at 23 gives SumaVat{23.00}, with the
        ' formatted comma changed to a dot.
        If suma_net23 > 0 Then txt1.WriteLine("Stawka:Vat{23}SumaNet{" & Format(suma_net23, "0.00").Replace(",", ".") & "}SumaVat{" & Format(suma_net23 * 0.23, "0.00").Replace(",", ".") & "}")
        If suma_net8 > 0 Then txt1.WriteLine("Stawka:Vat{8}SumaNet{" & Format(suma_net8, "0.00").Replace(",", ".") & "}SumaVat{" & Format(suma_net8 * 0.08, "0.00").Replace(",", ".") & "}")
        If suma_net5 > 0 Then txt1.WriteLine("Stawka:Vat{5}SumaNet{" & Format(suma_net5, "0.00").Replace(",", ".") & "}SumaVat{" & Format(suma_net5 * 0.05, "0.00").Replace(",", ".") & "}")
        ' The amount due is copied from the loaded file, not computed from the lines.
        txt1.WriteLine("DoZaplaty:" & dozaplaty)
        txt1.Close()
        _okno_.Label1.Text = "Powstał plik: " & nazwa_pliku & ".txt"
        _okno_.ShowDialog()
    End Sub

    ''' <summary>
    ''' Writes nazwa_pliku.fs2 in the program folder in a pipe-separated layout. Each bracketed
    ''' section line lists the field names that the line after it fills: a document line, a header
    ''' line, and then one line per grid row.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        If DataGridView1.Rows.Count = 0 Then
            _okno_.Label1.Text = "Brak danych"
            _okno_.ShowDialog()
            Exit Sub
        End If
        If System.IO.File.Exists(Application.StartupPath & "\" & nazwa_pliku & ".fs2") Then System.IO.File.Delete(Application.StartupPath & "\" & nazwa_pliku & ".fs2")
        Dim fileStream As New System.IO.FileStream(Application.StartupPath & "\" & nazwa_pliku & ".fs2", System.IO.FileMode.Create, System.IO.FileAccess.Write)
        Dim txt1 As New StreamWriter(fileStream, System.Text.Encoding.Default)
        txt1.WriteLine("[DOKUMENT](PROGRAM|WERSJA|DATA|IL_DOK|NRY_ZAM)")
        ' txt_to_date reorders a day.month.year text, so "ab.cd.efgh" becomes "efgh.cd.ab". The
        ' time of day is always written as midnight.
        txt1.WriteLine("Eldorado 2000|1.0.0|" & txt_to_date(data_fv) & " 00:00:00" & "|1||")
        txt1.WriteLine("[NAGLOWEK](FIRMA_KOD|FILIA_KOD|ODB_KOD|PLA_KOD|NR_FAK|NIP|WARTOSC|DATA_WYST|PLATNOSC|ILOSC_POZ)")
        Dim il As Int16 = Convert.ToInt16(DataGridView1.RowCount)
        ' The payment flag is G when data_fv and termin_plat are the same text and P otherwise.
        ' The item count is the grid's row count.
        txt1.WriteLine("1|1|SUBIEKT|SUBIEKT|" & numer_fv & "|" & nip_odbiorcy & "|" & dozaplaty & "|" & txt_to_date(data_fv) & " 00:00:00|" & IIf(data_fv = termin_plat, "G", "P") & "|" & il)
        txt1.WriteLine("[POZYCJE](INDEKS|IL_OPK_ZB|ILOSC|CENA_N|VAT|J_M|OPAKOWANIE|KOD_KR|WARTOSC_N|NAZWA|SWW|INDEKS_ODB|CENA_DET|IL_W_DISP)")
        Dim i As Integer
        Dim ilosc, nazwa_tow, kod, netto, w2, kod_m, vat, ean, wnetto As String
        Try
            For i = 0 To il - 1
                kod = Convert.ToString(DataGridView1.Rows(i).Cells("indeks").Value)
                kod_m = Convert.ToString(DataGridView1.Rows(i).Cells("jm").Value)
                nazwa_tow = DataGridView1.Rows(i).Cells("nazwa").Value.ToString.Replace(";", "")
                vat = Convert.ToString(DataGridView1.Rows(i).Cells("podatek0").Value)
                ilosc = Convert.ToString(DataGridView1.Rows(i).Cells("ilosc").Value)
                netto = Convert.ToString(DataGridView1.Rows(i).Cells("netto").Value)
                ean = Convert.ToString(DataGridView1.Rows(i).Cells("ean").Value)
                wnetto = Convert.ToString(DataGridView1.Rows(i).Cells("wnetto").Value)
                If IsNumeric(ilosc) Then
                    If Convert.ToDouble(ilosc) = Int(Convert.ToDouble(ilosc)) Then
                        ilosc = Convert.ToString(Int(Convert.ToDouble(ilosc)))
                    End If
                End If
                w2 = ""
                ' Line layout: index, a fixed 1, quantity, net price, vat and unit, then an empty
                ' field, ean, net value and name, followed by empty fields. Commas in numbers are
                ' turned into dots.
                txt1.WriteLine(kod & "|1|" & przecinek_na_kropka(ilosc) & "|" & przecinek_na_kropka(netto) & "|" & vat & "|" & kod_m & "||" & ean & "|" & przecinek_na_kropka(wnetto) & "|" & nazwa_tow & "|" & w2 & "|||")
            Next
        Catch
            ' The file is closed before the error goes on, so it is not left open and locked.
            txt1.Close()
            Throw
        End Try
        txt1.Close()
        _okno_.Label1.Text = "Powstał plik: " & nazwa_pliku & ".fs2"
        _okno_.ShowDialog()
    End Sub
    ''' <summary>
    ''' Copies the text one character at a time, turning each comma into a dot, so "12,50" becomes
    ''' "12.50". Other characters pass through unchanged, and the Int16 loop index limits the input
    ''' to 32767 characters.
    ''' </summary>
    Public Function przecinek_na_kropka(tekst)
        Dim c As String = ""
        Dim i As Int16 = 0
        Dim ch As String = ""
        For i = 1 To Len(tekst)
            ch = Mid(tekst, i, 1)
            Select Case ch
                Case ","
                    ch = "."
            End Select
            c &= ch
        Next
        Return c
    End Function

    ''' <summary>
    ''' Replaces every character of znaki found in str with an underscore, so "FV/12/AB" becomes
    ''' "FV_12_AB". The readers use it to turn a document number into a usable file name.
    ''' </summary>
    Public Function wytnij_znaki(str, znaki)
        Dim temp_txt As String = str.ToString
        Dim i As Integer
        For i = 1 To Len(znaki)
            temp_txt = temp_txt.Replace(Mid(znaki, i, 1), "_")
        Next
        Return temp_txt
    End Function

    ''' <summary>
    ''' Opens the address with the system's default handler.
    ''' </summary>
    Private Sub ToolStripLabel1_Click(sender As Object, e As EventArgs) Handles ToolStripLabel1.Click
        Dim strurl As String = "http://www.firma-przyklad.example/"
        System.Diagnostics.Process.Start(strurl)
    End Sub

    ''' <summary>
    ''' Reads a day.month.year text by position and returns year.month.day. The input must use
    ''' two-digit day and month fields, or the pieces shift.
    ''' </summary>
    Public Function txt_to_date(txt)
        Dim d As String = ""
        d = Mid(txt, 7, 4) & "." & Mid(txt, 4, 2) & "." & Mid(txt, 1, 2)
        Return d
    End Function


    ''' <summary>
    ''' Draws the recipient header and a table with the columns line number, name, code, quantity
    ''' and price onto A4-style pages, then saves nazwa_pliku.pdf. Vertical positions are in points
    ''' from the top of the page. Each row adds wciecie_txt, and a new page starts once the position
    ''' passes 790.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click

        If DataGridView1.Rows.Count = 0 Then
            _okno_.Label1.Text = "Brak danych"
            _okno_.ShowDialog()
            Exit Sub
        End If

        ' Layout constants in points: a left margin of 25, a top offset of 20, a row step of 14
        ' and a section gap of 16. wciecie_txt and wciecie2_txt are Strings that VB converts to
        ' numbers when they are added to the Single position.
        Dim margines As Single = 25
        Dim wciecie_na_tekst As Single = 20
        Dim pozycja_pionowa As Single = 0
        pozycja_pionowa = pozycja_pionowa + wciecie_na_tekst
        Dim przesuniecie As Integer = 0
        'Tworzenie Dokumentu Pdf"
        Dim document As PdfSharp.Pdf.PdfDocument = New PdfSharp.Pdf.PdfDocument
        document.Info.Title = "Utworzony przez program GARRATRA"
        document.Info.Author = "biuro@firma-przyklad.example"
        'Utworzenie strony w dokumencie PDF"
        Dim pdfPage As PdfSharp.Pdf.PdfPage = document.AddPage()
        pdfPage.Orientation = PdfSharp.PageOrientation.Portrait
        Dim graph As PdfSharp.Drawing.XGraphics = PdfSharp.Drawing.XGraphics.FromPdfPage(pdfPage)

        ' Without the Windows fonts, Arial and Verdana fall back to the fonts that PDFsharp ships.
        PdfSharp.Fonts.GlobalFontSettings.FallbackFontResolver = New PdfSharp.Snippets.Font.FailsafeFontResolver()
        ' Unicode encoding lets non-ASCII text, such as the Polish letters in the headings, be
        ' drawn with these fonts.
        Dim options As PdfSharp.Drawing.XPdfFontOptions = New PdfSharp.Drawing.XPdfFontOptions(PdfSharp.Pdf.PdfFontEncoding.Unicode, PdfSharp.Pdf.PdfFontEmbedding.Automatic)
        Dim timesFont5 As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont("Arial", 5, PdfSharp.Drawing.XFontStyleEx.Regular, options)
        Dim timesFont6 As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont("Arial", 6, PdfSharp.Drawing.XFontStyleEx.Regular, options)
        Dim timesFont7 As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont("Arial", 7, PdfSharp.Drawing.XFontStyleEx.Regular, options)
        Dim timesFont8 As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont("Arial", 8, PdfSharp.Drawing.XFontStyleEx.Regular, options)
        Dim timesFont9 As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont("Arial", 9, PdfSharp.Drawing.XFontStyleEx.Regular, options)
        Dim timesFont10 As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont("Arial", 10, PdfSharp.Drawing.XFontStyleEx.Regular, options)
        Dim timesFont11 As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont("Arial", 11, PdfSharp.Drawing.XFontStyleEx.Regular, options)
        Dim timesFont12 As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont("Arial", 12, PdfSharp.Drawing.XFontStyleEx.Regular, options)
        Dim timesFont13 As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont("Arial", 13, PdfSharp.Drawing.XFontStyleEx.Regular, options)
        Dim timesFont14 As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont("Arial", 14, PdfSharp.Drawing.XFontStyleEx.Regular, options)
        Dim timesFont15 As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont("Arial", 15, PdfSharp.Drawing.XFontStyleEx.Regular, options)
        Dim timesFont16 As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont("Arial", 16, PdfSharp.Drawing.XFontStyleEx.Regular, options)
        Dim timesFont26 As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont("Arial", 26, PdfSharp.Drawing.XFontStyleEx.Regular, options)

        Dim timesFontv5 As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont("Verdana", 5, PdfSharp.Drawing.XFontStyleEx.Regular, options)
        Dim timesFontv6 As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont("Verdana", 6, PdfSharp.Drawing.XFontStyleEx.Regular, options)
        Dim timesFontv7 As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont("Verdana", 7, PdfSharp.Drawing.XFontStyleEx.Regular, options)
        Dim timesFontv8 As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont("Verdana", 8, PdfSharp.Drawing.XFontStyleEx.Regular, options)
        Dim timesFontv9 As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont("Verdana", 9, PdfSharp.Drawing.XFontStyleEx.Regular, options)
        Dim timesFontv10 As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont("Verdana", 10, PdfSharp.Drawing.XFontStyleEx.Regular, options)
        Dim timesFontv11 As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont("Verdana", 11, PdfSharp.Drawing.XFontStyleEx.Regular, options)
        Dim timesFontv12 As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont("Verdana", 12, PdfSharp.Drawing.XFontStyleEx.Regular, options)
        Dim timesFontv13 As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont("Verdana", 13, PdfSharp.Drawing.XFontStyleEx.Regular, options)
        Dim timesFontv14 As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont("Verdana", 14, PdfSharp.Drawing.XFontStyleEx.Regular, options)
        Dim timesFontv15 As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont("Verdana", 15, PdfSharp.Drawing.XFontStyleEx.Regular, options)
        Dim timesFontv16 As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont("Verdana", 16, PdfSharp.Drawing.XFontStyleEx.Regular, options)
        Dim timesFontv26 As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont("Verdana", 26, PdfSharp.Drawing.XFontStyleEx.Regular, options)

        Dim timesFontvb7 As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont("Verdana", 7, PdfSharp.Drawing.XFontStyleEx.Bold, options)
        Dim timesFontvb8 As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont("Verdana", 8, PdfSharp.Drawing.XFontStyleEx.Bold, options)

        ' The table headings and rows use 12-point Arial. The header block uses 10-point Arial.
        Dim timesFont As PdfSharp.Drawing.XFont = timesFont12
        Dim wciecie_txt As String = 14
        Dim wciecie2_txt As String = 16
        Dim nr_strony As Int16 = 1

        Dim br As PdfSharp.Drawing.XPen


        'Format do numeów stron"
        Dim formatnumerow As PdfSharp.Drawing.XStringFormat = New PdfSharp.Drawing.XStringFormat
        formatnumerow.Alignment = PdfSharp.Drawing.XStringAlignment.Center

        Dim format As PdfSharp.Drawing.XStringFormat = New PdfSharp.Drawing.XStringFormat
        ' Far alignment puts the end of the text at the given X, so the line number, quantity and
        ' price columns are right-aligned.
        format.Alignment = PdfSharp.Drawing.XStringAlignment.Far

        Dim donPRAWO As PdfSharp.Drawing.XStringFormat = New PdfSharp.Drawing.XStringFormat
        donPRAWO.Alignment = PdfSharp.Drawing.XStringAlignment.Far

        'Dodawanie tekstu w nagłówku dokumentu "

        pozycja_pionowa = pozycja_pionowa + wciecie2_txt
        Dim txt As String
        'Pisanie informacji z FV
        txt = "Nazwa"
        ' Each caption is drawn at x = margin + 5 and its value 40 points further right. The date
        ' is right-aligned so that it ends at x = 565.
        graph.DrawString(txt, timesFont10, PdfSharp.Drawing.XBrushes.Black, New PdfSharp.Drawing.XPoint(margines + 5, pozycja_pionowa), New PdfSharp.Drawing.XStringFormat)
        txt = Label51.Text
        graph.DrawString(txt, timesFont10, PdfSharp.Drawing.XBrushes.Black, New PdfSharp.Drawing.XPoint(margines + 5 + 40, pozycja_pionowa), New PdfSharp.Drawing.XStringFormat)
        txt = "Data " & data_fv
        graph.DrawString(txt, timesFont10, PdfSharp.Drawing.XBrushes.Black, New PdfSharp.Drawing.XPoint(margines + 540, pozycja_pionowa), format)
        pozycja_pionowa = pozycja_pionowa + wciecie_txt
        txt = "Adres"
        graph.DrawString(txt, timesFont10, PdfSharp.Drawing.XBrushes.Black, New PdfSharp.Drawing.XPoint(margines + 5, pozycja_pionowa), New PdfSharp.Drawing.XStringFormat)
        txt = Label52.Text
        graph.DrawString(txt, timesFont10, PdfSharp.Drawing.XBrushes.Black, New PdfSharp.Drawing.XPoint(margines + 5 + 40, pozycja_pionowa), New PdfSharp.Drawing.XStringFormat)
        pozycja_pionowa = pozycja_pionowa + wciecie_txt
        txt = "NIP"
        graph.DrawString(txt, timesFont10, PdfSharp.Drawing.XBrushes.Black, New PdfSharp.Drawing.XPoint(margines + 5, pozycja_pionowa), New PdfSharp.Drawing.XStringFormat)
        txt = Label53.Text
        graph.DrawString(txt, timesFont10, PdfSharp.Drawing.XBrushes.Black, New PdfSharp.Drawing.XPoint(margines + 5 + 40, pozycja_pionowa), New PdfSharp.Drawing.XStringFormat)
        pozycja_pionowa = pozycja_pionowa + wciecie_txt
        txt = "Numer"
        graph.DrawString(txt, timesFont10, PdfSharp.Drawing.XBrushes.Black, New PdfSharp.Drawing.XPoint(margines + 5, pozycja_pionowa), New PdfSharp.Drawing.XStringFormat)
        txt = Label54.Text
        graph.DrawString(txt, timesFont10, PdfSharp.Drawing.XBrushes.Black, New PdfSharp.Drawing.XPoint(margines + 5 + 40, pozycja_pionowa), New PdfSharp.Drawing.XStringFormat)

        pozycja_pionowa = pozycja_pionowa + wciecie2_txt
        txt = "ZAMÓWIENIE"
        graph.DrawString(txt, timesFont26, PdfSharp.Drawing.XBrushes.Black, New PdfSharp.Drawing.XPoint(margines + 190, pozycja_pionowa), New PdfSharp.Drawing.XStringFormat)

        ' Three section gaps lie between the title and the column headings.
        pozycja_pionowa = pozycja_pionowa + wciecie2_txt + wciecie2_txt + wciecie2_txt
        br = New PdfSharp.Drawing.XPen(PdfSharp.Drawing.XColor.FromArgb(0, 0, 0), 1)
        Dim brb As PdfSharp.Drawing.XPen = New PdfSharp.Drawing.XPen(PdfSharp.Drawing.XColor.FromArgb(0, 0, 0), 0.5)

        txt = "Lp"
        graph.DrawString(txt, timesFont, PdfSharp.Drawing.XBrushes.Black, New PdfSharp.Drawing.XPoint(margines + 5 + 18, pozycja_pionowa), format)
        txt = "Nazwa"
        graph.DrawString(txt, timesFont, PdfSharp.Drawing.XBrushes.Black, New PdfSharp.Drawing.XPoint(margines + 40, pozycja_pionowa), New PdfSharp.Drawing.XStringFormat)
        txt = "Kod"
        graph.DrawString(txt, timesFont, PdfSharp.Drawing.XBrushes.Black, New PdfSharp.Drawing.XPoint(margines + 280, pozycja_pionowa), New PdfSharp.Drawing.XStringFormat)
        txt = "Ilość"
        graph.DrawString(txt, timesFont, PdfSharp.Drawing.XBrushes.Black, New PdfSharp.Drawing.XPoint(margines + 380 + 45, pozycja_pionowa), format)
        txt = "Cena"
        graph.DrawString(txt, timesFont, PdfSharp.Drawing.XBrushes.Black, New PdfSharp.Drawing.XPoint(margines + 440 + 45, pozycja_pionowa), format)
        pozycja_pionowa = pozycja_pionowa + wciecie_txt
        ' The footer line is drawn at y = 806, and the page number at 811.
        Dim stronaWys As Int16 = 786

        Dim i As Integer
        For i = 0 To DataGridView1.RowCount - 1
            ' Worked layout: the first row lands at y = 156, after 20, 16, three steps of 14, 16,
            ' 48 and 14. Rows up to y = 786 fit, which is 46 rows. The 47th row would sit at 800,
            ' so the footer is drawn on the current page, a new page begins, y restarts at 20 and
            ' the page number rises. The column headings are not repeated on later pages.
            If pozycja_pionowa > 790 Then
                graph.DrawRectangle(br, 22, stronaWys + 20, 553, 0.7)  'Linia podzialu
                graph.DrawString("strona " & nr_strony.ToString, timesFont8, PdfSharp.Drawing.XBrushes.Black, New PdfSharp.Drawing.XPoint(margines + 260, stronaWys + 25), New PdfSharp.Drawing.XStringFormat)
                pdfPage = document.AddPage()
                pdfPage.Orientation = PdfSharp.PageOrientation.Portrait
                graph = PdfSharp.Drawing.XGraphics.FromPdfPage(pdfPage)
                pozycja_pionowa = 0 + wciecie_na_tekst
                nr_strony = nr_strony + 1

            End If
            ' Grid columns 0, 2, 3, 6 and 7 are printed. The prices are shown exactly as the grid
            ' holds them.
            txt = Convert.ToString(DataGridView1.Rows(i).Cells(0).Value)
            graph.DrawString(txt, timesFont, PdfSharp.Drawing.XBrushes.Black, New PdfSharp.Drawing.XPoint(margines + 5 + 18, pozycja_pionowa), format)
            txt = Convert.ToString(DataGridView1.Rows(i).Cells(2).Value)
            graph.DrawString(txt, timesFont, PdfSharp.Drawing.XBrushes.Black, New PdfSharp.Drawing.XPoint(margines + 40, pozycja_pionowa), New PdfSharp.Drawing.XStringFormat)
            txt = Convert.ToString(DataGridView1.Rows(i).Cells(3).Value)
            graph.DrawString(txt, timesFont, PdfSharp.Drawing.XBrushes.Black, New PdfSharp.Drawing.XPoint(margines + 280, pozycja_pionowa), New PdfSharp.Drawing.XStringFormat)
            txt = Convert.ToString(DataGridView1.Rows(i).Cells(6).Value)
            graph.DrawString(txt, timesFont, PdfSharp.Drawing.XBrushes.Black, New PdfSharp.Drawing.XPoint(margines + 380 + 45, pozycja_pionowa), format)
            txt = Convert.ToString(DataGridView1.Rows(i).Cells(7).Value)
            graph.DrawString(txt, timesFont, PdfSharp.Drawing.XBrushes.Black, New PdfSharp.Drawing.XPoint(margines + 440 + 45, pozycja_pionowa), format)
            pozycja_pionowa = pozycja_pionowa + wciecie_txt


        Next i
        ' The last page gets a thinner footer line than the pages closed inside the loop.
        graph.DrawRectangle(brb, 22, stronaWys + 20, 553, 0.5)  'Linia podzialu

        graph.DrawString("strona " & nr_strony.ToString, timesFont8, PdfSharp.Drawing.XBrushes.Black, New PdfSharp.Drawing.XPoint(margines + 260, stronaWys + 25), New PdfSharp.Drawing.XStringFormat)


        ' Without a document number, the PDF is named after the current time as HHmmss.
        If Len(nazwa_pliku) = 0 Then
            nazwa_pliku = Strings.Format(Now, "HHmmss")
        End If
        ' The name is relative, so the PDF goes to the process's current directory, whereas the
        ' other exporters write to Application.StartupPath.
        Dim filename As String = nazwa_pliku & ".pdf"
        'Deleting a dupplicate file if it already exists
        If System.IO.File.Exists(filename) Then
            ' If the delete fails, the error is ignored and Save is attempted anyway.
            Try
                System.IO.File.Delete(filename)
            Catch
            End Try
        End If
        document.Save(filename)
        _okno_.Label1.Text = "Powstał plik: " & nazwa_pliku & ".pdf"
        _okno_.ShowDialog()
    End Sub

End Class
