' Runs the Pick3 game window: loading it, closing it, and selling tickets from it. On load it sets
' up the logo, background and window mode, then fetches game options and starts the background
' processes for the clock, the draw countdown, results and options. Closing the form, or
' confirming BtnExit, sets the stop flags for those processes and shows FrmLogin. A confirmed exit
' while logged in also closes every other game form whose loaded flag is set. BtnPrint reads the
' placed bets, works out which draw ids to book, calls Api.Sale and prints a receipt on success.
Imports System.Threading
Imports System.IO

Partial Public Class FrmGame_Pick3
    Inherits System.Windows.Forms.Form

    Private Sub FrmGame_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Title_Pick3
        ' Paths are relative to the working directory, so the logo is shown only if
        ' Images/Jlogo.png exists there.
        If System.IO.File.Exists("Images/Jlogo.png") Then PbLogo.ImageLocation = "Images/Jlogo.png" : PbLogo.Load()
        LbPhone.Text = ContactPhone_Pick3
        Lbresulttm.Text = resulttm_Pick3
        ' When both background files exist, only the jpg is loaded; the png is used only when
        ' there is no jpg.
        If System.IO.File.Exists("Images/background.png") AndAlso Not System.IO.File.Exists("Images/background.jpg") Then Me.BackgroundImage = System.Drawing.Bitmap.FromFile("Images/background.png")
        If System.IO.File.Exists("Images/background.jpg") Then Me.BackgroundImage = System.Drawing.Bitmap.FromFile("Images/background.jpg")

        If DEBUG_MODE = 0 Then
            Me.TopMost = True
            BtnDebug.Visible = False
        End If

        ' DEMO_MODE -1 gives a normal bordered window with Timer1 running; any other value gives a
        ' borderless window.
        If DEMO_MODE = -1 Then
            BtnDebug.Visible = False
            Timer1.Enabled = True
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Else
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        End If

        ' MRP_Pick3 is set here before any sale, and later passed to PrintBuyReceipt.
        MRP_Pick3 = 1
        ' The name and server time shown at once come from this game's options.
        Call (New ClsAPI_Pick3).GetGameOptions()
        UpdateLoginInfo()
        Prp_CurrentTime = GetDateTimeFromUnix(Timestamp_Pick3)
        ' Closing the form sets Prp_StopCurrentTime, Prp_StopNextDrawLeftTime and
        ' DoUntilProcessGetGameOptions; no flag for the result-list process is set on close.
        StartProcessCurrentTime()
        StartProcessNextDrawLeftTime()
        StartProcessGetResultList()
        StartProcessGetGameOptions()
        CbType0002.Text = "ST"
        CbType0305.SelectedIndex = 1
        CbType0608.SelectedIndex = 2
        CbType0911.SelectedIndex = 3
        EnableDisableGames(PnlGamesList)
        ' Set last, so the flag turns True only once every setup step above has run.
        GAME_PICK3_LOADED = True
    End Sub

    Private Sub FrmGame_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Prp_StopNextDrawLeftTime = True
        Prp_StopCurrentTime = True
        DoUntilProcessGetGameOptions = True
        ' If logged in and Logout returns False, the method returns without showing FrmLogin.
        If IsLogin Then
            If Logout() Then
                FrmLogin.Show()
            Else
                Exit Sub
            End If
        End If
        FrmLogin.Show()
    End Sub

    Private Sub BtnExit_Click(sender As Object, e As EventArgs) Handles BtnExit.Click

        If MsgBox("Do you want exit?", vbQuestion + vbYesNo) = vbNo Then
            Exit Sub
        End If

        ' Kept disabled while the exit runs so a second click cannot start another one; the
        ' failed-logout branch enables it again.
        BtnExit.Enabled = False
        If IsLogin Then
            If Logout() Then
                IsLogin = False
                If GAME_2DIGIT_LOADED Then
                    FrmGame_2Digit.Prp_StopCurrentTime = True
                    FrmGame_2Digit.Prp_StopNextDrawLeftTime = True
                    FrmGame_2Digit.DoUntilProcessGetGameOptions = True
                    FrmGame_2Digit.Enabled = True
                    FrmGame_2Digit.Close()
                End If

                If GAME_120_CARDS_LOADED Then
                    FrmGame_120Cards.Prp_StopCurrentTime = True
                    FrmGame_120Cards.Prp_StopNextDrawLeftTime = True
                    FrmGame_120Cards.DoUntilProcessGetGameOptions = True
                    FrmGame_120Cards.Enabled = True
                    FrmGame_120Cards.Close()
                End If

                If GAME_120_DIGITS_LOADED Then
                    FrmGame_120Digits.Prp_StopCurrentTime = True
                    FrmGame_120Digits.Prp_StopNextDrawLeftTime = True
                    FrmGame_120Digits.DoUntilProcessGetGameOptions = True
                    FrmGame_120Digits.Enabled = True
                    FrmGame_120Digits.Close()
                End If

                If GAME_DICE_LOADED Then
                    FrmGame_Dice.Prp_StopCurrentTime = True
                    FrmGame_Dice.Prp_StopNextDrawLeftTime = True
                    FrmGame_Dice.DoUntilProcessGetGameOptions = True
                    FrmGame_Dice.Enabled = True
                    FrmGame_Dice.Close()
                End If

                ' FrmGame_DJL gets only the current-time stop flag, unlike the other game forms.
                If GAME_DJL_LOADED Then
                    FrmGame_DJL.Prp_StopCurrentTime = True
                    FrmGame_DJL.Enabled = True
                    FrmGame_DJL.Close()
                End If
                Me.Close()
            Else
                BtnExit.Enabled = True
                Exit Sub
            End If
        End If

        Prp_StopNextDrawLeftTime = True
        Prp_StopCurrentTime = True
        DoUntilProcessGetGameOptions = True
        Me.Close()
        BtnExit.Enabled = True
    End Sub

    Private Sub BtnUpdateResult_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnUpdateResult.Click
        Dim Api As New ClsAPI_Pick3
        Dim iRow As Integer
        BtnUpdateResult.Enabled = False
        ' On success the list is shown from index 0 through SetResultValues; on failure the API's
        ' last error is shown.
        If Api.ResultList(Prp_ResultLists) Then
            iRow = 180 - 1
            SetResultValues(Prp_ResultLists, 0)
            If iRow < 0 Then iRow = 0

        Else
            MsgBox(Api.GetLastError, vbCritical)
        End If
        BtnUpdateResult.Enabled = True
    End Sub

    Private Sub BtnBetDetails_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnBetDetails.Click
        FrmBetDetail.ShowDialog()
    End Sub

    Private Sub BtnResult_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnResult.Click
        FrmResult.ShowDialog()
    End Sub

    Private Sub BtnReport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnReport.Click
        FrmReport.ShowDialog()
    End Sub

    Private Sub BtnPrint_Click(sender As System.Object, e As System.EventArgs) Handles BtnPrint.Click
        Dim i, BetAmount, TotalBetAmount As Integer
        Dim Api As New ClsAPI_Pick3
        Dim ErrorMessage As String = Nothing
        Dim DrawId As Integer = 0
        Dim Barcode As String = Nothing
        Dim BetDrawTime As String = Nothing
        Dim BetDate As String = Nothing
        Dim BetTime As String = Nothing
        Dim BarcodeMessage As String = Nothing
        Dim BetDetail As String = Nothing


        TotalBetAmount = 0
        BetAmount = 1
        BtnPrint.Enabled = False
        ' Two forms of the same bets: DigitsAndBetList goes on the receipt, DigitsAndBetListForAPI
        ' goes to Sale. An empty first string or a Nothing second string stops the sale.
        Dim DigitsAndBetList As String = GetDigitsAndValues(TotalBetAmount, 5)
        Dim DigitsAndBetListForAPI As String = GetDigitsAndValuesForAPI()

        Dim ExtraInfo As String = Nothing
        ' Held False while the sale runs; every path through this method sets it back to True.
        Prp_UpdateBalanceInfo = False
        If DigitsAndBetList = "" Then
            MsgBox("Please place your Bet.", vbExclamation)
            Prp_UpdateBalanceInfo = True

        Else
            If DigitsAndBetListForAPI Is Nothing Then
                MsgBox("Please place your Bet.", vbExclamation)
                Prp_UpdateBalanceInfo = True
            Else

                Dim DateSlotTime As New DateTime(Now.Year, Now.Month, Now.Day, 23, 59, 0)
                Dim b As TimeSpan = DateSlotTime - Now()
                ' Seconds left until 23:59 today, with 300-second draws and 180 draws a day. At
                ' 21:00 that is 10740 s, so 180 - 35.8 = 144.2, which rounds up to draw id 145.
                Dim mUnixTime As Integer = (b.Hours * 3600) + (b.Minutes * 60) + b.Seconds
                Dim DrawId2 As Integer = CInt(Math.Ceiling(180 - (mUnixTime / 300)))
                ' A later draw time chosen from the list books that draw, as the receipt says.
                If Not CbDrawTime.Text.Contains("Next ") And CbDrawTime.SelectedIndex >= 0 Then DrawId2 += Math.Max(0, CInt((CDate(CbDrawTime.Text).TimeOfDay - Prp_NextDrawTime.TimeOfDay).TotalMinutes / 5))
                ' A "Next " choice books several draws in a row, (SelectedIndex + 1) * 5 of them.
                ' Index 1 gives 10 draws. Any other choice books one draw.
                If CbDrawTime.Text.Contains("Next ") Then
                    BetAmount = (CbDrawTime.SelectedIndex + 1) * 5
                    ' Multiplied by the same draw count, so the receipt totals cover every booked
                    ' draw.
                    TotalBetAmount = TotalBetAmount * ((CbDrawTime.SelectedIndex + 1) * 5)
                End If

                ' Each id is written with # in place of quotes, and the trailing comma is removed
                ' afterwards. From id 145 with two draws the result is
                ' [{"id":"145"},{"id":"146"}]. BetAmount stays 1 unless a "Next " choice is made.
                For i = 1 To BetAmount
                    BetDrawTime = BetDrawTime & "{#id#:#" & DrawId2.ToString & "#},"
                    DrawId2 = DrawId2 + 1
                Next
                BetDrawTime = "[" & BetDrawTime.Remove(BetDrawTime.Length - 1, 1).Replace("#", Chr(34)) & "]"
                If Api.Sale("4", DigitsAndBetListForAPI, BetDrawTime, Barcode, BarcodeMessage, BetDetail, ErrorMessage, False) Then
                    BetDate = Format(Now, "dd-MM-yyyy ")
                    If CbDrawTime.Text.Contains("Next ") Then
                        ' For a multi-draw booking the receipt shows BarcodeMessage where a single
                        ' booking shows the chosen draw time.
                        PrintBuyReceipt(DigitsAndBetList, Barcode, Digit_Pick3, CInt(TotalBetAmount.ToString()), MRP_Pick3, CDbl((TotalBetAmount * 5).ToString()), Format(Now, "hh:mm:ss"), BetDate, BarcodeMessage, ModGlobal.GameMessage)
                    Else
                        PrintBuyReceipt(DigitsAndBetList, Barcode, Digit_Pick3, CInt(TotalBetAmount.ToString()), MRP_Pick3, CDbl((TotalBetAmount * 5).ToString()), Format(Now, "hh:mm:ss"), BetDate, CbDrawTime.Text, ModGlobal.GameMessage)
                    End If

                Else
                    MsgBox("Buy has been failed, " & Api.GetLastError, vbExclamation)
                End If
                ' The balance is refreshed and the entered digits cleared whether Sale succeeded
                ' or failed.
                Prp_UpdateBalanceInfo = True
                UpdateBalanceInformation()
                ClearDigitsValues()
            End If
            ' Also runs when no API bet string was built. A SelectedIndex of -1, meaning typed
            ' text, counts as 5 or less and is reset to the next draw time.
            If CbDrawTime.SelectedIndex <= 5 Then
                CbDrawTime.Text = Format(Prp_NextDrawTime, "hh:mm tt")
            End If
        End If

        BtnPrint.Enabled = True
    End Sub
    ''' <summary>
    ''' Always returns True, so the failed-logout branches in FrmGame_Closed and BtnExit_Click are
    ''' never taken.
    ''' </summary>
    Private Function Logout() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Shows UserName and RetailerName_Pick3 and then refreshes the balance display.
    ''' </summary>
    Private Sub UpdateLoginInfo()
        LbAgentId.Text = UserName
        LbAgentName.Text = RetailerName_Pick3
        UpdateBalanceInformation()
    End Sub

End Class
