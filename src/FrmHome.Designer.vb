<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmHome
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmHome))
        Me.pbLogo = New System.Windows.Forms.PictureBox()
        Me.BtnConnect = New System.Windows.Forms.Button()
        Me.BtnActvation = New System.Windows.Forms.Button()
        Me.BtnQuit = New System.Windows.Forms.Button()
        Me.BtnServerPing = New System.Windows.Forms.Button()
        Me.BtnDataRecovery = New System.Windows.Forms.Button()
        Me.BtnAmmyy = New System.Windows.Forms.Button()
        Me.BtnJackpot = New System.Windows.Forms.Button()
        Me.BtnUpdateSoftware = New System.Windows.Forms.Button()
        Me.BtnShutDown = New System.Windows.Forms.Button()
        Me.PbWhatsApp = New System.Windows.Forms.PictureBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.LblVer = New System.Windows.Forms.Label()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbWhatsApp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbLogo
        '
        Me.pbLogo.BackColor = System.Drawing.Color.Transparent
        Me.pbLogo.Location = New System.Drawing.Point(279, 192)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(410, 135)
        Me.pbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbLogo.TabIndex = 0
        Me.pbLogo.TabStop = False
        '
        'BtnConnect
        '
        Me.BtnConnect.BackColor = System.Drawing.SystemColors.Control
        Me.BtnConnect.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnConnect.FlatAppearance.BorderSize = 0
        Me.BtnConnect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnConnect.Image = CType(resources.GetObject("BtnConnect.Image"), System.Drawing.Image)
        Me.BtnConnect.Location = New System.Drawing.Point(206, 344)
        Me.BtnConnect.Name = "BtnConnect"
        Me.BtnConnect.Size = New System.Drawing.Size(152, 56)
        Me.BtnConnect.TabIndex = 1
        Me.BtnConnect.UseVisualStyleBackColor = False
        '
        'BtnActvation
        '
        Me.BtnActvation.FlatAppearance.BorderSize = 0
        Me.BtnActvation.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnActvation.Image = CType(resources.GetObject("BtnActvation.Image"), System.Drawing.Image)
        Me.BtnActvation.Location = New System.Drawing.Point(403, 344)
        Me.BtnActvation.Name = "BtnActvation"
        Me.BtnActvation.Size = New System.Drawing.Size(152, 56)
        Me.BtnActvation.TabIndex = 2
        Me.BtnActvation.UseVisualStyleBackColor = True
        '
        'BtnQuit
        '
        Me.BtnQuit.FlatAppearance.BorderSize = 0
        Me.BtnQuit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnQuit.Image = CType(resources.GetObject("BtnQuit.Image"), System.Drawing.Image)
        Me.BtnQuit.Location = New System.Drawing.Point(604, 344)
        Me.BtnQuit.Name = "BtnQuit"
        Me.BtnQuit.Size = New System.Drawing.Size(152, 56)
        Me.BtnQuit.TabIndex = 3
        Me.BtnQuit.UseVisualStyleBackColor = True
        '
        'BtnServerPing
        '
        Me.BtnServerPing.FlatAppearance.BorderSize = 0
        Me.BtnServerPing.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnServerPing.Image = CType(resources.GetObject("BtnServerPing.Image"), System.Drawing.Image)
        Me.BtnServerPing.Location = New System.Drawing.Point(206, 406)
        Me.BtnServerPing.Name = "BtnServerPing"
        Me.BtnServerPing.Size = New System.Drawing.Size(152, 30)
        Me.BtnServerPing.TabIndex = 4
        Me.BtnServerPing.UseVisualStyleBackColor = True
        '
        'BtnDataRecovery
        '
        Me.BtnDataRecovery.FlatAppearance.BorderSize = 0
        Me.BtnDataRecovery.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnDataRecovery.Image = CType(resources.GetObject("BtnDataRecovery.Image"), System.Drawing.Image)
        Me.BtnDataRecovery.Location = New System.Drawing.Point(403, 406)
        Me.BtnDataRecovery.Name = "BtnDataRecovery"
        Me.BtnDataRecovery.Size = New System.Drawing.Size(152, 30)
        Me.BtnDataRecovery.TabIndex = 5
        Me.BtnDataRecovery.UseVisualStyleBackColor = True
        '
        'BtnAmmyy
        '
        Me.BtnAmmyy.FlatAppearance.BorderSize = 0
        Me.BtnAmmyy.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnAmmyy.Image = CType(resources.GetObject("BtnAmmyy.Image"), System.Drawing.Image)
        Me.BtnAmmyy.Location = New System.Drawing.Point(604, 406)
        Me.BtnAmmyy.Name = "BtnAmmyy"
        Me.BtnAmmyy.Size = New System.Drawing.Size(152, 30)
        Me.BtnAmmyy.TabIndex = 6
        Me.BtnAmmyy.UseVisualStyleBackColor = True
        '
        'BtnJackpot
        '
        Me.BtnJackpot.BackColor = System.Drawing.SystemColors.Control
        Me.BtnJackpot.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnJackpot.FlatAppearance.BorderSize = 0
        Me.BtnJackpot.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnJackpot.Image = CType(resources.GetObject("BtnJackpot.Image"), System.Drawing.Image)
        Me.BtnJackpot.Location = New System.Drawing.Point(206, 442)
        Me.BtnJackpot.Name = "BtnJackpot"
        Me.BtnJackpot.Size = New System.Drawing.Size(152, 56)
        Me.BtnJackpot.TabIndex = 7
        Me.BtnJackpot.UseVisualStyleBackColor = False
        '
        'BtnUpdateSoftware
        '
        Me.BtnUpdateSoftware.BackColor = System.Drawing.SystemColors.Control
        Me.BtnUpdateSoftware.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnUpdateSoftware.FlatAppearance.BorderSize = 0
        Me.BtnUpdateSoftware.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnUpdateSoftware.Image = CType(resources.GetObject("BtnUpdateSoftware.Image"), System.Drawing.Image)
        Me.BtnUpdateSoftware.Location = New System.Drawing.Point(403, 442)
        Me.BtnUpdateSoftware.Name = "BtnUpdateSoftware"
        Me.BtnUpdateSoftware.Size = New System.Drawing.Size(152, 56)
        Me.BtnUpdateSoftware.TabIndex = 8
        Me.BtnUpdateSoftware.UseVisualStyleBackColor = False
        '
        'BtnShutDown
        '
        Me.BtnShutDown.BackColor = System.Drawing.SystemColors.Control
        Me.BtnShutDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnShutDown.FlatAppearance.BorderSize = 0
        Me.BtnShutDown.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnShutDown.Image = CType(resources.GetObject("BtnShutDown.Image"), System.Drawing.Image)
        Me.BtnShutDown.Location = New System.Drawing.Point(604, 442)
        Me.BtnShutDown.Name = "BtnShutDown"
        Me.BtnShutDown.Size = New System.Drawing.Size(152, 56)
        Me.BtnShutDown.TabIndex = 9
        Me.BtnShutDown.UseVisualStyleBackColor = False
        '
        'PbWhatsApp
        '
        Me.PbWhatsApp.BackColor = System.Drawing.Color.Transparent
        Me.PbWhatsApp.Image = CType(resources.GetObject("PbWhatsApp.Image"), System.Drawing.Image)
        Me.PbWhatsApp.Location = New System.Drawing.Point(388, 544)
        Me.PbWhatsApp.Name = "PbWhatsApp"
        Me.PbWhatsApp.Size = New System.Drawing.Size(183, 40)
        Me.PbWhatsApp.TabIndex = 10
        Me.PbWhatsApp.TabStop = False
        Me.PbWhatsApp.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(206, 655)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(550, 24)
        Me.ProgressBar1.TabIndex = 11
        Me.ProgressBar1.Visible = False
        '
        'LblVer
        '
        Me.LblVer.AutoSize = True
        Me.LblVer.BackColor = System.Drawing.Color.Transparent
        Me.LblVer.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.21429!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblVer.ForeColor = System.Drawing.Color.White
        Me.LblVer.Location = New System.Drawing.Point(392, 608)
        Me.LblVer.Name = "LblVer"
        Me.LblVer.Size = New System.Drawing.Size(53, 25)
        Me.LblVer.TabIndex = 12
        Me.LblVer.Text = "v1.0"
        '
        'FrmHome
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.Controls.Add(Me.LblVer)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.PbWhatsApp)
        Me.Controls.Add(Me.BtnShutDown)
        Me.Controls.Add(Me.BtnUpdateSoftware)
        Me.Controls.Add(Me.BtnJackpot)
        Me.Controls.Add(Me.BtnAmmyy)
        Me.Controls.Add(Me.BtnDataRecovery)
        Me.Controls.Add(Me.BtnServerPing)
        Me.Controls.Add(Me.BtnQuit)
        Me.Controls.Add(Me.BtnActvation)
        Me.Controls.Add(Me.BtnConnect)
        Me.Controls.Add(Me.pbLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.Name = "FrmHome"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmMain"
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbWhatsApp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pbLogo As System.Windows.Forms.PictureBox
    Friend WithEvents BtnConnect As System.Windows.Forms.Button
    Friend WithEvents BtnActvation As System.Windows.Forms.Button
    Friend WithEvents BtnQuit As System.Windows.Forms.Button
    Friend WithEvents BtnServerPing As System.Windows.Forms.Button
    Friend WithEvents BtnDataRecovery As System.Windows.Forms.Button
    Friend WithEvents BtnAmmyy As System.Windows.Forms.Button
    Friend WithEvents BtnJackpot As System.Windows.Forms.Button
    Friend WithEvents BtnUpdateSoftware As System.Windows.Forms.Button
    Friend WithEvents BtnShutDown As System.Windows.Forms.Button
    Friend WithEvents PbWhatsApp As System.Windows.Forms.PictureBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents LblVer As System.Windows.Forms.Label
End Class
