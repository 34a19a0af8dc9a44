Imports System.Reflection

''' <summary>
''' Dear: its login dialog and game screen against the stand-in's /dear/ calls.
''' </summary>
Public Class DearTests
    Private Const Email As String = "dear@counter.one"
    ''' <summary>
    ''' Where FrmLogin_Dear keeps the saved email (beside the program: here the test host); removed after each test.
    ''' </summary>
    Private Shared ReadOnly Saved As String = IO.Path.Combine(Application.StartupPath, "dear_user.txt")

    ''' <summary>
    ''' A key pressed on a form (KeyPreview): its KeyDown handlers get it.
    ''' </summary>
    Private Shared Sub Press(ByVal F As Form, ByVal Key As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {New KeyEventArgs(Key)})
    End Sub

    ''' <summary>
    ''' Opens FrmLogin_Dear as the game screens' Dear buttons do (ShowDialog) and returns it once shown.
    ''' </summary>
    Private Shared Function OpenLogin(ByVal Result As Action(Of DialogResult)) As FrmLogin_Dear
        Dim F As FrmLogin_Dear = Nothing
        PostUI(Sub()
                   F = New FrmLogin_Dear
                   Result(F.ShowDialog())
               End Sub)
        Assert.True(WaitFor(Function() F IsNot Nothing AndAlso F.Visible))
        Return F
    End Function

    Private Shared Function SignIn(ByVal F As FrmLogin_Dear, ByVal User As String, ByVal Pass As String) As Boolean
        OnUI(Sub()
                 If User <> "" Then F.TbEmail.Text = User
                 F.TbPassword.Text = Pass
                 F.BtnLogin.PerformClick()
             End Sub)
        Return WaitFor(Function() Not F.Visible OrElse (F.LbError.Visible And F.BtnLogin.Enabled))
    End Function

    ''' <summary>
    ''' Logs in to Dear through FrmLogin_Dear (first-time mode) and opens the game screen with its
    ''' settings and series loaded.
    ''' </summary>
    Private Shared Function OpenGame(Optional ByVal User As String = Email, Optional ByVal Pass As String = "dear1234") As FrmGame_Dear
        Assert.True(Login())
        IO.File.Delete(Saved)
        Dim R As DialogResult
        Dim L As FrmLogin_Dear = OpenLogin(Sub(x) R = x)
        SignIn(L, User, Pass)
        Assert.True(WaitFor(Function() R = DialogResult.OK))
        IO.File.Delete(Saved)
        ' Cleared so the quantity lists fill only when the screen's own load has read the series.
        SeriesList_Dear.Clear()
        Dim G As FrmGame_Dear = OnUI(Function()
                                         Dim F As New FrmGame_Dear
                                         F.Show()
                                         Return F
                                     End Function)
        Assert.True(WaitFor(Function() G.CbQty_R1.Items.Count = 5))
        Return G
    End Function

    ''' <summary>
    ''' Runs Test on an open game screen, then puts the stand-in's clock back and closes the screen.
    ''' </summary>
    Private Shared Sub WithGame(ByVal Test As Action(Of FrmGame_Dear), Optional ByVal User As String = Email, Optional ByVal Pass As String = "dear1234")
        Dim G As FrmGame_Dear = OpenGame(User, Pass)
        Try
            Test(G)
        Finally
            Stand.DearShift = TimeSpan.Zero
            OnUI(Sub() G.Close())
        End Try
    End Sub

    <Fact>
    Public Sub LoginSavesTheEmailOffersItWithItsPinAndChangeForgetsIt()
        IO.File.Delete(Saved)
        Dim R As DialogResult
        Dim F As FrmLogin_Dear = OpenLogin(Sub(x) R = x)
        Assert.True(OnUI(Function() F.TbEmail.Visible))
        SignIn(F, Email, "dear1234")
        Assert.True(WaitFor(Function() R = DialogResult.OK))
        Assert.Equal(Email, IO.File.ReadAllText(Saved))
        Assert.Equal(Stand.DearUsers(Email).Balance, Balance_Dear)
        Assert.Equal(5, SeriesList_Dear.Count)

        ' The next time the saved user signs in with the PIN.
        R = DialogResult.None
        F = OpenLogin(Sub(x) R = x)
        Assert.Equal(Email, OnUI(Function() F.LbSavedUser.Text))
        Assert.False(OnUI(Function() F.TbEmail.Visible))
        SignIn(F, "", "246810")
        Assert.True(WaitFor(Function() R = DialogResult.OK))

        ' Change forgets the saved user; Esc cancels.
        R = DialogResult.None
        F = OpenLogin(Sub(x) R = x)
        OnUI(Sub() F.BtnChangeUser.PerformClick())
        Assert.False(IO.File.Exists(Saved))
        Assert.True(OnUI(Function() F.TbEmail.Visible))
        OnUI(Sub() Press(F, Keys.Escape))
        Assert.True(WaitFor(Function() R = DialogResult.Cancel))
    End Sub

    <Fact>
    Public Sub AWrongPasswordShowsTheServersMessageAndAShortPinIsRefused()
        IO.File.Delete(Saved)
        Dim R As DialogResult
        Dim F As FrmLogin_Dear = OpenLogin(Sub(x) R = x)
        Assert.True(SignIn(F, Email, "wrong"))
        Assert.Equal("Invalid email or password", OnUI(Function() F.LbError.Text))
        Assert.True(OnUI(Function() F.Visible))
        OnUI(Sub() F.BtnCancel.PerformClick())
        Assert.True(WaitFor(Function() R = DialogResult.Cancel))

        IO.File.WriteAllText(Saved, Email)
        F = OpenLogin(Sub(x) R = x)
        Assert.True(SignIn(F, "", "2468"))
        Assert.Equal("Please enter all 6 digits.", OnUI(Function() F.LbError.Text))
        Assert.True(SignIn(F, "", "111111"))
        Assert.Equal("Invalid email or password", OnUI(Function() F.LbError.Text))
        OnUI(Sub() Press(F, Keys.Escape))
        Assert.True(WaitFor(Function() R = DialogResult.Cancel))
        IO.File.Delete(Saved)
    End Sub

    <Fact>
    Public Sub TheScreenShowsTheIstClockThePastSessionsDisabledAndTheServersSeries()
        WithGame(Sub(G)
            Assert.True(WaitFor(Function() Math.Abs((Date.Parse(IstNow.ToString("hh:mm:ss tt")) - Date.Parse(G.LbTime.Text)).TotalSeconds) <= 2))
            OnUI(Sub()
                     Dim Now_ As TimeSpan = IstNow.TimeOfDay
                     Assert.Equal(IstNow.ToString("dd-MMM-yyyy"), G.LbCurrentDate.Text)
                     Assert.Equal(Now_ < New TimeSpan(12, 45, 0), G.Btn1PM.Enabled)
                     Assert.Equal(Now_ < New TimeSpan(17, 45, 0), G.Btn6PM.Enabled)
                     Assert.Equal(Now_ < New TimeSpan(19, 45, 0), G.Btn8PM.Enabled)
                     If NextDrawSession_Dear > 0 Then
                         Dim Left As TimeSpan = NextDrawTime_Dear.AddMinutes(-15) - IstNow
                         Assert.InRange(TimeSpan.Parse(G.LbTimeLeft.Text), Left.Add(TimeSpan.FromSeconds(-2)), Left.Add(TimeSpan.FromSeconds(2)))
                     Else
                         Assert.Equal("Closed", G.LbTimeLeft.Text)
                     End If
                     Assert.Equal({"5", "10", "25", "50", "100"}, G.CbQty_R4.Items.Cast(Of String).ToArray())
                 End Sub)
                 End Sub)
    End Sub

    ''' <summary>
    ''' The 8 PM session, open for another hour on the screen and on the stand-in whatever the time.
    ''' </summary>
    Private Shared Sub OpenSession()
        Stand.DearShift = IstNow.Date.AddHours(12) - IstNow
        NextDrawSession_Dear = 3
        NextDrawTime_Dear = IstNow.AddHours(1)
    End Sub

    <Fact>
    Public Sub BuyingTypedAndRandomRowsDebitsTheBalancePrintsAReceiptAndResetsTheRows()
        WithGame(Sub(G)
            Dim Before As Double = Stand.DearUsers(Email).Balance
            OnUI(Sub()
                     OpenSession()
                     G.TbDigits_R1.Text = "04519"
                     G.CbQty_R1.SelectedItem = "10"
                     G.BtnRandom_R2.PerformClick()
                     G.CbQty_R2.SelectedItem = "25"
                     Assert.Matches("^\d{5}$", G.TbDigits_R2.Text)
                     Assert.Equal("₹210", G.LbTotal.Text)
                 End Sub)
            Dim Numbers As String = OnUI(Function() G.TbDigits_R1.Text & "," & G.TbDigits_R2.Text)
            PostUI(Sub() Press(G, Keys.F12))
            ' No printer here: FrmPrint's own message about it, if any, is closed.
            Assert.True(WaitFor(Function() G.TbDigits_R1.Text = "" OrElse Application.OpenForms.Cast(Of Form).Any(Function(x) x.GetType().Name = "MessageBoxForm")))
            CloseMessageBox(1)
            Assert.Equal(Before - 210, Stand.DearUsers(Email).Balance)
            OnUI(Sub()
                     Assert.Equal(Format(Before - 210, "0.00"), G.LbBalance.Text)
                     Assert.Equal("", G.TbDigits_R1.Text)
                     Assert.Equal("", G.TbDigits_R2.Text)
                     Assert.Equal("₹0", G.LbTotal.Text)
                 End Sub)
            Dim Receipt() As String = OnUI(Function() Forms().FrmPrint.Prp_Lines)
            Assert.Equal({Email, "8:00 PM", Numbers, "Total: Rs. 210"}, {Receipt(0), Receipt(3), Receipt(6), Receipt(8)})
            Assert.Matches("^\d{8,}$", Receipt(7))
                 End Sub)
    End Sub

    ''' <summary>
    ''' Clicks Buy and returns the message box it opens.
    ''' </summary>
    Private Shared Function Buy(ByVal G As FrmGame_Dear, Optional ByVal Before As Action = Nothing) As String
        PostUI(Sub()
                   If Before IsNot Nothing Then Before()
                   G.BtnBuy.PerformClick()
               End Sub)
        Return CloseMessageBox()
    End Function

    <Fact>
    Public Sub ShortOrEqualRowsAClosedSessionAndARefusedSaleAreRefusedWithTheirMessage()
        WithGame(Sub(G)
            OnUI(Sub()
                     OpenSession()
                     G.TbDigits_R1.Text = "1234"
                 End Sub)
            Assert.Contains("Please complete at least one row", Buy(G))
            ' Five characters pasted in, one of them not a digit, are no complete row either.
            OnUI(Sub() G.TbDigits_R1.Text = "12a45")
            Assert.Contains("Please complete at least one row", Buy(G))
            OnUI(Sub()
                     G.TbDigits_R1.Text = "12345"
                     G.TbDigits_R3.Text = "12345"
                 End Sub)
            Assert.Contains("Duplicate number combination in rows. Please change row 3.", Buy(G))
            OnUI(Sub() G.TbDigits_R3.Text = "")
            ' Set in the same UI call as the click, before a tick moves to the next open session.
            Assert.Contains("Ticket purchase is closed for this draw.", Buy(G, Sub() NextDrawTime_Dear = IstNow.AddMinutes(10)))
            Assert.Contains("Purchase failed: Insufficient balance", Buy(G, AddressOf OpenSession))
            Assert.Equal(20, Stand.DearUsers("dear@counter.two").Balance)
            Assert.Equal("12345", OnUI(Function() G.TbDigits_R1.Text))
                 End Sub, "dear@counter.two", "two4321")
    End Sub

    <Fact>
    Public Sub WhenADrawTimePassesItsResultIsPlayedOnceDrawnAndTheBalanceReadBack()
        WithGame(Sub(G)
            ' 1 PM has passed on the screen (as its tick marks it) but not yet on the stand-in.
            Stand.DearShift = IstNow.Date.AddHours(13).AddSeconds(-30) - IstNow
            Stand.DearUsers(Email).Balance = 4321
            OnUI(Sub()
                     ResultsCount_Dear = 0
                     DrawTimeReached_Dear = True
                 End Sub)
            Threading.Thread.Sleep(2500)
            Assert.Equal(0, ResultsCount_Dear)
            Assert.Empty(OnUI(Function() Application.OpenForms.OfType(Of FrmResultAnim_Dear).ToList()))

            Stand.DearShift = IstNow.Date.AddHours(13).AddSeconds(5) - IstNow
            Dim Anim As FrmResultAnim_Dear = Nothing
            Assert.True(WaitFor(Function()
                                    Anim = Application.OpenForms.OfType(Of FrmResultAnim_Dear).FirstOrDefault()
                                    Return Anim IsNot Nothing
                                End Function))
            Assert.Equal(Stand.DearDraws(IstNow.ToString("yyyy-MM-dd") & " 1").Values(Of Integer), Anim.DrawDigits)
            Assert.Equal("Draw Time : 01:00 PM", OnUI(Function() Anim.LbDrawTime.Text))
            Assert.Equal("4321.00", OnUI(Function() G.LbBalance.Text))
            Assert.True(WaitFor(Function() Anim.IsDisposed, 25))
                 End Sub)
    End Sub

    <Fact>
    Public Sub ClearResetsTheRowsAndExitReturnsToTheHomeScreenAndTheScreenRunsAgainWhenReshown()
        Dim G As FrmGame_Dear = OpenGame()
        OnUI(Sub()
                 G.BtnRandom_R1.PerformClick()
                 G.BtnRandom_R4.PerformClick()
                 Assert.NotEqual("₹0", G.LbTotal.Text)
                 G.BtnClear.PerformClick()
                 Assert.Equal("", G.TbDigits_R1.Text)
                 Assert.Equal("", G.TbDigits_R4.Text)
                 Assert.Equal("₹0", G.LbTotal.Text)
                 G.BtnExit.PerformClick()
                 Assert.False(G.Visible)
                 Assert.True(Forms().FrmHome.Visible)
                 Forms().FrmHome.Hide()
                 G.Show()
             End Sub)
        ' Shown again (as the Dear start buttons do), its clock runs again.
        Dim Shown As String = OnUI(Function() G.LbTime.Text)
        Assert.True(WaitFor(Function() G.LbTime.Text <> Shown, 3))
        OnUI(Sub() G.Close())
    End Sub
End Class
