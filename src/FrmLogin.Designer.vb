<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLogin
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmLogin))
        Me.PbLogo = New System.Windows.Forms.PictureBox()
        Me.TbUserName = New System.Windows.Forms.TextBox()
        Me.TbPassword = New System.Windows.Forms.TextBox()
        Me.BtnLogin = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.LbUserName = New System.Windows.Forms.Label()
        Me.PnlLogin = New System.Windows.Forms.Panel()
        Me.LbContact = New System.Windows.Forms.Label()
        Me.LbPassword = New System.Windows.Forms.Label()
        Me.BtnSetting = New System.Windows.Forms.Button()
        Me.btnAmmy = New System.Windows.Forms.Button()
        CType(Me.PbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlLogin.SuspendLayout()
        Me.SuspendLayout()
        '
        'PbLogo
        '
        Me.PbLogo.BackColor = System.Drawing.Color.Transparent
        Me.PbLogo.Location = New System.Drawing.Point(299, 297)
        Me.PbLogo.Name = "PbLogo"
        Me.PbLogo.Size = New System.Drawing.Size(410, 135)
        Me.PbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PbLogo.TabIndex = 1
        Me.PbLogo.TabStop = False
        '
        'TbUserName
        '
        Me.TbUserName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TbUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbUserName.Location = New System.Drawing.Point(109, 19)
        Me.TbUserName.Name = "TbUserName"
        Me.TbUserName.Size = New System.Drawing.Size(130, 29)
        Me.TbUserName.TabIndex = 0
        Me.TbUserName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TbPassword
        '
        Me.TbPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TbPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbPassword.Location = New System.Drawing.Point(109, 53)
        Me.TbPassword.Name = "TbPassword"
        Me.TbPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TbPassword.Size = New System.Drawing.Size(130, 29)
        Me.TbPassword.TabIndex = 1
        Me.TbPassword.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BtnLogin
        '
        Me.BtnLogin.BackColor = System.Drawing.SystemColors.Control
        Me.BtnLogin.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnLogin.FlatAppearance.BorderSize = 0
        Me.BtnLogin.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnLogin.Image = CType(resources.GetObject("BtnLogin.Image"), System.Drawing.Image)
        Me.BtnLogin.Location = New System.Drawing.Point(257, 19)
        Me.BtnLogin.Name = "BtnLogin"
        Me.BtnLogin.Size = New System.Drawing.Size(92, 28)
        Me.BtnLogin.TabIndex = 2
        Me.BtnLogin.UseVisualStyleBackColor = False
        '
        'BtnClose
        '
        Me.BtnClose.BackColor = System.Drawing.SystemColors.Control
        Me.BtnClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnClose.FlatAppearance.BorderSize = 0
        Me.BtnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnClose.Image = CType(resources.GetObject("BtnClose.Image"), System.Drawing.Image)
        Me.BtnClose.Location = New System.Drawing.Point(257, 53)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(92, 28)
        Me.BtnClose.TabIndex = 3
        Me.BtnClose.UseVisualStyleBackColor = False
        '
        'LbUserName
        '
        Me.LbUserName.BackColor = System.Drawing.Color.Transparent
        Me.LbUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbUserName.ForeColor = System.Drawing.Color.Red
        Me.LbUserName.Location = New System.Drawing.Point(9, 22)
        Me.LbUserName.Name = "LbUserName"
        Me.LbUserName.Size = New System.Drawing.Size(94, 24)
        Me.LbUserName.TabIndex = 4
        Me.LbUserName.Text = "User Name"
        Me.LbUserName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PnlLogin
        '
        Me.PnlLogin.BackgroundImage = CType(resources.GetObject("PnlLogin.BackgroundImage"), System.Drawing.Image)
        Me.PnlLogin.Controls.Add(Me.LbContact)
        Me.PnlLogin.Controls.Add(Me.LbPassword)
        Me.PnlLogin.Controls.Add(Me.LbUserName)
        Me.PnlLogin.Controls.Add(Me.BtnClose)
        Me.PnlLogin.Controls.Add(Me.TbUserName)
        Me.PnlLogin.Controls.Add(Me.BtnLogin)
        Me.PnlLogin.Controls.Add(Me.TbPassword)
        Me.PnlLogin.Location = New System.Drawing.Point(315, 616)
        Me.PnlLogin.Name = "PnlLogin"
        Me.PnlLogin.Size = New System.Drawing.Size(371, 112)
        Me.PnlLogin.TabIndex = 5
        '
        'LbContact
        '
        Me.LbContact.BackColor = System.Drawing.Color.Transparent
        Me.LbContact.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbContact.ForeColor = System.Drawing.Color.Red
        Me.LbContact.Location = New System.Drawing.Point(40, 84)
        Me.LbContact.Name = "LbContact"
        Me.LbContact.Size = New System.Drawing.Size(275, 24)
        Me.LbContact.TabIndex = 6
        Me.LbContact.Text = "If Any Problem Contact : 5550100000"
        Me.LbContact.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LbContact.Visible = False
        '
        'LbPassword
        '
        Me.LbPassword.BackColor = System.Drawing.Color.Transparent
        Me.LbPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbPassword.ForeColor = System.Drawing.Color.Red
        Me.LbPassword.Location = New System.Drawing.Point(9, 55)
        Me.LbPassword.Name = "LbPassword"
        Me.LbPassword.Size = New System.Drawing.Size(94, 24)
        Me.LbPassword.TabIndex = 5
        Me.LbPassword.Text = "Password"
        Me.LbPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnSetting
        '
        Me.BtnSetting.BackColor = System.Drawing.SystemColors.Control
        Me.BtnSetting.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnSetting.FlatAppearance.BorderSize = 0
        Me.BtnSetting.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnSetting.Image = CType(resources.GetObject("BtnSetting.Image"), System.Drawing.Image)
        Me.BtnSetting.Location = New System.Drawing.Point(1, 671)
        Me.BtnSetting.Name = "BtnSetting"
        Me.BtnSetting.Size = New System.Drawing.Size(92, 57)
        Me.BtnSetting.TabIndex = 7
        Me.BtnSetting.UseVisualStyleBackColor = False
        '
        'btnAmmy
        '
        Me.btnAmmy.BackColor = System.Drawing.SystemColors.Control
        Me.btnAmmy.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAmmy.FlatAppearance.BorderSize = 0
        Me.btnAmmy.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAmmy.Image = CType(resources.GetObject("btnAmmy.Image"), System.Drawing.Image)
        Me.btnAmmy.Location = New System.Drawing.Point(930, 671)
        Me.btnAmmy.Name = "btnAmmy"
        Me.btnAmmy.Size = New System.Drawing.Size(92, 57)
        Me.btnAmmy.TabIndex = 8
        Me.btnAmmy.UseVisualStyleBackColor = False
        '
        'FrmLogin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.Controls.Add(Me.btnAmmy)
        Me.Controls.Add(Me.BtnSetting)
        Me.Controls.Add(Me.PnlLogin)
        Me.Controls.Add(Me.PbLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.Name = "FrmLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmLogin"
        CType(Me.PbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlLogin.ResumeLayout(False)
        Me.PnlLogin.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PbLogo As System.Windows.Forms.PictureBox
    Friend WithEvents TbUserName As System.Windows.Forms.TextBox
    Friend WithEvents TbPassword As System.Windows.Forms.TextBox
    Friend WithEvents BtnLogin As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents LbUserName As System.Windows.Forms.Label
    Friend WithEvents PnlLogin As System.Windows.Forms.Panel
    Friend WithEvents LbPassword As System.Windows.Forms.Label
    Friend WithEvents LbContact As System.Windows.Forms.Label
    Friend WithEvents BtnSetting As System.Windows.Forms.Button
    Friend WithEvents btnAmmy As System.Windows.Forms.Button
End Class
