' Runs the main form's menus, its saved settings and its exports. loaddat restores the window and
' menu state from the line-based mm.dt file that savedat writes. The two groups of radius menu
' items store their choice in mri/frang and hradsel/hrad, then refetch live data for the airport
' selected in ListBox1. get_live turns a "lat/lon" entry of ListBox2 into a bounding box around
' that point, requests live aircraft data for it and passes the reply to strp. Exports and reports
' take their rows from lv1 or lv2 (do_report pairs lv2 rows with datt by position), and ListBox1
' and ListBox2 are always read at the same index.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks IsUserAnAdmin; a zero result shows the run-as-administrator message, but the function
    ''' returns True on both paths, so callers cannot tell the two cases apart.
    ''' </summary>
    Public Function get_token() As Boolean
        On Error GoTo errorHandler
        Dim i As Long
        Dim s2 As String
        s2 = "Please Right Click On exe And run As Administrator."
        i = IsUserAnAdmin


        If i = 0 Then
            i = MsgBox(s2)
            get_token = True
            Exit Function
        End If
        get_token = True


        Exit Function
' Any error is shown in a message box, and execution resumes at the statement after the one that
' failed.
errorHandler:
        i = MsgBox(ErrorToString)
        Resume Next

    End Function
    ''' <summary>
    ''' Restores settings from mm.dt by line position: 1 log path (also copied to pthlog), 3 Text3,
    ''' 4 frang, 5 mri, 6 hrad, 7 hradsel, 8 Text2, 9 osm, 10 RadioButton1, 11 form height, 12
    ''' Check6, 13 pthcom. It then loads the models file into stypes when that file exists.
    ''' </summary>
    Public Sub loaddat()
        On Error GoTo errorHandler
        Dim i As Long
        Dim s2 As String
        Dim s1 As String


        s1 = Application.StartupPath & "\mm.dt"
        ' Without a settings file the two default menu ticks are set with their range and height,
        ' and every other field keeps its designer value.
        If chk_exists(s1, 0) = False Then
            ToolStripMenuItem5.Checked = True
            ToolStripMenuItem11.Checked = True
            mri = 5 : hradsel = 11 : frang = Val(ToolStripMenuItem5.Text) : hrad = Val(ToolStripMenuItem11.Text)
            Exit Sub
        End If
        s2 = loadtext(s1)
        Dim oline() As String
        ' Splitting on vbCrLf matches how savedat joins the lines. A file with too few lines
        ' raises an index error at the first missing line; the handler reports it and resumes, so
        ' each later missing line is reported too.
        oline = Split(s2, vbCrLf)
        TextBox1.Text = oline(1)
        pthlog = TextBox1.Text
        Text3.Text = oline(3)
        frang = Val(oline(4))

        mri = Val(oline(5))
        hrad = Val(oline(6))
        hradsel = Val(oline(7))
        ' Values below the menu range fall back to a default: mri 3 becomes 5 and ticks
        ' ToolStripMenuItem5, while a value above 8 matches no case and leaves all five items
        ' unticked.
        If mri < 4 Then mri = 5
        Select Case mri
            Case 4 : ToolStripMenuItem4.Checked = True
            Case 5 : ToolStripMenuItem5.Checked = True
            Case 6 : ToolStripMenuItem6.Checked = True
            Case 7 : ToolStripMenuItem7.Checked = True
            Case 8 : ToolStripMenuItem8.Checked = True
        End Select
        ' Likewise hradsel 8 becomes 10, and a value above 14 leaves all six items unticked.
        If hradsel < 9 Then hradsel = 10
        Select Case hradsel
            Case 9 : ToolStripMenuItem9.Checked = True
            Case 10 : ToolStripMenuItem10.Checked = True
            Case 11 : ToolStripMenuItem11.Checked = True
            Case 12 : ToolStripMenuItem12.Checked = True
            Case 13 : ToolStripMenuItem13.Checked = True
            Case 14 : ToolStripMenuItem14.Checked = True
        End Select
        s1 = oline(8)
        ' Text2 must lie between 6 and 19, so "25", or "abc" (Val gives 0), is replaced by "12".
        If Val(s1) < 6 Or Val(s1) > 19 Then s1 = "12"

        Text2.Text = s1
        osm.Checked = Val(oline(9) = 1)
        RadioButton1.Checked = Val(oline(10) = 1)
        If RadioButton1.Checked = False Then RadioButton2.Checked = True

        Dim ht As Long
        ht = Val(oline(11))
        ' A stored height of 500 or less keeps the designer height.
        If ht > 500 Then Me.Height = ht
        s1 = oline(12)
        Check6.Checked = Val(s1) = 1

        pthcom = oline(13)
        s1 = Application.StartupPath & "\system\models"
        If chk_exists(s1, 0) = True Then
            stypes = loadtext(s1)
        End If

        Exit Sub
errorHandler:
        i = MsgBox(Err.ToString)
        Resume Next
    End Sub
    ''' <summary>
    ''' Writes mm.dt in the line layout loaddat reads; line 0 holds the version and line 2 is unused.
    ''' </summary>
    Public Sub savedat()
        Dim s As String
        s = curvers & vbCrLf & TextBox1.Text & vbCrLf & vbCrLf & Text3.Text & vbCrLf & Str(frang) & vbCrLf & mri & vbCrLf
        s = s & hrad & vbCrLf & hradsel & vbCrLf & Text2.Text & vbCrLf & If(osm.Checked, 1, 0) & vbCrLf
        s = s & If(RadioButton1.Checked, 1, 0) & vbCrLf & Me.Height & vbCrLf & If(Check6.Checked, 1, 0) & vbCrLf & pthcom & vbCrLf
        savetext(Application.StartupPath & "\mm.dt", s)
    End Sub

    ''' <summary>
    ''' Builds a bounding box around the "lat/lon" text in s1, fetches the live feed for that box
    ''' synchronously and hands the text to strp.
    ''' </summary>
    Public Function get_live(s1 As String) As String
        On Error Resume Next
        Dim lat1 As String
        Dim lon2 As String
        Dim ht As String
        Dim lar, lr, lonr As Single

        ' The implicit string-to-Single conversions below use the current culture, so when gdec is
        ' True the dots become commas before converting.
        If gdec = True Then s1 = Replace(s1, ".", ",")
        Dim page() As String
        page = Split(s1, "/")
        s1 = page(0)
        lar = s1
        ' With frang 0.5 and input "51.47/-0.45", latitude spans 50.97 to 51.97 and longitude
        ' spans -0.97 to 0.07 (frang widened by 0.02). A frang of zero or less uses fixed margins
        ' of 0.5 and 0.3.
        If frang > 0 Then
            lr = lar - frang
            lat1 = lar + frang
        Else
            lr = lar - 0.5
            lat1 = lar + 0.5
        End If
        lar = page(1)
        If frang > 0 Then
            lonr = lar + (frang + 0.02)
            lon2 = lar - (frang + 0.02)
        Else
            lonr = lar + 0.3
            lon2 = lar - 0.3
        End If


        ' The bounds go in the order north, south, west, east. Numbers are joined with # so that
        ' any decimal commas can first be turned into dots, and only then do the # marks become
        ' the comma separators the query needs.
        ht = "https://data-live.flightradar24.com/zones/fcgi/feed.js?bounds="
        ht = ht & lat1 & "#" & lr & "#"
        ht = ht & lon2 & "#" & lonr & "#"
        ht = Replace(ht, ",", ".")
        ht = Replace(ht, "#", ",")
        ht = ht & "&adsb=1&air=1&array=1"

        Dim nobj As Object
        Dim ado As Object
        ado = CreateObject("ADODB.Stream")
        nobj = CreateObject("Microsoft.XMLHTTP")
        nobj.Open("GET", ht, False)
        nobj.send()


        ' Under On Error Resume Next a failed send leaves Err set. In that case s1 keeps the
        ' latitude text from page(0), and that text is what strp receives.
        If Err.Number = 0 And nobj.Status = 200 Then
            ado.Type = 1
            ado.Open()
            ado.Write(nobj.ResponseBody)
            s1 = nobj.responseText
        End If
        ado = Nothing
        nobj = Nothing


        strp(s1)

        Exit Function
    End Function

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub osm_CheckedChanged(sender As Object, e As EventArgs) Handles osm.CheckedChanged

    End Sub
    ''' <summary>
    ''' Appends s to file f, creating it if needed. An empty path does nothing and write errors are
    ''' skipped.
    ''' </summary>
    Public Sub append_(f, s)
        On Error GoTo errorHandler
        If f = "" Then Exit Sub
        My.Computer.FileSystem.WriteAllText(f, s, True)
        ' Lets the form process pending messages after each write.
        Application.DoEvents()
        Exit Sub
errorHandler:
        Resume Next

    End Sub
    ''' <summary>
    ''' Writes s as the whole file f: the old file is removed and append_ writes it anew, so an
    ''' empty path writes nothing and a write error is ignored.
    ''' </summary>
    Public Sub savetext(f, s)
        On Error Resume Next
        If f <> "" Then IO.File.Delete(f)
        append_(f, s)
    End Sub
    ''' <summary>
    ''' Shared handler for range items 4 to 8. The last character of the item name selects mri, and
    ''' the item's text gives frang.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click, ToolStripMenuItem5.Click, ToolStripMenuItem6.Click, ToolStripMenuItem7.Click, ToolStripMenuItem8.Click

        Dim tsm1 As ToolStripMenuItem = TryCast(sender, ToolStripMenuItem)
        Dim s2 As String
        On Error Resume Next
        s2 = tsm1.Name
        ' For example ToolStripMenuItem7 yields "7", so mri becomes 7.
        s2 = s2.Substring(Len(s2) - 1)
        mri = Val(s2)
        ToolStripMenuItem4.Checked = False
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        tsm1.Checked = True
        frang = Val(tsm1.Text)
        Dim indx As Integer
        ' ListBox2 holds the coordinates for the ListBox1 entry at the same index. With no
        ' selection the index is -1, the lookup fails and On Error Resume Next skips the fetch.
        indx = ListBox1.SelectedIndex
        selairp = -1
        get_live(ListBox2.Items(indx))

    End Sub
    ''' <summary>
    ''' Turns "CODE1,CODE2" into "Name1-Name2" by looking each code up in the iata text. That text
    ''' is read as lines split by vbLf and fields split by commas, and the first field of the
    ''' matching line is the name.
    ''' </summary>
    Public Function get_iata(aa As Boolean, s2 As String) As String
        On Error GoTo errorHandler
        Dim sta As Long
        Dim indx1 As Long

        Dim s1 As String

        s1 = ""

        Dim sa() As String
        sa = Split(s2, ",")

        ' If either code is empty the function returns without a value.
        If sa(0) = "" Or sa(1) = "" Then Exit Function
        ' The match is ",code" anywhere in iata. indx1 is the newline before it (0 on the first
        ' line), so the Mid below starts the text at the start of that line.
        sta = InStr(iata, "," & sa(0))
        If sta > 0 Then
            indx1 = InStrRev(iata, vbLf, sta)
            s1 = iata.Substring(0, sta - 1)

            s1 = Mid(s1, indx1 + 1)
            ' When the matched comma is the first on its line, s1 holds no comma, Substring gets
            ' -1 and fails. Resume Next then keeps s1, which is already the first field.
            s1 = s1.Substring(0, InStr(s1, ",") - 1)
            sta = InStr(s1, "(")
            ' The name is cut at the first "(" and then at the first "-", so "Springfield
            ' (North)-East" becomes "Springfield".
            If sta > 0 Then s1 = s1.Substring(0, sta - 1)
            sta = InStr(s1, "-")
            If sta > 0 Then s1 = s1.Substring(0, sta - 1)


            s1 = Trim(s1)
        End If
        ' If the first code is not found, the name is empty and the result starts with "-".
        get_iata = s1

        sta = InStr(iata, "," & sa(1))
        If sta > 0 Then
            indx1 = InStrRev(iata, vbLf, sta)
            s1 = iata.Substring(0, sta - 1)

            s1 = Mid(s1, indx1 + 1)
            s1 = s1.Substring(0, InStr(s1, ",") - 1)
            sta = InStr(s1, "(")
            If sta > 0 Then s1 = s1.Substring(0, sta - 1)
            s1 = Trim(s1)
            sta = InStr(s1, "-")
            If sta > 0 Then s1 = s1.Substring(0, sta - 1)
            s1 = Trim(s1)
            ' aa = True gives "(Name1-Name2)".
            If aa = True Then
                get_iata = "(" & get_iata & "-" & s1 & ")"
            Else
                get_iata = get_iata & "-" & s1
            End If
        End If
        ' Removes Unicode replacement characters left from undecodable text in the iata data.
        get_iata = Replace(get_iata, "�", "")
        Exit Function
errorHandler:
        Resume Next
    End Function
    ''' <summary>
    ''' Shared handler for items 9 to 14. The last two characters of the name give hradsel, and the
    ''' item's text gives hrad.
    ''' </summary>
    Private Sub ToolStripMenuItem9_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem9.Click, ToolStripMenuItem10.Click, ToolStripMenuItem11.Click, ToolStripMenuItem12.Click, ToolStripMenuItem13.Click, ToolStripMenuItem14.Click
        Dim tsm1 As ToolStripMenuItem = TryCast(sender, ToolStripMenuItem)
        Dim s2 As String
        Dim indx As Integer

        s2 = tsm1.Name
        ' ToolStripMenuItem9 yields "m9", whose Val is 0, so it maps to 9. Items 10 to 14 yield
        ' their own number.
        s2 = s2.Substring(Len(s2) - 2)
        If Val(s2) = 0 Then hradsel = 9 Else hradsel = Val(s2)

        ToolStripMenuItem9.Checked = False
        ToolStripMenuItem10.Checked = False
        ToolStripMenuItem11.Checked = False
        ToolStripMenuItem12.Checked = False
        ToolStripMenuItem13.Checked = False
        ToolStripMenuItem14.Checked = False
        tsm1.Checked = True
        hrad = Val(tsm1.Text)
        indx = ListBox1.SelectedIndex
        ' Unlike the range handler, this one exits explicitly when no airport is selected.
        If indx < 0 Then Exit Sub
        selairp = -1
        get_live(ListBox2.Items(indx))

    End Sub
    ''' <summary>
    ''' Saves the rows held in dat as CSV under a header. The suggested file name is the selected
    ''' airport name plus tim_dat.
    ''' </summary>
    Public Sub xport()
        Dim s2 As String
        On Error Resume Next


        If lv1.Items.Count = 0 Then
            MsgBox("Click on or Add an Airport")
            Exit Sub
        End If
        SaveFileDialog1.Filter = "CSV Files (*.csv*)|*.csv"
        s2 = ListBox1.Items(ListBox1.SelectedIndex) + tim_dat
        ' Characters not allowed in file names are replaced, so "Big Field 1/2 3:4" becomes
        ' "Big_Field_1_2_3-4".
        s2 = Replace(s2, " ", "_")

        s2 = Replace(s2, "/", "_")
        s2 = Replace(s2, "\", "_")
        s2 = Replace(s2, ":", "-")
        SaveFileDialog1.FileName = s2

        If SaveFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        s2 = "Altitude,Speed,Model,Reg,Flight,From,To,Route,Airline" & vbCrLf & dat
        ' False overwrites any existing file instead of appending.
        My.Computer.FileSystem.WriteAllText(SaveFileDialog1.FileName, s2, False)
    End Sub

    Private Sub FileToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles FileToolStripMenuItem2.Click
        Infor.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Opens the file at pthjson in Notepad after loading it into json, but only once the log
    ''' folder from ftrim(pthlog, 0) exists.
    ''' </summary>
    Private Sub ModelConfigFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModelConfigFileToolStripMenuItem.Click
        On Error GoTo errorHandler
        Dim rs As String
        Dim iii As Long

        rs = ftrim(pthlog, 0)

        ' vbDirectory is passed where a folder is expected and 0 where a file is expected. False
        ' means the path was not found.
        If rs = "" Or chk_exists(rs, vbDirectory) = False Then
            iii = MsgBox("Please Locate Log Folder in Settings")
            Exit Sub
        End If
        If rs.Substring(Len(rs) - 1) <> "\" Then
            If rs.Substring(Len(rs) - 1) <> "/" Then
                rs = rs & "\"
            End If
        End If


        ' The file opened is pthjson; the log folder check above only decides whether to go on.
        rs = pthjson
        If chk_exists(rs, 0) = False Then
            iii = MsgBox("Can't locate config.json")
            Exit Sub
        End If
        json = loadtext(rs)
        iii = Shell("NOTEPAD.EXE" & " " & sp & rs & sp, AppWinStyle.NormalFocus)
exitHandler:
        Exit Sub
errorHandler:
        iii = MsgBox(ErrorToString)
        Resume exitHandler

    End Sub

    ''' <summary>
    ''' Exports dat as a CSV of log rows. It needs a log selected in List4 and rows in lv2, and it
    ''' names the file the same way as xport.
    ''' </summary>
    Private Sub NonMatchingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NonMatchingToolStripMenuItem.Click
        Dim info As String, iii As Long
        If List4.SelectedIndex = -1 Then
            iii = MsgBox("Please select a log.")
            Exit Sub
        End If
        On Error Resume Next

        If lv2.Items.Count = 0 Then
            MsgBox("Select a log")
            Exit Sub
        End If


        SaveFileDialog1.Filter = "CSV Files (*.csv*)|*.csv"
        info = ListBox1.Items(ListBox1.SelectedIndex) + tim_dat
        info = Replace(info, " ", "_")

        info = Replace(info, "/", "_")
        info = Replace(info, "\", "_")
        info = Replace(info, ":", "-")
        SaveFileDialog1.FileName = info

        If SaveFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        info = "Time,Ref,Model,Airline,Name of Model,Plane Spawned,Call Sign" & vbCrLf & dat
        My.Computer.FileSystem.WriteAllText(SaveFileDialog1.FileName, info, False)
    End Sub
    ''' <summary>
    ''' Collects the lv2 rows whose entry in datt equals aa, pairing rows and datt by position
    ''' through k. Each row is written as its first seven columns, each followed by a comma.
    ''' </summary>
    Public Sub do_report(aa As Integer)
        Dim k As Long
        Dim s1 As String
        Dim i As Integer
        Dim lvi As ListViewItem
        Dim s2 As String
        s1 = ""

        For Each lvi In lv2.Items
            If datt(k) = aa Then
                For i = 0 To 6
                    s2 = lvi.SubItems(i).Text
                    s1 = s1 & s2 & ","
                Next
                s1 = s1 & vbCrLf
            End If
            k = k + 1
        Next
        ' aa = 1 writes to no-match.txt; any other value writes to matching.txt.
        If aa = 1 Then
            s2 = Application.StartupPath & "\system\no-match.txt"
        Else
            s2 = Application.StartupPath & "\system\matching.txt"

        End If
        ' The rows are appended, so the file keeps growing across calls until it is removed.
        append_(s2, s1)

        ' With no matching rows nothing is opened in Notepad.
        If s1 = "" Then
            MsgBox("Please Select a Log")
            Exit Sub
        End If

        Application.DoEvents()
        Application.DoEvents()
        k = Shell("NOTEPAD.EXE" & " " & sp & s2 & sp, AppWinStyle.NormalFocus)


    End Sub

    Private Sub lv1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lv1.SelectedIndexChanged

    End Sub
    Private Sub MatchingToolStripMenuItem_Click(sender As Object, e As EventArgs)

        do_report(0)
    End Sub

    Private Sub WebsiteHelpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WebsiteHelpToolStripMenuItem.Click
        On Error Resume Next
        Dim s1 As String
        s1 = "https://support.example/osm/modelchecker.html"
        System.Diagnostics.Process.Start(s1)
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Opens the compiled titles file in Notepad, then calls hof.
    ''' </summary>
    Private Sub TypesFoundToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TypesFoundToolStripMenuItem.Click
        On Error GoTo errorHandler
        Dim pt As String
        Dim iii As Long

        pt = Application.StartupPath + "\system\titles"
        ' titles is loaded once and reused. If the file is missing or empty, the user is asked to
        ' compile the list first.
        If titles = "" Then
            If chk_exists(pt, 0) = True Then titles = loadtext(pt)
            If titles = "" Then
                iii = MsgBox("Please compile list. Go Aircraft,Compile List")
                Exit Sub
            End If
        End If


        iii = Shell("NOTEPAD.EXE" & " " & sp & pt & sp, AppWinStyle.NormalFocus)
        hof()
        Exit Sub
errorHandler:
        iii = MsgBox(ErrorToString)
        Resume Next
    End Sub
    Private Sub ToolStripMenuItem17_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem17.Click

    End Sub

    Private Sub ShowTitlesLocationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowTitlesLocationToolStripMenuItem.Click
        ' ksrch is set before title.ShowDialog: 0 here, 1 from Search, 2 from the community folder
        ' search.
        ksrch = 0
        title.ShowDialog()
    End Sub
    Private Sub CompileAircraftToolStripMenuItem_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub List10_SelectedIndexChanged(sender As Object, e As EventArgs) Handles List10.SelectedIndexChanged

    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub

    Private Sub ExportAirportDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportAirportDataToolStripMenuItem.Click
        xport()
    End Sub

    Private Sub ToolStripMenuItem19_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem19.Click
        matched(0)
    End Sub

    Private Sub ShowAirportListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowAirportListToolStripMenuItem.Click
        On Error Resume Next
        Dim pt As String
        Dim iii As Long


        pt = Application.StartupPath + "\system\airplst"
        iii = Shell("NOTEPAD.EXE" & " " & sp & pt & sp, AppWinStyle.NormalFocus)


    End Sub

    Private Sub ToolStripMenuItem21_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem21.Click
        matched(1)
    End Sub

    Private Sub ToolStripMenuItem20_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem20.Click
        matched(2)
    End Sub

    Private Sub Label5_Click(sender As Object, e As EventArgs) Handles Label5.Click
        matched(1)

    End Sub

    Private Sub List4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles List4.SelectedIndexChanged

    End Sub

    Private Sub ToolStripMenuItem22_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem22.Click
        simconerr()
    End Sub

    Private Sub Label6_Click(sender As Object, e As EventArgs) Handles Label6.Click
        simconerr()
    End Sub

    Private Sub SortAirportsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SortAirportsToolStripMenuItem.Click
        sort_airports()
    End Sub

    ''' <summary>
    ''' Clicking a ListBox3 entry reruns the current search and then highlights the matching rows in
    ''' whichever list view is visible.
    ''' </summary>
    Private Sub ListBox3_MouseDown(sender As Object, e As MouseEventArgs) Handles ListBox3.MouseDown


        Dim i As Integer
        Dim j As Integer
        Dim it As Integer
        Dim s1 As String
        Dim sa() As String
        Dim value As String
        Dim ltv As ListView
        On Error GoTo errorHandler


        it = ListBox3.SelectedIndex
        If it < 0 Then Exit Sub
        value = ListBox3.Items(it)
        ' Colons are removed and the text is split on commas; sa(0) and sa(1) are the two values
        ' compared below.
        value = Replace(value, ":", "")
        sa = Split(value, ",")

        ' The search runs first so that the rows being matched come from the current results.
        Button1_Click_1()
        If lv2.Visible = True Then
            ltv = lv2
        Else
            ltv = lv1
        End If
        i = 0
        j = -1
        For Each lvi As ListViewItem In ltv.Items
            lvi.Selected = False
            If lv2.Visible = True Then
                s1 = lvi.SubItems.Item(2).Text
                s1 = Trim(s1)
                value = lvi.SubItems.Item(3).Text
                ' In lv2, a row matches when its trimmed column 2 occurs inside sa(0) and column 3
                ' contains sa(1). j keeps the first match.
                If InStr(sa(0), s1) > 0 AndAlso InStr(value, sa(1)) > 0 Then
                    If j = -1 Then j = i
                    lvi.UseItemStyleForSubItems = False
                    lvi.SubItems.Item(2).ForeColor = Color.Red
                    lvi.SubItems.Item(2).BackColor = Color.Yellow
                    lvi.SubItems.Item(3).ForeColor = Color.Red
                    lvi.SubItems.Item(3).BackColor = Color.Yellow
                End If
            Else
                s1 = lvi.SubItems(8).Text
                ' In lv1, only column 8 is compared, and j ends on the last match.
                If InStr(sa(0), s1) > 0 Then
                    j = i
                    lvi.UseItemStyleForSubItems = False
                    lvi.SubItems.Item(8).ForeColor = Color.Red
                    lvi.SubItems.Item(8).BackColor = Color.Yellow

                End If
            End If
            i = i + 1
        Next
        ' Scrolls the chosen match into view; nothing moves when no row matched.
        If j <> -1 Then
            With ltv
                With .Items(j)
                    .EnsureVisible()
                End With
            End With
        End If

        Exit Sub
errorHandler:
        i = MsgBox(ErrorToString)
        Resume Next
    End Sub
    Private Sub ListBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox3.SelectedIndexChanged

    End Sub

    Private Sub RadioButton2_MouseUp(sender As Object, e As MouseEventArgs) Handles RadioButton2.MouseUp
        ' Aligns List3 with Label4 when RadioButton2 is ticked.
        If RadioButton2.Checked = True Then List3.Left = Label4.Left
    End Sub

    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub SearchToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SearchToolStripMenuItem.Click

        ksrch = 1
        title.ShowDialog()


    End Sub


    Private Sub Button1_Click_1(Optional sender As Object = Nothing, Optional e As EventArgs = Nothing) Handles Button1.Click
        ' The visible list decides the search: lv2 searches the log, otherwise the live data is
        ' searched.
        If lv2.Visible Then search_log() Else search_live()

    End Sub

    Private Sub Text3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text3.KeyPress
        ' Enter in Text3 runs the same action as Button1.
        If e.KeyChar = vbCr Then Button1_Click_1()
    End Sub

    Private Sub Text3_TextChanged(sender As Object, e As EventArgs) Handles Text3.TextChanged

    End Sub

    ''' <summary>
    ''' Lists models from the community folder in the title dialog; pthcom must be an existing
    ''' folder.
    ''' </summary>
    Private Sub SearchCommunityFolderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SearchCommunityFolderToolStripMenuItem.Click
        ksrch = 2

        Dim s2 As String
        If chk_exists(pthcom, vbDirectory) = False Then
            MsgBox("Please add Community Folder in Settings")
            Exit Sub
        End If

        s2 = Application.StartupPath + "\system\iavs"
        ' get_models receives True when the iavs file does not exist yet and False when it does.
        If chk_exists(s2, 0) = False Then
            get_models(True)
        Else
            get_models(False)
        End If

        title.ShowDialog()

        hof()

    End Sub


End Class
