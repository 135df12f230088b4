Public Class Edit
    Private Sub Edit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        Me.Icon = Form1.Icon
        ' The global ed flag switches the form between add mode (Button1 shown) and edit mode
        ' (Button2 shown); exactly one of the two buttons is visible.
        Button1.Visible = (ed = False)
        Button2.Visible = (ed = True)
        With Form1
            ' Docks the form over Form1's lv1 column, 200 pixels up from Form1's bottom edge, so
            ' it opens in the same place relative to the main window.
            Me.Left = .Left + .lv1.Left
            Me.Top = .Top + .Height - Me.Height - 200
        End With
    End Sub
    ''' <summary>
    ''' hof and hon switch the wait cursor off and on around the airport search, so every exit path
    ''' of srch_ must call hof first.
    ''' </summary>
    Public Sub hof()
        Cursor = Cursors.Default
    End Sub
    Public Sub hon()
        Cursor = Cursors.WaitCursor
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim z As Boolean
        ' Both coordinate boxes must be filled before anything is added to the lists.
        If Trim(TextBox60.Text) = "" Or Trim(TextBox61.Text) = "" Then
            MsgBox("Coordinates?")
            Exit Sub
        End If
        With Form1
            If .ListBox1.Items.Count > 0 Then
                For i = 0 To .ListBox1.Items.Count - 1
                    ' The duplicate test is a substring match, so a name that appears anywhere
                    ' inside an existing item counts as already present.
                    If InStr(.ListBox1.Items(i), TextBox5.Text) > 0 Then
                        z = True
                        Exit For
                    End If
                Next
            End If
            If z = True Then
                MsgBox("Already contains:" & TextBox5.Text)
                Exit Sub
            End If
            TextBox5.Text = Trim(TextBox5.Text)
            ' ListBox1 holds names and ListBox2 holds the matching coordinate pairs at the same
            ' index, so both must always be added together.
            .ListBox1.Items.Add(TextBox5.Text)
            ' When gdec is set, decimal commas become dots, so for example "51,5" is stored as
            ' "51.5".
            If gdec = True Then
                TextBox60.Text = Replace(TextBox60.Text, ",", ".")
                TextBox61.Text = Replace(TextBox61.Text, ",", ".")
            End If
            .ListBox2.Items.Add(TextBox60.Text & "/" & TextBox61.Text)
            .ListBox1.Refresh()
            .ListBox2.Refresh()
            .ListBox1.SelectedIndex = .ListBox1.Items.Count - 1
        End With
        ' kedit marks the list as changed for code elsewhere that reads this flag.
        kedit = True
    End Sub

    Private Sub Command11_Click(sender As Object, e As EventArgs) Handles Command11.Click
        srch_()
    End Sub
    Public Sub srch_()
        Dim ss() As String
        Dim s, ne As String
        Dim pp As Long, pr As Long, sem As Byte
        Dim z As Boolean
        Dim tdi As String, i As Integer, pz As Long, av As Object, lb As Integer
        Dim buff(400), si As String
        On Error GoTo ErrorHandler
        hon()
        ' The decoded airport file is cached in allairp, so the file is read and decoded only on
        ' the first search.
        If allairp = "" Then
            lb = 0
            ne = Application.StartupPath & "\system\az5"
            si = loadtext(ne)
            av = IO.File.ReadAllBytes(ne)
            tdi = ""
            For pp = 1 To FileLen(ne)
                ' Each byte is XORed with 244 to recover one text character.
                sem = av(pp - 1) Xor 244
                tdi = tdi & Chr(sem)
                ' Text is flushed into buff every 3000 characters, and DoEvents keeps the UI
                ' responsive while a large file decodes.
                If Len(tdi) > 3000 Then
                    buff(lb) = tdi
                    tdi = ""
                    lb = lb + 1
                    Application.DoEvents()
                End If
            Next
            buff(lb) = tdi
            tdi = ""
            For pp = 0 To lb
                If buff(i) <> "" Then tdi = tdi & buff(pp)
            Next
            hof()
            allairp = tdi
        End If
        pz = 1
1:
        si = TextBox5.Text
        If Trim(si) = "" Then hof() : MsgBox("Please enter Airport / ICAO") : Exit Sub
        ' The leading comma anchors the match to the start of a comma-separated field.
        si = "," & si
        hon() : pp = InStr(CInt(pz), allairp, si)
        s = si
        If pp = 0 Then
            ' Falls back to a capitalised first letter and then to all caps, so "abc" is tried as
            ' ",abc", then ",Abc", then ",ABC".
            si = "," & Mid(UCase(si), 2, 1) & Mid(si, 3)
            pp = InStr(CInt(pz), allairp, si)
        End If
        If pp = 0 Then
            si = UCase(si)
            pp = InStr(CInt(pz), allairp, si)
            If pp > 0 Then
                TextBox5.Text = UCase(TextBox5.Text)
            End If
        End If
        If pp = 0 Then
            hof()
            pp = MsgBox("'" & TextBox5.Text & "' not found. Use ICAO instead.", vbInformation)
            Exit Sub
        End If
        If pp > 0 Then
            ' Records are separated by '#', so the last '#' before the hit and the next '#' after
            ' it bound the matching record; pz moves the next search 10 characters past this hit.
            pz = pp + 10 : pr = InStrRev(allairp, "#", pp)
            If pr > 0 Then
                s = Mid(allairp, pr + 1)
                pp = InStr(s, "#")
                If pp > 0 Then
                    s = s.Substring(0, pp - 1)
                End If
                ' Fields 0 and 1 fill the coordinate boxes, and fields 3 and 2 form the displayed
                ' name.
                ss = Split(s, ",")
                With Form1
                    If .ListBox1.Items.Count > 0 Then
                        For i = 0 To .ListBox1.Items.Count - 1
                            If InStr(.ListBox1.Items(i), ss(3)) > 0 Then
                                z = True
                                Exit For
                            End If
                        Next
                    End If
                    hof()
                    If z = True Then
                        i = MsgBox("Already contains :" & ss(3), vbInformation)
                        Exit Sub
                    End If
                    i = MsgBox("Found:" & vbNewLine & vbNewLine & ss(3) & " " & ss(2) & vbNewLine & vbNewLine & "Use Airport?", vbYesNoCancel)
                    If i = vbCancel Then Exit Sub
                    ' Answering No jumps back to label 1 and searches again from pz, offering the
                    ' next matching record.
                    If i <> vbYes Then GoTo 1
                    If i = vbYes Then
                        TextBox5.Text = Trim(TextBox5.Text)
                        TextBox5.Text = ss(3) & " " & ss(2)
                        TextBox60.Text = ss(0)
                        TextBox61.Text = ss(1)
                    End If
                End With
            End If
        End If
        Exit Sub
ErrorHandler:
        Resume Next
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        With Form1
            Dim i As Integer
            i = .ListBox1.SelectedIndex
            TextBox5.Text = Trim(TextBox5.Text)
            ' Edit mode renames only the selected ListBox1 entry; its coordinates in ListBox2 are
            ' left unchanged.
            .ListBox1.Items(i) = TextBox5.Text
        End With
        kedit = True
        Me.Close()
    End Sub
    Private Sub TextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5.KeyPress
        ' Pressing Enter in the name box starts the same search as Command11.
        If e.KeyChar = vbCr Then
            srch_()
        End If
    End Sub
    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged

    End Sub

End Class
