Imports System.Threading
Imports modelchecker

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the model checker once, as the program starts (its Sub Main, on a thread of its own), and
''' drives it: Run calls code on the program's thread and answers the dialogs that code opens.
''' </summary>
Public Module Program
    ''' <summary>The program's folder: Application.StartupPath.</summary>
    Public ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
    ''' <summary>The texts of the dialogs the start showed.</summary>
    Public StartDialogs As List(Of String)
    Private form As Form1

    Public ReadOnly Property Main As Form1
        Get
            If form Is Nothing Then Start()
            Return form
        End Get
    End Property

    Private Sub Start()
        IO.File.Delete(IO.Path.Combine(Folder, "mm.dt"))
        Dim ui As New Thread(Sub() Global.modelchecker.My.MyApplication.Main(New String() {}))
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        StartDialogs = New List(Of String)
        Dim until As Date = Now.AddSeconds(60)
        Do While form Is Nothing OrElse Not form.Visible
            If Now > until Then Throw New TimeoutException("The main window did not come up")
            Dim d As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal AndAlso f.Visible)
            If d IsNot Nothing Then StartDialogs.Add(Answer(d, "OK"))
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
        Dim r As IAsyncResult = Main.BeginInvoke(act)
        Dim until As Date = Now.AddSeconds(60)
        Do Until r.IsCompleted
            If Now > until Then Throw New TimeoutException("Still running; dialogs: " & String.Join(" | ", seen))
            Dim d As Form = Main.Invoke(Function() Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal AndAlso f.Visible))
            If d IsNot Nothing Then
                Dim a As Object = If(seen.Count < answers.Length, answers(seen.Count), "OK")
                seen.Add(Answer(d, a))
            Else
                Thread.Sleep(50)
            End If
        Loop
        Main.EndInvoke(r)
        Return seen
    End Function

    ''' <summary>Answers dialog d and waits until it has closed; returns the text it showed.</summary>
    Private Function Answer(d As Form, a As Object) As String
        Dim shown As String = d.Invoke(Function() Text(d))
        d.Invoke(Sub()
                     If TypeOf a Is Action(Of Form) Then
                         CType(a, Action(Of Form))(d)
                     Else
                         Dim s() As String = Split(a, "=>")
                         If s.Length = 2 Then Controls(d).OfType(Of TextBox).First().Text = s(0)
                         Controls(d).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = s(s.Length - 1)).PerformClick()
                     End If
                 End Sub)
        Dim until As Date = Now.AddSeconds(10)
        Do While d.Invoke(Function() d.Visible) AndAlso Now < until
            Thread.Sleep(50)
        Loop
        Return shown
    End Function

    Public Function Controls(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(Controls(x)))
    End Function

    Private Function Text(d As Form) As String
        ' Mono's message box draws its message, held in the field msgbox_text.
        Dim m = d.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim shown = If(m Is Nothing, "", m.GetValue(d))
        Return String.Join(" ", {d.Text, shown}.Concat(Controls(d).Where(Function(c) TypeOf c IsNot Button).Select(Function(c) c.Text)))
    End Function
End Module
