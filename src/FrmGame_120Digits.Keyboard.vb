' Handles keyboard movement across a grid of red and black digit boxes, plus the ticket total, the
' phone/balance label, the draw-time list, the result animation and launching an external program.
' Single boxes carry a numeric Tag from 0 to 59 and sit in rows of six inside a panel whose Tag is
' "Red" or "Black". Each row also has a red and a black row box whose name joins the row's first
' and last index. Arrow keys step through one horizontal cycle (a red row, its red row box, its
' black row box, the black row, then the next red row) and wrap vertically from the last row to
' the first. Shared flags link the handlers: Prp_AdvanceDraw is set from the draw-time list and
' multiplies the ticket total, Prp_UpdateBalanceInfo is toggled by the phone label, and
' Prp_CalDigitValue requests one digit recalculation after a key.
#Region "Imports"

Imports System.Net.Sockets
Imports System.IO
Imports Newtonsoft.Json.Linq
Imports System.IO.Ports

#End Region

Partial Public Class FrmGame_120Digits
    Inherits System.Windows.Forms.Form

#Region "Properties"

#End Region

#Region "Sub/Function"

    ''' <summary>
    ''' Row-box navigation builds the target control's name from the sender's comma-split Tag: Tg(0)
    ''' is matched against "red" or "black", and Tg(1) and Tg(2) are two-digit numbers that name the
    ''' row. Each branch selects the target, highlights it orange and focuses it.
    ''' </summary>
    Private Sub Gold_Boxes_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TbBlack4247.KeyUp, TbBlack4853.KeyUp, TbBlack5459.KeyUp, TbBlack1823.KeyUp, TbBlack1217.KeyUp, TbBlack0611.KeyUp, TbBlack2429.KeyUp, TbBlack0005.KeyUp, TbBlack3035.KeyUp, TbBlack3641.KeyUp, TbRed3641.KeyUp, TbRed3035.KeyUp, TbRed4247.KeyUp, TbRed4853.KeyUp, TbRed5459.KeyUp, TbRed1823.KeyUp, TbRed1217.KeyUp, TbRed0611.KeyUp, TbRed2429.KeyUp, TbRed0005.KeyUp
        'Saving Previous Control Value

        SetHorizontalValue(sender)

        ' Left from a black row box goes to the red row box with the same numbers. Left from a red
        ' row box goes to the single red box numbered Tg(2); for example, numbers 06 and 11 lead
        ' to TbRed11, the last box of that red row.
        If e.KeyCode = Windows.Forms.Keys.Left Then
            Dim Tg() As String = sender.tag.split(",")
            If Tg(0) = "black"
                Dim Ctrlname As String = sender.name.replace("Black", "Red")
                Dim Obj_Ctrls() = Controls.Find(Ctrlname, True)
                Dim Obj_Ctrl As TextBox
                Obj_Ctrl = Obj_Ctrls(0)
                Obj_Ctrl.Select() : Obj_Ctrl.SelectAll() : Obj_Ctrl.BackColor = Color.Orange : Obj_Ctrl.Focus()
            End If
            If Tg(0) = "red"
                Dim Ctrlname As String = "Tb" & StrConv(Tg(0), VbStrConv.ProperCase) & CInt(Tg(2).ToString).ToString("D2")
                Dim Obj_Ctrls() = Controls.Find(Ctrlname, True)
                Dim Obj_Ctrl As TextBox
                Obj_Ctrl = Obj_Ctrls(0)
                Obj_Ctrl.Select() : Obj_Ctrl.SelectAll() : Obj_Ctrl.BackColor = Color.Orange : Obj_Ctrl.Focus()
            End If
        End If

        ' Right mirrors Left: a red row box goes to the black row box with the same numbers, and a
        ' black row box goes to the single black box numbered Tg(1), e.g. 06 gives TbBlack06.
        If e.KeyCode = Windows.Forms.Keys.Right Then
            Dim Tg() As String = sender.tag.split(",")
            If Tg(0) = "red"
                Dim Ctrlname As String = sender.name.replace("Red", "Black")
                Dim Obj_Ctrls() = Controls.Find(Ctrlname, True)
                Dim Obj_Ctrl As TextBox
                Obj_Ctrl = Obj_Ctrls(0)
                Obj_Ctrl.Select() : Obj_Ctrl.SelectAll() : Obj_Ctrl.BackColor = Color.Orange : Obj_Ctrl.Focus()
            End If
            If Tg(0) = "black"
                Dim Ctrlname As String = "Tb" & StrConv(Tg(0), VbStrConv.ProperCase) & CInt(Tg(1).ToString).ToString("D2")
                Dim Obj_Ctrls() = Controls.Find(Ctrlname, True)
                Dim Obj_Ctrl As TextBox
                Obj_Ctrl = Obj_Ctrls(0)
                Obj_Ctrl.Select() : Obj_Ctrl.SelectAll() : Obj_Ctrl.BackColor = Color.Orange : Obj_Ctrl.Focus()
            End If
        End If

        If e.KeyCode = Windows.Forms.Keys.Down Then
            Dim Tg() As String = sender.tag.split(",")
            Dim Obj_Ctrls() As Control
            Dim Ctrlname As String = Nothing
            ' A row ending at 59 wraps to the first row by subtracting 54 from both numbers (54,59
            ' gives 0005). Any other row moves down by adding 6 to both (06,11 gives 1217). With
            ' late binding, string + number here adds numerically.
            If Val(Tg(2)) = 59
                If Tg(0) = "red" Then
                    Ctrlname = "TbRed" & Format(Val(Tg(1)) - 54, "00") & Format(Val(Tg(2)) - 54, "00")
                End If
                If Tg(0) = "black" Then
                    Ctrlname = "TbBlack" & Format(Val(Tg(1)) - 54, "00") & Format(Val(Tg(2)) - 54, "00")
                End If
            Else
                Ctrlname = "Tb" & StrConv(Tg(0), VbStrConv.ProperCase) & CInt((Tg(1) + 6).ToString).ToString("D2") & CInt((Tg(2) + 6).ToString).ToString("D2")
            End If
            ' Ctrlname stays Nothing only on the wrap path when Tg(0) is neither "red" nor
            ' "black"; the handler then leaves focus where it is.
            If Ctrlname = Nothing Then
                Exit Sub
            End If
            Obj_Ctrls = Controls.Find(Ctrlname, True)
            ' A name with no matching control also leaves focus unchanged instead of indexing an
            ' empty array.
            If Obj_Ctrls.Length = 0 Then
                Exit Sub
            End If
            Dim Obj_Ctrl As TextBox
            Obj_Ctrl = Obj_Ctrls(0)
            Obj_Ctrl.Select() : Obj_Ctrl.SelectAll() : Obj_Ctrl.BackColor = Color.Orange : Obj_Ctrl.Focus()
        End If

        If e.KeyCode = Windows.Forms.Keys.Up Then
            Dim Tg() As String = sender.tag.split(",")
            Dim Obj_Ctrls() As Control
            Dim Ctrlname As String = Nothing
            ' Up mirrors Down: a row ending at 05 wraps to the last row by adding 54 (0005 gives
            ' 5459); otherwise both numbers drop by 6.
            If Val(Tg(2)) = 5
                If Tg(0) = "red" Then
                    Ctrlname = "TbRed" & Format(Val(Tg(1)) + 54, "00") & Format(Val(Tg(2)) + 54, "00")
                End If

                If Tg(0) = "black" Then
                    Ctrlname = "TbBlack" & Format(Val(Tg(1)) + 54, "00") & Format(Val(Tg(2)) + 54, "00")
                End If
            Else
                Ctrlname = "Tb" & StrConv(Tg(0), VbStrConv.ProperCase) & CInt((Tg(1) - 6).ToString).ToString("D2") & CInt((Tg(2) - 6).ToString).ToString("D2")
            End If

            If Ctrlname = Nothing Then
                Exit Sub
            End If

            Obj_Ctrls = Controls.Find(Ctrlname, True)
            If Obj_Ctrls.Length = 0 Then
                Exit Sub
            End If
            Dim Obj_Ctrl As TextBox
            Obj_Ctrl = Obj_Ctrls(0)
            Obj_Ctrl.Select() : Obj_Ctrl.SelectAll() : Obj_Ctrl.BackColor = Color.Orange : Obj_Ctrl.Focus()
        End If
    End Sub

    Private Sub LbTicket_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LbTicket.TextChanged
        ' Total is unit value × tickets × draws, e.g. 2 × 10 × 5 = 100. Val turns non-numeric text
        ' into 0, so the total becomes 0 rather than failing.
        TbTsnResult.Text = (Val(Lb200.Text) * Val(LbTicket.Text) * Prp_AdvanceDraw).ToString
    End Sub

    ''' <summary>
    ''' Single-box navigation uses the numeric Tag (0–59) and the parent panel's Tag or name for the
    ''' colour. Up and Down keep the column; Left and Right follow the same horizontal cycle as the
    ''' row-box handler, in opposite directions.
    ''' </summary>
    Private Sub Tb_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TbRed04.KeyUp, TbRed03.KeyUp, TbRed02.KeyUp, TbRed05.KeyUp, TbRed00.KeyUp, TbRed01.KeyUp, TbRed25.KeyUp, TbRed24.KeyUp, TbRed29.KeyUp, TbRed26.KeyUp, TbRed27.KeyUp, TbRed28.KeyUp, TbRed19.KeyUp, TbRed18.KeyUp, TbRed23.KeyUp, TbRed20.KeyUp, TbRed21.KeyUp, TbRed22.KeyUp, TbRed13.KeyUp, TbRed12.KeyUp, TbRed17.KeyUp, TbRed14.KeyUp, TbRed15.KeyUp, TbRed16.KeyUp, TbRed07.KeyUp, TbRed06.KeyUp, TbRed11.KeyUp, TbRed08.KeyUp, TbRed09.KeyUp, TbRed10.KeyUp, TbBlack25.KeyUp, TbBlack24.KeyUp, TbBlack29.KeyUp, TbBlack26.KeyUp, TbBlack27.KeyUp, TbBlack28.KeyUp, TbBlack19.KeyUp, TbBlack18.KeyUp, TbBlack23.KeyUp, TbBlack20.KeyUp, TbBlack21.KeyUp, TbBlack22.KeyUp, TbBlack13.KeyUp, TbBlack12.KeyUp, TbBlack17.KeyUp, TbBlack14.KeyUp, TbBlack15.KeyUp, TbBlack16.KeyUp, TbBlack07.KeyUp, TbBlack06.KeyUp, TbBlack11.KeyUp, TbBlack08.KeyUp, TbBlack09.KeyUp, TbBlack10.KeyUp, TbBlack01.KeyUp, TbBlack00.KeyUp, TbBlack05.KeyUp, TbBlack02.KeyUp, TbBlack03.KeyUp, TbBlack04.KeyUp, TbRed55.KeyUp, TbRed54.KeyUp, TbRed59.KeyUp, TbRed56.KeyUp, TbRed57.KeyUp, TbRed58.KeyUp, TbRed49.KeyUp, TbRed48.KeyUp, TbRed53.KeyUp, TbRed50.KeyUp, TbRed51.KeyUp, TbRed52.KeyUp, TbRed43.KeyUp, TbRed42.KeyUp, TbRed47.KeyUp, TbRed44.KeyUp, TbRed45.KeyUp, TbRed46.KeyUp, TbRed37.KeyUp, TbRed36.KeyUp, TbRed41.KeyUp, TbRed38.KeyUp, TbRed39.KeyUp, TbRed40.KeyUp, TbRed31.KeyUp, TbRed30.KeyUp, TbRed35.KeyUp, TbRed32.KeyUp, TbRed33.KeyUp, TbRed34.KeyUp, TbBlack55.KeyUp, TbBlack54.KeyUp, TbBlack59.KeyUp, TbBlack56.KeyUp, TbBlack57.KeyUp, TbBlack58.KeyUp, TbBlack49.KeyUp, TbBlack48.KeyUp, TbBlack53.KeyUp, TbBlack50.KeyUp, TbBlack51.KeyUp, TbBlack52.KeyUp, TbBlack43.KeyUp, TbBlack42.KeyUp, TbBlack47.KeyUp, TbBlack44.KeyUp, TbBlack45.KeyUp, TbBlack46.KeyUp, TbBlack37.KeyUp, TbBlack36.KeyUp, TbBlack41.KeyUp, TbBlack38.KeyUp, TbBlack39.KeyUp, TbBlack40.KeyUp, TbBlack31.KeyUp, TbBlack30.KeyUp, TbBlack35.KeyUp, TbBlack32.KeyUp, TbBlack33.KeyUp, TbBlack34.KeyUp
        If e.KeyCode = Windows.Forms.Keys.Down Then
            Dim Tb As TextBox = DirectCast(sender, TextBox)
            Dim newIndex As Integer = Tb.Tag + 6
            Dim Obj_Ctrls() As Control = Nothing
            Dim arr1() As Integer = {54, 55, 56, 57, 58, 59}
            ' Bottom row 54–59 wraps to the top row of the same colour, e.g. 57 gives ...03. The
            ' colour comes from the panel name with "Pnl" removed.
            If Array.IndexOf(arr1, CInt(Tb.Tag)) <> -1 Then
                Obj_Ctrls = Controls.Find("Tb" + sender.parent.name.replace("Pnl", "") + Format(Tb.Tag - 54, "00"), True)
            Else
                ' This searches only the panel's direct children, so the target must be in the
                ' same panel, e.g. 12 gives ...18.
                Obj_Ctrls = sender.parent.Controls.Find("Tb" + sender.parent.Tag + Format(newIndex, "00"), False)
            End If

            If Not Obj_Ctrls Is Nothing Then
                If Obj_Ctrls.Length > 0 Then
                    Dim Obj_Ctrl As TextBox
                    Obj_Ctrl = Obj_Ctrls(0)
                    Obj_Ctrl.Select() : Obj_Ctrl.SelectAll() : Obj_Ctrl.BackColor = Color.Orange
                End If
            End If
            ' Returning here skips the pending CalDigitValue step at the end of the handler.
            Exit Sub
        End If

        If e.KeyCode = Windows.Forms.Keys.Up Then
            Dim Tb As TextBox = DirectCast(sender, TextBox)
            Dim newIndex As Integer = Tb.Tag - 6
            Dim Obj_Ctrls() As Control = Nothing
            Dim arr1 As Integer() = {0, 1, 2, 3, 4, 5}
            ' Top row 0–5 wraps to the bottom row, e.g. 2 gives ...56.
            If Array.IndexOf(arr1, CInt(Tb.Tag)) <> -1 Then
                Obj_Ctrls = Controls.Find("Tb" + sender.parent.name.replace("Pnl", "") + Format(Tb.Tag + 54, "00"), True)
            Else
                Obj_Ctrls = Controls.Find("Tb" + sender.parent.Tag + Format(newIndex, "00"), True)
            End If
            If Not Obj_Ctrls Is Nothing Then
                If Obj_Ctrls.Length > 0 Then
                    Dim Obj_Ctrl As TextBox
                    Obj_Ctrl = Obj_Ctrls(0)
                    Obj_Ctrl.Select() : Obj_Ctrl.SelectAll() : Obj_Ctrl.BackColor = Color.Orange
                End If
            End If
            Exit Sub
        End If

        If e.KeyCode = Windows.Forms.Keys.Left Then
            Dim Tb As TextBox = DirectCast(sender, TextBox)
            Dim Obj_Ctrls() As Control = Nothing

            Dim newIndex As String = Format(CInt(Tb.Tag) + 5, "00")
            Obj_Ctrls = Controls.Find("Tb" + sender.parent.Tag + newIndex, True)

            ' First-column boxes leave the row. Red jumps to the previous black box (TbRed12 to
            ' TbBlack11; TbRed00 wraps to TbBlack59). Black goes to its own black row box
            ' (TbBlack12 to TbBlack1217), whose Left then reaches the red row box and the red
            ' row's last box.
            If Tb.Tag Mod 6 = 0 Then
                newIndex = Format(CInt(Tb.Tag), "00") + Format(CInt(Tb.Tag) + 5, "00")
                If sender.parent.Tag = "Red" Then
                    If Tb.Tag = 0 Then
                        Obj_Ctrls = Controls.Find("TbBlack59", True)
                    Else
                        Obj_Ctrls = Controls.Find("TbBlack" + Format(CInt(Tb.Tag - 1), "00"), True)
                    End If
                Else
                    Obj_Ctrls = Controls.Find("Tb" + sender.parent.Tag + newIndex, True)
                End If
                If Not Obj_Ctrls Is Nothing Then
                    If Obj_Ctrls.Length > 0 Then
                        Dim Obj_Ctrl As TextBox
                        Obj_Ctrl = Obj_Ctrls(0)
                        Obj_Ctrl.Select() : Obj_Ctrl.SelectAll() : Obj_Ctrl.BackColor = Color.Orange : Obj_Ctrl.Focus()
                        Exit Sub
                    End If
                End If
            End If
            ' Inside a row, or if the jump target was not found, Left steps one box back within
            ' the same panel. There is no return afterwards, so the CalDigitValue check below
            ' still runs.
            Dim preIndex As Integer = Tb.Tag - 1
            Obj_Ctrls = sender.parent.Controls.Find("Tb" + sender.parent.Tag + Format(preIndex, "00"), False)
            If Not Obj_Ctrls Is Nothing Then
                If Obj_Ctrls.Length > 0 Then
                    Dim Obj_Ctrl As TextBox
                    Obj_Ctrl = Obj_Ctrls(0)
                    Obj_Ctrl.Select() : Obj_Ctrl.SelectAll() : Obj_Ctrl.BackColor = Color.Orange
                End If
            End If

        End If

        If e.KeyCode = Windows.Forms.Keys.Right Then
            Dim Tb As TextBox = DirectCast(sender, TextBox)
            Dim tagNumber As Integer = Tb.Tag
            Dim Obj_Ctrls() As Control = Nothing

            Dim newIndex As String = Format(CInt(Tb.Tag) + 1, "00")
            ' For every column except the last, this recursive lookup of Tag+1 is the target used
            ' below.
            Obj_Ctrls = Controls.Find("Tb" + sender.parent.Tag + newIndex, True)
            ' Last-column boxes leave the row. Black goes to the next red box (TbBlack11 to
            ' TbRed12; TbBlack59 wraps to TbRed00). Red goes to its red row box (TbRed17 to
            ' TbRed1217), from which the row-box handler continues to TbBlack1217 and TbBlack12.
            If Tb.Tag Mod 6 = 5 Then
                newIndex = Format(CInt(Tb.Tag) - 5, "00") + Format(CInt(Tb.Tag), "00")
                If sender.parent.Tag = "Black" Then
                    If Tb.Tag = 59 Then
                        Obj_Ctrls = Controls.Find("TbRed00", True)
                    Else
                        Obj_Ctrls = Controls.Find("TbRed" + Format(CInt(Tb.Tag + 1), "00"), True)
                    End If
                Else
                    Obj_Ctrls = Controls.Find("Tb" + sender.parent.Tag + newIndex, True)
                End If
            End If
            If Not Obj_Ctrls Is Nothing Then
                If Obj_Ctrls.Length > 0 Then
                    Dim Obj_Ctrl As TextBox
                    Obj_Ctrl = Obj_Ctrls(0)
                    Obj_Ctrl.Select() : Obj_Ctrl.SelectAll() : Obj_Ctrl.BackColor = Color.Orange
                    Exit Sub
                End If
            End If

            ' This fallback runs only when no control was found above.
            tagNumber = Tb.Tag + 1
            Obj_Ctrls = sender.parent.Controls.Find("Tb" + sender.parent.Tag + Format(tagNumber, "00"), False)
            If Not Obj_Ctrls Is Nothing Then
                If Obj_Ctrls.Length > 0 Then
                    Dim Obj_Ctrl As TextBox
                    Obj_Ctrl = Obj_Ctrls(0)
                    Obj_Ctrl.Select() : Obj_Ctrl.SelectAll() : Obj_Ctrl.BackColor = Color.Orange
                End If
            End If
        End If

        ' The flag is consumed once, so one request yields one recalculation. Up, Down, a Left
        ' jump between rows and a successful Right move all return earlier and never reach this.
        If Prp_CalDigitValue Then
            CalDigitValue(sender)
            Prp_CalDigitValue = False
        End If
    End Sub

    Private Sub LbPhone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LbPhone.Click
        Dim Lbl As Label = DirectCast(sender, Label)

        ' Clicking switches between the contact phone and the balance formatted as 0.00, and
        ' records which one is on display.
        If Lbl.Text = ContactPhone_120Digit Then
            Lbl.Text = Format(Balance, "0.00")
            Prp_UpdateBalanceInfo = True
        Else
            Lbl.Text = ContactPhone_120Digit
            Prp_UpdateBalanceInfo = False
        End If
    End Sub

    Public Sub UpdateBalanceInformation()
        ' Refreshes the label only while it shows the balance, so an external balance update does
        ' not overwrite the phone number.
        If Prp_UpdateBalanceInfo = True Then
            LbPhone.Text = Format(Balance, "0.00")
        End If
    End Sub

    Private Sub GetWinAmount()
        Lbresulttm.Text = GameMessage
        ' The amount is shown after a "RS. " prefix.
        LbWinRs.Text = "RS. " + WinAmount_120Digit.ToString
    End Sub

    Private Sub CollectAdvanceDrawTime()
        ' If the next draw time has already passed, the list and Prp_CollectedAdvanceDrawTime are
        ' left untouched.
        If Prp_NextDrawTime < Now Then Exit Sub
        CbDrawTime.Items.Clear()
        Dim toggleAdded As Boolean
        Dim currentTime As Date = Prp_NextDrawTime
        ' The list ends at 11:59 PM on the current date. For example, starting at 11:48 PM adds
        ' 11:48 PM and 11:54 PM, then stops because 12:00 AM is past the end.
        Dim endTime As Date = CDate(Format(Now, "dd-MMM-yy") + " 11:59:00 PM")
        Do Until currentTime > endTime
            CbDrawTime.Items.Add(Format(currentTime, "hh:mm tt"))
            ' The "Next" entries are inserted once, directly after the first time, so they sit
            ' between the next draw and the later times.
            If toggleAdded = False Then
                CbDrawTime.Items.AddRange({"Next  5", "Next 10", "Next 15", "Next 20", "Next 25", "Next 30"})
                toggleAdded = True
            End If
            currentTime = currentTime.AddMinutes(6)
        Loop
        ' Setting the text raises CbDrawTime_TextChanged, which resets Prp_AdvanceDraw to 1 for a
        ' time entry and recalculates the total.
        CbDrawTime.Text = Format(Prp_NextDrawTime, "hh:mm tt")
        CbDrawTime.Enabled = True
        Prp_CollectedAdvanceDrawTime = True
    End Sub

    ''' <summary>
    ''' "Next  5" ... "Next 30" book that many draws, any other entry one; the total follows.
    ''' </summary>
    Private Sub CbDrawTime_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbDrawTime.TextChanged
        ' Substring(5) of "Next  5" is " 5"; Val skips the space and yields 5. Text such as "11:48
        ' PM" takes the 1 branch.
        Prp_AdvanceDraw = If(CbDrawTime.Text.StartsWith("Next "), CInt(Val(CbDrawTime.Text.Substring(5))), 1)
        ' The total handler ignores its arguments, so passing Nothing only triggers the
        ' recalculation.
        LbTicket_TextChanged(Nothing, Nothing)
    End Sub

    Private Sub ShowResultAmimation()
        If CkbNoAnimation.Checked = True Then Exit Sub
        ' The result at index ResultsCount_120Digit is copied into the animation form's default
        ' instance before it is shown; the colour is resolved by name.
        FrmResultAnim_120Digits.DrawNumber = Prp_ResultLists(ResultsCount_120Digit).datanumber
        FrmResultAnim_120Digits.DrawColor = Color.FromName(Prp_ResultLists(ResultsCount_120Digit).color)
        FrmResultAnim_120Digits.DrawTime = Prp_ResultLists(ResultsCount_120Digit).timeslot
        FrmResultAnim_120Digits.DrawBonus = Prp_ResultLists(ResultsCount_120Digit).datax
        FrmResultAnim_120Digits.Show()
        ' Refresh right after Show makes the form paint at once instead of waiting for the message
        ' loop.
        FrmResultAnim_120Digits.Refresh()
    End Sub

#End Region

    Private Sub BtnAnyDesk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAnyDesk.Click
        Try
            ' TopMost is cleared first so the launched program's window can come in front of this
            ' form.
            TopMost = False
            ' The 32-bit install path is tried first, then the 64-bit one; the first one found is
            ' started minimized and the handler returns.
            If My.Computer.FileSystem.FileExists("C:\Program Files (x86)\AnyDesk\AnyDesk.exe") = True Then
                Dim ProcOrg As Integer = Shell("C:\Program Files (x86)\AnyDesk\AnyDesk.exe", AppWinStyle.MinimizedFocus)
                Exit Sub
            End If
            If My.Computer.FileSystem.FileExists("C:\Program Files\AnyDesk\AnyDesk.exe") = True Then
                Dim ProcOrg As Integer = Shell("C:\Program Files\AnyDesk\AnyDesk.exe", AppWinStyle.MinimizedFocus)
                Exit Sub
            End If
            ' The message appears only when neither path exists; any exception from the file
            ' checks or Shell is shown instead.
            MsgBox("AnyDesk has not installed or file not found!", MsgBoxStyle.Critical)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
End Class
