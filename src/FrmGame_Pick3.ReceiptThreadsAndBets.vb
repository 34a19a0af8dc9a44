' Builds and prints the Pick 3 buy receipt, keeps the clock, draw countdown and result panel
' current, and turns the twelve digit boxes into bet text for the receipt or into a JSON array for
' the API. Four Start methods each launch a worker thread that loops once a second. The workers
' never touch controls directly; they post WriteCurrentTime or WriteNextDrawLeftTime to the UI
' thread through BeginInvoke. The countdown and result threads share Prp_StopNextDrawLeftTime as
' their stop flag, and both act when Prp_NextDrawLeftTime reaches 00:00:00: results are fetched
' and the countdown restarts from NextDrawTime_Pick3. A result fetch fills Prp_ResultLists, and
' the posted WriteNextDrawLeftTime call then renders it through SetResultValues.
Partial Public Class FrmGame_Pick3
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

    ''' <summary>
    ''' Returns the receipt lines after handing them to FrmPrint and firing its print button. Values
    ''' is a ";"-separated bet list such as GetDigitsAndValues produces, printed two entries per
    ''' line. For advance draws, Barcode and DrawTimeSlot are parallel comma lists, and DrawTimeSlot
    ''' needs at least as many entries as Barcode.
    ''' </summary>
    Public Function PrintBuyReceipt(Values As String, Barcode As String, Digit As String, Qty As Integer, MRP As Double, TotalAmt As Double, drawTimeStamp As String, Optional DrawDate As String = Nothing, Optional DrawTimeSlot As String = Nothing, Optional URL As String = Nothing) As String()
        Dim PrintString(4) As String
        Dim TabSpace As String = "    "
        TabSpace = ""
        Dim tmp() As String = Split(Values, ";")
        Dim Removedot As Integer
        Dim RemainderValue As Integer
        ' Removedot is the entry count halved and rounded up, and PrintValues gets one slot more.
        ' E.g. "A 123-2;B 456-1;" splits into three entries, the last empty, so Removedot is 2 and
        ' PrintValues holds three slots: "A 123-2  B 456-1  ", "  " and an unset slot.
        Removedot = Math.DivRem(tmp.Length, 2, RemainderValue)
        If RemainderValue > 0 Then
            Removedot += 1
        End If
        Dim PrintValues(Removedot) As String
        Dim PV As Integer = 0
        ' With one or two entries, everything goes on the first line and the second slot gets a
        ' blank.
        If tmp.Length <= 2 Then
            For RVC As Integer = LBound(tmp) To UBound(tmp)
                PrintValues(PV) &= tmp(RVC) & "  "
            Next
            PV += 1
            PrintValues(PV) &= "  "
        Else
            Dim TvalueLoopIndex As Integer = 0
            ' PV counts the entries on the current line, and TvalueLoopIndex moves to the next
            ' line after every two.
            For RVC As Integer = LBound(tmp) To UBound(tmp)
                If PV = 2 Then
                    PV = 0
                    TvalueLoopIndex += 1
                End If
                If PV <= 1 Then
                    PrintValues(TvalueLoopIndex) &= tmp(RVC) & "  "
                    PV += 1
                End If
            Next
        End If

        If URL Is Nothing Then
            URL = Fallback_URL_Pick3
        End If
        ' Advance draws print one "slot : barcode" line per barcode where a single draw prints one
        ' Barcode line; the remaining lines follow in the same order.
        If Prp_AdvanceDraw > 1 Then

            Dim BCTmp As String()
            BCTmp = Barcode.Split(",")
            Dim TimeTmp As String()
            TimeTmp = DrawTimeSlot.Split(",")
            ReDim PrintString(1)
            PrintString(0) = "Jackpot : " & UserName
            ' After ReDim PrintString(1), adding UBound(BCTmp) leaves slots 1 to n for n barcodes;
            ' e.g. three barcodes give an upper bound of 3.
            ReDim Preserve PrintString(UBound(PrintString) + UBound(BCTmp))
            For i As Integer = 0 To UBound(BCTmp)
                PrintString(i + 1) = TimeTmp(i) & " : " & BCTmp(i)
            Next
            'number of draw for advance draw 

            ReDim Preserve PrintString(UBound(PrintString) + 3)
            PrintString(UBound(PrintString) - 2) = Digit
            ' Only the first time slot appears on the draw line.
            PrintString(UBound(PrintString) - 1) = DrawDate & " Draw " & TimeTmp(0)
            PrintString(UBound(PrintString)) = "--------------------------------------------------"
            ' Grows by PrintValues.Length - 1 slots. The loop fills them with every PrintValues
            ' entry except the last, which the grouping above leaves empty or blank.
            ReDim Preserve PrintString(PrintString.Length + PrintValues.Length - 2)
            For i As Integer = 0 To UBound(PrintValues) - 1
                PrintString(UBound(PrintString) - (PrintValues.Length) + (i + 2)) = PrintValues(i)
            Next
            ' Using Length + 3 as the new upper bound adds four slots, for the separator, totals,
            ' timestamp and URL lines.
            ReDim Preserve PrintString(PrintString.Length + 3)

            PrintString(UBound(PrintString) - 3) = "--------------------------------------------------"
            PrintString(UBound(PrintString) - 2) = "Qty : " & Qty.ToString & " Total : " & TotalAmt.ToString
            PrintString(UBound(PrintString) - 1) = drawTimeStamp
            PrintString(UBound(PrintString)) = URL

        Else
            'number of draw for single draw 
            PrintString(0) = "Jackpot : " & UserName
            PrintString(1) = "Barcode : " & Barcode
            PrintString(2) = Digit
            PrintString(3) = DrawDate & " Draw " & DrawTimeSlot
            PrintString(4) = "--------------------------------------------------"
            ' Adds one slot per PrintValues entry after the five header lines, and the loop copies
            ' PrintValues(0) into slot 5 onward.
            ReDim Preserve PrintString(UBound(PrintString) + UBound(PrintValues) + 1)

            For i As Integer = 5 To UBound(PrintString) 'values of digit and qty
                PrintString(i) = TabSpace & PrintValues(i - 5)
            Next
            ' Adds only three slots, so the separator written at UBound - 3 takes the slot that
            ' held the last PrintValues entry, which is empty or blank.
            ReDim Preserve PrintString(UBound(PrintString) + 3)

            PrintString(UBound(PrintString) - 3) = TabSpace & "--------------------------------------------------"
            PrintString(UBound(PrintString) - 2) = TabSpace & "Qty : " & Qty.ToString & " Total : " & TotalAmt.ToString
            ' A timestamp without ":" is read as Unix seconds and formatted on the 12-hour clock.
            ' This conversion happens only for single draws.
            If Not drawTimeStamp.Contains(":") Then
                drawTimeStamp = Format(GetDateTimeFromUnix(CULng(drawTimeStamp)), "hh:mm:ss")
            End If
            PrintString(UBound(PrintString) - 1) = TabSpace & drawTimeStamp
            PrintString(UBound(PrintString)) = TabSpace & URL
        End If
        ' FrmPrint gets the lines at size 8 bold and prints at once, because its click handler is
        ' called directly.
        FrmPrint.Intializaton(PrintString, 8, FontStyle.Bold)
        FrmPrint.BtnPrint_Click(Nothing, Nothing)
        Return PrintString
    End Function

    ''' <summary>
    ''' Runs on the UI thread, posted by the countdown and result threads. With under ten seconds to
    ''' the draw, printing and digit entry are locked, and they reopen once the countdown leaves
    ''' that window. With SetResultValue, it settles winnings, renders Prp_ResultLists and clears
    ''' Prp_CollectedAdvanceDrawTime, so the advance-draw times are collected again at the end of
    ''' the same call.
    ''' </summary>
    Private Sub WriteNextDrawLeftTime(TimeLeft As String, SetResultValue As Boolean)
        Try
            LbTimeLeft.Text = TimeLeft
            If Prp_NextDrawLeftTime.Hour = 0 And Prp_NextDrawLeftTime.Minute = 0 And Prp_NextDrawLeftTime.Second < 10 Then
                BtnPrint.Enabled = False
                EnableDisableTextBoxes(False)
            Else
                BtnPrint.Enabled = True
                If Not TextBoxesEnabled Then
                    EnableDisableTextBoxes(True)
                End If
            End If
            If SetResultValue Then
                GetWinAmount()
                SetResultValues(Prp_ResultLists)
                Prp_CollectedAdvanceDrawTime = False
                ' A fetch that turned the animation flag off skips the animation only once, since
                ' the flag is set back on here.
                If Prp_ShowResultAnimation And Me.Visible Then
                    ShowResultAmimation()
                Else
                    Prp_ShowResultAnimation = True
                End If
            End If
            If Not Prp_CollectedAdvanceDrawTime Then
                CollectAdvanceDrawTime()
            End If
        Catch ex As Exception
            ' Exceptions are swallowed, and only debug mode logs them.
            If DEBUG_MODE Then
                Debug.Print("Failed to process WNDLT " & ex.Message)
            End If
        End Try
    End Sub
    Private Sub WriteCurrentTime(CurrentTime As String)
        LbTime.Text = CurrentTime
    End Sub
    ''' <summary>
    ''' Refreshes the agent labels and balance and resets Prp_CurrentTime from Timestamp_Pick3; with
    ''' DoLogout it closes the form.
    ''' </summary>
    Private Sub WriteLoginLifeTime(DoLogout As Boolean)
        LbAgentId.Text = UserName
        UpdateBalanceInformation()
        LbAgentName.Text = RetailerName_Pick3
        Prp_CurrentTime = GetDateTimeFromUnix(Timestamp_Pick3)
        If DoLogout Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Counts Prp_NextDrawLeftTime down by one second per loop and posts it to the label. It runs
    ''' only when ShowDrawAnimation_Pick3 is set and stops when Prp_StopNextDrawLeftTime is set.
    ''' </summary>
    Private Sub ProcessNextDrawLeftTime()
        If Not ShowDrawAnimation_Pick3 Then
            Exit Sub
        End If
        Dim OApi As New ClsAPI_Pick3
        Try
            Do Until Prp_StopNextDrawLeftTime
                Me.BeginInvoke(New WriteNextDrawLeftTimeDelegate(AddressOf WriteNextDrawLeftTime), Format(Prp_NextDrawLeftTime, "HH:mm:ss"), False)
                System.Threading.Thread.Sleep(1000)
                ' At 00:00:00 the countdown restarts from the gap between NextDrawTime_Pick3 and
                ' Prp_CurrentTime. E.g. a next draw at 10:06:00 with the clock at 10:00:05 gives
                ' 355 seconds, shown as 00:05:55.
                If Prp_NextDrawLeftTime.Hour = 0 And Prp_NextDrawLeftTime.Minute = 0 And Prp_NextDrawLeftTime.Second = 0 Then
                    If NextDrawTime_Pick3 <> 0 Then
                        Prp_NextDrawTime = GetDateTimeFromUnix(NextDrawTime_Pick3)
                        Dim Diff As Long = (Prp_NextDrawTime - Prp_CurrentTime).TotalSeconds
                        If Diff = NextDrawTime_Pick3 Then
                            Debug.Print(Diff)
                            Diff = (Prp_NextDrawTime - Prp_CurrentTime).TotalSeconds
                        End If
                        ' While NextDrawTime_Pick3 is zero or not ahead of the clock, Continue Do
                        ' skips the decrement. The countdown therefore holds at zero and is
                        ' rechecked after each one-second sleep.
                        If Diff < 1 Then
                            Continue Do
                        End If
                        Prp_NextDrawLeftTime = Prp_NextDrawLeftTime.AddSeconds(Diff)
                        Me.BeginInvoke(New WriteNextDrawLeftTimeDelegate(AddressOf WriteNextDrawLeftTime), Format(Prp_NextDrawLeftTime, "HH:mm:ss"), False)
                    Else
                        Continue Do
                    End If
                End If
                ' Also runs right after a restart, so the value shown a second later is one below
                ' the gap.
                Prp_NextDrawLeftTime = Prp_NextDrawLeftTime.AddSeconds(-1)
            Loop
        Catch ex As Exception
            MsgBox("Failed to process next draw time, " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Posts the local time once a second in 12-hour form and refreshes Prp_CurrentTime after each
    ''' sleep; the countdown thread sizes its restart from that value.
    ''' </summary>
    Private Sub ProcessCurrentTime()
        Try
            Do Until Prp_StopCurrentTime
                Me.BeginInvoke(New WriteCurrentTimeDelegate(AddressOf WriteCurrentTime), Format(Now, "hh:mm:ss tt"))
                System.Threading.Thread.Sleep(1000)
                Prp_CurrentTime = Now
            Loop
        Catch ex As Exception
            MsgBox("Failed to process current time. " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Fetches results and signals the UI, stopping on the same flag as the countdown.
    ''' Prp_FirstTime True means the first fetch has happened, and that first fetch runs with the
    ''' animation off.
    ''' </summary>
    Private Sub ProcessGetResultList()
        Dim OApi As New ClsAPI_Pick3
        Try
            Do Until Prp_StopNextDrawLeftTime
                If Not Prp_FirstTime Then
                    Prp_ShowResultAnimation = False
                    GetResultList()
                    Prp_FirstTime = True
                Else
                    If ManualSetting_Pick3 = False Then

                        ' Outside manual setting, a mismatch between the local and server result
                        ' counts, both non-zero, triggers a fetch with the animation on.
                        If ResultsCount_Pick3 <> 0 And ServerResultsCount_Pick3 <> 0 Then
                            If ResultsCount_Pick3 <> ServerResultsCount_Pick3 Then
                                If Prp_FirstTime And Prp_NextDrawLeftTime.Hour = 0 And Prp_NextDrawLeftTime.Minute = 0 And Prp_NextDrawLeftTime.Second > 0 Then
                                    Prp_ShowResultAnimation = True
                                Else
                                    Prp_ShowResultAnimation = False
                                End If
                                Prp_ShowResultAnimation = True
                                ' Continue Do skips the one-second sleep at the end of the loop,
                                ' so a failed fetch is retried straight away.
                                If Not GetResultList() Then
                                    Continue Do
                                End If
                            End If
                        End If

                        ' When the countdown sits at zero, waits 3600 ms before fetching.
                        If Prp_FirstTime And Prp_NextDrawLeftTime.Hour = 0 And Prp_NextDrawLeftTime.Minute = 0 And Prp_NextDrawLeftTime.Second = 0 Then
                            System.Threading.Thread.Sleep(3600)
                            Prp_ShowResultAnimation = True
                            If Not GetResultList() Then
                                Continue Do
                            End If
                        End If
                    Else
                        ' In manual setting, the next draw time moves forward in whole 360-second
                        ' steps until it is no earlier than now. E.g. a stored time of 1000 with
                        ' the clock at 1500 gives ceil(500 / 360) = 2 steps, so 1720. The
                        ' countdown thread then restarts from this value.
                        If Prp_FirstTime And Prp_NextDrawLeftTime.Hour = 0 And Prp_NextDrawLeftTime.Minute = 0 And Prp_NextDrawLeftTime.Second = 0 Then
                            Dim CurrentTimeStamp As ULong = (DateTime.UtcNow - New DateTime(1970, 1, 1, 0, 0, 0)).TotalSeconds
                            NextDrawTime_Pick3 = NextDrawTime_Pick3 + (Math.Ceiling((CurrentTimeStamp - NextDrawTime_Pick3) / 360) * 360)
                            Prp_NextDrawTime = GetDateTimeFromUnix(NextDrawTime_Pick3)
                            Prp_ShowResultAnimation = True
                            GetResultList()
                        End If
                    End If
                End If
                System.Threading.Thread.Sleep(1000)
            Loop
        Catch ex As Exception
            Debug.Print("Failed to get results, " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Polls GetGameOptions once a second until DoUntilProcessGetGameOptions is set, and the
    ''' returned flag is not used.
    ''' </summary>
    Private Sub ProcessGetGameOptions()

        Dim OApi As New ClsAPI_Pick3
        Try
            Do Until DoUntilProcessGetGameOptions
                Dim tmp As Boolean = OApi.GetGameOptions
                System.Threading.Thread.Sleep(1000)
            Loop
        Catch ex As Exception

            MsgBox("Failed to get results, " & ex.Message & Erl(), MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Clears the stop flag before starting, so a start after a stop runs again. The thread is a
    ''' foreground thread by default, so it keeps the process alive until the flag is set.
    ''' </summary>
    Private Sub StartProcessNextDrawLeftTime()
        Prp_StopNextDrawLeftTime = False
        Dim ThdScan As New System.Threading.Thread(AddressOf ProcessNextDrawLeftTime)
        ThdScan.Start()
    End Sub
    Private Sub StartProcessCurrentTime()
        Prp_StopCurrentTime = False
        Dim ThdScan As New System.Threading.Thread(AddressOf ProcessCurrentTime)
        ThdScan.Start()
    End Sub
    ''' <summary>
    ''' Leaves Prp_StopNextDrawLeftTime untouched, so the loop ends at once if that flag is still
    ''' set from an earlier stop.
    ''' </summary>
    Private Sub StartProcessGetResultList()
        Dim ThdScan As New System.Threading.Thread(AddressOf ProcessGetResultList)
        ThdScan.Start()
    End Sub
    ''' <summary>
    ''' DoUntilProcessGetGameOptions is not reset here, so the loop ends at once if that flag is
    ''' already set.
    ''' </summary>
    Private Sub StartProcessGetGameOptions()
        Dim ThdScan As New System.Threading.Thread(AddressOf ProcessGetGameOptions)
        ThdScan.Start()
    End Sub
    ''' <summary>
    ''' Called from the result thread, it posts the UI work with SetResultValue True so that results
    ''' are rendered on the UI thread. With setNextDrawOnly it skips the API call and re-renders the
    ''' current Prp_ResultLists. It returns False only when ResultList fails, and callers use that
    ''' to retry.
    ''' </summary>
    Private Function GetResultList(Optional setNextDrawOnly As Boolean = False) As Boolean
        If setNextDrawOnly Then
            Me.BeginInvoke(New WriteNextDrawLeftTimeDelegate(AddressOf WriteNextDrawLeftTime), Format(Prp_NextDrawLeftTime, "HH:mm:ss"), True)
            Return True
        Else
            Dim Oapi As New ClsAPI_Pick3
            If Oapi.ResultList(Prp_ResultLists) Then
                Me.BeginInvoke(New WriteNextDrawLeftTimeDelegate(AddressOf WriteNextDrawLeftTime), Format(Prp_NextDrawLeftTime, "HH:mm:ss"), True)
                Return True
            End If
            Return False
        End If
    End Function
    ''' <summary>
    ''' Writes entries from Start onward into TbResultN, LbResultTimeN and LbBonusN. N counts from 1
    ''' whatever Start is, so Start = 5 puts entry 5 into TbResult1. Exceptions end the walk with a
    ''' message box, and boxes already written keep their values.
    ''' </summary>
    Private Sub SetResultValues(ResultLists As ClsAPI_Pick3.StructResultList(), Optional Start As Integer = 0)
        Dim ResultCount As Integer = 0
        Dim resIndex As Integer = Start
        Try
            If ResultLists Is Nothing Then
                Exit Sub
            End If
            Dim ControlName As String
            Dim ControlName2 As String
            Dim TopCenterVisibleControl As Control = Nothing
            Do Until resIndex > ResultLists.Length - 1
                ControlName = "TbResult" & (ResultCount + 1).ToString
                ControlName2 = "LbResultTime" & (ResultCount + 1).ToString
                Dim Ctrls As Control() = Me.PnlResultPanel.Controls.Find(ControlName, False)
                Dim Ctrls2 As Control() = Me.PnlResultPanel.Controls.Find(ControlName2, False)
                If Ctrls IsNot Nothing Then
                    If Ctrls.Length - 1 > -1 Then
                        Dim TxtBox As TextBox = CType(Ctrls(0), TextBox)

                        ' Numbers are zero-padded to three digits, so 7 shows as 007, and
                        ' LastResult_Pick3 ends as the last number shown. An entry with no number
                        ' leaves its box empty, and the time label of the first such entry becomes
                        ' the control that the panel is scrolled to.
                        If (ResultLists(resIndex).datanumber > -1) Then
                            If ResultLists(resIndex).datanumber <> Nothing Then
                                TxtBox.Text = Format(Convert.ToInt32(ResultLists(resIndex).datanumber), "000")
                                LastResult_Pick3 = ResultLists(resIndex).datanumber
                            Else
                                TxtBox.Text = ""
                                If TopCenterVisibleControl Is Nothing Then
                                    TopCenterVisibleControl = Ctrls2(0)
                                End If
                            End If
                            If (ResultLists(resIndex).color <> Nothing) Then
                                TxtBox.ForeColor = Color.FromName(ResultLists(resIndex).color)
                            Else
                                ' With no color given, the box takes the other color of the box
                                ' before it, black or red.
                                Dim ControlRedName As Object = "TbResult" & ResultCount.ToString
                                ' For the first entry the name looked up ends in 0; if no such box
                                ' exists, the color is left as it is.
                                Dim Ctrls3 As Control() = Me.PnlResultPanel.Controls.Find(ControlRedName, False)

                                If Ctrls3 IsNot Nothing Then
                                    If Ctrls3.Length - 1 > -1 Then
                                        Dim TxtBox2 As TextBox = CType(Ctrls3(0), TextBox)
                                        If TxtBox2.ForeColor = Color.Black Then
                                            TxtBox.ForeColor = Color.Red
                                        Else
                                            TxtBox.ForeColor = Color.Black
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                If Ctrls2 IsNot Nothing Then
                    If Ctrls2.Length - 1 > -1 Then
                        ' A blank timeslot leaves the label's earlier text and visibility
                        ' unchanged.
                        Dim Lb As Label = CType(Ctrls2(0), Label)
                        'set result time
                        If ResultLists(resIndex).timeslot <> "" Then
                            Lb.Text = ResultLists(resIndex).timeslot
                            Lb.Visible = True
                        End If
                    End If
                End If
                ControlName2 = "LbBonus" & (ResultCount + 1).ToString
                Ctrls = Me.PnlResultPanel.Controls.Find(ControlName2, False)
                If Ctrls IsNot Nothing Then
                    If Ctrls.Length - 1 > -1 Then
                        Dim Lb As Label = CType(Ctrls(0), Label)
                        ' A bonus that is blank or zero hides the label and resets its text to 0.
                        If ResultLists(resIndex).datax <> "" AndAlso ResultLists(resIndex).datax <> 0 Then
                            Lb.Text = ResultLists(resIndex).datax
                            Lb.Visible = True
                        Else
                            Lb.Text = 0
                            Lb.Visible = False
                        End If
                    End If
                End If
                ResultCount += 1
                resIndex += 1
            Loop
            ScrollToMiddle(PnlResultPanelContainer, TopCenterVisibleControl)
        Catch ex As Exception
            MsgBox("Failed to process Results " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Reads Tb00 to Tb11 in index order and closes a bet on every third filled box. The digits are
    ''' joined, the boxes' joined Tags name the quantity box, and a "type digits-qty;" entry is
    ''' appended. E.g. Tb00 to Tb02 holding 1, 2 and 3 with tags 0, 1 and 2, and TbQty012 holding 5,
    ''' give "TYPE 123-5;" and add 5 to TotalQty. QtyMultiply is not used.
    ''' </summary>
    Private Function GetDigitsAndValues(Optional ByRef TotalQty As Integer = 0, Optional QtyMultiply As Integer = 1) As String
        Dim DigitCount As Integer = 0
        Dim TextForAPI As String = ""
        Dim DigitList As String = ""
        Dim ValueList As String = ""

        Dim TxtBoxes As Control()
        Dim CtrlQty As Control()
        Dim TbQty As TextBox = Nothing
        For i As Integer = 0 To 11
            TxtBoxes = PnlGame.Controls.Find("Tb" & Format(i, "00"), False)

            If TxtBoxes.Length > 0 Then
                Dim TxtBox As TextBox = CType(TxtBoxes(0), TextBox)
                If TxtBox.Text <> "" Then
                    ' This test holds for every index from 0 to 11, so each filled box counts.
                    If (i) = 0 Or (i) = 3 Or (i) = 6 Or (i) = 9 Or (i Mod 3 <> 0) Then
                        DigitList &= TxtBox.Text
                        ValueList += TxtBox.Tag
                        DigitCount += 1
                    End If
                    ' Groups count filled boxes, not rows, so only a group whose joined tags name
                    ' an existing TbQty box produces an entry.
                    If DigitCount = 3 Then
                        CtrlQty = PnlGame.Controls.Find("TbQty" & ValueList, False)
                        If CtrlQty.Length > 0 Then
                            TbQty = CType(CtrlQty(0), TextBox)
                            ' The type comes from the group's third box, chosen by that box's Tag
                            ' in GetPick3Type.
                            TextForAPI &= GetPick3Type(TxtBox) & " " & DigitList & "-" & TbQty.Text & ";"
                            TotalQty += 1 * Val(TbQty.Text)
                            ValueList = ""
                        End If
                        DigitList = ""
                        DigitCount = 0
                    End If
                End If
            End If
        Next
        Return TextForAPI
    End Function

    ''' <summary>
    ''' Maps a box's Tag to its row's type combo: tags 0 to 2 use CbType0002, 3 to 5 use CbType0305,
    ''' 6 to 8 use CbType0608, and 9 to 11 use CbType0911. Any other tag gives "".
    ''' </summary>
    Private Function GetPick3Type(TxtBox As TextBox) As String
        If (TxtBox.Tag = 0) Or (TxtBox.Tag = 1) Or (TxtBox.Tag = 2) Then
            Return CbType0002.Text
        ElseIf (TxtBox.Tag = 3) Or (TxtBox.Tag = 4) Or (TxtBox.Tag = 5) Then
            Return CbType0305.Text
        ElseIf (TxtBox.Tag = 6) Or (TxtBox.Tag = 7) Or (TxtBox.Tag = 8) Then
            Return CbType0608.Text
        ElseIf (TxtBox.Tag = 9) Or (TxtBox.Tag = 10) Or (TxtBox.Tag = 11) Then
            Return CbType0911.Text
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Uses the same grouping as GetDigitsAndValues but builds a JSON array for the API. It returns
    ''' "-1" as soon as a complete group's quantity is zero or not a number, since Val gives 0 then,
    ''' and it returns "" when no group is found.
    ''' </summary>
    Private Function GetDigitsAndValuesForAPI() As String
        Dim DigitCount As Integer = 0
        Dim TextForAPI As String = ""
        Dim DigitList As String = ""
        Dim ValueList As String = ""
        Dim TxtBoxes As Control()
        Dim CtrlQty As Control()
        Dim TbQty As TextBox = Nothing
        For i As Integer = 0 To 11
            TxtBoxes = PnlGame.Controls.Find("Tb" & Format(i, "00"), False)

            If TxtBoxes.Length > 0 Then
                Dim TxtBox As TextBox = CType(TxtBoxes(0), TextBox)
                If TxtBox.Text <> "" Then
                    If (i) = 0 Or (i) = 3 Or (i) = 6 Or (i) = 9 Or (i Mod 3 <> 0) Then
                        DigitList &= TxtBox.Text
                        ValueList += TxtBox.Tag
                        DigitCount += 1
                    End If
                    If DigitCount = 3 Then
                        CtrlQty = PnlGame.Controls.Find("TbQty" & ValueList, False)
                        If CtrlQty.Length > 0 Then
                            TbQty = CType(CtrlQty(0), TextBox)
                            If Val(TbQty.Text) = 0 Then
                                Return "-1"
                            End If
                            ' "#" stands in for the quote character until the end; e.g. digits 123
                            ' give {"title":"123","value":"01","pick3_type":"TYPE"}; value is the
                            ' row's quantity, which the receipt's total counts.
                            TextForAPI &= "{#title#:#" & DigitList & "#,#value#:#" & CInt(Val(TbQty.Text)).ToString("D2") & "#,#pick3_type#:#" & GetPick3Type(TxtBox) & "#},"
                            ValueList = ""
                        End If
                        DigitList = ""
                        DigitCount = 0
                    End If
                End If
            End If
        Next
        If TextForAPI.Length > 0 Then
            ' Drops the trailing comma and then swaps every "#" for a quote, giving e.g.
            ' [{"title":"123",...}].
            Return "[" & TextForAPI.Remove(TextForAPI.Length - 1, 1).Replace("#", """") & "]"
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Resets the 4 by 3 Prp_DigitMatrix, the four quantity boxes, the twelve digit boxes and the
    ''' ticket count.
    ''' </summary>
    Private Sub ClearDigitsValues()
        Dim RCNT As Integer
        Dim DCNT As Integer
        For RCNT = 0 To 3 'Row
            For DCNT = 0 To 2 'Digit
                Prp_DigitMatrix(RCNT, DCNT) = 0
            Next
        Next
        TbQty012.Text = ""
        TbQty345.Text = ""
        TbQty678.Text = ""
        TbQty91011.Text = ""


        For i As Integer = 0 To 11
            Dim TxtBoxes = PnlGame.Controls.Find("Tb" & Format(i, "00"), False)
            If TxtBoxes.Length > 0 Then
                Dim TxtBox As TextBox = CType(TxtBoxes(0), TextBox)
                TxtBox.Text = ""
            End If
        Next

        LbTicket.Text = ""
    End Sub

    ''' <summary>
    ''' Recomputes LbTicket as the sum of the quantities of all complete groups. With AddToToal and
    ''' a current count under 4, the old count is the starting value, so "2" plus groups totalling 3
    ''' gives 5; otherwise the sum starts from 0.
    ''' </summary>
    Private Sub CalTotalTickets(Optional AddToToal As Boolean = False)
        Dim TotalQty As Integer = 0


        If Val(LbTicket.Text) < 4 And AddToToal Then
            TotalQty = Val(LbTicket.Text)
        End If
        GetDigitsAndValues(TotalQty)

        LbTicket.Text = TotalQty.ToString
    End Sub
#Region "Digit Box Event"
    ''' <summary>
    ''' Both handlers ignore the box passed in and only recompute the ticket total.
    ''' </summary>
    Private Sub CalDigitValue(Tb As TextBox)
        CalTotalTickets()
    End Sub
    Private Sub SetVerticalValue(Tb As TextBox)
        CalTotalTickets()
    End Sub
#End Region

End Class
