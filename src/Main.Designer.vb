<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Main
    Inherits Form

    Friend WithEvents ComboBox_Channel As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(12, 12), .Width = 160}
    Friend PictureBox_Album As New PictureBox With {.Location = New Point(12, 44), .Size = New Size(160, 160), .SizeMode = PictureBoxSizeMode.Zoom, .WaitOnLoad = True}
    Friend Label_Song As New Label With {.Location = New Point(184, 44), .AutoSize = True}
    Friend Label_Artist As New Label With {.Location = New Point(184, 72), .AutoSize = True}
    Friend Label_Album As New Label With {.Location = New Point(184, 100), .AutoSize = True}
    Friend NotifyIcon_Main As New NotifyIcon With {.Icon = Icon, .Visible = True}
    Friend WithEvents Timer_Read As New Timer With {.Interval = 30000, .Enabled = True}

    Private Sub InitializeComponent()
        ComboBox_Channel.Items.AddRange({"Aggression", "Metal", "Grit", "Metal Masters"})
        Controls.AddRange({ComboBox_Channel, PictureBox_Album, Label_Song, Label_Artist, Label_Album})
        ClientSize = New Size(480, 216)
        Text = "RennoRix"
    End Sub
End Class
