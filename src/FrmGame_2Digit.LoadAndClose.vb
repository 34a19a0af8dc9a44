' Runs the lifecycle of the two-digit game window. On load it applies the logo and background
' images and sets window behaviour from the debug and demo flags. It then starts the background
' processes for the draw countdown, the clock, the result list and the game options, and marks the
' game as loaded. On close it raises the stop flags those processes share with the form; if a
' session is logged in, it logs out and shuts down every other game window whose loaded flag is
' set, then shows the login form. Other buttons refresh results through the API class or open the
' bet detail, result and report dialogs modally.
Partial Public Class FrmGame_2Digit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Result labels are declared WithEvents so that Handles clauses in the class can bind to their
    ''' events; their order in this list has no meaning.
    ''' </summary>
    Friend WithEvents LbThirdResult_41 As System.Windows.Forms.Label
    Friend WithEvents LbFourthResult_39 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_35 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_39 As System.Windows.Forms.Label
    Friend WithEvents LbFourthResult_28 As System.Windows.Forms.Label
    Friend WithEvents LbFourthResult_37 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_33 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_37 As System.Windows.Forms.Label
    Friend WithEvents LbFourthResult_20 As System.Windows.Forms.Label
    Friend WithEvents LbFourthResult_36 As System.Windows.Forms.Label
    Friend WithEvents LbFourthResult_34 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_36 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_30 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_34 As System.Windows.Forms.Label
    Friend WithEvents LbFourthResult_23 As System.Windows.Forms.Label
    Friend WithEvents LbFourthResult_32 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_28 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_32 As System.Windows.Forms.Label
    Friend WithEvents LbFourthResult_31 As System.Windows.Forms.Label
    Friend WithEvents LbFourthResult_15 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_31 As System.Windows.Forms.Label
    Friend WithEvents LbFourthResult_29 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_25 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_29 As System.Windows.Forms.Label
    Friend WithEvents LbFourthResult_18 As System.Windows.Forms.Label
    Friend WithEvents LbFourthResult_27 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_23 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_27 As System.Windows.Forms.Label
    Friend WithEvents LbFourthResult_26 As System.Windows.Forms.Label
    Friend WithEvents LbFourthResult_10 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_26 As System.Windows.Forms.Label
    Friend WithEvents LbFourthResult_24 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_20 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_24 As System.Windows.Forms.Label
    Friend WithEvents LbFourthResult_13 As System.Windows.Forms.Label
    Friend WithEvents LbFourthResult_22 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_18 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_22 As System.Windows.Forms.Label
    Friend WithEvents LbFourthResult_21 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_15 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_21 As System.Windows.Forms.Label
    Friend WithEvents LbFourthResult_19 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_19 As System.Windows.Forms.Label
    Friend WithEvents LbFourthResult_17 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_13 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_17 As System.Windows.Forms.Label
    Friend WithEvents LbFourthResult_8 As System.Windows.Forms.Label
    Friend WithEvents LbFourthResult_16 As System.Windows.Forms.Label
    Friend WithEvents LbFourthResult_14 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_16 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_10 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_14 As System.Windows.Forms.Label
    Friend WithEvents LbFourthResult_12 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_8 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_12 As System.Windows.Forms.Label
    Friend WithEvents LbFourthResult_11 As System.Windows.Forms.Label
    Friend WithEvents LbFourthResult_9 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_11 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_9 As System.Windows.Forms.Label
    Friend WithEvents LbFourthResult_7 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_7 As System.Windows.Forms.Label
    Friend WithEvents LbFourthResult_6 As System.Windows.Forms.Label
    Friend WithEvents LbThirdResult_6 As System.Windows.Forms.Label

    Private Sub FrmGame_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Title_2Digit
        ' The logo is loaded only when its file exists, so a missing image leaves the picture box
        ' empty instead of raising an error. The relative path is resolved against the current
        ' working directory.
        If System.IO.File.Exists("Images/Jlogo.png") Then
            PbLogo.ImageLocation = "Images/Jlogo.png"
            PbLogo.Load()
        End If
        LbPhone.Text = ContactPhone_2Digit
        ' A JPG background takes precedence over a PNG. For example, if both files exist, only
        ' background.jpg is loaded, so the image is read from disk at most once.
        If System.IO.File.Exists("Images/background.png") AndAlso Not System.IO.File.Exists("Images/background.jpg") Then
            Me.BackgroundImage = Image.FromFile("Images/background.png")
        End If
        If System.IO.File.Exists("Images/background.jpg") Then
            Me.BackgroundImage = Image.FromFile("Images/background.jpg")
        End If

        ' Outside debug mode the window stays above other windows and the debug button is hidden.
        If DEBUG_MODE = DebugMode.DEBUG_NO Then
            Me.TopMost = True
            BtnDebug.Visible = False
        End If

        ' Demo mode also hides the debug button and starts Timer1 with a fixed dialog border.
        ' Otherwise the form is borderless.
        If DEMO_MODE = DemoMode.DEMO_YES Then
            BtnDebug.Visible = False
            Timer1.Enabled = True
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Else
            Me.FormBorderStyle = FormBorderStyle.None
        End If


        ' Reset to 1 on every load, before login info is refreshed and the background processes
        ' start.
        MRP_2Digit = 1


        UpdateLoginInfo()

        ' The current time is seeded from the Unix timestamp before the countdown and clock
        ' processes are started.
        Prp_CurrentTime = GetDateTimeFromUnix(Timestamp_2Digit)

        StartProcessNextDrawLeftTime()

        StartProcessCurrentTime()

        StartProcessGetResultList()

        StartProcessGetGameOptions()

        ' The loaded flag is set only after every startup step, so close logic that checks such
        ' flags sees this form as loaded only once it is fully started.
        EnableDisableGames(PnlGamesList)
        GAME_2DIGIT_LOADED = True
    End Sub

    Private Sub FrmGame_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' The stop flags are raised first, regardless of login state, so the countdown, clock and
        ' game-options processes can see that the form is closing.
        Prp_StopNextDrawLeftTime = True

        Prp_StopCurrentTime = True

        DoUntilProcessGetGameOptions = True

        ' Logout is attempted only for a logged-in session. After a successful logout, each
        ' sibling game form whose loaded flag is set has its stop flags raised, is re-enabled and
        ' is closed. The DJL form only has its clock flag set.
        If IsLogin Then
            If Logout() Then
                IsLogin = False
                If GAME_120_CARDS_LOADED Then
                    My.Forms.FrmGame_120Cards.Prp_StopCurrentTime = True
                    My.Forms.FrmGame_120Cards.Prp_StopNextDrawLeftTime = True
                    My.Forms.FrmGame_120Cards.DoUntilProcessGetGameOptions = True
                    My.Forms.FrmGame_120Cards.Enabled = True
                    My.Forms.FrmGame_120Cards.Close()
                End If
                If GAME_120_DIGITS_LOADED Then
                    My.Forms.FrmGame_120Digits.Prp_StopCurrentTime = True
                    My.Forms.FrmGame_120Digits.Prp_StopNextDrawLeftTime = True
                    My.Forms.FrmGame_120Digits.DoUntilProcessGetGameOptions = True
                    My.Forms.FrmGame_120Digits.Enabled = True
                    My.Forms.FrmGame_120Digits.Close()
                End If
                If GAME_PICK3_LOADED Then
                    My.Forms.FrmGame_Pick3.Prp_StopCurrentTime = True
                    My.Forms.FrmGame_Pick3.Prp_StopNextDrawLeftTime = True
                    My.Forms.FrmGame_Pick3.DoUntilProcessGetGameOptions = True
                    My.Forms.FrmGame_Pick3.Enabled = True
                    My.Forms.FrmGame_Pick3.Close()
                End If
                If GAME_DICE_LOADED Then
                    My.Forms.FrmGame_Dice.Prp_StopCurrentTime = True
                    My.Forms.FrmGame_Dice.Prp_StopNextDrawLeftTime = True
                    My.Forms.FrmGame_Dice.DoUntilProcessGetGameOptions = True
                    My.Forms.FrmGame_Dice.Enabled = True
                    My.Forms.FrmGame_Dice.Close()
                End If
                If GAME_DJL_LOADED Then
                    My.Forms.FrmGame_DJL.Prp_StopCurrentTime = True
                    My.Forms.FrmGame_DJL.Enabled = True
                    My.Forms.FrmGame_DJL.Close()
                End If
                Me.Close()
            Else
                BtnExit.Enabled = True
                Exit Sub
            End If
        End If

        ' Reached when no session was logged in or after a successful logout.
        My.Forms.FrmLogin.Show()
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        ' Answering No leaves the form untouched. Only Yes goes on to shut down.
        If MsgBox("Do you want exit?", CType(MsgBoxStyle.Question + MsgBoxStyle.YesNo, MsgBoxStyle)) = MsgBoxResult.No Then Return

        ' Disabled while closing so that repeated clicks cannot start a second shutdown.
        BtnExit.Enabled = False

        Prp_StopNextDrawLeftTime = True

        Prp_StopCurrentTime = True

        DoUntilProcessGetGameOptions = True

        ' Close raises the Closed event, whose handler performs the logout and shows the login
        ' form.
        Me.Close()

        BtnExit.Enabled = True
    End Sub

    Private Sub BtnUpdateResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUpdateResult.Click
        Dim API = New ClsAPI_2Digit()

        ' The button stays disabled while the result request runs, which prevents overlapping
        ' requests.
        BtnUpdateResult.Enabled = False

        ' On success the fetched list is written to the result labels starting from index 0. On
        ' failure the API's last error is shown, and the button is re-enabled before the early
        ' return.
        If API.ResultList(Prp_ResultLists) Then
            Dim iRow As Integer = 179

            SetResultValues(Prp_ResultLists, 0)

            If iRow < 0 Then iRow = 0
        Else
            MsgBox(API.GetLastError(), vbCritical)
            BtnUpdateResult.Enabled = True
            Exit Sub
        End If

        BtnUpdateResult.Enabled = True
    End Sub

    Private Sub BtnBetDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBetDetails.Click
        ' Shown modally, so this form waits until the dialog is closed.
        My.Forms.FrmBetDetail.ShowDialog()
    End Sub

    Private Sub BtnResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnResult.Click
        ' Opened as a modal dialog, blocking input to this form until the results window is
        ' dismissed.
        My.Forms.FrmResult.ShowDialog()
    End Sub

    Private Sub BtnReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnReport.Click
        ' The report form also opens modally and returns control here only once it is closed.
        My.Forms.FrmReport.ShowDialog()
    End Sub
End Class
