Imports System.IO

Module Module2


    ''' <summary>
    ''' A missing file and an empty file both return an empty string.
    ''' </summary>
    Function loadtext(ByVal f As String) As String
        If chk_exists(f, 0) = False Then
            loadtext = ""
        Else
            loadtext = My.Computer.FileSystem.ReadAllText(f)
            ' Lets pending form messages run after a possibly slow read.
            Application.DoEvents()
            Application.DoEvents()
            Application.DoEvents()
        End If
    End Function
    ''' <summary>
    ''' Any aa other than 0 checks for a folder.
    ''' </summary>
    Function chk_exists(ByVal f As String, ByVal aa As Integer) As Boolean 'aa = 0 if looking for a file and 1 if looking for a folder
        If aa = 0 Then
            chk_exists = File.Exists(f)
            Application.DoEvents()
        Else
            chk_exists = Directory.Exists(f)
        End If
    End Function
    ''' <summary>
    ''' With aa = 1, "C:\a\b.txt" gives "b.txt"; otherwise it gives "C:\a\". With no backslash, aa =
    ''' 1 gives "" and other values return ss unchanged. A slash counts as a backslash.
    ''' </summary>
    Public Function ftrim(ByVal ss As String, ByVal aa As Integer) As String
        On Error Resume Next
        Dim str As String
        Dim p As Long
        p = InStrRev(Replace(ss, "/", "\"), "\")
        str = ""
        If p > 0 Then
            str = Mid(ss, p + 1)
        End If
        If aa = 1 Then
            ftrim = str
            Exit Function
        Else
            ftrim = Left(ss, Len(ss) - Len(str))
        End If
    End Function
    Function get_default_types() As String
        Dim a As String
        a = "Airbus 320,Airbus 330,Boeing 737,Boeing 787-10"
        a = a & ",Boeing 747-8i"
        a = a & ",Cessna CJ4 Citation"

        ' Returns the types one per line, joined by CR LF.
        Return Replace(a, ",", vbCrLf)

    End Function
    ''' <summary>
    ''' The prompt appears only when Dir finds f2. The file is not removed here.
    ''' </summary>
    Sub chk_kill(ByVal f2 As String)
        If Dir(f2) <> "" Then
            MsgBox("Please Run Live Model Checker as Administrator")
        End If

    End Sub

End Module
