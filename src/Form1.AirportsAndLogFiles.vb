Option Strict Off
Option Explicit On
Partial Public Class Form1
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
#End Region

    ' obtains data from each plane from internet feed (string s1 == parm)
    ' Calc appropriate scaling factor for map image given lat/lon location of planes
    '       (if all planes have a large spread)
    Public Sub plot_planes(ByVal s1 As String, ByVal aa As Boolean)
        Dim f() As String
        Dim lon As Single
        Dim lat As Single
        Dim siz As Single
        Dim ifc As Single
        Dim im As Integer
        Dim icnt As Integer
        Dim spcar As String
        Dim s3 As String
        Dim jcnt As Long
        Dim click_on As Boolean
        ' Any runtime error jumps to hhh, which resumes at the next statement, so a malformed
        ' plane line or a failed conversion skips only that statement.
        On Error GoTo hhh
        minmax = ""
        If s1 = "" Then
            If Tim0.Enabled = False Then
                jcnt = MsgBox("No live traffic." & vbNewLine & vbNewLine & "Perhaps change Live Traffic settings.", MsgBoxStyle.Information)
            End If
            ' With no feed, the routine continues only when osm is checked, and then places just
            ' the airport.
            If osm.Checked = False Then Exit Sub
        End If
        Dim a() As String = Split(s1, vbNewLine)
        ' Bounds are recomputed only for a non-aa call whose airport selection differs from the
        ' last plot; selairp is updated at the end.
        If aa = False And ListBox1.SelectedIndex <> selairp Then
            ' Start the bounds inverted so the first plane sets both limits.
            latmax = -90
            latmin = 90
            lonmax = -180
            lonmin = 180
            pcnt = 0
            ' Stops one short of the last piece, which is empty when s1 ends with a newline.
            For jcnt = 0 To UBound(a) - 1
                f = Split(a(jcnt), "#")
                If latmin > f(0) Then latmin = f(0)
                If latmax < f(0) Then latmax = f(0)
                If lonmin > f(1) Then lonmin = f(1)
                If lonmax < f(1) Then lonmax = f(1)
            Next
            ' When gdec is set the stored entry is switched to comma decimals in place;
            ' save_airports turns them back to periods.
            If gdec = True Then
                ListBox2.Items(ListBox1.SelectedIndex) = Replace(ListBox2.Items(ListBox1.SelectedIndex), ".", ",")
            End If
            f = Split(ListBox2.Items(ListBox1.SelectedIndex), "/") 'currently selected airport
            ' Box of 0.1 degree each way around the airport, e.g. 51.47/-0.45 gives lat 51.37 to
            ' 51.57 and lon -0.55 to -0.35.
            latmax = CSng(f(0)) + 0.1
            latmin = CSng(f(0)) - 0.1
            lonmax = CSng(f(1)) + 0.1
            lonmin = CSng(f(1)) - 0.1
            ' Format is latmax#latmin#lonmax#lonmin.
            minmax = latmax & "#" & latmin & "#" & lonmax & "#" & lonmin
            f = Split(ListBox2.Items(ListBox1.SelectedIndex), "/") 'currently selected airport
            If latmin > f(0) Then latmin = f(0)
            If latmax < f(0) Then latmax = f(0)
            If lonmin > f(1) Then lonmin = f(1)
            If lonmax < f(1) Then lonmax = f(1)
        End If
        ' With the 0.1 box, delx is 0.2 and mdlx is the airport longitude.
        Dim delx As Single = lonmax - lonmin
        Dim mdlx As Single = lonmin + delx / 2
        f = Split(ListBox2.Items(ListBox1.SelectedIndex), "/")
        Dim dely As Single = latmax - latmin
        Dim mdly As Single = latmin + dely / 2
        For jcnt = 0 To UBound(a)
            If a(jcnt) = "" Then GoTo vvv
            f = Split(a(jcnt), "#")
            lon = f(1)
            lon = lon - mdlx
            If lon < 0 Then
                lon = siz + lon * delx * fac
            Else
                lon = siz + lon * delx * fac
            End If
            lat = f(0)
            lat = lat - mdly
            If lat < 0 Then
                lat = ifc + lat * dely * fac
            Else
                lat = ifc + lat * dely * fac
            End If
            icnt = f(2)

            ' Rounds the heading to the nearest 10 degrees, e.g. 274 gives 270, 275 gives 280, and
            ' 355 gives 360, which becomes 0 below.
            If icnt Mod 10 > 4 Then
                icnt = Int(icnt / 10) * 10 + 10 'return nearest 10degs
            Else
                icnt = Int(icnt / 10) * 10
            End If
            If icnt = 360 Then icnt = 0
            ' One image per 10 degree step, p0 to p350.
            spcar = Application.StartupPath & "\system\imgs\p" & icnt & ".gif" ' plane orientation- 10degrees increment

            If aa = True Then
                im = jcnt + 1
            Else
                im = pcnt
            End If
            If aa = False Then
            End If
            s3 = f(6)
            If Check6.Checked = True Then s3 = s3 & " " & f(3) ' flight number
            If f(4) > 0 Or f(5) > 30 Then click_on = False ' got climbing or other infn
            ' The f(3) check is needed because InStr finds an empty search string at position 1.
            If InStr(callsgn, f(3)) > 0 And f(3) <> "" Then
                ' The tracked flight's row in the traffic list is selected.
                For Each r As ListViewItem In lv1.Items
                    If r.SubItems(4).Text = f(3) Then r.Selected = True
                Next
            End If
vvv:    Next
        ' do selected airport(s)
        If gdec = True Then
            ListBox2.Items(ListBox1.SelectedIndex) = Replace(ListBox2.Items(ListBox1.SelectedIndex), ".", ",")
        End If
        f = Split(ListBox2.Items(ListBox1.SelectedIndex), "/")
        lon = f(1)
        lon = lon - mdlx
        If lon < 0 Then
            lon = siz + lon * delx * fac
        Else
            lon = siz + lon * delx * fac
        End If
        lat = f(0)
        lat = lat - mdly
        If lat < 0 Then
            lat = ifc + lat * dely * fac
        Else
            lat = ifc + lat * dely * fac
        End If
        selairp = ListBox1.SelectedIndex
        If osm.Checked Then plot_planesOSM()
        busy = False
        Exit Sub
hhh:
        Resume Next
    End Sub
    Sub load_airports()
        'load the loc file
        On Error Resume Next
        Dim fn As String = Application.StartupPath & "\system\airplst"
        ' Exits before clearing, so a missing file leaves the current lists intact.
        If Dir(fn) = "" Then Exit Sub
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        Dim s1 As String = loadtext(fn)
        Dim f() As String
        Dim i As Long
        Dim a() As String = Split(s1, vbNewLine)
        For i = 0 To UBound(a)
            If a(i) = "" Then GoTo 1
            f = Split(a(i), "#")
            ' Each line is name#lat/lon; the two lists stay index-aligned.
            ListBox1.Items.Add(f(0))
            ListBox2.Items.Add(f(1))
1:
        Next
    End Sub
    Public Function get_jsheader() As String
        'returns the header for a javascript file
        Dim a As String = "var map = L.map('map').setView({lon:XXXX, lat:YYYY}, ZZZZ);"
        a = a & "L.tileLayer('https://{s}.tile.openstreetmap.org/{z}/{x}/{y}.png', {"
        a = a & "maxZoom: 19,"
        a = a & "attribution:         '&copy; <a href=" & sp & "https://openstreetmap.org/copyright" & sp & ">OpenStreetMap contributors</a>'"
        a = a & "}).addTo(map);"
        a = a & "L.control.scale().addTo(map);"
        get_jsheader = a
    End Function
    Sub save_airports()
        ' save the airport list
        On Error Resume Next
        Dim i As Long

        Dim fn As String
        Dim s1 As String = ""
        For i = 0 To ListBox1.Items.Count - 1
            ' Assumes ListBox2 has an entry for every ListBox1 index.
            s1 = s1 + ListBox1.Items(i) + "#" + ListBox2.Items(i) + vbNewLine

        Next

        If gdec = True Then
            s1 = Replace(s1, ",", ".")
        End If
        fn = Application.StartupPath & "\system\airplst"
        savetext(fn, s1)
    End Sub

    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        savedat()
        If srt = True Then
            Dim i As Integer = MsgBox("Save sorted Airports?", MsgBoxStyle.YesNo)
            If i = vbYes Then save_airports()
        End If

    End Sub
    Sub f_refresh()
        'used to refresh log file holding dir
        'appends latest file dates
        On Error GoTo kk
        Dim fln As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(
                           TextBox1.Text + "\")
        List4.Items.Clear()  ' log file names
        list5.Items.Clear() 'list final
        If fln.Count = 0 Then Exit Sub
        Dim fn, fna, dat As String
        For Each fn In fln 'file name no path
            fna = fn
            ' GetFiles returns full paths; removing the folder leaves a leading backslash.
            fna = Replace(fna, TextBox1.Text, "")
            dat = fna
            ' Names over 16 characters get " : " after the 12th character; shorter ones stay as
            ' they are.
            If Len(fna) > 16 Then
                fna = fna.Substring(0, 12) & " : " & Mid(fna, 13)
            Else
                fna = dat
            End If
            ' chk also log202006 type files
            If InStr(LCase(fna), "log20") > 0 Then
                ' list5 keeps the raw name at the same index as the formatted List4 entry.
                list5.Items.Add(dat)
                '  logs contain the original file name
                fna = Replace(fna, "log", "")
                fna = Replace(fna, "\", "")
                fna = Replace(fna, "/", "")
                Dim yr As String = Mid(fna, 3, 2)
                fna = Mid(fna, 5)
                ' E.g. \log2020061512.txt becomes 20 06 15 : 1200.
                fna = yr & " " & fna.Substring(0, 2) & " " & Mid(fna, 3)
                fna = Replace(fna, ".txt", "00")
                List4.Items.Add(fna)
            End If
        Next
jj:
        Exit Sub
kk:
        ' Any error ends the scan, possibly with partly filled lists.
        Resume jj
    End Sub
    Sub chk_logs()
        'find log files in app tree- user may adj to own config
        On Error Resume Next
        Dim j As Integer = MsgBox("Please locate log files.See website for details" + vbNewLine + vbNewLine +
            "Find Log folder?", MsgBoxStyle.YesNo)
        If j = vbYes Then
            ' Main Settings asks for the folder and then refreshes the log list.
            LogToolStripMenuItem.PerformClick()
        End If
    End Sub

    Public Function get_text4(ByVal s6 As String) As String
        'checks for Mdl!
        ' returns string(Lvr? Lovely; Mdl? Dirty) noting whether the Model is correct
        '   - according to schedule stored at airport
        Dim s As String
        Dim ii As Long

        'below- Model error check to help identify incorrect flight id
        Dim s1() As String = Split(s6, ",")
        ' Short or missing fields make Substring or indexing fail; those statements are skipped.
        On Error Resume Next
        ' fix bug in source data for the national flag carrier
        Dim so() As String = Split(s1(1), "> ")
        s1(0) = Trim(s1(0))
        If s1(0).Substring(0, 3) = "E55" Then s1(0) = "A32"

        ' Later matches override earlier ones.
        If InStr(s1(0), "B75") > 0 Then s1(0) = " 75"
        If InStr(s1(0), "B73") > 0 Then s1(0) = " 737"
        If InStr(s1(0), "A2") > 0 Then s1(0) = "A32"
        If InStr(s1(0), "A33") > 0 Then s1(0) = "A33"
        If InStr(s1(0), "A3  5") > 0 Then s1(0) = "A33"
        If InStr(s1(0), "A306") > 0 Then s1(0) = "A33"
        If InStr(s1(0), "E19") > 0 Then s1(0) = "A32"
        ' Searches the text after "> " for the model code.
        ii = InStr(so(1), s1(0)) 'check search with entire code
        If ii = 0 Then 'try inner portion of text
            ii = InStr(so(1), s1(0).Substring(0, 3))
        End If
        If ii = 0 Then 'final check ua MD7 > DC10 or 733> 734
            ii = InStr(s1(1), "> ")
            If ii > 0 Then
                s1(1) = Mid(s1(1), ii + 2)
                ' Keeps the word after "> " up to the next space; with no space the call fails and
                ' s1(1) stays unchanged.
                s1(1) = s1(1).Substring(0, InStr(s1(1), " ") - 1)
                ii = 0
                If Len(s1(1)) > 6 And
                        InStr(s1(1), "_") = 0 And
                        InStr(s1(1), "-") = 0 Then
                    If s1(0).Substring(0, 1) = "A" Or
                            s1(1).Substring(0, 1) = "B" Then
                        ' probable Dirty model
                        ii = 1
                    End If
                End If
            End If
        End If
        ' Any nonzero ii, including the fallback's 1, returns " Lvr?".
        If ii > 0 Then
            s = " Lvr?"
        Else
            s = " Mdl?"
        End If
        get_text4 = s
    End Function

End Class
