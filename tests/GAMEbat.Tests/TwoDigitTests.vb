''' <summary>
''' FrmGame_2Digit as the login opens it, against the stand-in: the screen, bets, sales, claims,
''' results and exit. Keys are raised on the controls as the keyboard raises them.
''' </summary>
Public Class TwoDigitTests
    ''' <summary>
    ''' These flags reach non-public instance members: the protected On* handlers, the Drawn_ array
    ''' and the message box's string fields.
    ''' </summary>
    Private Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
    ''' <summary>
    ''' From 23:30 the day has too few draws left for the next five (the form sells no later draw).
    ''' </summary>
    Private ReadOnly LateEvening As Boolean = Now.TimeOfDay > New TimeSpan(23, 30, 0)

    ''' <summary>
    ''' Logs in through FrmLogin and returns the 2 Digit screen it opens, once its draw times are in.
    ''' </summary>
    Private Function Open(Optional ByVal User As String = "1001", Optional ByVal Pass As String = "1234") As FrmGame_2Digit
        Dim F As FrmGame_2Digit = OnUI(Function()
                                           Forms.FrmLogin.Show()
                                           Forms.FrmLogin.TbUserName.Text = User
                                           Forms.FrmLogin.TbPassword.Text = Pass
                                           Forms.FrmLogin.BtnLogin.PerformClick()
                                           Return Forms.FrmGame_2Digit
                                       End Function)
        ' The screen only counts as ready once the draw-time combo is filled and the first result
        ' time is visible. Tests that read these right after Open would otherwise race the load.
        Assert.True(WaitFor(Function() F.Visible AndAlso DrawTimes(F).Items.Count > 0 AndAlso F.LbResultTime1.Visible))
        Return F
    End Function

    ''' <summary>
    ''' Closes the screen (its Closed handler logs out and shows the login) and hides the login.
    ''' </summary>
    Private Sub Shut(ByVal F As FrmGame_2Digit)
        OnUI(Sub()
                 ' A screen already disposed, for example by the exit path, is not closed a second
                 ' time.
                 If Not F.IsDisposed Then F.Close()
                 Forms.FrmLogin.Hide()
             End Sub)
    End Sub

    Private Function DrawTimes(ByVal F As FrmGame_2Digit) As ComboBox
        ' The search goes through nested containers, since the combo is not required to be a
        ' direct child.
        Return CType(F.Controls.Find("CbDrawTime", True)(0), ComboBox)
    End Function

    Private Sub Raise(ByVal C As Control, ByVal Name As String, ByVal Args As EventArgs)
        ' Calling the protected On* method fires the event, so the form's handlers run as they
        ' would for real input.
        GetType(Control).GetMethod(Name, Flags).Invoke(C, {Args})
    End Sub

    ''' <summary>
    ''' Types Text into Tb, a key press and release for each character.
    ''' </summary>
    Private Sub Type(ByVal Tb As TextBox, ByVal Text As String)
        For Each Ch As Char In Text
            Dim Press As New KeyPressEventArgs(Ch)
            Raise(Tb, "OnKeyPress", Press)
            ' A key the KeyPress handler marks as handled is not added: typing "5x" leaves "5".
            If Not Press.Handled Then Tb.Text &= Ch
            ' The upper-case character code is the Keys value, for example "7" gives D7 and "c"
            ' gives C, which the KeyUp handlers use to recount.
            Raise(Tb, "OnKeyUp", New KeyEventArgs(CType(AscW(Char.ToUpper(Ch)), Keys)))
        Next
    End Sub

    ''' <summary>
    ''' Saved keeps only the first original entry of each slot changed in this instance. After
    ''' several SetDraw calls on one slot, Restore still puts back the value from before the test.
    ''' </summary>
    Private ReadOnly Saved As New Dictionary(Of Integer, Newtonsoft.Json.Linq.JObject)

    Private Function Slots() As Newtonsoft.Json.Linq.JObject()
        Dim Game As Global.DrawServer.DrawGame = Stand.Games("1")
        ' Every read first lets the game draw any due slots with Stand.Rnd. The array is then
        ' current before an entry is saved or replaced.
        Game.DrawDue(Stand.Rnd)
        Return GetType(Global.DrawServer.DrawGame).GetField("Drawn_", Flags).GetValue(Game)
    End Function

    ''' <summary>
    ''' Draws slot Slot of today's 2 Digit draws, as the stand-in does when its time passes; Restore
    ''' puts back what the stand-in had.
    ''' </summary>
    Private Sub SetDraw(ByVal Slot As Integer, ByVal Number As String, Optional ByVal Bonus As String = "1")
        ' The original entry is saved before the first overwrite only.
        If Not Saved.ContainsKey(Slot) Then Saved(Slot) = Slots()(Slot)
        Slots()(Slot) = New Newtonsoft.Json.Linq.JObject From {{"datanumber", Number}, {"datax", Bonus}, {"color", "Blue"}}
    End Sub

    Private Sub Restore()
        For Each Slot In Saved
            Slots()(Slot.Key) = Slot.Value
        Next
    End Sub

    ''' <summary>
    ''' Waits for a message box, clicks its button Answer and returns the box's text.
    ''' </summary>
    Private Function Answer(ByVal Reply As String) As String
        Dim Text As String = ""
        Assert.True(WaitFor(Function()
                                Dim Box As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                                If Box Is Nothing Then Return False
                                ' The box's text is gathered from all of its private string
                                ' fields, joined by spaces, so callers check it with Contains.
                                Text = String.Join(" ", Box.GetType().GetFields(Flags).Where(Function(fi) fi.FieldType Is GetType(String)).Select(Function(fi) fi.GetValue(Box)))
                                ' "&" is removed because button captions carry mnemonic markers,
                                ' for example "&Yes".
                                CType(Box.Controls.Cast(Of Control).First(Function(c) c.Text.Replace("&", "") = Reply), Button).PerformClick()
                                Return True
                            End Function))
        Return Text
    End Function

    Private Function Receipts() As Integer
        Dim Folder As String = IO.Path.Combine(Application.StartupPath, "Receipts")
        ' A missing Receipts folder counts as zero receipts, so the first print still adds exactly
        ' one.
        Return If(IO.Directory.Exists(Folder), IO.Directory.GetFiles(Folder).Length, 0)
    End Function

    <Fact>
    Public Sub TheScreenShowsTheLoginTheClockTheResultsAndTheGamesOfThisLogin()
        ' The slot is drawn before Open, so the screen loads result 1 as 42 with bonus 2. Restore
        ' right after the load puts the original back.
        SetDraw(1, "42", "2")
        Dim F As FrmGame_2Digit = Open("1002", "4321")
        Restore()
        Try
            OnUI(Sub()
                     Assert.Equal("1002", F.LbAgentId.Text)
                     Assert.Equal("Counter Two", F.LbAgentName.Text)
                     Assert.Equal("42", F.TbResult1.Text)
                     Assert.Equal(Drawing.Color.Blue, F.TbResult1.ForeColor)
                     Assert.True(F.LbBonus1.Visible And F.LbBonus1.Text = "2")
                     Assert.Equal("09:00 AM", F.LbResultTime1.Text)
                     ' The 180 slots run every 5 minutes from 09:00, so slot 180 is 9:00 + 179 × 5
                     ' min = 11:55 PM.
                     Assert.True(F.LbResultTime180.Visible And F.LbResultTime180.Text = "11:55 PM")
                     Assert.Equal({"2 Digit", "Dice"}, F.PnlGamesList.Controls.Cast(Of Control).Where(Function(c) c.Visible).Select(Function(c) c.Text).ToArray)
                     ' The phone label turns into the balance and back.
                     Assert.Equal(ContactPhone_2Digit, F.LbPhone.Text)
                     Raise(F.LbPhone, "OnClick", EventArgs.Empty)
                     Assert.Equal(Format(Balance, "0.00"), F.LbPhone.Text)
                     Raise(F.LbPhone, "OnClick", EventArgs.Empty)
                     Assert.Equal(ContactPhone_2Digit, F.LbPhone.Text)
                 End Sub)
            Assert.True(WaitFor(Function() F.LbTime.Text Like "##:##:## [AP]M" And F.LbTimeLeft.Text Like "##:##:##" And F.LbTimeLeft.Text <> "00:00:00"))
            Dim Left As TimeSpan = TimeSpan.Parse(OnUI(Function() F.LbTimeLeft.Text))
            ' Time left should equal the next draw time minus now, within ±3 seconds to allow for
            ' the clock tick and for truncation to whole seconds.
            Assert.InRange((GetDateTimeFromUnix(NextDrawTime_2Digit) - Now - Left).TotalSeconds, -3, 3)
        Finally
            Shut(F)
        End Try
    End Sub

    <Fact>
    Public Sub BetsInCellsRowsAndColumnsAddUpAndArrowsMoveBetweenBoxes()
        Dim F As FrmGame_2Digit = Open()
        Try
            OnUI(Sub()
                     Type(F.Tb37, "5x")
                     Assert.Equal("5", F.Tb37.Text)
                     ' Five units on 37 cost 10, at 2 per unit.
                     Assert.Equal("10", F.TbTsnResult.Text)
                     Type(F.Tb3039, "2")
                     ' The row box adds 2 to each of 30–39, so 37 goes from 5 to 7.
                     Assert.Equal({"2", "7"}, {F.Tb30.Text, F.Tb37.Text})
                     Type(F.TbE7, "1")
                     ' The column box adds 1 to each cell of column 7. The units are 5 + 10 × 2 +
                     ' 10 × 1 = 35, priced at 70.
                     Assert.Equal({"8", "1", "1"}, {F.Tb37.Text, F.Tb07.Text, F.Tb97.Text})
                     Assert.Equal("35", F.LbTicket.Text)
                     Assert.Equal("70", F.TbTsnResult.Text)
                     ' Down from 95 wraps to 05. The row box, the cells and the column box form a
                     ' ring, so Right from 39 reaches TbE3, then Tb3039, then Tb30.
                     For Each Move In {({F.Tb37, Keys.Down, F.Tb47}), ({F.Tb95, Keys.Down, F.Tb05}), ({F.Tb30, Keys.Left, F.Tb3039}),
                                       ({F.Tb39, Keys.Right, F.TbE3}), ({F.TbE3, Keys.Right, F.Tb3039}), ({F.Tb3039, Keys.Right, F.Tb30}),
                                       ({F.Tb3039, Keys.Down, F.Tb4049}), ({F.TbE3, Keys.Up, F.TbE2}), ({F.Tb12, Keys.Left, F.Tb11})}
                         Raise(Move(0), "OnKeyDown", New KeyEventArgs(CType(Move(1), Keys)))
                         Assert.Same(Move(2), F.ActiveControl)
                     Next
                 End Sub)
        Finally
            Shut(F)
        End Try
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheGridAndLuckyPickFillsTheCountTyped()
        Dim F As FrmGame_2Digit = Open()
        Try
            OnUI(Sub()
                     Type(F.Tb3039, "3")
                     ' C sent to the form clears cells, row boxes and the ticket count together.
                     Raise(F, "OnKeyDown", New KeyEventArgs(Keys.C))
                     Assert.True({F.Tb30, F.Tb39, F.Tb3039}.All(Function(t) t.Text = "") And F.LbTicket.Text = "")
                     Type(F.TbLP, "7")
                     ' L fills as many random cells as TbLP holds (7), with one unit each.
                     Raise(F, "OnKeyDown", New KeyEventArgs(Keys.L))
                     Dim Filled = F.Controls.OfType(Of TextBox).Where(Function(t) t.Name Like "Tb##" And t.Text <> "").ToList
                     Assert.Equal(7, Filled.Count)
                     Assert.True(Filled.All(Function(t) t.Text = "1"))
                     Assert.Equal("7", F.LbTicket.Text)
                 End Sub)
            ' The out-of-range warning is a blocking message box, so the click is posted and
            ' answered from this thread.
            PostUI(Sub()
                       F.TbLP.Text = "100"
                       F.BtnLP.PerformClick()
                   End Sub)
            Assert.Contains("between 1 to 99", Answer("OK"))
        Finally
            Shut(F)
        End Try
    End Sub

    ''' <summary>
    ''' Starts Buy on the UI thread and waits until the stand-in has sold Count more tickets and the
    ''' screen is done.
    ''' </summary>
    Private Sub Sell(ByVal Buy As Action, Optional ByVal Count As Integer = 1)
        ' Completion is measured by the server's ticket count growing by Count, not by the screen.
        ' DoEvents then lets the screen finish its post-sale updates.
        Dim Sold As Integer = Stand.Tickets.Count
        PostUI(Buy)
        Assert.True(WaitFor(Function() Stand.Tickets.Count = Sold + Count), "Not sold")
        OnUI(Sub() Application.DoEvents())
    End Sub

    <Fact>
    Public Sub PrintSellsForTheNextDrawOrTheNextFiveAndPrintsTheReceipt()
        ' This test is skipped after 23:30, when too few draws are left for the next-five sale.
        If LateEvening Then Return
        Dim F As FrmGame_2Digit = Open()
        Try
            Dim Before As Double = Balance, Printed As Integer = Receipts()
            Sell(Sub()
                     Type(F.Tb12, "3")
                     Type(F.Tb45, "2")
                     ' F12 on the form prints, like the Print button: 3 units + 2 units = 5 units,
                     ' costing 10.
                     Raise(F, "OnKeyDown", New KeyEventArgs(Keys.F12))
                 End Sub)
            Dim T As Global.DrawServer.DrawServer.Ticket = Stand.Tickets.Last
            Dim Lines() As String = OnUI(Function()
                                             ' A successful sale empties the bet boxes and the
                                             ' ticket count. The phone label then shows the new
                                             ' balance.
                                             Assert.True(F.Tb12.Text = "" And F.Tb45.Text = "" And F.LbTicket.Text = "")
                                             Assert.Equal(Format(Balance, "0.00"), F.LbPhone.Text)
                                             Return Forms.FrmPrint.Prp_Lines
                                         End Function)
            Assert.Equal(Before - 10, Balance)
            Assert.Equal(10, T.Amount)
            Assert.Equal("Barcode : " & T.Barcode, Lines(1))
            Assert.Contains("Draw " & Stand.Games("1").SlotText(T.Slot), Lines(3))
            Assert.Contains("Qty : 5 Total : 10", Lines)
            Assert.Equal(Printed + 1, Receipts())
            ' Next 5: the same bets for five draws, one barcode each, five times the price.
            OnUI(Sub()
                     Type(F.Tb99, "4")
                     DrawTimes(F).SelectedIndex = 1
                     ' A fresh 4 units on 99 at 2 each is 8 per draw, and index 1 means five
                     ' draws, so 8 × 5 = 40.
                     Assert.Equal("40", F.TbTsnResult.Text)
                 End Sub)
            Sell(Sub() F.BtnPrint.PerformClick(), 5)
            Lines = OnUI(Function() Forms.FrmPrint.Prp_Lines)
            ' After the sale the draw choice goes back to index 0, the next draw only.
            Assert.Equal(0, OnUI(Function() DrawTimes(F).SelectedIndex))
            Dim Five = Stand.Tickets.Skip(Stand.Tickets.Count - 5).ToList
            ' The balance is down 10 for the first ticket plus 40 for the five.
            Assert.Equal(Before - 50, Balance)
            ' The five tickets are for consecutive slots, starting with the slot of the first
            ' sale.
            Assert.Equal(Enumerable.Range(T.Slot, 5), Five.Select(Function(x) x.Slot))
            Assert.Equal(Five.Select(Function(x) Stand.Games("1").SlotText(x.Slot) & " : " & x.Barcode), Lines.Skip(1).Take(5))
            Assert.Contains("Qty : 20 Total : 40", Lines)
        Finally
            Shut(F)
        End Try
    End Sub

    <Fact>
    Public Sub ASaleTheServerOrTheFormRefusesSellsNothing()
        Dim F As FrmGame_2Digit = Open("1002", "4321")
        Try
            Dim Before As Double = Balance, Sold As Integer = Stand.Tickets.Count
            PostUI(Sub() F.BtnPrint.PerformClick())
            Assert.Contains("Please place your Bet.", Answer("OK"))
            PostUI(Sub()
                       ' (Before \ 2 + 1) units at 2 each cost more than Before. For example, 300
                       ' gives 151 units, which cost 302.
                       Type(F.Tb50, CStr(CInt(Before) \ 2 + 1))
                       F.BtnPrint.PerformClick()
                   End Sub)
            Assert.Contains("Insufficient balance", Answer("OK"))
            PostUI(Sub()
                       ' Setting Text directly skips key events, so the box holds exactly "501".
                       F.Tb50.Text = "501"
                       F.BtnPrint.PerformClick()
                   End Sub)
            Assert.Contains("Max over", Answer("OK"))
            Assert.Equal(Before, Balance)
            Assert.Equal(Sold, Stand.Tickets.Count)
            ' A refused sale leaves the bets in place.
            Assert.Equal("501", OnUI(Function() F.Tb50.Text))
            ' A buy refused over the cap takes back what it counted for lower numbers: 500 of 10
            ' alone still fits under the cap and reaches the server.
            PostUI(Sub()
                       ' 500 units on 10 with 501 on 50 is still over the cap.
                       Type(F.Tb10, "500")
                       F.BtnPrint.PerformClick()
                   End Sub)
            Assert.Contains("Max over", Answer("OK"))
            PostUI(Sub()
                       ' With 50 emptied, the 500 units on 10 alone pass the cap, and the server
                       ' refuses them for balance instead.
                       F.Tb50.Text = ""
                       F.BtnPrint.PerformClick()
                   End Sub)
            Assert.Contains("Insufficient balance", Answer("OK"))
        Finally
            Shut(F)
        End Try
    End Sub

    <Fact>
    Public Sub AClaimPaysAWinningTicketOnceAndRefusesTheOthers()
        If LateEvening Then Return
        Dim F As FrmGame_2Digit = Open()
        Try
            Sell(Sub()
                     Type(F.Tb25, "4")
                     F.BtnPrint.PerformClick()
                 End Sub)
            Sell(Sub()
                     Type(F.Tb26, "1")
                     F.BtnPrint.PerformClick()
                 End Sub)
            ' Won is the ticket for 25, sold first, and Lost is the ticket for 26.
            Dim Won As Global.DrawServer.DrawServer.Ticket = Stand.Tickets(Stand.Tickets.Count - 2), Lost = Stand.Tickets.Last
            ' Slot Won.Slot is drawn as 25 with bonus 2. The 4 units on 25 win 1440.
            SetDraw(Won.Slot, "25", "2")
            Dim Before As Double = Balance
            For Each Claim In {({Won.Barcode, "Win 1440"}), ({Won.Barcode, "Ticket already claimed"}), ({Lost.Barcode, "Better luck next time"}),
                               ({"1234567", "must be eight digits"}), ({"12345678", "Invalid ticket"})}
                PostUI(Sub()
                           F.TbTSN.Text = Claim(0)
                           ' Enter in the barcode box starts a claim for its text.
                           Raise(F.TbTSN, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                       End Sub)
                Assert.Contains(Claim(1), Answer("OK"))
                ' Only a win prints a receipt, so only then does the test wait for the printed
                ' amount.
                If Claim(1) = "Win 1440" Then Assert.True(WaitFor(Function() Forms.FrmPrint.Prp_Lines.Contains("Win : 1440")))
            Next
            ' The second claim is refused, so the win is paid once.
            Assert.Equal(Before + 1440, Balance)
            Assert.Contains("Barcode : " & Won.Barcode, OnUI(Function() Forms.FrmPrint.Prp_Lines))
        Finally
            Restore()
            Shut(F)
        End Try
    End Sub

    <Fact>
    Public Sub NewResultsShowInThePanelAndAnimateUnlessNoAnimationIsTicked()
        ' Slots() is called only to let due draws happen before LatestDrawn is read.
        Slots()
        ' The floor of 2 keeps Latest − 1 at slot 1 or later.
        Dim Latest As Integer = Math.Max(2, Stand.Games("1").LatestDrawn())
        ' The last two draws of the day leave no later slot to draw here.
        If Latest > 178 Then Return
        SetDraw(Latest, "11")
        SetDraw(Latest - 1, "10")
        Dim F As FrmGame_2Digit = Open()
        Try
            ' The screen loads the draws already in, so Latest must show 11 before a new one is
            ' added.
            Assert.True(WaitFor(Function() F.PnlResultPanel.Controls("TbResult" & Latest).Text = "11"))
            SetDraw(Latest + 1, "77")
            OnUI(Sub() F.BtnUpdateResult.PerformClick())
            Assert.Equal("77", OnUI(Function() F.PnlResultPanel.Controls("TbResult" & (Latest + 1)).Text))
            ' The newly filled box must be scrolled into view in the panel.
            Assert.True(InView(OnUI(Function() F.PnlResultPanel.Controls("TbResult" & (Latest + 1)))))
            Dim Anim As FrmResultAnim_2Digit = Nothing
            Assert.True(WaitFor(Function()
                                    Anim = Application.OpenForms.OfType(Of FrmResultAnim_2Digit).FirstOrDefault(Function(a) a.Visible)
                                    Return Anim IsNot Nothing
                                End Function))
            Assert.Equal(77, Anim.DrawNumber)
            ' It holds the result, closes by itself and leaves the screen free.
            Assert.True(WaitFor(Function() Anim.IsDisposed, 25))
            ' A posted DoEvents must run within 2 seconds, which shows the UI thread is not
            ' blocked after the animation.
            Assert.True(F.BeginInvoke(New Action(Sub() Application.DoEvents())).AsyncWaitHandle.WaitOne(2000))
            ' Ticked: the next draw comes in by the screen's own polling, without the animation.
            OnUI(Sub() F.CkbNoAnimation.Checked = True)
            SetDraw(Latest + 2, "78")
            ' No button is pressed, so the result must arrive through the screen's timer within 15
            ' seconds.
            Assert.True(WaitFor(Function() F.PnlResultPanel.Controls("TbResult" & (Latest + 2)).Text = "78", 15))
            ' The wait gives an animation time to appear before its absence is checked.
            Threading.Thread.Sleep(1500)
            Assert.False(OnUI(Function() Application.OpenForms.OfType(Of FrmResultAnim_2Digit).Any(Function(a) a.Visible)))
        Finally
            Restore()
            Shut(F)
        End Try
    End Sub

    <Fact>
    Public Sub DearAsksForItsOwnLoginAndTheScreenStaysWhenItIsClosed()
        Dim F As FrmGame_2Digit = Open()
        Try
            ' The Logo button leads to Dear too, through the same login.
            For Each B As Button In {F.BtnStart_Dear, F.BtnLogoDownload}
                ' The Dear login may be shown modally, so the click is posted.
                PostUI(Sub() B.PerformClick())
                Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of FrmLogin_Dear).Any(Function(d) d.Visible)))
                OnUI(Sub() Application.OpenForms.OfType(Of FrmLogin_Dear).First.Close())
                ' After the Dear login closes, the 2 Digit screen must be shown and enabled again,
                ' and no Dear game screen may open.
                Assert.True(WaitFor(Function() F.Visible And F.Enabled And Not Application.OpenForms.OfType(Of FrmLogin_Dear).Any))
                Assert.False(OnUI(Function() Application.OpenForms.OfType(Of FrmGame_Dear).Any))
            Next
        Finally
            Shut(F)
        End Try
    End Sub

    <Fact>
    Public Sub ExitAsksThenClosesTheOtherGameScreensAndReturnsToTheLogin()
        ' OpenEveryGame opens all game screens with the 2 Digit one first. The exit must then
        ' close all of them.
        Dim Games As List(Of Form) = OpenEveryGame("2Digit")
        Dim F As FrmGame_2Digit = Games(0)
        PostUI(Sub() Raise(F, "OnKeyDown", New KeyEventArgs(Keys.X)))
        ' Answering No keeps the screen and the login session.
        Assert.Contains("Do you want exit?", Answer("No"))
        Assert.True(OnUI(Function() F.Visible), "visible")
        Assert.True(IsLogin, "login")
        PostUI(Sub() F.BtnExit.PerformClick())
        Answer("Yes")
        AssertEveryGameClosed(Games)
        ' Logged in again: a new 2 Digit screen, its clock running.
        Dim Again As FrmGame_2Digit = Open()
        Assert.NotSame(F, Again)
        Dim Clock As String = OnUI(Function() Again.LbTime.Text)
        ' The new screen's clock must tick within 3 seconds.
        Assert.True(WaitFor(Function() Again.LbTime.Text <> Clock, 3))
        Shut(Again)
    End Sub
End Class
