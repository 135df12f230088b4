' Turns the loaded log text (curlog) and a live aircraft feed into reports, list views and a
' Leaflet map. Log handlers split curlog on marker phrases, write what they find to text files
' under the system folder, then open those files in Notepad or reload the models list. The feed
' path runs strp, which fills lv1 and the shared pln and dat strings; plot_planesOSM then combines
' minmax, the markers from strp_html and the header builders to write apmm.js and mm.htm. The
' flags nwhtml and Tim0, with old_oplon and old_oplat, decide whether the page and its centre are
' rebuilt or kept.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub CompileListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CompileListToolStripMenuItem.Click
        On Error Resume Next
        ' Both the community folder and a loaded log are needed, because the folder names below
        ' are cut relative to the word "community".
        If chk_exists(pthcom, vbDirectory) = False Or curlog = "" Then
            MsgBox("Please select earliest log of any day.")
            Exit Sub
        End If
        Dim ary() As String, i As Long, com As String, ln As Long, ln2 As Long, ln3 As Long, f As String
        ary = Split(curlog, "add-on directory:")
        com = ""
        f = Application.StartupPath & "\system\folders"
        ' The folders file is rebuilt from scratch, since append_ below only adds to it.
        If chk_exists(f, 0) = True Then My.Computer.FileSystem.DeleteFile(f) : chk_kill(f)
        Application.DoEvents()
        If UBound(ary) < 1 Then MsgBox("Log contains no type information", MsgBoxStyle.Information) : Exit Sub
        For i = 1 To UBound(ary)
            ln = InStr(ary(i), vbLf)
            If ln > 0 Then
                ' Cutting at ln - 2 drops the line feed and the character before it, so only the
                ' text after the marker on that line is kept.
                ary(i) = ary(i).Substring(0, ln - 2)
                ln = InStr(LCase(ary(i)), "community")
                ' The chunk at i = 1 is skipped even when it contains "community".
                If ln > 0 And i > 1 Then
                    ' Keeps everything up to "community" plus one following character; if the word
                    ' starts at position 5, Substring(0, 14) keeps 4 leading characters, the
                    ' 9-letter word and one separator.
                    If pthcom = "" Then pthcom = ary(i).Substring(0, ln + 9)
                    ' Mid from ln + 10 starts right after that separator, so only the part below
                    ' the community folder is listed.
                    ary(i) = Mid(ary(i), ln + 10)
                    com = com & ary(i) & vbCrLf
                    ln2 = ln2 + 1
                    ' Text is written out in batches of about 3000 characters rather than all at
                    ' once.
                    If Len(com) > 3000 Then
                        append_(f, com) : com = ""
                    End If
                End If
            End If
        Next
        If com <> "" Then append_(f, com)
        com = ""
        ary = Split(curlog, "with title:")
        hon()
        For i = 1 To UBound(ary)
            ln = InStr(ary(i), vbLf)
            If ln > 0 Then
                ary(i) = ary(i).Substring(0, ln - 2)
                ' A title already contained in the collected text is not added again, so the file
                ' holds distinct titles while ln3 counts every occurrence.
                If InStr(com, ary(i)) = 0 Then com = com & ary(i) & vbCrLf
                ln3 = ln3 + 1
            End If
        Next
        f = Application.StartupPath & "\system\titles"
        savetext(f, com)
        hof()
        ' Reloads the models list once the folders and titles files are in place.
        get_models(True)
        MsgBox("Folders Found:" & ln2 & vbCrLf & vbCrLf & "Titles found:" & ln3, MsgBoxStyle.Information)
    End Sub
    Private Sub lv1_MouseUp(sender As Object, e As MouseEventArgs) Handles lv1.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right AndAlso lv1.FocusedItem IsNot Nothing Then
            With lv1
                Dim ind As Integer = .FocusedItem.Index
                lv1.FullRowSelect = True
                ' Joins the item text with subitems 1 to 8, matching the nine columns set up by
                ' get_lv1columns.
                Dim v As Byte, s As String = .Items(ind).Text & " "
                For j = 1 To 8
                    s = s & .Items(ind).SubItems(j).Text & " "
                Next
                v = MsgBox(s & vbCrLf & vbCrLf & "Copy to memory?", MsgBoxStyle.YesNo)
                If v = vbYes Then My.Computer.Clipboard.SetText(s)
            End With
        End If
    End Sub
    Private Sub lv2_MouseUp(sender As Object, e As MouseEventArgs) Handles lv2.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right AndAlso lv2.FocusedItem IsNot Nothing Then
            With lv2
                Dim ind As Integer = .FocusedItem.Index
                lv2.FullRowSelect = True
                ' Same as lv1, but lv2 rows are read as seven columns (text plus subitems 1 to 6).
                Dim v As Byte, s As String = .Items(ind).Text & " "
                For j = 1 To 6
                    s = s & .Items(ind).SubItems(j).Text & " "
                Next
                v = MsgBox(s & vbCrLf & vbCrLf & "Copy to memory?", MsgBoxStyle.YesNo)
                If v = vbYes Then My.Computer.Clipboard.SetText(s)
            End With
        End If
    End Sub
    Sub simconerr()
        'show logon failures SimConnect
        If List4.SelectedIndex = -1 Or curlog = "" Then MsgBox("Please select a log.") : Exit Sub
        On Error Resume Next
        Dim s As String = "", i As Long, fle As String = "", ary() As String, lin As Integer = 0
        ary = Split(curlog, vbCrLf)
        ' For each SimConnect error, the search walks back over the run of "[ERR" lines just above
        ' it and reports the nearest earlier line that is not an error, plus the error itself.
        For i = 1 To UBound(ary)
            If InStr(ary(i), "[ERR] SimCo") > 0 Then
                lin = 0
                ' With lines "Connecting", "[ERR] x", "[ERR] SimCo…", lin ends at 1 and the
                ' "Connecting" line is paired with the SimConnect error.
                While InStr(ary(i - lin - 1), "[ERR") > 0
                    lin = lin + 1
                End While
                s = s & ary(i - lin - 1) & vbCrLf & ary(i) & vbCrLf & vbCrLf
            End If
        Next
        fle = Application.StartupPath & "\system\simconnect-errors.txt"
        ' The file is still written and opened when nothing was found, so Notepad shows an empty
        ' file.
        If s = "" Then MsgBox("No data", MsgBoxStyle.Information)
        savetext(fle, s)
        Application.DoEvents()
        Application.DoEvents()
        i = Shell("NOTEPAD.EXE """ & fle & """", AppWinStyle.NormalFocus)
    End Sub
    Sub matched(aa As Integer) ' show "failed to match" errors, 2=show matched files
        If List4.SelectedIndex = -1 Or curlog = "" Then MsgBox("Please select a log.") : Exit Sub
        On Error Resume Next
        Dim s As String = "", g As Long, i As Long, fle As String = "", ary() As String, b As Boolean
        ary = Split(curlog, vbCrLf)
        For i = 0 To UBound(ary)
            ' Mode 0 copies every line from a "Failed to model match" line through the next "Model
            ' matched" line, with a blank line after each block.
            If aa = 0 Then
                If InStr(ary(i), "Failed to model match") > 0 Then b = True
                If b = True Then s = s & ary(i) & vbCrLf
                If InStr(ary(i), "Model matched") > 0 Then
                    If b = True Then s = s & vbCrLf
                    b = False
                End If
            Else
                If aa = 1 Then
                    ' Mode 1 lists json read failures, trimmed to start at "community" when that
                    ' word occurs; the search ignores case but the kept text keeps its case.
                    If InStr(ary(i), "Failed to read json") > 0 Then
                        g = InStr(LCase(ary(i)), "community")
                        If g > 0 Then
                            ary(i) = Mid(ary(i), g)
                            ary(i) = "Can't read json in " & ary(i)
                        End If
                        s = s & ary(i) & vbCrLf
                    End If
                Else
                    ' Mode 2 keeps only "Model matched" lines with no failure since the previous
                    ' match; b is cleared at each match.
                    If InStr(ary(i), "Failed to model match") > 0 Then b = True
                    If InStr(ary(i), "Model matched") > 0 Then
                        If b = False Then s = s & ary(i) & vbCrLf
                        b = False
                    End If
                End If
            End If
        Next
        If aa = 0 Then
            fle = Application.StartupPath & "\system\Not-matched.txt"
        Else
            If aa = 1 Then fle = Application.StartupPath & "\system\file-errors.txt"
            If aa = 2 Then
                fle = Application.StartupPath & "\system\matched.txt"
            End If
        End If
        If s = "" Then MsgBox("No data", MsgBoxStyle.Information)
        savetext(fle, s)
        Application.DoEvents()
        Application.DoEvents()
        g = Shell("NOTEPAD.EXE """ & fle & """", AppWinStyle.NormalFocus)
    End Sub
    Sub plot_planesOSM()
        On Error GoTo l2
        Dim s As String, i As Single, j As Single, a As Single, x As String, y As String, aa() As String, f As String, w As Integer
        If minmax = "" Then Exit Sub
        s = get_jsheader()
        aa = Split(minmax, "#")
        ' minmax holds four "#"-separated numbers, two per axis.
        j = aa(0) : i = aa(1)
        ' j - |j - i| / 2 gives the midpoint when j is the larger value, e.g. 50 and 40 give 45.
        a = Math.Abs(j - i) / 2
        ' The zoom in Text2 is held between 6 and 15 before it goes into the page.
        If Val(Text2.Text) > 15 Then Text2.Text = "15" Else If Val(Text2.Text) < 6 Then Text2.Text = "6"
        w = Val(Text2.Text)
        x = j - a : j = aa(2) : i = aa(3)
        a = Math.Abs(j - i) / 2
        y = j - a
        ' With gdec set, decimal commas become points so the numbers are valid in JavaScript.
        If gdec = True Then y = Replace(y, ",", ".") : x = Replace(x, ",", ".")
        If nwhtml = True Then
            ' A new page stores this centre; later refreshes reuse the stored one, so the map
            ' centre stays put while markers change.
            old_oplon = y : old_oplat = x
        Else
            y = old_oplon : x = old_oplat
        End If
        ' The header from get_jsheader has XXXX, YYYY and ZZZZ slots; the value from minmax fields
        ' 2 and 3 goes into XXXX, fields 0 and 1 into YYYY, and the zoom into ZZZZ.
        s = Replace(s, "XXXX", y)
        s = Replace(s, "YYYY", x)
        s = Replace(s, "ZZZZ", w)
        s = s & " var LeafIcon = L.Icon.extend({options: {iconSize:[32, 32],iconAnchor:[16, 16],"
        s = s & "popupAnchor:[0, -12]}});"
        s = s & ";" & vbCrLf
        s = s & strp_html()
        f = Application.StartupPath & "\system\apmm.js"
        Application.DoEvents()
        savetext(f, s)
        f = Application.StartupPath & "\system\mm.htm"
        ' The HTML page is rewritten only when missing, when a new page is asked for, or when Tim0
        ' is off; otherwise the existing page reloads and picks up the new apmm.js.
        If chk_exists(f, 0) = False Or nwhtml = True Or Tim0.Enabled = False Then
            s = get_htmlheader()
            savetext(f, s)
        End If
        If nwhtml = True Then Process.Start(f) : nwhtml = False
        Exit Sub
' Any error jumps here and execution resumes at the statement after the one that failed.
l2:     Resume Next
    End Sub
    Function strp_html() As String
        Dim j As Long, k() As String, ary() As String, lstr As String, ln As Integer
        Dim x As Long, mhead As Single = -180
        Dim s As String = ""
        On Error Resume Next
        ary = Split(pln, vbCrLf)
        For j = 0 To UBound(ary)
            ary(j) = Replace(ary(j), sp, "")
            If ary(j) = "" Then Continue For
            ' Each pln line has, in order: two coordinates, heading, flight, altitude, speed,
            ' model, from, to and airline, as built by strp.
            k = Split(ary(j), "#")
            ln = Val(k(2))
            ' Rounds the heading to the nearest 10 to pick an icon: 347 gives 350, 344 gives 340,
            ' and 355 gives 360, which becomes 0.
            If ln Mod 10 > 4 Then ln = Int(ln / 10) * 10 + 10 Else ln = Int(ln / 10) * 10
            If ln = 360 Then ln = 0
            s = s & "plane = new LeafIcon({iconUrl:         'imgs/p" & ln & ".gif'}),"
            lstr = k(3) : x = 0
            If gdec = True Then
                ' strp turns points into commas when gdec is set, so they are changed back here
                ' for the JavaScript coordinates.
                k(0) = Replace(k(0), ",", ".")
                k(1) = Replace(k(1), ",", ".")
            End If
            s = s & "L.marker([" & k(0) & "," & k(1) & "],"
            s = s & "{icon:  new L.DivIcon({className: 'my-div-icon',html:"
            s = s & "'<img src=" & sp & "imgs/p" & ln & ".gif" & sp & "/><strong class=" & sp & "span1" & sp & ">" & k(6)
            ' Check6 adds the flight to the label shown beside the marker.
            If Check6.Checked = True Then s = s & " " & k(3)
            s = s & "</strong>   '"
            s = s & "  })})"
            s = s & ".addTo(map).bindPopup('<strong>" & k(6) & "</strong> "
            ' The airline line appears in the popup only when a tenth field exists.
            If UBound(k) > 8 Then s = s & "<br />" & k(9)
            ' The popup route comes from get_iata(False, …) applied to the from and to fields.
            s = s & "<br />" & k(3) & "<br />" & get_iata(False, k(7) & "," & k(8)) & "<br />Altitude:" & k(4)
            s = s & " <br />Speed:" & k(5) & "<br />Heading:" & k(2) & "<br />"
            s = s & "' );" & vbCrLf
        Next
        Return s
    End Function
    Sub strp(s1 As String) ' strips the aircraft lines from the live feed reply.
        Dim i, j As Long
        Dim w2() As String
        ListBox3.Items.Clear()
        Dim ary() As String, c As String, a As String, k As String, ln As Integer, row As Integer, col As Integer, n As Integer
        Dim ldesc As String, api As String, prev_api As String = ""
        List3.Items.Clear() : List3.BringToFront()
        List3.Visible = True
        List3.BackColor = Drawing.Color.Khaki
        ldesc = ""
        ' The feed reply is split at "[" into one chunk per aircraft, and the loop starts at index
        ' 2, skipping the first two pieces.
        ary = Split(s1, "[")
        ' From here on, a runtime error such as a chunk with too few fields makes execution
        ' continue at the next statement.
        On Error GoTo l0
        get_lv1columns()
        pln = ""
        dat = ""
        tim_dat = Now
        For i = 2 To UBound(ary)
            ary(i) = Replace(ary(i), sp, "")
            w2 = Split(ary(i), ",")
            ' Only aircraft whose altitude field compares at or below hrad get an airline lookup,
            ' a map line and a list row; others are marked "---".
            If w2(5) <= hrad Then
                If Len(w2(17)) > 2 Then
                    ' The first three characters of field 17 plus a comma form the airline key
                    ' searched for in the airlines text.
                    c = w2(17).Substring(0, 3) & ","
                Else
                    c = ""
                End If
                j = 0
                If Len(c) > 3 Then j = InStr(airlines, c)
                If j > 0 Then
                    ' If the key "ABC," starts at j, Mid from j + 4 begins just after the comma,
                    ' and the name runs to the next line feed.
                    c = Mid(airlines, j + 4)
                    j = InStr(c, vbLf)
                    If j > 0 Then c = c.Substring(0, j - 1)
                Else
                    c = "-"
                End If
            Else
                c = "---" : w2(14) = "---"
            End If
            c = Replace(c, vbCr, "")
            api = c
            ' prev_api holds each airline wrapped in "#" so ListBox3 shows each airline once.
            If InStr(prev_api, "#" & c & "#") = 0 And Len(c) > 2 Then
                If c <> "---" Then ListBox3.Items.Add(c) : prev_api = prev_api & "#" & c & "#"
            End If
            If w2(9) <> "" Then
                If w2(5) <= hrad Then
                    ' Map lines need a model (field 9), and their field order is what strp_html
                    ' reads.
                    pln = pln & w2(2) & "#" & w2(3) & "#" & w2(4) & "#" & w2(14) & "#" & w2(5) & "#" & w2(6) & "#" & w2(9) & "#" & w2(12) & "#" & w2(13) & "#" & c & vbCrLf
                End If
            End If
            If w2(6) = "" Then w2(6) = "---"
            If w2(10) = "" Then w2(10) = "---"
            If w2(14) = "" Then w2(14) = "---"
            If w2(9) <> "" Then
                j = 2 ' abbreviated
                If Len(w2(10)) > 8 Then j = 1 'full
                ' ldesc keeps List3 to one entry per model.
                If InStr(ldesc, w2(9) & "#") = 0 Then List3.Items.Add(w2(9)) : ldesc = ldesc & w2(9) & "#"
            End If
            ln = j ' 1=full,2=abbreviated
            s1 = w2(5) & vbTab & w2(6) & vbTab & w2(9) & vbTab & w2(10) & StrDup(ln, vbTab) & w2(14) & vbTab & w2(12) & vbTab & w2(13) & vbTab & " " & c
            c = get_iata(True, w2(12) & "," & w2(13))
            If c <> "" Then s1 = s1 & vbTab & c
            If w2(5) <= hrad Then
                lv1.Items.Add(w2(5))
                ' row follows col, which counts only the rows added, so the SubItems go onto the
                ' item just added.
                row = col : lv1.Items(row).SubItems.Add(w2(6))
                lv1.Items(row).SubItems.Add(w2(9))
                lv1.Items(row).SubItems.Add(w2(10))
                lv1.Items(row).SubItems.Add(w2(14))
                lv1.Items(row).SubItems.Add(w2(12))
                lv1.Items(row).SubItems.Add(w2(13))
                lv1.Items(row).SubItems.Add(c)
                lv1.Items(row).SubItems.Add(api)
                n += 1 : col += 1
                c = Replace(c, vbTab, " ")
                c = Replace(c, "  ", " ")
                ' dat collects one comma-separated record per listed aircraft, with the route's
                ' tabs and double spaces squeezed first.
                dat = dat & w2(5) & "," & w2(6) & "," & w2(9) & "," & w2(10) & "," & w2(14) & "," & w2(12) & "," & w2(13) & "," & c & "," & api & vbCrLf
                Application.DoEvents()
            End If
            If w2(14) = "" Then w2(14) = "No Data"
        Next
        ' With gdec set, points become commas here; strp_html turns them back for the map.
        If gdec = True Then pln = Replace(pln, ".", ",")
        plot_planes(pln, False)
        a = ""
        For i = 0 To List3.Items.Count - 1
            c = "" : k = List3.Items(i)
            If c <> "" Then a = a & sp & k & sp & ": " & sp & c & sp & "," & vbCrLf
        Next

        Exit Sub
l0:     Resume Next
    End Sub
    Sub get_lv1columns()
        With lv1
            ' Clear drops both items and columns, so the nine columns are added again in the order
            ' strp fills them.
            .Clear() : .View = View.Details : lv1.FullRowSelect = True
            .Columns.Add("Altitude") : .Columns.Add("Speed") : .Columns.Add("Model")
            .Columns.Add("Reg") : .Columns.Add("Flight") : .Columns.Add("From") : .Columns.Add("To")
            .Columns.Add("Route").Width = 200 : .Columns.Add("Airline").Width = 180
        End With

    End Sub
    Function get_htmlheader() As String
        On Error Resume Next
        Dim s As String = "<html><head><meta charset=" & sp & "utf-8" & sp & " />"
        s = s & "<meta name=" & sp & "viewport" & sp & "content=" & sp & "width=device-width, initial-scale=1.0, maximum-scale=1.0, user-scalable=no" & sp & ">" & vbCrLf
        ' When Tim0 is running, the page refreshes every 5 seconds so rewritten marker data is
        ' shown.
        If Tim0.Enabled = True Then
            s = s & "<meta http-EQUIV=" : s = s & sp
            s = s & "refresh" & sp & " CONTENT="
            s = s & sp & "5" : s = s & sp & ">"
        End If
        ' leaflet.js, leaflet.css and apmm.js are loaded by relative name, so they must sit in the
        ' same folder as mm.htm.
        s = s & "<script src=" & sp & "leaflet.js" & sp & "></script>"
        s = s & "<link rel=" & sp & "stylesheet" & sp & " href=" & sp & "leaflet.css" & sp & " />"
        s = s & "<style>"
        s = s & "html, body {"
        s = s & "height: 100%;"
        s = s & "padding: 0;"
        s = s & "margin: 0;}"
        s = s & "#map {"
        s = s & "/* configure the size of the map */"
        s = s & "width: 100%;"
        s = s & "height: 100%;}"
        s = s & "</style>"
        s = s & "</head>"
        s = s & "<body>"
        s = s & "<div style=" & sp & "position: relative" & sp & ">"
        s = s & " <div id=" & sp & "map" & sp & "></div>"
        s = s & "<script src=" & sp & "apmm.js" & sp & "></script>"
        s = s & "</div></body></html>"
        Return s
    End Function
End Class
