''' <summary>
''' Shows an aircraft list, read from a comma-separated titles text, in a ListView whose behaviour
''' depends on the shared ksrch value. Zero offers checkbox filtering, a positive value offers text
''' search, and 2 or more switches to a single-column list of community folders. The load handler
''' sets up controls and columns and fills the shared titles string from system\titles when it is
''' empty, so get_list and search depend on it having run. Both list builders split the text on line
''' feeds, stop at 2048 counted rows, and rely on the new item's index matching a running counter.
''' Clicking a row either offers to copy its text or opens a matching folder in Explorer, and the
''' menu exports the rows as CSV.
''' </summary>
Public Class title
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Me.Close()

    End Sub

    Private Sub title_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any error skips the rest of loading silently through Resume ex, leaving the form as far
        ' as it was set up.
        On Error GoTo eh
        Me.Icon = Form1.Icon
        ' Mode 0 shows the filter button and checkboxes; any positive mode shows the search box
        ' and button instead, and the box takes focus.
        Button2.Visible = (ksrch = 0)
        CheckBox1.Visible = (ksrch = 0)
        CheckBox2.Visible = (ksrch = 0)

        Button3.Visible = (ksrch > 0)
        TextBox1.Visible = (ksrch > 0)
        If TextBox1.Visible Then
            TextBox1.Select()
        End If

        Dim ids As Long, c As String

        With ListView1
            .Clear()
            .View = View.Details
            .FullRowSelect = True
            ' Modes 0 and 1 show title, ICAO and model columns; mode 2 and above use one wide
            ' column for folder lines.
            If ksrch < 2 Then
                .Columns.Add("Title", 400)
                .Columns.Add("ICAO", 300)
                .Columns.Add("Model", 200)
            Else
                .Columns.Add("Community\Folder", 900)
            End If

        End With
        Me.Text = "Aircraft Library"
        If ksrch < 2 Then
            c = Application.StartupPath & "\system\titles"
            ' titles is shared and loaded once; if it is empty and system\titles is missing, the
            ' user is only prompted and titles stays empty.
            If titles = "" Then
                If chk_exists(c, 0) = False Then
                    ids = MsgBox("Compile Aircraft List", MsgBoxStyle.Information)
                Else
                    titles = loadtext(c)
                End If
            End If
            ' Removing carriage returns means a later split on line feeds leaves no trailing CR in
            ' the last field.
            titles = Replace(titles, vbCr, "")
            Application.DoEvents()
            ' Only filter mode fills the list on load; search modes wait for a query.
            If ksrch = 0 Then
                Call get_list()
            End If

        Else

        End If
ex:
        Exit Sub
eh:
        Resume ex
    End Sub
    Public Sub hon()            'CURSOR TO WAIT'
        Me.Cursor = Cursors.WaitCursor
    End Sub

    Public Sub hof()            'CURSOR BACK TO NORMAL'
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Keeps lines by whether their ICAO and model fields are empty. Each line is read as title,
    ''' ICAO field, model field, where an empty field holds only its label.
    ''' </summary>
    Public Sub get_list()
        On Error GoTo eh
        Dim Strings() As String, ids As Long, a() As String, It As Boolean
        Dim cnt As Integer

        Strings = Split(titles, vbLf)
        ids = UBound(Strings)
        ' UBound 0 means the text has no line feed, as with an empty titles string, so it is
        ' treated as not compiled.
        If ids = 0 Then
            MsgBox("Please compile Titles file")
            Exit Sub
        Else
            ListView1.Items.Clear()
            For i As Integer = 0 To ids
                If Strings(i) <> "" Then

                    a = Split(Strings(i), ",")

                    It = False

                    If CheckBox1.Checked = False AndAlso CheckBox2.Checked = False Then
                        ' With neither box ticked, only lines whose ICAO and model fields are both
                        ' bare labels are kept; with both ticked, only lines where both have
                        ' content.
                        If Trim(a(1)) = "ICAO Airline:" And Trim(a(2)) = "model code:" Then      'BOTH CHECKED
                            It = True
                        End If
                    ElseIf CheckBox1.Checked = True AndAlso CheckBox2.Checked = True Then
                        If Trim(a(1)) <> "ICAO Airline:" And Trim(a(2)) <> "model code:" Then 'BOTH NOT CHECKED
                            It = True
                        End If
                    Else
                        ' With one box ticked, e.g. 'X,ICAO Airline: ABC,model code:' has ICAO
                        ' content but no model, so it appears only when CheckBox1 alone is ticked.
                        If CheckBox1.Checked = True AndAlso Trim(a(1)) <> "ICAO Airline:" AndAlso Trim(a(2)) = "model code:" Then
                            'we want Not icao and has icao in text'
                            It = True
                        End If
                        If CheckBox2.Checked = True AndAlso Trim(a(2)) <> "model code:" AndAlso Trim(a(1)) = "ICAO Airline:" Then
                            ' we want Not Model and has Model in text
                            It = True
                        End If

                    End If

                    If It = True Then
                        ListView1.Items.Add(a(0))
                        ' Items(cnt) must be the row just added so the subitems attach to it; cnt
                        ' therefore counts only added rows.
                        ListView1.Items(cnt).SubItems.Add(a(1))
                        ListView1.Items(cnt).SubItems.Add(a(2))
                        cnt += 1
                        If cnt > 2047 Then Exit Sub
                    End If
                End If
            Next
        End If
        Exit Sub

eh:
        ' A malformed line, such as one with fewer than three fields, shows the error text and
        ' execution resumes at the statement after the failing one.
        MsgBox(ErrorToString)
        Resume Next
    End Sub

    ''' <summary>
    ''' Case-insensitive substring search over titles in modes below 2, or, in mode 2 and above,
    ''' over comfolders with the system\iavs text appended directly after it.
    ''' </summary>
    Public Sub search()
        On Error GoTo eh1
        Dim Strings() As String, ids As Long, a() As String
        Dim cnt As Integer, lt As String, pc As String, lt1 As String, comms As String

        lt = ""
        lt1 = Application.StartupPath & "\system\iavs"
        If chk_exists(lt1, 0) = True Then
            lt = loadtext(lt1)
        End If

        pc = ""
        lt1 = ""
        If ksrch < 2 Then
            Strings = Split(titles, vbLf)
        Else
            comms = comfolders & lt
            Strings = Split(comms, vbLf)
        End If

        ids = UBound(Strings)
        If ids = 0 Then
            MsgBox("Please compile Titles file")
            Exit Sub
        End If
        ListView1.Items.Clear()

        lt1 = LCase$(TextBox1.Text)
        ' A blank query returns with the list already cleared.
        If Trim(lt1) = "" Then Exit Sub

        ' The normal cursor is restored at eh, which both the end of the loop and the error path
        ' reach.
        Call hon()
        For i As Integer = 0 To ids
            If Strings(i) <> "" Then

                If InStr(LCase$(Strings(i)), lt1) > 0 Then
                    If ksrch < 2 Then
                        a = Split(Strings(i), ",")

                        ListView1.Items.Add(a(0))
                        ' Labels are stripped so only values show, e.g. 'ICAO Airline: ABC'
                        ' becomes ' ABC'.
                        a(1) = Replace(a(1), "ICAO Airline:", "")
                        a(2) = Replace(a(2), "model code:", "")
                        ListView1.Items(cnt).SubItems.Add(a(1))
                        ListView1.Items(cnt).SubItems.Add(a(2))

                    Else
                        ' A folder line already contained in the accumulated text pc is not added
                        ' again, though cnt still advances for it.
                        If InStr(pc, Strings(i)) = 0 Then
                            ListView1.Items.Add(Strings(i))
                            pc = pc & Strings(i)
                        End If
                    End If
                    cnt += 1
                    If cnt > 2047 Then Exit For
                End If

            End If
        Next
eh:
        Call hof()
        Exit Sub

eh1:
        MsgBox(ErrorToString)
        ' Resuming at eh restores the cursor after the error message.
        Resume eh

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Call get_list()
    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged


    End Sub

    ''' <summary>
    ''' Uses the focused item, whose index is read before the error handler is set.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        Dim item As Integer, t As String, ids As Long, path As String
        item = ListView1.FocusedItem.Index
        t = ListView1.Items(item).Text
        path = ""

        On Error GoTo eh
        If ksrch < 2 Then
            t = t & " " & ListView1.Items(item).SubItems(1).Text
            ' item is reused to hold the Yes/No answer.
            item = MsgBox(t & vbCrLf & vbCrLf & "Copy to memory?", MsgBoxStyle.YesNo)
            If item = vbYes Then My.Computer.Clipboard.SetText(t)
            Exit Sub
        Else

            ' A trailing backslash is ensured so appending the folder text forms a path.
            If pthcom.Substring(Len(pthcom) - 1) <> "\" Then
                pthcom = pthcom & "\"
            End If
            ' Only the text before the first slash is used, as a folder under
            ' ivao_x-csl\SimObjects\Airplanes.
            ids = InStr(t, "/")
            If ids > 0 Then
                t = t.Substring(0, ids - 1)
                t = "ivao_x-csl\SimObjects\Airplanes\" & t
            End If
            t = Trim(t)
            path = pthcom & t

            ' Line breaks from the source text are removed so the existence check sees a bare
            ' path.
            path = Replace(path, vbCr, "")
            path = Replace(path, vbLf, "")
        End If

        If chk_exists(path, vbDirectory) = False Then
            item = MsgBox("Cannot find " & path, MsgBoxStyle.Information)
            Exit Sub
        Else
            ' A path without "simobjects" gets \SimObjects\AirPlanes\ appended after the existence
            ' check has passed.
            If InStr(LCase$(path), "simobjects") = 0 Then
                path = path & "\SimObjects\AirPlanes\"
            End If
            IO.Directory.SetCurrentDirectory(path)
            ' The path is quoted so Explorer receives it as one argument even with spaces.
            Shell("explorer """ & path & """", vbNormalFocus)
        End If
        Exit Sub
eh:
        MsgBox(ErrorToString)
        Resume Next
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        Call search()
    End Sub

    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Call search()
        End If

    End Sub

    Private Sub ExportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportToolStripMenuItem.Click
        SaveFileDialog1.Filter = "CSV Files (*.csv*)|*.csv"

        Dim t As String = "untitled.csv", lim As Integer

        ' lim is the last subitem index written: 2 gives title, ICAO and model in list modes, and
        ' in folder mode it stays 0 for the single column.
        If ksrch < 2 Then
            lim = 2
        End If

        SaveFileDialog1.FileName = t

        If SaveFileDialog1.ShowDialog = DialogResult.OK Then
            t = ""

            For Each i As ListViewItem In ListView1.Items
                For j As Integer = 0 To lim
                    ' Every value is followed by a comma, so a row like 'A,B,C,' ends with a
                    ' trailing comma before CRLF.
                    t = t & i.SubItems(j).Text & ","
                Next
                t = t & vbCrLf
            Next

            ' The chosen file is overwritten rather than appended to.
            My.Computer.FileSystem.WriteAllText(SaveFileDialog1.FileName, t, False)

        End If

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub MenuStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles MenuStrip1.ItemClicked

    End Sub
End Class
