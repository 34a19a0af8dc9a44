Imports System.Threading

' The program's state is process-wide (ModGlobal), so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
<Assembly: CloseFormsAfterTest>

''' <summary>
''' Runs the program's forms on one UI thread with a message loop, as the program does, against a
''' draw server stand-in on 127.0.0.1 that every test shares (port 18808, or GAMEBAT_TEST_PORT).
''' </summary>
Public Module Harness
    Private UIThread As Thread
    Private UIContext As Form
    Private Server As Global.DrawServer.DrawServer
    Private ReadOnly StartLock As New Object

    Public Sub EnsureStarted()
        SyncLock StartLock
            If Server Is Nothing Then
                ' The program's settings for a run on this machine: the stand-in below, debug mode.
                Dim Port As String = If(Environment.GetEnvironmentVariable("GAMEBAT_TEST_PORT"), "18808")
                GAME.bat.My.MySettings.Default("DrawServerURL") = "http://127.0.0.1:" & Port & "/api/"
                GAME.bat.My.MySettings.Default("DearServerURL") = "http://127.0.0.1:" & Port & "/dear/"
                GAME.bat.My.MySettings.Default("UpdateURL") = "http://127.0.0.1:" & Port & "/update/GAME.bat.exe"
                DEBUG_MODE = 1
                Server = New Global.DrawServer.DrawServer(CInt(Port), GetType(Harness).Assembly.Location)
                Server.Start()
            End If
            ' Quit ends the message loop (Application.Exit); the next test gets a new UI thread.
            If UIThread Is Nothing OrElse Not UIThread.IsAlive Then
                Dim Ready As New ManualResetEvent(False)
                UIThread = New Thread(Sub()
                                          UIContext = New Form With {.ShowInTaskbar = False, .Opacity = 0}
                                          Dim H As IntPtr = UIContext.Handle
                                          Ready.Set()
                                          Application.Run()
                                      End Sub) With {.IsBackground = True}
                UIThread.SetApartmentState(ApartmentState.STA)
                UIThread.Start()
                Ready.WaitOne()
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Waits up to Seconds for the UI thread's message loop to end, as the program's does at Quit.
    ''' </summary>
    Public Function WaitForExit(Optional ByVal Seconds As Integer = 10) As Boolean
        Return UIThread.Join(Seconds * 1000)
    End Function

    ''' <summary>
    ''' The program's default form instances (My.Forms), which are the calling thread's: use it on the UI thread.
    ''' </summary>
    Friend Function Forms() As GAME.bat.My.MyProject.MyForms
        Return GAME.bat.My.MyProject.Forms
    End Function

    ''' <summary>
    ''' Stops and disposes every form a test left open (their loops end on their stop flags) and
    ''' waits for their threads, so that the next test sees none of their windows or messages.
    ''' </summary>
    Public Sub CloseForms()
        If UIThread Is Nothing OrElse Not UIThread.IsAlive Then Return
        For Pass As Integer = 1 To 2
            OnUI(Sub()
                     For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
                         If F Is UIContext Then Continue For
                         For Each Flag As String In {"Prp_StopNextDrawLeftTime", "Prp_StopCurrentTime", "DoUntilProcessGetGameOptions"}
                             If F.GetType().GetField(Flag) IsNot Nothing Then F.GetType().GetField(Flag).SetValue(F, True)
                         Next
                         F.Dispose()
                     Next
                 End Sub)
            Thread.Sleep(1200)
        Next
        GAME_2DIGIT_LOADED = False : GAME_120_CARDS_LOADED = False : GAME_120_DIGITS_LOADED = False
        GAME_PICK3_LOADED = False : GAME_DICE_LOADED = False : GAME_DJL_LOADED = False : GAME_DEAR_LOADED = False
        IsLogin = False
    End Sub

    Public ReadOnly Property Stand As Global.DrawServer.DrawServer
        Get
            EnsureStarted()
            Return Server
        End Get
    End Property

    ''' <summary>
    ''' Runs Action on the UI thread and returns its result.
    ''' </summary>
    Public Function OnUI(Of T)(ByVal Action As Func(Of T)) As T
        EnsureStarted()
        Return CType(UIContext.Invoke(Action), T)
    End Function

    Public Sub OnUI(ByVal Action As Action)
        EnsureStarted()
        UIContext.Invoke(Action)
    End Sub

    ''' <summary>
    ''' Starts Action on the UI thread without waiting, for a call that opens a modal box.
    ''' </summary>
    Public Sub PostUI(ByVal Action As Action)
        EnsureStarted()
        UIContext.BeginInvoke(Action)
    End Sub

    ''' <summary>
    ''' Waits up to Seconds for Condition, checked on the UI thread.
    ''' </summary>
    Public Function WaitFor(ByVal Condition As Func(Of Boolean), Optional ByVal Seconds As Integer = 10) As Boolean
        Dim Until As DateTime = Now.AddSeconds(Seconds)
        While Now < Until
            If OnUI(Condition) Then Return True
            Thread.Sleep(100)
        End While
        Return False
    End Function

    ''' <summary>
    ''' Waits for a message box to open, closes it and returns its text ("" when none opened).
    ''' </summary>
    Public Function CloseMessageBox(Optional ByVal Seconds As Integer = 10) As String
        Dim Text As String = ""
        WaitFor(Function()
                    For Each F As Form In Application.OpenForms
                        If F.GetType().Name = "MessageBoxForm" Then
                            ' Mono's message box draws its text: read it from the form's string fields.
                            Text = String.Join(" ", F.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
                                .Where(Function(fi) fi.FieldType Is GetType(String)).Select(Function(fi) fi.GetValue(F))) & " " & F.Text
                            F.Close()
                            Return True
                        End If
                    Next
                    Return False
                End Function, Seconds)
        Return Text.Trim
    End Function

    ''' <summary>
    ''' Logs in through FrmLogin, opens every game screen but Dear with the start buttons, each one
    ''' left hidden and disabled as a user leaves it, then goes on by the start buttons of Path.
    ''' Returns the game screens, the one shown first.
    ''' </summary>
    Public Function OpenEveryGame(ParamArray Path() As String) As List(Of Form)
        Dim Games As Func(Of IEnumerable(Of Form)) = Function() Application.OpenForms.Cast(Of Form).Where(Function(F) F.Name.StartsWith("FrmGame_"))
        OnUI(Sub()
                 GAME.bat.My.MyProject.Forms.FrmLogin.Show()
                 GAME.bat.My.MyProject.Forms.FrmLogin.TbUserName.Text = "1001"
                 GAME.bat.My.MyProject.Forms.FrmLogin.TbPassword.Text = "1234"
                 GAME.bat.My.MyProject.Forms.FrmLogin.BtnLogin.PerformClick()
             End Sub)
        For Each Game As String In {"DJL", "120Cards", "120Digits", "Pick3", "Dice"}.Concat(Path)
            OnUI(Sub() CType(Games().Single(Function(F) F.Visible).Controls.Find("BtnStart_" & Game, True)(0), Button).PerformClick())
            ' As a user does, the next click waits for the screen's countdown to start.
            WaitFor(Function() Not Labels(Games().Single(Function(F) F.Visible)).Any(Function(L) L.Text = "00:00:00" Or L.Text = "0:00"))
        Next
        Return OnUI(Function() Games().OrderBy(Function(F) Not F.Visible).ToList())
    End Function

    Private Function Labels(ByVal Parent As Control) As IEnumerable(Of Label)
        Return Parent.Controls.OfType(Of Label).Concat(Parent.Controls.Cast(Of Control).SelectMany(Function(C) Labels(C)))
    End Function

    ''' <summary>
    ''' True when Box, in a results panel, lies wholly within the part its scrolling container shows.
    ''' </summary>
    Public Function InView(ByVal Box As Control) As Boolean
        Return OnUI(Function() Box.Top + Box.Parent.Top >= 0 And Box.Bottom + Box.Parent.Top <= Box.Parent.Parent.ClientSize.Height)
    End Function

    ''' <summary>
    ''' After Exit, answered Yes, on the first of Games: every game screen stopped and closed, and the
    ''' login screen shown.
    ''' </summary>
    Public Sub AssertEveryGameClosed(ByVal Games As List(Of Form))
        Assert.Equal(6, Games.Count)
        Assert.True(WaitFor(Function() Games.All(Function(F) F.IsDisposed) And GAME.bat.My.MyProject.Forms.FrmLogin.Visible, 15),
                    String.Join(", ", Games.Where(Function(F) Not F.IsDisposed).Select(Function(F) F.Name)) & " still open")
        Assert.True(Games.All(Function(F) CBool(F.GetType().GetField("Prp_StopCurrentTime").GetValue(F))))
        Assert.False(IsLogin)
    End Sub

    ''' <summary>
    ''' Logs in through the program's own login call, as FrmLogin does.
    ''' </summary>
    Public Function Login(Optional ByVal User As String = "1001", Optional ByVal Pass As String = "1234") As Boolean
        EnsureStarted()
        Dim Api As New ClsAPI_2Digit
        Return Api.Login(User, Pass)
    End Function
End Module

''' <summary>
''' Runs Harness.CloseForms after every test.
''' </summary>
<AttributeUsage(AttributeTargets.Assembly Or AttributeTargets.Class Or AttributeTargets.Method)>
Public Class CloseFormsAfterTestAttribute
    Inherits Xunit.Sdk.BeforeAfterTestAttribute

    Public Overrides Sub After(ByVal methodUnderTest As Reflection.MethodInfo)
        CloseForms()
    End Sub
End Class
