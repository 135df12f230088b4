Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Imports Microsoft.VisualBasic.ApplicationServices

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

End Class
