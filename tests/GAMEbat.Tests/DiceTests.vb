Imports System.Reflection
Imports System.Threading
Imports Newtonsoft.Json.Linq

''' <summary>
''' The Dice screen (game "5") against the stand-in. Its draws are set through Harness.Stand, so no
''' test depends on the wall-clock minute.
''' </summary>
Public Class DiceTests
    ''' <summary>
    ''' Covers public and non-public instance members, so the reflection below reaches both the
    ''' protected OnXxx raisers and private fields such as Drawn_ and Prp_NextDrawLeftTime.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>
    ''' Each read goes through OnUI, so the Forms() lookup always runs on the UI thread.
    ''' </summary>
    Private Shared ReadOnly Property Dice As FrmGame_Dice
        Get
            Return OnUI(Function() Forms().FrmGame_Dice)
        End Get
    End Property

    ''' <summary>
    ''' Read from Stand.Games each time, so the game the Dice screen sells and draws against is the
    ''' one in that table at the moment of the call.
    ''' </summary>
    Private Shared ReadOnly Property Stood As Global.DrawServer.DrawGame
        Get
            Return Stand.Games("5")
        End Get
    End Property

    ''' <summary>
    ''' The stand-in's Dice slots (index = draw id); Nothing = not drawn.
    ''' </summary>
    Private Shared Function Slots() As JObject()
        ' Drawn(1) is called before reflection reads Drawn_. The array that comes back is the
        ' game's own array object, so writing its elements (Draw, KeepDraws) changes the game's
        ' draws directly.
        Stood.Drawn(1)
        Return CType(GetType(Global.DrawServer.DrawGame).GetField("Drawn_", Flags).GetValue(Stood), JObject())
    End Function

    ''' <summary>
    ''' The next draw, the one the screen's Buy books.
    ''' </summary>
    Private Shared Function NextSlot() As Integer
        ' Scans slots 1 to Count for the first one whose time is still ahead and that has no
        ' result yet. First throws when no slot qualifies, for instance after the day's last draw
        ' time.
        Return Enumerable.Range(1, Stood.Count).First(Function(s) Stood.SlotTime(s) > Now And Not Stood.Drawn(s))
    End Function

    ''' <summary>
    ''' Lets a real draw less than 20 s away pass first, so the next draw stays put during a test.
    ''' </summary>
    Private Shared Sub ClearOfDraw()
        ' Example: the next draw is 12 s away, so Wait is 12 and the test sleeps 14000 ms, past
        ' that draw plus a 2 s margin. At 20 s or more there is no sleep.
        Dim Wait As Double = (Stood.SlotTime(NextSlot()) - Now).TotalSeconds
        If Wait < 20 Then Thread.Sleep(CInt(Wait * 1000) + 2000)
    End Sub

    ''' <summary>
    ''' Writing a result object into the slot makes it non-Nothing, which is how Slots marks a draw
    ''' as done. Faces is the six comma-separated faces.
    ''' </summary>
    Private Shared Sub Draw(ByVal Slot As Integer, ByVal Faces As String)
        Slots()(Slot) = New JObject From {{"datanumber", Faces}, {"datax", "1"}}
    End Sub

    ''' <summary>
    ''' Runs Body, then puts the stand-in's draws back as they were.
    ''' </summary>
    Private Shared Sub KeepDraws(ByVal Body As Action)
        ' Called first so that the slot NextSlot returns inside Body cannot be drawn by the clock
        ' while the test runs.
        ClearOfDraw()
        ' Clone is shallow: Saved holds the same JObject references, and only the array elements
        ' are restored.
        Dim S() As JObject = Slots(), Saved() As JObject = CType(S.Clone(), JObject())
        Try
            Body()
        Finally
            ' Runs even when an assertion in Body fails, so results that Draw wrote never leak
            ' into later tests.
            Array.Copy(Saved, S, S.Length)
        End Try
    End Sub

    ''' <summary>
    ''' Searches Dice's whole control tree by name and takes the first match. It throws
    ''' IndexOutOfRangeException when nothing matches.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal Name As String) As T
        Return CType(Dice.Controls.Find(Name, True)(0), T)
    End Function

    ''' <summary>
    ''' Raises a control's event (OnClick, OnKeyDown, ...) as a user would, on the UI thread.
    ''' </summary>
    Private Shared Sub Raise(ByVal Ctl As Control, ByVal Name As String, ByVal Args As EventArgs, Optional ByVal Post As Boolean = False)
        ' The method is found by name and exact argument type, for example
        ' OnKeyDown(KeyEventArgs), starting from the control's runtime type.
        Dim Act As Action = Sub() Ctl.GetType().GetMethod(Name, Flags, Nothing, {Args.GetType()}, Nothing).Invoke(Ctl, {Args})
        ' Post queues the call and returns at once. It is used where the event shows a message
        ' box, which the caller then reads and closes with CloseMessageBox.
        If Post Then PostUI(Act) Else OnUI(Act)
    End Sub

    ''' <summary>
    ''' Opens the Dice screen as a start button does, waits for its clock, draw list and Rows result
    ''' rows (any when below 0), runs Body and stops and closes the screen.
    ''' </summary>
    Private Shared Sub OnDice(ByVal Rows As Integer, ByVal Body As Action)
        ' A negative Rows means "any row count", so a near draw is cleared here. OnTwoDraws
        ' already clears one through KeepDraws.
        If Rows < 0 Then ClearOfDraw()
        Assert.True(Login())
        OnUI(Sub()
                 Dice.Show()
                 Dice.Focus()
                 Dice.Enabled = True
             End Sub)
        Try
            ' Waits until the clock ends in AM/PM, the draw-time list is filled, and, unless Rows
            ' is below 0, the result grid has exactly Rows rows. The And here is not
            ' short-circuit, so every operand is evaluated on each poll.
            Assert.True(WaitFor(Function() Dice.LblTime.Text.EndsWith("M") And Find(Of ComboBox)("CbDrawTime").Items.Count > 0 And (Rows < 0 Or Dice.DgvResult_Dice.Rows.Count = Rows)))
            Body()
        Finally
            OnUI(Sub()
                     ' The two stop flags and DoUntilProcessGetGameOptions are set before Close.
                     ' The exit test checks these same flags after the Exit button is used.
                     Dice.Prp_StopCurrentTime = True
                     Dice.Prp_StopNextDrawLeftTime = True
                     Dice.DoUntilProcessGetGameOptions = True
                     Dice.Close()
                 End Sub)
            ' Gives the closed screen 1.5 s before the next test opens it again.
            Thread.Sleep(1500)
        End Try
    End Sub

    ''' <summary>
    ''' Draws the next two draws with the faces A and B, opens the screen on today's results, runs
    ''' Body with the first one's id and puts the draws back.
    ''' </summary>
    Private Shared Sub OnTwoDraws(ByVal A As String, ByVal B As String, ByVal Body As Action(Of Integer))
        ' All of it runs inside KeepDraws, so results A and B are removed afterwards.
        KeepDraws(Sub()
                      ' N is the next undrawn slot. Giving it and N+1 results in advance makes
                      ' them appear in today's list.
                      Dim N As Integer = NextSlot()
                      Draw(N, A)
                      Draw(N + 1, B)
                      ' Each result takes three grid rows, and results 1 to N+1 are expected. For
                      ' example, N = 40 gives 123 rows.
                      OnDice((N + 1) * 3, Sub() Body(N))
                  End Sub)
    End Sub

    Private Shared Function Printed() As String()
        ' Read on the UI thread. These are the lines of the last print.
        Return OnUI(Function() Forms().FrmPrint.Prp_Lines)
    End Function

    Private Shared Function Stake(ByVal Box As TextBox, ByVal Value As String) As String
        ' The text is set directly, then a key up is raised, because the boxes act on key up. The
        ' returned label shows how the total changed.
        OnUI(Sub() Box.Text = Value)
        Raise(Box, "OnKeyUp", New KeyEventArgs(Keys.D0))
        Return OnUI(Function() Dice.LblTotal.Text)
    End Function

    Private Shared Function Buy() As String
        ' F12 buys. The call is posted because the sale ends in a message box. The tests expect ""
        ' after a sale and the server's message after a refusal.
        Raise(Dice, "OnKeyDown", New KeyEventArgs(Keys.F12), True)
        Return CloseMessageBox(2)
    End Function

    Private Shared Function ClaimCode(ByVal Code As String) As String
        OnUI(Sub() Dice.TbTSN.Text = Code)
        ' Enter in TbTSN claims the code. The claim's message box text is returned.
        Raise(Dice.TbTSN, "OnKeyDown", New KeyEventArgs(Keys.Enter), True)
        Return CloseMessageBox()
    End Function

    <Fact>
    Public Sub ScreenShowsAgentBalanceClockCountdownAndTodaysResults()
        OnTwoDraws("1,3,1,5,1,2", "6,6,2,4,3,5", Sub(N)
                                                ' With three rows per result and results 1 to N+1 in
                                                ' order, result N takes the 0-based rows 3N-3 to
                                                ' 3N-1, which are Rows-6 to Rows-4. For example, N =
                                                ' 40 gives Rows 123 and rows 117 to 119.
                                                Dim Rows As Integer = (N + 1) * 3
                                                Assert.Equal("1001", OnUI(Function() Dice.LblTerminal.Text))
                                                Assert.Equal(Format(Balance, "0.00"), OnUI(Function() Dice.LblBalance.Text))
                                                Assert.Matches("^\d\d:\d\d:\d\d [AP]M$", OnUI(Function() Dice.LblTime.Text))
                                                ' The countdown (m:ss, hours left out) runs to the stand-in's next draw.
                                                Thread.Sleep(1500)
                                                Dim Left() As String = OnUI(Function() Dice.LblTimeLeft.Text).Split(":"c)
                                                ' Adds the shown m:ss seconds to now and subtracts
                                                ' the next draw time, so Gap is near 0 when the
                                                ' countdown is right. Mod 3600 removes the dropped
                                                ' hours; for example, 1 h 4:30 left shows 4:30,
                                                ' giving -3600, which becomes 0.
                                                Dim Gap As Long = (CInt(Left(0)) * 60 + CInt(Left(1)) + Global.DrawServer.DrawServer.UnixNow() - Stood.NextDrawUnix()) Mod 3600
                                                ' VB's Mod keeps the dividend's sign, so a gap just
                                                ' across an hour boundary comes out near ±3600. The
                                                ' second test allows those values with the same 3 s
                                                ' tolerance.
                                                Assert.True(Gap <= 3 And Gap >= -3 Or Math.Abs(Gap) >= 3597, Gap.ToString)
                                                ' Each result: its time banner, the six faces and the repeat markers.
                                                Dim Cell = Function(r As Integer) OnUI(Function() CType(Dice.DgvResult_Dice.Item(0, r).Value, Drawing.Bitmap))
                                                Assert.NotNull(Cell(Rows - 6))
                                                Assert.NotNull(Cell(Rows - 5))
                                                ' 1,3,1,5,1,2: a whole red box (the 3) first, then grey X's.
                                                Dim M As Drawing.Bitmap = Cell(Rows - 4)
                                                Assert.Equal(Drawing.Color.Red.ToArgb, M.GetPixel(31, 31).ToArgb)
                                                Assert.Equal(Drawing.Color.LightGray.ToArgb, M.GetPixel(33, 31).ToArgb)
                                                Assert.Equal(Drawing.Color.LightGray.ToArgb, M.GetPixel(M.Width - 2, 1).ToArgb)
                                            End Sub)
    End Sub

    <Fact>
    Public Sub StakesCountAndLuckyPickStakesRandomSymbols()
        ' Any number of result rows is accepted here.
        OnDice(-1, Sub()
                       Assert.Equal("Total: 10", Stake(Dice.TxtChiriBet, "10"))
                       Assert.Equal("Total: 35", Stake(Dice.TxtPannaBet, "25"))
                       ' A non-number in the Panna box counts as nothing, so the total falls back
                       ' to Chiri's 10.
                       Assert.Equal("Total: 10", Stake(Dice.TxtPannaBet, "x"))
                       OnUI(Sub() Dice.TbLP.Text = "3")
                       ' Lucky pick with 3 leaves exactly three boxes filled at 10 each. The
                       ' earlier Chiri and Panna entries therefore no longer count, and the total
                       ' is 30.
                       OnUI(Sub() Dice.BtnLP.PerformClick())
                       Dim Boxes() As TextBox = OnUI(Function() {Dice.TxtChiriBet, Dice.TxtMukutBet, Dice.TxtVotayBet, Dice.TxtEttaBet, Dice.TxtJhandiBet, Dice.TxtPannaBet})
                       Assert.Equal(3, OnUI(Function() Boxes.Count(Function(b) b.Text = "10")))
                       Assert.Equal(3, OnUI(Function() Boxes.Count(Function(b) b.Text <> "")))
                       Assert.Equal("Total: 30", OnUI(Function() Dice.LblTotal.Text))
                       OnUI(Sub() Dice.TbLP.Text = "7")
                       ' 7 is outside 1 to 6. The click is posted because it ends in a message
                       ' box.
                       PostUI(Sub() Dice.BtnLP.PerformClick())
                       Assert.Contains("between 1 to 6", CloseMessageBox())
                   End Sub)
    End Sub

    <Fact>
    Public Sub BuySellsForTheNextOrAChosenDrawAndARefusalShowsTheServersMessage()
        OnDice(-1, Sub()
                       ' The balance and ticket count are taken first, so every later check is
                       ' relative to them.
                       Dim N As Integer = NextSlot(), Before As Double = Balance, Sold As Integer = Stand.Tickets.Count
                       Stake(Dice.TxtChiriBet, "10")
                       Stake(Dice.TxtPannaBet, "20")
                       Assert.Equal("", Buy())
                       Dim T As Global.DrawServer.DrawServer.Ticket = Stand.Tickets.Last
                       ' A sale of 10 on Chiri and 20 on Panna gives one ticket for game 5, slot
                       ' N, amount 30.
                       Assert.Equal({"5", N.ToString, "30"}, {T.GameId, T.Slot.ToString, T.Amount.ToString})
                       Assert.Equal(Before - 30, Balance)
                       Assert.Equal(Format(Balance, "0.00"), OnUI(Function() Dice.LblBalance.Text))
                       Assert.Contains("Barcode : " & T.Barcode, Printed())
                       Assert.Contains("♥ PANNA : 20", Printed())
                       ' After a sale the stakes are emptied and the total reads "Total: 00".
                       Assert.Equal("Total: 00", OnUI(Function() Dice.LblTotal.Text))
                       Assert.Equal("", OnUI(Function() Dice.TxtChiriBet.Text))
                       ' A chosen later draw (index 7 is the one after the next), then Next 5.
                       Dim Times As ComboBox = Find(Of ComboBox)("CbDrawTime")
                       Stake(Dice.TxtMukutBet, "5")
                       ' Index 7 books slot N+1, as the assertion below shows. Index 1 is Next 5.
                       OnUI(Sub() Times.SelectedIndex = 7)
                       Assert.Equal("", Buy())
                       Assert.Equal(N + 1, Stand.Tickets.Last.Slot)
                       Stake(Dice.TxtMukutBet, "5")
                       OnUI(Sub() Times.SelectedIndex = 1)
                       Assert.Equal("", Buy())
                       ' Seven tickets in all: one for the first sale, one for the chosen draw and
                       ' five for Next 5.
                       Assert.Equal(Sold + 7, Stand.Tickets.Count)
                       ' The first two new tickets are skipped, leaving the Next 5 tickets, which
                       ' book slots N to N+4 in order.
                       Assert.Equal(Enumerable.Range(N, 5), Stand.Tickets.Skip(Sold + 2).Select(Function(x) x.Slot))
                       Assert.Equal(Stand.Tickets.Skip(Sold + 2).Select(Function(x) Stood.SlotText(x.Slot) & " : " & x.Barcode), Printed().Skip(1).Take(5))
                       ' The 5 on Mukut is charged once for the chosen draw and five times for
                       ' Next 5: 30 + 5 + 25.
                       Assert.Equal(Before - 30 - 5 - 25, Balance)
                       ' Refused: more than the balance.
                       Stake(Dice.TxtEttaBet, "9999")
                       OnUI(Sub() Times.SelectedIndex = 0)
                       Assert.Contains("Buy has been failed, Insufficient balance", Buy())
                       Assert.Equal(Sold + 7, Stand.Tickets.Count)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheStakesAndBetDetailsResultAndReportOpenTheirDialogs()
        OnDice(-1, Sub()
                       Stake(Dice.TxtVotayBet, "15")
                       ' The C key empties the stakes and resets the total.
                       Raise(Dice, "OnKeyDown", New KeyEventArgs(Keys.C))
                       Assert.Equal({"", "Total: 00"}, OnUI(Function() {Dice.TxtVotayBet.Text, Dice.LblTotal.Text}))
                       ' Each picture box is paired with the type name of the form its click
                       ' should open.
                       For Each Pair In {Tuple.Create(CType(Dice.PbBetDetails, Control), "FrmBetDetail"), Tuple.Create(CType(Dice.PbResult, Control), "FrmResult"), Tuple.Create(CType(Dice.PbReport, Control), "FrmReport")}
                           ' The click is posted so the test thread stays free to poll for the
                           ' dialog.
                           Raise(Pair.Item1, "OnClick", EventArgs.Empty, True)
                           Dim Dialog As Form = Nothing
                           Assert.True(WaitFor(Function()
                                                   ' The dialog is found among the open forms by type
                                                   ' name and kept for closing.
                                                   Dialog = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = Pair.Item2)
                                                   Return Dialog IsNot Nothing AndAlso Dialog.Visible
                                               End Function), Pair.Item2)
                           OnUI(Sub() Dialog.Close())
                       Next
                   End Sub)
    End Sub

    <Fact>
    Public Sub ClaimPaysAWinnerRefusesShortCodesAndALoserGetsTheServersMessage()
        KeepDraws(Sub()
                      OnDice(-1, Sub()
                                     ' Both tickets are sold for slot N through ClsAPI_Dice
                                     ' directly, not through the screen: one staking C:10, the
                                     ' other M:10.
                                     Dim N As Integer = NextSlot(), Api As New ClsAPI_Dice
                                     Dim Won As String = Nothing, Lost As String = Nothing, S As String = Nothing
                                     Assert.True(Api.Sale("5", "[{""dice_bet"":""C:10,M:,V:,E:,J:,P:"",""value"":""1""}]", "[{""id"":""" & N & """}]", Won, S, S, S))
                                     Assert.True(Api.Sale("5", "[{""dice_bet"":""C:,M:10,V:,E:,J:,P:"",""value"":""1""}]", "[{""id"":""" & N & """}]", Lost, S, S, S))
                                     ' Result N is set only after both sales, so both tickets
                                     ' belong to a draw that then has a result.
                                     Draw(N, "1,1,1,2,3,4")
                                     Dim Before As Double = Balance
                                     ' The C:10 ticket pays 30, the balance rises by 30, and a
                                     ' claim slip is printed.
                                     Assert.StartsWith("Win 30", ClaimCode(Won))
                                     Assert.Equal(Before + 30, Balance)
                                     Assert.Contains("Barcode : " & Won, Printed())
                                     Assert.Contains("Win : 30", Printed())
                                     ' A seven-digit code is refused for its length.
                                     Assert.Contains("must be eight digits", ClaimCode("1234567"))
                                     Assert.StartsWith("Better luck next time", ClaimCode(Lost))
                                     ' A second claim on the same winning code is refused.
                                     Assert.StartsWith("Ticket already claimed", ClaimCode(Won))
                                 End Sub)
                  End Sub)
    End Sub

    <Fact>
    Public Sub AtDrawTimeTheNewResultAppearsAndItsAnimationPlays()
        OnTwoDraws("2,2,3,3,4,4", "5,5,5,1,2,3", Sub(N)
                                                ' The draw falls in the countdown's last minute.
                                                Dim LeftTime As FieldInfo = GetType(FrmGame_Dice).GetField("Prp_NextDrawLeftTime", Flags)
                                                Assert.True(WaitFor(Function()
                                                                        ' Each try forces 50 s left, waits past one tick,
                                                                        ' and succeeds once the value still reads under a
                                                                        ' minute. It repeats while the screen keeps
                                                                        ' resetting the countdown.
                                                                        LeftTime.SetValue(Dice, New Date(1, 1, 1, 0, 0, 50))
                                                                        Thread.Sleep(1100)
                                                                        Return CDate(LeftTime.GetValue(Dice)).Minute = 0
                                                                    End Function), "countdown")
                                                ' Result N+2 is written only now, so the screen can
                                                ' pick it up as a new draw while the countdown is in
                                                ' its last minute.
                                                Draw(N + 2, "6,1,6,2,6,3")
                                                ' Three more rows for the new result make (N+2)*3.
                                                Assert.True(WaitFor(Function() Dice.DgvResult_Dice.Rows.Count = (N + 2) * 3), "rows")
                                                ' The newest result is scrolled into view.
                                                Assert.True(WaitFor(Function() Dice.DgvResult_Dice.Rows((N + 2) * 3 - 1).Displayed), "shown")
                                                Dim Anim As FrmResultAnim_Dice = Nothing
                                                Assert.True(WaitFor(Function()
                                                                        ' The result animation is a separate form, found
                                                                        ' among the open forms.
                                                                        Anim = Application.OpenForms.OfType(Of FrmResultAnim_Dice).FirstOrDefault()
                                                                        Return Anim IsNot Nothing
                                                                    End Function), "anim")
                                                Assert.Equal("6,1,6,2,6,3", Anim.DrawNumber)
                                                ' The animation shows the drawn slot's time as
                                                ' hh:mm.
                                                Assert.Equal("Draw Time : " & Format(Stood.SlotTime(N + 2), "hh:mm"), OnUI(Function() Anim.LbDrawTime.Text))
                                                ' The dice turn, the cover slides away and the form closes by itself.
                                                Assert.True(WaitFor(Function() Anim.IsDisposed, 20), "closed")
                                                ' After the slide, the cover picture box ends at Top
                                                ' -448.
                                                Assert.Equal(-448, Anim.PictureBox2.Top)
                                            End Sub)
    End Sub

    <Fact>
    Public Sub StartDiceStaysAndExitStopsAndClosesEveryGameScreen()
        OnDice(-1, Sub()
                       ' The Dice start button on the Dice screen leaves that screen visible and
                       ' enabled.
                       OnUI(Sub() Dice.BtnStart_Dice.PerformClick())
                       Assert.True(OnUI(Function() Dice.Visible And Dice.Enabled))
                   End Sub)
        ' Exit, after every game screen was opened by the start buttons.
        Dim Games As List(Of Form) = OpenEveryGame()
        Dim D As FrmGame_Dice = Games(0)
        ' Posted because Exit asks for confirmation in a message box.
        Raise(D.PbExit, "OnClick", EventArgs.Empty, True)
        Assert.Contains("Do you want exit?", CloseMessageBox())
        AssertEveryGameClosed(Games)
        ' After Exit, the Dice screen has set its stop flags.
        Assert.True(D.Prp_StopNextDrawLeftTime And D.DoUntilProcessGetGameOptions)
    End Sub
End Class
