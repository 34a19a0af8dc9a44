<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmGame_Dear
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
        Me.TimerTimeLeft = New System.Windows.Forms.Timer(Me.components)
        Me.PbLogo = New System.Windows.Forms.PictureBox()
        Me.LbTitle = New System.Windows.Forms.Label()
        Me.LbPhone = New System.Windows.Forms.Label()
        Me.LbBalance = New System.Windows.Forms.Label()
        Me.LbBalanceLabel = New System.Windows.Forms.Label()
        Me.LbTime = New System.Windows.Forms.Label()
        Me.LbTimeLeft = New System.Windows.Forms.Label()
        Me.LbTimeLeftLabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Btn8PM = New System.Windows.Forms.Button()
        Me.Btn6PM = New System.Windows.Forms.Button()
        Me.Btn1PM = New System.Windows.Forms.Button()
        Me.LbCurrentDate = New System.Windows.Forms.Label()
        Me.LbCurrentDraw = New System.Windows.Forms.Label()
        Me.PnlBettingRow_R1 = New System.Windows.Forms.Panel()
        Me.LbPrice_R1 = New System.Windows.Forms.Label()
        Me.CbQty_R1 = New System.Windows.Forms.ComboBox()
        Me.BtnRandom_R1 = New System.Windows.Forms.Button()
        Me.TbDigits_R1 = New System.Windows.Forms.TextBox()
        Me.PnlRowNum_R1 = New System.Windows.Forms.Panel()
        Me.PnlBettingRow_R2 = New System.Windows.Forms.Panel()
        Me.LbPrice_R2 = New System.Windows.Forms.Label()
        Me.CbQty_R2 = New System.Windows.Forms.ComboBox()
        Me.BtnRandom_R2 = New System.Windows.Forms.Button()
        Me.TbDigits_R2 = New System.Windows.Forms.TextBox()
        Me.PnlRowNum_R2 = New System.Windows.Forms.Panel()
        Me.PnlBettingRow_R3 = New System.Windows.Forms.Panel()
        Me.LbPrice_R3 = New System.Windows.Forms.Label()
        Me.CbQty_R3 = New System.Windows.Forms.ComboBox()
        Me.BtnRandom_R3 = New System.Windows.Forms.Button()
        Me.TbDigits_R3 = New System.Windows.Forms.TextBox()
        Me.PnlRowNum_R3 = New System.Windows.Forms.Panel()
        Me.PnlBettingRow_R4 = New System.Windows.Forms.Panel()
        Me.LbPrice_R4 = New System.Windows.Forms.Label()
        Me.CbQty_R4 = New System.Windows.Forms.ComboBox()
        Me.BtnRandom_R4 = New System.Windows.Forms.Button()
        Me.TbDigits_R4 = New System.Windows.Forms.TextBox()
        Me.PnlRowNum_R4 = New System.Windows.Forms.Panel()
        Me.BtnBuy = New System.Windows.Forms.Button()
        Me.BtnClear = New System.Windows.Forms.Button()
        Me.BtnExit = New System.Windows.Forms.Button()
        Me.LbTotal = New System.Windows.Forms.Label()
        Me.LbTotalLabel = New System.Windows.Forms.Label()
        Me.PnlGamesList = New System.Windows.Forms.Panel()
        Me.BtnStart_DJL = New System.Windows.Forms.Button()
        Me.BtnStart_Dice = New System.Windows.Forms.Button()
        Me.BtnStart_Pick3 = New System.Windows.Forms.Button()
        Me.BtnStart_120Digits = New System.Windows.Forms.Button()
        Me.BtnStart_120Cards = New System.Windows.Forms.Button()
        Me.BtnStart_2Digit = New System.Windows.Forms.Button()
        Me.BtnDebug = New System.Windows.Forms.Button()
        Me.PnlPrizeStructure = New System.Windows.Forms.Panel()
        CType(Me.PbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.PnlBettingRow_R1.SuspendLayout()
        Me.PnlBettingRow_R2.SuspendLayout()
        Me.PnlBettingRow_R3.SuspendLayout()
        Me.PnlBettingRow_R4.SuspendLayout()
        Me.PnlGamesList.SuspendLayout()
        Me.SuspendLayout()
        '
        'TimerTimeLeft
        '
        Me.TimerTimeLeft.Interval = 1000
        '
        'PbLogo
        '
        Me.PbLogo.Location = New System.Drawing.Point(5, 5)
        Me.PbLogo.Name = "PbLogo"
        Me.PbLogo.Size = New System.Drawing.Size(60, 60)
        Me.PbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PbLogo.TabIndex = 0
        Me.PbLogo.TabStop = False
        '
        'LbTitle
        '
        Me.LbTitle.BackColor = System.Drawing.Color.Transparent
        Me.LbTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.0!, System.Drawing.FontStyle.Bold)
        Me.LbTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LbTitle.Location = New System.Drawing.Point(70, 10)
        Me.LbTitle.Name = "LbTitle"
        Me.LbTitle.Size = New System.Drawing.Size(420, 50)
        Me.LbTitle.TabIndex = 1
        Me.LbTitle.Text = "LOTTERY"
        Me.LbTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LbPhone
        '
        Me.LbPhone.AutoSize = True
        Me.LbPhone.BackColor = System.Drawing.Color.Transparent
        Me.LbPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.LbPhone.ForeColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.LbPhone.Location = New System.Drawing.Point(820, 5)
        Me.LbPhone.Name = "LbPhone"
        Me.LbPhone.Size = New System.Drawing.Size(92, 17)
        Me.LbPhone.TabIndex = 2
        Me.LbPhone.Text = "00000 00000"
        '
        'LbBalance
        '
        Me.LbBalance.AutoSize = True
        Me.LbBalance.BackColor = System.Drawing.Color.Transparent
        Me.LbBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Bold)
        Me.LbBalance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.LbBalance.Location = New System.Drawing.Point(885, 24)
        Me.LbBalance.Name = "LbBalance"
        Me.LbBalance.Size = New System.Drawing.Size(58, 25)
        Me.LbBalance.TabIndex = 4
        Me.LbBalance.Text = "0.00"
        '
        'LbBalanceLabel
        '
        Me.LbBalanceLabel.AutoSize = True
        Me.LbBalanceLabel.BackColor = System.Drawing.Color.Transparent
        Me.LbBalanceLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.LbBalanceLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.LbBalanceLabel.Location = New System.Drawing.Point(820, 28)
        Me.LbBalanceLabel.Name = "LbBalanceLabel"
        Me.LbBalanceLabel.Size = New System.Drawing.Size(63, 17)
        Me.LbBalanceLabel.TabIndex = 3
        Me.LbBalanceLabel.Text = "Balance:"
        '
        'LbTime
        '
        Me.LbTime.AutoSize = True
        Me.LbTime.BackColor = System.Drawing.Color.Transparent
        Me.LbTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.LbTime.ForeColor = System.Drawing.Color.White
        Me.LbTime.Location = New System.Drawing.Point(820, 50)
        Me.LbTime.Name = "LbTime"
        Me.LbTime.Size = New System.Drawing.Size(88, 22)
        Me.LbTime.TabIndex = 5
        Me.LbTime.Text = "00:00:00"
        '
        'LbTimeLeft
        '
        Me.LbTimeLeft.AutoSize = True
        Me.LbTimeLeft.BackColor = System.Drawing.Color.Transparent
        Me.LbTimeLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 25.0!, System.Drawing.FontStyle.Bold)
        Me.LbTimeLeft.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.LbTimeLeft.Location = New System.Drawing.Point(616, 10)
        Me.LbTimeLeft.Name = "LbTimeLeft"
        Me.LbTimeLeft.Size = New System.Drawing.Size(182, 44)
        Me.LbTimeLeft.TabIndex = 7
        Me.LbTimeLeft.Text = "00:00:00"
        '
        'LbTimeLeftLabel
        '
        Me.LbTimeLeftLabel.AutoSize = True
        Me.LbTimeLeftLabel.BackColor = System.Drawing.Color.Transparent
        Me.LbTimeLeftLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.07143!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbTimeLeftLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.LbTimeLeftLabel.Location = New System.Drawing.Point(483, 15)
        Me.LbTimeLeftLabel.Name = "LbTimeLeftLabel"
        Me.LbTimeLeftLabel.Size = New System.Drawing.Size(127, 30)
        Me.LbTimeLeftLabel.TabIndex = 6
        Me.LbTimeLeftLabel.Text = "Time Left:"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.Btn8PM)
        Me.Panel1.Controls.Add(Me.Btn6PM)
        Me.Panel1.Controls.Add(Me.Btn1PM)
        Me.Panel1.Controls.Add(Me.LbCurrentDate)
        Me.Panel1.Controls.Add(Me.LbCurrentDraw)
        Me.Panel1.Location = New System.Drawing.Point(0, 70)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(800, 70)
        Me.Panel1.TabIndex = 10
        '
        'Btn8PM
        '
        Me.Btn8PM.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Btn8PM.FlatAppearance.BorderSize = 0
        Me.Btn8PM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn8PM.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Btn8PM.ForeColor = System.Drawing.Color.White
        Me.Btn8PM.Location = New System.Drawing.Point(230, 8)
        Me.Btn8PM.Name = "Btn8PM"
        Me.Btn8PM.Size = New System.Drawing.Size(100, 40)
        Me.Btn8PM.TabIndex = 2
        Me.Btn8PM.Text = "8 PM"
        Me.Btn8PM.UseVisualStyleBackColor = False
        '
        'Btn6PM
        '
        Me.Btn6PM.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Btn6PM.FlatAppearance.BorderSize = 0
        Me.Btn6PM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn6PM.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Btn6PM.ForeColor = System.Drawing.Color.White
        Me.Btn6PM.Location = New System.Drawing.Point(120, 8)
        Me.Btn6PM.Name = "Btn6PM"
        Me.Btn6PM.Size = New System.Drawing.Size(100, 40)
        Me.Btn6PM.TabIndex = 1
        Me.Btn6PM.Text = "6 PM"
        Me.Btn6PM.UseVisualStyleBackColor = False
        '
        'Btn1PM
        '
        Me.Btn1PM.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Btn1PM.FlatAppearance.BorderSize = 0
        Me.Btn1PM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn1PM.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Btn1PM.ForeColor = System.Drawing.Color.White
        Me.Btn1PM.Location = New System.Drawing.Point(10, 8)
        Me.Btn1PM.Name = "Btn1PM"
        Me.Btn1PM.Size = New System.Drawing.Size(100, 40)
        Me.Btn1PM.TabIndex = 0
        Me.Btn1PM.Text = "1 PM"
        Me.Btn1PM.UseVisualStyleBackColor = False
        '
        'LbCurrentDate
        '
        Me.LbCurrentDate.AutoSize = True
        Me.LbCurrentDate.BackColor = System.Drawing.Color.Transparent
        Me.LbCurrentDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.92857!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbCurrentDate.ForeColor = System.Drawing.Color.White
        Me.LbCurrentDate.Location = New System.Drawing.Point(350, 18)
        Me.LbCurrentDate.Name = "LbCurrentDate"
        Me.LbCurrentDate.Size = New System.Drawing.Size(93, 20)
        Me.LbCurrentDate.TabIndex = 3
        Me.LbCurrentDate.Text = "2025-01-01"
        '
        'LbCurrentDraw
        '
        Me.LbCurrentDraw.AutoSize = True
        Me.LbCurrentDraw.BackColor = System.Drawing.Color.Transparent
        Me.LbCurrentDraw.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.92857!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbCurrentDraw.ForeColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LbCurrentDraw.Location = New System.Drawing.Point(490, 18)
        Me.LbCurrentDraw.Name = "LbCurrentDraw"
        Me.LbCurrentDraw.Size = New System.Drawing.Size(93, 20)
        Me.LbCurrentDraw.TabIndex = 4
        Me.LbCurrentDraw.Text = "-- Draw --"
        '
        'PnlBettingRow_R1
        '
        Me.PnlBettingRow_R1.BackColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.PnlBettingRow_R1.Controls.Add(Me.LbPrice_R1)
        Me.PnlBettingRow_R1.Controls.Add(Me.CbQty_R1)
        Me.PnlBettingRow_R1.Controls.Add(Me.BtnRandom_R1)
        Me.PnlBettingRow_R1.Controls.Add(Me.TbDigits_R1)
        Me.PnlBettingRow_R1.Controls.Add(Me.PnlRowNum_R1)
        Me.PnlBettingRow_R1.Location = New System.Drawing.Point(10, 143)
        Me.PnlBettingRow_R1.Name = "PnlBettingRow_R1"
        Me.PnlBettingRow_R1.Size = New System.Drawing.Size(700, 120)
        Me.PnlBettingRow_R1.TabIndex = 20
        '
        'LbPrice_R1
        '
        Me.LbPrice_R1.BackColor = System.Drawing.Color.Transparent
        Me.LbPrice_R1.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold)
        Me.LbPrice_R1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.LbPrice_R1.Location = New System.Drawing.Point(532, 36)
        Me.LbPrice_R1.Name = "LbPrice_R1"
        Me.LbPrice_R1.Size = New System.Drawing.Size(150, 48)
        Me.LbPrice_R1.TabIndex = 4
        Me.LbPrice_R1.Tag = "1"
        Me.LbPrice_R1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CbQty_R1
        '
        Me.CbQty_R1.BackColor = System.Drawing.Color.FromArgb(CType(CType(18, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(47, Byte), Integer))
        Me.CbQty_R1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbQty_R1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CbQty_R1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold)
        Me.CbQty_R1.ForeColor = System.Drawing.Color.White
        Me.CbQty_R1.Items.AddRange(New Object() {"5", "10", "20", "50"})
        Me.CbQty_R1.Location = New System.Drawing.Point(392, 40)
        Me.CbQty_R1.Name = "CbQty_R1"
        Me.CbQty_R1.Size = New System.Drawing.Size(120, 34)
        Me.CbQty_R1.TabIndex = 3
        Me.CbQty_R1.Tag = "1"
        '
        'BtnRandom_R1
        '
        Me.BtnRandom_R1.BackColor = System.Drawing.Color.Transparent
        Me.BtnRandom_R1.FlatAppearance.BorderSize = 0
        Me.BtnRandom_R1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRandom_R1.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold)
        Me.BtnRandom_R1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BtnRandom_R1.Location = New System.Drawing.Point(334, 36)
        Me.BtnRandom_R1.Name = "BtnRandom_R1"
        Me.BtnRandom_R1.Size = New System.Drawing.Size(48, 48)
        Me.BtnRandom_R1.TabIndex = 2
        Me.BtnRandom_R1.Tag = "1"
        Me.BtnRandom_R1.Text = "⟳"
        Me.BtnRandom_R1.UseVisualStyleBackColor = False
        '
        'TbDigits_R1
        '
        Me.TbDigits_R1.BackColor = System.Drawing.Color.FromArgb(CType(CType(18, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(47, Byte), Integer))
        Me.TbDigits_R1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TbDigits_R1.Font = New System.Drawing.Font("Courier New", 30.0!, System.Drawing.FontStyle.Bold)
        Me.TbDigits_R1.ForeColor = System.Drawing.Color.White
        Me.TbDigits_R1.Location = New System.Drawing.Point(74, 28)
        Me.TbDigits_R1.MaxLength = 5
        Me.TbDigits_R1.Name = "TbDigits_R1"
        Me.TbDigits_R1.Size = New System.Drawing.Size(250, 60)
        Me.TbDigits_R1.TabIndex = 1
        Me.TbDigits_R1.Tag = "1"
        Me.TbDigits_R1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PnlRowNum_R1
        '
        Me.PnlRowNum_R1.BackColor = System.Drawing.Color.Transparent
        Me.PnlRowNum_R1.Location = New System.Drawing.Point(12, 34)
        Me.PnlRowNum_R1.Name = "PnlRowNum_R1"
        Me.PnlRowNum_R1.Size = New System.Drawing.Size(52, 52)
        Me.PnlRowNum_R1.TabIndex = 0
        Me.PnlRowNum_R1.Tag = "1"
        '
        'PnlBettingRow_R2
        '
        Me.PnlBettingRow_R2.BackColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.PnlBettingRow_R2.Controls.Add(Me.LbPrice_R2)
        Me.PnlBettingRow_R2.Controls.Add(Me.CbQty_R2)
        Me.PnlBettingRow_R2.Controls.Add(Me.BtnRandom_R2)
        Me.PnlBettingRow_R2.Controls.Add(Me.TbDigits_R2)
        Me.PnlBettingRow_R2.Controls.Add(Me.PnlRowNum_R2)
        Me.PnlBettingRow_R2.Location = New System.Drawing.Point(10, 273)
        Me.PnlBettingRow_R2.Name = "PnlBettingRow_R2"
        Me.PnlBettingRow_R2.Size = New System.Drawing.Size(700, 120)
        Me.PnlBettingRow_R2.TabIndex = 21
        '
        'LbPrice_R2
        '
        Me.LbPrice_R2.BackColor = System.Drawing.Color.Transparent
        Me.LbPrice_R2.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold)
        Me.LbPrice_R2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.LbPrice_R2.Location = New System.Drawing.Point(532, 36)
        Me.LbPrice_R2.Name = "LbPrice_R2"
        Me.LbPrice_R2.Size = New System.Drawing.Size(150, 48)
        Me.LbPrice_R2.TabIndex = 4
        Me.LbPrice_R2.Tag = "2"
        Me.LbPrice_R2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CbQty_R2
        '
        Me.CbQty_R2.BackColor = System.Drawing.Color.FromArgb(CType(CType(18, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(47, Byte), Integer))
        Me.CbQty_R2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbQty_R2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CbQty_R2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold)
        Me.CbQty_R2.ForeColor = System.Drawing.Color.White
        Me.CbQty_R2.Items.AddRange(New Object() {"5", "10", "20", "50"})
        Me.CbQty_R2.Location = New System.Drawing.Point(392, 40)
        Me.CbQty_R2.Name = "CbQty_R2"
        Me.CbQty_R2.Size = New System.Drawing.Size(120, 34)
        Me.CbQty_R2.TabIndex = 3
        Me.CbQty_R2.Tag = "2"
        '
        'BtnRandom_R2
        '
        Me.BtnRandom_R2.BackColor = System.Drawing.Color.Transparent
        Me.BtnRandom_R2.FlatAppearance.BorderSize = 0
        Me.BtnRandom_R2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRandom_R2.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold)
        Me.BtnRandom_R2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BtnRandom_R2.Location = New System.Drawing.Point(334, 36)
        Me.BtnRandom_R2.Name = "BtnRandom_R2"
        Me.BtnRandom_R2.Size = New System.Drawing.Size(48, 48)
        Me.BtnRandom_R2.TabIndex = 2
        Me.BtnRandom_R2.Tag = "2"
        Me.BtnRandom_R2.Text = "⟳"
        Me.BtnRandom_R2.UseVisualStyleBackColor = False
        '
        'TbDigits_R2
        '
        Me.TbDigits_R2.BackColor = System.Drawing.Color.FromArgb(CType(CType(18, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(47, Byte), Integer))
        Me.TbDigits_R2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TbDigits_R2.Font = New System.Drawing.Font("Courier New", 30.0!, System.Drawing.FontStyle.Bold)
        Me.TbDigits_R2.ForeColor = System.Drawing.Color.White
        Me.TbDigits_R2.Location = New System.Drawing.Point(74, 28)
        Me.TbDigits_R2.MaxLength = 5
        Me.TbDigits_R2.Name = "TbDigits_R2"
        Me.TbDigits_R2.Size = New System.Drawing.Size(250, 60)
        Me.TbDigits_R2.TabIndex = 1
        Me.TbDigits_R2.Tag = "2"
        Me.TbDigits_R2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PnlRowNum_R2
        '
        Me.PnlRowNum_R2.BackColor = System.Drawing.Color.Transparent
        Me.PnlRowNum_R2.Location = New System.Drawing.Point(12, 34)
        Me.PnlRowNum_R2.Name = "PnlRowNum_R2"
        Me.PnlRowNum_R2.Size = New System.Drawing.Size(52, 52)
        Me.PnlRowNum_R2.TabIndex = 0
        Me.PnlRowNum_R2.Tag = "2"
        '
        'PnlBettingRow_R3
        '
        Me.PnlBettingRow_R3.BackColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.PnlBettingRow_R3.Controls.Add(Me.LbPrice_R3)
        Me.PnlBettingRow_R3.Controls.Add(Me.CbQty_R3)
        Me.PnlBettingRow_R3.Controls.Add(Me.BtnRandom_R3)
        Me.PnlBettingRow_R3.Controls.Add(Me.TbDigits_R3)
        Me.PnlBettingRow_R3.Controls.Add(Me.PnlRowNum_R3)
        Me.PnlBettingRow_R3.Location = New System.Drawing.Point(10, 403)
        Me.PnlBettingRow_R3.Name = "PnlBettingRow_R3"
        Me.PnlBettingRow_R3.Size = New System.Drawing.Size(700, 120)
        Me.PnlBettingRow_R3.TabIndex = 22
        '
        'LbPrice_R3
        '
        Me.LbPrice_R3.BackColor = System.Drawing.Color.Transparent
        Me.LbPrice_R3.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold)
        Me.LbPrice_R3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.LbPrice_R3.Location = New System.Drawing.Point(532, 36)
        Me.LbPrice_R3.Name = "LbPrice_R3"
        Me.LbPrice_R3.Size = New System.Drawing.Size(150, 48)
        Me.LbPrice_R3.TabIndex = 4
        Me.LbPrice_R3.Tag = "3"
        Me.LbPrice_R3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CbQty_R3
        '
        Me.CbQty_R3.BackColor = System.Drawing.Color.FromArgb(CType(CType(18, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(47, Byte), Integer))
        Me.CbQty_R3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbQty_R3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CbQty_R3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold)
        Me.CbQty_R3.ForeColor = System.Drawing.Color.White
        Me.CbQty_R3.Items.AddRange(New Object() {"5", "10", "20", "50"})
        Me.CbQty_R3.Location = New System.Drawing.Point(392, 40)
        Me.CbQty_R3.Name = "CbQty_R3"
        Me.CbQty_R3.Size = New System.Drawing.Size(120, 34)
        Me.CbQty_R3.TabIndex = 3
        Me.CbQty_R3.Tag = "3"
        '
        'BtnRandom_R3
        '
        Me.BtnRandom_R3.BackColor = System.Drawing.Color.Transparent
        Me.BtnRandom_R3.FlatAppearance.BorderSize = 0
        Me.BtnRandom_R3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRandom_R3.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold)
        Me.BtnRandom_R3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BtnRandom_R3.Location = New System.Drawing.Point(334, 36)
        Me.BtnRandom_R3.Name = "BtnRandom_R3"
        Me.BtnRandom_R3.Size = New System.Drawing.Size(48, 48)
        Me.BtnRandom_R3.TabIndex = 2
        Me.BtnRandom_R3.Tag = "3"
        Me.BtnRandom_R3.Text = "⟳"
        Me.BtnRandom_R3.UseVisualStyleBackColor = False
        '
        'TbDigits_R3
        '
        Me.TbDigits_R3.BackColor = System.Drawing.Color.FromArgb(CType(CType(18, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(47, Byte), Integer))
        Me.TbDigits_R3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TbDigits_R3.Font = New System.Drawing.Font("Courier New", 30.0!, System.Drawing.FontStyle.Bold)
        Me.TbDigits_R3.ForeColor = System.Drawing.Color.White
        Me.TbDigits_R3.Location = New System.Drawing.Point(74, 28)
        Me.TbDigits_R3.MaxLength = 5
        Me.TbDigits_R3.Name = "TbDigits_R3"
        Me.TbDigits_R3.Size = New System.Drawing.Size(250, 60)
        Me.TbDigits_R3.TabIndex = 1
        Me.TbDigits_R3.Tag = "3"
        Me.TbDigits_R3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PnlRowNum_R3
        '
        Me.PnlRowNum_R3.BackColor = System.Drawing.Color.Transparent
        Me.PnlRowNum_R3.Location = New System.Drawing.Point(12, 34)
        Me.PnlRowNum_R3.Name = "PnlRowNum_R3"
        Me.PnlRowNum_R3.Size = New System.Drawing.Size(52, 52)
        Me.PnlRowNum_R3.TabIndex = 0
        Me.PnlRowNum_R3.Tag = "3"
        '
        'PnlBettingRow_R4
        '
        Me.PnlBettingRow_R4.BackColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.PnlBettingRow_R4.Controls.Add(Me.LbPrice_R4)
        Me.PnlBettingRow_R4.Controls.Add(Me.CbQty_R4)
        Me.PnlBettingRow_R4.Controls.Add(Me.BtnRandom_R4)
        Me.PnlBettingRow_R4.Controls.Add(Me.TbDigits_R4)
        Me.PnlBettingRow_R4.Controls.Add(Me.PnlRowNum_R4)
        Me.PnlBettingRow_R4.Location = New System.Drawing.Point(10, 533)
        Me.PnlBettingRow_R4.Name = "PnlBettingRow_R4"
        Me.PnlBettingRow_R4.Size = New System.Drawing.Size(700, 120)
        Me.PnlBettingRow_R4.TabIndex = 23
        '
        'LbPrice_R4
        '
        Me.LbPrice_R4.BackColor = System.Drawing.Color.Transparent
        Me.LbPrice_R4.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold)
        Me.LbPrice_R4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.LbPrice_R4.Location = New System.Drawing.Point(532, 36)
        Me.LbPrice_R4.Name = "LbPrice_R4"
        Me.LbPrice_R4.Size = New System.Drawing.Size(150, 48)
        Me.LbPrice_R4.TabIndex = 4
        Me.LbPrice_R4.Tag = "4"
        Me.LbPrice_R4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CbQty_R4
        '
        Me.CbQty_R4.BackColor = System.Drawing.Color.FromArgb(CType(CType(18, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(47, Byte), Integer))
        Me.CbQty_R4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbQty_R4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CbQty_R4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold)
        Me.CbQty_R4.ForeColor = System.Drawing.Color.White
        Me.CbQty_R4.Items.AddRange(New Object() {"5", "10", "20", "50"})
        Me.CbQty_R4.Location = New System.Drawing.Point(392, 40)
        Me.CbQty_R4.Name = "CbQty_R4"
        Me.CbQty_R4.Size = New System.Drawing.Size(120, 34)
        Me.CbQty_R4.TabIndex = 3
        Me.CbQty_R4.Tag = "4"
        '
        'BtnRandom_R4
        '
        Me.BtnRandom_R4.BackColor = System.Drawing.Color.Transparent
        Me.BtnRandom_R4.FlatAppearance.BorderSize = 0
        Me.BtnRandom_R4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRandom_R4.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold)
        Me.BtnRandom_R4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BtnRandom_R4.Location = New System.Drawing.Point(334, 36)
        Me.BtnRandom_R4.Name = "BtnRandom_R4"
        Me.BtnRandom_R4.Size = New System.Drawing.Size(48, 48)
        Me.BtnRandom_R4.TabIndex = 2
        Me.BtnRandom_R4.Tag = "4"
        Me.BtnRandom_R4.Text = "⟳"
        Me.BtnRandom_R4.UseVisualStyleBackColor = False
        '
        'TbDigits_R4
        '
        Me.TbDigits_R4.BackColor = System.Drawing.Color.FromArgb(CType(CType(18, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(47, Byte), Integer))
        Me.TbDigits_R4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TbDigits_R4.Font = New System.Drawing.Font("Courier New", 30.0!, System.Drawing.FontStyle.Bold)
        Me.TbDigits_R4.ForeColor = System.Drawing.Color.White
        Me.TbDigits_R4.Location = New System.Drawing.Point(74, 28)
        Me.TbDigits_R4.MaxLength = 5
        Me.TbDigits_R4.Name = "TbDigits_R4"
        Me.TbDigits_R4.Size = New System.Drawing.Size(250, 60)
        Me.TbDigits_R4.TabIndex = 1
        Me.TbDigits_R4.Tag = "4"
        Me.TbDigits_R4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PnlRowNum_R4
        '
        Me.PnlRowNum_R4.BackColor = System.Drawing.Color.Transparent
        Me.PnlRowNum_R4.Location = New System.Drawing.Point(12, 34)
        Me.PnlRowNum_R4.Name = "PnlRowNum_R4"
        Me.PnlRowNum_R4.Size = New System.Drawing.Size(52, 52)
        Me.PnlRowNum_R4.TabIndex = 0
        Me.PnlRowNum_R4.Tag = "4"
        '
        'BtnBuy
        '
        Me.BtnBuy.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.BtnBuy.FlatAppearance.BorderSize = 0
        Me.BtnBuy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnBuy.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold)
        Me.BtnBuy.ForeColor = System.Drawing.Color.White
        Me.BtnBuy.Location = New System.Drawing.Point(10, 655)
        Me.BtnBuy.Name = "BtnBuy"
        Me.BtnBuy.Size = New System.Drawing.Size(160, 50)
        Me.BtnBuy.TabIndex = 30
        Me.BtnBuy.Text = "BUY (F12)"
        Me.BtnBuy.UseVisualStyleBackColor = False
        '
        'BtnClear
        '
        Me.BtnClear.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.BtnClear.FlatAppearance.BorderSize = 0
        Me.BtnClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.BtnClear.ForeColor = System.Drawing.Color.White
        Me.BtnClear.Location = New System.Drawing.Point(180, 655)
        Me.BtnClear.Name = "BtnClear"
        Me.BtnClear.Size = New System.Drawing.Size(110, 50)
        Me.BtnClear.TabIndex = 31
        Me.BtnClear.Text = "Clear"
        Me.BtnClear.UseVisualStyleBackColor = False
        '
        'BtnExit
        '
        Me.BtnExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.BtnExit.FlatAppearance.BorderSize = 0
        Me.BtnExit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.BtnExit.ForeColor = System.Drawing.Color.White
        Me.BtnExit.Location = New System.Drawing.Point(300, 655)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(100, 50)
        Me.BtnExit.TabIndex = 32
        Me.BtnExit.Text = "Exit"
        Me.BtnExit.UseVisualStyleBackColor = False
        '
        'LbTotal
        '
        Me.LbTotal.AutoSize = True
        Me.LbTotal.BackColor = System.Drawing.Color.Transparent
        Me.LbTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold)
        Me.LbTotal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.LbTotal.Location = New System.Drawing.Point(475, 662)
        Me.LbTotal.Name = "LbTotal"
        Me.LbTotal.Size = New System.Drawing.Size(43, 29)
        Me.LbTotal.TabIndex = 34
        Me.LbTotal.Text = "₹0"
        '
        'LbTotalLabel
        '
        Me.LbTotalLabel.AutoSize = True
        Me.LbTotalLabel.BackColor = System.Drawing.Color.Transparent
        Me.LbTotalLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.LbTotalLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.LbTotalLabel.Location = New System.Drawing.Point(415, 668)
        Me.LbTotalLabel.Name = "LbTotalLabel"
        Me.LbTotalLabel.Size = New System.Drawing.Size(56, 22)
        Me.LbTotalLabel.TabIndex = 33
        Me.LbTotalLabel.Text = "Total:"
        '
        'PnlGamesList
        '
        Me.PnlGamesList.BackColor = System.Drawing.Color.Transparent
        Me.PnlGamesList.Controls.Add(Me.BtnStart_DJL)
        Me.PnlGamesList.Controls.Add(Me.BtnStart_Dice)
        Me.PnlGamesList.Controls.Add(Me.BtnStart_Pick3)
        Me.PnlGamesList.Controls.Add(Me.BtnStart_120Digits)
        Me.PnlGamesList.Controls.Add(Me.BtnStart_120Cards)
        Me.PnlGamesList.Controls.Add(Me.BtnStart_2Digit)
        Me.PnlGamesList.Controls.Add(Me.BtnDebug)
        Me.PnlGamesList.Location = New System.Drawing.Point(0, 705)
        Me.PnlGamesList.Name = "PnlGamesList"
        Me.PnlGamesList.Size = New System.Drawing.Size(1024, 60)
        Me.PnlGamesList.TabIndex = 50
        Me.PnlGamesList.Tag = "Diamonds"
        '
        'BtnStart_DJL
        '
        Me.BtnStart_DJL.FlatAppearance.BorderSize = 0
        Me.BtnStart_DJL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnStart_DJL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.BtnStart_DJL.ForeColor = System.Drawing.Color.White
        Me.BtnStart_DJL.Location = New System.Drawing.Point(121, 31)
        Me.BtnStart_DJL.Name = "BtnStart_DJL"
        Me.BtnStart_DJL.Size = New System.Drawing.Size(103, 22)
        Me.BtnStart_DJL.TabIndex = 5
        Me.BtnStart_DJL.Text = "DJL"
        Me.BtnStart_DJL.UseVisualStyleBackColor = True
        Me.BtnStart_DJL.Visible = False
        '
        'BtnStart_Dice
        '
        Me.BtnStart_Dice.FlatAppearance.BorderSize = 0
        Me.BtnStart_Dice.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnStart_Dice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.BtnStart_Dice.ForeColor = System.Drawing.Color.White
        Me.BtnStart_Dice.Location = New System.Drawing.Point(12, 31)
        Me.BtnStart_Dice.Name = "BtnStart_Dice"
        Me.BtnStart_Dice.Size = New System.Drawing.Size(103, 22)
        Me.BtnStart_Dice.TabIndex = 4
        Me.BtnStart_Dice.Text = "Dice"
        Me.BtnStart_Dice.UseVisualStyleBackColor = True
        Me.BtnStart_Dice.Visible = False
        '
        'BtnStart_Pick3
        '
        Me.BtnStart_Pick3.FlatAppearance.BorderSize = 0
        Me.BtnStart_Pick3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnStart_Pick3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.BtnStart_Pick3.ForeColor = System.Drawing.Color.White
        Me.BtnStart_Pick3.Location = New System.Drawing.Point(339, 3)
        Me.BtnStart_Pick3.Name = "BtnStart_Pick3"
        Me.BtnStart_Pick3.Size = New System.Drawing.Size(103, 24)
        Me.BtnStart_Pick3.TabIndex = 3
        Me.BtnStart_Pick3.Text = "Pick 3"
        Me.BtnStart_Pick3.UseVisualStyleBackColor = True
        Me.BtnStart_Pick3.Visible = False
        '
        'BtnStart_120Digits
        '
        Me.BtnStart_120Digits.FlatAppearance.BorderSize = 0
        Me.BtnStart_120Digits.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnStart_120Digits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.BtnStart_120Digits.ForeColor = System.Drawing.Color.White
        Me.BtnStart_120Digits.Location = New System.Drawing.Point(230, 3)
        Me.BtnStart_120Digits.Name = "BtnStart_120Digits"
        Me.BtnStart_120Digits.Size = New System.Drawing.Size(103, 24)
        Me.BtnStart_120Digits.TabIndex = 2
        Me.BtnStart_120Digits.Text = "120 Digits"
        Me.BtnStart_120Digits.UseVisualStyleBackColor = True
        Me.BtnStart_120Digits.Visible = False
        '
        'BtnStart_120Cards
        '
        Me.BtnStart_120Cards.FlatAppearance.BorderSize = 0
        Me.BtnStart_120Cards.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnStart_120Cards.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.BtnStart_120Cards.ForeColor = System.Drawing.Color.White
        Me.BtnStart_120Cards.Location = New System.Drawing.Point(121, 3)
        Me.BtnStart_120Cards.Name = "BtnStart_120Cards"
        Me.BtnStart_120Cards.Size = New System.Drawing.Size(103, 24)
        Me.BtnStart_120Cards.TabIndex = 1
        Me.BtnStart_120Cards.Text = "120 Cards"
        Me.BtnStart_120Cards.UseVisualStyleBackColor = True
        Me.BtnStart_120Cards.Visible = False
        '
        'BtnStart_2Digit
        '
        Me.BtnStart_2Digit.BackColor = System.Drawing.Color.Gold
        Me.BtnStart_2Digit.FlatAppearance.BorderSize = 0
        Me.BtnStart_2Digit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnStart_2Digit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.BtnStart_2Digit.ForeColor = System.Drawing.Color.Black
        Me.BtnStart_2Digit.Location = New System.Drawing.Point(12, 3)
        Me.BtnStart_2Digit.Name = "BtnStart_2Digit"
        Me.BtnStart_2Digit.Size = New System.Drawing.Size(103, 24)
        Me.BtnStart_2Digit.TabIndex = 0
        Me.BtnStart_2Digit.Text = "2 Digit"
        Me.BtnStart_2Digit.UseVisualStyleBackColor = False
        '
        'BtnDebug
        '
        Me.BtnDebug.FlatAppearance.BorderSize = 0
        Me.BtnDebug.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnDebug.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.BtnDebug.ForeColor = System.Drawing.Color.White
        Me.BtnDebug.Location = New System.Drawing.Point(450, 31)
        Me.BtnDebug.Name = "BtnDebug"
        Me.BtnDebug.Size = New System.Drawing.Size(60, 22)
        Me.BtnDebug.TabIndex = 6
        Me.BtnDebug.Text = "Debug"
        Me.BtnDebug.UseVisualStyleBackColor = True
        '
        'PnlPrizeStructure
        '
        Me.PnlPrizeStructure.BackColor = System.Drawing.Color.FromArgb(CType(CType(28, Byte), Integer), CType(CType(15, Byte), Integer), CType(CType(62, Byte), Integer))
        Me.PnlPrizeStructure.Location = New System.Drawing.Point(718, 140)
        Me.PnlPrizeStructure.Name = "PnlPrizeStructure"
        Me.PnlPrizeStructure.Size = New System.Drawing.Size(296, 565)
        Me.PnlPrizeStructure.TabIndex = 60
        '
        'FrmGame_Dear
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(18, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(47, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.Controls.Add(Me.PnlPrizeStructure)
        Me.Controls.Add(Me.PnlGamesList)
        Me.Controls.Add(Me.LbTotal)
        Me.Controls.Add(Me.LbTotalLabel)
        Me.Controls.Add(Me.BtnExit)
        Me.Controls.Add(Me.BtnClear)
        Me.Controls.Add(Me.BtnBuy)
        Me.Controls.Add(Me.PnlBettingRow_R4)
        Me.Controls.Add(Me.PnlBettingRow_R3)
        Me.Controls.Add(Me.PnlBettingRow_R2)
        Me.Controls.Add(Me.PnlBettingRow_R1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.LbTimeLeft)
        Me.Controls.Add(Me.LbTimeLeftLabel)
        Me.Controls.Add(Me.LbTime)
        Me.Controls.Add(Me.LbBalance)
        Me.Controls.Add(Me.LbBalanceLabel)
        Me.Controls.Add(Me.LbPhone)
        Me.Controls.Add(Me.LbTitle)
        Me.Controls.Add(Me.PbLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmGame_Dear"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dear Lottery"
        CType(Me.PbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PnlBettingRow_R1.ResumeLayout(False)
        Me.PnlBettingRow_R1.PerformLayout()
        Me.PnlBettingRow_R2.ResumeLayout(False)
        Me.PnlBettingRow_R2.PerformLayout()
        Me.PnlBettingRow_R3.ResumeLayout(False)
        Me.PnlBettingRow_R3.PerformLayout()
        Me.PnlBettingRow_R4.ResumeLayout(False)
        Me.PnlBettingRow_R4.PerformLayout()
        Me.PnlGamesList.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TimerTimeLeft As System.Windows.Forms.Timer
    Friend WithEvents PbLogo As System.Windows.Forms.PictureBox
    Friend WithEvents LbTitle As System.Windows.Forms.Label
    Friend WithEvents LbPhone As System.Windows.Forms.Label
    Friend WithEvents LbBalance As System.Windows.Forms.Label
    Friend WithEvents LbBalanceLabel As System.Windows.Forms.Label
    Friend WithEvents LbTime As System.Windows.Forms.Label
    Friend WithEvents LbTimeLeft As System.Windows.Forms.Label
    Friend WithEvents LbTimeLeftLabel As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Btn1PM As System.Windows.Forms.Button
    Friend WithEvents Btn6PM As System.Windows.Forms.Button
    Friend WithEvents Btn8PM As System.Windows.Forms.Button
    Friend WithEvents LbCurrentDate As System.Windows.Forms.Label
    Friend WithEvents LbCurrentDraw As System.Windows.Forms.Label
    Friend WithEvents PnlBettingRow_R1 As System.Windows.Forms.Panel
    Friend WithEvents PnlRowNum_R1 As System.Windows.Forms.Panel
    Friend WithEvents TbDigits_R1 As System.Windows.Forms.TextBox
    Friend WithEvents BtnRandom_R1 As System.Windows.Forms.Button
    Friend WithEvents CbQty_R1 As System.Windows.Forms.ComboBox
    Friend WithEvents LbPrice_R1 As System.Windows.Forms.Label
    Friend WithEvents PnlBettingRow_R2 As System.Windows.Forms.Panel
    Friend WithEvents PnlRowNum_R2 As System.Windows.Forms.Panel
    Friend WithEvents TbDigits_R2 As System.Windows.Forms.TextBox
    Friend WithEvents BtnRandom_R2 As System.Windows.Forms.Button
    Friend WithEvents CbQty_R2 As System.Windows.Forms.ComboBox
    Friend WithEvents LbPrice_R2 As System.Windows.Forms.Label
    Friend WithEvents PnlBettingRow_R3 As System.Windows.Forms.Panel
    Friend WithEvents PnlRowNum_R3 As System.Windows.Forms.Panel
    Friend WithEvents TbDigits_R3 As System.Windows.Forms.TextBox
    Friend WithEvents BtnRandom_R3 As System.Windows.Forms.Button
    Friend WithEvents CbQty_R3 As System.Windows.Forms.ComboBox
    Friend WithEvents LbPrice_R3 As System.Windows.Forms.Label
    Friend WithEvents PnlBettingRow_R4 As System.Windows.Forms.Panel
    Friend WithEvents PnlRowNum_R4 As System.Windows.Forms.Panel
    Friend WithEvents TbDigits_R4 As System.Windows.Forms.TextBox
    Friend WithEvents BtnRandom_R4 As System.Windows.Forms.Button
    Friend WithEvents CbQty_R4 As System.Windows.Forms.ComboBox
    Friend WithEvents LbPrice_R4 As System.Windows.Forms.Label
    Friend WithEvents BtnBuy As System.Windows.Forms.Button
    Friend WithEvents BtnClear As System.Windows.Forms.Button
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents LbTotal As System.Windows.Forms.Label
    Friend WithEvents LbTotalLabel As System.Windows.Forms.Label
    Friend WithEvents PnlGamesList As System.Windows.Forms.Panel
    Friend WithEvents BtnStart_2Digit As System.Windows.Forms.Button
    Friend WithEvents BtnStart_120Cards As System.Windows.Forms.Button
    Friend WithEvents BtnStart_120Digits As System.Windows.Forms.Button
    Friend WithEvents BtnStart_Pick3 As System.Windows.Forms.Button
    Friend WithEvents BtnStart_Dice As System.Windows.Forms.Button
    Friend WithEvents BtnStart_DJL As System.Windows.Forms.Button
    Friend WithEvents BtnDebug As System.Windows.Forms.Button
    Friend WithEvents PnlPrizeStructure As System.Windows.Forms.Panel
End Class
