Imports modelchecker

Public Class StartTests
    <Fact>
    Public Sub MainWindowComesUpWithItsMenusBehindTheStartCheck()
        ' Main supplies the form under test, shared by every test in this class.
        Dim f = Main
        ' Before the window counts as up, StartDialogs must hold at least one entry containing
        ' "shell32".
        Assert.Contains(StartDialogs, Function(s) s.Contains("shell32"))
        Assert.True(f.Visible)
        ' Assert.Equal compares sequences in order, so reordering, renaming or adding a top-level
        ' menu breaks this test.
        Assert.Equal({"File", "Options", "Live-Traffic", "Reports", "Airports", "Aircraft", "Help"}, f.MenuStrip1.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text))
    End Sub

    <Fact>
    Public Sub LoadFillsTheAirlinesIataAndAirportsFromTheShippedFiles()
        Dim f = Main
        Assert.StartsWith("BAW,British Airways", airlines)
        ' With True, the two codes "LHR,CDG" come back as airport names joined by a hyphen inside
        ' parentheses.
        Assert.Equal("(London Heathrow-Paris Charles de Gaulle)", f.get_iata(True, "LHR,CDG"))
        Run(Sub() f.load_airports())
        ' ListBox1 and ListBox2 are filled in parallel, so index 0 in both refers to London
        ' Heathrow.
        Assert.Equal({"London Heathrow", "Zurich", "Amsterdam Schiphol"}, f.ListBox1.Items.Cast(Of String))
        ' Coordinates are written as latitude/longitude with four decimals, for example
        ' 51.4700/-0.4543.
        Assert.Equal({"51.4700/-0.4543", "47.4582/8.5555", "52.3105/4.7683"}, f.ListBox2.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub SettingsSurviveSavedatAndLoaddat()
        Dim f = Main
        Try
            Run(Sub()
                    f.TextBox1.Text = "/tmp/logs-x" : f.Text3.Text = "abc" : f.Text2.Text = "9"
                    f.osm.Checked = True : f.Check6.Checked = True : f.RadioButton2.Checked = True
                    pthcom = "/tmp/community-x"
                End Sub)
            Run(Sub() f.ListBox1.SelectedIndex = -1)
            Run(Sub() f.ToolStripMenuItem7.PerformClick())
            Run(Sub() f.ToolStripMenuItem13.PerformClick())
            Run(Sub()
                    ' Every field is cleared or flipped after savedat, so the later assertions can
                    ' only pass if loaddat really restores them from mm.dt.
                    f.savedat()
                    f.TextBox1.Text = "" : f.Text3.Text = "" : f.Text2.Text = "" : pthcom = "" : frang = 0
                    f.osm.Checked = False : f.Check6.Checked = False : f.RadioButton1.Checked = True
                    f.ToolStripMenuItem7.Checked = False : f.ToolStripMenuItem13.Checked = False
                    f.loaddat()
                End Sub)
            Assert.Equal({"/tmp/logs-x", "abc", "9", "/tmp/community-x"}, {f.TextBox1.Text, f.Text3.Text, f.Text2.Text, pthcom})
            ' frang was zeroed before loaddat, so 0.15 must come back through savedat and loaddat,
            ' not from leftover state.
            Assert.Equal(0.15!, frang)
            Assert.True(f.osm.Checked AndAlso f.Check6.Checked AndAlso f.RadioButton2.Checked)
            Assert.True(f.ToolStripMenuItem7.Checked AndAlso f.ToolStripMenuItem13.Checked)
        Finally
            ' The Finally block unchecks osm and deletes mm.dt so no later test starts from these
            ' saved settings.
            Run(Sub() f.osm.Checked = False)
            IO.File.Delete(IO.Path.Combine(Folder, "mm.dt"))
        End Try
    End Sub

    <Fact>
    Public Sub AShortSettingsFileLeavesTheFormUsable()
        Dim f = Main
        ' The file holds only two lines, so loaddat must cope with a settings file whose later
        ' lines are missing.
        IO.File.WriteAllText(IO.Path.Combine(Folder, "mm.dt"), "1.0" & vbCrLf & "/tmp/logs-short" & vbCrLf)
        Try
            Dim shown = Run(Sub() f.loaddat())
            Assert.NotEmpty(shown)
            ' The second line of mm.dt maps to TextBox1.
            Assert.Equal("/tmp/logs-short", f.TextBox1.Text)
            ' After a short load, switching to the first mode must still show lv2.
            Run(Sub() f.RadioButton1.Checked = True)
            Assert.True(f.lv2.Visible)
        Finally
            IO.File.Delete(IO.Path.Combine(Folder, "mm.dt"))
        End Try
    End Sub

    <Fact>
    Public Sub EachModeShowsItsOwnControlsWithoutOverlap()
        Dim f = Main
        ' True selects RadioButton1 and False selects RadioButton2, so both modes are checked in
        ' one pass.
        For Each logs In {True, False}
            Run(Sub() If logs Then f.RadioButton1.Checked = True Else f.RadioButton2.Checked = True)
            Assert.Equal(logs, f.lv2.Visible)
            Assert.Equal(logs, f.List4.Visible)
            Assert.Equal(Not logs, f.lv1.Visible)
            Assert.Equal(Not logs, f.ListBox1.Visible AndAlso f.Button4.Visible AndAlso f.osm.Visible)
            ' These controls stay hidden in both modes.
            Assert.False(f.ListBox2.Visible OrElse f.list5.Visible OrElse f.List6.Visible OrElse f.TextBox1.Visible)
            ' Every visible control except the menu strip is compared pairwise; any two
            ' overlapping bounds fail the test.
            Dim shown = f.Controls.Cast(Of Control).Where(Function(c) c.Visible AndAlso c IsNot f.MenuStrip1).ToList()
            For Each a In shown
                Assert.DoesNotContain(shown, Function(b) b IsNot a AndAlso b.Bounds.IntersectsWith(a.Bounds))
            Next
        Next
    End Sub
End Class
