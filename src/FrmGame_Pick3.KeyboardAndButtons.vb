' Drives the Pick 3 form's keyboard navigation, input filtering, lucky picks, draw-time choice and
' switching to the other game screens. The twelve digit boxes Tb00–Tb11 form a grid of four rows
' of three by Tag, and each row has a quantity box whose name joins its three indices, such as
' TbQty345. The arrow handlers work out a neighbour's name from Tag, locate it with Controls.Find
' and highlight it orange, and Tb_LostFocus turns it white again. CollectAdvanceDrawTime fills
' CbDrawTime with texts that CbDrawTime_TextChanged maps to Prp_AdvanceDraw, and
' LbTicket_TextChanged multiplies that into the total. Each game button shows the target form and
' then disables and hides this one.
Imports System.Drawing.Imaging
Imports System.IO

Partial Public Class FrmGame_Pick3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves focus among the TbE boxes by Tag after SetVerticalValue has run on the sender. Up and
    ''' Down change the number in the name by one, so Tag 3 goes to TbE4 or TbE2. Left and Right
    ''' index ten-entry tables by Tag, so Tag must be 0 to 9 for those keys. When no box has the
    ''' built name, the key leaves focus where it is.
    ''' </summary>
    Private Sub TbE_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        SetVerticalValue(sender)

        If e.KeyCode = Keys.Down Then
            Dim SenderBox As TextBox = sender
            Dim tmpIndex As Integer = SenderBox.Tag + 1
            Dim tmpControls = Me.Controls.Find("TbE" & tmpIndex.ToString, False)
            If Not tmpControls Is Nothing Then
                If tmpControls.Length > 0 Then
                    Dim ControlToReturn As TextBox = tmpControls(0)
                    ControlToReturn.Select()
                End If
            End If
        End If


        If e.KeyCode = Keys.Up Then
            Dim SenderBox As TextBox = sender
            Dim tmpIndex As Integer = SenderBox.Tag - 1
            Dim tmpControls = Me.Controls.Find("TbE" & tmpIndex.ToString, False)
            If Not tmpControls Is Nothing Then
                If tmpControls.Length > 0 Then
                    Dim ControlToReturn As TextBox = tmpControls(0)
                    ControlToReturn.Select()
                End If
            End If
        End If


        ' Left takes the table entry and formats it to two digits: Tag 1 gives 19 and selects
        ' Tb19, and Tag 0 gives Tb09.
        Dim RightLeftTbE_Tags() As Integer = {9, 19, 29, 39, 49, 59, 69, 79, 89, 99}

        If e.KeyCode = Keys.Left Then
            Dim SenderBox As TextBox = sender
            Dim tmpIndex As Integer = RightLeftTbE_Tags(SenderBox.Tag)
            Dim tmpControls = Me.Controls.Find("Tb" & Format(tmpIndex, "00"), False)
            If Not tmpControls Is Nothing Then
                If tmpControls.Length > 0 Then
                    Dim ControlToReturn As TextBox = tmpControls(0)
                    ControlToReturn.Select()
                End If
            End If
        End If


        ' Right uses four-digit names: Tag 0 gives Tb0009 and Tag 2 gives Tb2029.
        Dim TbE_BetValue() As Integer = {9, 1019, 2029, 3039, 4049, 5059, 6069, 7079, 8089, 9099}
        If e.KeyCode = Keys.Right Then
            Dim SenderBox As TextBox = sender
            Dim tmpIndex As Integer = TbE_BetValue(SenderBox.Tag)
            Dim tmpControls = Me.Controls.Find("Tb" & Format(tmpIndex, "0000"), False)
            If Not tmpControls Is Nothing Then
                If tmpControls.Length > 0 Then
                    Dim ControlToReturn As TextBox = tmpControls(0)
                    ControlToReturn.Select()
                End If
            End If
        End If

    End Sub

    Private Sub BtnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnClear.Click
        ClearDigitsValues()
    End Sub

    Private Sub Tb_TextChanged(ByVal sender As Object, e As EventArgs) Handles _
                                      Tb00.TextChanged, Tb01.TextChanged, Tb02.TextChanged, Tb03.TextChanged,
                                      Tb04.TextChanged, Tb05.TextChanged, Tb06.TextChanged, Tb07.TextChanged,
                                      Tb08.TextChanged, Tb09.TextChanged, Tb10.TextChanged, Tb11.TextChanged,
                                      TbQtyAll.TextChanged, TbQty012.TextChanged, TbQty345.TextChanged,
                                      TbQty678.TextChanged, TbQty91011.TextChanged
        Dim SenderBox As TextBox = sender

    End Sub

    Private Sub Tb_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
       Handles Tb00.KeyPress, Tb01.KeyPress, Tb02.KeyPress, Tb03.KeyPress, Tb04.KeyPress, Tb05.KeyPress,
           Tb06.KeyPress, Tb07.KeyPress, Tb08.KeyPress, Tb09.KeyPress, Tb10.KeyPress, Tb11.KeyPress,
           TbQty012.KeyPress, TbQty345.KeyPress, TbQty678.KeyPress, TbQty91011.KeyPress
        ' The flag is set on every keypress in these boxes, including characters the filter below
        ' rejects.
        Prp_CalDigitValue = True

        '--------------------------------------------------------------------

        Dim SenderBox As TextBox = sender
        ' Backspace selects the whole text first, so the default backspace that follows deletes
        ' the entire entry, not one character.
        If e.KeyChar = Convert.ToChar(Keys.Back) Then
            SenderBox.SelectAll()
        End If

        ' Only digits and control characters reach the box; anything else is swallowed by setting
        ' Handled.
        If Not Character.IsControl(e.KeyChar) AndAlso
            Not Character.IsDigit(e.KeyChar) Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Quantity boxes carry a comma-separated Tag. Right goes to the Tb box numbered by field 0,
    ''' and Left to the one numbered by field 1. Down and Up build the next row's name from field 0,
    ''' and field 2 is compared with 4 and 1 to wrap at the bottom and top.
    ''' </summary>
    Private Sub LP_Boxes_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles TbQtyAll.KeyUp, TbQty012.KeyUp, TbQty345.KeyUp, TbQty678.KeyUp, TbQty91011.KeyUp
        If e.KeyCode = Keys.Left Then
            ' Left and Right index the Find result without a length check, so the Tag must name an
            ' existing Tb box.
            Dim arrTag() As String = sender.tag.split(",")
            Dim ControlToSetNameToFind As Control()
            ControlToSetNameToFind = Me.Controls.Find("Tb" & Format(CInt(arrTag(1)), "00"), True)
            Dim tbToReturn As TextBox = ControlToSetNameToFind(0)
            tbToReturn.Select()
            tbToReturn.SelectAll()
            tbToReturn.BackColor = Color.Orange
            tbToReturn.Focus()
        End If

        If e.KeyCode = Keys.Right Then
            Dim arrTag() As String = sender.tag.split(",")
            Dim ControlToSetNameToFind As Control()
            ControlToSetNameToFind = Me.Controls.Find("Tb" & Format(CInt(arrTag(0)), "00"), True)
            Dim tbToReturn As TextBox = ControlToSetNameToFind(0)
            tbToReturn.Select()
            tbToReturn.SelectAll()
            tbToReturn.BackColor = Color.Orange
            tbToReturn.Focus()
        End If

        If e.KeyCode = Keys.Down Then
            Dim tbToReturn As TextBox
            Dim ControlToSetNameToFind As Control()
            Dim ControlToFind As String = Nothing
            Dim arrTag() As String = sender.tag.split(",")
            ' When field 2 is 4, Down wraps to the first row's quantity box. Otherwise the next
            ' row's name is built: field 0 of 3 joins 6, 7 and 8 into TbQty678.
            If arrTag(2) = 4 Then
                ControlToSetNameToFind = Me.Controls.Find("TbQty012", True)
            Else
                Dim uTag As String = ""
                For i As Integer = CInt(arrTag(0)) + 3 To CInt(arrTag(0)) + 5
                    uTag = uTag & i.ToString
                Next

                ControlToSetNameToFind = Me.Controls.Find("TbQty" & uTag, True)

            End If
            ' A missing target ends the handler here, so CalTotalTickets below is skipped for that
            ' key.
            If ControlToSetNameToFind.Length = 0 Then Exit Sub
            tbToReturn = ControlToSetNameToFind(0)
            tbToReturn.Select()
            tbToReturn.SelectAll()
            tbToReturn.BackColor = Color.Orange
            tbToReturn.Focus()
        End If

        If e.KeyCode = Keys.Up Then

            Dim tbToReturn As TextBox
            Dim ControlToSetNameToFind As Control()
            Dim ControlToFind As String = Nothing
            Dim arrTag() As String = sender.tag.split(",")

            ' When field 2 is 1, Up wraps to TbQty91011. Otherwise the previous row's name is
            ' built: field 0 of 6 joins 3, 4 and 5 into TbQty345.
            If arrTag(2) = 1 Then
                ControlToSetNameToFind = Me.Controls.Find("TbQty91011", True)
            Else
                Dim uTag As String = ""
                For i As Integer = CInt(arrTag(0)) - 3 To CInt(arrTag(0)) - 1
                    uTag = uTag & i.ToString
                Next
                ControlToSetNameToFind = Me.Controls.Find("TbQty" & uTag, True)
            End If
            If ControlToSetNameToFind.Length = 0 Then Exit Sub
            tbToReturn = ControlToSetNameToFind(0)
            tbToReturn.Select()
            tbToReturn.SelectAll()
            tbToReturn.BackColor = Color.Orange
            tbToReturn.Focus()

        End If

        ' Totals are recomputed on every key release in a quantity box that reaches this line.
        CalTotalTickets(False)

    End Sub

    Private Sub LbTicket_TextChanged(sender As Object, e As EventArgs) Handles LbTicket.TextChanged
        ' Multiplies the value in Lb200 by the ticket count and the number of draws. For example,
        ' 10 × 3 with "Next  5" selected gives 150. Val turns blank or non-numeric text into 0.
        TbTsnResult.Text = (Val(Lb200.Text) * Val(LbTicket.Text) * Prp_AdvanceDraw).ToString()

    End Sub

    ''' <summary>
    ''' Every key release in a digit box first refreshes totals and then may move focus,
    ''' highlighting the new box orange.
    ''' </summary>
    Private Sub Tb_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles Tb00.KeyUp, Tb01.KeyUp, Tb02.KeyUp, Tb03.KeyUp, Tb04.KeyUp, Tb05.KeyUp,
           Tb06.KeyUp, Tb07.KeyUp, Tb08.KeyUp, Tb09.KeyUp, Tb10.KeyUp, Tb11.KeyUp

        Dim SenderBox As TextBox = sender
        CalTotalTickets(False)

        If e.KeyCode = Keys.Down Then
            ' Use tag property increase 3
            Dim TagIncreser As Integer = SenderBox.Tag + 3
            Dim CText As Control() = Nothing
            Dim ArrLast3Item As Integer() = {9, 10, 11}
            ' The bottom row (Tags 9–11) wraps to the top, so Tag 10 goes to Tb01. Other tags step
            ' down three, searched only among the sender's siblings.
            If Array.IndexOf(ArrLast3Item, CInt(SenderBox.Tag)) <> -1 Then
                CText = Me.Controls.Find("Tb" & Format(SenderBox.Tag - 9, "00"), True)
            Else
                CText = sender.parent.Controls.Find("Tb" & Format(TagIncreser, "00"), False)
            End If

            If Not CText Is Nothing Then
                If CText.Length > 0 Then
                    Dim tbToReturn As TextBox = CText(0)
                    tbToReturn.Select()
                    tbToReturn.SelectAll()
                    tbToReturn.BackColor = Color.Orange
                End If
            End If
        End If
        If e.KeyCode = Keys.Up Then
            Dim TagDecreser As Integer = SenderBox.Tag - 3
            Dim CText As Control() = Nothing
            Dim ArrStartButtonItem As Integer() = {0, 1, 2}
            ' The top row wraps to the bottom, so Tag 1 goes to Tb10; other tags step up three.
            If Array.IndexOf(ArrStartButtonItem, CInt(SenderBox.Tag)) <> -1 Then
                CText = Me.Controls.Find("Tb" & Format(SenderBox.Tag + 9, "00"), True)
            Else
                CText = Me.Controls.Find("Tb" & Format(TagDecreser, "00"), True)
            End If
            If Not CText Is Nothing Then
                If CText.Length > 0 Then
                    Dim tbToReturn As TextBox = CText(0)
                    tbToReturn.Select()
                    tbToReturn.SelectAll()
                    tbToReturn.BackColor = Color.Orange
                End If
            End If
        End If
        If e.KeyCode = Keys.Left Then
            Dim CText As Control() = Nothing
            Dim TagFind As String = Format(CInt(SenderBox.Tag) + 5, "00")
            CText = Me.Controls.Find("Tb" & TagFind, True)
            '---------------------
            If (SenderBox.Tag Mod 3) = 0 Then
                TagFind = ""
                For i As Integer = CInt(SenderBox.Tag) To CInt(SenderBox.Tag) + 2
                    TagFind = TagFind & i.ToString
                Next
                CText = Me.Controls.Find("TbQty" & TagFind, True)

                If CText IsNot Nothing Then
                    If CText.Length > 0 Then
                        Dim tbToReturn As TextBox = CText(0)
                        tbToReturn.Select()
                        tbToReturn.SelectAll()
                        tbToReturn.BackColor = Color.Orange
                        tbToReturn.Focus()

                        Exit Sub
                    End If
                End If

            End If

            '---------------------
            Dim SenderBoxPreviousTag As Integer = SenderBox.Tag - 1

            ' The plain step left searches only the sender's siblings, for example Tag 4 goes to
            ' Tb03.
            CText = sender.parent.Controls.Find("Tb" & Format(SenderBoxPreviousTag, "00"), False)

            If Not CText Is Nothing Then
                If CText.Length > 0 Then
                    Dim tbToReturn As TextBox = CText(0)
                    tbToReturn.Select()
                    tbToReturn.SelectAll()
                    tbToReturn.BackColor = Color.Orange
                End If
            End If
        End If


        If e.KeyCode = Keys.Right Then
            Tb_KeyUp_Right(sender, e)
        End If
        ' Any other key with text present, such as a typed digit, advances like Right. Entering
        ' three digits therefore walks through a row into its quantity box. Right with text
        ' present calls the helper twice, and both calls land on the same target because both work
        ' from the sender's Tag.
        If Not e.KeyCode = Keys.Up And Not e.KeyCode = Keys.Down And Not e.KeyCode = Keys.Left Then
            If SenderBox.Text <> "" Then
                Tb_KeyUp_Right(sender, e)
            End If
        End If

    End Sub

    ''' <summary>
    ''' From the last column (Tag mod 3 = 2), this moves to the row's quantity box: Tag 5 joins 3, 4
    ''' and 5 into TbQty345. A successful match exits, so the sibling lookup for Tag + 1 further
    ''' down runs only when nothing was found.
    ''' </summary>
    Private Sub Tb_KeyUp_Right(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim SenderBox As TextBox = sender
        Dim kn As Integer = SenderBox.Tag
        Dim control As Control() = Nothing
        Dim KeyToFIndLooper As String = Format(CInt(SenderBox.Tag) + 1, "00")
        control = Me.Controls.Find("Tb" + sender.parent.Tag + KeyToFIndLooper, True)
        If (SenderBox.Tag Mod 3) = 2 Then
            KeyToFIndLooper = ""
            For i As Integer = CInt(SenderBox.Tag) - 2 To CInt(SenderBox.Tag)
                KeyToFIndLooper = KeyToFIndLooper & i.ToString
            Next
            control = Me.Controls.Find("TbQty" & KeyToFIndLooper, True)
        End If

        If Not control Is Nothing Then
            If control.Length > 0 Then
                Dim tbToReturn As TextBox = control(0)
                tbToReturn.Select()
                tbToReturn.SelectAll()
                tbToReturn.BackColor = Color.Orange
                Exit Sub
            End If
        End If

        ' This fallback selects the sibling with the next Tag, for example Tag 4 goes to Tb05.
        kn = SenderBox.Tag + 1
        control = sender.parent.Controls.Find("Tb" & Format(kn, "00"), False)

        If Not control Is Nothing Then
            If control.Length > 0 Then
                Dim tbToReturn As TextBox = control(0)
                tbToReturn.Select()
                tbToReturn.SelectAll()
                tbToReturn.BackColor = Color.Orange
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clicking toggles the label between the contact phone and the balance shown to two decimals.
    ''' The flag records which one is displayed, so UpdateBalanceInformation writes only while the
    ''' balance is showing.
    ''' </summary>
    Private Sub LbPhone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LbPhone.Click
        Dim SenderLb As Label = sender
        If SenderLb.Text = ContactPhone_Pick3 Then
            SenderLb.Text = Format(Balance, "0.00")
            Prp_UpdateBalanceInfo = True
        Else
            SenderLb.Text = ContactPhone_Pick3
            Prp_UpdateBalanceInfo = False
        End If
    End Sub

    ''' <summary>
    ''' Call after the balance changes; it does nothing while the phone number is displayed.
    ''' </summary>
    Public Sub UpdateBalanceInformation()
        If Prp_UpdateBalanceInfo = False Then Exit Sub
        LbPhone.Text = Format(Balance, "0.00")
    End Sub

    Private Sub GetWinAmount()
        Lbresulttm.Text = GameMessage
    End Sub

    Private Sub CollectAdvanceDrawTime()
        ' Returns without touching the list once the next draw time has passed.
        If Prp_NextDrawTime < Now Then Exit Sub
        CbDrawTime.Items.Clear()
        ' After the relative choices, k walks from the next draw time in 5-minute steps, adding
        ' each clock time up to 11:59 PM today.
        Dim k As Date = Prp_NextDrawTime
        Dim KNow As Date = Now
        Dim LastDateTime As Date = Format(Now(), "dd-MMM-yy") & " 11:59:00 PM"
        Dim count As Integer = 1
        ' Adds up to six relative choices of 5 to 30 minutes and skips any that would pass 11:59
        ' PM: at 11:50 PM only the 5-minute one fits. The first uses two spaces ("Next  5") so
        ' that its text matches CbDrawTime_TextChanged exactly.
        Do
            If KNow.AddMinutes((count * 5)) <= LastDateTime Then
                If count = 1 Then
                    CbDrawTime.Items.Add("Next  " & (count * 5).ToString)
                Else
                    CbDrawTime.Items.Add("Next " & (count * 5).ToString)
                End If
            End If
            count += 1
        Loop While count <= 6
        '-------------------------------------------------------
        Do Until k > LastDateTime
            CbDrawTime.Items.Add(Format(k, "hh:mm tt"))
            k = k.AddMinutes(5)
        Loop
        ' Setting the next draw's clock time as the text fires TextChanged, which resets
        ' Prp_AdvanceDraw to 1.
        CbDrawTime.Text = Format(Prp_NextDrawTime, "hh:mm tt")
        CbDrawTime.Enabled = True
        Prp_CollectedAdvanceDrawTime = True

    End Sub

    ''' <summary>
    ''' Switches all betting inputs together and records the state in TextBoxesEnabled. Digit boxes
    ''' are searched only directly inside PnlGame.
    ''' </summary>
    Private Sub EnableDisableTextBoxes(ByVal Enable As Boolean)
        TextBoxesEnabled = Enable
        For i As Integer = 0 To 11
            Dim t As TextBox
            Dim ct As Control() = PnlGame.Controls.Find("Tb" & Format(i, "00"), False)
            If ct.Length > 0 Then
                t = ct(0)
                t.Enabled = Enable
            End If
        Next
        CbType0002.Enabled = Enable
        CbType0305.Enabled = Enable
        CbType0608.Enabled = Enable
        CbType0911.Enabled = Enable
        BtnLP1.Enabled = Enable
        BtnLP2.Enabled = Enable
        BtnLP3.Enabled = Enable
        BtnLP4.Enabled = Enable
        BtnLPAll.Enabled = Enable
        TbQty012.Enabled = Enable
        TbQty345.Enabled = Enable

        TbQty678.Enabled = Enable
        TbQty91011.Enabled = Enable
        TbQtyAll.Enabled = Enable

    End Sub

    Private Sub CbDrawTime_TextChanged(sender As Object, e As EventArgs) Handles CbDrawTime.TextChanged
        ' Maps the relative choices to a number of draws; a clock time or any other text means a
        ' single draw. The strings must match those added in CollectAdvanceDrawTime, including the
        ' double space.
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

    ''' <summary>
    ''' Nothing happens when the no-animation box is checked. Otherwise the entry at
    ''' ResultsCount_Pick3 is copied into the animation form, with its colour looked up by name, and
    ''' Refresh paints the form at once.
    ''' </summary>
    Private Sub ShowResultAmimation()
        Dim ActualDateTime As Date = Now
        If CkbNoAnimation.Checked Then
            Exit Sub
        End If
        FrmResultAnim_Pick3.DrawNumber = Prp_ResultLists(ResultsCount_Pick3).datanumber
        FrmResultAnim_Pick3.DrawColor = Color.FromName(Prp_ResultLists(ResultsCount_Pick3).color)
        FrmResultAnim_Pick3.DrawTime = Prp_ResultLists(ResultsCount_Pick3).timeslot
        FrmResultAnim_Pick3.DrawBonus = Prp_ResultLists(ResultsCount_Pick3).datax
        FrmResultAnim_Pick3.Show()
        FrmResultAnim_Pick3.Refresh()
    End Sub

    Private Sub BtnAnyDesk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAnyDesk.Click
        Try
            ' Dropping TopMost lets the launched program's window come in front of this form. The
            ' 32-bit Program Files path is tried before the 64-bit one, and launch errors are
            ' shown in a message box.
            Me.TopMost = False
            If My.Computer.FileSystem.FileExists("C:\Program Files (x86)\AnyDesk\AnyDesk.exe") = True Then
                Dim i As Integer = Shell("C:\Program Files (x86)\AnyDesk\AnyDesk.exe", AppWinStyle.MinimizedFocus)
            ElseIf My.Computer.FileSystem.FileExists("C:\Program Files\AnyDesk\AnyDesk.exe") = True Then
                Dim i As Integer = Shell("C:\Program Files\AnyDesk\AnyDesk.exe", AppWinStyle.MinimizedFocus)
            Else
                MsgBox("AnyDesk has not installed or file not found!", MsgBoxStyle.Critical)
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub FrmGame_KeyDown(ByVal sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Letter keys and F12 press the matching buttons through PerformClick, so the buttons' own
        ' Click handlers do the work. L is listed but does nothing.
        Select Case e.KeyCode
            Case Keys.B
                BtnBetDetails.PerformClick()
            Case Keys.C
                BtnClear.PerformClick()

            Case Keys.L

            Case Keys.R
                BtnReport.PerformClick()


            Case Keys.X
                BtnExit.PerformClick()


            Case Keys.F12
                BtnPrint.PerformClick()

        End Select

    End Sub

    ''' <summary>
    ''' Same digit-or-control filter as Tb_KeyPress, but without the backspace select-all or the
    ''' flag.
    ''' </summary>
    Private Sub Tb0009_9099_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Not Character.IsControl(e.KeyChar) AndAlso
           Not Character.IsDigit(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub TbE_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Not Character.IsControl(e.KeyChar) AndAlso
           Not Character.IsDigit(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub TbLP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TbQtyAll.KeyPress
        If Not Character.IsControl(e.KeyChar) AndAlso
            Not Character.IsDigit(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub TbTSN_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TbTSN.KeyDown
        Dim SenderTextBox As TextBox = sender
        ' Enter submits the barcode. A blank box is ignored and fewer than eight characters is
        ' refused. When Claim fails, the API's last error is shown; when it succeeds, the win
        ' result is shown and a claim receipt printed.
        If e.KeyCode = Keys.Enter Then
            If SenderTextBox.Text = "" Then Exit Sub
            If SenderTextBox.Text.Length < 8 Then
                MsgBox("Barcode information must be eight digits", MsgBoxStyle.Exclamation)
                Exit Sub

            End If


            Dim APIPick3 As New ClsAPI_Pick3
            Dim Encryted As String = Nothing
            Dim DecryptedData As String = Nothing
            Dim TsnResult As String = Nothing
            If Not APIPick3.Claim(SenderTextBox.Text, "4", TsnResult) Then
                MsgBox(APIPick3.GetLastError, MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            MsgBox("Win " & TsnResult, MsgBoxStyle.Information)
            PrintClaimReceipt(SenderTextBox.Text, TsnResult)
            Exit Sub
        End If

    End Sub


    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        MsgBox("This is a Demo Only!", MsgBoxStyle.Exclamation)
    End Sub

    Private Sub TbTSN_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TbTSN.KeyPress
        ' Allows only backspace (8) and ASCII digits 48–57, which is stricter than the other
        ' filters. Enter is swallowed here, but KeyDown has already acted on it by then.
        If Not Asc(e.KeyChar) = 8 Then

            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub BtnDebug_Click(sender As Object, e As EventArgs) Handles BtnDebug.Click
        Dim ReceiptContent As String = Nothing
        ReceiptContent = "Ticket has been cancelled successfully." & vbCrLf & vbCrLf & "---------------------------------------------------------" & vbCrLf & "Terminal Id : " & UserName & vbCrLf & vbCrLf & "Barcode No. : " & UserName & vbCrLf & "Cancelled Amt. : " & UserName & vbCrLf & "Cancelled Time : " & UserName & vbCrLf & "---------------------------------------------------------"
        EnableDisableTextBoxes(False)

    End Sub

    Private Sub CkbNoAnimation_CheckedChanged(sender As Object, e As EventArgs) Handles CkbNoAnimation.CheckedChanged
    End Sub

    Private Sub Tb_LostFocus(sender As Object, e As EventArgs) Handles _
        Tb00.LostFocus, Tb01.LostFocus, Tb02.LostFocus, Tb03.LostFocus, Tb04.LostFocus, Tb05.LostFocus,
        Tb06.LostFocus, Tb07.LostFocus, Tb08.LostFocus, Tb09.LostFocus, Tb10.LostFocus, Tb11.LostFocus,
         TbQty012.LostFocus, TbQty345.LostFocus, TbQty678.LostFocus, TbQty91011.LostFocus
        ' Clears the orange highlight that the navigation handlers set when focus leaves the box.
        Dim Seb As TextBox = sender
        Seb.BackColor = Color.White
    End Sub

    Private Sub BtnStart_2Digit_Click(sender As Object, e As EventArgs)

        Me.Enabled = False
        FrmGame_2Digit.Show()
        FrmGame_2Digit.Focus()
        FrmGame_2Digit.Enabled = True
        Me.Hide()
    End Sub

    Private Sub BtnStart_2Digit_Click_1(sender As Object, e As EventArgs) Handles BtnStart_2Digit.Click
        ' If the 2 Digit form is already loaded it is hidden before Show. This form is disabled
        ' before the switch so it can't take input, then hidden.
        Me.Enabled = False
        If GAME_2DIGIT_LOADED Then FrmGame_2Digit.Hide()
        If GAME_120_CARDS_LOADED Then Me.Hide()
        FrmGame_2Digit.Show()
        FrmGame_2Digit.Focus()
        FrmGame_2Digit.Enabled = True
        Me.Hide()

    End Sub

    Private Sub BtnStart_120Cards_Click(sender As Object, e As EventArgs) Handles BtnStart_120Cards.Click
        ' Same hand-over: the target is shown and enabled while this form is disabled and hidden.
        Me.Enabled = False
        FrmGame_120Cards.Show()
        FrmGame_120Cards.Focus()
        FrmGame_120Cards.Enabled = True
        Me.Hide()

    End Sub

    ''' <summary>
    ''' Same hand-over as the 120 Cards button, to Dice or 120 Digits.
    ''' </summary>
    Private Sub BtnStart_Dice_Click(sender As Object, e As EventArgs) Handles BtnStart_Dice.Click, BtnStart_120Digits.Click
        Dim Game As Form = If(sender Is BtnStart_Dice, CType(FrmGame_Dice, Form), FrmGame_120Digits)
        Me.Enabled = False
        Game.Show()
        Game.Focus()
        Game.Enabled = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' The Dear screen opens only when its login dialog returns OK; on cancel this form stays.
    ''' </summary>
    Private Sub BtnStart_Dear_Click(sender As Object, e As EventArgs) Handles BtnStart_Dear.Click
        Dim frmLogin As New FrmLogin_Dear()
        If frmLogin.ShowDialog() = DialogResult.OK Then
            Me.Enabled = False
            FrmGame_Dear.Show()
            FrmGame_Dear.Focus()
            FrmGame_Dear.Enabled = True
            Me.Hide()
        End If
        ' A form shown with ShowDialog isn't disposed when it closes, so Dispose runs whether
        ' login succeeded or not.
        frmLogin.Dispose()
    End Sub

    ''' <summary>
    ''' Lucky Pick: random digits in the row of the pressed BtnLP1-4, or in every row for BtnLPAll.
    ''' A quantity typed in TbQtyAll goes to the picked rows; an empty row quantity becomes 1.
    ''' </summary>
    Private Sub BtnLP_Click(sender As Object, e As EventArgs) Handles BtnLP1.Click, BtnLP2.Click, BtnLP3.Click, BtnLP4.Click, BtnLPAll.Click
        ' One Random serves every row of a click, and Next(0, 10) yields digits 0 to 9.
        Dim Rnd As New Random
        Dim Qty() As TextBox = {TbQty012, TbQty345, TbQty678, TbQty91011}
        Dim Buttons() As Button = {BtnLP1, BtnLP2, BtnLP3, BtnLP4}
        For Row As Integer = 0 To 3
            ' Row filter: BtnLP2 matches only Row 1 and fills Tb03–Tb05, while BtnLPAll matches
            ' every row.
            If sender IsNot BtnLPAll And sender IsNot Buttons(Row) Then Continue For
            For i As Integer = Row * 3 To Row * 3 + 2
                PnlGame.Controls.Find("Tb" & Format(i, "00"), False)(0).Text = Rnd.Next(0, 10).ToString
            Next
            ' Val normalises the typed quantity, so "05" becomes 5. An existing row quantity is
            ' kept when TbQtyAll is blank or 0.
            If Val(TbQtyAll.Text) > 0 Then
                Qty(Row).Text = Val(TbQtyAll.Text).ToString
            ElseIf Qty(Row).Text = "" Then
                Qty(Row).Text = "1"
            End If
        Next
        ' Totals are recomputed once, after all picked rows are filled.
        CalTotalTickets()
    End Sub

End Class

