' Form logic that appends a key-to-value entry to a JSON-style mapping file by rebuilding its text
' line by line, highlights search matches in two list views, and draws a gray outline on the form.
' It also loads a '#'-separated airport list into two parallel list boxes and scans model folders
' into a cached list of folder and airline lines. Both add2config and sort_airports use List6 as a
' scratch buffer, so each clears it before filling it. get_models fills comfolders and iavfolders
' and, unless a cache is reused, rewrites the iavs file using get_airline to label each texture
' folder. Most errors are caught by handlers that resume at the next statement.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private Sub add2config()
        On Error Resume Next
        Dim b() As String
        Dim bb As Long
        If Trim(Text40.Text) = "" Or Trim(ComboBox1.Text) = "" Then
            bb = MsgBox("Click on Orange List", vbInformation)
            Return
        End If
        ' b keeps the old file lines, which are used later to rebuild the file once the new entry
        ' is confirmed.
        b = Split(json, vbCrLf)
        Dim tt As String
        ' The duplicate test compares this exact text without regard to case, so the same pair
        ' with different spacing counts as new.
        tt = sp & Text40.Text & sp & ":" & sp & ComboBox1.Text & sp & ","
        If InStr(LCase(json), LCase(tt)) > 0 Then
            bb = MsgBox("Config file already contains :" & vbCrLf & vbCrLf & tt, vbInformation)
            Return
        End If
        bb = MsgBox("Add to config.json?" & vbCrLf & vbCrLf & tt, MsgBoxStyle.YesNoCancel)
        If bb <> vbYes Then Return
        List6.Items.Clear()
        For bb = 0 To UBound(b)
            ' Every nonblank line without a brace is kept with its left indentation removed; the
            ' outer braces are dropped here and added back when json is rebuilt.
            If b(bb) <> "" And InStr(b(bb), "{") = 0 And InStr(b(bb), "}") = 0 Then
                List6.Items.Add(LTrim(b(bb)))
            End If
        Next
        List6.Items.Add(tt)
        Dim txt As String = ""
        For bb = 0 To List6.Items.Count - 1
            If Trim(List6.Items(bb)) <> "" Then txt = txt + List6.Items(bb) + vbCrLf
        Next
        List3.Items.Clear()

        Dim f As String = ftrim(pthjson, 0)
        f = f + "ModelMatching_.json"
        ' The copy to ModelMatching_.json is made only when that file is absent, so an existing
        ' copy is never overwritten.
        If Dir(f) = "" Then FileCopy(pthjson, f)
        json = "{" + vbCrLf + txt + "}"
        ' These are plain substring replacements over the whole text, so for example every "b7"
        ' anywhere, in keys or values, becomes "B7".
        json = Replace(json, "boeing", "Boeing")
        json = Replace(json, "airbus", "Airbus")
        json = Replace(json, "b7", "B7")
        json = Replace(json, "a2", "A2")
        json = Replace(json, "a1", "A1")
        json = Replace(json, "a3", "A3")
        json = Replace(json, "default", "Default")
        json = Replace(json, "b38m", "B38M")
        Application.DoEvents()
        savetext(pthjson, json)
        bb = MsgBox("Added:" & vbCrLf & vbCrLf & tt, vbInformation)
    End Sub

    Sub search_live()
        On Error GoTo xx
        If lv1.Items.Count < 2 Then Return
        hon()

        Dim key As String = Text3.Text
        If Not Check5.Checked Then key = LCase(key)
        Dim ss As String

        ' Each row's first nine subitems are reset to black on white before testing, which clears
        ' highlights left by an earlier search.
        For Each ls As ListViewItem In lv1.Items
            For n As Integer = 0 To 8
                ls.SubItems(n).ForeColor = Color.Black
                ls.SubItems(n).BackColor = Color.White
                ' Check5 selects case-sensitive matching; otherwise both the key and the cell text
                ' are lowercased.
                If Not Check5.Checked Then
                    ss = LCase(ls.SubItems(n).Text)
                Else
                    ss = ls.SubItems(n).Text
                End If
                ' An empty key matches every cell, because InStr returns the start position for an
                ' empty search string.
                If InStr(ss, key) > 0 Then
                    ls.UseItemStyleForSubItems = False
                    ls.SubItems(n).ForeColor = Color.Red
                    ls.SubItems(n).BackColor = Color.Yellow
                    ' Every match is scrolled into view, so the list ends at the last match, while
                    ' search_log scrolls only to the first.
                    ls.EnsureVisible()
                End If
            Next
        Next
        Application.DoEvents()
        hof()
        Return
xx:
        Resume Next
    End Sub

    Sub search_log() 'search log
        On Error GoTo xx
        If lv2.Items.Count < 2 Then Return
        Dim key As String = Text3.Text
        hon()
        If Not Check5.Checked Then key = LCase(key)
        Dim qq As Boolean
        Dim ss As String
        Dim k As Long
        For Each qw As ListViewItem In lv2.Items
            ' k counts rows in order, so datt must be indexed in step with lv2's rows: 1 gives
            ' red, 2 gives blue violet, and otherwise column 5 keeps its current color.
            For n As Integer = 0 To 6
                If datt(k) = 1 Then
                    qw.SubItems(n).ForeColor = Color.Red
                Else
                    If datt(k) = 2 Then
                        qw.SubItems(n).ForeColor = Color.BlueViolet
                    Else
                        If n <> 5 Then qw.SubItems(n).ForeColor = Color.Black
                    End If
                End If
                qw.SubItems(n).BackColor = Color.White
                ss = qw.SubItems(n).Text
                If Not Check5.Checked Then ss = LCase(ss)
                If InStr(ss, key) > 0 Then
                    qw.UseItemStyleForSubItems = False
                    qw.SubItems(n).ForeColor = Color.Blue
                    qw.SubItems(n).BackColor = Color.Yellow
                    ' qq makes only the first match scroll into view.
                    If Not qq Then
                        qq = True
                        qw.EnsureVisible()
                    End If
                End If
            Next
            k += 1
        Next
        Application.DoEvents()
        hof()
        Return
xx:
        Resume Next
    End Sub

    ''' <summary>
    ''' The outline is drawn straight onto the form surface, so it is not kept and disappears when
    ''' that area repaints.
    ''' </summary>
    Sub rec(rx As Single, ry As Single, rw As Single, rh As Single)
        Dim p2 As System.Drawing.Pen
        p2 = New System.Drawing.Pen(Color.Gray, 1)
        p2.DashStyle = Drawing2D.DashStyle.Solid
        Dim objGraphics2 As System.Drawing.Graphics
        objGraphics2 = Me.CreateGraphics
        objGraphics2.DrawRectangle(p2, rx, ry, rw, rh)
        objGraphics2.Dispose() : p2.Dispose()
    End Sub

    Sub sort_airports()
        Dim fname As String = Application.StartupPath & "\system\airplst"
        On Error GoTo xx
        ' When the file is absent the lists are left unchanged.
        If Dir(fname) = "" Then Return
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        List6.Items.Clear()
        Dim tx As String = loadtext(fname)
        Dim a() As String = Split(tx, vbCrLf)
        Dim k As Long
        For k = 0 To UBound(a)
            If a(k) <> "" Then List6.Items.Add(a(k))
        Next
        Dim b() As String
        tx = ""
        For k = 0 To List6.Items.Count - 1
            tx = tx + List6.Items(k) + vbCrLf
            ' Lines without '#' are skipped and only the first two fields are used, so "abc#def#x"
            ' puts abc in ListBox1 and def in ListBox2 at the same index.
            b = Split(List6.Items(k), "#")
            If UBound(b) > 0 Then
                ListBox1.Items.Add(b(0))
                ListBox2.Items.Add(b(1))
            End If
        Next
        srt = True
        Return
xx:
        Resume Next
    End Sub

    Sub get_models(aa As Boolean)
        On Error GoTo xx
        Dim d As String = pthcom
        Dim f As String
        f = ""
        Dim txt As String = ""
        hon()
        ' comfolders is rebuilt from pthcom's immediate subfolders on every call, whatever aa is.
        comfolders = ""
        Dim dir As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(d)
        Dim listOfSubDirectories() As System.IO.DirectoryInfo = dir.GetDirectories("*")
        For Each aDir As System.IO.DirectoryInfo In listOfSubDirectories
            comfolders = comfolders + aDir.Name + vbLf
        Next
        Dim fre As String = Application.StartupPath & "\system\iavs"
        ' With aa False and the cache found, iavfolders takes the cached "folder/airline" lines
        ' instead of plain folder names, and the scan is skipped.
        If Not aa Then
            If chk_exists(fre, 0) Then
                iavfolders = loadtext(fre)
                hof()
                Return
            End If
        End If
        iavfolders = ""
        d = pthcom
        ' A backslash is added only when pthcom does not already end with one.
        If pthcom.Substring(Len(pthcom) - 1) <> "\" Then f = "\"
        d = d + f + "ivao_x-csl\SimObjects\Airplanes\"

        Dim dir2 As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(d)
        Dim listOfSubDirectories2() As System.IO.DirectoryInfo = dir2.GetDirectories("*")
        For Each aDir As System.IO.DirectoryInfo In listOfSubDirectories2
            iavfolders = iavfolders + aDir.Name + vbLf
        Next
        fre = Application.StartupPath & "\system\iavs"
        ' The old cache is deleted so that the appends below start from an empty file.
        If chk_exists(fre, 0) Then Kill(fre)
        Dim aa2() As String = Split(iavfolders, vbLf)
        Dim k As Long
        For k = 0 To UBound(aa2)
            If aa2(k) <> "" Then
                f = d + aa2(k)
                Dim dir3 As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(f)
                Dim listOfSubDirectories3() As System.IO.DirectoryInfo = dir3.GetDirectories("*")
                For Each aDir As System.IO.DirectoryInfo In listOfSubDirectories3
                    f = aDir.Name
                    ' For example "TEXTURE.ABC" becomes " ABC", and get_airline trims the leading
                    ' space.
                    If InStr(f, "TEXTURE") > 0 Then
                        f = Replace(f, "TEXTURE.", " ")
                        txt = txt + aa2(k) + "/" + get_airline(f) + vbLf
                    End If
                Next
                ' Text is flushed to the file about every 3000 characters; the final append writes
                ' whatever remains.
                If Len(txt) > 3000 Then
                    append_(fre, txt)
                    txt = ""
                End If
            End If
        Next
        append_(fre, txt)
        hof()
fin:
        Return
xx:
        ' After the message, execution resumes at fin, so hof is not called on this path.
        MsgBox(ErrorToString)
        Resume fin
    End Sub

    ''' <summary>
    ''' After '@' and surrounding spaces are removed, a code longer than two characters is looked up
    ''' in airlines. The text from four characters past the match up to the next line feed is
    ''' returned, prefixed with the code. If there is no match, the result is Nothing, which
    ''' concatenates as empty text.
    ''' </summary>
    Function get_airline(s2 As String) As String
        Dim f As Long
        Dim s As String
        s2 = Replace(s2, "@", "")
        s2 = Trim(s2)
        If Len(s2) > 2 Then f = InStr(airlines, s2)
        If f > 0 Then
            s = Mid(airlines, f + 4)
            f = InStr(s, vbLf)
            If f > 0 Then s = s.Substring(0, f - 1)
            s = s2 + " " + s
        End If
        Return s
    End Function

    Private Sub zzz()

    End Sub

    ''' <summary>
    ''' Releases the designer's components before the base form disposes itself.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
