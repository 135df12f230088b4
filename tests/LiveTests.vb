Imports modelchecker

Public Class LiveTests
    ''' <summary>Live Traffic mode with the given range and height, the shipped airports, no map.</summary>
    Private Sub Setup(range As ToolStripMenuItem, height As ToolStripMenuItem)
        ' Feed starts the feed server only once per run and points the program at it through
        ' MODELCHECKER_FEED.
        Feed()
        Run(Sub()
                Main.RadioButton2.Checked = True
                ' With the map off, clicking an airport writes no map page.
                Main.osm.Checked = False
                Main.load_airports()
            End Sub)
        ' Range and height are separate clicks, each through Run, so any dialog or refetch from
        ' one completes before the next.
        Run(Sub() range.PerformClick())
        Run(Sub() height.PerformClick())
    End Sub

    ''' <summary>
    ''' Column reads subitem i of every row of the live table lv1, top to bottom.
    ''' </summary>
    Private Function Column(i As Integer) As String()
        Return Main.lv1.Items.Cast(Of ListViewItem).Select(Function(r) r.SubItems(i).Text).ToArray()
    End Function

    <Fact>
    Public Sub ClickingAnAirportListsTheTrafficInsideTheBoxAndUnderTheHeight()
        Setup(Main.ToolStripMenuItem5, Main.ToolStripMenuItem11)
        ' Pressing item 0 (London Heathrow) fetches the traffic around it.
        Press(Main.ListBox1, 0)
        ' The table keeps three aircraft while List3 also has B77W. List3 therefore lists models
        ' from the whole fetch, while lv1 drops those outside the box or above the height.
        Assert.Equal({"A320", "A20N", "C172"}, Column(2))
        Assert.Equal({"1200", "800", "1500"}, Column(0))
        Assert.Equal({"(London Heathrow-Paris Charles de Gaulle)", "(Zurich-London Heathrow)", ""}, Column(7))
        ' The airline column carries a leading space, so both sides are trimmed before comparing.
        Assert.Equal({" British Airways", " Swiss", " -"}.Select(Function(s) s.Trim()), Column(8).Select(Function(s) s.Trim()))
        ' The C172 row shows "-" and gets no entry here.
        Assert.Equal({"British Airways", "Swiss"}, Main.ListBox3.Items.Cast(Of String))
        Assert.Equal({"A320", "A20N", "C172", "B77W"}, Main.List3.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub RangeAndMaxHeightFetchAgain()
        Setup(Main.ToolStripMenuItem5, Main.ToolStripMenuItem11)
        Press(Main.ListBox1, 0)
        Assert.Equal(3, Main.lv1.Items.Count)
        ' A wider range adds A319 but not B77W.
        Run(Sub() Main.ToolStripMenuItem8.PerformClick())
        Assert.Equal({"A320", "A20N", "C172", "A319"}, Column(2))
        ' Raising the height then admits B77W. This shows it was excluded by height and A319 by
        ' range.
        Run(Sub() Main.ToolStripMenuItem14.PerformClick())
        Assert.Equal({"A320", "A20N", "C172", "B77W", "A319"}, Column(2))
    End Sub

    <Fact>
    Public Sub ShowMapWritesThePageWithOneMarkerPerAircraftAndAddAirlineRedrawsIt()
        Setup(Main.ToolStripMenuItem5, Main.ToolStripMenuItem11)
        ' The map is turned on before the press, so the press writes apmm.js and mm.htm into the
        ' system folder.
        Run(Sub() Main.osm.Checked = True)
        Try
            Press(Main.ListBox1, 0)
            Dim js = Read("system", "apmm.js")
            ' Splitting on "L.marker(" gives one more piece than there are markers: three, one per
            ' table row.
            Assert.Equal(3, Split(js, "L.marker(").Length - 1)
            Assert.Contains("L.marker([51.4800,-0.4200]", js)
            Assert.Contains("imgs/p270.gif", js)
            Dim page = Read("system", "mm.htm")
            Assert.Contains("<script src=""leaflet.js""></script>", page)
            Assert.Contains("<script src=""apmm.js""></script>", page)
            Assert.True(IO.File.Exists(IO.Path.Combine(Folder, "system", "leaflet.js")))
            ' The checkbox is toggled, not set. If it ends checked, the redrawn file is read;
            ' otherwise the file already written is read.
            Run(Sub() Main.Check6.Checked = Not Main.Check6.Checked)
            Dim labelled = If(Main.Check6.Checked, Read("system", "apmm.js"), js)
            Assert.Contains("A320 BA304</strong>", labelled)
        Finally
            ' The map is switched off again so later tests write no page.
            Run(Sub() Main.osm.Checked = False)
        End Try
    End Sub

    <Fact>
    Public Sub ShowMapUnderACommaDecimalCultureCentresTheMapOnTheAirport()
        Setup(Main.ToolStripMenuItem5, Main.ToolStripMenuItem11)
        ' The program's thread runs each call under the culture of the test's thread.
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        ' de-DE writes decimals with a comma. The culture is restored in Finally because it
        ' follows the test's thread into later tests.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Run(Sub()
                gdec = True
                Main.osm.Checked = True
            End Sub)
        Try
            Press(Main.ListBox1, 0)
            Dim js = Read("system", "apmm.js")
            ' The centre must still use points: lon -0.45…, lat 51.46… or 51.47….
            Assert.Matches("setView\(\{lon:-0\.45\d*, lat:51\.4[67]\d*\}", js)
            Assert.Contains("L.marker([51.4800,-0.4200]", js)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
            Run(Sub()
                    gdec = False
                    Main.osm.Checked = False
                    ' Reloading the airports after gdec is reset drops whatever was read under the
                    ' comma culture.
                    Main.load_airports()
                End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub AFlightThatHadADefaultModelInTheLogIsSelectedAndTheAirportStays()
        ' The log is loaded first. Its data for G-EUUA was logged with a default model, which is
        ' the flight this test expects to be picked out.
        LoadLog(Data())
        Setup(Main.ToolStripMenuItem5, Main.ToolStripMenuItem11)
        Run(Sub() Main.ListBox1.SelectedIndex = 0)
        ' Each row follows the field layout strp reads. All three are near Heathrow and under the
        ' height; only x3 has G-EUUA and BAW304.
        Dim feed = "{""version"":4,""aircraft"":[" &
            "[""x1"",""1"",51.47,-0.45,90,500,120,""1"",""R"",""A320"",""G-AAAA"",0,""LHR"",""CDG"",""BA1"",0,0,""BAW1""]," &
            "[""x2"",""2"",51.47,-0.45,90,900,120,""1"",""R"",""A319"",""G-BBBB"",0,""LHR"",""AMS"",""BA2"",0,0,""BAW2""]," &
            "[""x3"",""3"",51.47,-0.45,90,700,120,""1"",""R"",""A320"",""G-EUUA"",0,""LHR"",""CDG"",""BAW304"",0,0,""BAW304""]]}"
        ' strp is fed the text directly, with no fetch.
        Run(Sub() Main.strp(feed))
        Assert.Equal(0, Main.ListBox1.SelectedIndex)
        ' Subitem 4 of the single selected row holds BAW304.
        Assert.Equal({"BAW304"}, Main.lv1.SelectedItems.Cast(Of ListViewItem).Select(Function(r) r.SubItems(4).Text))
    End Sub

    <Fact>
    Public Sub ExportAirportDataWritesTheTrafficAsCsv()
        Setup(Main.ToolStripMenuItem5, Main.ToolStripMenuItem11)
        Press(Main.ListBox1, 0)
        Dim csv = IO.Path.Combine(Temp(), "airport.csv")
        Run(Sub() Main.ExportAirportDataToolStripMenuItem.PerformClick(), SaveAs(csv))
        ' The name the save dialog proposed starts with the airport name, spaces replaced by
        ' underscores.
        Assert.StartsWith("London_Heathrow", Proposed)
        Dim lines = IO.File.ReadAllLines(csv)
        Assert.Equal("Altitude,Speed,Model,Reg,Flight,From,To,Route,Airline", lines(0))
        ' The first data row is the A320 at 1200; the route and airline are spelled out in full.
        Assert.Equal("1200,150,A320,G-EUUA,BA304,LHR,CDG,(London Heathrow-Paris Charles de Gaulle),British Airways", lines(1))
        ' Four lines: the header and one line per table row.
        Assert.Equal(4, lines.Length)
    End Sub

    <Fact>
    Public Sub SearchAndAnAirlineClickMarkTheTrafficRows()
        Setup(Main.ToolStripMenuItem5, Main.ToolStripMenuItem11)
        Press(Main.ListBox1, 0)
        Run(Sub()
                ' With Check5 off, the lowercase "c172" still matches C172, so case is ignored.
                Main.Check5.Checked = False
                Main.Text3.Text = "c172"
            End Sub)
        Run(Sub() Main.Button1.PerformClick())
        ' Only the matching Model cell turns yellow; other rows stay white.
        Assert.Equal(Color.Yellow, Main.lv1.Items(2).SubItems(2).BackColor)
        Assert.Equal(Color.White, Main.lv1.Items(0).SubItems(2).BackColor)
        ' Item 1 of the airline list is Swiss, which marks the airline cell of row 1.
        Press(Main.ListBox3, 1)
        Assert.Equal(Color.Yellow, Main.lv1.Items(1).SubItems(8).BackColor)
        Assert.NotEqual(Color.Yellow, Main.lv1.Items(0).SubItems(8).BackColor)
    End Sub

    <Fact>
    Public Sub AModelClickedInTheLiveListGoesToType()
        Setup(Main.ToolStripMenuItem5, Main.ToolStripMenuItem11)
        Press(Main.ListBox1, 0)
        ' Item 2 of List3 is C172. Choosing it fills Text40 and loads the default types, one per
        ' CRLF-separated line, into ComboBox1.
        Run(Sub() Main.List3.SelectedIndex = 2)
        Assert.Equal("C172", Main.Text40.Text)
        Assert.Equal(Split(get_default_types(), vbCrLf), Main.ComboBox1.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub GetIataNamesTheRouteAndSkipsUnknownCodes()
        Dim f = Main
        ' True wraps the route in parentheses.
        Assert.Equal("(London Heathrow-Paris Charles de Gaulle)", f.get_iata(True, "LHR,CDG"))
        Assert.Equal("London Heathrow-Paris Charles de Gaulle", f.get_iata(False, "LHR,CDG"))
        ' An unknown code gives nothing. A dash is still kept when the departure is unknown, but
        ' not when the arrival is.
        Assert.Equal("-Paris Charles de Gaulle", f.get_iata(False, "ZZZ,CDG"))
        Assert.Equal("London Heathrow", f.get_iata(False, "LHR,ZZZ"))
        ' With an empty departure and brackets, the result is empty.
        Assert.True(f.get_iata(True, ",CDG") = "")
    End Sub

    <Fact>
    Public Sub StrpListsEachAirlineOnceAndKeepsAircraftAboveTheHeightOffTheTable()
        ' The B744 is at 9000, above the height. The last row has no model and an EZY callsign.
        Setup(Main.ToolStripMenuItem5, Main.ToolStripMenuItem11)
        Run(Sub() Main.ListBox1.SelectedIndex = 0)
        Dim feed = "{""version"":4,""aircraft"":[" &
            "[""x1"",""1"",51.47,-0.45,90,500,120,""1"",""R"",""A320"",""G-AAAA"",0,""LHR"",""CDG"",""BA1"",0,0,""BAW1""]," &
            "[""x2"",""2"",51.47,-0.45,90,900,120,""1"",""R"",""A319"",""G-BBBB"",0,""LHR"",""AMS"",""BA2"",0,0,""BAW2""]," &
            "[""x3"",""3"",51.47,-0.45,90,9000,120,""1"",""R"",""B744"",""G-CCCC"",0,""LHR"",""JFK"",""BA3"",0,0,""BAW3""]," &
            "[""x4"",""4"",51.47,-0.45,90,700,120,""1"",""R"","""",""G-DDDD"",0,""LHR"",""GVA"",""U21"",0,0,""EZY21""]]}"
        Run(Sub() Main.strp(feed))
        ' The B744 is left out of the table, and the row with no model stays with an empty Model
        ' cell.
        Assert.Equal({"A320", "A319", ""}, Column(2))
        ' List3 still lists the B744 and has no empty entry.
        Assert.Equal({"A320", "A319", "B744"}, Main.List3.Items.Cast(Of String))
        ' Two BAW rows give British Airways once; the EZY row adds easyJet.
        Assert.Equal({"British Airways", "easyJet"}, Main.ListBox3.Items.Cast(Of String))
    End Sub
End Class
