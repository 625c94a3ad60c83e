' Fetches the now-playing page for the channel selected in Main.ComboBox_Channel and copies the
' cover, song, artist and album into Main's controls. The request, stream and reader live in
' Main's shared fields req, Str and srRead. Lines are scanned one by one, and each value is cut
' out at fixed character offsets, so parsing depends on the page's exact layout. A WebException is
' shown as a balloon tip on Main.NotifyIcon_Main.
Imports System.Net

Public Class Data

    Public Shared Sub Get_Currently_Playing()
        Try
            ' Each channel name picks its own station page; a name matching none of the four
            ' leaves Main.req as it was from the previous call.
            If Main.ComboBox_Channel.SelectedItem.ToString = "Aggression" Then
                Main.req = HttpWebRequest.Create("http://www.metal-stream.example/stations/zenbetecaggression/now_playing.html")
            ElseIf Main.ComboBox_Channel.SelectedItem.ToString = "Metal" Then
                Main.req = HttpWebRequest.Create("http://www.metal-stream.example/stations/cxrmetal/now_playing.html")
            ElseIf Main.ComboBox_Channel.SelectedItem.ToString = "Grit" Then
                Main.req = HttpWebRequest.Create("http://www.metal-stream.example/stations/cxrgrit/now_playing.html")
            ElseIf Main.ComboBox_Channel.SelectedItem.ToString = "Metal Masters" Then
                Main.req = HttpWebRequest.Create("http://www.metal-stream.example/stations/cxrmm/now_playing.html")
            End If

            Dim response As System.Net.WebResponse = Main.req.GetResponse()
            Main.Str = response.GetResponseStream()
            Main.srRead = New System.IO.StreamReader(Main.Str)

            While Not Main.srRead.EndOfStream
                Dim line As String = Main.srRead.ReadLine()
                ' Image lines containing "ZenbeTec Metal" are passed over, so the cover comes from
                ' a different img line.
                If line.Contains("<img src=") And Not line.Contains("ZenbeTec Metal") Then
                    Main.Album_Image = line.Substring(line.IndexOf("<img src="))
                    ' Skipping 10 characters drops "<img src=" and its opening quote, leaving the
                    ' path; the next step trims the line's last 59 characters.
                    Main.Album_Image = Main.Album_Image.Substring(10)
                    Main.Album_Image = Main.Album_Image.Substring(0, Main.Album_Image.Length - 59)
                    ' Comparing first means an unchanged cover path is not assigned again.
                    If Not Main.PictureBox_Album.ImageLocation = "http://www.metal-stream.example/" + Main.Album_Image Then
                        Main.PictureBox_Album.ImageLocation = "http://www.metal-stream.example/" + Main.Album_Image
                    End If

                ElseIf line.Contains("<b>Song:</b> &quot;") Then
                    Main.song = line
                    ' Each value is cut by dropping a fixed-length prefix and suffix; a line
                    ' shorter than these throws ArgumentOutOfRangeException, which is not a
                    ' WebException and so leaves this method.
                    Main.song = Main.song.Substring(115)
                    Main.song = Main.song.Substring(0, Main.song.Length - 10)
                    If Not Main.Label_Song.Text = "Song: " + Main.song Then
                        Main.Label_Song.Text = "Song: " + Main.song
                    End If

                ElseIf line.Contains("<b>Artist:</b> ") Then
                    Main.Artist = line
                    Main.Artist = Main.Artist.Substring(25)
                    Main.Artist = Main.Artist.Substring(0, Main.Artist.Length - 4)
                    If Not Main.Label_Artist.Text = "Artist: " + Main.Artist Then
                        Main.Label_Artist.Text = "Artist: " + Main.Artist
                    End If

                ElseIf line.Contains("<b>Album:</b> ") Then
                    Main.Album = line
                    Main.Album = Main.Album.Substring(24)
                    Main.Album = Main.Album.Substring(0, Main.Album.Length - 4)
                    If Not Main.Label_Album.Text = "Album: " + Main.Album Then
                        Main.Label_Album.Text = "Album: " + Main.Album
                    End If
                End If
            End While
            Main.srRead.Close()
            Main.Str.Close()
            response.Close()
        Catch ex As WebException
            Main.NotifyIcon_Main.BalloonTipText = ex.Message
            Main.NotifyIcon_Main.ShowBalloonTip(8000)
            ' 8000 is the tip's timeout in milliseconds; the text is then cleared so no old
            ' message stays on the icon.
            Main.NotifyIcon_Main.BalloonTipText = Nothing
        End Try
    End Sub
End Class
