Partial Class FrmGame_120Digits
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the 1024 x 768 screen: the header, the red and black boards (60 cells each, Tag
    ''' 0-59, with their gold row boxes on the form between them), the day's 150 result slots, the
    ''' bet total, the buttons and the games list. The regular parts are made in loops; each control
    ''' is named as its field and set through the field's property, which wires its Handles clauses.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        Dim Put As Action(Of Control, Control) = Sub(Ctl, Parent)
                                                     Me.GetType().GetProperty(Ctl.Name, Flags).SetValue(Me, Ctl, Nothing)
                                                     Parent.Controls.Add(Ctl)
                                                 End Sub
        Dim CellFont As New Font("Microsoft Sans Serif", 11.0!, FontStyle.Bold)
        Dim BigFont As New Font("Microsoft Sans Serif", 16.0!, FontStyle.Bold)
        Me.SuspendLayout()

        '-- Header
        Me.Panel1 = New Panel With {.Name = "Panel1", .Location = New Point(0, 0), .Size = New Size(1024, 84), .BackColor = Color.Maroon, .ForeColor = Color.White}
        Me.PbLogo = New PictureBox With {.Name = "PbLogo", .Location = New Point(6, 6), .Size = New Size(72, 72), .SizeMode = PictureBoxSizeMode.Zoom}
        Me.LbAgentIdLabel = New Label With {.Name = "LbAgentIdLabel", .Text = "Agent :", .Location = New Point(86, 8), .Size = New Size(60, 22)}
        Me.LbAgentId = New Label With {.Name = "LbAgentId", .Location = New Point(146, 8), .Size = New Size(130, 22)}
        Me.LbAgentName = New Label With {.Name = "LbAgentName", .Location = New Point(86, 32), .Size = New Size(190, 22)}
        Me.LbPhone = New Label With {.Name = "LbPhone", .Location = New Point(86, 56), .Size = New Size(190, 22), .Cursor = Cursors.Hand}
        Me.LbTime = New Label With {.Name = "LbTime", .Location = New Point(290, 6), .Size = New Size(200, 32), .Font = BigFont}
        Me.LbTimeLeftLabel = New Label With {.Name = "LbTimeLeftLabel", .Text = "Time Left :", .Location = New Point(290, 50), .Size = New Size(90, 24)}
        Me.LbTimeLeft = New Label With {.Name = "LbTimeLeft", .Text = "00:00:00", .Location = New Point(380, 44), .Size = New Size(120, 32), .Font = BigFont}
        Me.LbDrawTimeLabel = New Label With {.Name = "LbDrawTimeLabel", .Text = "Dr. Time :", .Location = New Point(510, 12), .Size = New Size(80, 24)}
        Me.CbDrawTime = New ComboBox With {.Name = "CbDrawTime", .Location = New Point(590, 8), .Size = New Size(130, 28), .Enabled = False}
        Me.LbCurrentDraw = New Label With {.Name = "LbCurrentDraw", .Text = "120 DIGIT", .Location = New Point(510, 46), .Size = New Size(210, 30), .Font = BigFont}
        Me.LbWinLabel = New Label With {.Name = "LbWinLabel", .Text = "Win :", .Location = New Point(740, 8), .Size = New Size(60, 22)}
        Me.LbWinRs = New Label With {.Name = "LbWinRs", .Location = New Point(800, 8), .Size = New Size(100, 22)}
        Me.LbStardigitLabel = New Label With {.Name = "LbStardigitLabel", .Text = "Rate :", .Location = New Point(740, 32), .Size = New Size(60, 22)}
        Me.LbStardigitRs = New Label With {.Name = "LbStardigitRs", .Text = "RS. 2", .Location = New Point(800, 32), .Size = New Size(100, 22)}
        Me.Lbresulttm = New Label With {.Name = "Lbresulttm", .Location = New Point(740, 56), .Size = New Size(280, 22)}
        Me.Panel1.Controls.AddRange(New Control() {Me.PbLogo, Me.LbAgentIdLabel, Me.LbAgentId, Me.LbAgentName, Me.LbPhone, Me.LbTime, Me.LbTimeLeftLabel, Me.LbTimeLeft,
                                                   Me.LbDrawTimeLabel, Me.CbDrawTime, Me.LbCurrentDraw, Me.LbWinLabel, Me.LbWinRs, Me.LbStardigitLabel, Me.LbStardigitRs, Me.Lbresulttm})

        '-- The boards: PnlRed and PnlBlack hold cells TbRed00-59 / TbBlack00-59 under labels
        '   Lb0-59 / Lb60-119; the row boxes (TbRed0005 "red,00,05" ...) sit on the form.
        Me.LblRed = New Label With {.Name = "LblRed", .Text = "RED", .Location = New Point(10, 88), .Size = New Size(318, 20), .ForeColor = Color.Red, .Font = CellFont, .TextAlign = ContentAlignment.MiddleCenter}
        Me.LblBlack = New Label With {.Name = "LblBlack", .Text = "BLACK", .Location = New Point(446, 88), .Size = New Size(318, 20), .ForeColor = Color.Black, .Font = CellFont, .TextAlign = ContentAlignment.MiddleCenter}
        Me.PnlRed = New Panel With {.Name = "PnlRed", .Tag = "Red", .Location = New Point(10, 110), .Size = New Size(318, 484), .BackColor = Color.MistyRose, .BorderStyle = BorderStyle.FixedSingle}
        Me.PnlBlack = New Panel With {.Name = "PnlBlack", .Tag = "Black", .Location = New Point(446, 110), .Size = New Size(318, 484), .BackColor = Color.Gainsboro, .BorderStyle = BorderStyle.FixedSingle}
        Dim Boards() As Panel = {Me.PnlRed, Me.PnlBlack}
        For B As Integer = 0 To 1
            For I As Integer = 0 To 59
                Dim X As Integer = 4 + (I Mod 6) * 52, Y As Integer = 2 + (I \ 6) * 48
                Put(New Label With {.Name = "Lb" & (B * 60 + I), .Text = Format(I + 1, "00"), .Location = New Point(X, Y), .Size = New Size(48, 16),
                                    .ForeColor = If(B = 0, Color.Red, Color.Black), .TextAlign = ContentAlignment.MiddleCenter}, Boards(B))
                Put(New TextBox With {.Name = "Tb" & Boards(B).Tag & Format(I, "00"), .Tag = I, .Location = New Point(X, Y + 16), .Size = New Size(48, 26),
                                      .Font = CellFont, .MaxLength = 4, .TextAlign = HorizontalAlignment.Center}, Boards(B))
            Next
            For R As Integer = 0 To 9
                Put(New TextBox With {.Name = "Tb" & Boards(B).Tag & Format(R * 6, "00") & Format(R * 6 + 5, "00"), .Tag = Boards(B).Tag.ToString.ToLower & "," & Format(R * 6, "00") & "," & Format(R * 6 + 5, "00"),
                                      .Location = New Point(332 + B * 56, 128 + R * 48), .Size = New Size(52, 26), .Font = CellFont, .MaxLength = 4,
                                      .BackColor = Color.Gold, .TextAlign = HorizontalAlignment.Center}, Me)
            Next
        Next

        '-- Today's results: 150 slots, two a row, in the scrolling container
        Me.PnlResultPanelContainer = New Panel With {.Name = "PnlResultPanelContainer", .Location = New Point(775, 88), .Size = New Size(243, 506), .AutoScroll = True, .BorderStyle = BorderStyle.FixedSingle, .BackColor = Color.White}
        Me.PnlResultPanel = New Panel With {.Name = "PnlResultPanel", .Location = New Point(0, 0), .Size = New Size(222, 75 * 26 + 4)}
        Me.PnlResultPanelContainer.Controls.Add(Me.PnlResultPanel)
        For N As Integer = 1 To 150
            Dim X As Integer = ((N - 1) Mod 2) * 111, Y As Integer = 2 + ((N - 1) \ 2) * 26
            Put(New Label With {.Name = "LbResultTime" & N, .Location = New Point(X, Y + 3), .Size = New Size(58, 20), .TextAlign = ContentAlignment.MiddleRight}, Me.PnlResultPanel)
            Put(New TextBox With {.Name = "TbResult" & N, .Location = New Point(X + 60, Y), .Size = New Size(30, 22), .ReadOnly = True, .BackColor = Color.White,
                                  .Font = New Font("Microsoft Sans Serif", 9.0!, FontStyle.Bold), .TextAlign = HorizontalAlignment.Center}, Me.PnlResultPanel)
            Put(New Label With {.Name = "LbBonus" & N, .Location = New Point(X + 91, Y + 3), .Size = New Size(18, 18), .Image = My.Resources.game_bonus, .Text = "0", .Visible = False}, Me.PnlResultPanel)
        Next

        '-- Bet total, lucky pick, animation switch and the claim box
        Me.Lb200 = New Label With {.Name = "Lb200", .Text = "2", .Location = New Point(10, 602), .Size = New Size(40, 28), .Font = BigFont, .TextAlign = ContentAlignment.MiddleCenter}
        Me.LbX = New Label With {.Name = "LbX", .Text = "X", .Location = New Point(50, 602), .Size = New Size(24, 28), .Font = BigFont}
        Me.LbTicket = New Label With {.Name = "LbTicket", .Location = New Point(76, 602), .Size = New Size(70, 28), .Font = BigFont, .BorderStyle = BorderStyle.FixedSingle, .BackColor = Color.White, .TextAlign = ContentAlignment.MiddleCenter}
        Me.LbEqual = New Label With {.Name = "LbEqual", .Text = "=", .Location = New Point(150, 602), .Size = New Size(24, 28), .Font = BigFont}
        Me.TbTsnResult = New TextBox With {.Name = "TbTsnResult", .Location = New Point(176, 602), .Size = New Size(90, 28), .Font = BigFont, .ReadOnly = True, .TextAlign = HorizontalAlignment.Center}
        Me.Label123 = New Label With {.Name = "Label123", .Text = "LP :", .Location = New Point(290, 606), .Size = New Size(36, 22)}
        Me.TbLP = New TextBox With {.Name = "TbLP", .Location = New Point(326, 602), .Size = New Size(50, 28), .Font = CellFont, .MaxLength = 3, .TextAlign = HorizontalAlignment.Center}
        Me.BtnLP = New Button With {.Name = "BtnLP", .Text = "Lucky Pick (L)", .Location = New Point(382, 600), .Size = New Size(120, 32)}
        Me.CkbNoAnimation = New CheckBox With {.Name = "CkbNoAnimation", .Location = New Point(520, 606), .Size = New Size(20, 20)}
        Me.lbNoAnimation = New Label With {.Name = "lbNoAnimation", .Text = "No Animation", .Location = New Point(540, 606), .Size = New Size(110, 22)}
        Me.PnlTSN = New Panel With {.Name = "PnlTSN", .Location = New Point(775, 598), .Size = New Size(243, 44), .BorderStyle = BorderStyle.FixedSingle}
        Me.LbTSNLabel = New Label With {.Name = "LbTSNLabel", .Text = "TSN", .Location = New Point(6, 12), .Size = New Size(38, 20)}
        Me.TbTSN = New TextBox With {.Name = "TbTSN", .Location = New Point(46, 7), .Size = New Size(188, 28), .Font = CellFont, .MaxLength = 20}
        Me.PnlTSN.Controls.AddRange(New Control() {Me.LbTSNLabel, Me.TbTSN})

        '-- Buttons
        Me.BtnPrint = New Button With {.Name = "BtnPrint", .Text = "Print (F12)", .Location = New Point(10, 648), .Size = New Size(100, 36), .BackColor = Color.LightGreen}
        Me.BtnClear = New Button With {.Name = "BtnClear", .Text = "Clear (C)", .Location = New Point(115, 648), .Size = New Size(100, 36)}
        Me.BtnBetDetails = New Button With {.Name = "BtnBetDetails", .Text = "Bet Details (B)", .Location = New Point(220, 648), .Size = New Size(100, 36)}
        Me.BtnResult = New Button With {.Name = "BtnResult", .Text = "Result", .Location = New Point(325, 648), .Size = New Size(100, 36)}
        Me.BtnReport = New Button With {.Name = "BtnReport", .Text = "Report (R)", .Location = New Point(430, 648), .Size = New Size(100, 36)}
        Me.BtnUpdateResult = New Button With {.Name = "BtnUpdateResult", .Text = "Update Result", .Location = New Point(535, 648), .Size = New Size(110, 36)}
        Me.BtnAnyDesk = New Button With {.Name = "BtnAnyDesk", .Text = "AnyDesk", .Location = New Point(650, 648), .Size = New Size(100, 36)}
        Me.BtnExit = New Button With {.Name = "BtnExit", .Text = "Exit (X)", .Location = New Point(880, 650), .Size = New Size(138, 36), .BackColor = Color.IndianRed}
        Me.BtnDebug = New Button With {.Name = "BtnDebug", .Text = "Debug", .Location = New Point(560, 694), .Size = New Size(100, 30)}
        Me.BtnLogoDownload = New Button With {.Name = "BtnLogoDownload", .Text = "Logo", .Location = New Point(665, 694), .Size = New Size(100, 30)}

        '-- Games list: EnableDisableGames shows the games this login may play
        Me.PnlGamesList = New Panel With {.Name = "PnlGamesList", .Location = New Point(10, 692), .Size = New Size(540, 68)}
        Me.BtnStart_2Digit = New Button With {.Name = "BtnStart_2Digit", .Text = "2 Digit", .Location = New Point(5, 4), .Size = New Size(170, 28), .Visible = False}
        Me.BtnStart_120Cards = New Button With {.Name = "BtnStart_120Cards", .Text = "120 Cards", .Location = New Point(180, 4), .Size = New Size(170, 28), .Visible = False}
        Me.BtnStart_120Digits = New Button With {.Name = "BtnStart_120Digits", .Text = "120 Digits", .Location = New Point(355, 4), .Size = New Size(170, 28), .Visible = False}
        Me.BtnStart_Pick3 = New Button With {.Name = "BtnStart_Pick3", .Text = "Pick 3", .Location = New Point(5, 36), .Size = New Size(170, 28), .Visible = False}
        Me.BtnStart_Dice = New Button With {.Name = "BtnStart_Dice", .Text = "Dice", .Location = New Point(180, 36), .Size = New Size(170, 28), .Visible = False}
        Me.BtnStart_Dear = New Button With {.Name = "BtnStart_Dear", .Text = "Dear", .Location = New Point(355, 36), .Size = New Size(170, 28), .Visible = False}
        Me.PnlGamesList.Controls.AddRange(New Control() {Me.BtnStart_2Digit, Me.BtnStart_120Cards, Me.BtnStart_120Digits, Me.BtnStart_Pick3, Me.BtnStart_Dice, Me.BtnStart_Dear})

        Me.Timer1 = New Timer(Me.components) With {.Interval = 18000}
        Me.ImgLst1 = New ImageList(Me.components)
        Me.ImgLst2 = New ImageList(Me.components)

        Me.Controls.AddRange(New Control() {Me.Panel1, Me.LblRed, Me.LblBlack, Me.PnlRed, Me.PnlBlack, Me.PnlResultPanelContainer, Me.Lb200, Me.LbX, Me.LbTicket, Me.LbEqual,
                                            Me.TbTsnResult, Me.Label123, Me.TbLP, Me.BtnLP, Me.CkbNoAnimation, Me.lbNoAnimation, Me.PnlTSN, Me.BtnPrint, Me.BtnClear,
                                            Me.BtnBetDetails, Me.BtnResult, Me.BtnReport, Me.BtnUpdateResult, Me.BtnAnyDesk, Me.BtnExit, Me.BtnDebug, Me.BtnLogoDownload, Me.PnlGamesList})
        Me.AutoScaleMode = AutoScaleMode.None
        Me.BackColor = Color.Wheat
        Me.ClientSize = New Size(1024, 768)
        Me.KeyPreview = True
        Me.Name = "FrmGame_120Digits"
        Me.StartPosition = FormStartPosition.Manual
        Me.Location = New Point(0, 0)
        Me.Text = "120 Digits"
        Me.ResumeLayout(False)
    End Sub
End Class
