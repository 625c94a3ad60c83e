Public Class Main
    Public req As System.Net.WebRequest
    Public Str As IO.Stream
    Public srRead As IO.StreamReader
    Public Album_Image, song, Artist, Album As String

    ' Selected here and not in the constructor: Data reaches this form through its default instance.
    Private Sub Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ComboBox_Channel.SelectedIndex = 0
    End Sub

    Private Sub Read_Currently_Playing(sender As Object, e As EventArgs) Handles ComboBox_Channel.SelectedIndexChanged, Timer_Read.Tick
        Data.Get_Currently_Playing()
    End Sub
End Class
