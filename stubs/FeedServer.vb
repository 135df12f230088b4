' Stand-in for the live-traffic feed server that get_live asks. It reads a file of aircraft, one a
' line with the feed's comma fields (0 id, 1 hex, 2 lat, 3 lon, 4 heading, 5 altitude, 6 speed,
' 7 squawk, 8 radar, 9 model, 10 registration, 11 time, 12 from, 13 to, 14 flight, 15 on ground,
' 16 vertical speed, 17 callsign; "#" starts a comment), and answers /zones/fcgi/feed.js?bounds=N,S,W,E
' on 127.0.0.1 with the aircraft inside those bounds, one array each.
Imports System.Globalization
Imports System.Net

Module FeedServer
    Sub Run(file As String, port As Integer)
        Dim aircraft As New List(Of String())
        For Each line As String In IO.File.ReadAllLines(file)
            If line.Trim() <> "" AndAlso Not line.StartsWith("#") Then aircraft.Add(line.Split(","c))
        Next
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Console.WriteLine("Feed on http://127.0.0.1:" & port & "/ with " & aircraft.Count & " aircraft")
        Do
            Dim c As HttpListenerContext = listener.GetContext()
            ' get_live ends the bounds with a comma.
            Dim b As String() = Split((c.Request.QueryString("bounds") & "").TrimEnd(","c), ",")
            If c.Request.Url.AbsolutePath <> "/zones/fcgi/feed.js" OrElse b.Length <> 4 Then
                c.Response.StatusCode = 404
            Else
                Dim body As String = Answer(aircraft, num(b(0)), num(b(1)), num(b(2)), num(b(3)))
                Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes(body)
                c.Response.ContentType = "application/json"
                c.Response.OutputStream.Write(bytes, 0, bytes.Length)
            End If
            c.Response.Close()
        Loop
    End Sub

    ''' <summary>
    ''' The feed's array layout: {"version":4,"aircraft":[[fields],[fields]]}, strings quoted.
    ''' </summary>
    Function Answer(aircraft As List(Of String()), north As Double, south As Double, west As Double, east As Double) As String
        Dim rows As New List(Of String)
        For Each f As String() In aircraft
            Dim lat As Double = num(f(2)), lon As Double = num(f(3))
            If lat <= north AndAlso lat >= south AndAlso lon >= west AndAlso lon <= east Then
                rows.Add("[" & String.Join(",", f.Select(Function(v) If(IsNumber(v), v, """" & v & """"))) & "]")
            End If
        Next
        Return "{""version"":4,""aircraft"":[" & String.Join(",", rows) & "]}"
    End Function

    Function IsNumber(v As String) As Boolean
        Return v <> "" AndAlso Double.TryParse(v, NumberStyles.Float, CultureInfo.InvariantCulture, Nothing)
    End Function

    Function num(v As String) As Double
        Return Double.Parse(v, CultureInfo.InvariantCulture)
    End Function
End Module
