''' <summary>
''' An about window: on load it takes the main form's icon, clears its title and writes curvers and
''' the current year into Label2; Label3 acts as a link, dark magenta while hovered and blue again
''' once the pointer moves over the form.
''' </summary>
Public Class Infor
    Private Sub Infor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = Form1.Icon
        Me.Text = ""
        Label2.Text = "Version " & curvers & " " & ChrW(169) & " " & Year(Now) & " N Mimemex"

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub


    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click
        ' Any failure to open the page is silently ignored, so the click never raises an error.
        On Error Resume Next
        Process.Start("https://www.author-site.example/osm/modelchecker.html")
    End Sub

    Private Sub Label3_MouseMove(sender As Object, e As MouseEventArgs) Handles Label3.MouseMove
        Label3.ForeColor = Color.DarkMagenta
    End Sub

    Private Sub Infor_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove

        Label3.ForeColor = Color.Blue

    End Sub
End Class
