' Stand-in for Notepad and Explorer, the Windows programs the model checker starts with Shell: it
' shows the text of the file, or the entries of the folder, that it is given, in a window.
Module Viewer
    Sub Show(path As String)
        path = path.Trim(""""c)
        Dim box As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Dock = DockStyle.Fill}
        If IO.Directory.Exists(path) Then
            box.Text = String.Join(vbCrLf, IO.Directory.GetFileSystemEntries(path).Select(Function(e) IO.Path.GetFileName(e)))
        Else
            box.Text = Replace(Replace(IO.File.ReadAllText(path), vbCrLf, vbLf), vbLf, vbCrLf)
        End If
        Dim f As New Form With {.Text = path, .Width = 800, .Height = 600}
        f.Controls.Add(box)
        Application.Run(f)
    End Sub
End Module
