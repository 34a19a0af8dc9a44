<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmResultAnim_120Cards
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmResultAnim_120Cards))
        Me.LbDrawTime = New System.Windows.Forms.Label()
        Me.LbDrawNum = New System.Windows.Forms.Label()
        Me.LbDrawBonus = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.LbDrawCard = New System.Windows.Forms.Label()
        Me.PbDrawCard = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.PbDrawCard, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LbDrawTime
        '
        Me.LbDrawTime.AutoSize = True
        Me.LbDrawTime.BackColor = System.Drawing.Color.Transparent
        Me.LbDrawTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbDrawTime.ForeColor = System.Drawing.Color.Blue
        Me.LbDrawTime.Location = New System.Drawing.Point(292, 93)
        Me.LbDrawTime.Name = "LbDrawTime"
        Me.LbDrawTime.Size = New System.Drawing.Size(393, 54)
        Me.LbDrawTime.TabIndex = 0
        Me.LbDrawTime.Text = "Draw Time : 9:00"
        '
        'LbDrawNum
        '
        Me.LbDrawNum.BackColor = System.Drawing.Color.Transparent
        Me.LbDrawNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 200.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbDrawNum.ForeColor = System.Drawing.Color.Black
        Me.LbDrawNum.Location = New System.Drawing.Point(242, 158)
        Me.LbDrawNum.Name = "LbDrawNum"
        Me.LbDrawNum.Size = New System.Drawing.Size(503, 302)
        Me.LbDrawNum.TabIndex = 1
        Me.LbDrawNum.Text = "00"
        Me.LbDrawNum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LbDrawBonus
        '
        Me.LbDrawBonus.BackColor = System.Drawing.Color.Transparent
        Me.LbDrawBonus.Font = New System.Drawing.Font("Microsoft Sans Serif", 63.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbDrawBonus.ForeColor = System.Drawing.Color.Black
        Me.LbDrawBonus.Image = CType(resources.GetObject("LbDrawBonus.Image"), System.Drawing.Image)
        Me.LbDrawBonus.Location = New System.Drawing.Point(751, 327)
        Me.LbDrawBonus.Name = "LbDrawBonus"
        Me.LbDrawBonus.Size = New System.Drawing.Size(128, 116)
        Me.LbDrawBonus.TabIndex = 5
        Me.LbDrawBonus.Text = "0"
        Me.LbDrawBonus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'LbDrawCard
        '
        Me.LbDrawCard.BackColor = System.Drawing.Color.Transparent
        Me.LbDrawCard.Font = New System.Drawing.Font("Microsoft Sans Serif", 63.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbDrawCard.ForeColor = System.Drawing.Color.Black
        Me.LbDrawCard.Location = New System.Drawing.Point(95, 158)
        Me.LbDrawCard.Name = "LbDrawCard"
        Me.LbDrawCard.Size = New System.Drawing.Size(128, 116)
        Me.LbDrawCard.TabIndex = 6
        Me.LbDrawCard.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PbDrawCard
        '
        Me.PbDrawCard.Location = New System.Drawing.Point(108, 315)
        Me.PbDrawCard.Name = "PbDrawCard"
        Me.PbDrawCard.Size = New System.Drawing.Size(128, 128)
        Me.PbDrawCard.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PbDrawCard.TabIndex = 7
        Me.PbDrawCard.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 34.71429!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(336, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(292, 63)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "120 Cards"
        '
        'FrmResultAnim_120Cards
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(959, 632)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PbDrawCard)
        Me.Controls.Add(Me.LbDrawCard)
        Me.Controls.Add(Me.LbDrawBonus)
        Me.Controls.Add(Me.LbDrawNum)
        Me.Controls.Add(Me.LbDrawTime)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmResultAnim_120Cards"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmResultAnim"
        CType(Me.PbDrawCard, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LbDrawTime As System.Windows.Forms.Label
    Friend WithEvents LbDrawNum As System.Windows.Forms.Label
    Friend WithEvents LbDrawBonus As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents LbDrawCard As System.Windows.Forms.Label
    Friend WithEvents PbDrawCard As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
