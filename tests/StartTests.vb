''' <summary>
''' Checks that a freshly shown Form1 starts with four empty header labels and its fixed background
''' colour.
''' </summary>
Public Class StartTests
    Inherits FormTest

    <Fact>
    Public Sub ShownFormHasClearedLabelsAndItsBackColour()
        Assert.Equal({"", "", "", ""}, Labels())
        Assert.Equal(Color.FromArgb(216, 228, 248).ToArgb(), f.BackColor.ToArgb())
    End Sub
End Class
