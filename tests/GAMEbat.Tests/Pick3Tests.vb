''' <summary>
''' Pick 3 ("4") through its game screen, as the other screens' Pick 3 start buttons open it, against
''' the stand-in. Each test runs at about noon local time (a whole-hour zone of today), so the day's
''' draws are open and about forty of them drawn whatever the wall clock says.
''' </summary>
Public Class Pick3Tests
    Implements IDisposable

    Private ReadOnly OldTZ As String = Environment.GetEnvironmentVariable("TZ")
    Private F As FrmGame_Pick3

    Public Sub New()
        Dim Offset As Integer = 12 - DateTime.UtcNow.Hour
        Environment.SetEnvironmentVariable("TZ", "Etc/GMT" & If(Offset > 0, "-", "+") & Math.Abs(Offset))
        TimeZoneInfo.ClearCachedData()
        Stand.Retailers("1001").Balance = 100000
        ' As FrmLogin does.
        IsLogin = Login()
        Assert.True(IsLogin)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        OnUI(Sub()
                 For Each Frm As Form In Application.OpenForms.Cast(Of Form).ToList()
                     If Not TypeOf Frm Is FrmLogin And Not TypeOf Frm Is FrmHome And (Frm.Name <> "" Or Frm.GetType().Name = "MessageBoxForm") Then
                         Try
                             Frm.Close()
                         Catch
                         End Try
                     End If
                 Next
                 Forms.FrmLogin.Hide()
             End Sub)
        Environment.SetEnvironmentVariable("TZ", OldTZ)
        TimeZoneInfo.ClearCachedData()
    End Sub

    ''' <summary>
    ''' Opens the screen as the start buttons do and waits until today's results are shown and the
    ''' next draw is over 30 s away.
    ''' </summary>
    Private Sub Open()
        OnUI(Sub()
                 F = Forms.FrmGame_Pick3
                 F.Show()
             End Sub)
        ' Away from the ten seconds before a draw, when the boxes and Print are locked.
        Assert.True(WaitFor(Function() F.TbResult1.Text <> "" And F.LbTimeLeft.Text > "00:00:30" And F.Tb00.Enabled, 45))
    End Sub

    Private Shared Sub Raise(ByVal Ctl As Control, ByVal Method As String, ByVal Args As EventArgs)
        GetType(Control).GetMethod(Method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Ctl, {Args})
    End Sub

    ''' <summary>
    ''' Types a digit or quantity into a box as the keyboard does: the text, then the key-up.
    ''' </summary>
    Private Sub Type(ByVal Box As TextBox, ByVal Text As String)
        OnUI(Sub()
                 Box.Text = Text
                 Raise(Box, "OnKeyUp", New KeyEventArgs(Keys.D0))
             End Sub)
    End Sub

    Private Sub FillRow(ByVal Row As Integer, ByVal Digits As String, ByVal Qty As String, Optional ByVal Type As String = "ST")
        For i As Integer = 0 To 2
            Me.Type(CType(F.PnlGame.Controls("Tb" & Format(Row * 3 + i, "00")), TextBox), Digits(i))
        Next
        OnUI(Sub() CType(F.PnlGame.Controls({"CbType0002", "CbType0305", "CbType0608", "CbType0911"}(Row)), ComboBox).Text = Type)
        Me.Type(CType(F.PnlGame.Controls({"TbQty012", "TbQty345", "TbQty678", "TbQty91011"}(Row)), TextBox), Qty)
    End Sub

    Private Function Receipt() As String
        Return OnUI(Function() String.Join(vbLf, Forms.FrmPrint.Prp_Lines))
    End Function

    Private Function DrawTime() As ComboBox
        Return F.Controls("CbDrawTime")
    End Function

    <Fact>
    Public Sub ScreenShowsAgentClockCountdownResultsGamesAndPhoneTogglesBalance()
        ' As on the first opening after the login: no Pick 3 options read yet.
        Timestamp_Pick3 = 0 : NextDrawTime_Pick3 = 0
        Open()
        Dim Game As Global.DrawServer.DrawGame = Stand.Games("4")
        Assert.True(WaitFor(Function() F.LbTime.Text Like "##:##:## ?M" And F.LbTimeLeft.Text Like "00:0#:##" And F.LbTimeLeft.Text <> "00:00:00"))
        Assert.Equal("1001", F.LbAgentId.Text)
        Assert.Equal("Counter One", F.LbAgentName.Text)
        Dim Latest As Integer = Game.LatestDrawn()
        Assert.Equal(Game.Result(Latest).Value(Of String)("datanumber"), OnUI(Function() CType(F.PnlResultPanel.Controls("TbResult" & Latest), TextBox).Text))
        Assert.Equal("09:04 AM", F.LbResultTime1.Text)
        Assert.Equal("", OnUI(Function() CType(F.PnlResultPanel.Controls("TbResult" & (Latest + 1)), TextBox).Text))
        Assert.True(OnUI(Function() F.BtnStart_Pick3.Visible And F.BtnStart_Dice.Visible And F.BtnStart_Dear.Visible))
        Assert.True(WaitFor(Function() DrawTime().Text = Format(Game.SlotTime(Latest + 1), "hh:mm tt") And DrawTime().Items(0) = "Next  5"))
        ' The phone label shows the balance on a click and the phone again on the next.
        OnUI(Sub() Raise(F.LbPhone, "OnClick", EventArgs.Empty))
        Assert.Equal("100000.00", F.LbPhone.Text)
        OnUI(Sub() Raise(F.LbPhone, "OnClick", EventArgs.Empty))
        Assert.Equal(ContactPhone_Pick3, F.LbPhone.Text)
    End Sub

    <Fact>
    Public Sub TypedRowsCountTicketsAndTotalAndArrowKeysMove()
        Open()
        FillRow(0, "123", "2")
        Assert.Equal("2", F.LbTicket.Text)
        Assert.Equal("10", F.TbTsnResult.Text)
        FillRow(1, "456", "1") : FillRow(2, "789", "1") : FillRow(3, "000", "1")
        Assert.Equal("5", F.LbTicket.Text)
        ' Changing a quantity recounts, whatever the count was.
        Type(F.TbQty012, "1")
        Assert.Equal("4", F.LbTicket.Text)
        Type(F.TbQty345, "3")
        Assert.Equal("6", F.LbTicket.Text)
        Assert.Equal("30", F.TbTsnResult.Text)
        ' Only digits go into the boxes.
        Dim Press As New KeyPressEventArgs("a"c)
        OnUI(Sub() Raise(F.Tb00, "OnKeyPress", Press))
        Assert.True(Press.Handled)
        ' Arrows: down/up a row (wrapping), left from the first box and right from the last to the
        ' row's quantity, down/up between quantities; a typed digit moves on.
        Dim Moves As Object(,) = {{F.Tb01, Keys.Down, F.Tb04}, {F.Tb10, Keys.Down, F.Tb01}, {F.Tb01, Keys.Up, F.Tb10},
                                  {F.Tb03, Keys.Left, F.TbQty345}, {F.Tb05, Keys.Right, F.TbQty345}, {F.Tb04, Keys.Left, F.Tb03},
                                  {F.TbQty345, Keys.Down, F.TbQty678}, {F.TbQty012, Keys.Up, F.TbQty91011}, {F.TbQty678, Keys.Right, F.Tb06},
                                  {F.Tb07, Keys.D5, F.Tb08}}
        For i As Integer = 0 To Moves.GetUpperBound(0)
            Dim Box As TextBox = Moves(i, 0), Key As Keys = Moves(i, 1), Target As TextBox = Moves(i, 2)
            Assert.Same(Target, OnUI(Function()
                                         Box.Select()
                                         Raise(Box, "OnKeyUp", New KeyEventArgs(Key))
                                         Return F.ActiveControl
                                     End Function))
        Next
    End Sub

    <Fact>
    Public Sub F12SellsTheRowsForTheNextDrawTheNextFiveOrAChosenDrawAndARefusalShowsTheServerMessage()
        Open()
        Dim Game As Global.DrawServer.DrawGame = Stand.Games("4")
        Dim Next1 As Integer = Game.LatestDrawn() + 1
        FillRow(0, "123", "2") : FillRow(2, "456", "1", "BOX")
        OnUI(Sub() Raise(F, "OnKeyDown", New KeyEventArgs(Keys.F12)))
        Dim T As Global.DrawServer.DrawServer.Ticket = Stand.Tickets.Last()
        Assert.Equal(Next1, T.Slot)
        Assert.Equal(15, T.Amount)
        Assert.Equal(100000 - 15, Stand.Retailers("1001").Balance)
        Assert.Equal(100000 - 15, Balance)
        Dim Lines As String = Receipt()
        Assert.Contains("Barcode : " & T.Barcode, Lines)
        Assert.Contains("Draw " & Game.SlotText(Next1), Lines)
        Assert.Contains("ST 123-2  BOX 456-1", Lines)
        Assert.Contains("Qty : 3 Total : 15", Lines)
        Assert.Equal("", F.Tb00.Text & F.TbQty012.Text & F.LbTicket.Text)

        ' Next 5: five draws in a row, a barcode for each on the receipt.
        OnUI(Sub() DrawTime().SelectedIndex = 0)
        FillRow(1, "777", "1")
        Assert.Equal("25", F.TbTsnResult.Text)
        OnUI(Sub() F.BtnPrint.PerformClick())
        Dim Five = Stand.Tickets.Skip(Stand.Tickets.Count - 5).ToList()
        Assert.Equal(Enumerable.Range(Next1, 5), Five.Select(Function(x) x.Slot))
        Assert.Equal(100000 - 15 - 25, Stand.Retailers("1001").Balance)
        Lines = Receipt()
        For Each x In Five
            Assert.Contains(Game.SlotText(x.Slot) & " : " & x.Barcode, Lines)
        Next
        Assert.Contains("Qty : 5 Total : 25", Lines)

        ' A later draw time from the list: that draw is sold and printed.
        Dim Later As Integer = OnUI(Function() DrawTime().Items.IndexOf(Game.SlotText(Next1 + 2)))
        OnUI(Sub() DrawTime().SelectedIndex = Later)
        FillRow(0, "555", "1")
        OnUI(Sub() F.BtnPrint.PerformClick())
        Assert.Equal(Next1 + 2, Stand.Tickets.Last().Slot)
        Assert.Contains("Draw " & Game.SlotText(Next1 + 2), Receipt())

        ' Refused: the server's reason is shown and nothing is taken.
        Stand.Retailers("1001").Balance = 3
        FillRow(0, "123", "1")
        PostUI(Sub() F.BtnPrint.PerformClick())
        Assert.Contains("Buy has been failed, Insufficient balance", CloseMessageBox())
        Assert.Equal(3, Stand.Retailers("1001").Balance)
        ' The sale clears the rows after its message closes, and then enables Print again.
        Assert.True(WaitFor(Function() F.BtnPrint.Enabled))
        ' Nothing but a row without quantity is not sold either.
        FillRow(0, "123", "")
        PostUI(Sub() F.BtnPrint.PerformClick())
        Assert.Contains("Buy has been failed, Invalid bet", CloseMessageBox())
    End Sub

    <Fact>
    Public Sub LuckyPickFillsOneRowOrEveryRowAndClearEmptiesThem()
        Open()
        OnUI(Sub() F.BtnLP2.PerformClick())
        Assert.Matches("^\d{3}$", F.Tb03.Text & F.Tb04.Text & F.Tb05.Text)
        Assert.Equal("1", F.TbQty345.Text)
        Assert.Equal("", F.Tb00.Text & F.Tb06.Text & F.Tb09.Text & F.TbQty012.Text)
        Assert.Equal("1", F.LbTicket.Text)
        ' The quantity box of Lucky Pick All takes digits only and sets every row's quantity.
        Dim Press As New KeyPressEventArgs("x"c)
        OnUI(Sub() Raise(F.TbQtyAll, "OnKeyPress", Press))
        Assert.True(Press.Handled)
        Type(F.TbQtyAll, "3")
        OnUI(Sub() F.BtnLPAll.PerformClick())
        Assert.Matches("^\d{12}$", String.Concat(Enumerable.Range(0, 12).Select(Function(i) F.PnlGame.Controls("Tb" & Format(i, "00")).Text)))
        Assert.Equal("3333", F.TbQty012.Text & F.TbQty345.Text & F.TbQty678.Text & F.TbQty91011.Text)
        Assert.Equal("12", F.LbTicket.Text)
        Assert.Equal("60", F.TbTsnResult.Text)
        OnUI(Sub() F.BtnClear.PerformClick())
        Assert.Equal("", String.Concat(Enumerable.Range(0, 12).Select(Function(i) F.PnlGame.Controls("Tb" & Format(i, "00")).Text)) & F.TbQty012.Text & F.LbTicket.Text)
    End Sub

    <Fact>
    Public Sub ClaimPaysAWinnerWithAReceiptRefusesShortBarcodesAndShowsALosersMessage()
        Open()
        Dim Game As Global.DrawServer.DrawGame = Stand.Games("4")
        FillRow(0, "123", "2")
        OnUI(Sub() F.BtnPrint.PerformClick())
        Dim T As Global.DrawServer.DrawServer.Ticket = Stand.Tickets.Last()
        ' The ticket is moved to the latest drawn slot, whose number is made its own.
        T.Slot = Game.LatestDrawn()
        Game.Result(T.Slot)("datanumber") = "123"
        Game.Result(T.Slot)("datax") = "0"
        Dim Before As Double = Stand.Retailers("1001").Balance
        PostUI(Sub()
                   F.TbTSN.Text = T.Barcode
                   Raise(F.TbTSN, "OnKeyDown", New KeyEventArgs(Keys.Enter))
               End Sub)
        Assert.Contains("Win 5000", CloseMessageBox())
        Assert.True(WaitFor(Function() Receipt().Contains("CLAIM")))
        Assert.Contains("Barcode : " & T.Barcode & vbLf & "Win : 5000", Receipt())
        Assert.Equal(Before + 5000, Stand.Retailers("1001").Balance)
        ' Again: already paid. Short: refused before any call. A loser: the server's message.
        PostUI(Sub() Raise(F.TbTSN, "OnKeyDown", New KeyEventArgs(Keys.Enter)))
        Assert.Contains("Ticket already claimed", CloseMessageBox())
        PostUI(Sub()
                   F.TbTSN.Text = "1234567"
                   Raise(F.TbTSN, "OnKeyDown", New KeyEventArgs(Keys.Enter))
               End Sub)
        Assert.Contains("Barcode information must be eight digits", CloseMessageBox())
        FillRow(0, "124", "1")
        OnUI(Sub() F.BtnPrint.PerformClick())
        T = Stand.Tickets.Last()
        T.Slot = Game.LatestDrawn()
        PostUI(Sub()
                   F.TbTSN.Text = T.Barcode
                   Raise(F.TbTSN, "OnKeyDown", New KeyEventArgs(Keys.Enter))
               End Sub)
        Assert.Contains("Better luck next time", CloseMessageBox())
    End Sub

    <Fact>
    Public Sub ANewResultIsShownWithItsAnimationUnlessNoAnimationIsTicked()
        Open()
        Dim Game As Global.DrawServer.DrawGame = Stand.Games("4")
        Dim Latest As Integer = Game.LatestDrawn()
        Dim Box As TextBox = OnUI(Function() F.PnlResultPanel.Controls("TbResult" & Latest))
        ' Update Result reads the results again.
        Assert.True(InView(Box), "in view")
        Game.Result(Latest)("datanumber") = "321"
        OnUI(Sub() F.BtnUpdateResult.PerformClick())
        Assert.Equal("321", Box.Text)
        Assert.True(InView(Box), "in view after Update Result")
        ' The server counts a draw more than the screen: the screen fetches it and plays it.
        Game.Result(Latest)("datanumber") = "654"
        Game.Result(Latest)("color") = "Blue"
        ResultsCount_Pick3 = Latest - 2
        Assert.True(WaitFor(Function() Box.Text = "654" And Application.OpenForms.OfType(Of FrmResultAnim_Pick3).Any()))
        Dim Anim As FrmResultAnim_Pick3 = OnUI(Function() Application.OpenForms.OfType(Of FrmResultAnim_Pick3).First())
        Assert.Equal(654, Anim.DrawNumber)
        Assert.True(InView(Box), "in view after the draw")
        Assert.Equal(Drawing.Color.Blue, Anim.DrawColor)
        Assert.Equal(Game.SlotTime(Latest).TimeOfDay, Anim.DrawTime.TimeOfDay)
        OnUI(Sub() Raise(Anim, "OnKeyDown", New KeyEventArgs(Keys.Escape)))
        Assert.True(WaitFor(Function() Not Application.OpenForms.OfType(Of FrmResultAnim_Pick3).Any()))
        ' With No Animation ticked the result still comes, without the animation.
        OnUI(Sub() F.CkbNoAnimation.Checked = True)
        Game.Result(Latest)("datanumber") = "987"
        ResultsCount_Pick3 = Latest - 2
        Assert.True(WaitFor(Function() Box.Text = "987"))
        Threading.Thread.Sleep(500)
        Assert.False(OnUI(Function() Application.OpenForms.OfType(Of FrmResultAnim_Pick3).Any()))
    End Sub

    <Fact>
    Public Sub StartButtonsSwitchGameAnyDeskDebugAndExitReturnsToLogin()
        Open()
        ' Dear asks for its own login first; cancelled, Pick 3 stays.
        PostUI(Sub() F.BtnStart_Dear.PerformClick())
        Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of FrmLogin_Dear).Any()))
        OnUI(Sub() Application.OpenForms.OfType(Of FrmLogin_Dear).First().Close())
        Assert.True(WaitFor(Function() F.Visible And F.Enabled))
        ' Dice: shown, Pick 3 hidden; back to Pick 3 as Dice's Pick 3 button does.
        OnUI(Sub() F.BtnStart_Dice.PerformClick())
        Assert.True(OnUI(Function() Forms.FrmGame_Dice.Visible And Not F.Visible))
        OnUI(Sub()
                 Forms.FrmGame_Dice.Hide()
                 F.Show() : F.Enabled = True
             End Sub)
        PostUI(Sub() F.BtnAnyDesk.PerformClick())
        Assert.Contains("AnyDesk has not installed", CloseMessageBox())
        OnUI(Sub() F.BtnDebug.PerformClick())
        Assert.False(F.Tb00.Enabled Or F.BtnLPAll.Enabled)
        ' Exit, after every game screen was opened: each one closed, the login screen shown.
        OnUI(Sub() F.Close())
        Dim Games As List(Of Form) = OpenEveryGame("Pick3")
        PostUI(Sub() CType(Games(0), FrmGame_Pick3).BtnExit.PerformClick())
        Assert.Contains("Do you want exit?", CloseMessageBox())
        AssertEveryGameClosed(Games)
    End Sub

    <Fact>
    Public Sub DemoModeRunsTheDemoTimer()
        Dim Old As Integer = DEMO_MODE
        DEMO_MODE = -1
        Try
            Open()
            Assert.True(F.Timer1.Enabled)
            Assert.False(F.BtnDebug.Visible)
            Assert.Equal(FormBorderStyle.FixedDialog, F.FormBorderStyle)
        Finally
            DEMO_MODE = Old
        End Try
    End Sub
End Class
