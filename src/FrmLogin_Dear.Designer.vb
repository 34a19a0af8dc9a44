<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLogin_Dear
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
        Me.PnlHeader = New System.Windows.Forms.Panel()
        Me.LbSubtitle = New System.Windows.Forms.Label()
        Me.LbTitle = New System.Windows.Forms.Label()
        Me.LbEmailLabel = New System.Windows.Forms.Label()
        Me.TbEmail = New System.Windows.Forms.TextBox()
        Me.LbPasswordLabel = New System.Windows.Forms.Label()
        Me.TbPassword = New System.Windows.Forms.TextBox()
        Me.LbError = New System.Windows.Forms.Label()
        Me.BtnLogin = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.LbSavedUser = New System.Windows.Forms.Label()
        Me.BtnChangeUser = New System.Windows.Forms.Button()
        Me.PnlHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'PnlHeader
        '
        Me.PnlHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(28, Byte), Integer), CType(CType(15, Byte), Integer), CType(CType(65, Byte), Integer))
        Me.PnlHeader.Controls.Add(Me.LbSubtitle)
        Me.PnlHeader.Controls.Add(Me.LbTitle)
        Me.PnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.PnlHeader.Name = "PnlHeader"
        Me.PnlHeader.Size = New System.Drawing.Size(380, 60)
        Me.PnlHeader.TabIndex = 0
        '
        'LbSubtitle
        '
        Me.LbSubtitle.AutoSize = True
        Me.LbSubtitle.BackColor = System.Drawing.Color.Transparent
        Me.LbSubtitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.LbSubtitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.LbSubtitle.Location = New System.Drawing.Point(15, 36)
        Me.LbSubtitle.Name = "LbSubtitle"
        Me.LbSubtitle.Size = New System.Drawing.Size(110, 17)
        Me.LbSubtitle.TabIndex = 1
        Me.LbSubtitle.Text = "Terminal Sign In"
        '
        'LbTitle
        '
        Me.LbTitle.BackColor = System.Drawing.Color.Transparent
        Me.LbTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold)
        Me.LbTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LbTitle.Location = New System.Drawing.Point(15, 6)
        Me.LbTitle.Name = "LbTitle"
        Me.LbTitle.Size = New System.Drawing.Size(350, 28)
        Me.LbTitle.TabIndex = 0
        Me.LbTitle.Text = "DEAR LOTTERY"
        '
        'LbEmailLabel
        '
        Me.LbEmailLabel.AutoSize = True
        Me.LbEmailLabel.BackColor = System.Drawing.Color.Transparent
        Me.LbEmailLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.LbEmailLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.LbEmailLabel.Location = New System.Drawing.Point(20, 74)
        Me.LbEmailLabel.Name = "LbEmailLabel"
        Me.LbEmailLabel.Size = New System.Drawing.Size(130, 17)
        Me.LbEmailLabel.TabIndex = 1
        Me.LbEmailLabel.Text = "Email or Mobile No."
        '
        'TbEmail
        '
        Me.TbEmail.BackColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.TbEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TbEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.TbEmail.ForeColor = System.Drawing.Color.White
        Me.TbEmail.Location = New System.Drawing.Point(20, 94)
        Me.TbEmail.Name = "TbEmail"
        Me.TbEmail.Size = New System.Drawing.Size(340, 30)
        Me.TbEmail.TabIndex = 2
        '
        'LbPasswordLabel
        '
        Me.LbPasswordLabel.AutoSize = True
        Me.LbPasswordLabel.BackColor = System.Drawing.Color.Transparent
        Me.LbPasswordLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.LbPasswordLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.LbPasswordLabel.Location = New System.Drawing.Point(20, 140)
        Me.LbPasswordLabel.Name = "LbPasswordLabel"
        Me.LbPasswordLabel.Size = New System.Drawing.Size(69, 17)
        Me.LbPasswordLabel.TabIndex = 3
        Me.LbPasswordLabel.Text = "Password"
        '
        'TbPassword
        '
        Me.TbPassword.BackColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.TbPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TbPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!)
        Me.TbPassword.ForeColor = System.Drawing.Color.White
        Me.TbPassword.Location = New System.Drawing.Point(20, 160)
        Me.TbPassword.Name = "TbPassword"
        Me.TbPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TbPassword.Size = New System.Drawing.Size(340, 30)
        Me.TbPassword.TabIndex = 4
        '
        'LbError
        '
        Me.LbError.BackColor = System.Drawing.Color.Transparent
        Me.LbError.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.LbError.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.LbError.Location = New System.Drawing.Point(20, 204)
        Me.LbError.Name = "LbError"
        Me.LbError.Size = New System.Drawing.Size(340, 30)
        Me.LbError.TabIndex = 5
        Me.LbError.Visible = False
        '
        'BtnLogin
        '
        Me.BtnLogin.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.BtnLogin.FlatAppearance.BorderSize = 0
        Me.BtnLogin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold)
        Me.BtnLogin.ForeColor = System.Drawing.Color.White
        Me.BtnLogin.Location = New System.Drawing.Point(240, 242)
        Me.BtnLogin.Name = "BtnLogin"
        Me.BtnLogin.Size = New System.Drawing.Size(120, 38)
        Me.BtnLogin.TabIndex = 7
        Me.BtnLogin.Text = "LOGIN"
        Me.BtnLogin.UseVisualStyleBackColor = False
        '
        'BtnCancel
        '
        Me.BtnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.BtnCancel.FlatAppearance.BorderSize = 0
        Me.BtnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.BtnCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.BtnCancel.Location = New System.Drawing.Point(20, 242)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(120, 38)
        Me.BtnCancel.TabIndex = 6
        Me.BtnCancel.Text = "Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = False
        '
        'LbSavedUser
        '
        Me.LbSavedUser.BackColor = System.Drawing.Color.Transparent
        Me.LbSavedUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LbSavedUser.ForeColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LbSavedUser.Location = New System.Drawing.Point(20, 74)
        Me.LbSavedUser.Name = "LbSavedUser"
        Me.LbSavedUser.Size = New System.Drawing.Size(278, 50)
        Me.LbSavedUser.TabIndex = 8
        Me.LbSavedUser.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LbSavedUser.Visible = False
        '
        'BtnChangeUser
        '
        Me.BtnChangeUser.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.BtnChangeUser.FlatAppearance.BorderSize = 0
        Me.BtnChangeUser.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnChangeUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.BtnChangeUser.ForeColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.BtnChangeUser.Location = New System.Drawing.Point(295, 85)
        Me.BtnChangeUser.Name = "BtnChangeUser"
        Me.BtnChangeUser.Size = New System.Drawing.Size(65, 28)
        Me.BtnChangeUser.TabIndex = 9
        Me.BtnChangeUser.Text = "Change"
        Me.BtnChangeUser.UseVisualStyleBackColor = False
        Me.BtnChangeUser.Visible = False
        '
        'FrmLogin_Dear
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(18, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(47, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(380, 290)
        Me.Controls.Add(Me.BtnLogin)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.LbError)
        Me.Controls.Add(Me.TbPassword)
        Me.Controls.Add(Me.LbPasswordLabel)
        Me.Controls.Add(Me.BtnChangeUser)
        Me.Controls.Add(Me.LbSavedUser)
        Me.Controls.Add(Me.TbEmail)
        Me.Controls.Add(Me.LbEmailLabel)
        Me.Controls.Add(Me.PnlHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmLogin_Dear"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dear Lottery Login"
        Me.PnlHeader.ResumeLayout(False)
        Me.PnlHeader.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PnlHeader As System.Windows.Forms.Panel
    Friend WithEvents LbTitle As System.Windows.Forms.Label
    Friend WithEvents LbSubtitle As System.Windows.Forms.Label
    Friend WithEvents LbEmailLabel As System.Windows.Forms.Label
    Friend WithEvents TbEmail As System.Windows.Forms.TextBox
    Friend WithEvents LbPasswordLabel As System.Windows.Forms.Label
    Friend WithEvents TbPassword As System.Windows.Forms.TextBox
    Friend WithEvents LbError As System.Windows.Forms.Label
    Friend WithEvents BtnLogin As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents LbSavedUser As System.Windows.Forms.Label
    Friend WithEvents BtnChangeUser As System.Windows.Forms.Button

End Class
