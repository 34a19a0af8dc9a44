''' <summary>
''' 120 Digits ("3"): the game screen opened as the start buttons open it, against the stand-in.
''' </summary>
Public Class Digits120Tests
    ''' <summary>
    ''' Shared, so the game "3" taken from Stand.Games on the first construction is kept across test
    ''' instances. The constructor and Shut both put it back, so a FixedDraws a test swaps in never
    ''' reaches the next test.
    ''' </summary>
    Private Shared Real As Global.DrawServer.DrawGame

    ''' <summary>
    ''' Game "3" with Drawn slots already past (the latest 3 minutes ago), each drawn as Number in
    ''' Colour, priced and paid as the stand-in's 120 Digits: results at any hour.
    ''' </summary>
    Private Class FixedDraws
        Inherits Global.DrawServer.DrawGame
        Private ReadOnly Number, Colour As String
        Private ReadOnly Rules As New Global.DrawServer.Game_120Digits
        Public Sub New(ByVal Drawn As Integer, ByVal Number As String, ByVal Colour As String)
            ' Starts 6·(Drawn−1)+3 minutes ago with 6 minutes between slots. For example, Drawn =
            ' 3 starts 15 minutes ago, so slots fall at −15, −9 and −3 minutes, and slot 4 is 3
            ' minutes ahead. Drawn = 150 puts all 150 slots in the past.
            MyBase.New("3", Now.TimeOfDay - TimeSpan.FromMinutes(6 * (Drawn - 1) + 3), 6, 150)
            Me.Number = Number : Me.Colour = Colour
        End Sub
        ''' <summary>
        ''' Every slot draws the same Number and Colour.
        ''' </summary>
        Protected Overrides Function Draw(ByVal Rnd As Random) As Newtonsoft.Json.Linq.JObject
            Return New Newtonsoft.Json.Linq.JObject From {{"datanumber", Number}, {"datax", "0"}, {"color", Colour}}
        End Function
        ''' <summary>
        ''' Pricing and payouts come from Game_120Digits, so sales and claims behave as they do for
        ''' the usual game "3".
        ''' </summary>
        Public Overrides Function Cost(ByVal Bets As Newtonsoft.Json.Linq.JArray) As Double
            Return Rules.Cost(Bets)
        End Function
        Public Overrides Function Win(ByVal Bets As Newtonsoft.Json.Linq.JArray, ByVal Result As Newtonsoft.Json.Linq.JObject) As Double
            Return Rules.Win(Bets, Result)
        End Function
    End Class

    ''' <summary>
    ''' Runs before each test: logs in, restores game "3" and turns demo mode off.
    ''' </summary>
    Public Sub New()
        Assert.True(Login())
        If Real Is Nothing Then Real = Stand.Games("3")
        Stand.Games("3") = Real
        DEMO_MODE = 0
    End Sub

    ''' <summary>
    ''' Opens the screen as the other games' start buttons do and waits for its clock.
    ''' </summary>
    Private Function Open() As FrmGame_120Digits
        ' The screen is shown, focused and enabled on the UI thread, then the form is handed back
        ' to the test thread.
        Dim F As FrmGame_120Digits = OnUI(Function()
                                              Dim G As FrmGame_120Digits = Forms.FrmGame_120Digits
                                              G.Show() : G.Focus() : G.Enabled = True
                                              Return G
                                          End Function)
        ' Waits until the countdown has left zero and the first result time is filled.
        Assert.True(WaitFor(Function() F.LbTimeLeft.Text <> "00:00:00" And F.LbResultTime1.Text <> ""))
        Return F
    End Function

    ''' <summary>
    ''' Closes the screen, which stops its threads and shows the login screen; hides that again.
    ''' </summary>
    Private Sub Shut(ByVal F As FrmGame_120Digits)
        OnUI(Sub()
                 ' The guard allows Shut to run after the screen has already closed itself, as it
                 ' does in the exit test.
                 If Not F.IsDisposed Then F.Close()
                 Forms.FrmLogin.Hide()
             End Sub)
        ' Restores the saved game after any FixedDraws swap.
        Stand.Games("3") = Real
    End Sub

    Private Sub OnScreen(ByVal Test As Action(Of FrmGame_120Digits))
        Dim F As FrmGame_120Digits = Open()
        Try
            Test(F)
        Finally
            Shut(F)
        End Try
    End Sub

    Private Shared Sub Raise(ByVal C As Control, ByVal Method As String, ByVal Args As EventArgs)
        ' The method is looked up on Control, so only Control's own protected OnXxx methods are
        ' found. Invoking one still reaches a form's override. Unlike the Dice tests' Raise, this
        ' runs on the calling thread, so callers wrap it in OnUI.
        GetType(Control).GetMethod(Method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(C, {Args})
    End Sub

    ''' <summary>
    ''' Types Text into a box: each key press, then the key up that the boxes act on.
    ''' </summary>
    Private Shared Sub Type(ByVal Tb As TextBox, ByVal Text As String)
        ' For each character, a key press is raised, and the character is appended only if the box
        ' leaves it unhandled. For example, "3x" leaves "3".
        For Each Ch As Char In Text
            Dim A As New KeyPressEventArgs(Ch)
            Raise(Tb, "OnKeyPress", A)
            If Not A.Handled Then Tb.Text &= Ch
        Next
        ' A single key up follows, because the boxes act on key up.
        Raise(Tb, "OnKeyUp", New KeyEventArgs(Keys.D0))
    End Sub

    Private Shared Function Box(ByVal F As Form, ByVal Name As String) As Control
        ' Takes the first match anywhere under F. It throws when nothing matches.
        Return F.Controls.Find(Name, True)(0)
    End Function

    Private Shared Function Cb(ByVal F As Form) As ComboBox
        Return Box(F, "CbDrawTime")
    End Function

    Private Shared Function Lines() As String
        ' The lines are joined with "|", so one Contains can check text that runs across several
        ' lines.
        Return OnUI(Function() String.Join("|", Forms.FrmPrint.Prp_Lines))
    End Function

    Private Function Sell(ByVal F As FrmGame_120Digits, ByVal Cell As String, ByVal Qty As String) As String
        OnUI(Sub() Type(Box(F, Cell), Qty))
        Dim Count As Integer = Stand.Tickets.Count
        OnUI(Sub() F.BtnPrint.PerformClick())
        ' The ticket at the old count is the one this click added. This relies on PerformClick
        ' completing the sale before it returns.
        Return Stand.Tickets(Count).Barcode
    End Function

    <Fact>
    Public Sub ScreenShowsAgentClockCountdownResultsAndGamesList()
        ' Slots 1 to 3 are past and drawn as 07 in black, and slot 4 has no result yet.
        Stand.Games("3") = New FixedDraws(3, "07", "Black")
        OnScreen(Sub(F)
            Assert.True(WaitFor(Function() F.TbResult3.Text = "07" And F.LbTimeLeft.Text <> "00:00:00"))
            OnUI(Sub()
                     Assert.True(GAME_120_DIGITS_LOADED)
                     Assert.Equal("1001", F.LbAgentId.Text)
                     Assert.Equal(Drawing.Color.Black, F.TbResult3.ForeColor)
                     Assert.Equal(Stand.Games("3").SlotText(1), F.LbResultTime1.Text)
                     Assert.Equal("", F.TbResult4.Text)
                     Assert.True(F.BtnStart_120Digits.Visible And F.BtnStart_Dice.Visible)
                     ' The phone label shows the balance while clicked on, then the phone again.
                     Raise(F.LbPhone, "OnClick", EventArgs.Empty)
                     Assert.Equal(Format(Balance, "0.00"), F.LbPhone.Text)
                     Raise(F.LbPhone, "OnClick", EventArgs.Empty)
                     Assert.Equal(ContactPhone_120Digit, F.LbPhone.Text)
                 End Sub)
                 End Sub)
    End Sub

    <Fact>
    Public Sub CellsAndRowBoxesAddUpAndArrowKeysMoveBetweenCells()
        OnScreen(Sub(F)
            OnUI(Sub()
                     Type(F.TbRed00, "3x")
                     Assert.Equal("3", F.TbRed00.Text)
                     ' A row box adds its value to every cell of its row.
                     Type(F.TbRed0005, "2")
                     Assert.Equal("5", F.TbRed00.Text)
                     Assert.Equal("2", F.TbRed05.Text)
                     Type(F.TbBlack5459, "1")
                     Assert.Equal("1", F.TbBlack59.Text)
                     ' (5 + 2×5) in red plus 1×6 in black 54–59 makes 21 units. At 2 each, the
                     ' total is 42.
                     Assert.Equal("21", F.LbTicket.Text)
                     Assert.Equal("42", F.TbTsnResult.Text)
                     ' Right along a row, on through the row boxes to black; Down wraps to the top.
                     Dim Path() As String = {"TbRed00", "TbRed01", "TbRed05", "TbRed0005", "TbBlack0005", "TbBlack00"}
                     For I As Integer = 1 To UBound(Path)
                         Dim Target As TextBox = Box(F, Path(I))
                         ' Each target is reset to white first, so turning orange proves the move
                         ' reached it.
                         Target.BackColor = Drawing.Color.White
                         ' No key is raised from TbRed01. The next step starts from TbRed05 and
                         ' checks the move into the row box TbRed0005.
                         If I = 2 Then Continue For
                         Raise(Box(F, Path(I - 1)), "OnKeyUp", New KeyEventArgs(Keys.Right))
                         Assert.Equal(Drawing.Color.Orange, Target.BackColor)
                     Next
                     ' Down from TbRed57 lands on TbRed03, back at the top.
                     Raise(F.TbRed57, "OnKeyUp", New KeyEventArgs(Keys.Down))
                     Assert.Equal(Drawing.Color.Orange, F.TbRed03.BackColor)
                 End Sub)
                 End Sub)
    End Sub

    <Fact>
    Public Sub PrintSellsForTheNextDrawAndARefusedSaleShowsTheServersMessage()
        OnScreen(Sub(F)
            Assert.True(WaitFor(Function() Cb(F).Items.Count > 0))
            Dim Before As Double = Balance
            OnUI(Sub() Type(F.TbBlack06, "4"))
            Dim Count As Integer = Stand.Tickets.Count
            ' F12 sells 4 on black 06. At 2 each, that costs 8.
            OnUI(Sub() Raise(F, "OnKeyDown", New KeyEventArgs(Keys.F12)))
            Dim T As Global.DrawServer.DrawServer.Ticket = Stand.Tickets(Count)
            Assert.Equal(Stand.Tickets.Count, Count + 1)
            Assert.Equal(Stand.Games("3").SlotText(T.Slot), Cb(F).Text)
            Assert.Equal(Before - 8, Balance)
            Assert.Equal("[{""title"":""67"",""value"":""4"",""card"":""black""}]", T.Values.ToString(Newtonsoft.Json.Formatting.None))
            Assert.Contains("Barcode : " & T.Barcode & "|120 DIGIT|", Lines())
            Assert.Contains("|B07-4 ", Lines())
            Assert.Contains("Qty : 4 Total : 8", Lines())
            Assert.Equal("", F.TbBlack06.Text & F.LbTicket.Text)
            ' Every draw of the day past: the server refuses the sale.
            Stand.Games("3") = New FixedDraws(150, "07", "Red")
            OnUI(Sub() Type(F.TbRed06, "1"))
            ' Posted because the refusal is shown in a message box.
            PostUI(Sub() F.BtnPrint.PerformClick())
            Assert.Contains("Buy has been failed, Draw " & Stand.Games("3").SlotText(T.Slot) & " is closed", CloseMessageBox())
            Assert.Equal(Before - 8, Balance)
                 End Sub)
    End Sub

    <Fact>
    Public Sub NextFiveAndALaterDrawBookThoseDrawsAndChargeEachOne()
        OnScreen(Sub(F)
            ' Index 8 is used below, so the list must have at least nine entries.
            Assert.True(WaitFor(Function() Cb(F).Items.Count > 7))
            Dim Before As Double = Balance, Count As Integer = Stand.Tickets.Count
            Dim FirstSlot As Integer
            OnUI(Sub()
                     Type(F.TbRed10, "3")
                     Cb(F).SelectedIndex = 1
                     ' The entry text has two spaces.
                     Assert.Equal("Next  5", Cb(F).Text)
                     ' 3 on one cell for five draws at 2 each makes 30.
                     Assert.Equal("30", F.TbTsnResult.Text)
                     F.BtnPrint.PerformClick()
                 End Sub)
            Dim Sold = Stand.Tickets.Skip(Count).ToList()
            Assert.Equal(5, Sold.Count)
            FirstSlot = Sold(0).Slot
            Assert.Equal(Enumerable.Range(FirstSlot, 5), Sold.Select(Function(x) x.Slot))
            Assert.Equal(Before - 30, Balance)
            For Each T In Sold
                Assert.Contains(Stand.Games("3").SlotText(T.Slot) & " : " & T.Barcode, Lines())
            Next
            ' Qty 15 is 3 × 5 draws.
            Assert.Contains("Qty : 15 Total : 30", Lines())
            ' The second time after the "Next" entries is two draws on.
            Count = Stand.Tickets.Count
            OnUI(Sub()
                     Type(F.TbRed10, "1")
                     ' Index 8 books the slot two after the first Next 5 slot.
                     Cb(F).SelectedIndex = 8
                     F.BtnPrint.PerformClick()
                 End Sub)
            Assert.Equal(FirstSlot + 2, Stand.Tickets(Count).Slot)
            Assert.Contains(" Draw " & Stand.Games("3").SlotText(FirstSlot + 2) & "|", Lines())
                 End Sub)
    End Sub

    <Fact>
    Public Sub LuckyPickFillsAndCountsTheCellsAndClearEmptiesThem()
        OnScreen(Sub(F)
            OnUI(Sub()
                     ' The letter is rejected on key press.
                     Type(F.TbLP, "1a0")
                     Assert.Equal("10", F.TbLP.Text)
                     Raise(F, "OnKeyDown", New KeyEventArgs(Keys.L))
                     ' The query is lazy, so each later Count re-reads the box texts.
                     Dim Filled = F.PnlRed.Controls.OfType(Of TextBox).Concat(F.PnlBlack.Controls.OfType(Of TextBox)).Where(Function(t) t.Text <> "")
                     Assert.Equal(10, Filled.Count)
                     Assert.Equal("10", F.LbTicket.Text)
                     F.TbLP.Text = "120"
                     ' 120 fills every cell.
                     F.BtnLP.PerformClick()
                     Assert.Equal(120, Filled.Count)
                     Assert.Equal("120", F.LbTicket.Text)
                     ' The C key empties every cell and the ticket count.
                     Raise(F, "OnKeyDown", New KeyEventArgs(Keys.C))
                     Assert.Equal(0, Filled.Count)
                     Assert.Equal("", F.LbTicket.Text)
                 End Sub)
                 End Sub)
    End Sub

    <Fact>
    Public Sub ClaimPaysAWinnerAndRefusesShortBarcodesAndLosers()
        OnScreen(Sub(F)
            Dim Winner As String = Sell(F, "TbBlack06", "2"), Loser As String = Sell(F, "TbRed06", "1")
            ' Set after both sales: every slot is now past and drawn as 07 black, including the
            ' slot both tickets booked.
            Stand.Games("3") = New FixedDraws(150, "07", "Black")
            Dim Before As Double = Balance
            PostUI(Sub()
                       F.TbTSN.Text = Winner
                       Raise(F.TbTSN, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                   End Sub)
            Assert.Contains("Win 400", CloseMessageBox())
            ' The claim slip is printed after the message box closes, so the test waits for it.
            Assert.True(WaitFor(Function() Lines().Contains("CLAIM|Barcode : " & Winner & "|Win : 400")))
            Assert.Equal(Before + 400, Balance)
            For Each Code In {"1234567", Loser}
                PostUI(Sub()
                           F.TbTSN.Text = Code
                           Raise(F.TbTSN, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                       End Sub)
                Assert.Contains(If(Code = Loser, "Better luck next time", "Barcode information must be eight digits"), CloseMessageBox())
            Next
                 End Sub)
    End Sub

    <Fact>
    Public Sub UpdateResultAndANewDrawShowTheResultAnimatedUnlessNoAnimationIsTicked()
        OnScreen(Sub(F)
            ' Update Result shows draw 3's new result at once, without waiting for the poller.
            Stand.Games("3") = New FixedDraws(3, "12", "Red")
            OnUI(Sub() F.BtnUpdateResult.PerformClick())
            OnUI(Sub() Assert.Equal("12", F.TbResult3.Text))
            OnUI(Sub() F.CkbNoAnimation.Checked = True)
            ' The poller may have shown draw 3 before the box was ticked; that one closes first.
            Assert.True(WaitFor(Function() Not Application.OpenForms.OfType(Of FrmResultAnim_120Digits).Any(), 25))
            ' Draw 4 arrives while No animation is ticked. After 0.5 s there is still no animation
            ' form.
            Stand.Games("3") = New FixedDraws(4, "33", "Black")
            Assert.True(WaitFor(Function() F.TbResult4.Text = "33"))
            Threading.Thread.Sleep(500)
            Assert.False(OnUI(Function() Application.OpenForms.OfType(Of FrmResultAnim_120Digits).Any()))
            OnUI(Sub() F.CkbNoAnimation.Checked = False)
            ' With the box cleared, draw 5 opens the animation with 44 in red.
            Stand.Games("3") = New FixedDraws(5, "44", "Red")
            Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of FrmResultAnim_120Digits).Any()))
            OnUI(Sub()
                     Assert.Equal("44", F.TbResult5.Text)
                     Dim A As FrmResultAnim_120Digits = Application.OpenForms.OfType(Of FrmResultAnim_120Digits).First()
                     Assert.Equal(44, A.DrawNumber)
                     Assert.Equal(Drawing.Color.Red.ToArgb, A.DrawColor.ToArgb)
                 End Sub)
            ' It holds the result, closes by itself and leaves the screen free.
            Assert.True(WaitFor(Function() Not Application.OpenForms.OfType(Of FrmResultAnim_120Digits).Any(), 25))
            ' A DoEvents queued on the UI thread finishing within 2 s shows the screen is still
            ' responsive.
            Assert.True(F.BeginInvoke(New Action(Sub() Application.DoEvents())).AsyncWaitHandle.WaitOne(2000))
                 End Sub)
    End Sub

    <Fact>
    Public Sub AnyDeskDebugAndDemoTimerWorkAsCodedAndExitReturnsToLogin()
        Dim F As FrmGame_120Digits = Open()
        Try
            ' Debug opens an animation of 9, which Escape closes.
            OnUI(Sub() F.BtnDebug.PerformClick())
            OnUI(Sub()
                     Dim A As FrmResultAnim_120Digits = Application.OpenForms.OfType(Of FrmResultAnim_120Digits).First()
                     Assert.Equal(9, A.DrawNumber)
                     Raise(A, "OnKeyDown", New KeyEventArgs(Keys.Escape))
                 End Sub)
            Shut(F)
            ' Demo mode is -1 for the next Open: a fixed dialog border and Timer1 running. The 200
            ' ms interval makes the demo message appear soon.
            DEMO_MODE = -1
            F = Open()
            OnUI(Sub()
                     Assert.Equal(FormBorderStyle.FixedDialog, F.FormBorderStyle)
                     Assert.True(F.Timer1.Enabled)
                     F.Timer1.Interval = 200
                 End Sub)
            Assert.Contains("This is a Demo Only!", CloseMessageBox())
            ' The timer is stopped so no more demo messages open, and the remaining box is closed.
            OnUI(Sub() F.Timer1.Enabled = False)
            CloseMessageBox(1)
            ' Posted because the click ends in a message box.
            PostUI(Sub() F.BtnAnyDesk.PerformClick())
            Assert.Contains("AnyDesk has not installed", CloseMessageBox())
            Shut(F)
            DEMO_MODE = 0
            ' Games(0) is cast to the 120 Digits screen below, and Exit is pressed on it.
            Dim Games As List(Of Form) = OpenEveryGame("120Digits")
            PostUI(Sub() CType(Games(0), FrmGame_120Digits).BtnExit.PerformClick())
            Assert.Contains("Do you want exit?", CloseMessageBox())
            AssertEveryGameClosed(Games)
        Finally
            DEMO_MODE = 0
            Shut(F)
        End Try
    End Sub
End Class
