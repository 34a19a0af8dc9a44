<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmResultAnim_DJL
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LbTitle = New System.Windows.Forms.Label With {.Name = "LbTitle", .Text = "DJL", .AutoSize = False, .TextAlign = System.Drawing.ContentAlignment.MiddleCenter,
            .Font = New System.Drawing.Font("Microsoft Sans Serif", 34.0!, System.Drawing.FontStyle.Bold), .ForeColor = System.Drawing.Color.White,
            .Location = New System.Drawing.Point(0, 20), .Size = New System.Drawing.Size(959, 63)}
        Me.LbDrawTime = New System.Windows.Forms.Label With {.Name = "LbDrawTime", .Text = "Draw Time : --:--", .AutoSize = False, .TextAlign = System.Drawing.ContentAlignment.MiddleCenter,
            .Font = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, System.Drawing.FontStyle.Bold), .ForeColor = System.Drawing.Color.Yellow,
            .Location = New System.Drawing.Point(0, 93), .Size = New System.Drawing.Size(959, 54)}
        Me.LbDrawBonus = New System.Windows.Forms.Label With {.Name = "LbDrawBonus", .Text = "DJA", .AutoSize = False, .TextAlign = System.Drawing.ContentAlignment.MiddleCenter,
            .Font = New System.Drawing.Font("Microsoft Sans Serif", 63.0!, System.Drawing.FontStyle.Bold), .ForeColor = System.Drawing.Color.White,
            .Location = New System.Drawing.Point(0, 160), .Size = New System.Drawing.Size(959, 116)}
        Me.LbDrawNum = New System.Windows.Forms.Label With {.Name = "LbDrawNum", .Text = "00000", .AutoSize = False, .TextAlign = System.Drawing.ContentAlignment.MiddleCenter,
            .Font = New System.Drawing.Font("Microsoft Sans Serif", 150.0!, System.Drawing.FontStyle.Bold), .ForeColor = System.Drawing.Color.White,
            .Location = New System.Drawing.Point(0, 290), .Size = New System.Drawing.Size(959, 302)}
        Me.SuspendLayout()
        '
        'FrmResultAnim_DJL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(2, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(959, 632)
        Me.Controls.Add(Me.LbDrawNum)
        Me.Controls.Add(Me.LbDrawBonus)
        Me.Controls.Add(Me.LbDrawTime)
        Me.Controls.Add(Me.LbTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmResultAnim_DJL"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmResultAnim"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LbTitle As System.Windows.Forms.Label
    Friend WithEvents LbDrawTime As System.Windows.Forms.Label
    Friend WithEvents LbDrawBonus As System.Windows.Forms.Label
    Friend WithEvents LbDrawNum As System.Windows.Forms.Label
End Class
