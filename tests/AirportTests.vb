Imports modelchecker

Public Class AirportTests
    ''' <summary>
    ''' Fill builds the answer for the Edit dialog that the Add click opens. It types the name and
    ''' coordinates, then clicks Button1. The dialog must then be closed: the click that opened it
    ''' only returns once the dialog is gone, and Run waits for that click.
    ''' </summary>
    Private Function Fill(name As String, lat As String, lon As String) As Action(Of Form)
        Return Sub(d)
                   Dim e = CType(d, Edit)
                   e.TextBox5.Text = name
                   e.TextBox60.Text = lat
                   e.TextBox61.Text = lon
                   e.Button1.PerformClick()
                   e.Close()
               End Sub
    End Function

    ''' <summary>
    ''' The names in the order ListBox1 shows them, compared as an array by the asserts.
    ''' </summary>
    Private Function Names() As String()
        Return Main.ListBox1.Items.Cast(Of String).ToArray()
    End Function

    ''' <summary>
    ''' Reload rebuilds the airport lists from the file in Live Traffic mode. Both lists are cleared
    ''' first so they hold only what load_airports puts in.
    ''' </summary>
    Private Sub Reload()
        Run(Sub()
                Main.RadioButton2.Checked = True
                Main.ListBox1.Items.Clear()
                Main.ListBox2.Items.Clear()
                Main.load_airports()
            End Sub)
    End Sub

    <Fact>
    Public Sub AddEditAndRemoveChangeTheListThatLoad7ReadsBack()
        ' The test rewrites the program's own airport file. Its text is kept here and written back
        ' in Finally, and the reload there lets later tests see the shipped three airports.
        Dim file = IO.Path.Combine(Folder, "system", "airplst")
        Dim saved = IO.File.ReadAllText(file)
        Try
            Reload()
            ' The list starts with three airports, so Geneva lands at index 3 and Munich at index
            ' 4.
            Run(Sub() Main.Button4.PerformClick(), Fill("Geneva", "46.2381", "6.1090"))
            Run(Sub() Main.Button4.PerformClick(), Fill("Munich", "48.3538", "11.7861"))
            Run(Sub() Main.ListBox1.SelectedIndex = 3)
            ' This answer checks that the edit dialog opened on Geneva, renames it and clicks
            ' Button2. Unlike Fill, it does not close the dialog itself.
            Run(Sub() Main.Button5.PerformClick(), CType(Sub(d As Form)
                                                              Dim e = CType(d, Edit)
                                                              Assert.Equal("Geneva", e.TextBox5.Text)
                                                              e.TextBox5.Text = "Geneva Cointrin"
                                                              e.Button2.PerformClick()
                                                          End Sub, Action(Of Form)))
            ' Index 4 is Munich, which Button6 removes.
            Run(Sub() Main.ListBox1.SelectedIndex = 4)
            Run(Sub() Main.Button6.PerformClick())
            ' Reloading reads the file back, so the asserts check what was saved and not only the
            ' lists in memory.
            Reload()
            Assert.Equal({"London Heathrow", "Zurich", "Amsterdam Schiphol", "Geneva Cointrin"}, Names())
            ' ListBox2 runs parallel to ListBox1 and holds "lat/lon"; entry 3 belongs to Geneva
            ' Cointrin.
            Assert.Equal("46.2381/6.1090", Main.ListBox2.Items(3))
            ' n is the count of lines already logged by the Notepad and Explorer scripts. Opened(n
            ' + 1) waits for exactly one new line.
            Dim n = Opened(0).Length
            Run(Sub() Main.ShowAirportListToolStripMenuItem.PerformClick())
            Assert.Equal("NOTEPAD.EXE " & Folder & "\system\airplst", Opened(n + 1).Last())
        Finally
            IO.File.WriteAllText(file, saved)
            Reload()
        End Try
    End Sub

    <Fact>
    Public Sub AddRefusesEmptyCoordinatesAndANameAlreadyListedAndTheSearchSaysWhatItCannotFind()
        ' The file is snapshotted so the final assert can prove that refused additions wrote
        ' nothing.
        Dim saved = Read("system", "airplst")
        Reload()
        ' Entry 0 of Run's result is the Edit dialog itself and entry 1 is the message box it
        ' raised, answered with OK.
        Assert.EndsWith("Coordinates?", Run(Sub() Main.Button4.PerformClick(), Fill("Geneva", "", "6.1"), "OK")(1).Trim())
        Assert.EndsWith("Already contains:Zurich", Run(Sub() Main.Button4.PerformClick(), Fill("Zurich", "47.1", "8.5"), "OK")(1).Trim())
        ' Command11 runs the search for the typed name. The answer then closes the dialog, so
        ' nothing is added.
        Dim shown = Run(Sub() Main.Button4.PerformClick(), CType(Sub(d As Form)
                                                                     Dim e = CType(d, Edit)
                                                                     e.TextBox5.Text = "Geneva"
                                                                     e.Command11.PerformClick()
                                                                     e.Close()
                                                                 End Sub, Action(Of Form)))
        ' Exactly two dialogs: the Edit form and the search message.
        Assert.Equal(2, shown.Count)
        Assert.EndsWith("'Geneva' not found. Use ICAO instead.", shown(1).Trim())
        Assert.Equal({"London Heathrow", "Zurich", "Amsterdam Schiphol"}, Names())
        Assert.Equal(saved, Read("system", "airplst"))
    End Sub

    <Fact>
    Public Sub SortAirportsSortsTheList()
        Reload()
        ' After sorting, both lists must stay aligned, and srt must be set. The asserts check all
        ' three.
        Run(Sub() Main.SortAirportsToolStripMenuItem.PerformClick())
        Assert.Equal({"Amsterdam Schiphol", "London Heathrow", "Zurich"}, Names())
        ' Amsterdam's coordinates moved to the front with its name, so ListBox2 was sorted in step
        ' with ListBox1.
        Assert.Equal("52.3105/4.7683", Main.ListBox2.Items(0))
        Assert.True(srt)
    End Sub
End Class
