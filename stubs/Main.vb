' The entry of stubs.exe: "stubs.exe feed <aircraft file> <port>" runs the stand-in feed server;
' "stubs.exe <path>" shows a file or folder (started as NOTEPAD.EXE and explorer from stubs/path).
Module Main
    Sub Main(args As String())
        If args.Length = 3 AndAlso args(0) = "feed" Then
            FeedServer.Run(args(1), CInt(args(2)))
        ElseIf args.Length > 0 Then
            Viewer.Show(String.Join(" ", args))
        End If
    End Sub
End Module
