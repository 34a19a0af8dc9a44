' Runs the sale, countdown and result display for the two-digit draw game form. BtnPrint_Click
' turns the bets into a JSON list of draw slot ids, sends it through ClsAPI_2Digit.Sale and prints
' the receipt with PrintBuyReceipt. The Start methods launch worker threads for the countdown, the
' clock, result polling and game-option polling. These threads post to the UI thread with
' BeginInvoke, calling WriteNextDrawLeftTime or WriteCurrentTime. The threads share
' Prp_NextDrawLeftTime, Prp_CurrentTime, Prp_ResultLists and several flags. ProcessGetResultList
' makes its first fetch with animation off, and later fetches paint the results through
' SetResultValues.
Imports System.Net.Sockets
Imports System.Threading
Imports Newtonsoft.Json
Partial Public Class FrmGame_2Digit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the state last passed to EnableDisableTextBoxes. WriteNextDrawLeftTime reads it so
    ''' that it does not search for and re-enable the text boxes on every tick.
    ''' </summary>
    Dim TextBoxesEnabled As Boolean
    ''' <summary>
    ''' GetResultList hands this array to the API's ResultList call. WriteNextDrawLeftTime then
    ''' paints it through SetResultValues when asked to set results.
    ''' </summary>
    Private Prp_ResultLists() As ClsAPI.StructResultList

    ''' <summary>
    ''' Absolute time of the next draw, taken from the Unix value NextDrawTime_2Digit.
    ''' </summary>
    Private Prp_NextDrawTime As Date
    ''' <summary>
    ''' Used as a countdown: only its Hour, Minute and Second are read. ProcessNextDrawLeftTime
    ''' lowers it by one second per loop, and a reading of 00:00:00 means a draw is due.
    ''' </summary>
    Private Prp_NextDrawLeftTime As Date
    ''' <summary>
    ''' Refreshed about once a second by ProcessCurrentTime. It is the base for the countdown reset
    ''' in ProcessNextDrawLeftTime.
    ''' </summary>
    Private Prp_CurrentTime As Date


    ''' <summary>
    ''' Sends the entered bets as one sale for one or more consecutive draw slots. On success it
    ''' refreshes the balance, clears the inputs and prints a receipt. Every path after the button
    ''' is disabled enables it again before returning.
    ''' </summary>
    Private Sub BtnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrint.Click
        Dim objClsAPI As New ClsAPI_2Digit
        Dim Barcode As String
        Dim DrawCount As Integer
        Dim Qty As Integer
        Dim Total As Integer
        Dim timestmp As String
        Dim timeslot As String
        Dim DrawDate As String
        Dim isKnown As Boolean

        ' Both guards return before the button is disabled, so there is nothing to restore on
        ' these paths.
        If (NoInternet = True) Then 'no internet
            MsgBox("Check your Internet", MsgBoxStyle.Exclamation, Application.ProductName)
            Exit Sub
        End If

        If (win_block = 1) Then
            Exit Sub
        End If

        ' The button stays disabled while the sale is sent, so a second click cannot submit it
        ' again. It is enabled again before this method returns.
        BtnPrint.Enabled = False
        ' One draw by default; the "Next " options in CbDrawTime raise this below.
        DrawCount = 1
        Barcode = Nothing
        timestmp = Nothing
        timeslot = Nothing
        DrawDate = Nothing
        Dim message As String = Nothing
        Dim DrawTimeSlots As String = Nothing

        ' Total and Qty are read afterwards as the bet total and quantity. The literal "Max over"
        ' result is a sentinel that cancels the sale.
        Dim Values As String = GetDigitsAndValues(Total, 1, Qty, True)
        If Values = "Max over" Then
            MsgBox("Max over", MsgBoxStyle.Exclamation)
            BtnPrint.Enabled = True
            Exit Sub
        End If

        ' An empty string here means no bet was entered.
        Dim ValuesForAPI As String = GetDigitsAndValuesForAPI()
        Dim ValuesForMsg As String = Nothing
        ' Balance refresh is held off during the sale. The empty-bet, over-quantity and successful
        ' paths set it back to True.
        Prp_UpdateBalanceInfo = False

        'Check qty
        If ValuesForAPI = "" Then
            MsgBox("Please place your Bet.", MsgBoxStyle.Exclamation)
            Prp_UpdateBalanceInfo = True
        Else
            ' A quantity above 90 is refused outright.
            If Qty > 90 Then
                MsgBox("Not Allowed!", MsgBoxStyle.Exclamation)
                Prp_UpdateBalanceInfo = True : BtnPrint.Enabled = True
                Exit Sub
            End If

            ' The next slot number is found by counting five-minute steps from 09:00 today. Before
            ' 09:00, or from 23:59 on, slot 1 is used.
            Dim tstmp2 As Date = Now
            Dim valid_start_time As Date = New Date(tstmp2.Year, tstmp2.Month, tstmp2.Day, 9, 0, 0)
            Dim valid_end_time As Date = New Date(tstmp2.Year, tstmp2.Month, tstmp2.Day, 23, 59, 0)
            Dim timeFirst As Integer


            If tstmp2 < valid_start_time Then
                timeFirst = 1
            ElseIf tstmp2 >= valid_end_time Then
                timeFirst = 1
            Else


                ' Example: at 09:12:30, diff is 750 seconds, 750 \ 300 = 2, m = 3 and timeFirst =
                ' 4.
                Dim diff As Integer = (tstmp2 - valid_start_time).TotalSeconds
                Dim m As Integer = (diff \ 300) + 1
                timeFirst = m + 1

                ' 180 five-minute slots cover the 15 hours from 09:00 to midnight, so anything
                ' past that wraps to slot 1.
                If timeFirst > 180 Then
                    timeFirst = 1
                End If
            End If

            If timeFirst < 0 Then
                timeFirst = 1
            End If

            ' Items at index 7 or above move the start forward by SelectedIndex - 6 slots; for
            ' example, index 9 adds 3.
            If CbDrawTime.SelectedIndex >= 7 Then
                timeFirst += (CbDrawTime.SelectedIndex - 6)
            End If

            ' This check reads Now again and forces slot 1 before 09:00, which overrides any
            ' offset added just above.
            If Now < New Date(Now.Year, Now.Month, Now.Day, 9, 0, 0) Then
                timeFirst = 1
            End If

            ' For "Next " items the sale covers SelectedIndex * 5 draws and the total is scaled to
            ' match. Example: index 2 gives 10 draws and ten times the total.
            If CbDrawTime.Text.Contains("Next ") Then
                DrawCount = CbDrawTime.SelectedIndex * 5
                Total *= (CbDrawTime.SelectedIndex * 5)
            End If
            ' Builds one {"id":"n"} object per draw from consecutive slot numbers. '#' stands in
            ' for the quotes until the trailing comma is removed. Example: timeFirst 4 with two
            ' draws gives [{"id":"4"},{"id":"5"}].
            For i As Integer = 1 To DrawCount
                DrawTimeSlots += "{#id#:#" & timeFirst.ToString() & "#},"
                timeFirst += 1
            Next
            DrawTimeSlots = "[" + DrawTimeSlots.Remove(DrawTimeSlots.Length - 1, 1).Replace("#", """") + "]"

            ' Barcode, message, timestmp, timeslot and isKnown are read after this call as results
            ' of the sale.
            If objClsAPI.Sale("1", ValuesForAPI, DrawTimeSlots, Barcode, message, timestmp, timeslot, isKnown) = True Then
                'Check Balance
                Prp_UpdateBalanceInfo = True

                UpdateBalanceInformation()

                'Clear digit values
                ClearDigitsValues()

                ' The message from Sale is passed as the draw time slot text, which
                ' PrintBuyReceipt splits on commas next to the barcode list. The printed total
                ' amount is twice Total, and the time printed is the local clock.
                DrawDate = Format(Now, "dd-MM-yyyy ")
                'Print buy receipt
                PrintBuyReceipt(Values, Barcode, Digit_2Digit, (Total).ToString, MRP_2Digit, (Total * 2).ToString, Format(Now, "hh:mm:ss"), DrawDate, message, GameMessage)
            Else
                ' The system-message setting takes priority and adds the API error text. Otherwise
                ' the error is shown only when that setting is on and Sale marked the error as
                ' known.
                If SHOW_SYSTEM_SALE_ERROR_MESSAGES_FOR_2Digit = 1 Then
                    MsgBox("Buy has been failed, " & objClsAPI.GetLastError, MsgBoxStyle.Critical)
                ElseIf SHOW_USER_SALE_ERROR_MESSAGES_FOR_2Digit = 1 And isKnown Then
                    MsgBox(objClsAPI.GetLastError, MsgBoxStyle.Exclamation)
                End If
            End If
        End If
        ' A "Next " choice is a one-off: the combo text is reset to the next draw time after the
        ' attempt.
        If CbDrawTime.Text.Contains("Next ") Then
            CbDrawTime.Text = Format(Prp_NextDrawTime, "hh:mm tt")
        End If
        BtnPrint.Enabled = True
    End Sub

    Private Function Logout() As Boolean

        Return True

    End Function

    ''' <summary>
    ''' Fills the agent labels from shared login values, then refreshes the balance display.
    ''' </summary>
    Private Sub UpdateLoginInfo()
        'Label agnet id, agent name, credit and time
        LbAgentId.Text = UserName
        LbAgentName.Text = RetailerName_2Digit

        UpdateBalanceInformation()
    End Sub

    ''' <summary>
    ''' Finds the bet boxes by name among the form's direct children only (searchAllChildren is
    ''' False). A name with no match is skipped.
    ''' </summary>
    Private Sub EnableDisableTextBoxes(ByVal Enable As Boolean)
        Dim TextBox As TextBox
        Dim Controls() As Control
        TextBoxesEnabled = Enable

        'One digit
        For i As Integer = 0 To 99
            ' Names run Tb00 to Tb99; for example, i = 7 gives "Tb07".
            Controls = Me.Controls.Find("Tb" & Format((i), "00"), False)
            If Controls.Length > 0 Then
                TextBox = Controls(0)
                TextBox.Enabled = Enable
            End If
        Next

        For i As Integer = 0 To 9
            Controls = Me.Controls.Find("TbE" & i.ToString, False)
            If Controls.Length > 0 Then
                TextBox = Controls(0)
                TextBox.Enabled = Enable
            End If

            'Two digit
            Controls = Me.Controls.Find("Tb" & Format((i * 10), "00") & Format((i * 10 + 9), "00"), False)
            If Controls.Length > 0 Then
                TextBox = Controls(0)
                TextBox.Enabled = Enable
            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds the receipt lines, hands them to FrmPrint, starts printing through its click handler
    ''' and returns the lines. Several comma-separated barcodes use the multi-draw layout; a single
    ''' barcode uses the fixed five-line header. DrawTimeSlot must not be Nothing because Split is
    ''' called on it.
    ''' </summary>
    Public Function PrintBuyReceipt(ByVal Values As String, ByVal Barcode As String, ByVal Digit As String, ByVal Qty As Integer, ByVal MRP As Double, ByVal TotalAmt As Double, ByVal drawTimeStamp As String, Optional ByVal DrawDate As String = Nothing, Optional ByVal DrawTimeSlot As String = Nothing, Optional URL As String = Nothing) As String()
        Dim Lines() As String
        ' Space is the prefix for the body lines of the single layout. It is set to an empty
        ' string before any use, so those lines print without indentation.
        Dim Space As String = "    "

        '***************************** TEMPLATE - 1 ***************************************
        ReDim Lines(4)

        '***************************** TEMPLATE - 2 ***************************************
        Space = ""


        ' Bet entries are separated by ';' and printed four to a row, each row followed by a
        ' spacer entry of two blanks.
        Dim Words As String() = Split(Values, ";")

        Dim remainder As Integer = 0
        ' noOfRows is the ceiling of entries / 4, and newList holds two slots per row. Example: 9
        ' entries give 2 remainder 1, so 3 rows and six slots.
        Dim noOfRows As Integer = Math.DivRem(Words.Length, 4, remainder)

        If remainder > 0 Then
            noOfRows += 1
        End If

        Dim newList(noOfRows * 2 - 1) As String
        Dim j As Integer = 0


        ' Each pass takes up to four entries by advancing j1 inside the body, on top of the For
        ' step. Tracing 9 entries: 0-3 fill newList(0) with a spacer in (1), then 4-7 fill (2)
        ' with a spacer in (3), and entry 8 fills (4) before the end check writes the spacer in
        ' (5).
        If Words.Length > 4 Then

            For j1 = LBound(Words) To UBound(Words)
                newList(j) += Words(j1) + "  "
                j1 += 1
                If (j1 > UBound(Words)) Then
                    j += 1
                    newList(j) += "  "
                    Exit For

                End If
                newList(j) += Words(j1) + "  "
                j1 += 1
                If (j1 > UBound(Words)) Then
                    j += 1
                    newList(j) += "  "
                    Exit For
                End If
                newList(j) += Words(j1) + "  "
                j1 += 1
                If (j1 > UBound(Words)) Then
                    j += 1
                    newList(j) += "  "
                    Exit For
                End If
                newList(j) += Words(j1) + "  "
                j += 1
                newList(j) += "  "
                j += 1
            Next
        Else
            ' Four or fewer entries fit on one row followed by one spacer, which exactly fills the
            ' two-slot newList.
            For j1 = LBound(Words) To UBound(Words)
                newList(j) += Words(j1) + "  "
            Next
            j += 1
            newList(j) += "  "
        End If

        If URL Is Nothing Then
            URL = Fallback_URL_2Digit
        End If


        ' In the multi layout, barcodes and time slots are paired by index, so timeSlots needs at
        ' least as many items as barcodes.
        Dim barcodes() As String = Barcode.Split(",")
        Dim timeSlots() As String = DrawTimeSlot.Split(",")


        ' Trace for 3 barcodes: the header is at 0, the slot and barcode lines at 1-3, then Digit,
        ' the draw date line and a separator at 4-6. The body starts at index 7.
        If barcodes.Length > 1 Then

            ReDim Lines(1)
            Lines(0) = "Jackpot : " + UserName
            ReDim Preserve Lines(UBound(Lines) + UBound(barcodes))

            For i As Integer = 0 To UBound(barcodes)
                Lines(i + 1) = timeSlots(i) + " : " + barcodes(i)

            Next
            ReDim Preserve Lines(UBound(Lines) + 3)
            Lines(UBound(Lines) - 2) = Digit
            Lines(UBound(Lines) - 1) = DrawDate + " Draw " + timeSlots(0)
            Lines(UBound(Lines)) = "--------------------------------------------------"

            ' The array grows by newList.Length - 1 entries, and the loop fills them in order from
            ' the old length. This drops the final trailing spacer of newList.
            ReDim Preserve Lines(Lines.Length() + newList.Length() - 2 - 0)

            For i As Integer = 0 To newList.Length() - 2
                Lines(UBound(Lines) - newList.Length() + (i + 2)) = newList(i)
            Next
            ' Growing to Length + 3 adds four entries, which the four assignments below fill.
            ReDim Preserve Lines(Lines.Length() + 3)

            Lines(UBound(Lines) - 3) = "--------------------------------------------------"
            Lines(UBound(Lines) - 2) = "Qty : " + Qty.ToString + " Total : " + TotalAmt.ToString
            Lines(UBound(Lines) - 1) = drawTimeStamp
            Lines(UBound(Lines)) = URL
        Else
            Lines(0) = "Jackpot : " + UserName
            Lines(1) = "Barcode : " + Barcode
            Lines(2) = Digit
            Lines(3) = DrawDate + " Draw " + DrawTimeSlot
            Lines(4) = "--------------------------------------------------"

            ' The body goes at indexes 5 through 4 + newList.Length, including the trailing
            ' spacer.
            ReDim Preserve Lines(UBound(Lines) + UBound(newList) + 1)

            For l As Integer = 5 To UBound(Lines)
                Lines(l) = Space + newList(l - 5)
            Next
            ' Only three entries are added, so UBound - 3 falls on the last body entry, the
            ' trailing spacer. The separator replaces it, which matches the multi layout.
            ReDim Preserve Lines(UBound(Lines) + 3)
            Lines(UBound(Lines) - 3) = Space + "--------------------------------------------------"
            Lines(UBound(Lines) - 2) = Space + "Qty : " + Qty.ToString + " Total : " + TotalAmt.ToString

            ' A time stamp without ':' is read as Unix seconds and shown as hh:mm:ss.
            ' BtnPrint_Click passes an hh:mm:ss value, so that one is printed as given.
            If (Not drawTimeStamp.Contains(":")) Then
                drawTimeStamp = Format(ModHelpers.GetDateTimeFromUnix(CULng(drawTimeStamp)), "hh:mm:ss")
            End If
            Lines(UBound(Lines) - 1) = Space + drawTimeStamp

            Lines(UBound(Lines)) = Space + URL

        End If
        ' Font size 8 and bold are passed with the lines. Calling the print button's handler
        ' directly starts printing without user action.
        FrmPrint.Intializaton(Lines, 8, FontStyle.Bold)
        FrmPrint.BtnPrint_Click(Nothing, Nothing)
        Return Lines
    End Function

    ''' <summary>
    ''' Runs on the UI thread through BeginInvoke once per countdown tick, and again after each
    ''' result fetch with SetResultValue True. It locks betting when fewer than lock_time seconds
    ''' remain in the last minute and unlocks it at every other tick.
    ''' </summary>
    Private Sub WriteNextDrawLeftTime(ByVal TimeLeft As String, ByVal SetResultValue As Boolean)
        Try
            LbTimeLeft.Text = TimeLeft
            ' Example: with 00:00:05 left, sales lock if lock_time is above 5.
            If Prp_NextDrawLeftTime.Hour = 0 And Prp_NextDrawLeftTime.Minute = 0 And Prp_NextDrawLeftTime.Second < lock_time Then
                BtnPrint.Enabled = False
                EnableDisableTextBoxes(False)
            Else
                BtnPrint.Enabled = True
                If TextBoxesEnabled = False Then
                    EnableDisableTextBoxes(True)
                End If
            End If
            ' After a fetch, the win amount is updated and the results are painted from index 0.
            ' The advance draw times are marked for collection again. Animation plays only if
            ' requested and the form is visible; when skipped, the flag is set so the next result
            ' set animates.
            If SetResultValue Then
                'Get win amount

                GetWinAmount()

                SetResultValues(Prp_ResultLists, 0)
                Prp_CollectedAdvanceDrawTime = False
                If Prp_ShowResultAnimation And Me.Visible = True Then
                    'Result animation
                    ShowResultAnimation()
                Else
                    Prp_ShowResultAnimation = True
                End If
            End If
            ' max_digits_draw is zeroed every time this branch runs, right after the advance draw
            ' times are collected.
            If Prp_CollectedAdvanceDrawTime = False Then
                'Collect adavnce drawtime
                CollectAdvanceDrawTime()

                For i As Integer = 0 To max_digits_draw.Length - 1
                    max_digits_draw(i) = 0
                Next

            End If

        Catch ex As Exception
            ' Exceptions here are swallowed; they are printed only when DEBUG_MODE is on.
            If DEBUG_MODE Then
                Debug.Print("Failed to process WNDLT " & ex.Message)
            End If
        End Try
    End Sub

    Private Sub WriteCurrentTime(ByVal CurrentTime As String)
        LbTime.Text = CurrentTime
    End Sub

    ''' <summary>
    ''' Worker-thread countdown. It posts the display every loop, and at 00:00:00 it resets the
    ''' countdown from the server's next draw time.
    ''' </summary>
    Private Sub ProcessNextDrawLeftTime()
        Dim objClsAPI As New ClsAPI_2Digit
        Try
            While Prp_StopNextDrawLeftTime = False
                Me.BeginInvoke(New WriteNextDrawLeftTimeDelegate(AddressOf WriteNextDrawLeftTime), Format(Prp_NextDrawLeftTime, "HH:mm:ss"), False)
                If Prp_NextDrawLeftTime.Hour = 0 And Prp_NextDrawLeftTime.Minute = 0 And Prp_NextDrawLeftTime.Second = 0 Then
                    'Get proper time
                    If NextDrawTime_2Digit = 0 Then
                        ' Continue While skips both the decrement and the one-second sleep. The
                        ' zero check therefore repeats at once until a later next-draw time is
                        ' available.
                        Continue While
                    Else
                        Prp_NextDrawTime = GetDateTimeFromUnix(NextDrawTime_2Digit)

                        ' Example: next draw 10:05:00 and current time 10:00:02 give diff 298, so
                        ' the zeroed countdown becomes 00:04:58.
                        Dim diff As Long = (Prp_NextDrawTime - Prp_CurrentTime).TotalSeconds

                        If diff < 1 Then
                            Continue While
                        End If

                        Prp_NextDrawLeftTime = Prp_NextDrawLeftTime.AddSeconds(diff)

                        Me.BeginInvoke(New WriteNextDrawLeftTimeDelegate(AddressOf WriteNextDrawLeftTime), Format(Prp_NextDrawLeftTime, "HH:mm:ss"), False)
                    End If
                End If
                'Decrease timeleftsecond
                Prp_NextDrawLeftTime = Prp_NextDrawLeftTime.AddSeconds(-1)
                ' Each loop lasts about one second, and that pause is what paces the countdown.
                Thread.Sleep(1000)
            End While
        Catch ex As Exception
            MsgBox("Failed to process next draw time, " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Posts the wall-clock text about once a second. Prp_CurrentTime is refreshed after each
    ''' sleep, so it can trail Now by up to a second.
    ''' </summary>
    Private Sub ProcessCurrentTime()
        Try
            While Prp_StopCurrentTime = False
                Me.BeginInvoke(New WriteCurrentTimeDelegate(AddressOf WriteCurrentTime), Format(Now, "hh:mm:ss tt"))
                Thread.Sleep(1000)
                Prp_CurrentTime = Now()
            End While

        Catch ex As Exception
            MsgBox("Failed to process current time. " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Polls every 700 ms for as long as the countdown's stop flag is clear. The first pass fetches
    ''' results with animation off; later passes track draw rollover and server result counts.
    ''' </summary>
    Private Sub ProcessGetResultList()
        Try
            While Prp_StopNextDrawLeftTime = False
                If Prp_FirstTime = False Then
                    Prp_ShowResultAnimation = False
                    GetResultList()
                    Prp_FirstTime = True
                    Thread.Sleep(0)
                Else
                    If Prp_FirstTime And Prp_NextDrawLeftTime.Hour = 0 And Prp_NextDrawLeftTime.Minute = 0 And
                          Prp_NextDrawLeftTime.Second = 0 Then


                        ' currentmilliseconds holds whole Unix seconds. NextDrawTime_2Digit moves
                        ' forward by whole 300-second steps to the first boundary at or after now.
                        ' Example: draw 1000 and now 1610 give ceiling(610 / 300) = 3, so the new
                        ' value is 1900.
                        Dim currentmilliseconds As ULong = (DateTime.UtcNow - New DateTime(1970, 1, 1, 0, 0, 0)).TotalSeconds
                        NextDrawTime_2Digit = NextDrawTime_2Digit + Math.Ceiling((currentmilliseconds - NextDrawTime_2Digit) / 300) * 300
                        Prp_NextDrawTime = ModHelpers.GetDateTimeFromUnix(NextDrawTime_2Digit)

                        Prp_CollectedAdvanceDrawTime = False

                        Me.BeginInvoke(New WriteNextDrawLeftTimeDelegate(AddressOf WriteNextDrawLeftTime), Format(Prp_NextDrawLeftTime, "HH:mm:ss"), False)

                    End If

                    ' When not in manual mode and the local and server result counts differ,
                    ' animation is requested only during the final minute with seconds still left.
                    If ManualSetting_2Digit = False Then
                        'Check for server result
                        If ResultsCount_2Digit <> 0 And ServerResultsCount_2Digit <> 0 Then
                            If ServerResultsCount_2Digit <> ResultsCount_2Digit Then
                                If Prp_FirstTime And Prp_NextDrawLeftTime.Hour = 0 And
                                    Prp_NextDrawLeftTime.Minute = 0 And Prp_NextDrawLeftTime.Second > 0 Then
                                    Prp_ShowResultAnimation = True
                                Else
                                    Prp_ShowResultAnimation = False
                                End If
                            End If
                        End If
                    End If
                End If

                'Check for server result
                If ResultsCount_2Digit <> 0 And ServerResultsCount_2Digit <> 0 Then
                    If ServerResultsCount_2Digit <> ResultsCount_2Digit Then
                        Prp_ShowResultAnimation = True
                        If Not GetResultList() Then
                            Continue While
                        End If
                    End If
                End If
                Thread.Sleep(700)
            End While
        Catch ex As Exception
            Debug.Print("Failed to get results, " & ex.Message)
            Thread.Sleep(1000)
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes game options every ten seconds until DoUntilProcessGetGameOptions is set. The
    ''' "Result server is down" box blocks this thread until it is dismissed, so polling pauses
    ''' meanwhile.
    ''' </summary>
    Private Sub ProcessGetGameOptions()
        Dim objClsAPI As New ClsAPI_2Digit
        Try
            While DoUntilProcessGetGameOptions = False
                objClsAPI.GetGameOptions()
                If blockResults_2Digit = True Then
                    MsgBox("Result server is down", MsgBoxStyle.Exclamation)
                End If
                Thread.Sleep(10000)
            End While

        Catch ex As Exception
            MsgBox("Failed to get results, " & ex.Message & Erl(), MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Each Start method creates a new foreground thread, which keeps the process alive until its
    ''' loop flag stops it. Only the countdown and clock starters clear their flags first. The
    ''' result thread shares Prp_StopNextDrawLeftTime with the countdown.
    ''' </summary>
    Private Sub StartProcessNextDrawLeftTime()
        Prp_StopNextDrawLeftTime = False
        Dim ProcessNextDrawLeftTimeThread As New Thread(AddressOf ProcessNextDrawLeftTime)
        ProcessNextDrawLeftTimeThread.Start()
    End Sub

    Private Sub StartProcessCurrentTime()
        Prp_StopCurrentTime = False
        Dim ProcessCurrentTimeThread As New Thread(AddressOf ProcessCurrentTime)
        ProcessCurrentTimeThread.Start()
    End Sub

    Private Sub StartProcessGetResultList()
        Dim ProcessGetResultListThread As New Thread(AddressOf ProcessGetResultList)
        ProcessGetResultListThread.Start()
    End Sub
    Private Sub StartProcessGetGameOptions()
        Dim ProcessGetGameOptionsThread As New Thread(AddressOf ProcessGetGameOptions)
        ProcessGetGameOptionsThread.Start()
    End Sub

    ''' <summary>
    ''' With setNextDrawOnly, it repaints from the current Prp_ResultLists without calling the API.
    ''' Otherwise it fetches first and posts a repaint only on success, returning False with no UI
    ''' change on failure.
    ''' </summary>
    Private Function GetResultList(Optional ByVal setNextDrawOnly As Boolean = False) As Boolean
        If setNextDrawOnly Then
            Me.BeginInvoke(New WriteNextDrawLeftTimeDelegate(AddressOf WriteNextDrawLeftTime), Format(Prp_NextDrawLeftTime, "HH:mm:ss"), True)
            Return True
        End If
        Dim objClsAPI As New ClsAPI_2Digit
        If objClsAPI.ResultList(Prp_ResultLists) Then
            Me.BeginInvoke(New WriteNextDrawLeftTimeDelegate(AddressOf WriteNextDrawLeftTime), Format(Prp_NextDrawLeftTime, "HH:mm:ss"), True)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Paints each result from Start onward into controls found directly in PnlResultPanel. Control
    ''' suffixes count from 1 whatever Start is. The first row without a number marks where the
    ''' panel scrolls.
    ''' </summary>
    Private Sub SetResultValues(ByVal ResultLists() As ClsAPI.StructResultList, Optional ByVal Start As Integer = 0)
        Dim totalCount As Integer = 0
        Dim LebelName As String
        Dim TextBoxName As String

        Try
            If ResultLists Is Nothing Then Exit Sub
            Dim ScrollFirstVisibleObj As Control = Nothing
            For i As Integer = Start To UBound(ResultLists)
                TextBoxName = "TbResult" & (totalCount + 1).ToString
                LebelName = "LbResultTime" & (totalCount + 1).ToString

                Dim TextBoxControls() As Control = PnlResultPanel.Controls.Find(TextBoxName, False)
                Dim RemarkControls() As Control = PnlResultPanel.Controls.Find(LebelName, False)

                If TextBoxControls IsNot Nothing Then
                    If UBound(TextBoxControls) > -1 Then
                        Dim textS As TextBox = CType(TextBoxControls(0), TextBox)

                        ' Numbers show as two digits, for example 7 as "07". LastResult_2Digit
                        ' ends up holding the last numbered entry in the list.
                        If ResultLists(i).datanumber > -1 Then
                            If ResultLists(i).datanumber <> Nothing Then
                                textS.Text = Format(Convert.ToInt32(ResultLists(i).datanumber), "00")

                                LastResult_2Digit = ResultLists(i).datanumber

                            Else
                                textS.Text = ""

                                'Scroll into view
                                If ScrollFirstVisibleObj Is Nothing Then ScrollFirstVisibleObj = RemarkControls(0)

                            End If
                            ' A color name from the server is used as given. Otherwise colors
                            ' alternate against the previous box: blue after blue becomes red,
                            ' anything else becomes blue. For the first row, "TbResult0" is
                            ' searched, and the color stays unchanged if it is absent.
                            If ResultLists(i).color <> Nothing Then
                                textS.ForeColor = Color.FromName(ResultLists(i).color)
                            Else
                                Dim TextBoxNameOne As Object = "TbResult" & totalCount.ToString
                                Dim TextBoxControlsOne() As Control = PnlResultPanel.Controls.Find(TextBoxNameOne, False)
                                If TextBoxControlsOne IsNot Nothing Then
                                    If UBound(TextBoxControlsOne) > -1 Then
                                        Dim textSOne As TextBox = CType(TextBoxControlsOne(0), TextBox)

                                        If textSOne.ForeColor = Color.Blue Then
                                            textS.ForeColor = Color.Red
                                        Else
                                            textS.ForeColor = Color.Blue
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If


                If RemarkControls IsNot Nothing Then
                    If UBound(RemarkControls) > -1 Then
                        Dim textR As Label = CType(RemarkControls(0), Label)
                        ' An empty timeslot leaves the label's earlier text and visibility in
                        ' place.
                        If Not ResultLists(i).timeslot = "" Then
                            textR.Text = ResultLists(i).timeslot
                            textR.Visible = True

                        End If
                    End If
                End If

                LebelName = "LbBonus" & (totalCount + 1).ToString
                Dim labelBonus As Label
                TextBoxControls = PnlResultPanel.Controls.Find(LebelName, False)
                If TextBoxControls IsNot Nothing Then
                    If UBound(TextBoxControls) > -1 Then
                        labelBonus = CType(TextBoxControls(0), Label)

                        ' Left is reset from the column on every paint, so the 36-pixel shift for
                        ' double results below does not build up across repaints.
                        labelBonus.Left = GetMappedValue5Columns(totalCount + 1)

                        If ResultLists(i).datax <> "" Then
                            labelBonus.Text = ResultLists(i).datax
                            ' The image Tag marks a label that is showing the double-bonus image.
                            ' A plain bonus on such a label restores the normal image and black
                            ' text.
                            If labelBonus.Image.Tag = "dobule_bonus" Then
                                labelBonus.Image = My.Resources.game_bonus
                                labelBonus.ForeColor = Color.Black

                            End If
                            labelBonus.Visible = True
                        End If

                        ' A double result overrides any bonus text set above and switches the
                        ' label to the tagged double-bonus look.
                        If (ResultLists(i).double_result <> "") Then
                            labelBonus.Text = ResultLists(i).double_result
                            labelBonus.Visible = True
                            labelBonus.Left -= 36
                            labelBonus.ForeColor = Color.White
                            labelBonus.Image = My.Resources.double_bonus
                            labelBonus.Image.Tag = "dobule_bonus"
                            labelBonus.Visible = True
                        End If

                    End If
                End If
                ' The third and fourth result labels change only when the matching field is
                ' non-empty.
                If (ResultLists(i).third_result <> "") Then
                    LebelName = "LbThirdResult_" & (totalCount + 1).ToString
                    Dim labelThirdResult As Label
                    TextBoxControls = PnlResultPanel.Controls.Find(LebelName, False)
                    If TextBoxControls IsNot Nothing Then
                        If UBound(TextBoxControls) > -1 Then
                            labelThirdResult = CType(TextBoxControls(0), Label)
                            labelThirdResult.Text = ResultLists(i).third_result
                            labelThirdResult.Visible = True
                        End If
                    End If
                End If


                If (ResultLists(i).fourth_result <> "") Then
                    LebelName = "LbFourthResult_" & (totalCount + 1).ToString
                    Dim labelFourthResult As Label
                    TextBoxControls = PnlResultPanel.Controls.Find(LebelName, False)
                    If TextBoxControls IsNot Nothing Then
                        If UBound(TextBoxControls) > -1 Then
                            labelFourthResult = CType(TextBoxControls(0), Label)
                            labelFourthResult.Text = ResultLists(i).fourth_result
                            labelFourthResult.Visible = True
                        End If
                    End If
                End If

                totalCount += 1
            Next

            ' ScrollFirstVisibleObj is still Nothing when every row had a number.
            ScrollToMiddle(PnlResultPanelContainer, ScrollFirstVisibleObj)
        Catch ex As Exception
            MsgBox("Failed to process Results " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Maps a 1-based result position to its column's left offset in a five-column grid. Example: i
    ''' = 7 gives 6 Mod 5 = 1, which returns 114. For i below 1, Mod is negative and 0 is returned.
    ''' </summary>
    Private Function GetMappedValue5Columns(ByVal i As Integer) As Integer
        Select Case (i - 1) Mod 5
            Case 0
                Return 47
            Case 1
                Return 114
            Case 2
                Return 180
            Case 3
                Return 246
            Case 4
                Return 312
            Case Else
                Return 0

        End Select

    End Function

    ''' <summary>
    ''' Row top for a 1-based position, five per row and 60 pixels apart. Example: i = 7 gives 6 \ 5
    ''' = 1, so 30 + 60 = 90.
    ''' </summary>
    Private Function GetMappedTopValue(ByVal i As Integer) As Integer
        Dim position As Integer = (i - 1) \ 5

        Return 30 + (position * 60)
    End Function

End Class
