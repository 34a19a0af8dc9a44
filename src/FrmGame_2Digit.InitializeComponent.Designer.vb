Partial Public Class FrmGame_2Digit

    ''' <summary>
    ''' Lays the screen out for 1024 x 768: the top bar, the 10 x 10 grid with a row box on the left
    ''' and a column box on the right of each row, the ticket and TSN strip, the buttons, the games
    ''' list and the results panel. The grid and the 180 result slots are made in loops.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Bold As New Font("Arial", 11.0!, FontStyle.Bold)
        Dim Small As New Font("Arial", 7.0!, FontStyle.Bold)
        Dim Large As New Font("Arial", 16.0!, FontStyle.Bold)
        Me.SuspendLayout()

        'Top bar
        Me.PbLogo = New PictureBox With {.Name = "PbLogo", .Location = New Point(6, 4), .Size = New Size(56, 52), .SizeMode = PictureBoxSizeMode.Zoom}
        Me.LbAgentIdLabel = New Label With {.Name = "LbAgentIdLabel", .Text = "ID :", .Font = Bold, .Location = New Point(68, 8), .Size = New Size(40, 20)}
        Me.LbAgentId = New Label With {.Name = "LbAgentId", .Font = Bold, .Location = New Point(108, 8), .Size = New Size(160, 20)}
        Me.LbAgentName = New Label With {.Name = "LbAgentName", .Font = Bold, .Location = New Point(68, 32), .Size = New Size(200, 20)}
        Me.LbTimeLeftLabel = New Label With {.Name = "LbTimeLeftLabel", .Text = "Time Left", .Location = New Point(280, 4), .Size = New Size(100, 18)}
        Me.LbTimeLeft = New Label With {.Name = "LbTimeLeft", .Font = Large, .ForeColor = Color.Red, .Location = New Point(280, 24), .Size = New Size(110, 30)}
        Me.LbDrawTimeLabel = New Label With {.Name = "LbDrawTimeLabel", .Text = "Draw Time", .Location = New Point(396, 4), .Size = New Size(120, 18)}
        Me.CbDrawTime = New ComboBox With {.Name = "CbDrawTime", .DropDownStyle = ComboBoxStyle.DropDownList, .Font = Bold, .Location = New Point(396, 26), .Size = New Size(120, 24)}
        Me.LbTime = New Label With {.Name = "LbTime", .Font = Large, .Location = New Point(524, 24), .Size = New Size(150, 30)}
        Me.LbPhone = New Label With {.Name = "LbPhone", .Font = Bold, .Cursor = Cursors.Hand, .Location = New Point(680, 6), .Size = New Size(130, 22)}
        Me.lbNoAnimation = New Label With {.Name = "lbNoAnimation", .Text = "No Animation", .Location = New Point(680, 34), .Size = New Size(84, 18)}
        Me.CkbNoAnimation = New CheckBox With {.Name = "CkbNoAnimation", .Location = New Point(766, 32), .Size = New Size(20, 20)}
        Me.BtnAnyDesk = New Button With {.Name = "BtnAnyDesk", .Text = "AnyDesk", .Location = New Point(816, 4), .Size = New Size(72, 24)}
        Me.BtnDebug = New Button With {.Name = "BtnDebug", .Text = "Debug", .Location = New Point(816, 30), .Size = New Size(72, 24)}
        Me.BtnLogoDownload = New Button With {.Name = "BtnLogoDownload", .Text = "Logo", .Location = New Point(892, 4), .Size = New Size(72, 24)}
        Me.BtnExit = New Button With {.Name = "BtnExit", .Text = "X", .Font = Large, .ForeColor = Color.White, .BackColor = Color.Red, .Location = New Point(970, 4), .Size = New Size(48, 44)}
        Me.Controls.AddRange(New Control() {Me.PbLogo, Me.LbAgentIdLabel, Me.LbAgentId, Me.LbAgentName, Me.LbTimeLeftLabel, Me.LbTimeLeft, Me.LbDrawTimeLabel, Me.CbDrawTime, Me.LbTime, Me.LbPhone, Me.lbNoAnimation, Me.CkbNoAnimation, Me.BtnAnyDesk, Me.BtnDebug, Me.BtnLogoDownload, Me.BtnExit})

        'Grid: per row the row box (Tags 9, 1019 ... 9099), the ten cells (Tags 0-99) and the
        'column box TbE (Tags 0-9), all directly on the form where Controls.Find looks.
        For r As Integer = 0 To 9
            Dim Y As Integer = 66 + r * 44
            Dim Span As String = Format(r * 10, "00") & Format(r * 10 + 9, "00")
            AddControl(Me, New Label With {.Text = r & "x", .Font = Large, .Location = New Point(2, Y + 14), .Size = New Size(28, 26)}, "Lb" & r)
            AddControl(Me, New Label With {.Text = Format(r * 10, "00") & "-" & Format(r * 10 + 9, "00"), .Font = Small, .TextAlign = ContentAlignment.MiddleCenter, .Location = New Point(30, Y), .Size = New Size(56, 14)}, "Lb" & Span)
            AddControl(Me, New TextBox With {.Tag = CInt(Span), .Font = Bold, .BackColor = Color.LightYellow, .TextAlign = HorizontalAlignment.Center, .Location = New Point(30, Y + 14), .Size = New Size(56, 24)}, "Tb" & Span)
            For c As Integer = 0 To 9
                Dim N As String = Format(r * 10 + c, "00")
                AddControl(Me, New Label With {.Text = N, .Font = Small, .TextAlign = ContentAlignment.MiddleCenter, .Location = New Point(92 + c * 50, Y), .Size = New Size(46, 14)}, "Lb" & N)
                AddControl(Me, New TextBox With {.Tag = r * 10 + c, .Font = Bold, .BackColor = Color.White, .TextAlign = HorizontalAlignment.Center, .Location = New Point(92 + c * 50, Y + 14), .Size = New Size(46, 24)}, "Tb" & N)
            Next
            AddControl(Me, New Label With {.Text = "*" & r, .Font = Small, .TextAlign = ContentAlignment.MiddleCenter, .Location = New Point(596, Y), .Size = New Size(46, 14)}, "LbE" & r)
            AddControl(Me, New TextBox With {.Tag = r, .Font = Bold, .BackColor = Color.LightCyan, .TextAlign = HorizontalAlignment.Center, .Location = New Point(596, Y + 14), .Size = New Size(46, 24)}, "TbE" & r)
        Next

        'Tickets x unit price = total, and the TSN (claim) box
        Me.PnlTSN = New Panel With {.Name = "PnlTSN", .BorderStyle = BorderStyle.FixedSingle, .Location = New Point(4, 512), .Size = New Size(640, 40)}
        Me.LbTicket = New Label With {.Name = "LbTicket", .Font = Bold, .TextAlign = ContentAlignment.MiddleRight, .Location = New Point(6, 8), .Size = New Size(70, 22)}
        Me.LbX = New Label With {.Name = "LbX", .Text = "X", .Font = Bold, .Location = New Point(80, 8), .Size = New Size(20, 22)}
        Me.Lb200 = New Label With {.Name = "Lb200", .Text = "2", .Font = Bold, .Location = New Point(102, 8), .Size = New Size(40, 22)}
        Me.LbEqual = New Label With {.Name = "LbEqual", .Text = "=", .Font = Bold, .Location = New Point(144, 8), .Size = New Size(20, 22)}
        Me.TbTsnResult = New TextBox With {.Name = "TbTsnResult", .ReadOnly = True, .Font = Bold, .Location = New Point(166, 6), .Size = New Size(100, 24)}
        Me.LbTSNLabel = New Label With {.Name = "LbTSNLabel", .Text = "TSN", .Font = Bold, .Location = New Point(300, 8), .Size = New Size(46, 22)}
        Me.TbTSN = New TextBox With {.Name = "TbTSN", .Font = Bold, .Location = New Point(348, 6), .Size = New Size(200, 24)}
        Me.PnlTSN.Controls.AddRange(New Control() {Me.LbTicket, Me.LbX, Me.Lb200, Me.LbEqual, Me.TbTsnResult, Me.LbTSNLabel, Me.TbTSN})

        'Buttons and Lucky Pick
        Me.BtnPrint = New Button With {.Name = "BtnPrint", .Text = "Print (F12)", .Location = New Point(4, 560), .Size = New Size(100, 36)}
        Me.BtnClear = New Button With {.Name = "BtnClear", .Text = "Clear (C)", .Location = New Point(108, 560), .Size = New Size(100, 36)}
        Me.BtnBetDetails = New Button With {.Name = "BtnBetDetails", .Text = "Bet Details (B)", .Location = New Point(212, 560), .Size = New Size(100, 36)}
        Me.BtnReport = New Button With {.Name = "BtnReport", .Text = "Report (R)", .Location = New Point(316, 560), .Size = New Size(100, 36)}
        Me.BtnResult = New Button With {.Name = "BtnResult", .Text = "Result", .Location = New Point(420, 560), .Size = New Size(100, 36)}
        Me.BtnUpdateResult = New Button With {.Name = "BtnUpdateResult", .Text = "Update Result", .Location = New Point(524, 560), .Size = New Size(120, 36)}
        Me.TbLP = New TextBox With {.Name = "TbLP", .Font = Bold, .Location = New Point(4, 606), .Size = New Size(50, 24)}
        Me.BtnLP = New Button With {.Name = "BtnLP", .Text = "Lucky Pick (L)", .Location = New Point(58, 602), .Size = New Size(110, 32)}
        Me.Controls.AddRange(New Control() {Me.PnlTSN, Me.BtnPrint, Me.BtnClear, Me.BtnBetDetails, Me.BtnReport, Me.BtnResult, Me.BtnUpdateResult, Me.TbLP, Me.BtnLP})

        'Games list
        Me.PnlGamesList = New Panel With {.Name = "PnlGamesList", .Location = New Point(4, 646), .Size = New Size(640, 40)}
        Me.BtnStart_2Digit = New Button With {.Name = "BtnStart_2Digit", .Text = "2 Digit", .Location = New Point(2, 4), .Size = New Size(88, 30)}
        Me.BtnStart_120Cards = New Button With {.Name = "BtnStart_120Cards", .Text = "120 Cards", .Location = New Point(92, 4), .Size = New Size(88, 30)}
        Me.BtnStart_120Digits = New Button With {.Name = "BtnStart_120Digits", .Text = "120 Digits", .Location = New Point(182, 4), .Size = New Size(88, 30)}
        Me.BtnStart_Pick3 = New Button With {.Name = "BtnStart_Pick3", .Text = "Pick 3", .Location = New Point(272, 4), .Size = New Size(88, 30)}
        Me.BtnStart_Dice = New Button With {.Name = "BtnStart_Dice", .Text = "Dice", .Location = New Point(362, 4), .Size = New Size(88, 30)}
        Me.BtnStart_DJL = New Button With {.Name = "BtnStart_DJL", .Text = "DJL", .Location = New Point(452, 4), .Size = New Size(88, 30)}
        Me.BtnStart_Dear = New Button With {.Name = "BtnStart_Dear", .Text = "Dear", .Location = New Point(542, 4), .Size = New Size(88, 30)}
        Me.PnlGamesList.Controls.AddRange(New Control() {Me.BtnStart_2Digit, Me.BtnStart_120Cards, Me.BtnStart_120Digits, Me.BtnStart_Pick3, Me.BtnStart_Dice, Me.BtnStart_DJL, Me.BtnStart_Dear})
        Me.Controls.Add(Me.PnlGamesList)

        'Results panel: 180 slots in rows of five, placed as SetResultValues maps them
        Me.PnlResultPanelContainer = New Panel With {.Name = "PnlResultPanelContainer", .AutoScroll = True, .BorderStyle = BorderStyle.FixedSingle, .Location = New Point(652, 66), .Size = New Size(366, 530)}
        Me.PnlResultPanel = New Panel With {.Name = "PnlResultPanel", .Location = New Point(0, 0), .Size = New Size(340, GetMappedTopValue(180) + 50)}
        Me.PnlResultPanel.SuspendLayout()
        For k As Integer = 1 To 180
            Dim X As Integer = GetMappedValue5Columns(k) - 43, Y As Integer = GetMappedTopValue(k)
            AddControl(PnlResultPanel, New Label With {.Font = Small, .Location = New Point(X, Y - 18), .Size = New Size(64, 16), .Visible = False}, "LbResultTime" & k)
            AddControl(PnlResultPanel, New TextBox With {.Font = Bold, .ReadOnly = True, .BackColor = Color.White, .TextAlign = HorizontalAlignment.Center, .Location = New Point(X, Y), .Size = New Size(40, 24)}, "TbResult" & k)
            AddControl(PnlResultPanel, New Label With {.Image = My.Resources.game_bonus, .Font = Small, .TextAlign = ContentAlignment.MiddleCenter, .Location = New Point(X + 43, Y + 2), .Size = New Size(20, 20), .Visible = False}, "LbBonus" & k)
            AddControl(PnlResultPanel, New Label With {.Font = Small, .Location = New Point(X, Y + 26), .Size = New Size(30, 14), .Visible = False}, "LbThirdResult_" & k)
            AddControl(PnlResultPanel, New Label With {.Font = Small, .Location = New Point(X + 32, Y + 26), .Size = New Size(30, 14), .Visible = False}, "LbFourthResult_" & k)
        Next
        Me.PnlResultPanel.ResumeLayout(False)
        Me.PnlResultPanelContainer.Controls.Add(Me.PnlResultPanel)

        'Win information and the server's message
        Me.Panel1 = New Panel With {.Name = "Panel1", .BorderStyle = BorderStyle.FixedSingle, .Location = New Point(652, 602), .Size = New Size(366, 84)}
        Me.LbCurrentDraw = New Label With {.Name = "LbCurrentDraw", .Text = "2 Digit", .Font = Bold, .Location = New Point(4, 4), .Size = New Size(100, 20)}
        Me.LbWinLabel = New Label With {.Name = "LbWinLabel", .Text = "Win :", .Font = Bold, .Location = New Point(110, 4), .Size = New Size(50, 20)}
        Me.LbWinRs = New Label With {.Name = "LbWinRs", .Font = Bold, .Location = New Point(160, 4), .Size = New Size(110, 20)}
        Me.LbStardigitLabel = New Label With {.Name = "LbStardigitLabel", .Text = "Star Digit :", .Location = New Point(4, 28), .Size = New Size(70, 20)}
        Me.LbStardigitRs = New Label With {.Name = "LbStardigitRs", .Location = New Point(76, 28), .Size = New Size(100, 20)}
        Me.Lbresulttm = New Label With {.Name = "Lbresulttm", .Location = New Point(4, 54), .Size = New Size(356, 20)}
        Me.Panel1.Controls.AddRange(New Control() {Me.LbCurrentDraw, Me.LbWinLabel, Me.LbWinRs, Me.LbStardigitLabel, Me.LbStardigitRs, Me.Lbresulttm})
        Me.Controls.AddRange(New Control() {Me.PnlResultPanelContainer, Me.Panel1})

        'Demo mode's reminder
        Me.Timer1 = New Timer(Me.components) With {.Interval = 60000}

        Me.AutoScaleMode = AutoScaleMode.None
        Me.ClientSize = New Size(1024, 768)
        Me.StartPosition = FormStartPosition.Manual
        Me.Location = New Point(0, 0)
        Me.KeyPreview = True
        Me.Name = "FrmGame_2Digit"
        Me.Text = "2 Digit"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Names Ctl, puts it in Parent and sets it into its WithEvents field of the same name, which
    ''' wires the field's Handles clauses.
    ''' </summary>
    Private Sub AddControl(ByVal Parent As Control, ByVal Ctl As Control, ByVal Name As String)
        Ctl.Name = Name
        Parent.Controls.Add(Ctl)
        GetType(FrmGame_2Digit).GetProperty(Name, System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public).SetValue(Me, Ctl)
    End Sub
End Class
