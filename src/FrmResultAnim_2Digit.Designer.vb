<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmResultAnim_2Digit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmResultAnim_2Digit))
        Me.LbDrawTime = New System.Windows.Forms.Label()
        Me.LbDrawNum = New System.Windows.Forms.Label()
        Me.LbDrawBonus = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LbDrawDoubleResult = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LbDrawThirdResult = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LbDrawFourthResult = New System.Windows.Forms.Label()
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 34.71429!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(390, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(176, 63)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "2Digit"
        '
        'LbDrawDoubleResult
        '
        Me.LbDrawDoubleResult.BackColor = System.Drawing.Color.Transparent
        Me.LbDrawDoubleResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 52.07143!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbDrawDoubleResult.ForeColor = System.Drawing.Color.White
        Me.LbDrawDoubleResult.Image = CType(resources.GetObject("LbDrawDoubleResult.Image"), System.Drawing.Image)
        Me.LbDrawDoubleResult.Location = New System.Drawing.Point(62, 66)
        Me.LbDrawDoubleResult.Name = "LbDrawDoubleResult"
        Me.LbDrawDoubleResult.Size = New System.Drawing.Size(140, 140)
        Me.LbDrawDoubleResult.TabIndex = 8
        Me.LbDrawDoubleResult.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.07143!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(37, 229)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(187, 30)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Triple Jackpot"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.07143!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(771, 285)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 30)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Bonus"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.07143!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(33, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(203, 30)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Double Jackpot"
        '
        'LbDrawThirdResult
        '
        Me.LbDrawThirdResult.BackColor = System.Drawing.Color.Transparent
        Me.LbDrawThirdResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 52.07143!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbDrawThirdResult.ForeColor = System.Drawing.Color.White
        Me.LbDrawThirdResult.Image = CType(resources.GetObject("LbDrawThirdResult.Image"), System.Drawing.Image)
        Me.LbDrawThirdResult.Location = New System.Drawing.Point(62, 276)
        Me.LbDrawThirdResult.Name = "LbDrawThirdResult"
        Me.LbDrawThirdResult.Size = New System.Drawing.Size(140, 140)
        Me.LbDrawThirdResult.TabIndex = 11
        Me.LbDrawThirdResult.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.07143!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(38, 434)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(196, 30)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Fourth Jackpot"
        '
        'LbDrawFourthResult
        '
        Me.LbDrawFourthResult.BackColor = System.Drawing.Color.Transparent
        Me.LbDrawFourthResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 52.07143!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbDrawFourthResult.ForeColor = System.Drawing.Color.White
        Me.LbDrawFourthResult.Image = CType(resources.GetObject("LbDrawFourthResult.Image"), System.Drawing.Image)
        Me.LbDrawFourthResult.Location = New System.Drawing.Point(62, 478)
        Me.LbDrawFourthResult.Name = "LbDrawFourthResult"
        Me.LbDrawFourthResult.Size = New System.Drawing.Size(140, 140)
        Me.LbDrawFourthResult.TabIndex = 13
        Me.LbDrawFourthResult.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FrmResultAnim_2Digit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(959, 632)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.LbDrawFourthResult)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LbDrawThirdResult)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LbDrawDoubleResult)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LbDrawBonus)
        Me.Controls.Add(Me.LbDrawNum)
        Me.Controls.Add(Me.LbDrawTime)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmResultAnim_2Digit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmResultAnim"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LbDrawTime As System.Windows.Forms.Label
    Friend WithEvents LbDrawNum As System.Windows.Forms.Label
    Friend WithEvents LbDrawBonus As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LbDrawDoubleResult As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LbDrawThirdResult As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LbDrawFourthResult As System.Windows.Forms.Label
End Class
