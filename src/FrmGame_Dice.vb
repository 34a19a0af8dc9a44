' Runs a six-symbol dice betting screen. On load it fetches game options from the server, then
' starts four worker threads: a clock, a countdown to the next draw, a result poller and an
' options poller. Each thread writes to the form through BeginInvoke delegates. The countdown and
' result threads share Prp_NextDrawLeftTime, Prp_ResultLists and the public stop flags. When a
' result list arrives, WriteNextDrawLeftTime redraws the result grid, may play the result
' animation and rebuilds the draw-time list. Buying turns the six bet boxes into a receipt string
' and a JSON payload, builds the list of draw ids and calls Sale. Exiting sets the stop flags so
' every loop ends.
Imports System.Threading
Imports System.ComponentModel
Imports Newtonsoft.Json
Imports GAME.bat.ClsAPI
Imports System.Drawing.Printing

Public Class FrmGame_Dice
#Region "PRIVATE VARIABLES NOT TO BE RESET"
    ''' <summary>
    ''' While this is False, every countdown tick outside the final ten seconds calls
    ''' EnableDisableTextBoxes(True) again.
    ''' </summary>
    Private TextBoxesEnabled As Boolean
    ''' <summary>
    ''' ResultList fills this on the result thread inside GetResultList. SetResultValues and
    ''' ShowResultAnimation then read it on the UI thread, using indexes 0 to ResultsCount_Dice.
    ''' </summary>
    Private Prp_ResultLists As StructResultList()
    ''' <summary>
    ''' Stays False until the first pass of ProcessGetResultList, which loads the existing results
    ''' without an animation.
    ''' </summary>
    Private Prp_FirstTime As Boolean = False
    ''' <summary>
    ''' Public so a form's stop flags can be set from outside, as PbExit_Click does for the other
    ''' game forms. This flag ends both the countdown loop and the result polling loop.
    ''' </summary>
    Public Prp_StopNextDrawLeftTime As Boolean = False
    Public Prp_StopCurrentTime As Boolean = False
    Private Prp_CalDigitValue As Boolean = False
    ''' <summary>
    ''' Once True, ProcessGetGameOptions leaves its loop after its current one-second sleep.
    ''' </summary>
    Public DoUntilProcessGetGameOptions As Boolean = False

    ''' <summary>
    ''' Absolute time of the next draw, converted from the Unix seconds in NextDrawTime_Dice.
    ''' CollectAdvanceDrawTime starts its list of time slots here.
    ''' </summary>
    Private Prp_NextDrawTime As Date
    ''' <summary>
    ''' Used as a countdown, and only its Hour, Minute and Second are read. It starts at midnight of
    ''' the default date, so the countdown thread's first tick sees zero and loads the real wait
    ''' from NextDrawTime_Dice.
    ''' </summary>
    Private Prp_NextDrawLeftTime As Date
    ''' <summary>
    ''' Seeded from the server timestamp at load, then replaced with the local Now every second by
    ''' ProcessCurrentTime. The countdown subtracts it from Prp_NextDrawTime.
    ''' </summary>
    Private Prp_CurrentTime As Date
    Private ReadOnly Prp_DigitMatrix(10, 10) As Integer
    ''' <summary>
    ''' PbBuy_Click clears this before a sale and sets it again only after Sale succeeds, so
    ''' UpdateBalanceInformation leaves the label alone in between.
    ''' </summary>
    Private Prp_UpdateBalanceInfo As Boolean = True
    ''' <summary>
    ''' Holds 1 for a single time slot, or 5 to 30 for a "Next N" entry. PrintBuyReceipt switches to
    ''' its multi-draw layout when this is above 1.
    ''' </summary>
    Private Prp_AdvanceDraw As Integer = 1
    ''' <summary>
    ''' The result thread sets this before each fetch. WriteNextDrawLeftTime reads it and, when it
    ''' is False, sets it True so later results animate.
    ''' </summary>
    Private Prp_ShowResultAnimation As Boolean = False
    ''' <summary>
    ''' While False, the next WriteNextDrawLeftTime rebuilds the draw-time list. It is reset after
    ''' each result so the list starts from the new next draw.
    ''' </summary>
    Private Prp_CollectedAdvanceDrawTime As Boolean = False

    Private ReadOnly Prp_UpComingResultTextBox As New TextBox
    Private ReadOnly Prp_UpComingResultTimeLabel As New Label
#End Region

    ''' <summary>
    ''' Worker threads use the delegates declared below to post work through BeginInvoke, because
    ''' controls may only be touched on the thread that created them.
    ''' </summary>
    Private Delegate Sub GetGameOptionsDelegate()
    Private Delegate Sub GetResultListDelegate()
    Private Delegate Sub WriteNextDrawLeftTimeDelegate(TimeLeft As String, SetResultValue As Boolean)
    Private Delegate Sub WriteCurrentTimeDelegate(CurrentTime As String)
    Private Delegate Sub WriteLoginLifeTimeDelegate(DoLogout As Boolean)

    ''' <summary>
    ''' The order here matters: GetGameOptions runs synchronously first, so the timestamp and
    ''' next-draw globals are set before the clock and countdown threads read them. MRP_Dice set
    ''' here is the amount BtnLP writes into each bet box it picks.
    ''' </summary>
    Private Sub FrmGame_Dice_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = Title_Dice
        If DEBUG_MODE = 0 Then
            Me.TopMost = True
            BtnDebug.Visible = False
        End If
        MRP_Dice = 10
        ' The server time, next draw and balance this screen opens with.
        Call New ClsAPI_Dice().GetGameOptions()
        UpdateLoginInfo()
        ' The server clock seeds the first countdown calculation. The clock thread replaces it
        ' with local time after about a second.
        Prp_CurrentTime = GetDateTimeFromUnix(Timestamp_Dice)
        StartProcessCurrentTime()
        StartProcessNextDrawLeftTime()
        StartProcessGetResultList()
        StartProcessGetGameOptions()

        EnableDisableGames(PnlGamesList)
        ' Other forms read this flag to know this screen is open.
        GAME_DICE_LOADED = True
        PbMute.BackColor = Color.FromArgb(255, 64, 64, 64)
        PbExit.BackColor = Color.FromArgb(255, 64, 64, 64)
        LblTotal.BackColor = Color.FromArgb(255, 35, 33, 55)
        PbChip10.BackColor = Color.FromArgb(255, 21, 19, 41)
        LblTime.BackColor = Color.FromArgb(255, 21, 16, 48)
        LblTimeLeft.BackColor = Color.FromArgb(255, 17, 13, 38)
        LbDrawTimeLabel.BackColor = Color.FromArgb(255, 9, 7, 23)
    End Sub

    ''' <summary>
    ''' Asks for confirmation. When logged in, it stops and closes every other loaded game form
    ''' through their public flags. Each of those forms is re-enabled first, because switching games
    ''' leaves the launching form disabled.
    ''' </summary>
    Private Sub PbExit_Click(sender As Object, e As EventArgs) Handles PbExit.Click
        If MsgBox("Do you want exit?", vbYesNo + vbQuestion) = vbNo Then Exit Sub
        PbExit.Enabled = False
        If IsLogin Then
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
            If GAME_PICK3_LOADED Then
                FrmGame_Pick3.Prp_StopCurrentTime = True
                FrmGame_Pick3.Prp_StopNextDrawLeftTime = True
                FrmGame_Pick3.DoUntilProcessGetGameOptions = True
                FrmGame_Pick3.Enabled = True
                FrmGame_Pick3.Close()
            End If
            If GAME_DJL_LOADED Then
                FrmGame_DJL.Prp_StopCurrentTime = True
                FrmGame_DJL.Enabled = True
                FrmGame_DJL.Close()
            End If
            Me.Close()
        End If
        ' These flags end this form's worker loops. Each loop checks its flag only after its
        ' sleep, so a thread can run for a few more seconds after the form closes.
        Prp_StopNextDrawLeftTime = True
        Prp_StopCurrentTime = True
        DoUntilProcessGetGameOptions = True
        Me.Close()
    End Sub

    Private Sub PbBetDetails_Click(sender As Object, e As EventArgs) Handles PbBetDetails.Click
        FrmBetDetail.ShowDialog()
    End Sub

    Private Sub PbResult_Click(sender As Object, e As EventArgs) Handles PbResult.Click
        FrmResult.ShowDialog()
    End Sub

    Private Sub PbReport_Click(sender As Object, e As EventArgs) Handles PbReport.Click
        FrmReport.ShowDialog()
    End Sub

    ''' <summary>
    ''' Flow: validate the bets, work out the first draw id, expand it into one id per draw, then
    ''' call Sale. On success it refreshes the balance, clears the boxes and optionally prints.
    ''' PbBuy stays disabled for the whole synchronous call.
    ''' </summary>
    Private Sub PbBuy_Click(sender As Object, e As EventArgs) Handles PbBuy.Click
        Dim ClsAPI As New ClsAPI_Dice
        If NoInternet Then
            MsgBox("Check your Internet", vbExclamation, Application.ProductName)
            Exit Sub
        End If
        PbBuy.Enabled = False
        Dim j As Integer
        Dim TotalQuantity As Integer = 1
        Dim drawMultiply As Integer = 1
        Dim guid As String = Nothing
        Dim WinAmount As String = Nothing
        Dim DrawTime As String = Nothing
        Dim DrawDate As String = Nothing
        Dim SerialNumber As String = Nothing
        Dim NoOfDraws As String = Nothing
        ' TotalQuantity is passed ByRef and comes back as the sum of the six boxes. Values is
        ' never empty, so the empty check below depends on betCountText.
        Dim betCountText As String = GetDigitsAndValues(TotalQuantity)
        Dim Values As String = GetDigitsAndValuesForAPI()
        Prp_UpdateBalanceInfo = False
        If Values = "" Or betCountText = "" Then
            MsgBox("Please place your Bet.", vbExclamation)
        Else
            ' since is the number of seconds from now until 23:54 today. At 10:00 it is 50040:
            ' 50040/420 is about 119.14, so firstgame is Ceiling(8.86), which is 9. After 23:54
            ' since is negative and the id goes past 128. A negative result is raised to 1.
            Dim substract As Date = New DateTime(Now.Year, Now.Month, Now.Day, 23, 54, 0)
            Dim diff As TimeSpan
            Dim since As Integer
            diff = substract - Now
            since = diff.Hours * 3600 + diff.Minutes * 60 + diff.Seconds
            Dim firstgame As Integer = Math.Ceiling(128 - since / 420) ' 420 = 7 Minutes * 60
            If firstgame < 0 Then
                firstgame = 1
            End If
            ' Index 0 is the next draw and indexes 1 to 6 are the "Next" entries, so index 7 is
            ' the second time slot. Subtracting 6 gives how many draws ahead it lies, for example
            ' index 8 adds 2.
            If CbDrawTime.SelectedIndex >= 7 Then
                firstgame += (CbDrawTime.SelectedIndex - 6)
            End If
            ' Indexes 1 to 6 hold "Next  5" to "Next 30", so SelectedIndex*5 is N. For example,
            ' index 3 gives 15 draws and multiplies TotalQuantity by 15.
            If CbDrawTime.Text.Contains("Next ") Then
                drawMultiply = (CbDrawTime.SelectedIndex * 5)
                TotalQuantity = TotalQuantity * (CbDrawTime.SelectedIndex * 5)
            End If
            ' With firstgame 9 and two draws this yields [{"id":"9"},{"id":"10"}]. The #
            ' characters are placeholders, replaced with double quotes once the trailing comma is
            ' removed.
            For j = 1 To drawMultiply
                NoOfDraws = NoOfDraws + "{#id#:#" + firstgame.ToString + "#},"
                firstgame += 1
            Next
            NoOfDraws = "[" + (NoOfDraws.Remove(NoOfDraws.Length - 1, 1)).Replace("#", Chr(34)) + "]"

            If ClsAPI.Sale("5", Values, NoOfDraws, guid, SerialNumber, WinAmount, DrawTime) Then
                Prp_UpdateBalanceInfo = True
                UpdateBalanceInformation()
                ClearDigitsValues()
                DrawDate = Format(Now, "dd-MM-yyyy ")
                ' The receipt uses guid as the barcode, SerialNumber as the draw slot and
                ' GameMessage as the footer line(s). The time passed is already formatted with a
                ' colon, so PrintBuyReceipt does not treat it as Unix seconds.
                If ChkPrintTicket.Checked Then PrintBuyReceipt(betCountText, guid, Digit_Dice, TotalQuantity.ToString, MRP_Dice, TotalQuantity.ToString, Format(Now, "hh:mm:ss"), DrawDate, SerialNumber, GameMessage)
            Else
                MsgBox("Buy has been failed, " & ClsAPI.GetLastError, vbExclamation)
            End If
        End If
        ' Resetting the text to the next draw time also makes CbDrawTime_TextChanged set
        ' Prp_AdvanceDraw back to 1.
        If CbDrawTime.Text.Contains("Next ") Then CbDrawTime.Text = Format(Prp_NextDrawTime, "hh:mm tt")
        PbBuy.Enabled = True
    End Sub

    Private Sub UpdateLoginInfo()
        LblTerminal.Text = UserName
        UpdateBalanceInformation()
    End Sub

    Private Sub EnableDisableTextBoxes(ByVal Enable As Boolean)
        TxtChiriBet.Enabled = Enable
        TxtMukutBet.Enabled = Enable
        TxtVotayBet.Enabled = Enable
        TxtEttaBet.Enabled = Enable
        TxtJhandiBet.Enabled = Enable
        TxtPannaBet.Enabled = Enable
    End Sub

    ''' <summary>
    ''' Builds the receipt as an array of lines, hands it to FrmPrint, starts printing and returns
    ''' the lines. indent ends up empty. With one draw, the first five lines are fixed and three
    ''' bets fill indexes 5 to 7. Then separator, total, time and URL take 8 to 11, and a URL
    ''' containing a space adds index 12 and is split across the last two lines.
    ''' </summary>
    Function PrintBuyReceipt(Values As String, Barcode As String, Digit As String, Qty As Integer, MRP As Double, TotalAmt As Double, drawTimeStamp As String, Optional DrawDate As String = Nothing, Optional DrawTimeSlot As String = Nothing, Optional URL As String = Nothing) As String()
        Dim toPrint(4) As String
        Dim indent As String = "    "
        indent = ""
        Dim betArray() As String
        betArray = Split(Values, ",")
        If URL Is Nothing Then URL = Fallback_URL_Dice
        If Prp_AdvanceDraw > 1 Then
            Dim betArrayInOrder() As String = Barcode.Split(",")
            Dim slotTime() As String = DrawTimeSlot.Split(",")
            ReDim toPrint(1)
            toPrint(0) = "Jackpot : " & UserName
            ReDim Preserve toPrint(UBound(toPrint) + UBound(betArrayInOrder))

            For I = 0 To UBound(betArrayInOrder)
                toPrint(I + 1) = slotTime(I) & " : " & betArrayInOrder(I)
            Next
            ReDim Preserve toPrint(UBound(toPrint) + 3)
            toPrint(UBound(toPrint) - 2) = Digit
            toPrint(UBound(toPrint) - 1) = DrawDate & " Draw " & slotTime(0)
            toPrint(UBound(toPrint)) = "--------------------------------------------------"
            ReDim Preserve toPrint(toPrint.Length + betArray.Length - 1)
            For J = 0 To UBound(betArray)
                toPrint((UBound(toPrint) - betArray.Length) + (J + 1)) = betArray(J)
            Next
            ReDim Preserve toPrint(toPrint.Length + 3)
            toPrint(UBound(toPrint) - 3) = "--------------------------------------------------"
            toPrint(UBound(toPrint) - 2) = "Qty : " & Qty.ToString & " Total : " & TotalAmt.ToString
            toPrint(UBound(toPrint) - 1) = drawTimeStamp
            If URL.Contains(" ") Then
                Dim str() As String = URL.Split(" ")
                ReDim Preserve toPrint(UBound(toPrint) + 1)
                toPrint(UBound(toPrint) - 1) = indent & str(0)
                toPrint(UBound(toPrint)) = indent & str(1)
            Else
                toPrint(UBound(toPrint)) = indent & URL
            End If
        Else
            toPrint(0) = "Jackpot : " & UserName
            toPrint(1) = "Barcode : " & Barcode

            toPrint(2) = Digit
            toPrint(3) = DrawDate & " Draw " & DrawTimeSlot
            toPrint(4) = "--------------------------------------------------"

            ReDim Preserve toPrint(UBound(toPrint) + UBound(betArray) + 1)
            For I = 5 To UBound(toPrint)
                toPrint(I) = indent & betArray(I - 5)
            Next
            ReDim Preserve toPrint(UBound(toPrint) + 4)
            toPrint(UBound(toPrint) - 3) = indent & "--------------------------------------------------"
            toPrint(UBound(toPrint) - 2) = indent & "Total : " & TotalAmt.ToString
            ' A time without a colon is treated as Unix seconds and formatted. A caller-formatted
            ' time passes through unchanged.
            If Not drawTimeStamp.Contains(":") Then drawTimeStamp = Format(GetDateTimeFromUnix(drawTimeStamp), "hh:mm:ss")
            toPrint(UBound(toPrint) - 1) = indent & drawTimeStamp
            If URL.Contains(" ") Then
                Dim str() As String = URL.Split(" ")
                ReDim Preserve toPrint(UBound(toPrint) + 1)
                toPrint(UBound(toPrint) - 1) = indent & str(0)
                toPrint(UBound(toPrint)) = indent & str(1)
            Else
                toPrint(UBound(toPrint)) = indent & URL
            End If
        End If
        FrmPrint.Intializaton(toPrint, 8, FontStyle.Bold)
        FrmPrint.BtnPrint_Click(Nothing, Nothing)
        Return toPrint
    End Function

    ''' <summary>
    ''' Runs on the UI thread for each countdown tick. In the last ten seconds before a draw, buying
    ''' and the bet boxes are disabled. Any exception is swallowed and only printed in debug mode.
    ''' </summary>
    Private Sub WriteNextDrawLeftTime(TimeLeft As String, SetResultValue As Boolean)
        Try
            LblTimeLeft.Text = TimeLeft
            If Prp_NextDrawLeftTime.Hour = 0 And Prp_NextDrawLeftTime.Minute = 0 And Prp_NextDrawLeftTime.Second < 10 Then
                PbBuy.Enabled = False
                EnableDisableTextBoxes(False)
            Else
                PbBuy.Enabled = True
                If Not TextBoxesEnabled Then
                    EnableDisableTextBoxes(True)
                End If
            End If
            ' Only GetResultList posts True here. The grid is extended with the new results, and
            ' the draw-time list is marked stale so it is rebuilt from the new next draw time.
            If SetResultValue Then
                GetWinAmount()
                SetResultValues(Prp_ResultLists)
                Prp_CollectedAdvanceDrawTime = False
                ' Results that arrive while the form is hidden, or on the first load, are drawn
                ' without the animation window.
                If Prp_ShowResultAnimation And Me.Visible Then
                    ShowResultAnimation()
                Else
                    Prp_ShowResultAnimation = True
                End If
            End If
            If Not Prp_CollectedAdvanceDrawTime Then CollectAdvanceDrawTime()
        Catch Ex As Exception
            If DEBUG_MODE Then Debug.Print("Failed to process WNDLT " & Ex.Message)
        End Try
    End Sub

    Private Sub WriteCurrentTime(CurrentTime As String)
        LblTime.Text = CurrentTime
    End Sub

    ''' <summary>
    ''' The worker loop behind the countdown label; it returns at once when ShowDrawAnimation_Dice
    ''' is off. Each second it posts the time left and then subtracts a second. At zero it reloads
    ''' the wait: for example, a next draw 300 s after Prp_CurrentTime gives 5:00, which is shown
    ''' and then becomes 4:59.
    ''' </summary>
    Private Sub ProcessNextDrawLeftTime()
        If Not ShowDrawAnimation_Dice Then Exit Sub
        Dim ClsAPI As New ClsAPI_Dice
        Try
            Do Until Prp_StopNextDrawLeftTime
                BeginInvoke(New WriteNextDrawLeftTimeDelegate(AddressOf WriteNextDrawLeftTime), Format(Prp_NextDrawLeftTime, "m:ss"), False)
                Thread.Sleep(1000)
                If Prp_NextDrawLeftTime.Hour = 0 And Prp_NextDrawLeftTime.Minute = 0 And Prp_NextDrawLeftTime.Second = 0 Then
                    If NextDrawTime_Dice Then
                        Prp_NextDrawTime = GetDateTimeFromUnix(NextDrawTime_Dice)
                        Dim Sec As Long
                        Sec = (Prp_NextDrawTime - Prp_CurrentTime).TotalSeconds
                        ' When the server's next draw is not yet ahead of the clock, the loop
                        ' skips the decrement and tries again a second later, so the countdown
                        ' stays at zero.
                        If Sec < 1 Then Continue Do
                        Prp_NextDrawLeftTime = Prp_NextDrawLeftTime.AddSeconds(Sec)
                        BeginInvoke(New WriteNextDrawLeftTimeDelegate(AddressOf WriteNextDrawLeftTime), Format(Prp_NextDrawLeftTime, "m:ss"), False)
                    Else
                        Continue Do
                    End If
                End If
                Prp_NextDrawLeftTime = Prp_NextDrawLeftTime.AddSeconds(-1)
            Loop
        Catch Ex As Exception
            MsgBox("Failed to process next draw time, " & Ex.Message, vbCritical)
        End Try
    End Sub

    ''' <summary>
    ''' Posts local time to LblTime roughly once a second and keeps Prp_CurrentTime current for the
    ''' countdown calculation.
    ''' </summary>
    Private Sub ProcessCurrentTime()
        Try
            Do Until Prp_StopCurrentTime
                BeginInvoke(New WriteCurrentTimeDelegate(AddressOf WriteCurrentTime), Format(Now, "hh:mm:ss tt"))
                Thread.Sleep(1000)
                Prp_CurrentTime = Now
            Loop
        Catch Ex As Exception
            MsgBox("Failed to process current time. " & Ex.Message, vbCritical)
        End Try
    End Sub

    ''' <summary>
    ''' Polls for new results. The first pass loads the history silently. After that, automatic mode
    ''' fetches whenever the local and server result counts differ, where a count of zero (Nothing)
    ''' is treated as unknown. A failed fetch uses Continue Do, which skips the trailing sleep and
    ''' retries at once.
    ''' </summary>
    Private Sub ProcessGetResultList()
        Dim ClsAPI As New ClsAPI_Dice

        Try
            Do Until Prp_StopNextDrawLeftTime
                If Not Prp_FirstTime Then
                    Prp_ShowResultAnimation = False
                    GetResultList()
                    Prp_FirstTime = True
                Else
                    If Not ManualSetting_Dice Then
                        ' Show result only once through dataset
                        If ResultsCount_Dice <> Nothing And ServerResultsCount_Dice <> Nothing And ResultsCount_Dice <> ServerResultsCount_Dice Then
                            ' A new result that appears with less than a minute left on the
                            ' countdown is animated; otherwise it is drawn silently.
                            If Prp_FirstTime And Prp_NextDrawLeftTime.Hour = 0 And Prp_NextDrawLeftTime.Minute = 0 And Prp_NextDrawLeftTime.Second > 0 Then
                                Prp_ShowResultAnimation = True
                            Else
                                Prp_ShowResultAnimation = False
                            End If
                            If Not GetResultList() Then Continue Do
                        End If
                        ' At zero, the thread waits in one-second steps until the server count
                        ' moves away from the local one, then fetches with the animation enabled.
                        If Prp_FirstTime And Prp_NextDrawLeftTime.Hour = 0 And Prp_NextDrawLeftTime.Minute = 0 And Prp_NextDrawLeftTime.Second = 0 Then
                            Do While ResultsCount_Dice <> Nothing And ServerResultsCount_Dice <> Nothing And ResultsCount_Dice = ServerResultsCount_Dice
                                Thread.Sleep(1000)
                            Loop
                            Prp_ShowResultAnimation = True
                            If Not GetResultList() Then Continue Do
                        End If
                    Else
                        ' Manual mode rolls NextDrawTime_Dice forward in whole 420-second steps to
                        ' the first draw at or after now. For example, 100 s late adds 420, and
                        ' exactly on time adds 0.
                        If Prp_FirstTime And Prp_NextDrawLeftTime.Hour = 0 And Prp_NextDrawLeftTime.Minute = 0 And Prp_NextDrawLeftTime.Second = 0 Then
                            Dim UnixTimestamp As ULong
                            UnixTimestamp = (DateTime.UtcNow - New DateTime(1970, 1, 1, 0, 0, 0, 0)).TotalSeconds()
                            NextDrawTime_Dice += (Math.Ceiling((UnixTimestamp - NextDrawTime_Dice) / 420) * 420)
                            Prp_NextDrawTime = GetDateTimeFromUnix(NextDrawTime_Dice)
                            Prp_ShowResultAnimation = False
                            GetResultList()
                        End If
                        If ResultsCount_Dice <> Nothing And ServerResultsCount_Dice <> Nothing And ResultsCount_Dice <> ServerResultsCount_Dice Then
                            Prp_ShowResultAnimation = True
                            If Not GetResultList() Then Continue Do
                        End If
                        ' In manual mode each pass waits about 4.6 s in total, counting the sleep
                        ' below.
                        Thread.Sleep(3600)
                    End If
                End If
                Thread.Sleep(1000)
            Loop
        Catch Ex As Exception
            Debug.Print("Failed to get results, " & Ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes game options roughly once a second until DoUntilProcessGetGameOptions is set. An
    ''' exception ends polling after a message box.
    ''' </summary>
    Private Sub ProcessGetGameOptions()
        Dim ClsAPI As New ClsAPI_Dice
        Try
            Do Until DoUntilProcessGetGameOptions
                ClsAPI.GetGameOptions()
                Thread.Sleep(1000)
            Loop
        Catch Ex As Exception
            MsgBox("Failed to get results, " & Ex.Message & Erl(), vbCritical)
        End Try
    End Sub

    ''' <summary>
    ''' The stop flag is cleared before the thread starts so a restarted loop does not exit at once.
    ''' New threads are foreground by default, so they keep the process alive until their flags are
    ''' set.
    ''' </summary>
    Private Sub StartProcessNextDrawLeftTime()
        Prp_StopNextDrawLeftTime = False
        Dim Thrd As New Thread(AddressOf ProcessNextDrawLeftTime)
        Thrd.Start()
    End Sub

    Private Sub StartProcessCurrentTime()
        Prp_StopCurrentTime = False
        Dim Thrd As New Thread(AddressOf ProcessCurrentTime)
        Thrd.Start()
    End Sub

    Private Sub StartProcessGetResultList()
        Dim Thrd As New Thread(AddressOf ProcessGetResultList)
        Thrd.Start()
    End Sub

    Private Sub StartProcessGetGameOptions()
        Dim Thrd As New Thread(AddressOf ProcessGetGameOptions)
        Thrd.Start()
    End Sub

    ''' <summary>
    ''' Called on a worker thread. On success it posts WriteNextDrawLeftTime with SetResultValue
    ''' True and returns without waiting for the UI. The UI then reads the freshly filled
    ''' Prp_ResultLists. False means the fetch failed and nothing was posted.
    ''' </summary>
    Private Function GetResultList(Optional setNextDrawOnly As Boolean = False) As Boolean
        If setNextDrawOnly Then
            BeginInvoke(New WriteNextDrawLeftTimeDelegate(AddressOf WriteNextDrawLeftTime), Format(Prp_NextDrawLeftTime, "m:ss"), True)
            Return True
        End If
        Dim ClsAPI As New ClsAPI_Dice
        If ClsAPI.ResultList(Prp_ResultLists) Then
            BeginInvoke(New WriteNextDrawLeftTimeDelegate(AddressOf WriteNextDrawLeftTime), Format(Prp_NextDrawLeftTime, "m:ss"), True)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Each result takes three grid rows: a time-slot banner at 3i, the dice pictures at 3i+1 and
    ''' repeat badges at 3i+2. With ResultsCount_Dice 4 and 9 rows already present, DisplayCount is
    ''' (5-3)*3, which is 6. The call appends 6 rows and fills results 3 and 4 only.
    ''' </summary>
    Private Sub SetResultValues(ByVal ResultLists As StructResultList(), Optional Start As Integer = 0)
        Dim DisplayCount As Integer = (ResultsCount_Dice + 1 - (DgvResult_Dice.Rows.Count / 3)) * 3
        Try
            If ResultLists Is Nothing Or ResultsCount_Dice = -1 Or DisplayCount = 0 Then
                Exit Sub
            End If
            ' An empty grid gets rows for every result, and Start keeps its default of 0.
            If DgvResult_Dice.Rows.Count = 0 Then
                DisplayCount = 0
                DgvResult_Dice.Rows.Insert(0, ((ResultsCount_Dice + 1) * 3))
            Else
                Start = DgvResult_Dice.Rows.Count / 3
                DgvResult_Dice.Rows.Insert(DgvResult_Dice.Rows.Count, DisplayCount)
            End If
            Dim DiceIndex As Integer
            ' The picture at index n is face value n+1, so faces 1 to 6 map to CHIRI through
            ' PANNA, the same order as the bet boxes. diceBMP has six slots, one per die.
            Dim diceBMP(5) As Image, betIDDice() As String = {"C", "M", "V", "E", "J", "P"}, diceImages() As Image = {My.Resources.CHIRI_min_16x16, My.Resources.MUKUT_min_16x16, My.Resources.VOTAY_min_16x16, My.Resources.ETTA_min_16x16, My.Resources.JHANDI_min_16x16, My.Resources.PANNA_min_16x16}
            Dim g As Graphics
            For i As Integer = Start To ResultsCount_Dice

                ' Filling stops at the first entry without numbers.
                If Not ResultLists(i).datanumber = vbNullString Then
                    Dim sf As New StringFormat
                    Dim bm As Object
                    bm = New Bitmap(260, 32)
                    sf.LineAlignment = StringAlignment.Center
                    g = Graphics.FromImage(bm)
                    g.Clear(Color.MidnightBlue)
                    g.DrawString(ResultLists(i).timeslot, New Font("Microsoft Sans Serif", 10, FontStyle.Bold), Brushes.White, New PointF(100, 15), sf)
                    DgvResult_Dice.Item(0, i + i + i).Value = bm

                    DiceIndex = 0
                    Dim cnt(5) As Integer
                    ' datanumber is a comma list of face values from 1 to 6. This pass counts each
                    ' face in cnt and collects its picture.
                    Dim Digits() As String = ResultLists(i).datanumber.Split(","c)
                    For Each Digit1 As Integer In Digits
                        If DiceIndex = 0 Then
                            cnt = Nothing
                            ReDim cnt(5)
                        End If

                        cnt(Digit1 - 1) += 1
                        diceBMP(DiceIndex) = diceImages(Digit1 - 1)
                        DiceIndex += 1
                    Next

                    DiceIndex = 0
                    Dim diceBMP2(5) As Image, rowNum As String = Nothing
                    Dim itemss As New List(Of Integer)
                    ' For "2,5,2,2,1,6", face 2 appears three times: its first die gets a red
                    ' badge showing 3, and its later repeats and all single faces get a gray X.
                    ' itemss records the faces already badged.
                    For Each Digit1 As Integer In Digits
                        bm = New Bitmap(32, 32)
                        g = Graphics.FromImage(bm)
                        If cnt(Digit1 - 1) > 1 And itemss.IndexOf(Digit1 - 1) = -1 Then
                            g.Clear(Color.Red)
                            rowNum = cnt(Digit1 - 1).ToString
                            g.DrawString(rowNum, New Font("Microsoft Sans Serif", 22, FontStyle.Bold), Brushes.White, New PointF(0, -3.75))
                        Else
                            g.Clear(Color.LightGray)
                            rowNum = "X"
                            g.DrawString(rowNum, New Font("Microsoft Sans Serif", 22, FontStyle.Bold), Brushes.White, New PointF(0, -3.75))
                        End If
                        diceBMP2(DiceIndex) = bm
                        itemss.Add(Digit1 - 1)
                        DiceIndex += 1
                    Next

                    DgvResult_Dice.Item(0, i + i + (i + 1)).Value = MergeImages(diceBMP, 16, Control.DefaultBackColor, 3, True)
                    DgvResult_Dice.Item(0, i + i + (i + 1)).Style.BackColor = Control.DefaultBackColor
                    DgvResult_Dice.Item(0, i + i + (i + 2)).Value = MergeImages(diceBMP2, 16, Color.DarkGray, 0, False)
                    DgvResult_Dice.Item(0, i + i + (i + 2)).Style.BackColor = Color.DarkGray
                Else
                    Exit For
                End If
            Next
            ' Mono keeps the rows in place when FirstDisplayedScrollingRowIndex is set; making the last
            ' row current scrolls it into view.
            DgvResult_Dice.CurrentCell = DgvResult_Dice(0, DgvResult_Dice.Rows.Count - 1)
        Catch Ex As Exception
            MsgBox("Failed to process Results " & Ex.Message, vbCritical)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the receipt text as "symbol NAME : qty" joined by commas, for example "♣ CHIRI : 10,♦
    ''' ETTA : 20", and sets TotalQty to 30. Val counts non-numeric text as 0. With no bets it
    ''' returns an empty string.
    ''' </summary>
    Private Function GetDigitsAndValues(Optional ByRef TotalQty As Integer = 0, Optional QtyMultiply As Integer = 1) As String
        Dim ResultString As String = ""
        If TxtChiriBet.Text <> "" Then
            ResultString = ResultString & "♣ CHIRI : " & TxtChiriBet.Text & ","
        End If
        If TxtMukutBet.Text <> "" Then
            ResultString = ResultString & "ש MUKUT : " & TxtMukutBet.Text & ","
        End If
        If TxtVotayBet.Text <> "" Then
            ResultString = ResultString & "♠ VOTAY : " & TxtVotayBet.Text & ","
        End If
        If TxtEttaBet.Text <> "" Then
            ResultString = ResultString & "♦ ETTA : " & TxtEttaBet.Text & ","
        End If
        If TxtJhandiBet.Text <> "" Then
            ResultString = ResultString & "◄ JHANDI : " & TxtJhandiBet.Text & ","
        End If
        If TxtPannaBet.Text <> "" Then
            ResultString = ResultString & "♥ PANNA : " & TxtPannaBet.Text & ","
        End If
        TotalQty = Val(TxtChiriBet.Text) + Val(TxtMukutBet.Text) + Val(TxtVotayBet.Text) + Val(TxtEttaBet.Text) + Val(TxtJhandiBet.Text) + Val(TxtPannaBet.Text)
        If ResultString = "" Then Return ""
        Return ResultString.Remove(ResultString.Length - 1, 1)
    End Function

    ''' <summary>
    ''' Always returns one JSON object, with blank boxes left empty after their letter:
    ''' [{"dice_bet":"C:10,M:,V:,E:20,J:,P:","value":"1"}]. Its length is never zero.
    ''' </summary>
    Private Function GetDigitsAndValuesForAPI() As String
        Dim ResultString As Object = "{#dice_bet#:#C:" & TxtChiriBet.Text & ",M:" & TxtMukutBet.Text & ",V:" & TxtVotayBet.Text & ",E:" & TxtEttaBet.Text & ",J:" & TxtJhandiBet.Text & ",P:" & TxtPannaBet.Text & "#,#value#:#1#}"
        If ResultString.Length > 0 Then
            Return "[" + ResultString.Replace("#", Chr(34)) + "]"
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' The total label is reset here because changing Text in code does not raise the KeyUp that
    ''' normally recalculates it.
    ''' </summary>
    Private Sub ClearDigitsValues()
        TxtChiriBet.Text = ""
        TxtMukutBet.Text = ""
        TxtVotayBet.Text = ""
        TxtEttaBet.Text = ""
        TxtJhandiBet.Text = ""
        TxtPannaBet.Text = ""
        LblTotal.Text = "Total: 00"
    End Sub

    ''' <summary>
    ''' A value whose Val is below 1 (zero, negative or not starting with a digit) empties the box,
    ''' so the totals only see positive amounts.
    ''' </summary>
    Private Sub BetBoxes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtChiriBet.TextChanged, TxtMukutBet.TextChanged, TxtVotayBet.TextChanged, TxtEttaBet.TextChanged, TxtJhandiBet.TextChanged, TxtPannaBet.TextChanged
        Dim oTxt As TextBox
        oTxt = sender
        If Val(oTxt.Text) < 1 Then
            oTxt.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' KeyUp covers typing. Code that fills the boxes, such as BtnLP_Click, calls CalTotalTickets
    ''' itself.
    ''' </summary>
    Private Sub BetBoxes_KeyUp(sender As Object, e As KeyEventArgs) Handles TxtChiriBet.KeyUp, TxtMukutBet.KeyUp, TxtVotayBet.KeyUp, TxtEttaBet.KeyUp, TxtJhandiBet.KeyUp, TxtPannaBet.KeyUp
        CalTotalTickets()
    End Sub

    Sub UpdateBalanceInformation()
        If Prp_UpdateBalanceInfo Then LblBalance.Text = Format(Balance, "0.00")
    End Sub

    Private Sub GetWinAmount()
    End Sub

    ''' <summary>
    ''' Does nothing while the next draw is already in the past, leaving
    ''' Prp_CollectedAdvanceDrawTime False so the next tick tries again. For a next draw at 23:45
    ''' the list is 11:45 PM, the six "Next" entries, 11:52 PM and 11:59 PM. The following slot,
    ''' 00:06, is past the day's end.
    ''' </summary>
    Private Sub CollectAdvanceDrawTime()
        If Prp_NextDrawTime < Now Then Exit Sub
        CbDrawTime.Items.Clear()
        Dim Additional As Boolean
        Dim I As Date = Prp_NextDrawTime
        ' The string is converted to a Date using the current culture.
        Dim EndTime As Date = Format(Now, "dd-MMM-yy") & " 11:59:59 PM"
        Do Until I > EndTime
            CbDrawTime.Items.Add(Format(I, "hh:mm tt"))
            If Not Additional Then
                CbDrawTime.Items.AddRange(New Object() {"Next  5", "Next 10", "Next 15", "Next 20", "Next 25", "Next 30"})
                Additional = True
            End If
            I = I.AddMinutes(7)
        Loop
        CbDrawTime.Text = Format(Prp_NextDrawTime, "hh:mm tt")
        CbDrawTime.Enabled = True
        Prp_CollectedAdvanceDrawTime = True
    End Sub

    ''' <summary>
    ''' Sets Prp_AdvanceDraw from the combo text; any time slot or other text gives 1. The double
    ''' space in "Next  5" matches the list item.
    ''' </summary>
    Private Sub CbDrawTime_TextChanged(sender As Object, e As EventArgs) Handles CbDrawTime.TextChanged, CbDrawTime.SelectedIndexChanged
        If CbDrawTime.Text = "Next  5" Then
            Prp_AdvanceDraw = 5
        ElseIf CbDrawTime.Text = "Next 10" Then
            Prp_AdvanceDraw = 10
        ElseIf CbDrawTime.Text = "Next 15" Then
            Prp_AdvanceDraw = 15
        ElseIf CbDrawTime.Text = "Next 20" Then
            Prp_AdvanceDraw = 20
        ElseIf CbDrawTime.Text = "Next 25" Then
            Prp_AdvanceDraw = 25
        ElseIf CbDrawTime.Text = "Next 30" Then
            Prp_AdvanceDraw = 30
        Else
            Prp_AdvanceDraw = 1
        End If
    End Sub

    Private Sub CalTotalTickets()
        LblTotal.Text = "Total: " & (Val(TxtChiriBet.Text) + Val(TxtMukutBet.Text) + Val(TxtVotayBet.Text) + Val(TxtEttaBet.Text) + Val(TxtJhandiBet.Text) + Val(TxtPannaBet.Text)).ToString
    End Sub

    ''' <summary>
    ''' Sends the newest result, at index ResultsCount_Dice, to the animation form and shows it
    ''' without blocking.
    ''' </summary>
    Private Sub ShowResultAnimation()
        Dim Started As Date = Now
        FrmResultAnim_Dice.DrawNumber = Prp_ResultLists(ResultsCount_Dice).datanumber
        FrmResultAnim_Dice.DrawTime = Prp_ResultLists(ResultsCount_Dice).timeslot
        FrmResultAnim_Dice.DrawBonus = Prp_ResultLists(ResultsCount_Dice).datax
        FrmResultAnim_Dice.Show()
        FrmResultAnim_Dice.Refresh()
    End Sub

    ''' <summary>
    ''' Quick pick: for a count N from 1 to 6, it fills N different random boxes with MRP_Dice.
    ''' R.Next(0, 6) returns 0 to 5, matching the six names. A count of 0 or less only clears the
    ''' boxes.
    ''' </summary>
    Private Sub BtnLP_Click(sender As Object, e As EventArgs) Handles BtnLP.Click
        Dim TextBox As TextBox
        Dim Controls() As Control
        Dim R As New Random
        Dim MoneyBet As Integer = Val(TbLP.Text)
        Dim ArrControlNames As New List(Of String)
        Dim AlreadyChooosen As New List(Of Integer)
        Dim RandomNumber = R.Next(0, 6)
        If MoneyBet > 6 Then
            MsgBox("Please enter number between 1 to 6", vbExclamation)
            Exit Sub
        End If
        ClearDigitsValues()
        ArrControlNames.Add("TxtChiriBet")
        ArrControlNames.Add("TxtMukutBet")
        ArrControlNames.Add("TxtVotayBet")
        ArrControlNames.Add("TxtEttaBet")
        ArrControlNames.Add("TxtJhandiBet")
        ArrControlNames.Add("TxtPannaBet")
        For I = 1 To MoneyBet
            Controls = Me.Controls.Find(ArrControlNames(RandomNumber), True)
            If Controls.Length > 0 Then
                TextBox = Controls(0)
                TextBox.Text = MRP_Dice
                AlreadyChooosen.Add(RandomNumber)
            End If
            RandomNumber = R.Next(0, 6)
            ' Once all six boxes are taken, no unused index remains, so this check keeps the
            ' redraw loop from spinning forever.
            If AlreadyChooosen.Count <> 6 Then
                Do Until AlreadyChooosen.IndexOf(RandomNumber) = -1
                    RandomNumber = R.Next(0, 6)
                Loop
            End If
        Next
        CalTotalTickets()
    End Sub

    ''' <summary>
    ''' Keyboard shortcuts: B opens bet details, C clears, R opens the report, X exits and F12 buys.
    ''' </summary>
    Private Sub FrmGame_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.B
                PbBetDetails_Click(PbBetDetails, EventArgs.Empty)
            Case Keys.C
                PbClear_Click(PbClear, EventArgs.Empty)
            Case Keys.R
                PbReport_Click(PbReport, EventArgs.Empty)
            Case Keys.X
                PbExit_Click(PbExit, EventArgs.Empty)
            Case Keys.F12
                PbBuy_Click(PbBuy, EventArgs.Empty)
        End Select
    End Sub

    Private Sub BtnDebug_Click(sender As Object, e As EventArgs) Handles BtnDebug.Click
        SetResultValues(Prp_ResultLists)
    End Sub

    Private Sub PbClear_Click(sender As Object, e As EventArgs) Handles PbClear.Click
        ClearDigitsValues()
    End Sub

#Region "GAMES LIST SECTION"
    ''' <summary>
    ''' Switching games disables and hides this form, then shows the chosen form. The forms are the
    ''' project's default instances, so this one keeps its state and threads while hidden.
    ''' </summary>
    Private Sub BtnStart_2Digit_Click(sender As Object, e As EventArgs) Handles BtnStart_2Digit.Click
        Me.Enabled = False
        FrmGame_2Digit.Show()
        FrmGame_2Digit.Focus()
        FrmGame_2Digit.Enabled = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Re-enables this form and brings it back to the front.
    ''' </summary>
    Private Sub BtnStart_DICE_Click(sender As Object, e As EventArgs) Handles BtnStart_Dice.Click
        Me.Enabled = True
        Me.Show()
        Me.Focus()
        If GAME_120_CARDS_LOADED Then FrmGame_120Digits.Hide()
    End Sub

    Private Sub BtnStart_120Cards_Click(sender As Object, e As EventArgs) Handles BtnStart_120Cards.Click
        Me.Enabled = False
        FrmGame_120Cards.Show()
        FrmGame_120Cards.Focus()
        FrmGame_120Cards.Enabled = True
        Me.Hide()
    End Sub

    Private Sub BtnStart_120Digit_Click(sender As Object, e As EventArgs) Handles BtnStart_120Digits.Click
        Me.Enabled = False
        FrmGame_120Digits.Show()
        FrmGame_120Digits.Focus()
        FrmGame_120Digits.Enabled = True
        Me.Hide()
    End Sub

    Private Sub BtnStart_Pick3_Click(sender As Object, e As EventArgs) Handles BtnStart_Pick3.Click
        Me.Enabled = False
        FrmGame_Pick3.Show()
        FrmGame_Pick3.Focus()
        FrmGame_Pick3.Enabled = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' The Dear game opens only after its login dialog returns OK. The dialog is disposed either
    ''' way.
    ''' </summary>
    Private Sub BtnStart_Dear_Click(sender As Object, e As EventArgs) Handles BtnStart_Dear.Click
        Dim Login = New FrmLogin_Dear
        If Login.ShowDialog() = DialogResult.OK Then
            Me.Enabled = False
            FrmGame_Dear.Show()
            FrmGame_Dear.Focus()
            FrmGame_Dear.Enabled = True
            Me.Hide()
        End If
        Login.Dispose()
    End Sub
#End Region

    ''' <summary>
    ''' On Enter, submits the typed number as a claim. Text shorter than eight characters is refused
    ''' before any request is sent. On success, SerialNumber holds the text shown in the win message
    ''' and printed on the claim receipt.
    ''' </summary>
    Private Sub TbTSN_KeyDown(sender As Object, e As KeyEventArgs) Handles TbTSN.KeyDown
        Dim T As TextBox = sender
        If e.KeyCode = Keys.Enter Then
            If T.Text = "" Then Exit Sub
            If T.Text.Length < 8 Then
                MsgBox("Barcode information must be eight digits", vbExclamation)
                Exit Sub
            End If
            Dim ClsAPI As New ClsAPI_Dice
            Dim guid As String = Nothing, WinAmount As String = Nothing, SerialNumber As String = Nothing
            If Not ClsAPI.Claim(T.Text, "5", SerialNumber) Then
                MsgBox(ClsAPI.GetLastError, vbExclamation)
                Exit Sub
            Else
                MsgBox("Win " & SerialNumber, vbInformation)
                PrintClaimReceipt(T.Text, SerialNumber)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only Backspace (code 8) and the digit characters 0 to 9 (codes 48 to 57) reach the box;
    ''' other keys are marked handled and dropped.
    ''' </summary>
    Private Sub TbTSN_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TbTSN.KeyPress
        If Not Asc(e.KeyChar) = 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub

End Class
