' Runs the form's background work and its bet-entry grid. Four loops, each on its own thread, keep
' a per-second countdown to the next draw, a clock, a results poller and a game-options poller;
' they never touch controls directly but post updates to the UI thread with BeginInvoke, and they
' share state through the Prp_ properties and the _120Digit values. The countdown and results
' loops both stop on Prp_StopNextDrawLeftTime, and the results loop reads the countdown to decide
' when to fetch. The rest keeps red and black cells of sixty text boxes in step with two
' row-by-column matrices, totals them into LbTicket and turns them into strings for the API.
Imports System.Threading

Partial Public Class FrmGame_120Digits
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counts Prp_NextDrawLeftTime down once a second, using its hour, minute and second fields as
    ''' the remaining time; when it reaches 00:00:00 it reloads the gap to the next draw from
    ''' NextDrawTime_120Digit and Prp_CurrentTime, which ProcessCurrentTime keeps current.
    ''' </summary>
    Private Sub ProcessNextDrawLeftTime()
        If Not ShowDrawAnimation_120Digit Then Return
        Dim objAPI As New ClsAPI_120Digit
        Dim NextDrawTimeResult As Long
        Try
            Do Until Prp_StopNextDrawLeftTime = True
                ' BeginInvoke queues the write on the UI thread without waiting, so this worker
                ' never blocks on the form and never sets control text from a foreign thread.
                Me.BeginInvoke(New WriteNextDrawLeftTimeDelegate(AddressOf WriteNextDrawLeftTime), Format(Prp_NextDrawLeftTime, "HH:mm:ss"), False)
                Threading.Thread.Sleep(1000)
                ' Only at exactly zero is the countdown reloaded; otherwise it just drops by one
                ' second at the bottom of the loop.
                If Prp_NextDrawLeftTime.Hour = 0 And Prp_NextDrawLeftTime.Minute = 0 And
                    Prp_NextDrawLeftTime.Second = 0 Then
                    ' Continue Do skips the decrement below, so with no known draw time the
                    ' display holds at 00:00:00 and the check runs again after the next one-second
                    ' sleep.
                    If NextDrawTime_120Digit = 0 Then Continue Do
                    Prp_NextDrawTime = GetDateTimeFromUnix(NextDrawTime_120Digit)
                    ' For example, a next draw at 12:06:00 with a current time of 12:00:00 gives
                    ' 360 seconds.
                    NextDrawTimeResult = (Prp_NextDrawTime - Prp_CurrentTime).TotalSeconds
                    If NextDrawTimeResult = NextDrawTime_120Digit Then
                        Debug.Print(NextDrawTimeResult)
                        NextDrawTimeResult = (Prp_NextDrawTime - Prp_CurrentTime).TotalSeconds
                    End If
                    ' A draw time already reached or passed leaves the countdown at zero instead
                    ' of wrapping it below midnight; it is retried each second.
                    If NextDrawTimeResult < 1 Then Continue Do
                    ' Adding to the zeroed value makes it read as the gap itself: 360 seconds
                    ' becomes 00:06:00, shown at once and then decremented to 00:05:59 below.
                    Prp_NextDrawLeftTime = Prp_NextDrawLeftTime.AddSeconds(NextDrawTimeResult)
                    Me.BeginInvoke(New WriteNextDrawLeftTimeDelegate(AddressOf WriteNextDrawLeftTime), Format(Prp_NextDrawLeftTime, "HH:mm:ss"), False)
                End If
                Prp_NextDrawLeftTime = Prp_NextDrawLeftTime.AddSeconds(-1)
            Loop
        Catch ex As Exception
            MsgBox("Failed to process next draw time, " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Posts the local time to the UI each second and then stores a fresh Now in Prp_CurrentTime,
    ''' the reference ProcessNextDrawLeftTime subtracts from the draw time.
    ''' </summary>
    Private Sub ProcessCurrentTime()
        Try
            Do While Prp_StopCurrentTime = False
                Me.BeginInvoke(New WriteCurrentTimeDelegate(AddressOf WriteCurrentTime), Format(Now, "hh:mm:ss tt"))
                System.Threading.Thread.Sleep(1000)
                Prp_CurrentTime = Now
            Loop
        Catch ex As Exception
            MsgBox("Failed to process current time. " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Decides when to fetch results: once at start-up with no animation, then whenever the local
    ''' and server result counts differ or the countdown hits zero. With ManualSetting_120Digit set,
    ''' the next draw time is advanced locally instead of waiting for a fetch at zero.
    ''' </summary>
    Private Sub ProcessGetResultList()
        Dim objAPI As New ClsAPI_120Digit
        Try
            ' This shares the countdown's stop flag, so setting Prp_StopNextDrawLeftTime ends both
            ' loops.
            Do Until Prp_StopNextDrawLeftTime = True
                If DEBUG_MODE Then
                End If
                ' Prp_FirstTime starts out False, so the first pass always fetches; after that the
                ' flag stays True and the Else branch runs on every later pass.
                If Prp_FirstTime = False Then
                    Prp_ShowResultAnimation = False
                    GetResultList()
                    Prp_FirstTime = True
                Else
                    If ManualSetting_120Digit = False Then
                        ' Both counts must be non-zero, so a count not yet loaded never counts as
                        ' a mismatch.
                        If ResultsCount_120Digit <> 0 And ServerResultsCount_120Digit <> 0 And ResultsCount_120Digit <> ServerResultsCount_120Digit Then
                            If Prp_FirstTime = True And Prp_NextDrawLeftTime.Hour = 0 And Prp_NextDrawLeftTime.Minute = 0 And
                              Prp_NextDrawLeftTime.Second > 0 Then
                                Prp_ShowResultAnimation = True
                            Else
                                Prp_ShowResultAnimation = False
                            End If
                            Prp_ShowResultAnimation = True
                            ' On a failed fetch Continue Do skips the one-second sleep at the
                            ' bottom, so the fetch is retried on the very next pass.
                            If GetResultList() = False Then Continue Do
                        End If
                        ' At 00:00:00 the loop waits 3600 ms (3.6 seconds) before fetching with
                        ' the result animation.
                        If Prp_FirstTime = True And Prp_NextDrawLeftTime.Hour = 0 And Prp_NextDrawLeftTime.Minute = 0 And
                            Prp_NextDrawLeftTime.Second = 0 Then
                            Threading.Thread.Sleep(3600)
                            Prp_ShowResultAnimation = True
                            If GetResultList() = False Then Continue Do
                        End If
                    Else
                        ' In manual mode, reaching zero moves the stored draw time forward in
                        ' whole 360-second steps instead of asking the server.
                        If Prp_FirstTime = True And Prp_NextDrawLeftTime.Hour = 0 And Prp_NextDrawLeftTime.Minute = 0 And
                            Prp_NextDrawLeftTime.Second = 0 Then
                            Dim CurrentTimeUNIX As UInt64 = (DateTime.UtcNow - New DateTime(1970, 1, 1, 0, 0, 0)).TotalSeconds
                            ' The gap is rounded up to a multiple of 360, which puts the draw at
                            ' or after now: draw 1000 and now 1500 give a gap of 500,
                            ' ceiling(500/360) = 2 and a new draw time of 1000 + 720 = 1720. A
                            ' draw time equal to now is left unchanged.
                            NextDrawTime_120Digit += Math.Ceiling((CurrentTimeUNIX - NextDrawTime_120Digit) / 360) * 360
                            Prp_NextDrawTime = GetDateTimeFromUnix(NextDrawTime_120Digit)
                            Prp_ShowResultAnimation = False
                            ' Only repaints the countdown; the countdown thread itself reloads
                            ' Prp_NextDrawLeftTime from the new NextDrawTime_120Digit when it
                            ' reads zero.
                            GetResultList(True)
                        End If
                        If ResultsCount_120Digit <> 0 And ServerResultsCount_120Digit <> 0 And ResultsCount_120Digit <> ServerResultsCount_120Digit Then
                            Prp_ShowResultAnimation = True
                            If GetResultList() = False Then Continue Do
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
    ''' Calls GetGameOptions once a second until DoUntilProcessGetGameOptions becomes True; any
    ''' exception ends the loop after the message box.
    ''' </summary>
    Private Sub ProcessGetGameOptions()
        Dim objAPI As New ClsAPI_120Digit
        Dim Result As Boolean
        Try
            Do Until DoUntilProcessGetGameOptions = True
                Result = objAPI.GetGameOptions
                System.Threading.Thread.Sleep(1000)
            Loop
        Catch ex As Exception
            MsgBox("Failed to get results, " & ex.Message & Erl(), MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the stop flag before starting the thread, so a loop started after a stop does not end
    ''' on its first check.
    ''' </summary>
    Private Sub StartProcessNextDrawLeftTime()
        Prp_StopNextDrawLeftTime = False
        ' A new Thread is a foreground thread by default, so it keeps the process alive until its
        ' loop ends.
        Dim StartProcessNextDrawLeftTimeThread As New Thread(New ThreadStart(AddressOf ProcessNextDrawLeftTime))
        StartProcessNextDrawLeftTimeThread.Start()
    End Sub

    Private Sub StartProcessCurrentTime()
        Prp_StopCurrentTime = False
        Dim StartProcessCurrentTimeThread As New Thread(New ThreadStart(AddressOf ProcessCurrentTime))
        StartProcessCurrentTimeThread.Start()
    End Sub

    ''' <summary>
    ''' This does not clear Prp_StopNextDrawLeftTime, so the results loop ends at once unless that
    ''' flag is already False, as StartProcessNextDrawLeftTime leaves it.
    ''' </summary>
    Private Sub StartProcessGetResultList()
        Dim StartProcessGetResultListThread As New Thread(New ThreadStart(AddressOf ProcessGetResultList))
        StartProcessGetResultListThread.Start()
    End Sub

    Private Sub StartProcessGetGameOptions()
        Dim StartProcessGetGameOptionsThread As New Thread(New ThreadStart(AddressOf ProcessGetGameOptions))
        StartProcessGetGameOptionsThread.Start()
    End Sub

    ''' <summary>
    ''' Returns True without an API call when setNextDrawOnly is set; otherwise returns whether
    ''' ResultList succeeded, repainting the countdown only on success. Both paths pass True as the
    ''' last argument to WriteNextDrawLeftTime, where the countdown thread passes False.
    ''' </summary>
    Private Function GetResultList(Optional setNextDrawOnly As Boolean = False) As Boolean
        If setNextDrawOnly = True Then
            Me.BeginInvoke(New WriteNextDrawLeftTimeDelegate(AddressOf WriteNextDrawLeftTime), Format(Prp_NextDrawLeftTime, "HH:mm:ss"), True)
            Return True
        End If
        Dim objAPI As New ClsAPI_120Digit
        If objAPI.ResultList(Prp_ResultLists) = True Then
            Me.BeginInvoke(New WriteNextDrawLeftTimeDelegate(AddressOf WriteNextDrawLeftTime), Format(Prp_NextDrawLeftTime, "HH:mm:ss"), True)
        Else
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Fills the result slots TbResultN, LbResultTimeN and LbBonusN from ResultLists(Start) onward.
    ''' Slot numbers count from 1 and are independent of the array index, so with Start = 3 the
    ''' entry ResultLists(3) goes to TbResult1.
    ''' </summary>
    Private Sub SetResultValues(ResultLists() As ClsAPI_120Digit.StructResultList, Optional Start As Integer = 0)
        Dim ResultIndex As Integer = 0, TbName As String, LbName As String
        Dim FoundedControl As Control(), FoundedControlLabel As Control(), Tb As TextBox, LbTime As Label, Lb As Label
        Dim Num As Integer
        Dim LastControl As Control = Nothing
        Try
            If (ResultLists Is Nothing) Then Exit Sub
            If UBound(ResultLists) < ResultIndex Then

            End If

            For Num = Start To UBound(ResultLists)
                TbName = "TbResult" & (ResultIndex + 1).ToString
                LbName = "LbResultTime" & (ResultIndex + 1).ToString
                ' Find with False searches only the panel's direct children, so the result boxes
                ' must sit directly in PnlResultPanel.
                FoundedControl = PnlResultPanel.Controls.Find(TbName, False)
                FoundedControlLabel = PnlResultPanel.Controls.Find(LbName, False)

                If FoundedControl IsNot Nothing Then
                    If UBound(FoundedControl) > -1 Then
                        Tb = DirectCast(FoundedControl(0), TextBox)
                        If ResultLists(Num).datanumber > -1 Then
                            ' A number equal to its type's default (Nothing) counts as empty;
                            ' otherwise it is shown with two digits, so 7 becomes "07", and
                            ' LastResult_120Digit ends up holding the last non-empty number in the
                            ' list.
                            If ResultLists(Num).datanumber <> Nothing Then
                                Tb.Text = Format(Convert.ToInt32(ResultLists(Num).datanumber), "00")
                                LastResult_120Digit = ResultLists(Num).datanumber
                            Else
                                Tb.Text = ""
                                ' The first empty slot's time label is remembered and scrolled to
                                ' the middle of the container after the loop.
                                If LastControl Is Nothing Then LastControl = FoundedControlLabel(0)
                            End If
                            If ResultLists(Num).color <> Nothing Then
                                ' A colour name from the API is used as is through Color.FromName.
                                Tb.ForeColor = Color.FromName(ResultLists(Num).color)
                            Else
                                Dim FoundedControl2 As Control()
                                Dim Tb2 As TextBox
                                ' ResultIndex is still the zero-based count here, so this names
                                ' the slot just before the current one: the colour alternates
                                ' black and red against it. For slot 1 it looks up TbResult0, and
                                ' if no such box is found the colour is left as it was.
                                Dim Name2 As Object = "TbResult" & ResultIndex.ToString

                                FoundedControl2 = PnlResultPanel.Controls.Find(Name2, False)

                                If FoundedControl2 IsNot Nothing Then
                                    If UBound(FoundedControl2) > -1 Then
                                        Tb2 = DirectCast(FoundedControl2(0), TextBox)
                                        If Tb2.ForeColor = Color.Black Then
                                            Tb.ForeColor = Color.Red
                                        Else
                                            Tb.ForeColor = Color.Black
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                If FoundedControlLabel IsNot Nothing Then
                    If UBound(FoundedControlLabel) > -1 Then
                        LbTime = DirectCast(FoundedControlLabel(0), Label)
                        ' An empty timeslot leaves the label's earlier text and visibility
                        ' untouched.
                        If ResultLists(Num).timeslot <> "" Then
                            LbTime.Text = ResultLists(Num).timeslot
                            LbTime.Visible = True
                        End If
                    End If
                End If

                LbName = "LbBonus" & (ResultIndex + 1).ToString
                FoundedControl = PnlResultPanel.Controls.Find(LbName, False)

                If FoundedControl IsNot Nothing Then
                    If UBound(FoundedControl) > -1 Then
                        Lb = DirectCast(FoundedControl(0), Label)
                        ' AndAlso stops at an empty string, so "" is never compared with the
                        ' number 0; an empty or zero bonus is stored as 0 and hidden.
                        If ResultLists(Num).datax <> "" AndAlso ResultLists(Num).datax <> 0 Then
                            Lb.Text = ResultLists(Num).datax
                            Lb.Visible = True
                        Else
                            Lb.Text = 0
                            Lb.Visible = False
                        End If
                    End If
                End If

                ResultIndex += 1
            Next
            ScrollToMiddle(PnlResultPanelContainer, LastControl)
        Catch ex As Exception
            MsgBox("Failed to process Results " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a "letter, number, dash, quantity, semicolon" string from the sixty cells of one
    ''' panel and adds each quantity to TotalQty. TotalQty is ByRef and never reset here, so the
    ''' caller starts it at zero and can sum several panels into it. NumberPanel has to be given,
    ''' because the Nothing default cannot be searched.
    ''' </summary>
    Private Function GetDigitsAndValues(Optional ByRef TotalQty As Integer = 0,
                    Optional QtyMultiply As Integer = 1, Optional NumberPanel As Panel = Nothing) As String
        GetDigitsAndValues = ""
        Dim FoundedControl As Control(), Tb As TextBox, Num As Integer
        For Num = 0 To 59
            FoundedControl = NumberPanel.Controls.Find("Tb" + NumberPanel.Tag + Format(Num, "00"), False)
            If FoundedControl.Length > 0 Then
                Tb = DirectCast(FoundedControl(0), TextBox)
                If Val(Tb.Text) > 0 Then
                    ' Cell numbers are shifted to start at 1 and the prefix is the tag's first
                    ' letter: tag "Red", box TbRed07 holding 3 and QtyMultiply 2 give "R08-6;" and
                    ' add 6 to TotalQty.
                    GetDigitsAndValues += NumberPanel.Tag.Substring(0, 1) + Format(Num + 1, "00") +
                        "-" + (Val(Tb.Text) * QtyMultiply).ToString + ";"
                    TotalQty += Val(Tb.Text) * QtyMultiply
                End If
            End If
        Next
    End Function

    Private Function GetDigitsAndValuesForAPI(CardPanelIndex As Integer, CardPanel As Panel) As String
        Dim FoundedControl As Control(), Tb As TextBox, Num As Integer, Qty As Double = 0
        GetDigitsAndValuesForAPI = ""
        For Num = 0 To 59
            ' Boxes are found by the panel's Tag, so a panel tagged "Red" supplies TbRed00 to
            ' TbRed59 from its direct children; the card field is that tag in lower case.
            FoundedControl = CardPanel.Controls.Find("Tb" + CardPanel.Tag + Format(Num, "00"), False)
            If FoundedControl.Length > 0 Then
                Tb = DirectCast(FoundedControl(0), TextBox)
                If Val(Tb.Text) > 0 Then
                    ' Title numbers continue across cards at 60 per card, so cell 00 on card index
                    ' 1 becomes 61. The value is the text's numeric value with no multiplier, and
                    ' every entry ends with a comma, including the last.
                    GetDigitsAndValuesForAPI += "{#title#:#" + Format(Num + 1 + (CardPanelIndex * 60), "00") +
                        "#,#value#:#" + Val(Tb.Text).ToString(System.Globalization.CultureInfo.InvariantCulture) + "#,#card#:#" + CardPanel.Tag.ToLower + "#},"
                End If
            End If
        Next
        ' An empty result returns "", the same value as the empty accumulator.
        If GetDigitsAndValuesForAPI.Length > 0 Then Return GetDigitsAndValuesForAPI
        Return ""
    End Function

    ''' <summary>
    ''' Zeroes both 10-by-6 matrices, blanks the row-total boxes and all sixty cells of each panel,
    ''' and clears the ticket total.
    ''' </summary>
    Private Sub ClearDigitsValues()
        Dim MatrixValues() As Integer = {5, 611, 1217, 1823, 2429, 3035, 3641, 4247, 4853, 5459}
        Dim CurrentRow As Integer
        For CurrentRow = 0 To 9
            For Cell As Integer = 0 To 5
                Prp_Red_DigitMatrix(CurrentRow, Cell) = 0
                Prp_Black_DigitMatrix(CurrentRow, Cell) = 0
            Next
        Next
        Dim FoundedControl As Control(), Tb As TextBox, Num As Object, Num2 As Integer
        Dim PanelList() As Panel = {PnlRed, PnlBlack}
        Dim PnlIndex As Integer
        For PnlIndex = 0 To UBound(PanelList)
            For Each Num In MatrixValues
                ' Each matrix value becomes a four-digit name part, so 5 gives TbRed0005 and 611
                ' gives TbRed0611. This Find searches only the form's direct children, not the
                ' panels.
                FoundedControl = Me.Controls.Find("Tb" + PanelList(PnlIndex).Tag + CInt(Num.ToString).ToString("D4"), False)
                If FoundedControl.Length > 0 Then Tb = DirectCast(FoundedControl(0), TextBox) : Tb.Text = ""
            Next

            For Num2 = 0 To 59
                ' The cells are searched inside their own panel, unlike the row-total boxes above.
                FoundedControl = PanelList(PnlIndex).Controls.Find("Tb" + PanelList(PnlIndex).Tag + Format(Num2, "00"), False)
                If FoundedControl.Length > 0 Then Tb = DirectCast(FoundedControl(0), TextBox) : Tb.Text = ""
            Next
        Next
        LbTicket.Text = ""
    End Sub

    ''' <summary>
    ''' Recomputes the ticket total from both panels with a multiplier of 1; only TotalQty is used
    ''' here and the returned strings are dropped.
    ''' </summary>
    Private Sub CalTotalTickets()
        Dim TotalQty As Integer = 0
        GetDigitsAndValues(TotalQty, , PnlRed)
        GetDigitsAndValues(TotalQty, , PnlBlack)
        LbTicket.Text = TotalQty.ToString
    End Sub

    ''' <summary>
    ''' Stores a cell's value in the matrix of its colour, taking the cell index from the box's Tag
    ''' and the colour from its parent panel's Tag, then refreshes the total.
    ''' </summary>
    Private Sub CalDigitValue(Tb As TextBox)
        Dim Multiply As Integer, ValueCounter As Integer
        ' The tag splits into row and column by six: tag 14 gives row 2 and column 2, and tags 0
        ' to 59 cover rows 0 to 9.
        Multiply = (Tb.Tag - (Tb.Tag Mod 6)) / 6
        ValueCounter = Tb.Tag Mod 6
        If Tb.Parent.Tag = "Red" Then
            Prp_Red_DigitMatrix(Multiply, ValueCounter) = Val(Tb.Text)
        End If
        If Tb.Parent.Tag = "Black" Then
            Prp_Black_DigitMatrix(Multiply, ValueCounter) = Val(Tb.Text)
        End If
        CalTotalTickets()
    End Sub

    ''' <summary>
    ''' Only refreshes the ticket total; the box itself is not read.
    ''' </summary>
    Private Sub SetVerticalValue(Tb As TextBox)
        CalTotalTickets()
    End Sub

    ''' <summary>
    ''' Applies a row-total box to a run of cells: each cell becomes the matrix value at that
    ''' position plus the number typed in the total box.
    ''' </summary>
    Private Sub SetHorizontalValue(Tb As TextBox)
        Dim Values() As String, StartNumber As Integer, EndNumber As Integer, Num As Integer
        Dim FoundedControl As Control(), Multiply As Integer, CellIndex As Integer, Tb2 As TextBox
        ' The tag holds a colour and a start and end cell, such as "red,12,17". The colour must be
        ' lower case, because it is matched exactly against "red" and "black" and is only changed
        ' to proper case for the control name.
        Values = Tb.Tag.split(",")
        StartNumber = Values(1)
        EndNumber = Values(2)
        For Num = StartNumber To EndNumber
            ' Find with True searches nested controls, so the cells are found inside their panels
            ' from the form.
            FoundedControl = Me.Controls.Find("Tb" + StrConv(Values(0), VbStrConv.ProperCase) + Format(Num, "00"), True)
            If FoundedControl.Length > 0 Then
                ' The row comes from the end cell for every cell in the run, so "red,12,17" uses
                ' row (17 - 5) / 6 = 2, and the column comes from each cell number mod 6.
                Multiply = (Values(2) - (Values(2) Mod 6)) / 6
                CellIndex = Num Mod 6
                Tb2 = DirectCast(FoundedControl(0), TextBox)
                ' Setting Text raises Tb_TextChanged, which blanks any sum below 1.
                If Values(0) = "red" Then Tb2.Text = (Prp_Red_DigitMatrix(Multiply, CellIndex) + Val(Tb.Text)).ToString
                If Values(0) = "black" Then Tb2.Text = (Prp_Black_DigitMatrix(Multiply, CellIndex) + Val(Tb.Text)).ToString
            End If
        Next
        CalTotalTickets()
    End Sub

    ''' <summary>
    ''' Recomputes totals on each key release and moves focus with the arrow keys; the sender's Tag
    ''' must be a whole number, and for Left and Right it must be 0 to 9, the index into the lookup
    ''' arrays.
    ''' </summary>
    Private Sub TbE_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        SetVerticalValue(CType(sender, TextBox))
        If e.KeyCode = Keys.Down Then
            Dim Tb As TextBox = DirectCast(sender, TextBox), NewIndex As Integer, Founded As Control(), NewTb As TextBox
            ' Up and Down go to the TbE box whose number is one higher or lower; at either end no
            ' box is found and focus stays.
            NewIndex = Tb.Tag + 1
            Founded = Me.Controls.Find("TbE" & NewIndex.ToString, False)
            If Founded IsNot Nothing Then
                If Founded.Length > 0 Then NewTb = DirectCast(Founded(0), TextBox) : NewTb.Select()
            End If
        End If

        If e.KeyCode = Keys.Up Then
            Dim Tb As TextBox = DirectCast(sender, TextBox), NewIndex As Integer, Founded As Control(), NewTb As TextBox
            NewIndex = Tb.Tag - 1
            Founded = Me.Controls.Find("TbE" & NewIndex.ToString, False)
            If Founded IsNot Nothing Then
                If Founded.Length > 0 Then NewTb = DirectCast(Founded(0), TextBox) : NewTb.Select()
            End If
        End If

        Dim DigitArray() As Integer = {9, 19, 29, 39, 49, 59, 69, 79, 89, 99},
            NewIndexNum As Integer
        If e.KeyCode = Keys.Left Then
            Dim Tb As TextBox = DirectCast(sender, TextBox), Founded As Control(), NewTb As TextBox
            ' Left picks a two-digit box name: Tag 3 gives Tb39.
            NewIndexNum = DigitArray(Tb.Tag)
            Founded = Me.Controls.Find("Tb" & Format(NewIndexNum, "00"), False)
            If Founded IsNot Nothing Then
                If Founded.Length > 0 Then NewTb = DirectCast(Founded(0), TextBox) : NewTb.Select()
            End If
        End If

        Dim DigitArray1019() As Integer = {9, 1019, 2029, 3039, 4049, 5059, 6069, 7079, 8089, 9099}
        If e.KeyCode = Keys.Right Then
            Dim Tb As TextBox = DirectCast(sender, TextBox), Founded As Control(), NewTb As TextBox
            NewIndexNum = DigitArray1019(Tb.Tag)
            ' Right formats the entry with four digits, so Tag 0 gives Tb0009 and Tag 3 gives
            ' Tb3039; both searches look only at the form's direct children.
            Founded = Me.Controls.Find("Tb" & Format(NewIndexNum, "0000"), False)
            If Founded IsNot Nothing Then
                If Founded.Length > 0 Then NewTb = DirectCast(Founded(0), TextBox) : NewTb.Select()
            End If
        End If
    End Sub

    Private Sub BtnClear_Click(sender As Object, e As EventArgs) Handles BtnClear.Click
        ClearDigitsValues()
    End Sub

    Private Sub Tb_TextChanged(sender As Object, e As EventArgs) _
            Handles TbRed04.TextChanged, TbRed03.TextChanged, TbRed02.TextChanged,
            TbRed05.TextChanged, TbRed00.TextChanged, TbRed01.TextChanged, TbRed25.TextChanged,
            TbRed24.TextChanged, TbRed29.TextChanged, TbRed26.TextChanged, TbRed27.TextChanged,
            TbRed28.TextChanged, TbRed19.TextChanged, TbRed18.TextChanged, TbRed23.TextChanged,
            TbRed20.TextChanged, TbRed21.TextChanged, TbRed22.TextChanged, TbRed13.TextChanged,
            TbRed12.TextChanged, TbRed17.TextChanged, TbRed14.TextChanged, TbRed15.TextChanged,
            TbRed16.TextChanged, TbRed07.TextChanged, TbRed06.TextChanged, TbRed11.TextChanged,
            TbRed08.TextChanged, TbRed09.TextChanged, TbRed10.TextChanged, TbBlack25.TextChanged,
            TbBlack24.TextChanged, TbBlack29.TextChanged, TbBlack26.TextChanged, TbBlack27.TextChanged,
            TbBlack28.TextChanged, TbBlack19.TextChanged, TbBlack18.TextChanged, TbBlack23.TextChanged,
            TbBlack20.TextChanged, TbBlack21.TextChanged, TbBlack22.TextChanged, TbBlack13.TextChanged,
            TbBlack12.TextChanged, TbBlack17.TextChanged, TbBlack14.TextChanged, TbBlack15.TextChanged,
            TbBlack16.TextChanged, TbBlack07.TextChanged, TbBlack06.TextChanged, TbBlack11.TextChanged,
            TbBlack08.TextChanged, TbBlack09.TextChanged, TbBlack10.TextChanged,
            TbBlack01.TextChanged, TbBlack00.TextChanged, TbBlack05.TextChanged, TbBlack02.TextChanged,
            TbBlack03.TextChanged, TbBlack04.TextChanged, TbRed0005.TextChanged, TbBlack0005.TextChanged,
            TbBlack0611.TextChanged, TbRed0611.TextChanged, TbBlack1217.TextChanged, TbRed1217.TextChanged,
            TbBlack2429.TextChanged, TbRed2429.TextChanged, TbBlack1823.TextChanged, TbRed1823.TextChanged,
            TbBlack5459.TextChanged, TbRed5459.TextChanged, TbBlack4853.TextChanged, TbRed4853.TextChanged,
            TbBlack4247.TextChanged, TbRed4247.TextChanged, TbBlack3641.TextChanged, TbRed3641.TextChanged,
            TbBlack3035.TextChanged, TbRed3035.TextChanged, TbRed55.TextChanged, TbRed54.TextChanged,
            TbRed59.TextChanged, TbRed56.TextChanged, TbRed57.TextChanged, TbRed58.TextChanged, TbRed49.TextChanged,
            TbRed48.TextChanged, TbRed53.TextChanged, TbRed50.TextChanged, TbRed51.TextChanged, TbRed52.TextChanged,
            TbRed43.TextChanged, TbRed42.TextChanged, TbRed47.TextChanged, TbRed44.TextChanged, TbRed45.TextChanged,
            TbRed46.TextChanged, TbRed37.TextChanged, TbRed36.TextChanged, TbRed41.TextChanged, TbRed38.TextChanged,
            TbRed39.TextChanged, TbRed40.TextChanged, TbRed31.TextChanged, TbRed30.TextChanged, TbRed35.TextChanged,
            TbRed32.TextChanged, TbRed33.TextChanged, TbRed34.TextChanged, TbBlack55.TextChanged, TbBlack54.TextChanged,
            TbBlack59.TextChanged, TbBlack56.TextChanged, TbBlack57.TextChanged, TbBlack58.TextChanged, TbBlack49.TextChanged,
            TbBlack48.TextChanged, TbBlack53.TextChanged, TbBlack50.TextChanged, TbBlack51.TextChanged, TbBlack52.TextChanged,
            TbBlack43.TextChanged, TbBlack42.TextChanged, TbBlack47.TextChanged, TbBlack44.TextChanged, TbBlack45.TextChanged,
            TbBlack46.TextChanged, TbBlack37.TextChanged, TbBlack36.TextChanged, TbBlack41.TextChanged, TbBlack38.TextChanged,
            TbBlack39.TextChanged, TbBlack40.TextChanged, TbBlack31.TextChanged, TbBlack30.TextChanged, TbBlack35.TextChanged,
            TbBlack32.TextChanged, TbBlack33.TextChanged, TbBlack34.TextChanged
        ' Val reads a leading number and gives 0 for text without one, so empty, zero and
        ' non-numeric text is all blanked. The Handles list also includes the row-total boxes such
        ' as TbRed0005, which KeyPress does not cover.
        Dim Tb As TextBox = CType(sender, TextBox)
        If Val(Tb.Text) < 1 Then Tb.Text = ""
    End Sub

    Private Sub Tb_KeyPress(sender As Object, e As KeyPressEventArgs) _
        Handles TbRed04.KeyPress, TbRed03.KeyPress, TbRed02.KeyPress,
            TbRed05.KeyPress, TbRed00.KeyPress, TbRed01.KeyPress, TbRed25.KeyPress,
            TbRed24.KeyPress, TbRed29.KeyPress, TbRed26.KeyPress, TbRed27.KeyPress,
            TbRed28.KeyPress, TbRed19.KeyPress, TbRed18.KeyPress, TbRed23.KeyPress,
            TbRed20.KeyPress, TbRed21.KeyPress, TbRed22.KeyPress, TbRed13.KeyPress,
            TbRed12.KeyPress, TbRed17.KeyPress, TbRed14.KeyPress, TbRed15.KeyPress,
            TbRed16.KeyPress, TbRed07.KeyPress, TbRed06.KeyPress, TbRed11.KeyPress,
            TbRed08.KeyPress, TbRed09.KeyPress, TbRed10.KeyPress, TbBlack25.KeyPress,
            TbBlack24.KeyPress, TbBlack29.KeyPress, TbBlack26.KeyPress, TbBlack27.KeyPress,
            TbBlack28.KeyPress, TbBlack19.KeyPress, TbBlack18.KeyPress, TbBlack23.KeyPress,
            TbBlack20.KeyPress, TbBlack21.KeyPress, TbBlack22.KeyPress, TbBlack13.KeyPress,
            TbBlack12.KeyPress, TbBlack17.KeyPress, TbBlack14.KeyPress, TbBlack15.KeyPress,
            TbBlack16.KeyPress, TbBlack07.KeyPress, TbBlack06.KeyPress, TbBlack11.KeyPress,
            TbBlack08.KeyPress, TbBlack09.KeyPress, TbBlack10.KeyPress,
            TbBlack01.KeyPress, TbBlack00.KeyPress, TbBlack05.KeyPress, TbBlack02.KeyPress,
            TbBlack03.KeyPress, TbBlack04.KeyPress,
            TbRed55.KeyPress, TbRed54.KeyPress, TbRed59.KeyPress, TbRed56.KeyPress, TbRed57.KeyPress,
            TbRed58.KeyPress, TbRed49.KeyPress, TbRed48.KeyPress, TbRed53.KeyPress, TbRed50.KeyPress,
            TbRed51.KeyPress, TbRed52.KeyPress, TbRed43.KeyPress, TbRed42.KeyPress, TbRed47.KeyPress,
            TbRed44.KeyPress, TbRed45.KeyPress, TbRed46.KeyPress, TbRed37.KeyPress, TbRed36.KeyPress,
            TbRed41.KeyPress, TbRed38.KeyPress, TbRed39.KeyPress, TbRed40.KeyPress, TbRed31.KeyPress,
            TbRed30.KeyPress, TbRed35.KeyPress, TbRed32.KeyPress, TbRed33.KeyPress, TbRed34.KeyPress,
            TbBlack55.KeyPress, TbBlack54.KeyPress, TbBlack59.KeyPress, TbBlack56.KeyPress, TbBlack57.KeyPress,
            TbBlack58.KeyPress, TbBlack49.KeyPress, TbBlack48.KeyPress, TbBlack53.KeyPress, TbBlack50.KeyPress,
            TbBlack51.KeyPress, TbBlack52.KeyPress, TbBlack43.KeyPress, TbBlack42.KeyPress, TbBlack47.KeyPress,
            TbBlack44.KeyPress, TbBlack45.KeyPress, TbBlack46.KeyPress, TbBlack37.KeyPress, TbBlack36.KeyPress,
            TbBlack41.KeyPress, TbBlack38.KeyPress, TbBlack39.KeyPress, TbBlack40.KeyPress, TbBlack31.KeyPress,
            TbBlack30.KeyPress, TbBlack35.KeyPress, TbBlack32.KeyPress, TbBlack33.KeyPress, TbBlack34.KeyPress
        ' Sets Prp_CalDigitValue on every key press in a cell.
        Prp_CalDigitValue = True
        Dim Tb As TextBox = CType(sender, TextBox)
        If e.KeyChar = Convert.ToChar(Keys.Back) Then
            ' Selecting all before Backspace is processed makes that one Backspace delete the
            ' whole value rather than one digit.
            Tb.SelectAll()
        End If

        ' Control keys such as Backspace still pass, but any other character that is not a digit
        ' is swallowed. Pasted text does not raise KeyPress; Tb_TextChanged still blanks anything
        ' whose value is below 1.
        If (Not Char.IsControl(e.KeyChar) _
                    AndAlso Not Char.IsDigit(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

End Class
