''' <summary>
''' Starts the local site once for all tests and routes web requests through it as a proxy, then
''' shows a fresh Main form and checks its labels and cover location against the playlist or, when
''' the proxy is unusable, that nothing changes and a balloon tip appears.
''' </summary>
Public Class Jobs
    Shared ReadOnly Port As Integer = Station.Site.Start("playlist.txt", 0)

    Shared Function Shown() As RennoRix.Main
        WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", Port)
        With RennoRix.My.MyProject.Forms
            ' Clearing the default instance makes the next access create a new form; Show raises
            ' Load, which selects channel 0 and reads it.
            .Main = Nothing
            .Main.Show()
            Return .Main
        End With
    End Function

    Shared Function Showing(form As RennoRix.Main) As String()
        Return {form.Label_Song.Text, form.Label_Artist.Text, form.Label_Album.Text, form.PictureBox_Album.ImageLocation}
    End Function

    ' The playlist is in the channels' order.
    <Fact>
    Sub Start_Shows_What_Each_Channel_Plays()
        Dim form = Shown()
        For Each t In IO.File.ReadAllLines("playlist.txt").Select(Function(l) l.Split("|"c))
            Assert.Equal({"Song: " & t(1), "Artist: " & t(2), "Album: " & t(3), "http://www.metal-stream.example/" & t(4)}, Showing(form))
            ' Raises SelectedIndexChanged, reading the next channel, and wraps after index 3.
            form.ComboBox_Channel.SelectedIndex = (form.ComboBox_Channel.SelectedIndex + 1) Mod 4
        Next
    End Sub

    <Fact>
    Sub Failed_Read_Shows_A_Balloon()
        Dim form = Shown(), before = Showing(form), balloon = False
        AddHandler form.NotifyIcon_Main.BalloonTipShown, Sub() balloon = True
        ' Pointing the proxy at port 1 makes the next read fail.
        WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", 1)
        form.ComboBox_Channel.SelectedIndex = 1
        Assert.Equal(before, Showing(form))
        Assert.True(balloon)
    End Sub
End Class
