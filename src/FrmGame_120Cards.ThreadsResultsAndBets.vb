' Runs the form's background timing and polling, and reads the four suit panels for bets and
' result display. Worker threads loop about once a second and send label updates to the UI thread
' through BeginInvoke. The countdown thread reads Prp_CurrentTime, which the clock thread keeps
' current, and writes Prp_NextDrawLeftTime, which the result poller reads to decide when to fetch.
' Prp_StopNextDrawLeftTime stops both the countdown and the result poller. The non-thread helpers
' fill the result panel and build, total or clear bet entries from controls found by generated
' names.
Imports System.Threading.Thread
Imports GAME.bat.ClsAPI_120Cards

Partial Public Class FrmGame_120Cards

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Countdown worker: shows the remaining time, waits a second, then subtracts one second, so
    ''' the displayed value falls by one each tick until it reaches 00:00:00.
    ''' </summary>
    Private Sub ProcessNextDrawLeftTime()
        ' This method will count down the time left to the next draw
        If ShowDrawAnimation_120Cards = False Then Exit Sub
        Dim clsAPIandFunctions As New ClsAPI_120Cards()
        Try
            While Not Prp_StopNextDrawLeftTime
                ' BeginInvoke hands the label write to the UI thread and returns without waiting,
                ' so this loop never blocks on the form.
                BeginInvoke(New WriteNextDrawLeftTimeDelegate(AddressOf WriteNextDrawLeftTime), Format(Prp_NextDrawLeftTime, "HH:mm:ss"), False)
                Sleep(1000)
                If Prp_NextDrawLeftTime.Hour = 0 And Prp_NextDrawLeftTime.Minute = 0 And Prp_NextDrawLeftTime.Second = 0 Then
                    If NextDrawTime_120Cards <> 0 Then
                        Prp_NextDrawTime = GetDateTimeFromUnix(NextDrawTime_120Cards)
                        ' Seconds to the draw come from the Unix draw time and the clock thread's
                        ' Prp_CurrentTime, rounded to a whole number by the Long assignment.
                        Dim leftsecond As Long = (Prp_NextDrawTime - Prp_CurrentTime).TotalSeconds
                        If leftsecond = CDec(NextDrawTime_120Cards) Then
                            Debug.Print(leftsecond)
                            leftsecond = (Prp_NextDrawTime - Prp_CurrentTime).TotalSeconds
                        End If
                        ' A draw time not yet after the current time skips the decrement below, so
                        ' the display holds at 00:00:00 and is checked again on the next second.
                        If leftsecond < 1 Then
                            Continue While
                        Else
                            ' The remaining time is at midnight here, so adding the seconds sets
                            ' it directly, e.g. 100 seconds gives 00:01:40.
                            Prp_NextDrawLeftTime = Prp_NextDrawLeftTime.AddSeconds(leftsecond)
                            BeginInvoke(New WriteNextDrawLeftTimeDelegate(AddressOf WriteNextDrawLeftTime), Format(Prp_NextDrawLeftTime, "HH:mm:ss"), False)
                        End If
                    Else
                        ' With no draw time known, the countdown also holds at zero instead of
                        ' wrapping below midnight.
                        Continue While
                    End If
                End If
                Prp_NextDrawLeftTime = Prp_NextDrawLeftTime.AddSeconds(-1)
            End While
        Catch ex As Exception
            MsgBox("Failed to process next draw time, " + ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Clock worker; it updates Prp_CurrentTime only after each sleep, so the countdown's
    ''' seconds-left figure can trail the real time by up to a second.
    ''' </summary>
    Private Sub ProcessCurrentTime()
        ' This method will show the current time
        Try
            While Not Prp_StopCurrentTime
                ' Write the current time to the label control.
                BeginInvoke(New WriteCurrentTimeDelegate(AddressOf WriteCurrentTime), Format(Now, "hh:mm:ss tt"))
                ' Sleep for one second.
                Sleep(1000)
                Prp_CurrentTime = Now
            End While

        Catch ex As Exception
            MsgBox("Failed to process current time. " + ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Result poller: the first pass loads results without animation, and later passes fetch again
    ''' when the local and server result counts differ or the countdown has reached zero.
    ''' </summary>
    Private Sub ProcessGetResultList()
        ' This method will process get Result
        Dim clsAPIandFunctions As New ClsAPI_120Cards()
        Try
            ' Shares the countdown's stop flag, so stopping the countdown also stops result
            ' polling.
            While Not Prp_StopNextDrawLeftTime
                If DEBUG_MODE Then
                End If
                If Prp_FirstTime = False Then
                    Prp_ShowResultAnimation = False
                    GetResultList()
                    Prp_FirstTime = True
                Else
                    ' Automatic mode relies on server counts, while manual mode also moves the
                    ' next draw time forward itself.
                    If ManualSetting_120Cards = False Then
                        ' Both counts must be nonzero, so nothing is fetched until each side has
                        ' reported at least one result.
                        If ResultsCount_120Cards <> 0 And
                    ServerResultsCount_120Cards <> 0 And
                    ResultsCount_120Cards <> ServerResultsCount_120Cards Then
                            If Prp_FirstTime = True And Prp_NextDrawLeftTime.Hour = 0 And Prp_NextDrawLeftTime.Minute = 0 And Prp_NextDrawLeftTime.Second > 0 Then

                                Prp_ShowResultAnimation = True
                            Else
                                Prp_ShowResultAnimation = False
                            End If
                            ' Whichever branch ran above, the flag is True when GetResultList runs
                            ' here.
                            Prp_ShowResultAnimation = True

                            If Not GetResultList() Then
                                ' A failed fetch skips the one-second sleep at the loop end, so it
                                ' is retried at once.
                                Continue While
                            End If
                        End If

                        If Prp_FirstTime = True And Prp_NextDrawLeftTime.Hour = 0 And Prp_NextDrawLeftTime.Minute = 0 And Prp_NextDrawLeftTime.Second = 0 Then
                            ' After the countdown reaches zero this waits 3.6 seconds before
                            ' fetching with animation.
                            Sleep(3600)
                            Prp_ShowResultAnimation = True
                            If Not GetResultList() Then
                                Continue While
                            End If
                        End If
                    Else
                        If Prp_FirstTime = True And Prp_NextDrawLeftTime.Hour = 0 And Prp_NextDrawLeftTime.Minute = 0 And Prp_NextDrawLeftTime.Second = 0 Then

                            ' Manual mode advances the draw time by whole 360-second steps to the
                            ' first step at or after now. For example, a draw time of 1000 and a
                            ' current time of 1500 give ceil(500/360)=2, so 1720. The countdown
                            ' thread reads the new value on its next zero check.
                            Dim startTime As ULong = (DateTime.UtcNow - New DateTime(1970, 1, 1, 0, 0, 0)).TotalSeconds
                            NextDrawTime_120Cards = NextDrawTime_120Cards + Math.Ceiling((startTime - NextDrawTime_120Cards) / 360) * 360
                            Prp_NextDrawTime = GetDateTimeFromUnix(NextDrawTime_120Cards)
                            Prp_ShowResultAnimation = False
                            ' Only refreshes the countdown display; no results are requested in
                            ' this call.
                            GetResultList(True)
                        End If
                        If ResultsCount_120Cards <> 0 And
                    ServerResultsCount_120Cards <> 0 And
                    ResultsCount_120Cards <> ServerResultsCount_120Cards Then
                            Prp_ShowResultAnimation = True

                            If Not GetResultList() Then
                                Continue While
                            End If
                        End If
                    End If
                End If

                ' One-second polling interval.
                Sleep(1000)
            End While
        Catch ex As Exception
            ' Any exception ends the loop and so ends polling for good; the error is only written
            ' to the debug output.
            Debug.Print("Failed to get results, " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Requests game options once a second until DoUntilProcessGetGameOptions becomes True; the
    ''' returned success value is not acted on.
    ''' </summary>
    Private Sub ProcessGetGameOptions()
        ' This method will process get game options
        Dim clsAPIandFunctions As New ClsAPI_120Cards()
        Try
            While Not DoUntilProcessGetGameOptions
                Dim GetResult As Boolean = clsAPIandFunctions.GetGameOptions()
                Sleep(1000)
            End While
        Catch ex As Exception
            MsgBox("Failed to get results, " & ex.Message & Erl(), MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub StartProcessNextDrawLeftTime()
        ' The flag is cleared before the thread starts, so a loop stopped earlier can run again.
        Prp_StopNextDrawLeftTime = False
        ' Create a new thread to process the next draw countdown.
        Dim oThread As New System.Threading.Thread(
            AddressOf ProcessNextDrawLeftTime)
        ' Start the thread.
        oThread.Start()
    End Sub

    Private Sub StartProcessCurrentTime()
        Prp_StopCurrentTime = False
        ' Create a new thread to process the current time.
        Dim oThread As New System.Threading.Thread(
            AddressOf ProcessCurrentTime)
        ' Start the thread.
        oThread.Start()
    End Sub
    ''' <summary>
    ''' This starter leaves Prp_StopNextDrawLeftTime as it is, so the poller exits at once unless
    ''' that flag is already False, as it is after StartProcessNextDrawLeftTime.
    ''' </summary>
    Private Sub StartProcessGetResultList()
        ' Create a new thread to process the result list.
        Dim oThread As New System.Threading.Thread(
            AddressOf ProcessGetResultList)
        ' Start the thread.
        oThread.Start()
    End Sub
    Private Sub StartProcessGetGameOptions()
        Dim oThread As New System.Threading.Thread(
            AddressOf ProcessGetGameOptions)
        ' Start the thread.
        oThread.Start()
    End Sub
    ''' <summary>
    ''' Returns True after a successful result request and a countdown repaint; the poller uses a
    ''' False return to retry without waiting.
    ''' </summary>
    Private Function GetResultList(Optional setNextDrawOnly As Boolean = False) As Boolean
        If setNextDrawOnly Then
            BeginInvoke(New WriteNextDrawLeftTimeDelegate(AddressOf WriteNextDrawLeftTime), Format(Prp_NextDrawLeftTime, "HH:mm:ss"), True)
            Return True
        End If

        ' This method will process get Result
        Dim clsAPIandFunctions As New ClsAPI_120Cards()
        ' Prp_ResultLists is passed to the API call, and the countdown is repainted only when that
        ' call reports success.
        If clsAPIandFunctions.ResultList(Prp_ResultLists) Then
            BeginInvoke(New WriteNextDrawLeftTimeDelegate(AddressOf WriteNextDrawLeftTime), Format(Prp_NextDrawLeftTime, "HH:mm:ss"), True)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Copies results from index Start onward into controls numbered from 1, so slot 1 always shows
    ''' item Start; for example, Start 2 puts item 2 into TbResult1, LbResultTime1, LbBonus1 and
    ''' LbCard1. Any control whose name is not found is skipped.
    ''' </summary>
    Private Sub SetResultValues(ByVal ResultLists() As StructResultList, Optional ByVal Start As Integer = 0)
        Dim TabIndex As Integer = 0
        Dim i As Integer = Start
        Try

            If ResultLists Is Nothing Then Exit Sub
            If UBound(ResultLists) < TabIndex Then
            End If
            Dim result As String
            Dim resulttime As String
            Dim card As String
            Dim LastScroolControl As Control = Nothing
            While i <= UBound(ResultLists)
                result = "TbResult" + (TabIndex + 1).ToString
                resulttime = "LbResultTime" + (TabIndex + 1).ToString
                Dim tb As Control() = PnlResultPanel.Controls.Find(result, False)
                Dim lb As Control() = PnlResultPanel.Controls.Find(resulttime, False)
                If tb IsNot Nothing Then
                    If UBound(tb) > -1 Then
                        Dim txtresult As TextBox = tb(0)
                        ' A number equal to Nothing leaves the box blank, and the first blank
                        ' slot's time label becomes the scroll target.
                        If ResultLists(i).datanumber > -1 Then
                            If ResultLists(i).datanumber <> Nothing Then
                                txtresult.Text = Format(Convert.ToInt32(ResultLists(i).datanumber), "00")
                                LastResult_120Cards = ResultLists(i).datanumber
                            Else
                                txtresult.Text = ""
                                If LastScroolControl Is Nothing Then LastScroolControl = lb(0)
                            End If
                            ' With no colour given, the same box is looked up by name and its
                            ' current colour flips: blue becomes red, and any other colour becomes
                            ' blue.
                            If ResultLists(i).color <> Nothing Then
                                txtresult.ForeColor = Color.FromName(ResultLists(i).color)
                            Else
                                Dim Name As Object = "TbResult" + (TabIndex + 1).ToString()
                                Dim tblast As Control() = PnlResultPanel.Controls.Find(Name, False)
                                If tblast IsNot Nothing Then
                                    If UBound(tblast) > -1 Then
                                        Dim lasttb As TextBox = tblast(0)
                                        If lasttb.ForeColor = Color.Blue Then
                                            txtresult.ForeColor = Color.Red
                                        Else
                                            txtresult.ForeColor = Color.Blue
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                If lb IsNot Nothing Then
                    If UBound(lb) > -1 Then
                        Dim lbtime As Label = lb(0)
                        ' An empty timeslot leaves the label's earlier text and visibility
                        ' unchanged.
                        If ResultLists(i).timeslot <> "" Then
                            lbtime.Text = ResultLists(i).timeslot
                            lbtime.Visible = True
                        End If
                    End If
                End If

                resulttime = "LbBonus" + (TabIndex + 1).ToString
                tb = PnlResultPanel.Controls.Find(resulttime, False)
                If tb IsNot Nothing Then
                    If UBound(tb) > -1 Then
                        Dim lbbonus As Label = tb(0)
                        ' The bonus shows only when it is both non-empty and nonzero; otherwise it
                        ' is reset to 0 and hidden.
                        If ResultLists(i).datax <> "" AndAlso ResultLists(i).datax <> 0 Then
                            lbbonus.Text = ResultLists(i).datax
                            lbbonus.Visible = True
                        Else
                            lbbonus.Text = 0
                            lbbonus.Visible = False
                        End If
                    End If
                End If

                card = "LbCard" + (TabIndex + 1).ToString
                tb = PnlResultPanel.Controls.Find(card, False)
                If tb IsNot Nothing Then
                    If UBound(tb) > -1 Then
                        Dim lbcard As Label = tb(0)
                        If ResultLists(i).card <> "" Then
                            ' The image key is the card name in proper case plus ".png", e.g.
                            ' "hearts" becomes "Hearts.png".
                            lbcard.ImageKey = StrConv(ResultLists(i).card, VbStrConv.ProperCase) + ".png"
                            lbcard.Visible = True
                        Else
                            lbcard.Visible = False
                        End If
                    End If
                End If

                TabIndex += 1
                i += 1
            End While
            ScrollToMiddle(PnlResultPanelContainer, LastScroolControl)
        Catch ex As Exception
            MsgBox("Failed to process Results " + ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the 30 boxes Tb&lt;Tag&gt;00 to Tb&lt;Tag&gt;29 in one suit panel. Each positive box
    ''' adds "symbol NN-qty;", where NN is the box index plus one and qty is the value times
    ''' QtyMultiply. The same amount is added to TotalQty by reference, so callers can total several
    ''' panels. For example, Tag "Hearts" with box 04 holding 3 and a multiplier of 2 gives "♥
    ''' 05-6;" and adds 6.
    ''' </summary>
    Private Function GetDigitsAndValues(Optional ByRef TotalQty As Integer = 0, Optional ByVal QtyMultiply As Integer = 1, Optional CardPanel As Panel = Nothing) As String
        Dim str As String = ""
        Dim Tb As Control()
        Dim CardTagNames As New Collection
        CardTagNames.Add("♠", "Spades")
        CardTagNames.Add("♦", "Diamonds")
        CardTagNames.Add("♥", "Hearts")
        CardTagNames.Add("♣", "Clubs")
        For i As Integer = 0 To 29
            Tb = CardPanel.Controls.Find("Tb" + CardPanel.Tag + Format(i, "00"), False)
            If Tb.Length > 0 Then
                Dim TbDigit As TextBox = Tb(0)
                If Val(TbDigit.Text) > 0 Then
                    ' The panel Tag must be one of the four Collection keys, because Item looks
                    ' the symbol up by key.
                    str = str + CardTagNames.Item(CardPanel.Tag) + " " + Format(i + 1, "00") + "-" + (Val(TbDigit.Text) * QtyMultiply).ToString + ";"

                    TotalQty += Val(TbDigit.Text) * QtyMultiply
                End If
            End If
        Next
        Return str
    End Function

    ''' <summary>
    ''' Titles are numbered across suits as i + 1 + CardPanelIndex × 30. Index 0 covers 01-30 and
    ''' index 3 covers 91-120; e.g. index 2, box 4 gives 65. Each entry ends with a comma, and the
    ''' value is the box text's numeric value.
    ''' </summary>
    Private Function GetDigitsAndValuesForAPI(CardPanelIndex As Integer, CardPanel As Panel) As String
        Dim str As String = ""
        Dim Tb As Control()
        Dim total As Double = 0
        For i As Integer = 0 To 29
            ' Box names use the two-digit index only; the 30-per-suit offset is applied to the
            ' title, not to the control name.
            Tb = CardPanel.Controls.Find("Tb" + CardPanel.Tag + Format(i, "00"), False)
            If Tb.Length > 0 Then
                Dim TbDigit As TextBox = Tb(0)
                If Val(TbDigit.Text) > 0 Then
                    ' Val reads the text with a dot decimal separator, and InvariantCulture keeps
                    ' the dot on output, so "2.5" is written as 2.5 whatever the machine's
                    ' culture.
                    str = str + "{#title#:#" + Format(i + 1 + CardPanelIndex * 30, "00") + "#,#value#:#" + Val(TbDigit.Text).ToString(System.Globalization.CultureInfo.InvariantCulture) + "#,#card#:#" + CardPanel.Tag.ToLower + "#},"
                End If
            End If
        Next
        ' A panel with no positive boxes returns an empty string, which adds nothing when callers
        ' join the panels' results.
        If str.Length > 0 Then
            Return str
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Zeroes indices 0–4 by 0–5 of the four suit matrices, then clears two sets of boxes in each
    ''' suit panel and empties the ticket total.
    ''' </summary>
    Private Sub ClearDigitsValues()
        Dim NumberBoardPanels() As Panel = {PnlSpades, PnlDiamonds, PnlHearts, PnlClubs}
        Dim NumberIndexs() As Integer = {5, 611, 1217, 1823, 2429}
        Dim Tb As Control()
        For CardPanelIndex As Integer = 0 To 4
            For CardNumber As Integer = 0 To 5
                Prp_Spades_DigitMatrix(CardPanelIndex, CardNumber) = 0
                Prp_Diamonds_DigitMatrix(CardPanelIndex, CardNumber) = 0
                Prp_Hearts_DigitMatrix(CardPanelIndex, CardNumber) = 0
                Prp_Clubs_DigitMatrix(CardPanelIndex, CardNumber) = 0
            Next
        Next
        With NumberBoardPanels
            For NumberBoardIndex As Integer = 0 To UBound(NumberBoardPanels)
                For Each i As Object In NumberIndexs
                    ' These names use a four-digit index and are searched only among the form's
                    ' top-level controls, e.g. Spades with 611 gives TbSpades0611.
                    Tb = Controls.Find("Tb" + NumberBoardPanels(NumberBoardIndex).Tag + CInt(i.ToString()).ToString("D4"), False)
                    If Tb.Length > 0 Then
                        Dim TbDigit As TextBox = Tb(0)
                        TbDigit.Text = ""
                    End If
                Next

                ' These are the same 30 per-panel boxes that the bet builders read, so cleared
                ' boxes drop out of later totals.
                For i As Integer = 0 To 29
                    Tb = NumberBoardPanels(NumberBoardIndex).Controls.Find("Tb" + NumberBoardPanels(NumberBoardIndex).Tag + Format(i, "00"), False)
                    If Tb.Length > 0 Then
                        Dim TbDigit As TextBox = Tb(0)
                        TbDigit.Text = ""
                    End If
                Next
            Next
        End With
        LbTicket.Text = ""
    End Sub

    ''' <summary>
    ''' Calls GetDigitsAndValues only for its TotalQty side effect, with a multiplier of 1, and
    ''' discards the built strings.
    ''' </summary>
    Private Sub CalTotalTickets()
        Dim TotalQty As Integer = 0
        GetDigitsAndValues(TotalQty, , PnlSpades)
        GetDigitsAndValues(TotalQty, , PnlDiamonds)
        GetDigitsAndValues(TotalQty, , PnlHearts)
        GetDigitsAndValues(TotalQty, , PnlClubs)
        LbTicket.Text = TotalQty.ToString
    End Sub

End Class
