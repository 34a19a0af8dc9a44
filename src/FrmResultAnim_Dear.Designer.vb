<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmResultAnim_Dear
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LbDrawTime = New System.Windows.Forms.Label()
        Me.LbTitle = New System.Windows.Forms.Label()
        Me.PnlDigits = New System.Windows.Forms.Panel()
        Me.LbDigit5 = New System.Windows.Forms.Label()
        Me.LbDigit4 = New System.Windows.Forms.Label()
        Me.LbDigit3 = New System.Windows.Forms.Label()
        Me.LbDigit2 = New System.Windows.Forms.Label()
        Me.LbDigit1 = New System.Windows.Forms.Label()
        Me.PnlDigits.SuspendLayout()
        Me.SuspendLayout()
        '
        'LbDrawTime
        '
        Me.LbDrawTime.AutoSize = True
        Me.LbDrawTime.BackColor = System.Drawing.Color.Transparent
        Me.LbDrawTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbDrawTime.ForeColor = System.Drawing.Color.White
        Me.LbDrawTime.Location = New System.Drawing.Point(310, 90)
        Me.LbDrawTime.Name = "LbDrawTime"
        Me.LbDrawTime.Size = New System.Drawing.Size(300, 44)
        Me.LbDrawTime.TabIndex = 0
        Me.LbDrawTime.Text = "Draw Time : --:--"
        Me.LbDrawTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LbTitle
        '
        Me.LbTitle.AutoSize = True
        Me.LbTitle.BackColor = System.Drawing.Color.Transparent
        Me.LbTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 28.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LbTitle.Location = New System.Drawing.Point(350, 20)
        Me.LbTitle.Name = "LbTitle"
        Me.LbTitle.Size = New System.Drawing.Size(259, 52)
        Me.LbTitle.TabIndex = 6
        Me.LbTitle.Text = "Dear Lottery"
        '
        'PnlDigits
        '
        Me.PnlDigits.BackColor = System.Drawing.Color.Transparent
        Me.PnlDigits.Controls.Add(Me.LbDigit5)
        Me.PnlDigits.Controls.Add(Me.LbDigit4)
        Me.PnlDigits.Controls.Add(Me.LbDigit3)
        Me.PnlDigits.Controls.Add(Me.LbDigit2)
        Me.PnlDigits.Controls.Add(Me.LbDigit1)
        Me.PnlDigits.Location = New System.Drawing.Point(104, 180)
        Me.PnlDigits.Name = "PnlDigits"
        Me.PnlDigits.Size = New System.Drawing.Size(751, 280)
        Me.PnlDigits.TabIndex = 7
        '
        'LbDigit5
        '
        Me.LbDigit5.BackColor = System.Drawing.Color.White
        Me.LbDigit5.Font = New System.Drawing.Font("Microsoft Sans Serif", 100.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbDigit5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(15, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.LbDigit5.Location = New System.Drawing.Point(610, 10)
        Me.LbDigit5.Name = "LbDigit5"
        Me.LbDigit5.Size = New System.Drawing.Size(130, 260)
        Me.LbDigit5.TabIndex = 5
        Me.LbDigit5.Text = "0"
        Me.LbDigit5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LbDigit4
        '
        Me.LbDigit4.BackColor = System.Drawing.Color.White
        Me.LbDigit4.Font = New System.Drawing.Font("Microsoft Sans Serif", 100.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbDigit4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(15, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.LbDigit4.Location = New System.Drawing.Point(430, 10)
        Me.LbDigit4.Name = "LbDigit4"
        Me.LbDigit4.Size = New System.Drawing.Size(130, 260)
        Me.LbDigit4.TabIndex = 4
        Me.LbDigit4.Text = "0"
        Me.LbDigit4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LbDigit3
        '
        Me.LbDigit3.BackColor = System.Drawing.Color.White
        Me.LbDigit3.Font = New System.Drawing.Font("Microsoft Sans Serif", 100.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbDigit3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(15, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.LbDigit3.Location = New System.Drawing.Point(290, 10)
        Me.LbDigit3.Name = "LbDigit3"
        Me.LbDigit3.Size = New System.Drawing.Size(130, 260)
        Me.LbDigit3.TabIndex = 3
        Me.LbDigit3.Text = "0"
        Me.LbDigit3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LbDigit2
        '
        Me.LbDigit2.BackColor = System.Drawing.Color.White
        Me.LbDigit2.Font = New System.Drawing.Font("Microsoft Sans Serif", 100.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbDigit2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(15, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.LbDigit2.Location = New System.Drawing.Point(150, 10)
        Me.LbDigit2.Name = "LbDigit2"
        Me.LbDigit2.Size = New System.Drawing.Size(130, 260)
        Me.LbDigit2.TabIndex = 2
        Me.LbDigit2.Text = "0"
        Me.LbDigit2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LbDigit1
        '
        Me.LbDigit1.BackColor = System.Drawing.Color.White
        Me.LbDigit1.Font = New System.Drawing.Font("Microsoft Sans Serif", 100.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbDigit1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(15, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.LbDigit1.Location = New System.Drawing.Point(10, 10)
        Me.LbDigit1.Name = "LbDigit1"
        Me.LbDigit1.Size = New System.Drawing.Size(130, 260)
        Me.LbDigit1.TabIndex = 1
        Me.LbDigit1.Text = "0"
        Me.LbDigit1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FrmResultAnim_Dear
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(18, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(47, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(959, 530)
        Me.Controls.Add(Me.LbTitle)
        Me.Controls.Add(Me.LbDrawTime)
        Me.Controls.Add(Me.PnlDigits)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmResultAnim_Dear"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dear Lottery - Result"
        Me.PnlDigits.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LbDrawTime As System.Windows.Forms.Label
    Friend WithEvents LbTitle As System.Windows.Forms.Label
    Friend WithEvents PnlDigits As System.Windows.Forms.Panel
    Friend WithEvents LbDigit1 As System.Windows.Forms.Label
    Friend WithEvents LbDigit2 As System.Windows.Forms.Label
    Friend WithEvents LbDigit3 As System.Windows.Forms.Label
    Friend WithEvents LbDigit4 As System.Windows.Forms.Label
    Friend WithEvents LbDigit5 As System.Windows.Forms.Label
End Class
