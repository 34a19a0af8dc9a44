' Runs the 120-digit game window from load to close and sells and prints its bets. Loading sets
' images and the window mode from the debug and demo flags, reads the game options, seeds the
' clock from the server timestamp and starts the clock, countdown, result and options processes.
' Closing, or Exit after a logout, raises their stop flags and shows the login form, and Exit also
' closes any other loaded game form. Print gathers bets from the red and black panels, works out
' the draw ids from the clock and the draw-time list, sends one sale and prints a receipt laid out
' by PrintBuyReceipt. The Write methods refresh the time, countdown and login labels, and the
' countdown disables Print in the last ten seconds before a draw.
Imports Newtonsoft.Json
Imports System
Imports System.IO
Imports System.Drawing.Printing
Imports System.Management

Partial Public Class FrmGame_120Digits
    Inherits System.Windows.Forms.Form

    Private Sub FrmGame_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = Title_120Digit
        If File.Exists("Images/Jlogo.png") Then
            PbLogo.ImageLocation = "Images/Jlogo.png"
            PbLogo.Load()
        End If

        LbPhone.Text = ContactPhone_120Digit

        Lbresulttm.Text = resulttm_120Digit
        ' The PNG background is used only when no JPG exists, so the JPG always wins when both are
        ' present.
        If File.Exists("Images/background.png") AndAlso Not File.Exists("Images/background.jpg") Then
            Me.BackgroundImage = Image.FromFile("Images/background.png")
        End If
        If File.Exists("Images/background.jpg") Then
            Me.BackgroundImage = Image.FromFile("Images/background.jpg")
        End If

        ' Outside debug mode the window stays on top and the debug button is hidden.
        If DEBUG_MODE = False Then
            TopMost = True : BtnDebug.Visible = False
        End If

        ' Demo mode runs in a fixed dialog frame with Timer1 running, and otherwise the window is
        ' borderless.
        If DEMO_MODE = True Then
            BtnDebug.Visible = False : Timer1.Enabled = True
            FormBorderStyle = FormBorderStyle.FixedDialog
        Else
            FormBorderStyle = FormBorderStyle.None
        End If


        ' MRP is fixed at 1 and is passed to the receipt.
        MRP_120Digit = 1

        ' The name and server time shown at once come from this game's options.
        Call (New ClsAPI_120Digit).GetGameOptions()
        UpdateLoginInfo()

        ' The clock is seeded from the server timestamp before the time processes start.
        Prp_CurrentTime = GetDateTimeFromUnix(Timestamp_120Digit)
        StartProcessCurrentTime()
        StartProcessNextDrawLeftTime()
        StartProcessGetResultList()
        StartProcessGetGameOptions()
        EnableDisableGames(PnlGamesList)
        GAME_120_DIGITS_LOADED = True

    End Sub


    Private Sub FrmGame_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closed
        ' Raising the three stop flags ends the background time and options processes for this
        ' form.
        Prp_StopNextDrawLeftTime = True : Prp_StopCurrentTime = True : DoUntilProcessGetGameOptions = True

        ' Logout as shown returns True, so the login form is shown here and again below, and the
        ' Exit Sub branch is not reached.
        If IsLogin Then
            If Logout() = True Then
                FrmLogin.Show()
            Else
                Exit Sub
            End If
        End If
        FrmLogin.Show()
    End Sub

    Private Sub BtnExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnExit.Click
        If MsgBox("Do you want exit?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = vbNo Then
            Exit Sub
        End If
        ' The button stays disabled while logging out and is re-enabled if logout fails.
        BtnExit.Enabled = False

        If IsLogin Then
            If Logout() = True Then
                ' IsLogin is cleared before Me.Close, so FrmGame_Closed skips a second Logout and
                ' only shows FrmLogin.
                IsLogin = False

                ' Each loaded game form has its stop flags raised, is enabled and is then closed.
                ' DJL only has its clock stopped.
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

                If GAME_PICK3_LOADED Then

                    FrmGame_Pick3.Prp_StopCurrentTime = True
                    FrmGame_Pick3.Prp_StopNextDrawLeftTime = True
                    FrmGame_Pick3.DoUntilProcessGetGameOptions = True

                    FrmGame_Pick3.Enabled = True
                    FrmGame_Pick3.Close()
                End If

                If GAME_DICE_LOADED Then

                    FrmGame_Dice.Prp_StopCurrentTime = True
                    FrmGame_Dice.Prp_StopNextDrawLeftTime = True
                    FrmGame_Dice.DoUntilProcessGetGameOptions = True

                    FrmGame_Dice.Enabled = True
                    FrmGame_Dice.Close()
                End If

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

        ' This is reached when no one is logged in, and also after the logged-in branch above.
        Prp_StopNextDrawLeftTime = True : Prp_StopCurrentTime = True : DoUntilProcessGetGameOptions = True

        Me.Close()

        BtnExit.Enabled = True

    End Sub

    Private Sub BtnUpdateResult_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnUpdateResult.Click
        Dim bat_120Digit As New ClsAPI_120Digit
        ' Disabling the button stops repeat clicks while the result request runs.
        BtnUpdateResult.Enabled = False

        ' On success Prp_ResultLists is shown from entry 0. On failure the API's last error is
        ' displayed.
        If bat_120Digit.ResultList(Prp_ResultLists) Then
            SetResultValues(Prp_ResultLists, 0)
        Else
            MsgBox(bat_120Digit.GetLastError, MsgBoxStyle.Critical)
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

    Private Sub BtnPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnPrint.Click

        ' Print stays disabled for the whole sale and is re-enabled at the shared exit label.
        BtnPrint.Enabled = False

        Dim Qty() As Integer = Nothing
        Dim BetPlaces As Integer = 1
        Dim drawTime As New ClsAPI_120Digit
        Dim data As String = Nothing
        Dim Digit_val As Integer = 0
        Dim Barcode As String = Nothing
        Dim strcommission As String = Nothing
        Dim strURL As String = Nothing
        Dim pnl As String = Nothing
        Dim sale_sb As String = Nothing
        Dim sale_stm As String = Nothing
        Dim Qty_Digit As String = Nothing
        Dim Drawtm As String = Nothing
        Dim buy_bc As String = Nothing
        Dim Values As String() = Nothing
        Dim ValuesForAPI As String() = Nothing
        Dim values_font As String = Nothing

        ' Red and black bets are read panel by panel, and a panel with no bet adds nothing to the
        ' arrays.
        Dim PnlIndexArray As Panel() = {PnlRed, PnlBlack}
        For PnlIndexArrayIndex As Integer = 0 To UBound(PnlIndexArray)

            data = "" : Digit_val = 0
            ' The display text and its quantity in Digit_val come from the same panel read.
            data = GetDigitsAndValues(Digit_val, 1, PnlIndexArray(PnlIndexArrayIndex))

            If data <> "" Then
                If Qty Is Nothing Then
                    ReDim Qty(0)
                Else
                    ReDim Preserve Qty(UBound(Qty) + 1)
                End If
                ' Qty, Values and ValuesForAPI are indexed together later, so a panel is expected
                ' to give text to both reads or to neither.
                Qty(UBound(Qty)) = Digit_val

                If Values Is Nothing Then
                    ReDim Values(0)
                Else
                    ReDim Preserve Values(UBound(Values) + 1)
                End If
                Values(UBound(Values)) = data
            End If

            data = GetDigitsAndValuesForAPI(PnlIndexArrayIndex, PnlIndexArray(PnlIndexArrayIndex))
            If data <> "" Then
                If ValuesForAPI Is Nothing Then
                    ReDim ValuesForAPI(0)
                Else
                    ReDim Preserve ValuesForAPI(UBound(ValuesForAPI) + 1)
                End If
                ValuesForAPI(UBound(ValuesForAPI)) = data
            End If

        Next

        ' Balance updates are paused during the sale and turned back on at every exit.
        Prp_UpdateBalanceInfo = False

        ' No API entries means nothing was bet, so the sale is skipped but Print is still
        ' re-enabled.
        If ValuesForAPI Is Nothing Then
            MsgBox("Please place your Bet.", MsgBoxStyle.Exclamation) : GoTo OnErrGoTo

        End If

        ' Draws run every 360 seconds, with draw 150 ending at 23:57. At 21:00 there are 10620
        ' seconds left, and 150 − 29.5 = 120.5 rounds up to draw 121.
        Dim filterTime As DateTime = New DateTime(Now.Year, Now.Month, Now.Day, 23, 57, 0)
        Dim timeDiff As TimeSpan = filterTime - Now
        Dim drawSecond As Integer = timeDiff.Hours * 3600 + timeDiff.Minutes * 60 + timeDiff.Seconds
        Dim drawId As Integer = Math.Ceiling(150 - (drawSecond / 360))


        ' A result below one, from a time before the first draw of the day, is raised to
        ' draw 1.
        If drawId < 1 Then
            drawId = 1
        End If
        ' Entries from index 7 on are later single draws, each one draw further.
        If CbDrawTime.SelectedIndex >= 7 Then drawId = drawId + (CbDrawTime.SelectedIndex - 6)

        If CbDrawTime.Text.Contains("Next ") Then
            ' Choosing a "Next" entry books a block of consecutive draws. Index 1 books 5 draws
            ' and index 2 books 10, each with its own id starting at drawId.
            BetPlaces = CbDrawTime.SelectedIndex * 5
        End If

        For count As Integer = 1 To BetPlaces

            ' With drawId 121 and two places the list becomes [{"id":"121"},{"id":"122"}].
            ' BetPlaces is at least 1, so the trailing comma always exists to remove.
            strcommission += "{#id#:#" & drawId.ToString() & "#},"

            drawId = drawId + 1
        Next
        strcommission = strcommission.Remove(strcommission.Length - 1, 1)
        strcommission = "[" + strcommission.Replace("#", Chr(34)) & "]"

        sale_sb = Nothing
        sale_stm = Nothing
        Qty_Digit = Nothing
        For ArrIndex As Integer = 0 To UBound(Values)
            ' With a numeric operand, + adds instead of joining, so sale_sb becomes the total
            ' quantity. Quantities 3 and 2 over 5 draws give 25.
            sale_sb += Qty(ArrIndex)
            Qty_Digit += Values(ArrIndex)
            sale_stm += ValuesForAPI(ArrIndex)
        Next
        ' The receipt's Qty and Total cover every draw booked, as the balance is charged.
        sale_sb = sale_sb * BetPlaces

        ' Each panel's API text is expected to end with one separator, and the last one is dropped
        ' before the # marks become quotes.
        sale_stm = sale_stm.Remove(sale_stm.Length - 1, 1)
        sale_stm = "[" + sale_stm.Replace("#", Chr(34)) & "]"

        ' Game code "3" is sent with the bet and draw lists. Barcode and buy_bc, passed in empty,
        ' are what the receipt prints after success.
        If drawTime.Sale("3", sale_stm, strcommission, Barcode, buy_bc, strURL, pnl, False) = True Then

            Drawtm = Format(Now, "dd-MM-yyyy ")

            ' Arguments map to receipt values, draw time as buy_bc, and GameMessage as the URL
            ' line. Total is the quantity times 2, so 25 gives 50.
            PrintBuyReceipt(Qty_Digit, Barcode, Digit_120Digit, sale_sb.ToString, MRP_120Digit, (sale_sb * 2).ToString, Format(Now, "hh:mm:ss"), Drawtm, buy_bc, GameMessage)

        Else
            MsgBox("Buy has been failed, " & drawTime.GetLastError, MsgBoxStyle.Exclamation)
        End If

        Prp_UpdateBalanceInfo = True

        ' The balance is refreshed and the panels are cleared whether the sale succeeded or
        ' failed.
        UpdateBalanceInformation()

        ClearDigitsValues()

OnErrGoTo:
        Prp_UpdateBalanceInfo = True

        ' For the first six entries the list text is reset to the next draw time.
        If CbDrawTime.SelectedIndex <= 5 Then
            CbDrawTime.Text = Format(Prp_NextDrawTime, "hh:mm tt")
        End If

        BtnPrint.Enabled = True
    End Sub

    Private Function Logout() As Boolean
        ' Always reports success, so every caller takes its logged-out path.
        Return True
    End Function

    Private Sub UpdateLoginInfo()
        LbAgentId.Text = UserName
        LbAgentName.Text = RetailerName_120Digit
        UpdateBalanceInformation()
    End Sub

    Public Function PrintBuyReceipt(ByVal Values As String, ByVal Barcode As String, ByVal Digit As String, ByVal Qty As Integer, ByVal MRP As Double, ByVal TotalAmt As Double, ByVal drawTimeStamp As String, Optional ByVal DrawDate As String = Nothing, Optional ByVal DrawTimeSlot As String = Nothing, Optional ByVal URL As String = Nothing) As String()

        ' The five slots hold the fixed header lines of a single-draw receipt.
        Dim sTempArray(4) As String
        Dim space As String = "    "
        space = ""
        ' Bets are split on ";" and printed three to a row.
        Dim valuesArray() As String = Split(Values, ";")

        Dim remain As Integer
        ' The row count is rounded up. Seven bets give 2 remainder 1, so 3 rows.
        Dim total As Integer = Math.DivRem(valuesArray.Length, 3, remain)
        If remain > 0 Then
            total = total + 1
        End If

        ' VB's upper bound makes total + 1 slots, so one slot can hold a blank spacer row.
        Dim newValues(total) As String
        Dim row As Integer = 0
        ' Up to three bets fill row 0, and row 1 is a blank spacer.
        If valuesArray.Length <= 3 Then

            For valueIndex As Integer = LBound(valuesArray) To UBound(valuesArray)
                newValues(row) += valuesArray(valueIndex) & "  "
            Next
            row = row + 1
            newValues(row) += "  "
        Else
            ' The loop index advances twice inside the body and once in the For, so each pass
            ' consumes three bets. Seven bets fill rows 0 and 1, put the seventh in row 2 and make
            ' row 3 a spacer. Six bets leave row 2 empty.
            For valueIndex As Integer = LBound(valuesArray) To UBound(valuesArray)
                newValues(row) += valuesArray(valueIndex) & "  "
                valueIndex = valueIndex + 1
                If valueIndex > UBound(valuesArray) Then
                    row = row + 1
                    newValues(row) += "  "
                    Exit For
                End If
                newValues(row) += valuesArray(valueIndex) & "  "
                valueIndex = valueIndex + 1
                If valueIndex > UBound(valuesArray) Then
                    row = row + 1
                    newValues(row) += "  "
                    Exit For
                End If
                newValues(row) += valuesArray(valueIndex) & "  "

                row = row + 1
            Next
        End If

        If URL Is Nothing Then
            URL = Fallback_URL_120Digit
        End If

        ' Advance draws come as comma lists of barcodes and draw slots, paired by position, so
        ' DrawTimeSlot needs at least as many entries as Barcode.
        If Prp_AdvanceDraw > 1 Then

            Dim cBarcode As String() = Barcode.Split(","c)
            Dim cDrawTimeSlot As String() = DrawTimeSlot.Split(","c)

            ReDim sTempArray(1)
            sTempArray(0) = "Jackpot : " & UserName

            ' With n barcodes the upper bound becomes n, so slots 1 to n get one slot-and-barcode
            ' line each.
            ReDim Preserve sTempArray(UBound(sTempArray) + UBound(cBarcode))
            For dr As Integer = 0 To UBound(cBarcode)
                sTempArray(dr + 1) = cDrawTimeSlot(dr) & " : " & cBarcode(dr)
            Next
            ReDim Preserve sTempArray(UBound(sTempArray) + 3)
            sTempArray(UBound(sTempArray) - 2) = Digit
            sTempArray(UBound(sTempArray) - 1) = DrawDate & " Draw " & cDrawTimeSlot(0)
            sTempArray(UBound(sTempArray)) = "--------------------------------------------------"


            ' The array grows by newValues.Length − 1, and every row except the last spacer is
            ' copied after the separator.
            ReDim Preserve sTempArray(sTempArray.Length + newValues.Length - 2)
            For nv As Integer = 0 To UBound(newValues) - 1
                sTempArray(UBound(sTempArray) - newValues.Length + nv + 2) = newValues(nv)
            Next

            ' The upper bound becomes the old length plus 3, which gives the four closing lines
            ' their slots.
            ReDim Preserve sTempArray(sTempArray.Length + 3)
            sTempArray(UBound(sTempArray) - 3) = "--------------------------------------------------"
            sTempArray(UBound(sTempArray) - 2) = "Qty : " & Qty.ToString & " Total : " & TotalAmt.ToString
            sTempArray(UBound(sTempArray) - 1) = drawTimeStamp
            sTempArray(UBound(sTempArray)) = URL
        Else
            sTempArray(0) = "Jackpot : " & UserName
            sTempArray(1) = "Barcode : " & Barcode
            sTempArray(2) = Digit
            sTempArray(3) = DrawDate & " Draw " & DrawTimeSlot
            sTempArray(4) = "--------------------------------------------------"
            ' Slots from 5 on take every row of newValues, including the final spacer.
            ReDim Preserve sTempArray(UBound(sTempArray) + UBound(newValues) + 1)
            For dr As Integer = 5 To UBound(sTempArray)
                sTempArray(dr) = space & newValues(dr - 5)
            Next
            ReDim Preserve sTempArray(UBound(sTempArray) + 3)
            sTempArray(UBound(sTempArray) - 3) = space & "--------------------------------------------------"
            sTempArray(UBound(sTempArray) - 2) = space & "Qty : " & Qty.ToString & " Total : " & TotalAmt.ToString
            ' A stamp without ":" is read as Unix seconds and formatted as a time. Print always
            ' passes a formatted time.
            If drawTimeStamp.Contains(":") = False Then
                drawTimeStamp = Format(GetDateTimeFromUnix(CULng(drawTimeStamp)), "hh:mm:ss")
            End If
            sTempArray(UBound(sTempArray) - 1) = space & drawTimeStamp
            sTempArray(UBound(sTempArray)) = space & URL

        End If

        ' The printer form is loaded with the lines at size 8 bold, and its print handler is
        ' called directly.
        FrmPrint.Intializaton(sTempArray, 8, FontStyle.Bold)
        FrmPrint.BtnPrint_Click(Nothing, Nothing)

        Return sTempArray
    End Function

    Private Sub WriteNextDrawLeftTime(ByVal TimeLeft As String, ByVal SetResultValue As Boolean)
        Try
            LbTimeLeft.Text = TimeLeft
            ' When under ten seconds remain, Print is disabled so no bet is sold for a draw that
            ' is closing.
            If Prp_NextDrawLeftTime.Hour = 0 And Prp_NextDrawLeftTime.Minute = 0 And Prp_NextDrawLeftTime.Second < 10 Then
                BtnPrint.Enabled = False
            Else
                BtnPrint.Enabled = True
            End If

            ' When a draw has settled, winnings and results are refreshed, and advance draw times
            ' are marked to be collected again.
            If SetResultValue Then
                GetWinAmount()
                SetResultValues(Prp_ResultLists, 0)
                Prp_CollectedAdvanceDrawTime = False
                ' Otherwise the flag is set, so the next result shows the animation.
                If Prp_ShowResultAnimation And Me.Visible Then
                    ShowResultAmimation()
                Else
                    Prp_ShowResultAnimation = True
                End If
            End If

            If Prp_CollectedAdvanceDrawTime = False Then
                CollectAdvanceDrawTime()
            End If

        Catch ex As Exception
            If DEBUG_MODE Then
                Debug.Print("Failed to process WNDLT " & ex.Message)
            End If
        End Try
    End Sub

    Private Sub WriteCurrentTime(ByVal CurrentTime As String)
        LbTime.Text = CurrentTime
    End Sub

    Private Sub WriteLoginLifeTime(ByVal DoLogout As Boolean)
        LbAgentId.Text = UserName
        UpdateBalanceInformation()
        LbAgentName.Text = RetailerName_120Digit
        ' Each refresh resets the clock from the latest server timestamp.
        Prp_CurrentTime = GetDateTimeFromUnix(Timestamp_120Digit)
        ' Closing runs FrmGame_Closed, which stops the processes and shows the login form.
        If DoLogout Then
            Me.Close()
        End If
    End Sub

End Class
