Public Class StartTests
    <Fact>
    Public Sub MainWindowComesUpWithItsMenusBehindTheStartCheck()
        Dim f = Main
        Assert.True(Run(Function() f.Visible).Count = 0)
        Assert.Equal({"File", "Options", "Live-Traffic", "Reports", "Airports", "Aircraft", "Help"}, f.MenuStrip1.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text))
        Assert.Contains(StartDialogs, Function(s) s.Contains("shell32"))
    End Sub
End Class
