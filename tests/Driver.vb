Imports System.Threading
Imports modelchecker

<Assembly: CollectionBehavior(CollectionBehavior.CollectionPerAssembly)>
<Assembly: AssemblyFixture(GetType(Shutdown))>

''' <summary>
''' Starts the model checker once, as the program starts (its Sub Main, on a thread of its own), and
''' drives it: Run calls code on the program's thread and answers the dialogs that code opens.
''' </summary>
Public Module Driver
    ''' <summary>The program's folder: Application.StartupPath.</summary>
    Public ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
    ''' <summary>The texts of the dialogs the start showed.</summary>
    Public StartDialogs As List(Of String)
    Private form As Form1
    Private openedLog As String

    Public ReadOnly Property Main As Form1
        Get
            If form Is Nothing Then Start()
            Return form
        End Get
    End Property

    Private Sub Start()
        IO.File.Delete(IO.Path.Combine(Folder, "mm.dt"))
        ' Notepad and Explorer as the program starts them from PATH: each records what it was given.
        Dim bin As String = Temp()
        openedLog = IO.Path.Combine(bin, "openedLog")
        For Each name As String In {"NOTEPAD.EXE", "explorer"}
            IO.File.WriteAllText(IO.Path.Combine(bin, name), "#!/bin/sh" & vbLf & "printf '%s\n' ""$(basename ""$0"") $*"" >> """ & openedLog & """" & vbLf)
            Process.Start("chmod", "+x """ & IO.Path.Combine(bin, name) & """").WaitForExit()
        Next
        Environment.SetEnvironmentVariable("PATH", bin & ":" & Environment.GetEnvironmentVariable("PATH"))
        Dim ui As New Thread(Sub() Global.modelchecker.My.MyApplication.Main(New String() {}))
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        StartDialogs = New List(Of String)
        Dim until As Date = Now.AddSeconds(60)
        Do While form Is Nothing OrElse Not form.Visible
            If Now > until Then Throw New TimeoutException("The main window did not come up")
            Dim d As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal AndAlso f.Visible)
            If d IsNot Nothing Then StartDialogs.Add(Answer(d, "OK")) : Thread.Sleep(500)
            form = Application.OpenForms.OfType(Of Form1).FirstOrDefault()
            Thread.Sleep(100)
        Loop
    End Sub

    ''' <summary>
    ''' Runs act on the program's thread. Each dialog it opens gets the next answer: the text of the
    ''' button to click, "text=>button" to type text into the dialog's text box first, or an
    ''' Action(Of Form); dialogs past the answers get OK. Returns what the dialogs showed.
    ''' </summary>
    Public Function Run(act As Action, ParamArray answers() As Object) As List(Of String)
        Dim seen As New List(Of String)
        Dim answered As New List(Of Form)
        Dim r As IAsyncResult = Main.BeginInvoke(act)
        Dim until As Date = Now.AddSeconds(60)
        Do Until r.IsCompleted
            If Now > until Then Throw New TimeoutException("Still running; dialogs: " & String.Join(" | ", seen))
            Dim d As Form = Main.Invoke(Function()
                                            answered.RemoveAll(Function(f) Not f.Visible)
                                            Return Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not answered.Contains(f))
                                        End Function)
            If d IsNot Nothing Then
                answered.Add(d)
                seen.Add(Answer(d, If(seen.Count < answers.Length, answers(seen.Count), "OK")))
            End If
            Thread.Sleep(50)
        Loop
        Main.EndInvoke(r)
        Return seen
    End Function

    ''' <summary>Starts the answer to dialog d; returns the text the dialog shows.</summary>
    Private Function Answer(d As Form, a As Object) As String
        ' The answer waits until the dialog has loaded and shown (Mono's flag shown_raised): Load may
        ' let messages run before it is done.
        Dim raised = GetType(Form).GetField("shown_raised", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim until As Date = Now.AddSeconds(10)
        Do Until CBool(d.Invoke(Function() raised.GetValue(d))) OrElse Now > until
            Thread.Sleep(50)
        Loop
        Dim shown As String = d.Invoke(Function() Text(d))
        If Not dialogs.Contains(d) Then dialogs.Add(d)
        d.BeginInvoke(Sub()
                          If TypeOf a Is Action(Of Form) Then
                              CType(a, Action(Of Form))(d)
                          Else
                              Dim s() As String = Split(a, "=>")
                              If s.Length = 2 Then Controls(d).OfType(Of TextBox).First().Text = s(0)
                              Click(d, s(s.Length - 1))
                          End If
                      End Sub)
        Return shown
    End Function

    ''' <summary>Clicks the button with text t in dialog d.</summary>
    Public Sub Click(d As Form, t As String)
        Controls(d).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = t).PerformClick()
    End Sub

    Public Function Controls(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(Controls(x)))
    End Function

    Private Function Text(d As Form) As String
        ' Mono's message box draws its message, held in the field msgbox_text.
        Dim m = d.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim shown = If(m Is Nothing, "", m.GetValue(d))
        Return String.Join(" ", {d.Text, shown}.Concat(Controls(d).Where(Function(c) TypeOf c IsNot Button).Select(Function(c) c.Text)))
    End Function

    ''' <summary>What Notepad and Explorer were started with, one "name path" a line, waiting for n lines.</summary>
    Public Function Opened(n As Integer) As String()
        Dim until As Date = Now.AddSeconds(10)
        Do
            Dim lines() As String = If(IO.File.Exists(openedLog), IO.File.ReadAllLines(openedLog), New String() {})
            If lines.Length >= n OrElse Now > until Then Return lines
            Thread.Sleep(100)
        Loop
    End Function

    Public Function Temp() As String
        Return IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "mc-" & Guid.NewGuid().ToString("N"))).FullName
    End Function

    ''' <summary>A fresh copy of tests/data: the log folder LiveTraffic/logs, config.json, Community.</summary>
    Public Function Data() As String
        Dim src As String = IO.Path.GetFullPath(IO.Path.Combine(Folder, "..", "..", "..", "data"))
        Dim dst As String = Temp()
        For Each f As String In IO.Directory.GetFiles(src, "*", IO.SearchOption.AllDirectories)
            Dim t As String = dst & f.Substring(src.Length)
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(t))
            IO.File.Copy(f, t)
        Next
        Return dst
    End Function

    ''' <summary>Answers a save dialog with the file path p; keeps the name it proposed in Proposed.</summary>
    Public Function SaveAs(p As String) As Action(Of Form)
        Return Sub(d)
                   Dim box As ComboBox = Controls(d).Where(Function(c) c.GetType() Is GetType(ComboBox)).OrderBy(Function(c) c.Top).First()
                   Proposed = box.Text
                   box.Text = p
                   Click(d, "Save")
               End Sub
    End Function
    Public Proposed As String

    ''' <summary>A mouse press on item i of a list, as a user's click.</summary>
    Public Function Press(list As ListBox, i As Integer, ParamArray answers() As Object) As List(Of String)
        Return Run(Sub()
                       Dim r As Rectangle = list.GetItemRectangle(i)
                       Dim e As New MouseEventArgs(MouseButtons.Left, 1, r.X + 2, r.Y + 2, 0)
                       GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(list, {e})
                   End Sub, answers)
    End Function

    ''' <summary>Logs mode, Main Settings with the log and community folders of data d, and a click on the log.</summary>
    Public Sub LoadLog(d As String)
        Run(Sub() Main.RadioButton1.Checked = True)
        Run(Sub() Main.LogToolStripMenuItem.PerformClick(), IO.Path.Combine(d, "LiveTraffic", "logs") & "=>OK", IO.Path.Combine(d, "Community") & "=>OK")
        Press(Main.List4, 0)
    End Sub

    Private ReadOnly dialogs As New List(Of Form)

    ''' <summary>
    ''' Disposes the dialogs that were answered, before the program's window closes: left to the
    ''' finalizer, a dialog would lay out its closed owner.
    ''' </summary>
    Public Sub DisposeDialogs()
        Run(Sub() dialogs.ForEach(Sub(d) d.Dispose()))
    End Sub

    Private feedServer As Process

    ''' <summary>Starts the stand-in feed server on the aircraft of tests/data and points the program at it.</summary>
    Public Sub Feed()
        If feedServer IsNot Nothing Then Return
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        feedServer = Process.Start("mono", """" & IO.Path.Combine(Folder, "stubs.exe") & """ feed """ & IO.Path.Combine(Data(), "aircraft.txt") & """ " & port)
        Environment.SetEnvironmentVariable("MODELCHECKER_FEED", "http://127.0.0.1:" & port)
        Dim until As Date = Now.AddSeconds(20)
        Do
            Try
                Using c As New Net.Sockets.TcpClient("127.0.0.1", port)
                End Using
                Return
            Catch ex As Net.Sockets.SocketException When Now < until
                Thread.Sleep(200)
            End Try
        Loop
    End Sub

    Public Sub StopFeed()
        If feedServer IsNot Nothing Then feedServer.Kill()
    End Sub

    Public Function Read(ParamArray path() As String) As String
        Return IO.File.ReadAllText(IO.Path.Combine({Folder}.Concat(path).ToArray()))
    End Function
End Module

''' <summary>
''' Closes the program after the last test, as its window is closed (the settings are saved, a
''' sorted airport list is not), so that it ends before the runner does.
''' </summary>
Public Class Shutdown
    Implements IDisposable
    Public Sub Dispose() Implements IDisposable.Dispose
        StopFeed()
        DisposeDialogs()
        Run(Sub() Main.Close(), "No")
    End Sub
End Class
