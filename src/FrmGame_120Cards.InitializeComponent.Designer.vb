Partial Class FrmGame_120Cards
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Names Ctl, sets it to the WithEvents field of that name (the setter wires the Handles
    ''' clauses) and adds it to Parent.
    ''' </summary>
    Private Sub Place(ByVal Ctl As Control, ByVal Name As String, ByVal Parent As Control)
        Ctl.Name = Name
        Me.GetType().GetProperty(Name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).SetValue(Me, Ctl)
        Parent.Controls.Add(Ctl)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(FrmGame_120Cards))
        Dim Bold As New Font("Microsoft Sans Serif", 9.0!, FontStyle.Bold)
        Dim Big As New Font("Microsoft Sans Serif", 14.0!, FontStyle.Bold)
        Dim Small As New Font("Microsoft Sans Serif", 7.0!)
        Me.SuspendLayout()

        '
        'ImgLst1, ImgLst2 (the suits, keyed "Spades.png" ...), Timer1
        '
        Me.ImgLst1 = New ImageList(Me.components)
        Me.ImgLst2 = New ImageList(Me.components) With {.ColorDepth = ColorDepth.Depth32Bit, .ImageSize = New Size(20, 20)}
        For Each Suit As String In {"Spades", "Diamonds", "Hearts", "Clubs"}
            Me.ImgLst2.Images.Add(Suit & ".png", CType(resources.GetObject(Suit & ".png"), Image))
        Next
        Me.Timer1 = New Timer(Me.components) With {.Interval = 18000}

        '
        'Top bar: agent, clock, draw time, countdown, message
        '
        Me.PbLogo = New PictureBox With {.Name = "PbLogo", .Bounds = New Rectangle(2, 2, 100, 56), .SizeMode = PictureBoxSizeMode.Zoom}
        Me.LbAgentIdLabel = New Label With {.Name = "LbAgentIdLabel", .Text = "Agent Id :", .Bounds = New Rectangle(108, 4, 70, 18), .Font = Bold}
        Me.LbAgentId = New Label With {.Name = "LbAgentId", .Bounds = New Rectangle(180, 4, 90, 18), .Font = Bold}
        Me.LbAgentName = New Label With {.Name = "LbAgentName", .Bounds = New Rectangle(108, 24, 162, 18), .Font = Bold}
        Me.LbPhone = New Label With {.Name = "LbPhone", .Bounds = New Rectangle(108, 44, 162, 16), .ForeColor = Color.Blue, .Cursor = Cursors.Hand}
        Me.LbDrawTimeLabel = New Label With {.Name = "LbDrawTimeLabel", .Text = "Draw Time", .Bounds = New Rectangle(275, 4, 95, 18), .Font = Bold}
        Me.CbDrawTime = New ComboBox With {.Name = "CbDrawTime", .Bounds = New Rectangle(275, 26, 95, 21), .Enabled = False}
        Me.LbTimeLeftLabel = New Label With {.Name = "LbTimeLeftLabel", .Text = "Time Left", .Bounds = New Rectangle(380, 4, 100, 18), .Font = Bold}
        Me.LbTimeLeft = New Label With {.Name = "LbTimeLeft", .Text = "00:00:00", .Bounds = New Rectangle(380, 24, 100, 28), .Font = Big, .ForeColor = Color.Red}
        Me.LbTime = New Label With {.Name = "LbTime", .Bounds = New Rectangle(485, 24, 145, 28), .Font = Big}
        Me.Lbresulttm = New Label With {.Name = "Lbresulttm", .Bounds = New Rectangle(770, 4, 250, 54), .Font = Bold, .ForeColor = Color.DarkGreen}
        Me.Label123 = New Label With {.Name = "Label123", .Text = "Today's Results", .Bounds = New Rectangle(642, 72, 378, 18), .Font = Bold}
        Me.Controls.AddRange(New Control() {Me.PbLogo, Me.LbAgentIdLabel, Me.LbAgentId, Me.LbAgentName, Me.LbPhone, Me.LbDrawTimeLabel, Me.CbDrawTime,
                                             Me.LbTimeLeftLabel, Me.LbTimeLeft, Me.LbTime, Me.Lbresulttm, Me.Label123})

        '
        'PnlGamesList: the start buttons (EnableDisableGames shows those of this login)
        '
        Me.PnlGamesList = New Panel With {.Name = "PnlGamesList", .Bounds = New Rectangle(2, 62, 636, 28)}
        Dim Games() As String = {"2Digit", "120Cards", "120Digits", "Pick3", "Dice", "Dear"}
        Dim GameTexts() As String = {"2 Digit", "120 Cards", "120 Digits", "Pick 3", "Dice", "Dear"}
        For i As Integer = 0 To UBound(Games)
            Place(New Button With {.Text = GameTexts(i), .Bounds = New Rectangle(2 + i * 104, 2, 100, 24), .Visible = False}, "BtnStart_" & Games(i), Me.PnlGamesList)
        Next
        Me.Controls.Add(Me.PnlGamesList)

        '
        'The four suit panels: 30 cells (Tag 0 to 29) with their captions, and on the form the five
        'row boxes of each suit (Tag "spades,0,5" ...)
        '
        Dim Suits() As String = {"Spades", "Hearts", "Diamonds", "Clubs"}
        Dim Signs() As String = {"♠", "♥", "♦", "♣"}
        Dim Spots() As Point = {New Point(2, 94), New Point(320, 94), New Point(2, 300), New Point(320, 300)}
        For s As Integer = 0 To 3
            Dim Pnl As New Panel With {.Tag = Suits(s), .Bounds = New Rectangle(Spots(s), New Size(268, 196)), .BorderStyle = BorderStyle.FixedSingle,
                                       .BackColor = If(s = 0 Or s = 3, Color.LightSteelBlue, Color.MistyRose)}
            Place(Pnl, "Pnl" & Suits(s), Me)
            For i As Integer = 0 To 29
                Dim X As Integer = 2 + (i Mod 6) * 44, Y As Integer = 2 + (i \ 6) * 38
                ' Spades' captions are Lb0 to Lb30 without Lb12.
                Place(New Label With {.Text = Signs(s) & " " & Format(i + 1, "00"), .Bounds = New Rectangle(X, Y, 42, 14), .TextAlign = ContentAlignment.MiddleCenter,
                                      .ForeColor = If(s = 0 Or s = 3, Color.Black, Color.Red)},
                      If(s = 0, "Lb" & If(i < 12, i, i + 1), "Lb" & Suits(s) & Format(i + 1, "00")), Pnl)
                Place(New TextBox With {.Tag = i, .Bounds = New Rectangle(X, Y + 14, 42, 20), .TextAlign = HorizontalAlignment.Center, .MaxLength = 4},
                      "Tb" & Suits(s) & Format(i, "00"), Pnl)
            Next
            For r As Integer = 0 To 4
                Place(New TextBox With {.Tag = Suits(s).ToLower & "," & r * 6 & "," & r * 6 + 5, .BackColor = Color.Gold, .TextAlign = HorizontalAlignment.Center, .MaxLength = 4,
                                        .Bounds = New Rectangle(Spots(s).X + 272, Spots(s).Y + 17 + r * 38, 40, 20)},
                      "Tb" & Suits(s) & Format(r * 6, "00") & Format(r * 6 + 5, "00"), Me)
            Next
        Next

        '
        'Results: 150 slots on PnlResultPanel inside the scrolling PnlResultPanelContainer
        '
        Me.PnlResultPanelContainer = New Panel With {.Name = "PnlResultPanelContainer", .Bounds = New Rectangle(642, 94, 378, 402), .AutoScroll = True, .BorderStyle = BorderStyle.FixedSingle}
        Me.PnlResultPanel = New Panel With {.Name = "PnlResultPanel", .Bounds = New Rectangle(0, 0, 360, 1320)}
        Me.PnlResultPanelContainer.Controls.Add(Me.PnlResultPanel)
        Me.Controls.Add(Me.PnlResultPanelContainer)
        For n As Integer = 1 To 150
            Dim X As Integer = ((n - 1) Mod 5) * 72, Y As Integer = ((n - 1) \ 5) * 44
            Place(New Label With {.Bounds = New Rectangle(X, Y, 72, 14), .Font = Small}, "LbResultTime" & n, Me.PnlResultPanel)
            Place(New TextBox With {.Bounds = New Rectangle(X, Y + 15, 33, 24), .ReadOnly = True, .Font = Big, .BackColor = Color.White, .TabStop = False}, "TbResult" & n, Me.PnlResultPanel)
            Place(New Label With {.Bounds = New Rectangle(X + 34, Y + 15, 18, 24), .ImageList = Me.ImgLst2, .Visible = False}, "LbCard" & n, Me.PnlResultPanel)
            Place(New Label With {.Bounds = New Rectangle(X + 52, Y + 15, 19, 24), .Image = My.Resources.game_bonus, .Font = Bold, .Visible = False}, "LbBonus" & n, Me.PnlResultPanel)
        Next

        '
        'Panel1: the win and the game
        '
        Me.Panel1 = New Panel With {.Name = "Panel1", .Bounds = New Rectangle(642, 500, 378, 60)}
        Me.LbStardigitLabel = New Label With {.Name = "LbStardigitLabel", .Text = "Game :", .Bounds = New Rectangle(2, 4, 60, 18), .Font = Bold}
        Me.LbStardigitRs = New Label With {.Name = "LbStardigitRs", .Text = Digit_120Cards, .Bounds = New Rectangle(64, 4, 120, 18), .Font = Bold}
        Me.LbWinLabel = New Label With {.Name = "LbWinLabel", .Text = "Win :", .Bounds = New Rectangle(190, 4, 50, 18), .Font = Bold}
        Me.LbWinRs = New Label With {.Name = "LbWinRs", .Text = "RS. " & WinAmount_120Cards, .Bounds = New Rectangle(240, 4, 130, 18), .Font = Bold}
        Me.LbCurrentDraw = New Label With {.Name = "LbCurrentDraw", .Bounds = New Rectangle(2, 30, 370, 18)}
        Me.Panel1.Controls.AddRange(New Control() {Me.LbStardigitLabel, Me.LbStardigitRs, Me.LbWinLabel, Me.LbWinRs, Me.LbCurrentDraw})

        '
        'PnlTSN: unit price x tickets = amount, and the claim barcode box
        '
        Me.PnlTSN = New Panel With {.Name = "PnlTSN", .Bounds = New Rectangle(2, 502, 636, 34)}
        Me.Lb200 = New Label With {.Name = "Lb200", .Text = "2", .Bounds = New Rectangle(4, 4, 40, 26), .Font = Big}
        Me.LbX = New Label With {.Name = "LbX", .Text = "X", .Bounds = New Rectangle(46, 4, 24, 26), .Font = Big}
        Me.LbTicket = New Label With {.Name = "LbTicket", .Bounds = New Rectangle(72, 4, 70, 26), .Font = Big}
        Me.LbEqual = New Label With {.Name = "LbEqual", .Text = "=", .Bounds = New Rectangle(144, 4, 24, 26), .Font = Big}
        Me.TbTsnResult = New TextBox With {.Name = "TbTsnResult", .Bounds = New Rectangle(170, 4, 100, 26), .ReadOnly = True, .Font = Big, .TabStop = False}
        Me.LbTSNLabel = New Label With {.Name = "LbTSNLabel", .Text = "TSN", .Bounds = New Rectangle(300, 4, 50, 26), .Font = Big}
        Me.TbTSN = New TextBox With {.Name = "TbTSN", .Bounds = New Rectangle(352, 4, 200, 26), .Font = Big}
        Me.PnlTSN.Controls.AddRange(New Control() {Me.Lb200, Me.LbX, Me.LbTicket, Me.LbEqual, Me.TbTsnResult, Me.LbTSNLabel, Me.TbTSN})

        '
        'Buttons, Lucky Pick, No Animation
        '
        Me.BtnBetDetails = New Button With {.Name = "BtnBetDetails", .Text = "Bet Details (B)"}
        Me.BtnClear = New Button With {.Name = "BtnClear", .Text = "Clear (C)"}
        Me.BtnPrint = New Button With {.Name = "BtnPrint", .Text = "Print (F12)"}
        Me.BtnResult = New Button With {.Name = "BtnResult", .Text = "Result"}
        Me.BtnReport = New Button With {.Name = "BtnReport", .Text = "Report (R)"}
        Me.BtnUpdateResult = New Button With {.Name = "BtnUpdateResult", .Text = "Update Result"}
        Me.BtnExit = New Button With {.Name = "BtnExit", .Text = "Exit (X)"}
        Dim Row() As Button = {Me.BtnBetDetails, Me.BtnClear, Me.BtnPrint, Me.BtnResult, Me.BtnReport, Me.BtnUpdateResult, Me.BtnExit}
        For i As Integer = 0 To UBound(Row)
            Row(i).Bounds = New Rectangle(2 + i * 91, 542, 88, 34)
            Row(i).Font = Bold
        Next
        Me.Label122 = New Label With {.Name = "Label122", .Text = "Lucky Pick", .Bounds = New Rectangle(2, 586, 70, 18)}
        Me.TbLP = New TextBox With {.Name = "TbLP", .Bounds = New Rectangle(74, 583, 40, 22), .MaxLength = 3, .TextAlign = HorizontalAlignment.Center}
        AddHandler Me.TbLP.KeyPress, AddressOf TbLP_KeyPress
        Me.BtnLP = New Button With {.Name = "BtnLP", .Text = "Lucky Pick (L)", .Bounds = New Rectangle(118, 580, 100, 28)}
        Me.CkbNoAnimation = New CheckBox With {.Name = "CkbNoAnimation", .Bounds = New Rectangle(228, 586, 16, 16)}
        Me.lbNoAnimation = New Label With {.Name = "lbNoAnimation", .Text = "No Animation", .Bounds = New Rectangle(246, 586, 90, 18)}
        Me.BtnAnyDesk = New Button With {.Name = "BtnAnyDesk", .Text = "AnyDesk", .Bounds = New Rectangle(340, 580, 80, 28)}
        Me.BtnLogoDownload = New Button With {.Name = "BtnLogoDownload", .Text = "Logo", .Bounds = New Rectangle(424, 580, 80, 28)}
        Me.BtnDebug = New Button With {.Name = "BtnDebug", .Text = "Debug", .Bounds = New Rectangle(508, 580, 80, 28)}
        Me.Controls.AddRange(New Control() {Me.Panel1, Me.PnlTSN, Me.BtnBetDetails, Me.BtnClear, Me.BtnPrint, Me.BtnResult, Me.BtnReport, Me.BtnUpdateResult, Me.BtnExit,
                                             Me.Label122, Me.TbLP, Me.BtnLP, Me.CkbNoAnimation, Me.lbNoAnimation, Me.BtnAnyDesk, Me.BtnLogoDownload, Me.BtnDebug})

        '
        'FrmGame_120Cards
        '
        Me.AutoScaleMode = AutoScaleMode.None
        Me.BackColor = Color.White
        Me.ClientSize = New Size(1024, 768)
        Me.KeyPreview = True
        Me.Name = "FrmGame_120Cards"
        Me.StartPosition = FormStartPosition.Manual
        Me.Location = New Point(0, 0)
        Me.Text = "120 Cards"
        Me.ResumeLayout(False)
    End Sub
End Class
