' Stand-ins for the COM objects Microsoft.XMLHTTP and ADODB.Stream, which get_live creates with
' CreateObject: only the members it calls. XMLHTTP makes the real HTTP request; the environment
' variable MODELCHECKER_FEED (for example http://127.0.0.1:8754) points the feed's host at the
' stand-in feed server on this machine.
Imports System.Net
Imports System.Runtime.InteropServices

<ProgId("Microsoft.XMLHTTP")>
Public Class XMLHTTP
    Private method As String
    Private url As String
    Public Status As Integer
    Public ResponseBody As Byte()

    Public Sub Open(m As String, u As String, Optional async As Boolean = False)
        method = m
        url = u
        Dim host As String = Environment.GetEnvironmentVariable("MODELCHECKER_FEED")
        If host <> "" Then url = host.TrimEnd("/"c) & New Uri(u).PathAndQuery
    End Sub

    Public Sub send()
        Dim rq As HttpWebRequest = WebRequest.Create(url)
        rq.Method = method
        Dim rs As HttpWebResponse
        Try
            rs = rq.GetResponse()
        Catch ex As WebException When ex.Response IsNot Nothing
            rs = ex.Response
        End Try
        Status = rs.StatusCode
        Using m As New IO.MemoryStream
            rs.GetResponseStream().CopyTo(m)
            ResponseBody = m.ToArray()
        End Using
        rs.Close()
    End Sub

    Public ReadOnly Property responseText As String
        Get
            Return Text.Encoding.UTF8.GetString(ResponseBody)
        End Get
    End Property
End Class

<ProgId("ADODB.Stream")>
Public Class AdoStream
    Public Type As Integer
    Private buffer As IO.MemoryStream

    Public Sub Open()
        buffer = New IO.MemoryStream()
    End Sub

    Public Sub Write(b As Byte())
        buffer.Write(b, 0, b.Length)
    End Sub
End Class
