Partial Class FrmGame_Pick3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates Ctl as the field of the same name (through its WithEvents property, so its Handles
    ''' clauses are wired) and puts it in Parent.
    ''' </summary>
    Private Function AddControl(ByVal Ctl As Control, ByVal Parent As Control) As Control
        Me.GetType().GetProperty(Ctl.Name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).SetValue(Me, Ctl)
        Parent.Controls.Add(Ctl)
        Return Ctl
    End Function

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Big As New Font("Microsoft Sans Serif", 20.0!, FontStyle.Bold)
        Dim Bold As New Font("Microsoft Sans Serif", 10.0!, FontStyle.Bold)
        Me.SuspendLayout()
        Me.ImgLst1 = New ImageList(Me.components)
        Me.ImgLst2 = New ImageList(Me.components)
        Me.Timer1 = New Timer(Me.components) With {.Interval = 60000}

        ' Top: logo, agent, balance/phone, clock, draw time and countdown.
        Me.PbLogo = New PictureBox With {.Name = "PbLogo", .Location = New Point(8, 6), .Size = New Size(110, 60), .SizeMode = PictureBoxSizeMode.Zoom, .TabStop = False}
        Me.Label1 = New Label With {.Name = "Label1", .Text = "Pick 3", .Font = Big, .ForeColor = Color.DarkRed, .Location = New Point(125, 8), .Size = New Size(120, 36)}
        Me.LbAgentIdLabel = New Label With {.Name = "LbAgentIdLabel", .Text = "Agent :", .Font = Bold, .Location = New Point(250, 8), .Size = New Size(60, 20)}
        Me.LbAgentId = New Label With {.Name = "LbAgentId", .Font = Bold, .Location = New Point(310, 8), .Size = New Size(80, 20)}
        Me.LbAgentName = New Label With {.Name = "LbAgentName", .Font = Bold, .Location = New Point(390, 8), .Size = New Size(170, 20)}
        Me.LbPhone = New Label With {.Name = "LbPhone", .Font = Bold, .ForeColor = Color.Blue, .Cursor = Cursors.Hand, .Location = New Point(250, 28), .Size = New Size(150, 22)}
        Me.LbTime = New Label With {.Name = "LbTime", .Font = Bold, .Location = New Point(410, 28), .Size = New Size(150, 22)}
        Me.LbDrawTimeLabel = New Label With {.Name = "LbDrawTimeLabel", .Text = "Draw Time", .Font = Bold, .Location = New Point(570, 8), .Size = New Size(90, 20)}
        Me.CbDrawTime = New ComboBox With {.Name = "CbDrawTime", .Font = Bold, .Enabled = False, .Location = New Point(660, 5), .Size = New Size(120, 24)}
        Me.LbTimeLeftLabel = New Label With {.Name = "LbTimeLeftLabel", .Text = "Time Left", .Font = Bold, .Location = New Point(570, 38), .Size = New Size(90, 20)}
        Me.LbTimeLeft = New Label With {.Name = "LbTimeLeft", .Font = Big, .ForeColor = Color.Red, .Location = New Point(660, 30), .Size = New Size(150, 34)}
        Me.Lbresulttm = New Label With {.Name = "Lbresulttm", .Font = Bold, .ForeColor = Color.DarkGreen, .Location = New Point(250, 50), .Size = New Size(310, 20)}
        Me.lbNoAnimation = New Label With {.Name = "lbNoAnimation", .Text = "No Animation", .Location = New Point(820, 8), .Size = New Size(90, 18)}
        Me.CkbNoAnimation = New CheckBox With {.Name = "CkbNoAnimation", .Location = New Point(912, 6), .Size = New Size(20, 20)}

        ' Prices and prize of a unit.
        Me.Panel1 = New Panel With {.Name = "Panel1", .BorderStyle = BorderStyle.FixedSingle, .Location = New Point(8, 72), .Size = New Size(770, 30)}
        Me.LbCurrentDraw = New Label With {.Name = "LbCurrentDraw", .Text = "Pick 3 : ST, BOX, FP, BP", .Font = Bold, .Location = New Point(4, 5), .Size = New Size(260, 20)}
        Me.LbStardigitLabel = New Label With {.Name = "LbStardigitLabel", .Text = "Ticket Rs.", .Font = Bold, .Location = New Point(300, 5), .Size = New Size(90, 20)}
        Me.LbStardigitRs = New Label With {.Name = "LbStardigitRs", .Text = "5", .Font = Bold, .Location = New Point(390, 5), .Size = New Size(60, 20)}
        Me.LbWinLabel = New Label With {.Name = "LbWinLabel", .Text = "Win Rs. (ST)", .Font = Bold, .Location = New Point(480, 5), .Size = New Size(110, 20)}
        Me.LbWinRs = New Label With {.Name = "LbWinRs", .Text = "2500", .Font = Bold, .Location = New Point(590, 5), .Size = New Size(80, 20)}
        Me.Panel1.Controls.AddRange(New Control() {Me.LbCurrentDraw, Me.LbStardigitLabel, Me.LbStardigitRs, Me.LbWinLabel, Me.LbWinRs})

        ' The game: four rows of type, three digit boxes (Tag 0-11), quantity and Lucky Pick.
        Me.PnlGame = New Panel With {.Name = "PnlGame", .Tag = "", .BorderStyle = BorderStyle.FixedSingle, .Location = New Point(8, 110), .Size = New Size(770, 420)}
        Dim QtyNames() As String = {"TbQty012", "TbQty345", "TbQty678", "TbQty91011"}
        Dim TypeNames() As String = {"CbType0002", "CbType0305", "CbType0608", "CbType0911"}
        For Row As Integer = 0 To 3
            Dim Y As Integer = 10 + Row * 95
            Dim Cb As ComboBox = AddControl(New ComboBox With {.Name = TypeNames(Row), .DropDownStyle = ComboBoxStyle.DropDownList, .Font = Bold, .Location = New Point(10, Y + 30), .Size = New Size(90, 24)}, PnlGame)
            Cb.Items.AddRange(New Object() {"ST", "BOX", "FP", "BP"})
            For Col As Integer = 0 To 2
                Dim i As Integer = Row * 3 + Col
                AddControl(New Label With {.Name = "Lb" & i, .Text = {"1st", "2nd", "3rd"}(Col), .TextAlign = ContentAlignment.MiddleCenter, .Location = New Point(120 + Col * 90, Y), .Size = New Size(70, 18)}, PnlGame)
                AddControl(New TextBox With {.Name = "Tb" & Format(i, "00"), .Tag = i.ToString, .MaxLength = 1, .Font = Big, .TextAlign = HorizontalAlignment.Center, .Location = New Point(120 + Col * 90, Y + 20), .Size = New Size(70, 38)}, PnlGame)
            Next
            AddControl(New TextBox With {.Name = QtyNames(Row), .Tag = (Row * 3) & "," & (Row * 3 + 2) & "," & (Row + 1), .MaxLength = 3, .Font = Big, .TextAlign = HorizontalAlignment.Center, .Location = New Point(420, Y + 20), .Size = New Size(90, 38)}, PnlGame)
            AddControl(New Button With {.Name = "BtnLP" & (Row + 1), .Text = "Lucky Pick", .Font = Bold, .Location = New Point(530, Y + 20), .Size = New Size(110, 38)}, PnlGame)
        Next
        Me.TbQtyAll = New TextBox With {.Name = "TbQtyAll", .Tag = "9,11,4", .MaxLength = 3, .Font = Bold, .TextAlign = HorizontalAlignment.Center, .Location = New Point(420, 386), .Size = New Size(90, 26)}
        Me.BtnLPAll = New Button With {.Name = "BtnLPAll", .Text = "Lucky Pick All", .Font = Bold, .Location = New Point(530, 385), .Size = New Size(130, 30)}
        Me.PnlGame.Controls.AddRange(New Control() {Me.TbQtyAll, Me.BtnLPAll})

        ' Total: unit price x tickets = amount.
        Me.Lb200 = New Label With {.Name = "Lb200", .Text = "5", .Font = Big, .TextAlign = ContentAlignment.MiddleRight, .Location = New Point(300, 538), .Size = New Size(60, 36)}
        Me.LbX = New Label With {.Name = "LbX", .Text = "x", .Font = Big, .Location = New Point(362, 538), .Size = New Size(30, 36)}
        Me.LbTicket = New Label With {.Name = "LbTicket", .Font = Big, .Location = New Point(392, 538), .Size = New Size(80, 36)}
        Me.LbEqual = New Label With {.Name = "LbEqual", .Text = "=", .Font = Big, .Location = New Point(474, 538), .Size = New Size(30, 36)}
        Me.TbTsnResult = New TextBox With {.Name = "TbTsnResult", .ReadOnly = True, .TabStop = False, .Font = Big, .Location = New Point(506, 538), .Size = New Size(130, 38)}

        ' Buttons.
        Me.BtnPrint = New Button With {.Name = "BtnPrint", .Text = "Print (F12)", .Font = Bold, .Location = New Point(8, 590), .Size = New Size(120, 40)}
        Me.BtnClear = New Button With {.Name = "BtnClear", .Text = "Clear (C)", .Font = Bold, .Location = New Point(133, 590), .Size = New Size(100, 40)}
        Me.BtnBetDetails = New Button With {.Name = "BtnBetDetails", .Text = "Bet Details (B)", .Font = Bold, .Location = New Point(238, 590), .Size = New Size(130, 40)}
        Me.BtnResult = New Button With {.Name = "BtnResult", .Text = "Result", .Font = Bold, .Location = New Point(373, 590), .Size = New Size(90, 40)}
        Me.BtnReport = New Button With {.Name = "BtnReport", .Text = "Report (R)", .Font = Bold, .Location = New Point(468, 590), .Size = New Size(100, 40)}
        Me.BtnUpdateResult = New Button With {.Name = "BtnUpdateResult", .Text = "Update Result", .Font = Bold, .Location = New Point(573, 590), .Size = New Size(125, 40)}
        Me.BtnAnyDesk = New Button With {.Name = "BtnAnyDesk", .Text = "AnyDesk", .Font = Bold, .Location = New Point(573, 640), .Size = New Size(125, 40)}
        Me.BtnExit = New Button With {.Name = "BtnExit", .Text = "Exit (X)", .Font = Bold, .Location = New Point(703, 590), .Size = New Size(75, 40)}

        ' The games list.
        Me.PnlGamesList = New Panel With {.Name = "PnlGamesList", .Location = New Point(8, 640), .Size = New Size(560, 60)}
        Me.BtnStart_2Digit = New Button With {.Name = "BtnStart_2Digit", .Text = "2 Digit", .Location = New Point(3, 3), .Size = New Size(103, 24), .Visible = False}
        Me.BtnStart_120Cards = New Button With {.Name = "BtnStart_120Cards", .Text = "120 Cards", .Location = New Point(112, 3), .Size = New Size(103, 24), .Visible = False}
        Me.BtnStart_120Digits = New Button With {.Name = "BtnStart_120Digits", .Text = "120 Digits", .Location = New Point(221, 3), .Size = New Size(103, 24), .Visible = False}
        Me.BtnStart_Pick3 = New Button With {.Name = "BtnStart_Pick3", .Text = "Pick 3", .Location = New Point(330, 3), .Size = New Size(103, 24), .Visible = False}
        Me.BtnStart_Dice = New Button With {.Name = "BtnStart_Dice", .Text = "Dice", .Location = New Point(3, 32), .Size = New Size(103, 24), .Visible = False}
        Me.BtnStart_Dear = New Button With {.Name = "BtnStart_Dear", .Text = "Dear", .Location = New Point(112, 32), .Size = New Size(103, 24), .Visible = False}
        Me.BtnDebug = New Button With {.Name = "BtnDebug", .Text = "Debug", .Location = New Point(439, 3), .Size = New Size(103, 24)}
        Me.BtnLogoDownload = New Button With {.Name = "BtnLogoDownload", .Text = "Logo", .Location = New Point(439, 32), .Size = New Size(103, 24), .Visible = False}
        Me.PnlGamesList.Controls.AddRange(New Control() {Me.BtnStart_2Digit, Me.BtnStart_120Cards, Me.BtnStart_120Digits, Me.BtnStart_Pick3, Me.BtnStart_Dice, Me.BtnStart_Dear, Me.BtnDebug, Me.BtnLogoDownload})

        ' Today's results: 180 rows of time, number and bonus in a scrolling container.
        Me.PnlResultPanelContainer = New Panel With {.Name = "PnlResultPanelContainer", .AutoScroll = True, .BorderStyle = BorderStyle.FixedSingle, .Location = New Point(788, 70), .Size = New Size(228, 630)}
        Me.PnlResultPanel = New Panel With {.Name = "PnlResultPanel", .Location = New Point(0, 0), .Size = New Size(205, 180 * 30)}
        For i As Integer = 1 To 180
            AddControl(New Label With {.Name = "LbResultTime" & i, .Font = Bold, .TextAlign = ContentAlignment.MiddleLeft, .Location = New Point(2, (i - 1) * 30 + 3), .Size = New Size(78, 24)}, PnlResultPanel)
            AddControl(New TextBox With {.Name = "TbResult" & i, .ReadOnly = True, .TabStop = False, .Font = New Font("Microsoft Sans Serif", 12.0!, FontStyle.Bold), .TextAlign = HorizontalAlignment.Center, .Location = New Point(82, (i - 1) * 30 + 2), .Size = New Size(60, 26)}, PnlResultPanel)
            AddControl(New Label With {.Name = "LbBonus" & i, .Image = My.Resources.game_bonus, .Font = Bold, .TextAlign = ContentAlignment.MiddleCenter, .Visible = False, .Location = New Point(148, (i - 1) * 30 + 2), .Size = New Size(40, 26)}, PnlResultPanel)
        Next
        Me.PnlResultPanelContainer.Controls.Add(Me.PnlResultPanel)

        ' Claim by barcode.
        Me.PnlTSN = New Panel With {.Name = "PnlTSN", .Location = New Point(788, 706), .Size = New Size(228, 40)}
        Me.LbTSNLabel = New Label With {.Name = "LbTSNLabel", .Text = "TSN", .Font = Bold, .Location = New Point(3, 10), .Size = New Size(40, 20)}
        Me.TbTSN = New TextBox With {.Name = "TbTSN", .MaxLength = 20, .Font = Bold, .Location = New Point(45, 7), .Size = New Size(178, 24)}
        Me.PnlTSN.Controls.AddRange(New Control() {Me.LbTSNLabel, Me.TbTSN})

        Me.Controls.AddRange(New Control() {Me.PbLogo, Me.Label1, Me.LbAgentIdLabel, Me.LbAgentId, Me.LbAgentName, Me.LbPhone, Me.LbTime,
            Me.LbDrawTimeLabel, Me.CbDrawTime, Me.LbTimeLeftLabel, Me.LbTimeLeft, Me.Lbresulttm, Me.lbNoAnimation, Me.CkbNoAnimation,
            Me.Panel1, Me.PnlGame, Me.Lb200, Me.LbX, Me.LbTicket, Me.LbEqual, Me.TbTsnResult, Me.BtnPrint, Me.BtnClear,
            Me.BtnBetDetails, Me.BtnResult, Me.BtnReport, Me.BtnUpdateResult, Me.BtnAnyDesk, Me.BtnExit, Me.PnlGamesList,
            Me.PnlResultPanelContainer, Me.PnlTSN})

        Me.AutoScaleMode = AutoScaleMode.None
        Me.BackColor = Color.White
        Me.ClientSize = New Size(1024, 768)
        Me.KeyPreview = True
        Me.Name = "FrmGame_Pick3"
        Me.StartPosition = FormStartPosition.Manual
        Me.Location = New Point(0, 0)
        Me.Text = "Pick 3"
        Me.ResumeLayout(False)
    End Sub
End Class
