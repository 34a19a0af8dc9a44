''' <summary>
''' The DJL screen (game "6") against the draw server stand-in: its tickets, sale, claim, result and
''' exit. The draws' times are driven through the stand-in, so no test rests on the wall clock.
''' </summary>
Public Class DJLTests
    ''' <summary>
    ''' Instance, NonPublic and Public together let reflection reach the form's private members: the
    ''' TimerTimeLeft property, the DgvSeries_CellClick, FrmGame_KeyDown and TbTSN_KeyDown handlers,
    ''' and the TargetDrawTime field.
    ''' </summary>
    Private Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public

    Private Shared Function Draw(ByVal Key As String) As Global.DrawServer.DrawServer.DJLDraw
        ' Key is the draw as the tests name it: "8" for the 8 PM draw that Btn8PM picks and "6"
        ' for the 6 PM draw that Btn6PM picks.
        Return Stand.DJLDraws.Find(Function(d) d.Key = Key)
    End Function

    ''' <summary>
    ''' The unsold tickets of a draw's series, as "CODE NUMBER" by id.
    ''' </summary>
    Private Shared Function Unsold(ByVal Key As String, ByVal Series As String) As Dictionary(Of String, String)
        ' Each property of the series object is one ticket, keyed by its id. A ticket counts as
        ' unsold unless its purchasestatus is "PBDS". The value kept is its "ticket" text, whose
        ' code comes before the first "-" and whose number comes after the first space.
        Return Draw(Key).Series(Series).Children(Of Newtonsoft.Json.Linq.JProperty)().Where(Function(p) p.Value.Value(Of String)("purchasestatus") <> "PBDS").
            ToDictionary(Function(p) p.Name, Function(p) p.Value.Value(Of String)("ticket"))
    End Function

    ''' <summary>
    ''' Logs in, keeps every draw open and opens the DJL screen as the start buttons do.
    ''' </summary>
    Private Shared Function Open() As FrmGame_DJL
        Assert.True(Login())
        Assert.True(New ClsAPI_DJL().GetTickets(Nothing))
        For Each D As Global.DrawServer.DrawServer.DJLDraw In Stand.DJLDraws
            ' Every draw is moved an hour ahead and loses its result, so no draw closes or plays
            ' while a test runs, whatever the wall clock says.
            D.Time = Now.AddHours(1) : D.Result = Nothing
        Next
        ' The balance is reset for each test, because the sale test counts down from 5000 and
        ' expects 4910 after a sale of 90.
        Stand.Retailers("1001").Balance = 5000
        Return OnUI(Function()
                        ' This is the My.Forms default instance that the start buttons use. Close
                        ' disposes it, so the next Open gets a fresh screen.
                        Dim F As FrmGame_DJL = Global.GAME.bat.My.MyProject.Forms.FrmGame_DJL
                        F.Show()
                        Return F
                    End Function)
    End Function

    Private Shared Sub Close(ByVal F As FrmGame_DJL)
        OnUI(Sub()
                 ' The clock and the private countdown timer are stopped before Dispose, so
                 ' neither ticks against a disposed form.
                 F.Prp_StopCurrentTime = True
                 CType(F.GetType().GetProperty("TimerTimeLeft", Flags).GetValue(F), Timer).Stop()
                 F.Dispose()
             End Sub)
    End Sub

    Private Shared Sub Click(ByVal B As Button)
        OnUI(Sub()
                 ' PerformClick does nothing on a disabled button, and the draw buttons can be
                 ' disabled by the time of day (see Btn1PM below).
                 B.Enabled = True
                 B.PerformClick()
             End Sub)
    End Sub

    Private Shared Sub Tick(ByVal F As FrmGame_DJL, ByVal Grid As DataGridView, ByVal Row As Integer)
        ' Column 2 is the tick column; the check after Clear reads "√" there. The private handler
        ' is invoked directly, as a click on that cell would.
        OnUI(Sub() F.GetType().GetMethod("DgvSeries_CellClick", Flags).Invoke(F, {Grid, New DataGridViewCellEventArgs(2, Row)}))
    End Sub

    Private Shared Function Numbers(ByVal Grid As DataGridView) As List(Of String)
        ' Rows hidden by the search box, and rows with an empty number cell, are left out. Each
        ' entry joins columns 0 and 1 as "CODE NUMBER".
        Return OnUI(Function() Grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Visible And r.Cells(1).Value IsNot Nothing).Select(Function(r) CStr(r.Cells(0).Value & " " & r.Cells(1).Value)).ToList())
    End Function

    <Fact>
    Public Sub ScreenShowsAgentPrizesAndTheUnsoldTicketsOfTheChosenDrawWhichTheButtonsSwitchAndSearchFilters()
        Assert.True(Login())
        RetailerName_DJL = Nothing
        Dim Api As New ClsAPI_DJL
        Assert.True(Api.GetTickets(Nothing))
        ' Sold before the screen opens, so the 8 PM series-5 grid must leave this ticket out.
        Dim SoldId As String = Unsold("8", "5").Keys.First()
        Assert.True(Api.Sale(SoldId))
        Dim F As FrmGame_DJL = Open()
        Try
            Click(F.Btn8PM)
            Assert.Equal("Current Draw 08:00 PM", OnUI(Function() F.LbCurrentDraw.Text))
            Assert.Equal("1001", OnUI(Function() F.LbAgentId.Text))
            Assert.Equal("Counter One", OnUI(Function() F.LbAgentName.Text))
            Assert.Equal(Format(Today, "yyyy-MM-dd"), OnUI(Function() F.LbCurrentDate.Text))
            ' The 1 PM button stays enabled only up to 13:00.
            Assert.Equal(Now.TimeOfDay <= New TimeSpan(13, 0, 0), OnUI(Function() F.Btn1PM.Enabled))
            Assert.Equal({"1st", "10000"}, OnUI(Function() {F.LvPrizeDetails.Items(0).Text, F.LvPrizeDetails.Items(0).SubItems(1).Text}))
            Assert.Equal(5, OnUI(Function() F.LvPrizeDetails.Items.Count))
            ' The clock runs and the countdown aims at the chosen draw, or at tomorrow's 1 PM after 8 PM.
            Dim Target As DateTime = If(Now.Hour >= 20, Today.AddDays(1).AddHours(13), Today.AddHours(20))
            ' The previous second is also accepted, in case the clock ticks between reading the
            ' label and formatting Now.
            Assert.True(WaitFor(Function() F.LbTime.Text = Format(Now, "hh:mm:ss tt") Or F.LbTime.Text = Format(Now.AddSeconds(-1), "hh:mm:ss tt")))
            ' The countdown must sit within 3 seconds of Target minus Now. For example, at
            ' 19:00:00 with the 8 PM draw chosen it reads "01:00:00".
            Assert.True(WaitFor(Function() F.LbTimeLeft.Text Like "##:##:##" AndAlso Math.Abs((Target - Now - TimeSpan.Parse(F.LbTimeLeft.Text)).TotalSeconds) < 3))

            ' 8 PM: every unsold ticket of its two series, the sold one not.
            Dim Shown As List(Of String) = Numbers(F.DgvSeries5)
            Assert.Equal(Unsold("8", "5").Values.Select(Function(t) t.Split("-")(0) & " " & t.Split(" ")(1)).OrderBy(Function(x) x), Shown.OrderBy(Function(x) x))
            ' Series 10 is split over two grids, so the two counts are added.
            Assert.Equal(Unsold("8", "10").Count, Numbers(F.DgvSeries10_1).Count + Numbers(F.DgvSeries10_2).Count)
            Click(F.Btn6PM)
            Assert.Equal("Current Draw 06:00 PM", OnUI(Function() F.LbCurrentDraw.Text))
            Assert.Equal(Unsold("6", "10").Values.Select(Function(t) t.Split(" ")(1)).OrderBy(Function(x) x),
                         Numbers(F.DgvSeries10_1).Concat(Numbers(F.DgvSeries10_2)).Select(Function(t) t.Split(" ")(1)).OrderBy(Function(x) x))

            ' The search keeps the rows whose number holds the typed digits.
            Dim Wanted As String = Numbers(F.DgvSeries5)(3).Split(" ")(1).Substring(1, 3)
            ' The filter is read right after this UI call returns, so the test relies on the
            ' search applying synchronously. Wanted is three digits taken from the fourth shown
            ' number, starting at its second digit; for "04519" it is "451".
            OnUI(Sub() F.TxtDgvSeries5Search.Text = Wanted)
            Dim Found As List(Of String) = Numbers(F.DgvSeries5)
            Assert.NotEmpty(Found)
            Assert.All(Found, Sub(n) Assert.Contains(Wanted, n.Split(" ")(1)))
            ' The digits may appear anywhere in the number, so the count is compared against a
            ' substring match over every unsold 6 PM series-5 ticket.
            Assert.Equal(Unsold("6", "5").Values.Where(Function(t) t.Split(" ")(1).Contains(Wanted)).Count, Found.Count)
            OnUI(Sub() F.TxtDgvSeries5Search.Text = "")
            ' An empty search shows every unsold ticket again.
            Assert.Equal(Unsold("6", "5").Count, Numbers(F.DgvSeries5).Count)
        Finally
            Close(F)
        End Try
    End Sub

    <Fact>
    Public Sub TickedSeriesAreCountedAndPrintSellsThemWithAQRReceiptWhileARefusalShowsTheServersMessageAndClearEmpties()
        Dim F As FrmGame_DJL = Open()
        Try
            Click(F.Btn8PM)
            Dim Rows5 As Integer = OnUI(Function() F.DgvSeries5.RowCount)
            Dim Shown5 As List(Of String) = Numbers(F.DgvSeries5)
            Dim Rows10 As Integer = OnUI(Function() F.DgvSeries10_2.RowCount)
            ' A row's Tag holds the ticket id before its first "|".
            Dim Id5 As String = OnUI(Function() F.DgvSeries5(0, 1).Tag.ToString.Split("|")(0))
            Dim Id10 As String = OnUI(Function() F.DgvSeries10_2(0, 0).Tag.ToString.Split("|")(0))
            Tick(F, F.DgvSeries5, 1)
            Tick(F, F.DgvSeries10_2, 0)
            ' One mark in each grid gives 15 tickets and a total of 90. That 90 is what takes the
            ' balance from 5000 to 4910 below.
            Assert.Equal({"15", "90"}, OnUI(Function() {F.LbTicket.Text, F.TbTsnResult.Text}))

            ' A refused sale keeps the marks and shows the server's reason.
            Stand.Retailers("1001").Balance = 50
            ' Posted rather than awaited, because the refusal opens a modal message box that
            ' CloseMessageBox reads and closes.
            PostUI(Sub() Click(F.BtnPrint))
            Assert.Contains("Buy has been failed, Insufficient balance", CloseMessageBox())
            Assert.Equal(Rows5, OnUI(Function() F.DgvSeries5.RowCount))
            Stand.Retailers("1001").Balance = 5000

            Dim Before As Integer = Stand.Tickets.Count
            Dim Folder As String = IO.Path.Combine(Application.StartupPath, "Receipts")
            ' Receipts that already exist are noted, so only files printed by this sale are
            ' examined.
            Dim Printed As New HashSet(Of String)(If(IO.Directory.Exists(Folder), IO.Directory.GetFiles(Folder), {}))
            OnUI(Sub()
                     F.BtnPrint.Enabled = True
                     ' F12 goes through the form's key handler. The print button is enabled first,
                     ' as Click does.
                     F.GetType().GetMethod("FrmGame_KeyDown", Flags).Invoke(F, {F, New KeyEventArgs(Keys.F12)})
                 End Sub)
            Assert.Equal(4910.0, Balance)
            Assert.Equal(4910.0, Stand.Retailers("1001").Balance)
            ' Each sold ticket leaves its grid.
            Assert.Equal({Rows5 - 1, Rows10 - 1}, OnUI(Function() {F.DgvSeries5.RowCount, F.DgvSeries10_2.RowCount}))
            Assert.Equal("0", OnUI(Function() F.LbTicket.Text))
            Assert.Empty(Unsold("8", "5").Keys.Where(Function(k) k = Id5))
            Click(F.Btn6PM)
            Click(F.Btn8PM)
            ' A sold ticket stays out of the grid after the draws are switched.
            Assert.Equal(Shown5.Where(Function(n, i) i <> 1), Numbers(F.DgvSeries5))
            Assert.Empty(Unsold("8", "10").Keys.Where(Function(k) k = Id10))
            Dim Sale As Global.DrawServer.DrawServer.Ticket = Stand.Tickets.Last
            Assert.Equal(Before + 1, Stand.Tickets.Count)
            Assert.Equal(90.0, Sale.Amount)
            Assert.Equal("6", Sale.GameId)
            Assert.Equal(Sale.Barcode, Barcode_DJL)
            Assert.Contains("Barcode " & Sale.Barcode, OnUI(Function() Global.GAME.bat.My.MyProject.Forms.FrmPrint.Prp_Lines))

            ' The receipt's page starts with the QR code: dark modules in its top left square.
            Assert.Contains(True, IO.Directory.GetFiles(Folder).Where(Function(n) Not Printed.Contains(n)).Select(
                            Function(n)
                                ' Points from 5 to 104 in steps of 3 give 34 by 34, or 1156,
                                ' samples. More than 200 dark ones are taken as the QR code.
                                Using Page As New Drawing.Bitmap(n)
                                    Dim Dark As Integer = 0
                                    For x As Integer = 5 To 104 Step 3
                                        For y As Integer = 5 To 104 Step 3
                                            If Page.GetPixel(x, y).GetBrightness < 0.5 Then Dark += 1
                                        Next
                                    Next
                                    Return Dark > 200
                                End Using
                            End Function))

            ' Clear drops every mark.
            Tick(F, F.DgvSeries5, 0)
            Tick(F, F.DgvSeries10_1, 2)
            ' Clear runs after two fresh marks, one each in the series-5 and first series-10
            ' grids.
            Click(F.BtnClear)
            Assert.Equal("0", OnUI(Function() F.LbTicket.Text))
            Assert.Equal(0, OnUI(Function() {F.DgvSeries5, F.DgvSeries10_1, F.DgvSeries10_2}.Sum(Function(g) g.Rows.Cast(Of DataGridViewRow).Count(Function(r) r.Cells(2).Value = "√"))))

            ' Five tickets: their numbers go on over more lines, none past the receipt's right edge.
            Printed.UnionWith(IO.Directory.GetFiles(Folder))
            ' Five marks in series 5 make the receipt's number list run over several lines.
            For Row As Integer = 0 To 4
                Tick(F, F.DgvSeries5, Row)
            Next
            OnUI(Sub()
                     F.BtnPrint.Enabled = True
                     F.GetType().GetMethod("FrmGame_KeyDown", Flags).Invoke(F, {F, New KeyEventArgs(Keys.F12)})
                 End Sub)
            ' Single requires exactly one new receipt file.
            Using Page As New Drawing.Bitmap(IO.Directory.GetFiles(Folder).Single(Function(n) Not Printed.Contains(n)))
                ' Columns 396 to 399 must be light on every row, so no number is drawn out to the
                ' page's right edge.
                Assert.True(Enumerable.Range(0, Page.Height).All(Function(y) Enumerable.Range(396, 4).All(Function(x) Page.GetPixel(x, y).GetBrightness >= 0.5)))
            End Using
        Finally
            Close(F)
        End Try
    End Sub

    <Fact>
    Public Sub ClaimByCodePaysADrawnWinnerWithAReceiptAndRefusesAShortCodeAndALoser()
        Dim F As FrmGame_DJL = Open()
        Try
            Dim Api As New ClsAPI_DJL
            Dim Win As KeyValuePair(Of String, String) = Unsold("8", "10").First()
            Assert.True(Api.Sale(Win.Key))
            ' After each Sale, Barcode_DJL holds that ticket's code.
            Dim WinCode As String = Barcode_DJL
            Dim Lose As KeyValuePair(Of String, String) = Unsold("6", "5").First()
            Assert.True(Api.Sale(Lose.Key))
            Dim LoseCode As String = Barcode_DJL
            ' 8 PM draws the winner's code and number; 6 PM a number that ends unlike the loser's.
            Draw("8").Result = New Newtonsoft.Json.Linq.JObject From {{"datanumber", Win.Value.Split(" ")(1)}, {"datax", Win.Value.Split("-")(0)}}
            ' The loser's number plus 50, wrapped at 100000, ends differently. For example, 99980
            ' gives 100030 mod 100000 = 30, which is written "00030".
            Draw("6").Result = New Newtonsoft.Json.Linq.JObject From {{"datanumber", ((CInt(Lose.Value.Split(" ")(1)) + 50) Mod 100000).ToString("00000")}, {"datax", "DJA"}}

            Dim Claim = Function(Code As String) As String
                            ' Posted, because the claim answers with a modal message box.
                            PostUI(Sub()
                                       F.TbTSN.Text = Code
                                       F.GetType().GetMethod("TbTSN_KeyDown", Flags).Invoke(F, {F.TbTSN, New KeyEventArgs(Keys.Return)})
                                   End Sub)
                            Return CloseMessageBox()
                        End Function
            Dim Before As Double = Stand.Retailers("1001").Balance
            Assert.StartsWith("Win 100000", Claim(WinCode))
            Assert.True(WaitFor(Function() Global.GAME.bat.My.MyProject.Forms.FrmPrint.Prp_Lines.Contains("Barcode : " & WinCode)))
            Assert.Equal(Before + 100000, Stand.Retailers("1001").Balance)
            Assert.Equal(Before + 100000, Balance)
            Assert.StartsWith("Ticket already claimed", Claim(WinCode))
            ' Seven digits are refused before any claim is made.
            Assert.StartsWith("Barcode information must be eight digits", Claim("1234567"))
            Assert.StartsWith("Better luck next time", Claim(LoseCode))
        Finally
            Close(F)
        End Try
    End Sub

    <Fact>
    Public Sub WhenTheChosenDrawsTimePassesItsResultIsFetchedAndPlayed()
        Dim F As FrmGame_DJL = Open()
        Try
            Click(F.Btn8PM)
            Draw("8").Time = Now.AddSeconds(-1)
            ' The screen's private target time is moved into the past, so its countdown expires
            ' now instead of in an hour.
            OnUI(Sub() F.GetType().GetField("TargetDrawTime", Flags).SetValue(F, Now.AddSeconds(-1)))
            Dim Anim As FrmResultAnim_DJL = Nothing
            Assert.True(WaitFor(Function()
                                    Anim = Application.OpenForms.OfType(Of FrmResultAnim_DJL).FirstOrDefault
                                    Return Anim IsNot Nothing
                                End Function))
            Assert.Equal(Draw("8").Result.Value(Of String)("datanumber"), Anim.DrawNumber)
            Assert.Equal(Draw("8").Result.Value(Of String)("datax"), Anim.DrawBonus)
            Assert.Equal("08:00 PM", Format(Anim.DrawTime, "hh:mm tt"))
            Assert.Equal("00:00:00", OnUI(Function() F.LbTimeLeft.Text))
            ' The flicker ends on the result, which stays until the form closes itself.
            Assert.True(WaitFor(Function() Anim.LbDrawNum.Text = Anim.DrawNumber And Anim.LbDrawBonus.Text = Anim.DrawBonus, 15))
            Assert.True(WaitFor(Function() Anim.IsDisposed Or Anim.LbDrawNum.Text <> Anim.DrawNumber, 10))
            ' The wait also stops if the labels change. This check then fails unless the form
            ' closed itself first with the result still showing.
            Assert.True(Anim.IsDisposed)
        Finally
            Close(F)
        End Try
    End Sub

    <Fact>
    Public Sub StartButtonsShowTheGamesOfTheLoginAndDearGoesThroughItsLogin()
        Dim F As FrmGame_DJL = Open()
        Try
            Assert.True(OnUI(Function() F.BtnStart_2Digit.Visible And F.BtnStart_Dice.Visible And F.BtnStart_Dear.Visible))
            PostUI(Sub() F.BtnStart_Dear.PerformClick())
            Dim Dear As FrmLogin_Dear = Nothing
            Assert.True(WaitFor(Function()
                                    Dear = Application.OpenForms.OfType(Of FrmLogin_Dear).FirstOrDefault
                                    Return Dear IsNot Nothing
                                End Function))
            OnUI(Sub() Dear.BtnCancel.PerformClick())
            Assert.True(WaitFor(Function() Not Dear.Visible))
            ' Cancelling the Dear login leaves the DJL screen visible and usable.
            Assert.True(OnUI(Function() F.Visible And F.Enabled))
            ' The other game's screen is its own; this one hides and waits.
            Click(F.BtnStart_Dice)
            ' Opening another game hides and disables this screen rather than closing it.
            Assert.True(OnUI(Function() Not F.Visible And Not F.Enabled))
        Finally
            Close(F)
            OnUI(Sub()
                     Dim D As FrmGame_Dice = Global.GAME.bat.My.MyProject.Forms.FrmGame_Dice
                     ' The Dice screen opened by the click has its clock, next-draw countdown and
                     ' options loop flagged to stop before it is disposed.
                     D.Prp_StopCurrentTime = True
                     D.Prp_StopNextDrawLeftTime = True
                     D.DoUntilProcessGetGameOptions = True
                     D.Dispose()
                 End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub ExitReturnsToTheLoginScreen()
        ' Open logs in and prepares the draws. Its screen is closed at once so that OpenEveryGame
        ' can open the games itself.
        Close(Open())
        Dim Games As List(Of Form) = OpenEveryGame("2Digit", "DJL")
        PostUI(Sub() CType(Games(0), FrmGame_DJL).BtnExit.PerformClick())
        ' Exit asks for confirmation first, and the box is closed by CloseMessageBox.
        Assert.Contains("Do you want exit?", CloseMessageBox())
        AssertEveryGameClosed(Games)
        ' The login screen that Exit returns to is hidden again, so later tests start without it.
        OnUI(Sub() Global.GAME.bat.My.MyProject.Forms.FrmLogin.Hide())
    End Sub
End Class
