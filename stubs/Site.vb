' Stand-in for the site www.metal-stream.example: an HTTP proxy on 127.0.0.1 serving each station's
' now_playing.html from a playlist, 404 for a station with no track, a blank PNG otherwise.
Public Module Site
    Sub Main(args As String())
        Start(args(0), If(args.Length > 1, CInt(args(1)), 8080))
        Threading.Thread.Sleep(-1)
    End Sub

    ' Port 0 takes a free one; returns the port.
    Public Function Start(playlist As String, port As Integer) As Integer
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, port)
        listener.Start()
        Call New Threading.Thread(Sub() Serve(listener, playlist)) With {.IsBackground = True}.Start()
        Return DirectCast(listener.LocalEndpoint, Net.IPEndPoint).Port
    End Function

    Sub Serve(listener As Net.Sockets.TcpListener, playlist As String)
        Do
            Using client = listener.AcceptTcpClient(), stream = client.GetStream()
                Dim reader As New IO.StreamReader(stream)
                Dim url = reader.ReadLine().Split(" "c)(1), status = "200 OK", body As Byte()
                Do While reader.ReadLine() <> ""
                Loop
                If url.EndsWith("/now_playing.html") Then
                    ' A line a track: station|song|artist|album|cover, a new one each minute.
                    Dim tracks = IO.File.ReadAllLines(playlist).Select(Function(l) l.Split("|"c)).Where(Function(t) t(0) = url.Split("/"c)(4)).ToArray()
                    If tracks.Length = 0 Then status = "404 Not Found" : body = {} Else body = Text.Encoding.UTF8.GetBytes(Page(tracks(Now.Ticks \ TimeSpan.TicksPerMinute Mod tracks.Length)))
                Else
                    Dim cover As New Drawing.Bitmap(160, 160), png As New IO.MemoryStream
                    Drawing.Graphics.FromImage(cover).Clear(Drawing.Color.DimGray)
                    cover.Save(png, Drawing.Imaging.ImageFormat.Png)
                    body = png.ToArray()
                End If
                ' Split after a line, with a pause, as over a slow network.
                Dim answer = Text.Encoding.ASCII.GetBytes($"HTTP/1.0 {status}{vbCrLf}Content-Length: {body.Length}{vbCrLf}{vbCrLf}").Concat(body).ToArray(), half = Array.IndexOf(answer, CByte(10), answer.Length \ 2) + 1
                stream.Write(answer, 0, half) : Threading.Thread.Sleep(100)
                stream.Write(answer, half, answer.Length - half)
            End Using
        Loop
    End Sub

    ' The lines at the offsets that RennoRix's Data reads.
    Function Page(track As String()) As String
        Return String.Join(vbLf, "<img src=""logo.png"" alt=""ZenbeTec Metal"">",
                           "<img src=""" & track(4) & """".PadRight(58) & ">",
                           "<b>Song:</b> &quot;".PadLeft(115) & track(1) & "&quot;<br>",
                           "<b>Artist:</b> ".PadLeft(25) & track(2) & "<br>",
                           "<b>Album:</b> ".PadLeft(24) & track(3) & "<br>")
    End Function
End Module
