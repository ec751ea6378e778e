''' <summary>
''' Message window of the program: its callers set Label1.Text and show it with ShowDialog. The
''' OK button closes it.
''' </summary>
Public Class _okno_

End Class
