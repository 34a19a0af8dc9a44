' Handlers for the two-digit betting form: they filter and navigate the hundred number boxes Tb00
' to Tb99, keep the ticket total in step with the chosen number of advance draws, and switch to
' the other game forms. A key press sets Prp_CalDigitValue, and the matching KeyUp recalculates
' through CalDigitValue. Arrow keys move focus and highlight the target box orange, and LostFocus
' restores white. CollectAdvanceDrawTime fills CbDrawTime, whose text sets Prp_AdvanceDraw, which
' LbTicket_TextChanged uses as the multiplier for the total. Claims, lucky picks and result
' animation go through ClsAPI_2Digit, ClearDigitsValues/CalTotalTickets and FrmResultAnim_2Digit.
Imports ThoughtWorks.QRCode.Codec

Partial Public Class FrmGame_2Digit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Delegate signatures for a time string, a time-left string with a flag, a logout flag, and
    ''' two no-argument callbacks; methods of these shapes can be passed to Control.Invoke.
    ''' </summary>
    Private Delegate Sub WriteCurrentTimeDelegate(CurrentTime As String)
    Private Delegate Sub WriteNextDrawLeftTimeDelegate(TimeLeft As String, SetResultValue As Boolean)
    Private Delegate Sub GetResultListDelegate()
    Private Delegate Sub WriteLoginLifeTimeDelegate(DoLogout As Boolean)
    Private Delegate Sub GetGameOptionsDelegate()

    ''' <summary>
    ''' Shared by all hundred number boxes. Arrow keys raise KeyDown but not KeyPress, so only
    ''' character keys set the flag that makes the following KeyUp recalculate.
    ''' </summary>
    Private Sub Tb00_99_KeyPress(sender As Object, e As KeyPressEventArgs) Handles _
        Tb00.KeyPress, Tb01.KeyPress, Tb02.KeyPress, Tb03.KeyPress, Tb04.KeyPress, Tb05.KeyPress, Tb06.KeyPress, Tb07.KeyPress, Tb08.KeyPress, Tb09.KeyPress,
        Tb10.KeyPress, Tb11.KeyPress, Tb12.KeyPress, Tb13.KeyPress, Tb14.KeyPress, Tb15.KeyPress, Tb16.KeyPress, Tb17.KeyPress, Tb18.KeyPress, Tb19.KeyPress,
        Tb20.KeyPress, Tb21.KeyPress, Tb22.KeyPress, Tb23.KeyPress, Tb24.KeyPress, Tb25.KeyPress, Tb26.KeyPress, Tb27.KeyPress, Tb28.KeyPress, Tb29.KeyPress,
        Tb30.KeyPress, Tb31.KeyPress, Tb32.KeyPress, Tb33.KeyPress, Tb34.KeyPress, Tb35.KeyPress, Tb36.KeyPress, Tb37.KeyPress, Tb38.KeyPress, Tb39.KeyPress,
        Tb40.KeyPress, Tb41.KeyPress, Tb42.KeyPress, Tb43.KeyPress, Tb44.KeyPress, Tb45.KeyPress, Tb46.KeyPress, Tb47.KeyPress, Tb48.KeyPress, Tb49.KeyPress,
        Tb50.KeyPress, Tb51.KeyPress, Tb52.KeyPress, Tb53.KeyPress, Tb54.KeyPress, Tb55.KeyPress, Tb56.KeyPress, Tb57.KeyPress, Tb58.KeyPress, Tb59.KeyPress,
        Tb60.KeyPress, Tb61.KeyPress, Tb62.KeyPress, Tb63.KeyPress, Tb64.KeyPress, Tb65.KeyPress, Tb66.KeyPress, Tb67.KeyPress, Tb68.KeyPress, Tb69.KeyPress,
        Tb70.KeyPress, Tb71.KeyPress, Tb72.KeyPress, Tb73.KeyPress, Tb74.KeyPress, Tb75.KeyPress, Tb76.KeyPress, Tb77.KeyPress, Tb78.KeyPress, Tb79.KeyPress,
        Tb80.KeyPress, Tb81.KeyPress, Tb82.KeyPress, Tb83.KeyPress, Tb84.KeyPress, Tb85.KeyPress, Tb86.KeyPress, Tb87.KeyPress, Tb88.KeyPress, Tb89.KeyPress,
        Tb90.KeyPress, Tb91.KeyPress, Tb92.KeyPress, Tb93.KeyPress, Tb94.KeyPress, Tb95.KeyPress, Tb96.KeyPress, Tb97.KeyPress, Tb98.KeyPress, Tb99.KeyPress

        Prp_CalDigitValue = True
        Dim TB As TextBox = sender
        ' Backspace selects the whole text before the default edit runs, so one Backspace clears
        ' the box instead of deleting a single digit.
        If e.KeyChar = Convert.ToChar(8) Then 'KeyAscii=8 BackSpace
            TB.SelectAll()
        End If
        ' Digits and control characters pass; anything else is swallowed, so a box can hold only a
        ' whole number.
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) Then e.Handled = True
    End Sub
    ''' <summary>
    ''' Total = Lb200 × LbTicket × Prp_AdvanceDraw, with Val giving 0 for non-numeric text. For
    ''' example, Lb200 "2", LbTicket "10" and "Next 5" (5) gives 100. CbDrawTime_TextChanged also
    ''' calls this directly with Nothing arguments.
    ''' </summary>
    Private Sub LbTicket_TextChanged(sender As Object, e As EventArgs) Handles LbTicket.TextChanged
        TbTsnResult.Text = (Val(Lb200.Text) * Val(LbTicket.Text) * Prp_AdvanceDraw).ToString
    End Sub


    Private Sub Tb_KeyUp(sender As Object, e As KeyEventArgs) Handles _
        Tb00.KeyUp, Tb01.KeyUp, Tb02.KeyUp, Tb03.KeyUp, Tb04.KeyUp, Tb05.KeyUp, Tb06.KeyUp, Tb07.KeyUp, Tb08.KeyUp, Tb09.KeyUp,
        Tb10.KeyUp, Tb11.KeyUp, Tb12.KeyUp, Tb13.KeyUp, Tb14.KeyUp, Tb15.KeyUp, Tb16.KeyUp, Tb17.KeyUp, Tb18.KeyUp, Tb19.KeyUp,
        Tb20.KeyUp, Tb21.KeyUp, Tb22.KeyUp, Tb23.KeyUp, Tb24.KeyUp, Tb25.KeyUp, Tb26.KeyUp, Tb27.KeyUp, Tb28.KeyUp, Tb29.KeyUp,
        Tb30.KeyUp, Tb31.KeyUp, Tb32.KeyUp, Tb33.KeyUp, Tb34.KeyUp, Tb35.KeyUp, Tb36.KeyUp, Tb37.KeyUp, Tb38.KeyUp, Tb39.KeyUp,
        Tb40.KeyUp, Tb41.KeyUp, Tb42.KeyUp, Tb43.KeyUp, Tb44.KeyUp, Tb45.KeyUp, Tb46.KeyUp, Tb47.KeyUp, Tb48.KeyUp, Tb49.KeyUp,
        Tb50.KeyUp, Tb51.KeyUp, Tb52.KeyUp, Tb53.KeyUp, Tb54.KeyUp, Tb55.KeyUp, Tb56.KeyUp, Tb57.KeyUp, Tb58.KeyUp, Tb59.KeyUp,
        Tb60.KeyUp, Tb61.KeyUp, Tb62.KeyUp, Tb63.KeyUp, Tb64.KeyUp, Tb65.KeyUp, Tb66.KeyUp, Tb67.KeyUp, Tb68.KeyUp, Tb69.KeyUp,
        Tb70.KeyUp, Tb71.KeyUp, Tb72.KeyUp, Tb73.KeyUp, Tb74.KeyUp, Tb75.KeyUp, Tb76.KeyUp, Tb77.KeyUp, Tb78.KeyUp, Tb79.KeyUp,
        Tb80.KeyUp, Tb81.KeyUp, Tb82.KeyUp, Tb83.KeyUp, Tb84.KeyUp, Tb85.KeyUp, Tb86.KeyUp, Tb87.KeyUp, Tb88.KeyUp, Tb89.KeyUp,
        Tb90.KeyUp, Tb91.KeyUp, Tb92.KeyUp, Tb93.KeyUp, Tb94.KeyUp, Tb95.KeyUp, Tb96.KeyUp, Tb97.KeyUp, Tb98.KeyUp, Tb99.KeyUp

        ' Clearing the flag after one recalculation means that releasing an arrow or other
        ' non-character key does not recalculate again.
        If Prp_CalDigitValue Then
            CalDigitValue(sender)
            Prp_CalDigitValue = False
        End If
    End Sub

    ''' <summary>
    ''' Grid navigation. The Tag of each box must hold its own number (Tb37 has 37), because the
    ''' target name is built from Tag. Controls.Find with False searches only the form's direct
    ''' children, so the boxes must sit directly on the form.
    ''' </summary>
    Private Sub Tb_KeyDown(sender As Object, e As KeyEventArgs) Handles _
        Tb00.KeyDown, Tb01.KeyDown, Tb02.KeyDown, Tb03.KeyDown, Tb04.KeyDown, Tb05.KeyDown, Tb06.KeyDown, Tb07.KeyDown, Tb08.KeyDown, Tb09.KeyDown,
        Tb10.KeyDown, Tb11.KeyDown, Tb12.KeyDown, Tb13.KeyDown, Tb14.KeyDown, Tb15.KeyDown, Tb16.KeyDown, Tb17.KeyDown, Tb18.KeyDown, Tb19.KeyDown,
        Tb20.KeyDown, Tb21.KeyDown, Tb22.KeyDown, Tb23.KeyDown, Tb24.KeyDown, Tb25.KeyDown, Tb26.KeyDown, Tb27.KeyDown, Tb28.KeyDown, Tb29.KeyDown,
        Tb30.KeyDown, Tb31.KeyDown, Tb32.KeyDown, Tb33.KeyDown, Tb34.KeyDown, Tb35.KeyDown, Tb36.KeyDown, Tb37.KeyDown, Tb38.KeyDown, Tb39.KeyDown,
        Tb40.KeyDown, Tb41.KeyDown, Tb42.KeyDown, Tb43.KeyDown, Tb44.KeyDown, Tb45.KeyDown, Tb46.KeyDown, Tb47.KeyDown, Tb48.KeyDown, Tb49.KeyDown,
        Tb50.KeyDown, Tb51.KeyDown, Tb52.KeyDown, Tb53.KeyDown, Tb54.KeyDown, Tb55.KeyDown, Tb56.KeyDown, Tb57.KeyDown, Tb58.KeyDown, Tb59.KeyDown,
        Tb60.KeyDown, Tb61.KeyDown, Tb62.KeyDown, Tb63.KeyDown, Tb64.KeyDown, Tb65.KeyDown, Tb66.KeyDown, Tb67.KeyDown, Tb68.KeyDown, Tb69.KeyDown,
        Tb70.KeyDown, Tb71.KeyDown, Tb72.KeyDown, Tb73.KeyDown, Tb74.KeyDown, Tb75.KeyDown, Tb76.KeyDown, Tb77.KeyDown, Tb78.KeyDown, Tb79.KeyDown,
        Tb80.KeyDown, Tb81.KeyDown, Tb82.KeyDown, Tb83.KeyDown, Tb84.KeyDown, Tb85.KeyDown, Tb86.KeyDown, Tb87.KeyDown, Tb88.KeyDown, Tb89.KeyDown,
        Tb90.KeyDown, Tb91.KeyDown, Tb92.KeyDown, Tb93.KeyDown, Tb94.KeyDown, Tb95.KeyDown, Tb96.KeyDown, Tb97.KeyDown, Tb98.KeyDown, Tb99.KeyDown

        If e.KeyCode = Keys.Down Then
            Dim TB As TextBox = sender
            ' Down wraps from the bottom row to the top row: Tag 95 gives 105, minus 100 gives 5,
            ' so focus goes to Tb05.
            Dim NextDigit As Integer = TB.Tag + 10
            If NextDigit >= 100 Then NextDigit -= 100
            Dim Ctrls() As Control = Me.Controls.Find("Tb" & Format(NextDigit, "00"), False)
            If Ctrls Is Nothing Then Exit Sub
            If Ctrls.Length > 0 Then
                Dim TB2 As TextBox = Ctrls(0)
                TB2.Select()
                TB2.SelectAll()
                TB2.BackColor = Color.Orange
            End If
        End If
        If e.KeyCode = Keys.Up Then
            Dim TB As TextBox = sender
            Dim NextDigit As Integer = TB.Tag - 10
            ' Up wraps the other way: Tag 3 gives -7, plus 100 gives 93, so focus goes to Tb93.
            If NextDigit < 0 Then NextDigit += 100
            Dim Ctrls() As Control = Me.Controls.Find("Tb" & Format(NextDigit, "00"), False)
            If Ctrls Is Nothing Then Exit Sub
            If Ctrls.Length > 0 Then
                Dim TB2 As TextBox = Ctrls(0)
                TB2.Select()
                TB2.SelectAll()
                TB2.BackColor = Color.Orange
            End If
        End If
        If e.KeyCode = Keys.Left Then
            Dim TB As TextBox = sender
            Select Case TB.Tag  'running number
                ' From the first column, Left jumps to that row's group box instead of the
                ' previous number.
                Case 0, 10, 20, 30, 40, 50, 60, 70, 80, 90
                    Dim GroupNO As Integer() = {09, 1019, 2029, 3039, 4049, 5059, 6069, 7079, 8089, 9099}
                    ' The tens digit picks the group box. Tag 30 becomes "30", then "3", which
                    ' picks 3039 and looks up "Tb3039". Tag 0 picks 9, which "0000" pads to
                    ' "Tb0009". Group boxes are not coloured orange.
                    Dim NextDigit As Integer = GroupNO(Val(Mid(Format(Val(TB.Tag), "00"), 1, 1)))
                    Dim Ctrls() As Control = Me.Controls.Find("Tb" & Format(NextDigit, "0000"), False)
                    If Ctrls Is Nothing Then Exit Sub
                    If Ctrls.Length > 0 Then
                        Dim TB2 As TextBox = Ctrls(0)
                        TB2.Select()
                        TB2.SelectAll()
                    End If
                Case Else
                    ' Any other column moves one box left; Tag 37 goes to Tb36.
                    Dim NextDigit As Integer = TB.Tag - 1
                    Dim Ctrls() As Control = Me.Controls.Find("Tb" & Format(NextDigit, "00"), False)
                    If Ctrls Is Nothing Then Exit Sub
                    If Ctrls.Length > 0 Then
                        Dim TB2 As TextBox = Ctrls(0)
                        TB2.Select()
                        TB2.SelectAll()
                        TB2.BackColor = Color.Orange
                    End If
            End Select
        End If
        If e.KeyCode = Keys.Right Then
            Dim TB As TextBox = sender
            Dim NextDigit As Integer = TB.Tag
            Select Case TB.Tag
                ' From the last column, Right leaves the grid for that row's TbE box: Tag 39
                ' becomes "39", then "3", so focus goes to TbE3.
                Case 9, 19, 29, 39, 49, 59, 69, 79, 89, 99
                    Dim Ctrls() As Control = Me.Controls.Find("TbE" & Mid(Format(NextDigit, "00"), 1, 1), False)
                    If Ctrls Is Nothing Then Exit Sub
                    If Ctrls.Length > 0 Then
                        Dim TB2 As TextBox = Ctrls(0)
                        TB2.Select()
                        TB2.SelectAll()
                    End If
                Case Else
                    ' Any other column moves one box right; Tag 37 goes to Tb38.
                    NextDigit = TB.Tag + 1
                    Dim Ctrls() As Control = Me.Controls.Find("Tb" & Format(NextDigit, "00"), False)
                    If Ctrls Is Nothing Then Exit Sub
                    If Ctrls.Length > 0 Then
                        Dim TB2 As TextBox = Ctrls(0)
                        TB2.Select()
                        TB2.SelectAll()
                        TB2.BackColor = Color.Orange
                    End If
            End Select
        End If
    End Sub
    Private Sub Tb_KeyDown_OBSL(sender As Object, e As KeyEventArgs) Handles _
    Tb00.KeyDown, Tb01.KeyDown, Tb02.KeyDown, Tb03.KeyDown, Tb04.KeyDown, Tb05.KeyDown, Tb06.KeyDown, Tb08.KeyDown, Tb09.KeyDown,
    Tb10.KeyDown, Tb11.KeyDown, Tb12.KeyDown, Tb13.KeyDown, Tb14.KeyDown, Tb15.KeyDown, Tb16.KeyDown, Tb17.KeyDown, Tb18.KeyDown, Tb19.KeyDown,
    Tb20.KeyDown, Tb21.KeyDown, Tb22.KeyDown, Tb23.KeyDown, Tb24.KeyDown, Tb25.KeyDown, Tb26.KeyDown, Tb27.KeyDown, Tb28.KeyDown, Tb29.KeyDown,
    Tb30.KeyDown, Tb31.KeyDown, Tb32.KeyDown, Tb33.KeyDown, Tb34.KeyDown, Tb35.KeyDown, Tb36.KeyDown, Tb37.KeyDown, Tb38.KeyDown, Tb39.KeyDown,
    Tb40.KeyDown, Tb41.KeyDown, Tb42.KeyDown, Tb43.KeyDown, Tb44.KeyDown, Tb45.KeyDown, Tb46.KeyDown, Tb47.KeyDown, Tb48.KeyDown, Tb49.KeyDown,
    Tb50.KeyDown, Tb51.KeyDown, Tb52.KeyDown, Tb53.KeyDown, Tb54.KeyDown, Tb55.KeyDown, Tb56.KeyDown, Tb57.KeyDown, Tb58.KeyDown, Tb59.KeyDown,
    Tb60.KeyDown, Tb61.KeyDown, Tb62.KeyDown, Tb63.KeyDown, Tb64.KeyDown, Tb65.KeyDown, Tb66.KeyDown, Tb67.KeyDown, Tb68.KeyDown, Tb69.KeyDown,
    Tb70.KeyDown, Tb71.KeyDown, Tb72.KeyDown, Tb73.KeyDown, Tb74.KeyDown, Tb75.KeyDown, Tb76.KeyDown, Tb77.KeyDown, Tb78.KeyDown, Tb79.KeyDown,
    Tb80.KeyDown, Tb81.KeyDown, Tb82.KeyDown, Tb83.KeyDown, Tb84.KeyDown, Tb85.KeyDown, Tb86.KeyDown, Tb87.KeyDown, Tb88.KeyDown, Tb89.KeyDown,
    Tb90.KeyDown, Tb91.KeyDown, Tb92.KeyDown, Tb93.KeyDown, Tb94.KeyDown, Tb95.KeyDown, Tb96.KeyDown, Tb97.KeyDown, Tb98.KeyDown, Tb99.KeyDown

        Dim sap As TextBox = sender

    End Sub
    Private Sub LbPhone_Click(sender As Object, e As EventArgs) Handles LbPhone.Click
        Dim Lb As Label = sender
        ' Each click toggles the label between the contact phone and the balance.
        ' Prp_UpdateBalanceInfo records which one is shown, so UpdateBalanceInformation only
        ' overwrites the label while the balance is on display.
        If Lb.Text = ContactPhone_2Digit Then
            Lb.Text = Format(Balance, "0.00")
            Prp_UpdateBalanceInfo = True
        Else
            Lb.Text = ContactPhone_2Digit
            Prp_UpdateBalanceInfo = False
        End If
    End Sub
    ''' <summary>
    ''' Refreshes the balance shown in LbPhone, but only while the label is in balance mode; in
    ''' phone mode the call does nothing.
    ''' </summary>
    Public Sub UpdateBalanceInformation()
        If Prp_UpdateBalanceInfo Then
            LbPhone.Text = Format(Balance, "0.00")
        End If
    End Sub

    ''' <summary>
    ''' Copies GameMessage and WinAmount_2Digit into the result labels, with "RS. " before the
    ''' amount.
    ''' </summary>
    Private Sub GetWinAmount()
        Lbresulttm.Text = GameMessage
        LbWinRs.Text = "RS. " & WinAmount_2Digit.ToString()
    End Sub

    ''' <summary>
    ''' Builds the draw-time choices from Prp_NextDrawTime. If that time has already passed, nothing
    ''' is changed.
    ''' </summary>
    Private Sub CollectAdvanceDrawTime()
        If Prp_NextDrawTime < Now Then Exit Sub
        CbDrawTime.Items.Clear()
        Dim Flag As Boolean
        Dim CollectTime As Date = Prp_NextDrawTime
        ' The end of the day is made by formatting today's date as text and parsing it back with
        ' CDate, so it depends on the current culture accepting that format.
        Dim EndOfTheDay As Date = CDate(Format(Now(), "dd-MMM-yy") & " 11:59:00 PM")
        ' When NO_ADVANCE_INDIVIDUAL_TIME_2Digit is 0, every 5-minute slot up to 11:59 PM is
        ' listed. For example, a next draw at 11:45 PM gives 11:45 PM, the six "Next" entries,
        ' then 11:50 PM and 11:55 PM. Any other value lists only the next draw and the "Next"
        ' entries.
        If NO_ADVANCE_INDIVIDUAL_TIME_2Digit = 0 Then
            Do While CollectTime <= EndOfTheDay
                CbDrawTime.Items.Add(Format(CollectTime, "hh:mm tt"))
                ' Flag makes the "Next" entries appear once, straight after the first time slot.
                If Not Flag Then
                    CbDrawTime.Items.AddRange(New Object() {"Next  5", "Next 10", "Next 15", "Next 20", "Next 25", "Next 30"})
                    Flag = True
                End If
                CollectTime = CollectTime.AddMinutes(5)
            Loop
        Else
            CbDrawTime.Items.Add(Format(CollectTime, "hh:mm tt"))
            If Not Flag Then
                CbDrawTime.Items.AddRange(New Object() {"Next  5", "Next 10", "Next 15", "Next 20", "Next 25", "Next 30"})
                Flag = True
            End If
        End If
        ' Setting the text raises TextChanged, which resets Prp_AdvanceDraw to 1 and recomputes
        ' the total.
        CbDrawTime.Text = Format(Prp_NextDrawTime, "hh:mm tt")
        CbDrawTime.Enabled = True
        Prp_CollectedAdvanceDrawTime = True
    End Sub
    ''' <summary>
    ''' Maps the combo text to a number of advance draws. "Next  5" has two spaces so that it
    ''' matches the item text exactly. Any time slot, or any other text, counts as a single draw.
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
        ' Recomputes the total with the new multiplier; "Next 10" with Lb200 2 and 10 tickets
        ' gives 200.
        LbTicket_TextChanged(Nothing, Nothing)
    End Sub
    Private Sub ShowResultAnimation()
        Dim CurTime As Date = Now()
        ' When the checkbox is ticked, the animation form is not touched.
        If CkbNoAnimation.Checked Then Exit Sub
        ' Reads the entry at index ResultsCount_2Digit of Prp_ResultLists. Empty double, third or
        ' fourth results are passed to the animation as "X".
        FrmResultAnim_2Digit.DrawNumber = Prp_ResultLists(ResultsCount_2Digit).datanumber
        FrmResultAnim_2Digit.DoubleResult = IIf(Prp_ResultLists(ResultsCount_2Digit).double_result = "", "X", Prp_ResultLists(ResultsCount_2Digit).double_result)
        FrmResultAnim_2Digit.ThirdResult = IIf(Prp_ResultLists(ResultsCount_2Digit).third_result = "", "X", Prp_ResultLists(ResultsCount_2Digit).third_result)
        FrmResultAnim_2Digit.FourthResult = IIf(Prp_ResultLists(ResultsCount_2Digit).fourth_result = "", "X", Prp_ResultLists(ResultsCount_2Digit).fourth_result)
        FrmResultAnim_2Digit.DrawTime = Prp_ResultLists(ResultsCount_2Digit).timeslot
        FrmResultAnim_2Digit.DrawBonus = Prp_ResultLists(ResultsCount_2Digit).datax
        ' Refresh after Show paints the form straight away rather than waiting for the next
        ' message loop pass.
        FrmResultAnim_2Digit.Show()
        FrmResultAnim_2Digit.Refresh()

    End Sub
    Private Sub BtnAnyDesk_Click(sender As Object, e As EventArgs) Handles BtnAnyDesk.Click
        Try
            ' Clearing TopMost lets the launched window appear above this form.
            TopMost = False
            ' The 32-bit Program Files path is tried first, then the 64-bit one. Shell starts the
            ' program and returns its process id. Any exception is shown in a message box.
            If My.Computer.FileSystem.FileExists("C:\Program Files (x86)\AnyDesk\AnyDesk.exe") Then
                Dim ID As Integer = Shell("C:\Program Files (x86)\AnyDesk\AnyDesk.exe")
            ElseIf My.Computer.FileSystem.FileExists("C:\Program Files\AnyDesk\AnyDesk.exe") Then
                Dim ID As Integer = Shell("C:\Program Files\AnyDesk\AnyDesk.exe")
            Else
                MsgBox("AnyDesk has not installed or file not found!",
                                 MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Lucky pick: clears every box, then puts MRP_2Digit into LPcount distinct random numbers from
    ''' 0 to 99, and recalculates the tickets.
    ''' </summary>
    Private Sub BtnLP_Click(sender As Object, e As EventArgs) Handles BtnLP.Click
        Dim RandomNumber As New Random()
        Dim Ctrls() As Control
        Dim LPcount As Integer = Val(TbLP.Text)
        Dim Number As New List(Of Integer)
        Dim RunNumber As Integer = RandomNumber.Next(0, 100)
        ' Only counts above 99 are rejected. A count of 0 (or non-numeric text) still clears the
        ' boxes but fills none.
        If LPcount > 99 Then
            MsgBox("Please enter number between 1 to 99", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ClearDigitsValues()
        Number.Add(RunNumber)
        ' The Number list stops any number being picked twice. After the last box is filled, one
        ' more distinct number is drawn and added, so the list holds LPcount + 1 numbers. The
        ' limit of 99 keeps that at most 100, so the duplicate-retry loop can always find an
        ' unused value.
        For I As Integer = 0 To LPcount - 1
            Ctrls = Me.Controls.Find("Tb" & Format(RunNumber, "00"), False)
            If Ctrls.Length > 0 Then
                Dim TB As TextBox = Ctrls(0)
                TB.Text = MRP_2Digit
            End If
            RunNumber = RandomNumber.Next(0, 100)
            Do While Not Number.IndexOf(RunNumber) = -1
                RunNumber = RandomNumber.Next(0, 100)
            Loop
            Number.Add(RunNumber)
        Next
        CalTotalTickets()
    End Sub

    ''' <summary>
    ''' Single-key shortcuts that click buttons; for example, F12 prints and X exits.
    ''' </summary>
    Private Sub FrmGame_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.B
                BtnBetDetails.PerformClick()
            Case Keys.C
                BtnClear.PerformClick()
            Case Keys.L
                BtnLP.PerformClick()
            Case Keys.R
                BtnReport.PerformClick()
            Case Keys.X
                BtnExit.PerformClick()
            Case Keys.F12
                BtnPrint.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' The row group boxes and the TbE boxes accept only digits and control characters, the same
    ''' filter as the grid boxes but without the recalculation flag.
    ''' </summary>
    Private Sub Tb0009_9099_KeyPress(sender As Object, e As KeyPressEventArgs) Handles _
        Tb0009.KeyPress, Tb1019.KeyPress, Tb2029.KeyPress, Tb3039.KeyPress, Tb4049.KeyPress, Tb5059.KeyPress, Tb6069.KeyPress, Tb7079.KeyPress, Tb8089.KeyPress, Tb9099.KeyPress
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) Then e.Handled = True
    End Sub
    Private Sub TbE_KeyPress(sender As Object, e As KeyPressEventArgs) Handles _
        TbE0.KeyPress, TbE1.KeyPress, TbE2.KeyPress, TbE3.KeyPress, TbE4.KeyPress, TbE5.KeyPress, TbE6.KeyPress, TbE7.KeyPress, TbE8.KeyPress, TbE9.KeyPress
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) Then e.Handled = True
    End Sub
    Private Sub TbLP_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TbLP.KeyPress
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Enter submits a claim for the barcode in TbTSN. Empty text is ignored, and fewer than 8
    ''' characters is refused with a message.
    ''' </summary>
    Private Sub TbTSN_KeyDown(sender As Object, e As KeyEventArgs) Handles TbTSN.KeyDown
        Dim Barcode As TextBox = sender
        If e.KeyCode = Keys.Enter Then
            If Barcode.Text = "" Then Exit Sub
            If Barcode.Text.Length < 8 Then
                MsgBox("Barcode information must be eight digits", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            Dim Api As New ClsAPI_2Digit
            Dim TSN As String = Nothing
            Dim Game As String = Nothing
            Dim WinAmt As String = Nothing
            ' Claim returns False on failure, and the reason is read from GetLastError. On success
            ' the amount in WinAmt is shown and a claim receipt is printed.
            If Api.Claim(Barcode.Text, "1", WinAmt) = False Then
                MsgBox(Api.GetLastError, MsgBoxStyle.Exclamation)
                Exit Sub
            Else
                MsgBox("Win " & WinAmt, MsgBoxStyle.Information)
                PrintClaimReceipt(Barcode.Text, WinAmt)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each tick shows a modal "Demo Only" message.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        MsgBox("This is a Demo Only!", MsgBoxStyle.Exclamation)
    End Sub

    ''' <summary>
    ''' Allows only Backspace (8) and ASCII digits 48 to 57. All other control characters, such as
    ''' Ctrl+V, are blocked here, unlike in the other boxes.
    ''' </summary>
    Private Sub TbTSN_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TbTSN.KeyPress
        If Not Asc(e.KeyChar) = 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the result animation with fixed sample values. For the properties set more than once,
    ''' only the last assignment reaches Show. The time slot comes from index ResultsCount_2Digit +
    ''' 1 of Prp_ResultLists.
    ''' </summary>
    Private Sub BtnDebug_Click(sender As Object, e As EventArgs) Handles BtnDebug.Click
        FrmResultAnim_2Digit.DrawNumber = 9
        FrmResultAnim_2Digit.DrawTime = Prp_ResultLists(ResultsCount_2Digit + 1).timeslot
        FrmResultAnim_2Digit.DrawBonus = 5
        FrmResultAnim_2Digit.DoubleResult = 25
        FrmResultAnim_2Digit.DoubleResult = "X"
        FrmResultAnim_2Digit.ThirdResult = "X"
        FrmResultAnim_2Digit.ThirdResult = "43"
        FrmResultAnim_2Digit.FourthResult = "X"
        FrmResultAnim_2Digit.FourthResult = "54"
        FrmResultAnim_2Digit.Show()
        FrmResultAnim_2Digit.Refresh()
    End Sub

    Private Sub CkbNoAnimation_CheckedChanged(sender As Object, e As EventArgs) Handles CkbNoAnimation.CheckedChanged
    End Sub

    ''' <summary>
    ''' Removes the orange highlight set by arrow navigation once a box loses focus.
    ''' </summary>
    Private Sub Tb00_99_LostFocus(sender As Object, e As EventArgs) Handles _
        Tb00.LostFocus, Tb01.LostFocus, Tb02.LostFocus, Tb03.LostFocus, Tb04.LostFocus, Tb05.LostFocus, Tb06.LostFocus, Tb07.LostFocus, Tb08.LostFocus, Tb09.LostFocus,
        Tb10.LostFocus, Tb11.LostFocus, Tb12.LostFocus, Tb13.LostFocus, Tb14.LostFocus, Tb15.LostFocus, Tb16.LostFocus, Tb17.LostFocus, Tb18.LostFocus, Tb19.LostFocus,
        Tb20.LostFocus, Tb21.LostFocus, Tb22.LostFocus, Tb23.LostFocus, Tb24.LostFocus, Tb25.LostFocus, Tb26.LostFocus, Tb27.LostFocus, Tb28.LostFocus, Tb29.LostFocus,
        Tb30.LostFocus, Tb31.LostFocus, Tb32.LostFocus, Tb33.LostFocus, Tb34.LostFocus, Tb35.LostFocus, Tb36.LostFocus, Tb37.LostFocus, Tb38.LostFocus, Tb39.LostFocus,
        Tb40.LostFocus, Tb41.LostFocus, Tb42.LostFocus, Tb43.LostFocus, Tb44.LostFocus, Tb45.LostFocus, Tb46.LostFocus, Tb47.LostFocus, Tb48.LostFocus, Tb49.LostFocus,
        Tb50.LostFocus, Tb51.LostFocus, Tb52.LostFocus, Tb53.LostFocus, Tb54.LostFocus, Tb55.LostFocus, Tb56.LostFocus, Tb57.LostFocus, Tb58.LostFocus, Tb59.LostFocus,
        Tb60.LostFocus, Tb61.LostFocus, Tb62.LostFocus, Tb63.LostFocus, Tb64.LostFocus, Tb65.LostFocus, Tb66.LostFocus, Tb67.LostFocus, Tb68.LostFocus, Tb69.LostFocus,
        Tb70.LostFocus, Tb71.LostFocus, Tb72.LostFocus, Tb73.LostFocus, Tb74.LostFocus, Tb75.LostFocus, Tb76.LostFocus, Tb77.LostFocus, Tb78.LostFocus, Tb79.LostFocus,
        Tb80.LostFocus, Tb81.LostFocus, Tb82.LostFocus, Tb83.LostFocus, Tb84.LostFocus, Tb85.LostFocus, Tb86.LostFocus, Tb87.LostFocus, Tb88.LostFocus, Tb89.LostFocus,
        Tb90.LostFocus, Tb91.LostFocus, Tb92.LostFocus, Tb93.LostFocus, Tb94.LostFocus, Tb95.LostFocus, Tb96.LostFocus, Tb97.LostFocus, Tb98.LostFocus, Tb99.LostFocus
        Dim TX As TextBox = sender
        TX.BackColor = Color.White
    End Sub
    ''' <summary>
    ''' Re-enables and shows this form, and hides the 120-digit form if GAME_120_CARDS_LOADED is
    ''' set.
    ''' </summary>
    Private Sub BtnStart_2Digit_Click(sender As Object, e As EventArgs)
        Me.Enabled = True
        MyBase.Show()
        Me.Focus()
        If GAME_120_CARDS_LOADED Then FrmGame_120Digits.Hide()
    End Sub
    ''' <summary>
    ''' Each game switch disables and hides this form, then shows the target form. The target is
    ''' enabled explicitly because it may have been disabled when it last handed control away.
    ''' </summary>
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

    Private Sub BtnStart_Dice_Click(sender As Object, e As EventArgs) Handles BtnStart_Dice.Click
        Me.Enabled = False
        FrmGame_Dice.Show()
        FrmGame_Dice.Focus()
        FrmGame_Dice.Enabled = True
        Me.Hide()
    End Sub

    Private Sub BtnStart_DJL_Click(sender As Object, e As EventArgs) Handles BtnStart_DJL.Click
        Me.Enabled = False
        FrmGame_DJL.Show()
        FrmGame_DJL.Focus()
        FrmGame_DJL.Enabled = True
        Me.Hide()
    End Sub
    ''' <summary>
    ''' The Dear game opens only after its login dialog returns OK. The dialog is disposed either
    ''' way, because a form shown with ShowDialog is not disposed on close.
    ''' </summary>
    Private Sub BtnStart_Dear_Click(sender As Object, e As EventArgs) Handles BtnStart_Dear.Click
        Dim FrmDear As New FrmLogin_Dear
        If FrmDear.ShowDialog = DialogResult.OK Then
            Me.Enabled = False
            FrmGame_Dear.Show()
            FrmGame_Dear.Focus()
            FrmGame_Dear.Enabled = True
            Me.Hide()
        End If
        FrmDear.Dispose()
    End Sub
    ''' <summary>
    ''' Runs the same login-then-switch flow as the Dear start button.
    ''' </summary>
    Private Sub BtnLogoDownload_Click(sender As Object, e As EventArgs) Handles BtnLogoDownload.Click
        BtnStart_Dear_Click(sender, e)
    End Sub
End Class
