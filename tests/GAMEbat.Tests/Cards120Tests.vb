''' <summary>
''' 120 Cards ("2") through its game screen, as a start button opens it after the login, against
''' the stand-in. Draws are set on the stand-in's last slots (148-150) and taken back after.
''' </summary>
Public Class Cards120Tests
    ''' <summary>
    ''' Instance members of any visibility, so the tests can reach the game's private Drawn_ array
    ''' and the protected On... event methods of controls, which ordinary calls cannot reach.
    ''' </summary>
    Private Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public

    Private ReadOnly Property Game As Global.DrawServer.DrawGame
        Get
            Return Stand.Games("2")
        End Get
    End Property

    ''' <summary>
    ''' Sets (or with Card Nothing takes back) the stand-in's result of Slot.
    ''' </summary>
    Private Sub SetDraw(ByVal Slot As Integer, Optional ByVal Number As String = Nothing, Optional ByVal Card As String = Nothing)
        Game.Drawn(1)
        Dim Drawn() As Newtonsoft.Json.Linq.JObject = GetType(Global.DrawServer.DrawGame).GetField("Drawn_", Flags).GetValue(Game)
        ' Game_120Cards.Win decides a win only on datanumber and card, so the colour can stay a
        ' fixed "Red" whatever the suit. When Card is Nothing, Number is ignored and the slot is
        ' emptied again.
        Drawn(Slot) = If(Card Is Nothing, Nothing, New Newtonsoft.Json.Linq.JObject From {{"datanumber", Number}, {"datax", "0"}, {"card", Card}, {"color", "Red"}})
    End Sub

    ''' <summary>
    ''' These tests set only slots 148 to 150 (11:45 PM to 11:57 PM). Emptying them after each test
    ''' keeps one test's results from showing on the next screen.
    ''' </summary>
    Private Sub Undraw()
        For Slot As Integer = 148 To 150
            SetDraw(Slot)
        Next
    End Sub

    Private Function Frm() As FrmGame_120Cards
        Return Forms().FrmGame_120Cards
    End Function

    ''' <summary>
    ''' Sells what is on the grid with Print (or F12) and waits for the sale and its receipt; a box
    ''' the printing opens is closed.
    ''' </summary>
    Private Sub Print(Optional ByVal ByKey As Boolean = False)
        ' The click is posted rather than run with OnUI, so the test thread stays free to close
        ' the message box the printing may open while the click is still running.
        PostUI(Sub()
                   If ByKey Then Key(Frm(), "OnKeyDown", New KeyEventArgs(Keys.F12)) Else C(Of Button)("BtnPrint").PerformClick()
               End Sub)
        CloseMessageBox(3)
        ' BtnPrint becoming enabled again is taken as the sign that the sale's reply has come back
        ' and the receipt is done.
        Assert.True(WaitFor(Function() C(Of Button)("BtnPrint").Enabled))
    End Sub

    Private Function Lines() As String()
        ' These are the receipt lines of FrmPrint's last print. The tests expect element 1 to hold
        ' the barcode; for several draws, elements 1 onward hold each draw time with its barcode.
        Return OnUI(Function() Forms().FrmPrint.Prp_Lines)
    End Function

    Private Function C(Of T As Control)(ByVal Name As String) As T
        ' Searches the screen's whole control tree and takes the first match. A name that matches
        ' nothing throws an index error, which fails the test.
        Return CType(Frm().Controls.Find(Name, True)(0), T)
    End Function

    ''' <summary>
    ''' Raises a control's key event as the keyboard does (OnKeyDown, OnKeyUp, OnKeyPress).
    ''' </summary>
    Private Sub Key(ByVal Ctl As Control, ByVal Method As String, ByVal Args As EventArgs)
        ' Invoking the base Control method still runs the screen's own override, because
        ' reflection calls a virtual method by the object's real type. The form's handlers
        ' therefore run as if a real key or click had come in.
        GetType(Control).GetMethod(Method, Flags).Invoke(Ctl, {Args})
    End Sub

    ''' <summary>
    ''' Types Text into a box: a key press per character, then the key release.
    ''' </summary>
    Private Sub Type(ByVal Name As String, ByVal Text As String)
        ' All of this runs on the UI thread. A character whose OnKeyPress sets Handled is dropped,
        ' as the real box would drop it, so typing "4x" into TbLP leaves "4". The closing key-up
        ' with D0 only gives the screen its chance to recount after the typing.
        OnUI(Sub()
                 Dim Tb As TextBox = C(Of TextBox)(Name)
                 Tb.Focus()
                 Tb.Text = ""
                 For Each Ch As Char In Text
                     Dim P As New KeyPressEventArgs(Ch)
                     Key(Tb, "OnKeyPress", P)
                     If Not P.Handled Then Tb.Text &= Ch
                 Next
                 Key(Tb, "OnKeyUp", New KeyEventArgs(Keys.D0))
             End Sub)
    End Sub

    ''' <summary>
    ''' Logs in and opens the screen as the other games' start buttons do, then waits for the clock
    ''' and the draw list.
    ''' </summary>
    Private Sub Open()
        Assert.True(Login())
        IsLogin = True
        OnUI(Sub()
                 Frm().Show()
                 Frm().Focus()
                 Frm().Enabled = True
             End Sub)
        Assert.True(WaitFor(Function() C(Of Label)("LbTime").Text <> "" And C(Of ComboBox)("CbDrawTime").Items.Count > 7))
    End Sub

    Private Sub Close()
        OnUI(Sub() Frm().Close())
        Threading.Thread.Sleep(1200)
        OnUI(Sub() Forms().FrmLogin.Hide())
    End Sub

    ''' <summary>
    ''' Runs Body on the open screen, then takes the draws back and closes it.
    ''' </summary>
    Private Sub OnScreen(ByVal Body As Action)
        ' Finally keeps the cleanup even when an assertion fails, so the next test still finds
        ' slots 148 to 150 empty and the screen closed.
        Try
            Open()
            Body()
        Finally
            Undraw()
            Close()
        End Try
    End Sub

    <Fact>
    Public Sub ScreenShowsAgentBalanceClockCountdownResultsAndGames()
        ' The draw is set before the screen opens, so the screen's first read of results already
        ' holds slot 149.
        SetDraw(149, "07", "hearts")
        OnScreen(Sub()
                     Assert.Equal("1001", OnUI(Function() C(Of Label)("LbAgentId").Text))
                     Assert.Equal("Counter One", OnUI(Function() C(Of Label)("LbAgentName").Text))
                     Assert.True(WaitFor(Function() C(Of TextBox)("TbResult149").Text = "07"))
                     OnUI(Sub()
                              Assert.Equal("Hearts.png", C(Of Label)("LbCard149").ImageKey)
                              Assert.True(C(Of Label)("LbCard149").Visible)
                              ' Slot 149 is 148 steps of 6 minutes after 09:03, which is 888
                              ' minutes later, 11:51 PM.
                              Assert.Equal("11:51 PM", C(Of Label)("LbResultTime149").Text)
                              ' No result is set for slot 150 here, so it shows neither a number
                              ' nor a card.
                              Assert.Equal("", C(Of TextBox)("TbResult150").Text)
                              Assert.False(C(Of Label)("LbCard150").Visible)
                              Assert.True(C(Of Button)("BtnStart_120Digits").Visible)
                          End Sub)
                     ' The countdown runs to the stand-in's next draw.
                     Assert.True(WaitFor(Function() Math.Abs(TimeSpan.Parse(C(Of Label)("LbTimeLeft").Text).TotalSeconds - (GetDateTimeFromUnix(NextDrawTime_120Cards) - Now).TotalSeconds) < 3))
                     ' The phone label turns into the balance and back.
                     OnUI(Sub()
                              Dim Phone As Label = C(Of Label)("LbPhone")
                              Assert.Equal(ContactPhone_120Cards, Phone.Text)
                              Key(Phone, "OnClick", EventArgs.Empty)
                              Assert.Equal(Format(Balance, "0.00"), Phone.Text)
                              Key(Phone, "OnClick", EventArgs.Empty)
                              Assert.Equal(ContactPhone_120Cards, Phone.Text)
                          End Sub)
                 End Sub)
    End Sub

    <Fact>
    Public Sub BetsInCellsAndRowBoxesAddUpArrowsMoveAndClearEmpties()
        OnScreen(Sub()
                     ' Cells count from 00, so cell 04 is card 05 of the suit. The quantity label
                     ' counts units, here 3.
                     Type("TbSpades04", "3")
                     Assert.Equal("3", OnUI(Function() C(Of Label)("LbTicket").Text))
                     ' The row box adds its value to six cells, among them 00 and 04. The quantity
                     ' goes from 3 to 3 + 6 x 2 = 15, and the total, at 2 a unit, to 30.
                     Type("TbSpades0005", "2")
                     OnUI(Sub()
                              Assert.Equal("5", C(Of TextBox)("TbSpades04").Text)
                              Assert.Equal("2", C(Of TextBox)("TbSpades00").Text)
                              Assert.Equal("15", C(Of Label)("LbTicket").Text)
                              Assert.Equal("30", C(Of TextBox)("TbTsnResult").Text)
                          End Sub)
                     ' Arrows: down out of Spades into Diamonds, right into the row boxes and on to Hearts,
                     ' up out of Clubs into Hearts.
                     For Each M As String() In {({"TbSpades27", "Down", "TbDiamonds03"}), ({"TbSpades05", "Right", "TbSpades0005"}),
                                                 ({"TbSpades0005", "Right", "TbHearts0005"}), ({"TbHearts0005", "Right", "TbHearts00"}),
                                                 ({"TbClubs02", "Up", "TbHearts26"}), ({"TbDiamonds07", "Left", "TbDiamonds06"})}
                         OnUI(Sub()
                                  C(Of TextBox)(M(0)).Focus()
                                  ' The key-up of an arrow is what moves the focus, and the form's
                                  ' ActiveControl shows where it landed.
                                  Key(C(Of TextBox)(M(0)), "OnKeyUp", New KeyEventArgs([Enum].Parse(GetType(Keys), M(1))))
                                  Assert.Equal(M(2), Frm().ActiveControl.Name)
                              End Sub)
                     Next
                     ' C on the form clears every cell, every row box and the quantity.
                     OnUI(Sub() Key(Frm(), "OnKeyDown", New KeyEventArgs(Keys.C)))
                     OnUI(Sub()
                              Assert.Equal("", C(Of TextBox)("TbSpades04").Text)
                              Assert.Equal("", C(Of TextBox)("TbSpades0005").Text)
                              Assert.Equal("", C(Of Label)("LbTicket").Text)
                          End Sub)
                 End Sub)
    End Sub

    <Fact>
    Public Sub PrintSellsForNextOrChosenDrawsPrintsAndClearsAndShowsARefusal()
        OnScreen(Sub()
                     Dim Before As Double = Balance
                     Type("TbHearts04", "3")
                     Print(True)
                     Dim Printed() As String = Lines()
                     Dim Sold As Global.DrawServer.DrawServer.Ticket = Stand.Tickets.Last
                     Assert.Equal("Barcode : " & Sold.Barcode, Printed(1))
                     Assert.Contains(Printed, Function(l) l.StartsWith("♥ 05-3 "))
                     Assert.Contains("Qty : 3 Total : 6", Printed)
                     Assert.Equal(Game.NextDrawUnix(), New DateTimeOffset(Game.SlotTime(Sold.Slot)).ToUnixTimeSeconds())
                     Assert.Equal("65", Sold.Values(0)("title").ToString)
                     Assert.Equal(Before - 6, Balance)
                     Assert.Equal("", OnUI(Function() C(Of TextBox)("TbHearts04").Text))

                     ' "Next 5": five draws in a row, one barcode each, the total for all five.
                     OnUI(Sub() C(Of ComboBox)("CbDrawTime").SelectedIndex = 1)
                     Type("TbClubs00", "1")
                     ' One unit at 2, bought for five draws, comes to 10.
                     Assert.Equal("10", OnUI(Function() C(Of TextBox)("TbTsnResult").Text))
                     Print()
                     Printed = Lines()
                     Dim Five = Stand.Tickets.Skip(Stand.Tickets.Count - 5).ToList
                     ' The five slots follow on from the first sale's slot. This holds as long as
                     ' no draw closes between the two sales.
                     Assert.Equal(Enumerable.Range(Sold.Slot, 5), Five.Select(Function(t) t.Slot))
                     For k As Integer = 0 To 4
                         Assert.Equal(Game.SlotText(Five(k).Slot) & " : " & Five(k).Barcode, Printed(k + 1))
                     Next
                     Assert.Contains("Qty : 5 Total : 10", Printed)
                     Assert.Equal(Before - 16, Balance)

                     ' A later draw chosen by its time.
                     OnUI(Sub() C(Of ComboBox)("CbDrawTime").SelectedIndex = 8)
                     Dim Chosen As String = OnUI(Function() C(Of ComboBox)("CbDrawTime").Text)
                     Type("TbDiamonds29", "1")
                     Print()
                     Assert.Equal(Chosen, Game.SlotText(Stand.Tickets.Last.Slot))

                     ' A sale the server refuses shows its message.
                     Type("TbSpades00", "9999")
                     ' The click is posted, so the test can close the error box it opens.
                     PostUI(Sub() C(Of Button)("BtnPrint").PerformClick())
                     Assert.Contains("Buy has been failed, Insufficient balance", CloseMessageBox())
                 End Sub)
    End Sub

    <Fact>
    Public Sub LuckyPickFillsTheCountGivenInItsBox()
        OnScreen(Sub()
                     ' The box's key press refuses the x, leaving 4.
                     Type("TbLP", "4x")
                     Assert.Equal("4", OnUI(Function() C(Of TextBox)("TbLP").Text))
                     ' L on the form draws the lucky pick. The check below looks over all four
                     ' suit panels and expects four cells, each set to 1.
                     OnUI(Sub() Key(Frm(), "OnKeyDown", New KeyEventArgs(Keys.L)))
                     OnUI(Sub()
                              Assert.Equal("4", C(Of Label)("LbTicket").Text)
                              Dim Cells = Frm().Controls.Find("PnlSpades", False).Concat(Frm().Controls.Find("PnlClubs", False)) _
                                               .Concat(Frm().Controls.Find("PnlHearts", False)).Concat(Frm().Controls.Find("PnlDiamonds", False)) _
                                               .SelectMany(Function(p) p.Controls.OfType(Of TextBox)).Where(Function(t) t.Text <> "")
                              Assert.Equal(4, Cells.Count)
                              Assert.True(Cells.All(Function(t) t.Text = "1"))
                          End Sub)
                     ' 121 is one past the 120 cards, so the screen refuses it.
                     Type("TbLP", "121")
                     PostUI(Sub() C(Of Button)("BtnLP").PerformClick())
                     Assert.Contains("Please enter number between 1 to 120", CloseMessageBox())
                 End Sub)
    End Sub

    <Fact>
    Public Sub ClaimPaysAWinnerAndRefusesShortCodesAndLosers()
        OnScreen(Sub()
                     ' Two tickets on the day's last draw (11:57 PM): clubs 12 and spades 12.
                     OnUI(Sub() C(Of ComboBox)("CbDrawTime").Text = Game.SlotText(150))
                     ' Cell 11 is card 12. Clubs is the fourth suit, so this ticket's title is 3 x
                     ' 30 + 12 = 102.
                     Type("TbClubs11", "2")
                     Print()
                     Dim Winner As Global.DrawServer.DrawServer.Ticket = Stand.Tickets.Last
                     ' The draw is chosen again so the second ticket also goes to slot 150,
                     ' whatever the first print left in the box.
                     OnUI(Sub() C(Of ComboBox)("CbDrawTime").Text = Game.SlotText(150))
                     Type("TbSpades11", "1")
                     Print()
                     Dim Loser As Global.DrawServer.DrawServer.Ticket = Stand.Tickets.Last
                     Assert.Equal(150, Winner.Slot)
                     Assert.Equal(150, Loser.Slot)
                     SetDraw(150, "12", "clubs")
                     Dim Before As Double = Balance
                     For Each M As String() In {({Winner.Barcode, "Win 400"}), ({"1234567", "Barcode information must be eight digits"}),
                                                 ({Loser.Barcode, "Better luck next time"})}
                         OnUI(Sub() C(Of TextBox)("TbTSN").Text = M(0))
                         PostUI(Sub() Key(C(Of TextBox)("TbTSN"), "OnKeyDown", New KeyEventArgs(Keys.Enter)))
                         Assert.Contains(M(1), CloseMessageBox())
                         If M(0) = Winner.Barcode Then
                             ' A win opens a second box, and once it is closed the claim's receipt
                             ' is printed.
                             CloseMessageBox(3)
                             Assert.True(WaitFor(Function() Lines().Contains("Win : 400")))
                             Assert.Equal(Before + 400, Balance)
                         End If
                     Next
                 End Sub)
    End Sub

    <Fact>
    Public Sub NewDrawShowsItsResultWithTheAnimationUnlessTickedOffAndUpdateResultReads()
        SetDraw(148, "01", "spades")
        OnScreen(Sub()
                     ' The animation is on at first, and slot 148, set beforehand, shows once the
                     ' screen opens.
                     Assert.True(WaitFor(Function() C(Of TextBox)("TbResult148").Text = "01"))
                     OnUI(Sub() C(Of CheckBox)("CkbNoAnimation").Checked = True)
                     SetDraw(149, "22", "diamonds")
                     ' With the box ticked, the new result shows without the animation form ever
                     ' opening.
                     Assert.True(WaitFor(Function() C(Of TextBox)("TbResult149").Text = "22", 15))
                     Assert.False(OnUI(Function() Application.OpenForms.OfType(Of FrmResultAnim_120Cards).Any))
                     OnUI(Sub() C(Of CheckBox)("CkbNoAnimation").Checked = False)
                     SetDraw(150, "30", "clubs")
                     ' Once the box is unticked, the next new result opens the animation form, and
                     ' the result box is already filled while that form shows.
                     Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of FrmResultAnim_120Cards).Any, 15))
                     Assert.Equal("30", OnUI(Function() C(Of TextBox)("TbResult150").Text))
                     ' The animation form closes by itself within the wait given.
                     Assert.True(WaitFor(Function() Not Application.OpenForms.OfType(Of FrmResultAnim_120Cards).Any, 20))
                     ' Update Result reads the results again at once.
                     SetDraw(150, "09", "hearts")
                     ' Update Result reads the results within the click itself, since the next
                     ' lines check without waiting.
                     OnUI(Sub() C(Of Button)("BtnUpdateResult").PerformClick())
                     OnUI(Sub()
                              Assert.Equal("09", C(Of TextBox)("TbResult150").Text)
                              Assert.Equal("Hearts.png", C(Of Label)("LbCard150").ImageKey)
                          End Sub)
                 End Sub)
    End Sub

    <Fact>
    Public Sub AnyDeskDebugAndDemoModeAsCoded()
        OnScreen(Sub()
                     PostUI(Sub() C(Of Button)("BtnAnyDesk").PerformClick())
                     ' When AnyDesk is not found, the screen shows this message.
                     Assert.Contains("AnyDesk has not installed or file not found!", CloseMessageBox())
                     ' Debug plays the animation of a made-up draw; Escape ends it.
                     OnUI(Sub() C(Of Button)("BtnDebug").PerformClick())
                     Dim Anim As FrmResultAnim_120Cards = OnUI(Function() Application.OpenForms.OfType(Of FrmResultAnim_120Cards).Single)
                     OnUI(Sub() Key(Anim, "OnKeyDown", New KeyEventArgs(Keys.Escape)))
                     ' Escape disposes the animation form at once, with no wait needed.
                     Assert.True(Anim.IsDisposed)
                 End Sub)
        ' DEMO_MODE is shared state, so Finally puts it back to 0 and the other tests run in the
        ' normal mode.
        DEMO_MODE = -1
        Try
            OnScreen(Sub() OnUI(Sub()
                                    ' In demo mode the screen runs its timer, hides Debug and uses
                                    ' a fixed dialog border.
                                    Assert.True(Frm().Timer1.Enabled)
                                    Assert.False(C(Of Button)("BtnDebug").Visible)
                                    Assert.Equal(FormBorderStyle.FixedDialog, Frm().FormBorderStyle)
                                End Sub))
        Finally
            DEMO_MODE = 0
        End Try
    End Sub

    <Fact>
    Public Sub StartButtonsSwitchGameAndExitClosesEveryScreenAndReturnsToLogin()
        ' Every game screen opened by the start buttons, back to 120 Cards by Dice's.
        Dim Games As List(Of Form) = OpenEveryGame("120Cards")
        Dim Form As FrmGame_120Cards = Games(0)
        ' Only the 120 Cards screen is left shown and usable. Dice's screen, from whose button it
        ' was reopened, is hidden.
        Assert.True(OnUI(Function() Form.Visible And Form.Enabled And Not Forms().FrmGame_Dice.Visible))
        ' The key is posted because the exit question is a modal box, which CloseMessageBox closes
        ' before returning its text.
        PostUI(Sub() Key(Form, "OnKeyDown", New KeyEventArgs(Keys.X)))
        Assert.Contains("Do you want exit?", CloseMessageBox())
        AssertEveryGameClosed(Games)
        Assert.True(Form.Prp_StopNextDrawLeftTime And Form.DoUntilProcessGetGameOptions)
        ' The login form is hidden by hand, so the next test starts with it hidden.
        OnUI(Sub() Forms().FrmLogin.Hide())
    End Sub
End Class
