<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private srch As Long
    Private sel As Integer
    Private strt As Boolean
    Private msel As String
    Private chval As Single
    Private sdat As String
    Private busy As Boolean
    Private pcnt As Integer
    Private lonmax As Single
    Private lonmin As Single
    Private latmax As Single
    Private latmin As Single
    Private pln As String
    Private selp As Integer
    Private selairp As Integer
    Private minmax As String
    Private hrad As Long
    Private hradsel As Integer
    Private cnt_srch As Integer
    Private iata As String
    Private pageready As Boolean
    ''' <summary>
    ''' Declared without a type, so this is an Object and every use of it is late-bound.
    ''' </summary>
    Private file1
    Private tim_dat As String
    Private radar As Boolean
    Private def As Boolean
    Private curlog As String
    Private mri As Integer
    Private dcnt As Integer
    Private callsgn As String
    Private fac As Single
    Private fdat As String

    ''' <summary>
    ''' Holds one double-quote character (code 34) as a string.
    ''' </summary>
    Private sp As String = Convert.ToChar(34)

    Private old_oplon As String
    Private old_oplat As String
    Private old_zm As String

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' A shell32 export that reports whether the current user has administrator rights.
    ''' </summary>
    Private Declare Function IsUserAnAdmin Lib "shell32" () As Long

    ''' <summary>
    ''' InitializeComponent creates every control above, so any setup that touches a control must
    ''' come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub abc()
    End Sub

    ''' <summary>
    ''' hon runs on every press, but list1down and hof run only when an item is selected.
    ''' </summary>
    Private Sub ListBox1_MouseDown(sender As Object, e As MouseEventArgs) Handles ListBox1.MouseDown
        hon()
        ' SelectedIndex is -1 when nothing is selected, for example when the list is empty or the
        ' press lands below the last item.
        If ListBox1.SelectedIndex = -1 Then Exit Sub
        list1down()
        hof()
    End Sub

    Public Sub hof()
        Cursor = Cursors.Default
    End Sub
    Public Sub hon()
        Cursor = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Fetches the traffic around the clicked airport as a new plot: the bounds are recomputed and
    ''' the map page is written and opened anew.
    ''' </summary>
    Sub list1down()
        selairp = -1
        nwhtml = True
        get_live(ListBox2.Items(ListBox1.SelectedIndex))
    End Sub

    ''' <summary>
    ''' The start: the start-up check, the settings of mm.dt, the data tables, the airports, the log
    ''' list and the layout of the saved mode.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        get_token()
        loaddat()
        set_json()
        airlines = loadtext(Application.StartupPath & "\system\airlines")
        iata = loadtext(Application.StartupPath & "\system\iata")
        curvers = My.Application.Info.Version.ToString()
        gdec = (Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = ",")
        load_airports()
        f_refresh()
        set_mode()
    End Sub

    ''' <summary>
    ''' config.json sits in the parent folder of the log folder.
    ''' </summary>
    Sub set_json()
        If pthlog = "" Then Exit Sub
        pthjson = ftrim(pthlog, 0)
        If Not pthjson.EndsWith("\") And Not pthjson.EndsWith("/") Then pthjson = pthjson & "\"
        pthjson = pthjson & "config.json"
        json = loadtext(pthjson)
    End Sub

    Private Sub LogToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LogToolStripMenuItem.Click
        Dim s As String
        s = InputBox("Log folder (holds the log20*.txt files):", "Main Settings", TextBox1.Text)
        If s <> "" Then TextBox1.Text = s : pthlog = s : set_json()
        s = InputBox("Community folder:", "Main Settings", pthcom)
        If s <> "" Then pthcom = s
        f_refresh()
    End Sub

    Private Sub FileToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles FileToolStripMenuItem1.Click
        If List4.Items.Count = 0 Then chk_logs()
    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged
        set_mode()
    End Sub

    ''' <summary>
    ''' Shows the controls of the chosen mode, Logs (RadioButton1) or Live Traffic. The log table lv2
    ''' takes lv1's place in Panel1, so lv2.Visible tells the modes apart.
    ''' </summary>
    Sub set_mode()
        Dim lg As Boolean = RadioButton1.Checked
        Panel1.SetBounds(lv1.Left, lv1.Top, List10.Left - lv1.Left - 4, lv1.Height)
        lv2.Bounds = Panel1.ClientRectangle
        List3.Height = List10.Height
        ListBox2.Visible = False : list5.Visible = False : List6.Visible = False : TextBox1.Visible = False : WebBrowser1.Visible = False
        Panel1.Visible = lg : List4.Visible = lg : Label5.Visible = lg : Label6.Visible = lg
        List10.Visible = lg And List10.Items.Count > 0
        lv1.Visible = Not lg : ListBox1.Visible = Not lg : Button4.Visible = Not lg : Button5.Visible = Not lg : Button6.Visible = Not lg
        osm.Visible = Not lg : Check6.Visible = Not lg : Text2.Visible = Not lg : Label2.Visible = Not lg
        List3.Visible = Not lg And List3.Items.Count > 0
        ListBox3.Visible = Not lg Or ListBox3.Items.Count > 0
    End Sub

    Private Sub Form1_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint, Panel1.Paint
        rec(Panel1.Left - 2, Panel1.Top - 2, Panel1.Width + 3, Panel1.Height + 3)
    End Sub

    Private Sub Form1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = vbCr Then Button1_Click_1()
    End Sub

    ''' <summary>
    ''' Reads the clicked log (list5 holds its file name at List4's index) and lists it.
    ''' </summary>
    Private Sub List4_MouseDown(sender As Object, e As MouseEventArgs) Handles List4.MouseDown
        If List4.SelectedIndex = -1 Then Exit Sub
        curlog = loadtext(TextBox1.Text & list5.Items(List4.SelectedIndex))
        gtlist4()
        List10.Visible = List10.Items.Count > 0
        ListBox3.Visible = ListBox3.Items.Count > 0
    End Sub

    Private Sub List10_MouseDown(sender As Object, e As MouseEventArgs) Handles List10.MouseDown
        If List10.SelectedIndex = -1 Then Exit Sub
        ' Entries are ":model,airline".
        set_model(Mid(Split(List10.Items(List10.SelectedIndex), ",")(0), 2))
    End Sub

    Private Sub List3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles List3.SelectedIndexChanged
        If List3.SelectedIndex = -1 Then Exit Sub
        set_model(List3.Items(List3.SelectedIndex))
    End Sub

    ''' <summary>
    ''' Puts the model code in Type and the suggested types, one a line in stypes, in ComboBox1.
    ''' </summary>
    Sub set_model(s As String)
        Text40.Text = Trim(s)
        ComboBox1.Items.Clear()
        Dim t As String = stypes
        If Trim(t) = "" Then t = get_default_types()
        For Each l As String In Split(Replace(t, vbCr, ""), vbLf)
            If Trim(l) <> "" Then ComboBox1.Items.Add(Trim(l))
        Next
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        add2config()
    End Sub

    Private Sub Check6_CheckedChanged(sender As Object, e As EventArgs) Handles Check6.CheckedChanged
        plot_planesOSM()
    End Sub

    ''' <summary>
    ''' Add (Button4) and Edit (Button5) open the Edit dialog; a changed list is saved.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click, Button5.Click
        ed = (sender Is Button5)
        If ed And ListBox1.SelectedIndex = -1 Then Exit Sub
        Edit.TextBox5.Text = If(ed, ListBox1.Items(ListBox1.SelectedIndex), "")
        Edit.TextBox60.Text = ""
        Edit.TextBox61.Text = ""
        Edit.ShowDialog()
        If kedit Then save_airports() : kedit = False
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim i As Integer = ListBox1.SelectedIndex
        If i = -1 Then Exit Sub
        ListBox1.Items.RemoveAt(i)
        ListBox2.Items.RemoveAt(i)
        save_airports()
    End Sub

End Class
