' Adds keyboard navigation and quick-pick behaviour to the 120-card game form, whose betting grid
' is four suit panels of 30 text boxes, five rows of six, told apart by a numeric Tag of 0 to 29.
' Arrow keys move an orange highlight between boxes, wrapping between paired panels at the top and
' bottom rows and jumping to a per-row box at row ends. A lucky-pick button fills a requested
' number of distinct random boxes with the ticket price, then recalculates totals. Other members
' toggle the phone/balance label, build the draw-time list with its advance-draw choices, show
' result animation and map letter keys to buttons.
Partial Public Class FrmGame_120Cards
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared handler for all 120 grid boxes. Targets are found by name, built as "Tb" plus the
    ''' parent panel's Tag plus the two-digit cell number, so each panel's Tag must hold the suit
    ''' text used in the box names. A found target is selected, its text fully selected and its
    ''' background turned orange; when no box matches the built name, nothing moves.
    ''' </summary>
    Private Sub Tb_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
            TbClubs00.KeyUp, TbClubs01.KeyUp, TbClubs02.KeyUp, TbClubs03.KeyUp, TbClubs04.KeyUp, _
            TbClubs05.KeyUp, TbClubs06.KeyUp, TbClubs07.KeyUp, TbClubs08.KeyUp, TbClubs09.KeyUp, _
            TbClubs10.KeyUp, TbClubs11.KeyUp, TbClubs12.KeyUp, TbClubs13.KeyUp, TbClubs14.KeyUp, _
            TbClubs15.KeyUp, TbClubs16.KeyUp, TbClubs17.KeyUp, TbClubs18.KeyUp, TbClubs19.KeyUp, _
            TbClubs20.KeyUp, TbClubs21.KeyUp, TbClubs22.KeyUp, TbClubs23.KeyUp, TbClubs24.KeyUp, _
            TbClubs25.KeyUp, TbClubs26.KeyUp, TbClubs27.KeyUp, TbClubs28.KeyUp, TbClubs29.KeyUp, _
            TbDiamonds00.KeyUp, TbDiamonds01.KeyUp, TbDiamonds02.KeyUp, TbDiamonds03.KeyUp, TbDiamonds04.KeyUp, _
            TbDiamonds05.KeyUp, TbDiamonds06.KeyUp, TbDiamonds07.KeyUp, TbDiamonds08.KeyUp, TbDiamonds09.KeyUp, _
            TbDiamonds10.KeyUp, TbDiamonds11.KeyUp, TbDiamonds12.KeyUp, TbDiamonds13.KeyUp, TbDiamonds14.KeyUp, _
            TbDiamonds15.KeyUp, TbDiamonds16.KeyUp, TbDiamonds17.KeyUp, TbDiamonds18.KeyUp, TbDiamonds19.KeyUp, _
            TbDiamonds20.KeyUp, TbDiamonds21.KeyUp, TbDiamonds22.KeyUp, TbDiamonds23.KeyUp, TbDiamonds24.KeyUp, _
            TbDiamonds25.KeyUp, TbDiamonds26.KeyUp, TbDiamonds27.KeyUp, TbDiamonds28.KeyUp, TbDiamonds29.KeyUp, _
            TbHearts00.KeyUp, TbHearts01.KeyUp, TbHearts02.KeyUp, TbHearts03.KeyUp, TbHearts04.KeyUp, _
            TbHearts05.KeyUp, TbHearts06.KeyUp, TbHearts07.KeyUp, TbHearts08.KeyUp, TbHearts09.KeyUp, _
            TbHearts10.KeyUp, TbHearts11.KeyUp, TbHearts12.KeyUp, TbHearts13.KeyUp, TbHearts14.KeyUp, _
            TbHearts15.KeyUp, TbHearts16.KeyUp, TbHearts17.KeyUp, TbHearts18.KeyUp, TbHearts19.KeyUp, _
            TbHearts20.KeyUp, TbHearts21.KeyUp, TbHearts22.KeyUp, TbHearts23.KeyUp, TbHearts24.KeyUp, _
            TbHearts25.KeyUp, TbHearts26.KeyUp, TbHearts27.KeyUp, TbHearts28.KeyUp, TbHearts29.KeyUp, _
            TbSpades00.KeyUp, TbSpades01.KeyUp, TbSpades02.KeyUp, TbSpades03.KeyUp, TbSpades04.KeyUp, _
            TbSpades05.KeyUp, TbSpades06.KeyUp, TbSpades07.KeyUp, TbSpades08.KeyUp, TbSpades09.KeyUp, _
            TbSpades10.KeyUp, TbSpades11.KeyUp, TbSpades12.KeyUp, TbSpades13.KeyUp, TbSpades14.KeyUp, _
            TbSpades15.KeyUp, TbSpades16.KeyUp, TbSpades17.KeyUp, TbSpades18.KeyUp, TbSpades19.KeyUp, _
            TbSpades20.KeyUp, TbSpades21.KeyUp, TbSpades22.KeyUp, TbSpades23.KeyUp, TbSpades24.KeyUp, _
            TbSpades25.KeyUp, TbSpades26.KeyUp, TbSpades27.KeyUp, TbSpades28.KeyUp, TbSpades29.KeyUp

        'Arrow Key

        Dim tb As TextBox

        ' Down adds 6 to stay in the same column one row lower, e.g. Tag 8 goes to 14.
        If e.KeyCode = Keys.Down Then
            tb = sender
            Dim NewNo As Integer = tb.Tag + 6

            Dim ctl() As Control = Nothing
            ' From the bottom row (24-29) the move continues into the top row of another panel,
            ' Spades to Diamonds and Hearts to Clubs, with Tag minus 24, so Spades 27 goes to
            ' Diamonds 03. Bottom-row boxes in Diamonds or Clubs match neither case, ctl stays
            ' Nothing and nothing happens.
            Select Case Array.IndexOf({24, 25, 26, 27, 28, 29}, tb.Tag)
                Case -1
                    ctl = sender.parent.Controls.Find("Tb" + sender.parent.Tag + Format(NewNo, "00"), False)
                Case Else
                    Select Case sender.parent.name.replace("Pnl", "")
                        Case "Spades" : ctl = Controls.Find("TbDiamonds" + Format(tb.Tag - 24, "00"), True)
                        Case "Hearts" : ctl = Controls.Find("TbClubs" + Format(tb.Tag - 24, "00"), True)
                    End Select
            End Select

            ' Controls.Find returns an empty array rather than Nothing when no box has the name,
            ' so the length check is what guards ctl(0); the Nothing check covers the unmatched
            ' suit case.
            If Not ctl Is Nothing Then
                If ctl.Length > 0 Then
                    Dim targetTb As TextBox = ctl(0)
                    targetTb.Select()
                    targetTb.SelectAll()
                    targetTb.BackColor = Color.Orange
                End If
            End If

        ElseIf e.KeyCode = Keys.Up Then
            tb = sender
            ' Up subtracts 6, e.g. Tag 14 goes to 8; unlike Down, the search runs over the whole
            ' form including nested controls.
            Dim NewNo As Integer = tb.Tag - 6

            Dim ctl() As Control = Nothing
            ' From the top row (0-5), Diamonds wraps to the bottom row of Spades and Clubs to
            ' Hearts, adding 24, so Diamonds 02 goes to Spades 26; top-row boxes in Spades or
            ' Hearts stay put.
            Select Case Array.IndexOf({0, 1, 2, 3, 4, 5}, tb.Tag)
                Case -1 : ctl = Controls.Find("Tb" + sender.parent.Tag + Format(NewNo, "00"), True)
                Case Else
                    Select Case sender.parent.name.replace("Pnl", "")
                        Case "Diamonds" : ctl = Controls.Find("TbSpades" + Format(tb.Tag + 24, "00"), True)
                        Case "Clubs" : ctl = Controls.Find("TbHearts" + Format(tb.Tag + 24, "00"), True)
                    End Select
            End Select

            If Not ctl Is Nothing Then
                If ctl.Length > 0 Then
                    Dim targetTb As TextBox = ctl(0)
                    targetTb.Select()
                    targetTb.SelectAll()
                    targetTb.BackColor = Color.Orange
                End If
            End If

        Else
            If e.KeyCode = Keys.Left Then
                tb = sender
                Dim ctl() As Control = Nothing
                ' At the first column (Tags 0, 6, 12, 18, 24) Left targets the box named for the
                ' whole row, e.g. Tag 12 in PnlHearts looks for TbHearts1217, taking the suit from
                ' the panel name minus "Pnl" and searching only the form's direct children.
                Select Case tb.Tag
                    Case 0 : ctl = Controls.Find("Tb" + sender.parent.name.replace("Pnl", "") + "0005", False)
                    Case 6 : ctl = Controls.Find("Tb" + sender.parent.name.replace("Pnl", "") + "0611", False)
                    Case 12 : ctl = Controls.Find("Tb" + sender.parent.name.replace("Pnl", "") + "1217", False)
                    Case 18 : ctl = Controls.Find("Tb" + sender.parent.name.replace("Pnl", "") + "1823", False)
                    Case 24 : ctl = Controls.Find("Tb" + sender.parent.name.replace("Pnl", "") + "2429", False)
                End Select
                ' For those five Tags ctl is an array even when empty, so the handler exits here
                ' whether or not the row box was found, never falling back to Tag minus 1 or
                ' reaching the digit-value step below.
                If Not ctl Is Nothing Then
                    If ctl.Length > 0 Then
                        Dim targetTb As TextBox = ctl(0)
                        targetTb.Select()
                        targetTb.SelectAll()
                        targetTb.BackColor = Color.Orange
                        targetTb.Focus()
                    End If
                    Exit Sub
                End If

                ' Any other column moves one box left in the same panel, e.g. 13 to 12.
                Dim newNo As Integer = tb.Tag - 1
                ctl = sender.parent.Controls.Find("Tb" + sender.parent.Tag + Format(newNo, "00"), False)
                If Not ctl Is Nothing Then
                    If ctl.Length > 0 Then
                        Dim targetTb As TextBox = ctl(0)
                        targetTb.Select()
                        targetTb.SelectAll()
                        targetTb.BackColor = Color.Orange
                    End If
                End If

            ElseIf e.KeyCode = Keys.Right Then
                tb = sender
                Dim newNo As Integer = tb.Tag
                Dim ctl() As Control = Nothing
                ' Right at the last column (5, 11, 17, 23, 29) targets the same row box that Left
                ' reaches from that row's first column, e.g. Tag 11 looks for the 0611 box, and
                ' then exits the same way.
                Select Case tb.Tag
                    Case 5 : ctl = Controls.Find("Tb" + sender.parent.name.replace("Pnl", "") + "0005", False)
                    Case 11 : ctl = Controls.Find("Tb" + sender.parent.name.replace("Pnl", "") + "0611", False)
                    Case 17 : ctl = Controls.Find("Tb" + sender.parent.name.replace("Pnl", "") + "1217", False)
                    Case 23 : ctl = Controls.Find("Tb" + sender.parent.name.replace("Pnl", "") + "1823", False)
                    Case 29 : ctl = Controls.Find("Tb" + sender.parent.name.replace("Pnl", "") + "2429", False)
                End Select
                If Not ctl Is Nothing Then
                    If ctl.Length > 0 Then
                        Dim targetTb As TextBox = ctl(0)
                        targetTb.Select()
                        targetTb.SelectAll()
                        targetTb.BackColor = Color.Orange
                    End If
                    Exit Sub

                End If

                ' Otherwise move one box right, e.g. 12 to 13.
                newNo = tb.Tag + 1
                ctl = sender.parent.Controls.Find("Tb" + sender.parent.Tag + Format(newNo, "00"), False)
                If Not ctl Is Nothing Then
                    If ctl.Length > 0 Then
                        Dim targetTb As TextBox = ctl(0)
                        targetTb.Select()
                        targetTb.SelectAll()
                        targetTb.BackColor = Color.Orange
                    End If
                End If

            End If

            ' Reached for Left and Right moves inside a row and for every non-arrow key, but not
            ' for Up, Down or row-end jumps; the flag is cleared after one CalDigitValue call so
            ' the calculation runs once each time it is set.
            If Prp_CalDigitValue = True Then
                CalDigitValue(sender)  'cal digit value
                Prp_CalDigitValue = False
            End If
        End If

    End Sub


    ''' <summary>
    ''' Toggles the label between the contact phone and the balance formatted to two decimals;
    ''' Prp_UpdateBalanceInfo records which is shown so UpdateBalanceInformation only overwrites the
    ''' label while the balance is on display.
    ''' </summary>
    Private Sub LbPhone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LbPhone.Click
        Dim LB As Label = sender
        If LB.Text = ModGlobal_120Cards.ContactPhone_120Cards Then
            LB.Text = Format(ModGlobal.Balance, "0.00")
            Prp_UpdateBalanceInfo = True
        Else
            LB.Text = ModGlobal_120Cards.ContactPhone_120Cards
            Prp_UpdateBalanceInfo = False
        End If
    End Sub

    Public Sub UpdateBalanceInformation()
        If Prp_UpdateBalanceInfo Then
            LbPhone.Text = Format(ModGlobal.Balance, "0.00")
        End If
    End Sub

    Private Sub GetWinAmount()
        Lbresulttm.Text = GameMessage
        LbWinRs.Text = "RS. " + ModGlobal_120Cards.WinAmount_120Cards.ToString
    End Sub

    Private Sub CollectAdvanceDrawTime()
        ' No list is built once the next draw time has passed; the combo box then keeps its
        ' previous items.
        If Prp_NextDrawTime < Now Then Exit Sub
        CbDrawTime.Items.Clear()
        Dim Collected As Boolean
        Dim dt As Date = Prp_NextDrawTime
        ' The list ends at 11:59 PM of today, built by formatting the date as text and parsing it
        ' back with CDate.
        Dim dtEnd As Date = CDate(Format(Now, "dd-MMM-yy") + " 11:59:00 PM")
        ' Times step by 6 minutes and the six "Next n" choices are inserted once, right after the
        ' first time. E.g. with the next draw at 11:42 PM the items are 11:42 PM, Next 5 to Next
        ' 30, 11:48 PM, 11:54 PM; 12:00 AM lies past the end and stops the loop.
        Do While dt <= dtEnd
            CbDrawTime.Items.Add(Format(dt, "hh:mm tt"))
            If Collected = False Then
                CbDrawTime.Items.AddRange(New String() {"Next  5", "Next 10", "Next 15", "Next 20", "Next 25", "Next 30"})
                Collected = True
            End If
            dt = dt.AddMinutes(6)
        Loop
        CbDrawTime.Text = Format(Prp_NextDrawTime, "hh:mm tt")
        CbDrawTime.Enabled = True
        Prp_CollectedAdvanceDrawTime = True
    End Sub

    Private Sub CbDrawTime_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbDrawTime.TextChanged
        ' Maps the selection to the number of consecutive draws: each "Next n" entry gives n, and
        ' any single time or typed text gives 1. The "Next  5" case has two spaces to match the
        ' item text added in CollectAdvanceDrawTime.
        Select Case CbDrawTime.Text
            Case "Next  5" : Prp_AdvanceDraw = 5
            Case "Next 10" : Prp_AdvanceDraw = 10
            Case "Next 15" : Prp_AdvanceDraw = 15
            Case "Next 20" : Prp_AdvanceDraw = 20
            Case "Next 25" : Prp_AdvanceDraw = 25
            Case "Next 30" : Prp_AdvanceDraw = 30
            Case Else : Prp_AdvanceDraw = 1
        End Select
        ' Re-runs the ticket label handler with no sender or arguments so its work is redone with
        ' the new draw count.
        Me.LbTicket_TextChanged(Nothing, Nothing)
    End Sub

    Private Sub ShowResultAmimation()
        ' Skipped when animation is turned off; otherwise the result entry at index
        ' ResultsCount_120Cards supplies number, card, time slot and bonus to the animation form
        ' before it is shown and repainted.
        If CkbNoAnimation.Checked = True Then Exit Sub
        FrmResultAnim_120Cards.DrawNumber = Prp_ResultLists(ModGlobal_120Cards.ResultsCount_120Cards).datanumber
        FrmResultAnim_120Cards.DrawCard = Prp_ResultLists(ModGlobal_120Cards.ResultsCount_120Cards).card
        FrmResultAnim_120Cards.DrawTime = Prp_ResultLists(ModGlobal_120Cards.ResultsCount_120Cards).timeslot
        FrmResultAnim_120Cards.DrawBonus = Prp_ResultLists(ModGlobal_120Cards.ResultsCount_120Cards).datax
        FrmResultAnim_120Cards.Show()
        FrmResultAnim_120Cards.Refresh()
    End Sub

    Private Sub BtnAnyDesk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAnyDesk.Click
        Try
            ' Clears TopMost first so the launched program's window is not held behind this form.
            TopMost = False
            ' Tries the 32-bit Program Files path before the 64-bit one and reports when neither
            ' file exists; any launch failure is shown in a message box instead of propagating.
            If My.Computer.FileSystem.FileExists("C:\Program Files (x86)\AnyDesk\AnyDesk.exe") Then
                Shell("C:\Program Files (x86)\AnyDesk\AnyDesk.exe", AppWinStyle.MinimizedFocus)
            ElseIf My.Computer.FileSystem.FileExists("C:\Program Files\AnyDesk\AnyDesk.exe") Then
                Shell("C:\Program Files\AnyDesk\AnyDesk.exe", AppWinStyle.MinimizedFocus)
            Else
                MsgBox("AnyDesk has not installed or file not found!", MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub BtnLP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLP.Click
        Dim TB As TextBox
        Dim ctl() As Control
        Dim rnd As New Random
        ' Val turns empty or non-numeric text into 0, and a zero count skips the loop, so the grid
        ' is only cleared and totals recalculated.
        Dim Qty As Integer = Val(TbLP.Text)
        Dim LPnumbers As New List(Of Integer)
        Dim num As Integer = rnd.Next(0, 30)
        ' Each cell has a unique id of panel index times 30 plus cell number, 0 to 119; e.g. panel
        ' 2 (PnlHearts), cell 7 is 67.
        Dim rndpanel As Integer = rnd.Next(0, 4)


        Dim pnllist() As Panel = {PnlSpades, PnlDiamonds, PnlHearts, PnlClubs}

        ' Counts above 120 are refused because only 120 distinct boxes exist.
        If Qty > 120 Then
            MsgBox("Please enter number between 1 to 120", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ClearDigitsValues()

        LPnumbers.Add(rndpanel * 30 + num)

        ' Each pass fills the cell chosen earlier with the ticket price from MRP_120Cards, then
        ' draws the next unused cell. With Qty 3 the first cell is picked before the loop, and
        ' passes one to three fill the first, second and third, each also picking one ahead.
        For i As Integer = 0 To Qty - 1
            ctl = pnllist(rndpanel).Controls.Find("Tb" + (pnllist(rndpanel).Tag) + Format(num, "00"), False)
            If ctl.Length > 0 Then
                TB = ctl(0)
                TB.Text = ModGlobal_120Cards.MRP_120Cards
            End If

            num = rnd.Next(0, 30)
            rndpanel = rnd.Next(0, 4)

            ' Redraws until the id is unused; the Count < 120 check ends this once all 120 ids are
            ' taken, which happens only on the last pass of a 120 pick, where the extra id is
            ' never filled.
            While LPnumbers.Count < 120 AndAlso LPnumbers.IndexOf(rndpanel * 30 + num) <> -1
                num = rnd.Next(0, 30)
                rndpanel = rnd.Next(0, 4)
            End While

            LPnumbers.Add(rndpanel * 30 + num)

        Next

        CalTotalTickets()

    End Sub


    ''' <summary>
    ''' Shortcut keys B, C, L, R, X and F12 press the matching buttons through PerformClick, so the
    ''' same click handlers run, e.g. L runs BtnLP_Click.
    ''' </summary>
    Private Sub FrmGame_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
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
    ''' Accepts digits and control characters such as Backspace and drops every other key press; the
    ''' two handlers below use the same rule.
    ''' </summary>
    Private Sub Tb0009_9099_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Char.IsControl(e.KeyChar) = False AndAlso Char.IsDigit(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub TbE_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Char.IsControl(e.KeyChar) = False AndAlso Char.IsDigit(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Limits typing in the lucky-pick count box to digits, so Val in BtnLP_Click normally sees a
    ''' whole number; pasted text does not raise KeyPress and is not filtered here.
    ''' </summary>
    Private Sub TbLP_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Char.IsControl(e.KeyChar) = False AndAlso Char.IsDigit(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

End Class
