Imports modelchecker

Public Class FormTests
    <Fact>
    Public Sub AboutShowsTheVersion()
        Dim shown = Run(Sub() Main.FileToolStripMenuItem2.PerformClick(), "Close")
        ' The About text must hold the current version from curvers and the current year.
        Assert.Contains("Version " & curvers & " " & ChrW(169) & " " & Year(Now), shown.Single())
    End Sub

    <Fact>
    Public Sub RightClickOnARowCopiesItAfterAskingAndElsewhereDoesNothing()
        ' A fresh copy of the test data keeps each test independent of files earlier tests
        ' changed.
        LoadLog(Data())
        Dim copied As String = Nothing
        Dim shown = Run(Sub()
                            ' Item 4 is the last of the five log rows, the 17:21:11 one. OnMouseUp
                            ' is protected, so it is called through reflection. The clipboard is
                            ' read in the same act, on the program's thread.
                            Main.lv2.FocusedItem = Main.lv2.Items(4)
                            GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main.lv2, {New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)})
                            copied = Clipboard.GetText()
                        End Sub, "Yes")
        Assert.Contains("Copy to memory?", shown.Single())
        Assert.StartsWith("17:21:11 ", copied)
        Assert.Contains(" A20N Swiss ", copied)
        ' On an empty list, a right click asks nothing.
        Assert.Empty(Run(Sub()
                             ' Clearing lv1 first means the right click lands on an empty list.
                             Main.lv1.Items.Clear()
                             GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main.lv1, {New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)})
                         End Sub))
    End Sub
End Class
