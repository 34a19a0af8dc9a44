Public Class HomeTests
    <Fact>
    Public Sub HomeShowsItsTitleAndVersion()
        Dim Shown = OnUI(Function()
                             Forms.FrmHome.Show()
                             ' Both texts come back in one array, so one UI call reads the title
                             ' and the version together.
                             Return {Forms.FrmHome.Text, Forms.FrmHome.LblVer.Text}
                         End Function)
        Assert.Equal("Jackpot 1.0", Shown(0))
        Assert.Equal("v1.0." & AppBuildNumber & "." & AppRevision, Shown(1))
        ' The equality alone would pass if the build or revision were empty; this checks that both
        ' are digits.
        Assert.Matches("^v1\.0\.\d+\.\d+$", Shown(1))
    End Sub

    <Fact>
    Public Sub ConnectAndJackpotOpenTheLoginAndClosingItBringsHomeBack()
        For Each Button As String In {"BtnConnect", "BtnJackpot"}
            OnUI(Sub()
                     Forms.FrmHome.Show()
                     CType(Forms.FrmHome.Controls(Button), Button).PerformClick()
                 End Sub)
            Assert.True(OnUI(Function() Forms.FrmLogin.Visible And Not Forms.FrmHome.Visible))
            OnUI(Sub() Forms.FrmLogin.BtnClose.PerformClick())
            Assert.True(OnUI(Function() Forms.FrmHome.Visible))
        Next
    End Sub

    <Fact>
    Public Sub AWrongPasswordShowsTheServersMessageAndStaysOnTheLogin()
        ' PostUI is used because the click opens a modal box that would block Invoke until closed;
        ' the box's own loop still runs the calls CloseMessageBox makes.
        PostUI(Sub()
                   Forms.FrmLogin.Show()
                   Forms.FrmLogin.TbUserName.Text = "1001"
                   Forms.FrmLogin.TbPassword.Text = "wrong"
                   Forms.FrmLogin.BtnLogin.PerformClick()
               End Sub)
        Assert.Contains("Invalid id or password", CloseMessageBox())
        Assert.True(OnUI(Function() Forms.FrmLogin.Visible And Forms.FrmLogin.BtnLogin.Enabled))
        Assert.False(IsLogin)
        OnUI(Sub() Forms.FrmLogin.Hide())
    End Sub

    <Fact>
    Public Sub LoginOpensTheGameScreenAndTheIdIsOfferedAtTheNextStart()
        Dim Saved As String = "C:\Users\Public\Jackpot\user_id.txt"
        OnUI(Sub()
                 Forms.FrmLogin.Show()
                 Forms.FrmLogin.TbUserName.Text = "1001"
                 Forms.FrmLogin.TbPassword.Text = "1234"
                 Forms.FrmLogin.BtnLogin.PerformClick()
             End Sub)
        Assert.True(IsLogin)
        Assert.True(OnUI(Function() Forms.FrmGame_2Digit.Visible And Not Forms.FrmLogin.Visible))
        Assert.Equal("1001", My.Computer.FileSystem.ReadAllText(Saved))
        OnUI(Sub()
                 Forms.FrmGame_2Digit.Close()
                 ' Closing disposes the default instance, so Show makes a new FrmLogin whose user
                 ' name can only come from the saved file.
                 Forms.FrmLogin.Close()
                 Forms.FrmLogin.Show()
             End Sub)
        Assert.Equal("1001", OnUI(Function() Forms.FrmLogin.TbUserName.Text))
        OnUI(Sub() Forms.FrmLogin.Hide())
    End Sub

    <Fact>
    Public Sub QuitClosesTheOpenGameScreensAndEndsTheProgram()
        ' Every game screen opened by the start buttons, the home screen shown as Dear's Exit does.
        Dim Games As List(Of Form) = OpenEveryGame("2Digit", "DJL")
        Dim Closed As Boolean = False
        OnUI(Sub()
                 ' The handler is attached on the UI thread before Quit, so a game screen closed
                 ' by Quit sets Closed.
                 AddHandler Forms.FrmGame_2Digit.FormClosed, Sub() Closed = True
                 Forms.FrmHome.Show()
                 Forms.FrmHome.BtnQuit.PerformClick()
             End Sub)
        ' The join succeeds only if Quit ends the UI thread's message loop.
        Assert.True(WaitForExit())
        Assert.True(Closed)
        Assert.True(Games.All(Function(F) CBool(F.GetType().GetField("Prp_StopCurrentTime").GetValue(F))))
    End Sub
End Class
