Imports modelchecker

''' <summary>
''' Runs the log-driven menu commands against one prepared log and checks the files and dialogs they
''' produce. Each test first calls Compile, which builds the system folders, titles and iavs files
''' that the title, search and community-folder dialogs read afterwards. Run drives a click,
''' optionally hands the opened title dialog to a callback, and returns the shown message texts.
''' Opened returns the recorded started commands, so tests take its length before a click and look
''' only at what comes after.
''' </summary>
Public Class AircraftTests
    ''' <summary>
    ''' Every test depends on this running first, because the later dialogs read the files it
    ''' writes.
    ''' </summary>
    Private Sub Compile()
        LoadLog(Data())
        ' In this log, three folders pass the community check after the first add-on entry, and
        ' four title lines are counted.
        Assert.Contains("Folders Found:3" & vbCrLf & vbCrLf & "Titles found:4", Run(Sub() Main.CompileListToolStripMenuItem.PerformClick()).Last())
        titles = ""
    End Sub

    ''' <summary>
    ''' Accepts both CRLF and LF endings and drops empty lines, then sorts, so comparisons ignore
    ''' file order and the trailing newline.
    ''' </summary>
    Private Function Lines(ParamArray path() As String) As String()
        Return Read(path).Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries).OrderBy(Function(s) s).ToArray()
    End Function

    ''' <summary>
    ''' WinForms lists the item text as subitem 0, so each row starts with its first column. Every
    ''' cell is trimmed before the cells are joined with "|".
    ''' </summary>
    Private Function Rows(t As title) As String()
        Return t.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text.Trim()))).ToArray()
    End Function

    <Fact>
    Public Sub CompileListWritesTheFoldersTitlesAndIavs()
        Compile()
        Assert.Equal({"asobo-a320-swiss", "ivao_x-csl", "klm-b738"}, Lines("system", "folders"))
        ' Lines are trimmed because the saved title lines can carry surrounding spaces.
        Assert.Equal({"Airbus A320neo Swiss,ICAO Airline: SWR,model code: A20N", "Boeing 737-800 KLM,ICAO Airline: KLM,model code:", "Cessna 172 Skyhawk,ICAO Airline:,model code:", "Generic A321,ICAO Airline:,model code: A321"}, Lines("system", "titles").Select(Function(s) s.Trim()))
        Assert.Equal({"A320/BAW British Airways", "A320/SWR Swiss", "B738/KLM KLM Royal Dutch Airlines"}, Lines("system", "iavs"))
        ' n is the number of commands started so far, so the next index refers to the command this
        ' click starts.
        Dim n = Opened(0).Length
        Run(Sub() Main.TypesFoundToolStripMenuItem.PerformClick())
        Assert.Equal("NOTEPAD.EXE " & Folder & "\system\titles", Opened(n + 1).Last())
    End Sub

    <Fact>
    Public Sub ShowTitlesFiltersByIvaoAirlineAndModelCode()
        Compile()
        Dim shown As New List(Of String())
        Run(Sub() Main.ShowTitlesLocationToolStripMenuItem.PerformClick(), CType(Sub(d As Form)
                                                                                      Dim t = CType(d, title)
                                                                                      ' k runs through all four checkbox states: bit 0
                                                                                      ' drives CheckBox1 and bit 1 drives CheckBox2. So
                                                                                      ' k=0 leaves both off and k=3 turns both on.
                                                                                      For k = 0 To 3
                                                                                          t.CheckBox1.Checked = (k And 1) <> 0
                                                                                          t.CheckBox2.Checked = (k And 2) <> 0
                                                                                          t.Button2.PerformClick()
                                                                                          shown.Add(Rows(t))
                                                                                      Next
                                                                                      t.Close()
                                                                                  End Sub, Action(Of Form)))
        ' With neither filter on, only the title without an airline or a model code is shown.
        ' CheckBox1 alone gives the airline-only title, CheckBox2 alone gives the code-only title,
        ' and both together give the title with both.
        Assert.Equal({"Cessna 172 Skyhawk|ICAO Airline:|model code:"}, shown(0))
        Assert.Equal({"Boeing 737-800 KLM|ICAO Airline: KLM|model code:"}, shown(1))
        Assert.Equal({"Generic A321|ICAO Airline:|model code: A321"}, shown(2))
        Assert.Equal({"Airbus A320neo Swiss|ICAO Airline: SWR|model code: A20N"}, shown(3))
    End Sub

    <Fact>
    Public Sub SearchTitlesFindsTitlesCopiesAClickedOneAndExportsThem()
        Compile()
        Dim found As String() = Nothing
        Dim csv = IO.Path.Combine(Temp(), "titles.csv")
        Dim copied As String = Nothing
        Dim shown = Run(Sub() Main.SearchToolStripMenuItem.PerformClick(), CType(Sub(d As Form)
                                                                         Dim t = CType(d, title)
                                                                         t.TextBox1.Text = "A32"
                                                                         t.Button3.PerformClick()
                                                                         found = Rows(t)
                                                                         ' OnClick is protected, so it is invoked through
                                                                         ' reflection to raise Click on the list. FocusedItem
                                                                         ' is set first so the click applies to the first
                                                                         ' row.
                                                                         t.ListView1.FocusedItem = t.ListView1.Items(0)
                                                                         GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(t.ListView1, {EventArgs.Empty})
                                                                         copied = Clipboard.GetText()
                                                                         t.ExportToolStripMenuItem.PerformClick()
                                                                         t.Close()
                                                                     End Sub, Action(Of Form)), "Yes", SaveAs(csv))
        ' "A32" matches both the A320neo and the A321 titles. The rows are sorted because the list
        ' order is not fixed.
        Assert.Equal({"Airbus A320neo Swiss|SWR|A20N", "Generic A321||A321"}, found.OrderBy(Function(l) l))
        ' A click on a title asks to copy it, and looks for no folder.
        Assert.Equal(3, shown.Count)
        Assert.Contains("Copy to memory?", shown(1))
        ' The copied text begins with the first title found, and the prompt shows that same text.
        Assert.StartsWith(found(0).Split("|"c)(0), copied.Trim())
        Assert.Contains(copied.Trim(), shown(1))
        ' Each exported line starts with a space and ends with a comma.
        Assert.Equal({" Airbus A320neo Swiss, SWR, A20N,", " Generic A321,, A321,"}, IO.File.ReadAllLines(csv).OrderBy(Function(l) l))
    End Sub

    <Fact>
    Public Sub SearchCommunityFolderFindsFoldersAndIavsAndOpensThem()
        Compile()
        Dim found As String() = Nothing
        Dim n = Opened(0).Length
        Dim cursor As Cursor = Nothing
        Dim shown = Run(Sub() Main.SearchCommunityFolderToolStripMenuItem.PerformClick(), CType(Sub(d As Form)
                                                                                       Dim t = CType(d, title)
                                                                                       ' The cursor is read while the dialog is still open,
                                                                                       ' so the check below catches a wait cursor left in
                                                                                       ' place during the search.
                                                                                       cursor = Main.Cursor
                                                                                       t.TextBox1.Text = "klm"
                                                                                       t.Button3.PerformClick()
                                                                                       found = Rows(t)
                                                                                       For Each i As ListViewItem In t.ListView1.Items
                                                                                           t.ListView1.FocusedItem = i
                                                                                           GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(t.ListView1, {EventArgs.Empty})
                                                                                       Next
                                                                                       t.Close()
                                                                                   End Sub, Action(Of Form)))
        Assert.Equal({"klm-b738", "B738/KLM KLM Royal Dutch Airlines"}, found)
        Assert.Equal(Cursors.Default, cursor)
        ' Skip(n) drops the commands started before the clicks. False sorts before True, so the
        ' entry containing klm-b738 comes last.
        Dim o = Opened(n + 2).Skip(n).OrderBy(Function(l) l.Contains("klm-b738")).ToArray()
        Assert.Single(shown)
        Assert.Equal(2, o.Length)
        Assert.StartsWith("explorer " & pthcom, o(1))
        ' The iavs row opens the B738 model folder inside ivao_x-csl, while the folder row opens
        ' explorer under pthcom.
        Assert.EndsWith("ivao_x-csl\SimObjects\Airplanes\B738", o(0))
        Assert.EndsWith("klm-b738\SimObjects\AirPlanes\", o(1))
    End Sub
End Class
