<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Main
    Inherits Form

    Private components As ComponentModel.IContainer

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        components = New ComponentModel.Container
        ComboBox_Channel = New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(12, 12), .Width = 160}
        ComboBox_Channel.Items.AddRange({"Aggression", "Metal", "Grit", "Metal Masters"})
        PictureBox_Album = New PictureBox With {.Location = New Point(12, 44), .Size = New Size(160, 160), .SizeMode = PictureBoxSizeMode.Zoom, .WaitOnLoad = True}
        Label_Song = New Label With {.Location = New Point(184, 44), .AutoSize = True}
        Label_Artist = New Label With {.Location = New Point(184, 72), .AutoSize = True}
        Label_Album = New Label With {.Location = New Point(184, 100), .AutoSize = True}
        NotifyIcon_Main = New NotifyIcon(components) With {.Icon = Icon, .Text = "RennoRix", .Visible = True}
        Timer_Read = New Timer(components) With {.Interval = 30000, .Enabled = True}
        Controls.AddRange({ComboBox_Channel, PictureBox_Album, Label_Song, Label_Artist, Label_Album})
        ClientSize = New Size(480, 216)
        Text = "RennoRix"
    End Sub

    Friend WithEvents ComboBox_Channel As ComboBox
    Friend WithEvents PictureBox_Album As PictureBox
    Friend WithEvents Label_Song As Label
    Friend WithEvents Label_Artist As Label
    Friend WithEvents Label_Album As Label
    Friend WithEvents NotifyIcon_Main As NotifyIcon
    Friend WithEvents Timer_Read As Timer
End Class
