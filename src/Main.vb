Public Class Main
    Public req As Net.WebRequest
    Public Str As IO.Stream
    Public srRead As IO.StreamReader
    Public Album_Image, song, Artist, Album As String

    ' Not in the constructor: Data uses the default instance, not ready there.
    Private Sub Main_Load() Handles MyBase.Load
        ComboBox_Channel.SelectedIndex = 0
    End Sub

    Private Sub Read_Currently_Playing() Handles ComboBox_Channel.SelectedIndexChanged, Timer_Read.Tick
        Data.Get_Currently_Playing()
    End Sub
End Class
