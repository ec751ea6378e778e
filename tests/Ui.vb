Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test gets a Form1 shown as the program shows it and a folder of its own for its files;
''' both go when the test ends.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Protected ReadOnly f As Form1
    Protected ReadOnly dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Protected Sub New()
        Directory.CreateDirectory(dir)
        f = New Form1
        f.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Close()
        Directory.Delete(dir, True)
    End Sub

    ''' <summary>Calls one of Form1's own methods, as its button handler does.</summary>
    Protected Function Run(name As String, ParamArray args() As Object) As Object
        Return GetType(Form1).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(f, args)
    End Function

    Protected Function Field(name As String) As String
        Return GetType(Form1).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)
    End Function

    ''' <summary>
    ''' Runs act and closes the modal window it opens, as a user would. Returns the text of
    ''' _okno_'s Label1 or the MessageBox caption, or Nothing when no window opened.
    ''' </summary>
    Protected Function Dialog(act As Action) As String
        Dim said As String = Nothing
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   For Each w As Form In Application.OpenForms
                                       If w.Visible AndAlso Not TypeOf w Is Form1 Then
                                           said = If(TypeOf w Is _okno_, CType(w, _okno_).Label1.Text, w.Text)
                                           w.Close()
                                           t.Stop()
                                           Exit For
                                       End If
                                   Next
                               End Sub
            t.Start()
            act()
        End Using
        Return said
    End Function

    Protected Function Cells(row As Integer) As String()
        Return f.DataGridView1.Rows(row).Cells.Cast(Of DataGridViewCell).Select(Function(c) Convert.ToString(c.Value)).ToArray()
    End Function

    Protected Function Labels() As String()
        Return {f.Label51.Text, f.Label52.Text, f.Label53.Text, f.Label54.Text}
    End Function

    ''' <summary>An EPP data line of n quoted fields, empty but for the index/value pairs given.</summary>
    Protected Shared Function Fields(n As Integer, ParamArray pairs() As Object) As String
        Dim v As String() = Enumerable.Repeat("", n).ToArray()
        For i = 0 To pairs.Length - 1 Step 2
            v(pairs(i)) = pairs(i + 1)
        Next
        Return """" & String.Join(""",""", v) & """"
    End Function

    ''' <summary>
    ''' Writes invoice FV/12/A of 15.01.2024 as EPP and returns its path. Each item is name,
    ''' quantity, net price, gross price, net value, vat value, gross value, rate; an item given
    ''' twice is one product (one TOWARY line) on two content lines.
    ''' </summary>
    Protected Function Epp(deadline As String, ParamArray items()() As String) As String
        Dim goods = items.Distinct().ToList()
        Dim l As New List(Of String) From {"[INFO]", Fields(5, 0, "1.05"), "", "[NAGLOWEK]",
            Fields(62, 4, "FV/12/A", 13, "Sklep Zażółć", 14, "Kraków", 15, "30-001", 16, "Długa 5", 17, "123-456-78-90", 21, "20240115120000", 29, "123.00", 34, deadline),
            "", "[ZAWARTOSC]"}
        l.AddRange(items.Select(Function(it) Fields(19, 2, "IDX" & goods.IndexOf(it) + 1, 10, it(1), 12, it(2), 14, it(3), 16, it(4), 17, it(5), 18, it(6))))
        l.AddRange({"", "[NAGLOWEK]", """TOWARY""", "", "[ZAWARTOSC]"})
        l.AddRange(goods.Select(Function(it, i) Fields(12, 1, "IDX" & i + 1, 2, "590000000000" & i, 4, it(0), 9, "szt", 10, it(7))))
        Return Write("faktura.epp", String.Join(vbCrLf, l) & vbCrLf, Encoding.Default)
    End Function

    Protected Function Write(name As String, text As String, enc As Encoding) As String
        Dim p As String = Path.Combine(dir, name)
        File.WriteAllText(p, text, enc)
        Return p
    End Function

    ''' <summary>Reads an exported file from where the program writes it, then deletes it.</summary>
    Protected Shared Function Exported(name As String) As String()
        Dim p As String = Path.Combine(Application.StartupPath, name)
        Dim lines As String() = File.ReadAllLines(p, Encoding.Default)
        File.Delete(p)
        Return lines
    End Function
End Class
