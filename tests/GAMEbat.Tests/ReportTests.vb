Imports System.Reflection

''' <summary>
''' FrmBetDetail, FrmResult and FrmReport, opened as the game screens open them, against the
''' stand-in's recorded sales, claims and draws of retailer 1002.
''' </summary>
Public Class ReportTests
    ''' <summary>
    ''' Last is the display text of the day's final slot, built at 23:55 in the "hh:mm tt" form the
    ''' dialogs print (11:55 PM). Ticket rows are matched against it, so every sale in this class
    ''' must be for slot 180.
    ''' </summary>
    Private ReadOnly Last As String = Format(Today.Add(New TimeSpan(23, 55, 0)), "hh:mm tt")

    ''' <summary>
    ''' Sells Number for 2 Digit's last draw (23:55) through the program's own sale call.
    ''' </summary>
    Private Function Sell(ByVal Api As ClsAPI_2Digit, ByVal Number As String, ByVal Units As Integer) As String
        Dim Barcode As String = "", Slots As String = "", Stamp As String = "", Time As String = ""
        ' The bets are sent as JSON, with the number as title and the units as value, for draw id
        ' 180. A refused sale fails the test with GetLastError's text. Only the barcode of the
        ' four filled outputs is used.
        Assert.True(Api.Sale("1", "[{""title"":""" & Number & """,""value"":""" & Units & """}]", "[{""id"":""180""}]", Barcode, Slots, Stamp, Time), Api.GetLastError)
        Return Barcode
    End Function

    ''' <summary>
    ''' Draws 2 Digit's last slot of today (Nothing undraws it), as the stand-in does when its time passes.
    ''' </summary>
    Private Sub SetLastDraw(ByVal Number As String)
        Dim Game As Global.DrawServer.DrawGame = Stand.Games("1")
        ' Drawn(180) is called on the game before its private Drawn_ array is read and entry 180
        ' is overwritten.
        Game.Drawn(180)
        ' Drawn_ is non-public, so it is reached by reflection. Its index is the slot number, so
        ' entry 180 is the 23:55 draw.
        Dim Slots() As Newtonsoft.Json.Linq.JObject = GetType(Global.DrawServer.DrawGame).GetField("Drawn_", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Game)
        ' Nothing leaves the slot undrawn. Otherwise the entry gets the number, an empty datax and
        ' the colour Red, and FrmResult shows this as "42 Red".
        Slots(180) = If(Number Is Nothing, Nothing, New Newtonsoft.Json.Linq.JObject From {{"datanumber", Number}, {"datax", ""}, {"color", "Red"}})
    End Sub

    ''' <summary>
    ''' Opens F modally, as a game screen's button does, and waits until it shows; Closed turns True
    ''' when ShowDialog returns.
    ''' </summary>
    Private Function Open(ByVal F As Form, ByVal Closed As Threading.ManualResetEvent) As Boolean
        ' ShowDialog runs its own loop on the UI thread until the form closes. It is posted, not
        ' awaited, so this thread can go on to wait for Visible. Closed is set only once that loop
        ' ends.
        PostUI(Sub()
                   F.ShowDialog()
                   Closed.Set()
               End Sub)
        Return WaitFor(Function() F.Visible)
    End Function

    ''' <summary>
    ''' Closes F with its Close button, or with Esc, and waits until ShowDialog has returned.
    ''' </summary>
    Private Sub Shut(ByVal F As Form, ByVal Closed As Threading.ManualResetEvent, Optional ByVal WithEsc As Boolean = False)
        If WithEsc Then
            ' The key goes to the date picker, as a pressed key goes to the focused control.
            OnUI(Sub()
                     Dim Picker As Control = F.Controls("DtpDay")
                     ' &H100 is WM_KEYDOWN. ProcessKeyMessage is protected, so it is invoked by
                     ' reflection on the picker with its real handle.
                     GetType(Control).GetMethod("ProcessKeyMessage", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Picker, {Message.Create(Picker.Handle, &H100, New IntPtr(Keys.Escape), IntPtr.Zero)})
                 End Sub)
        Else
            OnUI(Sub() CType(F.Controls("BtnClose"), Button).PerformClick())
        End If
        ' This waits up to 5 seconds for ShowDialog to return.
        Assert.True(Closed.WaitOne(5000))
        Assert.False(OnUI(Function() F.Visible))
        ' The reset lets the same event serve the next dialog opened by the caller.
        Closed.Reset()
    End Sub

    Private Function Rows(ByVal List As ListView) As String()
        ' Each row is flattened to its subitem texts joined by "|", for example "2 Digit|11:55
        ' PM|<barcode>|2.00". Whole rows can then be compared as strings.
        Return OnUI(Function() List.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToArray)
    End Function

    <Fact>
    Public Sub AfterTwoSalesAndAClaimEachDialogShowsTheTicketsTheDrawAndTheTotals()
        Assert.True(Login("1002", "4321"))
        Dim Api As New ClsAPI_2Digit
        ' One unit shows as 2.00 and two units as 4.00 in the ticket list, so the two tickets
        ' total 6.00.
        Dim Won As String = Sell(Api, "42", 1), Lost As String = Sell(Api, "17", 2), Amount As String = ""
        SetLastDraw("42")
        Try
            ' Slot 180 is drawn as 42 before the claim, so the ticket for 42 is a winner.
            Assert.True(Api.Claim(Won, "1", Amount), Api.GetLastError)
            Dim Forms As GAME.bat.My.MyProject.MyForms = GAME.bat.My.MyProject.Forms
            Dim Closed As New Threading.ManualResetEvent(False)

            Assert.True(Open(Forms.FrmBetDetail, Closed))
            Assert.Equal({"2 Digit|" & Last & "|" & Won & "|2.00", "2 Digit|" & Last & "|" & Lost & "|4.00"}, Rows(Forms.FrmBetDetail.LvTickets))
            Assert.Equal("Tickets: 2   Total: 6.00", OnUI(Function() Forms.FrmBetDetail.LbTotal.Text))
            Shut(Forms.FrmBetDetail, Closed)
            Assert.True(Open(Forms.FrmResult, Closed))
            Assert.Contains("2 Digit|" & Last & "|42 Red", Rows(Forms.FrmResult.LvResults))
            Shut(Forms.FrmResult, Closed)
            Assert.True(Open(Forms.FrmReport, Closed))
            ' Claims of 180.00 against sales of 6.00 give a net of 6.00 − 180.00 = −174.00.
            Assert.Equal({"Sales: 6.00", "Claims: 180.00", "Net: -174.00"}, OnUI(Function() {Forms.FrmReport.LbSales.Text, Forms.FrmReport.LbClaims.Text, Forms.FrmReport.LbNet.Text}))
            Shut(Forms.FrmReport, Closed)
        Finally
            ' This runs in Finally, so slot 180 is undrawn again even after a failed assertion,
            ' and later tests still see it pending.
            SetLastDraw(Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub ADayWithNoSalesShowsAnEmptyListAndZeroTotals()
        Assert.True(Login())
        ' A sale today makes the list non-empty first. The empty list that follows can then only
        ' come from changing the date.
        Sell(New ClsAPI_2Digit, "33", 1)
        Dim Forms As GAME.bat.My.MyProject.MyForms = GAME.bat.My.MyProject.Forms
        Dim Closed As New Threading.ManualResetEvent(False)
        Dim Yesterday As Date = Today.AddDays(-1)

        Assert.True(Open(Forms.FrmBetDetail, Closed))
        Assert.NotEmpty(Rows(Forms.FrmBetDetail.LvTickets))
        OnUI(Sub() Forms.FrmBetDetail.DtpDay.Value = Yesterday)
        Assert.Empty(Rows(Forms.FrmBetDetail.LvTickets))
        Assert.Equal("Tickets: 0   Total: 0.00", OnUI(Function() Forms.FrmBetDetail.LbTotal.Text))
        Shut(Forms.FrmBetDetail, Closed)

        Assert.True(Open(Forms.FrmResult, Closed))
        OnUI(Sub() Forms.FrmResult.DtpDay.Value = Yesterday)
        Assert.Empty(Rows(Forms.FrmResult.LvResults))
        Assert.Equal("Draws: 0", OnUI(Function() Forms.FrmResult.LbTotal.Text))
        Shut(Forms.FrmResult, Closed)

        Assert.True(Open(Forms.FrmReport, Closed))
        ' Today's sale must show before the date change, so the zero totals can only come from the
        ' date change.
        Assert.NotEqual("Sales: 0.00", OnUI(Function() Forms.FrmReport.LbSales.Text))
        OnUI(Sub() Forms.FrmReport.DtpDay.Value = Yesterday)
        Assert.Equal({"Sales: 0.00", "Claims: 0.00", "Net: 0.00"}, OnUI(Function() {Forms.FrmReport.LbSales.Text, Forms.FrmReport.LbClaims.Text, Forms.FrmReport.LbNet.Text}))
        Shut(Forms.FrmReport, Closed)
    End Sub

    <Fact>
    Public Sub EscClosesEachDialogAndReopeningShowsTheLatestSale()
        Assert.True(Login())
        Dim Forms As GAME.bat.My.MyProject.MyForms = GAME.bat.My.MyProject.Forms
        Dim Closed As New Threading.ManualResetEvent(False)
        For Each F As Form In {Forms.FrmBetDetail, Forms.FrmResult, Forms.FrmReport}
            Assert.True(Open(F, Closed))
            Shut(F, Closed, True)
        Next
        ' The dialogs are kept after closing; the next opening reads the sales again.
        Dim Barcode As String = Sell(New ClsAPI_2Digit, "08", 1)
        Assert.True(Open(Forms.FrmBetDetail, Closed))
        Assert.Contains("2 Digit|" & Last & "|" & Barcode & "|2.00", Rows(Forms.FrmBetDetail.LvTickets))
        Shut(Forms.FrmBetDetail, Closed, True)
    End Sub

    <Fact>
    Public Sub AnExpiredSessionShowsTheServersMessageAndEmptiesEachDialog()
        Assert.True(Login("1002", "4321"))
        Dim Forms As GAME.bat.My.MyProject.MyForms = GAME.bat.My.MyProject.Forms
        Dim Closed As New Threading.ManualResetEvent(False)
        ' With this token, each dialog's load gets a refusal from the server.
        LifetimeToken_2Digit = "expired"
        Try
            For Each F As Form In {Forms.FrmBetDetail, Forms.FrmResult, Forms.FrmReport}
                PostUI(Sub()
                           F.ShowDialog()
                           Closed.Set()
                       End Sub)
                ' The error box is shown before the dialog becomes visible, so it must be
                ' dismissed first. Its text must not be empty.
                Assert.NotEqual("", CloseMessageBox())
                Assert.True(WaitFor(Function() F.Visible))
                Shut(F, Closed)
            Next
            Assert.Empty(Rows(Forms.FrmBetDetail.LvTickets))
            Assert.Equal("Sales: 0.00", OnUI(Function() Forms.FrmReport.LbSales.Text))
        Finally
            ' Logging in again in Finally gives a valid token back to the tests that follow.
            Assert.True(Login("1002", "4321"))
        End Try
    End Sub
End Class
