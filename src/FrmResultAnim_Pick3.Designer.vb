<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmResultAnim_Pick3
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LbDrawTime = New Label With {.Name = "LbDrawTime", .AutoSize = True, .BackColor = Color.Transparent, .Font = New Font("Microsoft Sans Serif", 30.0!, FontStyle.Bold), .ForeColor = Color.Blue, .Location = New Point(292, 93), .Text = "Draw Time : 9:04"}
        Me.LbDrawNum = New Label With {.Name = "LbDrawNum", .BackColor = Color.Transparent, .Font = New Font("Microsoft Sans Serif", 150.0!, FontStyle.Bold), .Location = New Point(192, 158), .Size = New Size(553, 302), .Text = "000", .TextAlign = ContentAlignment.MiddleCenter}
        Me.LbDrawBonus = New Label With {.Name = "LbDrawBonus", .BackColor = Color.Transparent, .Font = New Font("Microsoft Sans Serif", 63.0!, FontStyle.Bold), .Image = My.Resources.game_bonus, .Location = New Point(751, 327), .Size = New Size(128, 116), .Text = "0", .TextAlign = ContentAlignment.MiddleCenter}
        Me.Label1 = New Label With {.Name = "Label1", .AutoSize = True, .BackColor = Color.Transparent, .Font = New Font("Microsoft Sans Serif", 34.71429!, FontStyle.Bold), .Location = New Point(380, 21), .Text = "Pick 3"}
        Me.PbDrawColor = New PictureBox With {.Name = "PbDrawColor", .Location = New Point(50, 315), .Size = New Size(128, 128), .TabStop = False}
        Me.SuspendLayout()
        Me.AutoScaleMode = AutoScaleMode.None
        Me.BackColor = Color.White
        Me.ClientSize = New Size(959, 632)
        Me.Controls.AddRange(New Control() {Me.PbDrawColor, Me.Label1, Me.LbDrawBonus, Me.LbDrawNum, Me.LbDrawTime})
        Me.FormBorderStyle = FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmResultAnim_Pick3"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "FrmResultAnim"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents LbDrawTime As System.Windows.Forms.Label
    Friend WithEvents LbDrawNum As System.Windows.Forms.Label
    Friend WithEvents LbDrawBonus As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PbDrawColor As System.Windows.Forms.PictureBox
End Class
