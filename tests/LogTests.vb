Imports modelchecker

Public Class LogTests
    ''' <summary>
    ''' Column reads subitem i of every row of the log table lv2.
    ''' </summary>
    Private Function Column(i As Integer) As String()
        Return Main.lv2.Items.Cast(Of ListViewItem).Select(Function(r) r.SubItems(i).Text).ToArray()
    End Function

    <Fact>
    Public Sub MainSettingsListsTheLogsAndReadsConfigJsonFromTheParentFolder()
        ' This test adds a file, so it works on its own fresh copy of the data.
        Dim d = Data()
        ' The existing log is copied under a name without the hour, so the list must show both
        ' name forms.
        IO.File.Copy(IO.Path.Combine(d, "LiveTraffic", "logs", "log2026120117.txt"), IO.Path.Combine(d, "LiveTraffic", "logs", "log20261202.txt"))
        ' Two dialogs each get a folder typed into their text box, then OK: first the logs folder,
        ' then Community.
        Run(Sub() Main.LogToolStripMenuItem.PerformClick(), IO.Path.Combine(d, "LiveTraffic", "logs") & "=>OK", IO.Path.Combine(d, "Community") & "=>OK")
        ' The listing order is not fixed, so the items are sorted before comparing.
        Assert.Equal({"26 12 01 : 1700", "26 12 0200"}, Main.List4.Items.Cast(Of String).OrderBy(Function(l) l))
        ' config.json is read from LiveTraffic, the parent of the logs folder chosen.
        Assert.Equal(IO.Path.Combine(d, "Community"), pthcom)
        Assert.Contains("""B738"":""Boeing 737"",", json)
        Dim n = Opened(0).Length
        Run(Sub() Main.ModelConfigFileToolStripMenuItem.PerformClick())
        Assert.Equal("NOTEPAD.EXE " & IO.Path.Combine(d, "LiveTraffic", "config.json"), Opened(n + 1).Last())
    End Sub

    <Fact>
    Public Sub ClickingALogFillsTheTableTheListsAndTheModelFiles()
        LoadLog(Data())
        ' Rows come newest first.
        Assert.Equal({"A321", "B738", "B77W", "A320", "A20N"}, Column(2))
        Assert.Equal({"17:28:08", "17:27:06", "17:26:04", "17:25:02", "17:21:11"}, Column(0))
        Assert.Equal({"Airbus A321 Lufthansa D-AISN", "Boeing 737-800 KLM (NO ICAO)", "B777 ~ ", "Airbus A320 Asobo (Default Model)", "Airbus A320neo Swiss HB-JDA"}, Column(5))
        ' The rows marked NO ICAO and "~" are BlueViolet, the default-model row is Red, and the
        ' rest keep WindowText.
        Assert.Equal({"WindowText", "BlueViolet", "BlueViolet", "Red", "WindowText"}, Main.lv2.Items.Cast(Of ListViewItem).Select(Function(r) r.ForeColor.Name))
        ' The default-model A320 of British Airways is offered in List10 for matching, and the
        ' list is shown.
        Assert.Equal({":A320,British Airways"}, Main.List10.Items.Cast(Of String))
        Assert.True(Main.List10.Visible)
        Assert.Equal("British Airways,for: 'British Airways G-EUUA',Airbus A320 Asobo (Default Model)" & vbCrLf, Read("models", "no-match"))
        Dim matched = Read("models", "matched")
        ' Of the five rows, four are matched; the default-model one is only in no-match. Splitting
        ' on CRLF gives one extra piece.
        Assert.Equal(4, Split(matched, vbCrLf).Length - 1)
        Assert.DoesNotContain("Default", matched)
        Assert.Equal(5, Split(Read("models", "models"), vbCrLf).Length - 1)
    End Sub

    <Fact>
    Public Sub ReportsWriteTheirFilesAndOpenThemInNotepad()
        LoadLog(Data())
        Dim n = Opened(0).Length
        Run(Sub() Main.ToolStripMenuItem19.PerformClick())
        Run(Sub() Main.ToolStripMenuItem20.PerformClick())
        Run(Sub() Main.ToolStripMenuItem21.PerformClick())
        Run(Sub() Main.ToolStripMenuItem22.PerformClick())
        ' The four reports may open in any order, so the lines after n are compared in ordinal
        ' order.
        Assert.Equal({"Not-matched.txt", "file-errors.txt", "matched.txt", "simconnect-errors.txt"}.Select(Function(f) "NOTEPAD.EXE " & Folder & "\system\" & f), Opened(n + 4).Skip(n).OrderBy(Function(l) l, StringComparer.Ordinal))
        ' Not Matched: from each failure through the next "Model matched".
        Dim s = Read("system", "Not-matched.txt")
        Assert.Contains("Failed to model match A320", s)
        Assert.Contains("Failed to model match B77W", s)
        Assert.EndsWith("Model matched  with:B738,KLM airline:KLM Royal Dutch Airlines,Boeing 737-800 KLM" & vbCrLf & vbCrLf, s)
        ' Matched: only the matches with no failure since the one before.
        s = Read("system", "matched.txt")
        ' The B738 match follows a failure, so only A20N and A321 remain.
        Assert.Equal(2, Split(s, vbCrLf).Length - 1)
        Assert.Contains("A20N,SWR", s)
        Assert.Contains("A321,DLH", s)
        Assert.Equal("Can't read json in Community\bad-livery\SimObjects\AirPlanes\livery\aircraft.json" & vbCrLf, Read("system", "file-errors.txt"))
        s = Read("system", "simconnect-errors.txt")
        Assert.Contains("Connecting to the simulator" & vbCrLf & "2026-12-01 17:20:01:001 (1) [ERR] SimConnect exception 3", s)
    End Sub

    <Fact>
    Public Sub ExportCurrentLogDataWritesTheTableAsCsv()
        LoadLog(Data())
        Dim csv = IO.Path.Combine(Temp(), "log.csv")
        Run(Sub() Main.NonMatchingToolStripMenuItem.PerformClick(), SaveAs(csv))
        Dim lines = IO.File.ReadAllLines(csv)
        Assert.Equal("Time,Ref,Model,Airline,Name of Model,Plane Spawned,Call Sign", lines(0))
        Assert.Equal(6, lines.Length)
        Assert.StartsWith("17:21:11,", lines(5))
        Assert.Contains(",A320,British Airways,", lines(4))
    End Sub

    <Fact>
    Public Sub AModelClickedInTheListIsAddedToConfigJson()
        Dim d = Data()
        Dim cfg = IO.Path.Combine(d, "LiveTraffic", "config.json")
        Dim before = IO.File.ReadAllText(cfg)
        LoadLog(d)
        ' Item 0 of List10 puts its model, A320, into Text40.
        Press(Main.List10, 0)
        Assert.Equal("A320", Main.Text40.Text)
        Assert.Equal(Split(get_default_types(), vbCrLf), Main.ComboBox1.Items.Cast(Of String))
        Run(Sub() Main.ComboBox1.SelectedIndex = 0)
        ' The first dialog asks to add the entry and is answered Yes; the message after it gets
        ' OK.
        Dim shown = Run(Sub() Main.Button2.PerformClick(), "Yes", "OK")
        Assert.Contains("Add to config.json?", shown(0))
        ' The file is rewritten with one entry per line in code order, each followed by a comma,
        ' including the last.
        Assert.Equal("{" & vbCrLf & """A20N"":""Airbus A320 Neo""," & vbCrLf & """A320"":""Airbus 320""," & vbCrLf & """A321"":""Airbus 320""," & vbCrLf & """B738"":""Boeing 737""," & vbCrLf & "}", IO.File.ReadAllText(cfg))
        ' ModelMatching_.json holds the text config.json had before the write.
        Assert.Equal(before, IO.File.ReadAllText(IO.Path.Combine(d, "LiveTraffic", "ModelMatching_.json")))
    End Sub

    <Fact>
    Public Sub AddModelRefusesEmptyBoxesAndAnEntryAlreadyPresent()
        Dim d = Data()
        LoadLog(d)
        Run(Sub()
                ' Both boxes are emptied to trigger the refusal.
                Main.Text40.Text = ""
                Main.ComboBox1.Text = ""
            End Sub)
        Assert.Contains("Click on Orange List", Run(Sub() Main.Button2.PerformClick()).Single())
        Run(Sub()
                ' The lowercase b738 still counts as present.
                Main.Text40.Text = "b738"
                Main.ComboBox1.Text = "Boeing 737"
            End Sub)
        Assert.Contains("already contains", Run(Sub() Main.Button2.PerformClick()).Single())
        ' A refused add leaves no ModelMatching_.json behind.
        Assert.False(IO.File.Exists(IO.Path.Combine(d, "LiveTraffic", "ModelMatching_.json")))
    End Sub

    <Fact>
    Public Sub SearchMarksTheMatchingCellsOfTheLogTable()
        LoadLog(Data())
        Run(Sub()
                Main.Text3.Text = "swiss"
                ' With Check5 off, "swiss" matches Swiss.
                Main.Check5.Checked = False
            End Sub)
        Run(Sub() Main.Button1.PerformClick())
        Assert.Equal(Color.Yellow, Main.lv2.Items(4).SubItems(3).BackColor)
        Assert.Equal(Color.White, Main.lv2.Items(0).SubItems(3).BackColor)
        Run(Sub()
                Main.Text3.Text = "SWISS"
                ' With Check5 on, "SWISS" no longer matches, so the cell goes back to white.
                Main.Check5.Checked = True
            End Sub)
        Run(Sub() Main.Button1.PerformClick())
        Assert.Equal(Color.White, Main.lv2.Items(4).SubItems(3).BackColor)
    End Sub
End Class
