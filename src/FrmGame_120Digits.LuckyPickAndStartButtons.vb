' Handles the 120-number betting form's lucky pick, keyboard shortcuts, digit-only input filters,
' ticket claims by barcode and the buttons that switch between game forms. Lucky pick clears the
' board, writes the MRP_120Digit price into randomly chosen distinct boxes across the red and
' black panels, then calls CalTotalTickets. Switching to another game disables and hides this
' form. The 120-digit start button enables and shows it again, hiding whichever other game forms
' the GAME_*_LOADED flags mark as loaded. Focus handlers put the number boxes back to white and
' the range boxes back to gold.
Imports Newtonsoft.Json
Imports System.Management
Imports System.Drawing.Printing
Imports System.Drawing
Imports ThoughtWorks.QRCode

Partial Public Class FrmGame_120Digits
    Inherits System.Windows.Forms.Form

#Region " Delegates declaration "
    Private Delegate Sub GetResultListDelegate()
    Private Delegate Sub GetGameOptionsDelegate()
    Private Delegate Sub WriteLoginLifeTimeDelegate(ByVal DoLogout As Boolean)
    Private Delegate Sub WriteCurrentTimeDelegate(ByVal CurrentTime As String)
    Private Delegate Sub WriteNextDrawLeftTimeDelegate(ByVal TimeLeft As String, ByVal SetResultValue As Boolean)
#End Region

    ''' <summary>
    ''' Fills as many boxes as TbLP asks for with the price. Each slot is coded as panel index times
    ''' 60 plus box index, so red box 7 is 7 and black box 7 is 67. The list of used codes keeps any
    ''' box from being picked twice.
    ''' </summary>
    Private Sub BtnLP_Click(sender As Object, e As EventArgs) Handles BtnLP.Click

        Dim obj As Object
        Dim item As TextBox
        Dim iTBox As System.Windows.Forms.Control()
        Dim rnd As New Random

        ' TbLP accepts only digits, so Val yields zero or more. An empty box gives 0, which passes
        ' the check below, clears the board and fills nothing.
        Dim Totaltickets As Integer = Val(TbLP.Text)
        Dim ticket As Integer = rnd.Next(0, 60)
        Dim num As Integer = rnd.Next(0, 2)
        Dim panels As Panel() = {PnlRed, PnlBlack}
        Dim list As List(Of Integer) = New List(Of Integer)

        If Totaltickets > 120 Then
            MsgBox("Please enter number between 1 to 120", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Clearing first makes a pick replace the board rather than add to it.
        ClearDigitsValues()

        ' All 120 are filled directly because the loop below draws a further distinct code after
        ' every fill. With every code already used, its Do While would never end.
        If Totaltickets = 120 Then
            For Each obj In panels
                For a As Integer = 0 To Totaltickets - 1
                    ' Find searches only the panel's direct children for Tb, the panel's Tag and a
                    ' two-digit index; with a Tag of Red and index 5 that is TbRed05. A box that
                    ' isn't found is skipped without error.
                    iTBox = obj.Controls.Find("Tb" + obj.Tag + Format((a), "00"), False)
                    If iTBox.Length > 0 Then
                        item = DirectCast(iTBox(0), TextBox)
                        item.Text = CStr(MRP_120Digit)
                    End If
                Next
            Next
        Else
            ' The first random slot is recorded before the loop. Each pass fills the current slot,
            ' then redraws until it finds a code not yet in the list.
            list.Add(num * 60 + ticket)
            For a As Integer = 0 To Totaltickets - 1
                iTBox = panels(num).Controls.Find("Tb" + panels(num).Tag + Format((ticket), "00"), False)
                If iTBox.Length > 0 Then
                    item = DirectCast(iTBox(0), TextBox)
                    item.Text = CStr(MRP_120Digit)
                End If
                ticket = rnd.Next(0, 60)
                num = rnd.Next(0, 2)
                ' Redraws grow more frequent as the list fills. At 119 boxes the last draw needs
                ' the one free code out of 120.
                Do While list.IndexOf(num * 60 + ticket) <> -1
                    ticket = rnd.Next(0, 60)
                    num = rnd.Next(0, 2)
                Loop
                list.Add(num * 60 + ticket)
            Next
        End If
        Call CalTotalTickets()
        Exit Sub

    End Sub

    ''' <summary>
    ''' Maps single keys to buttons through PerformClick, so a shortcut runs the same handler as a
    ''' mouse click.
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

    '' Only number
    Private Sub Tb0009_9099_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' Drops any character that is neither a digit nor a control character, so backspace and
        ' clipboard shortcuts still pass.
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub TbE_KeyPress(sender As Object, e As KeyPressEventArgs)
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) Then e.Handled = True
    End Sub

    '' Only number
    Private Sub TbLP_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TbLP.KeyPress
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' On Enter, claims the barcode typed into TbTSN. Empty input is ignored and fewer than eight
    ''' characters are refused.
    ''' </summary>
    Private Sub TbTSN_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TbTSN.KeyDown
        Dim TbTSN As TextBox = sender
        If e.KeyCode = Keys.Enter Then

            If TbTSN.Text = "" Then Exit Sub

            If TbTSN.Text.Length < 8 Then
                MsgBox("Barcode information must be eight digits", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            Dim api As New ClsAPI_120Digit
            Dim ReceiptNumber As String = Nothing '' when no Uniqe Receipt Number at Claim Call
            Dim PartnerData As String = Nothing
            Dim winNumber As String = Nothing
            ' A receipt prints only when Claim returns True, and the amount shown and printed is
            ' whatever Claim leaves in winNumber. On failure GetLastError supplies the message.
            If Not api.Claim(TbTSN.Text, "3", winNumber) Then
                MsgBox(api.GetLastError, MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            MsgBox("Win " & winNumber, MsgBoxStyle.Information)
            Call PrintClaimReceipt(TbTSN.Text, winNumber)
        End If
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        MsgBox("This is a Demo Only!", MsgBoxStyle.Exclamation)
    End Sub

    ''' <summary>
    ''' Unlike the other filters, this allows only backspace (code 8) and the digits 0 to 9 (codes
    ''' 48 to 57), so other control keys such as Ctrl+V are blocked too.
    ''' </summary>
    Private Sub TbTSN_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TbTSN.KeyPress
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the result animation with fixed values, ending on 09 in red with bonus 5. The public
    ''' fields are set before Show because the form's Load reads DrawTime and DrawBonus.
    ''' </summary>
    Private Sub BtnDebug_Click(sender As Object, e As EventArgs) Handles BtnDebug.Click


        Dim cancelMessage As String = _
    "Ticket has been cancelled successfully." & vbCrLf & vbCrLf & _
    "---------------------------------------------------------" & vbCrLf & _
    "Terminal Id : " & UserName & vbCrLf & vbCrLf & _
    "Barcode No. : " & UserName & vbCrLf & _
    "Cancelled Amt. : " & UserName & vbCrLf & _
    "Cancelled Time : " & UserName & vbCrLf & _
    "---------------------------------------------------------"

        FrmResultAnim_120Digits.DrawNumber = 9
        FrmResultAnim_120Digits.DrawColor = Color.Red
        FrmResultAnim_120Digits.DrawTime = Now
        FrmResultAnim_120Digits.DrawBonus = 5
        FrmResultAnim_120Digits.Show()
        FrmResultAnim_120Digits.Refresh()

    End Sub

    Private Sub CkbNoAnimation_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CkbNoAnimation.CheckedChanged

    End Sub

    Private Sub Tb_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles TbBlack00.LostFocus, TbBlack01.LostFocus, TbBlack02.LostFocus,
    TbBlack03.LostFocus, TbBlack04.LostFocus, TbBlack05.LostFocus, TbBlack06.LostFocus,
    TbBlack07.LostFocus, TbBlack08.LostFocus, TbBlack09.LostFocus, TbBlack10.LostFocus,
    TbBlack11.LostFocus, TbBlack12.LostFocus, TbBlack13.LostFocus, TbBlack14.LostFocus,
    TbBlack15.LostFocus, TbBlack16.LostFocus, TbBlack17.LostFocus, TbBlack18.LostFocus,
    TbBlack19.LostFocus, TbBlack20.LostFocus, TbBlack21.LostFocus, TbBlack22.LostFocus,
    TbBlack23.LostFocus, TbBlack24.LostFocus, TbBlack25.LostFocus, TbBlack26.LostFocus,
    TbBlack27.LostFocus, TbBlack28.LostFocus, TbBlack29.LostFocus, TbBlack30.LostFocus,
    TbBlack31.LostFocus, TbBlack32.LostFocus, TbBlack33.LostFocus, TbBlack34.LostFocus,
    TbBlack35.LostFocus, TbBlack36.LostFocus, TbBlack37.LostFocus, TbBlack38.LostFocus,
    TbBlack39.LostFocus, TbBlack40.LostFocus, TbBlack41.LostFocus, TbBlack42.LostFocus,
    TbBlack43.LostFocus, TbBlack44.LostFocus, TbBlack45.LostFocus, TbBlack46.LostFocus,
    TbBlack47.LostFocus, TbBlack48.LostFocus, TbBlack49.LostFocus, TbBlack50.LostFocus,
    TbBlack51.LostFocus, TbBlack52.LostFocus, TbBlack53.LostFocus, TbBlack54.LostFocus,
    TbBlack55.LostFocus, TbBlack56.LostFocus, TbBlack57.LostFocus, TbBlack58.LostFocus,
    TbBlack59.LostFocus, TbRed00.LostFocus, TbRed01.LostFocus, TbRed02.LostFocus,
    TbRed03.LostFocus, TbRed04.LostFocus, TbRed05.LostFocus, TbRed06.LostFocus,
    TbRed07.LostFocus, TbRed08.LostFocus, TbRed09.LostFocus, TbRed10.LostFocus,
    TbRed11.LostFocus, TbRed12.LostFocus, TbRed13.LostFocus, TbRed14.LostFocus,
    TbRed15.LostFocus, TbRed16.LostFocus, TbRed17.LostFocus, TbRed18.LostFocus,
    TbRed19.LostFocus, TbRed20.LostFocus, TbRed21.LostFocus, TbRed22.LostFocus,
    TbRed23.LostFocus, TbRed24.LostFocus, TbRed25.LostFocus, TbRed26.LostFocus,
    TbRed27.LostFocus, TbRed28.LostFocus, TbRed29.LostFocus, TbRed30.LostFocus,
    TbRed31.LostFocus, TbRed32.LostFocus, TbRed33.LostFocus, TbRed34.LostFocus,
    TbRed35.LostFocus, TbRed36.LostFocus, TbRed37.LostFocus, TbRed38.LostFocus,
    TbRed39.LostFocus, TbRed40.LostFocus, TbRed41.LostFocus, TbRed42.LostFocus,
    TbRed43.LostFocus, TbRed44.LostFocus, TbRed45.LostFocus, TbRed46.LostFocus,
    TbRed47.LostFocus, TbRed48.LostFocus, TbRed49.LostFocus, TbRed50.LostFocus,
    TbRed51.LostFocus, TbRed52.LostFocus, TbRed53.LostFocus, TbRed54.LostFocus,
    TbRed55.LostFocus, TbRed56.LostFocus, TbRed57.LostFocus, TbRed58.LostFocus,
    TbRed59.LostFocus

        ' Returns a number box to white when focus leaves; sender is converted to TextBox
        ' implicitly.
        Dim item As TextBox = sender
        item.BackColor = Color.White

    End Sub

    Private Sub Gold_Boxes_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles TbRed0005.LostFocus, TbBlack0005.LostFocus, TbRed0611.LostFocus,
    TbBlack0611.LostFocus, TbRed1217.LostFocus, TbBlack1217.LostFocus,
    TbRed2429.LostFocus, TbBlack2429.LostFocus, TbRed1823.LostFocus, TbBlack1823.LostFocus,
    TbRed3035.LostFocus, TbBlack3035.LostFocus, TbRed3641.LostFocus, TbBlack3641.LostFocus,
    TbRed4247.LostFocus, TbBlack4247.LostFocus, TbRed4853.LostFocus, TbBlack4853.LostFocus,
    TbRed5459.LostFocus, TbBlack5459.LostFocus

        ' Range boxes go back to gold rather than white, which keeps them set apart from the
        ' number boxes.
        Dim item As TextBox = sender
        item.BackColor = Color.Gold

    End Sub

    Private Sub BtnStart_2Digit_Click(sender As Object, e As EventArgs)
        Me.Enabled = False
        FrmGame_2Digit.Show()
        FrmGame_2Digit.Focus()
        FrmGame_2Digit.Enabled = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Brings this form back. It must be re-enabled here because each switch to another game in
    ''' this form disables it.
    ''' </summary>
    Private Sub BtnStart_120Digit_Click(sender As Object, e As EventArgs) Handles BtnStart_120Digits.Click
        Me.Enabled = True
        Me.Show()
        Me.Focus()
        ' The flags guard each Hide because naming a default form instance creates that form if it
        ' isn't loaded.
        If GAME_2DIGIT_LOADED Then FrmGame_2Digit.Hide()
        If GAME_120_CARDS_LOADED Then FrmGame_120Cards.Hide()
        If GAME_PICK3_LOADED Then FrmGame_Pick3.Hide()
    End Sub

    Private Sub BtnStart_2Digit_Click_1(sender As Object, e As EventArgs) Handles BtnStart_2Digit.Click
        ' Steps run in this order: disable this form, hide the other loaded games, then show,
        ' focus and enable the target, and hide this form last.
        Me.Enabled = False
        If GAME_2DIGIT_LOADED Then FrmGame_2Digit.Hide()
        If GAME_120_CARDS_LOADED Then Me.Hide()
        If GAME_PICK3_LOADED Then FrmGame_Pick3.Hide()
        FrmGame_2Digit.Show()
        FrmGame_2Digit.Focus()
        FrmGame_2Digit.Enabled = True
        Me.Hide()
    End Sub

    Private Sub BtnStart_120Cards_Click(sender As Object, e As EventArgs) Handles BtnStart_120Cards.Click
        Me.Enabled = False
        If GAME_2DIGIT_LOADED Then FrmGame_2Digit.Hide()
        If GAME_120_CARDS_LOADED Then Me.Hide()
        If GAME_PICK3_LOADED Then FrmGame_Pick3.Hide()
        FrmGame_120Cards.Show()
        FrmGame_120Cards.Focus()
        FrmGame_120Cards.Enabled = True
        Me.Hide()
    End Sub

    Private Sub BtnStart_Pick3_Click(sender As Object, e As EventArgs) Handles BtnStart_Pick3.Click
        Me.Enabled = False
        If GAME_2DIGIT_LOADED Then FrmGame_2Digit.Hide()
        If GAME_120_CARDS_LOADED Then Me.Hide()
        If GAME_PICK3_LOADED Then FrmGame_Pick3.Hide()
        FrmGame_Pick3.Show()
        FrmGame_Pick3.Focus()
        FrmGame_Pick3.Enabled = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Unlike the other switches, this one hides no other game form before Dice is shown.
    ''' </summary>
    Private Sub BtnStart_Dice_Click(sender As Object, e As EventArgs) Handles BtnStart_Dice.Click
        Me.Enabled = False
        FrmGame_Dice.Show()
        FrmGame_Dice.Focus()
        FrmGame_Dice.Enabled = True
        Me.Hide()
    End Sub

    Private Sub BtnStart_Dear_Click(sender As Object, e As EventArgs) Handles BtnStart_Dear.Click

        ' The game opens only after the login dialog returns OK. The dialog is disposed either
        ' way, since a form closed after ShowDialog is not disposed.
        Dim frmLogin As FrmLogin_Dear = New FrmLogin_Dear
        If frmLogin.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.Enabled = False
            FrmGame_Dear.Show()
            FrmGame_Dear.Focus()
            FrmGame_Dear.Enabled = True
            Me.Hide()
        End If
        frmLogin.Dispose()

    End Sub

End Class
