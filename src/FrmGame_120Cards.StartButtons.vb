' Handles the 120 cards form's input boxes and its buttons for switching between games. Typing an
' eight-digit barcode into TbTSN and pressing Enter sends a claim through ClsAPI_120Cards; on
' success it shows the win and passes the barcode and amount to PrintClaimReceipt. A key filter
' lets only digits and backspace reach that box. The grid boxes reset their background colour when
' they lose focus. The start buttons hand control to another game form by disabling this one,
' showing and enabling the target, and hiding this one, with the shared loaded flags deciding
' which other forms to hide.
Imports Newtonsoft.Json.Linq
Imports ThoughtWorks.QRCode.Codec
Partial Public Class FrmGame_120Cards
    Inherits System.Windows.Forms.Form


#Region "Delegates"

    ''' <summary>
    ''' Delegate types for calling form methods through Invoke from other threads; each signature
    ''' has to match the method it wraps.
    ''' </summary>
    Private Delegate Sub GetGameOptionsDelegate()
    Private Delegate Sub GetResultListDelegate()
    Private Delegate Sub WriteCurrentTimeDelegate(CurrentTime As String)
    Private Delegate Sub WriteNextDrawLeftTimeDelegate(TimeLeft As String, SetResultValue As Boolean)
    Private Delegate Sub WriteLoginLifeTimeDelegate(DoLogout As Boolean)


#End Region ' Delegates

#Region "Textboxes events"

#Region "120 Table events"
    ''' <summary>
    ''' Acts only on Enter: empty text is ignored, fewer than eight characters is rejected with a
    ''' message, and eight or more characters are sent as they are.
    ''' </summary>
    Private Sub TbTSN_KeyDown(sender As Object, e As KeyEventArgs) Handles TbTSN.KeyDown
        Dim TextBox As TextBox = DirectCast(sender, TextBox)
        If e.KeyCode = Keys.Enter Then 'the user pressed the Enter key
            If TextBox.Text = "" Then Exit Sub
            If TextBox.Text.Length < 8 Then
                MsgBox("Barcode information must be eight digits", MsgBoxStyle.Exclamation)
                Exit Sub
            End If


            ' A new API object is made for each claim; when Claim returns False the reason is read
            ' from this same object through GetLastError, so both calls must use one instance.
            Dim Game_120Cards As New ClsAPI_120Cards
            Dim Number As String = Nothing
            Dim Series As String = Nothing
            Dim Price As String = Nothing
            ' The amount shown in the win message and printed on the receipt is whatever Price
            ' holds after Claim returns True.
            If Game_120Cards.Claim(TextBox.Text, "2", Price) Then
                MsgBox("Win " & Price, MsgBoxStyle.Information)
                PrintClaimReceipt(TextBox.Text, Price)

            Else
                MsgBox(Game_120Cards.GetLastError, MsgBoxStyle.Exclamation)
                Exit Sub
            End If


        End If


    End Sub


    ''' <summary>
    ''' Shows a modal demo notice on every tick of Timer1, at whatever interval that timer is set
    ''' to.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        MsgBox("This is a Demo Only!", MsgBoxStyle.Exclamation)

    End Sub

    ''' <summary>
    ''' Lets through only backspace (code 8) and the digits 0 to 9 (codes 48 to 57); any other typed
    ''' character is marked handled and never reaches the box, so 'A' (65) is dropped.
    ''' </summary>
    Private Sub TbTSN_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TbTSN.KeyPress
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows the result animation with fixed sample values. The public fields are set before Show
    ''' because the animation form's Load handler reads them; 9 is displayed as "09" and "diamonds"
    ''' becomes the image key "Diamonds.png".
    ''' </summary>
    Private Sub BtnDebug_Click(sender As Object, e As EventArgs) Handles BtnDebug.Click
        Dim msgs As String
        msgs = "Ticket has been cancelled successfully." & vbCrLf & vbCrLf &
                    "---------------------------------------------------------" & vbCrLf &
                    "Terminal Id : " & UserName & vbCrLf & vbCrLf &
                    "Barcode No. : " & UserName & vbCrLf &
                    "Cancelled Amt. : " & UserName & vbCrLf &
                    "Cancelled Time : " & UserName & vbCrLf &
                    "---------------------------------------------------------"

        FrmResultAnim_120Cards.DrawNumber = 9
        FrmResultAnim_120Cards.DrawCard = "diamonds"
        FrmResultAnim_120Cards.DrawTime = Now
        FrmResultAnim_120Cards.DrawBonus = 5
        FrmResultAnim_120Cards.Show()
        FrmResultAnim_120Cards.Refresh()


    End Sub

    Private Sub CkbNoAnimation_CheckedChanged(sender As Object, e As EventArgs) Handles CkbNoAnimation.CheckedChanged

    End Sub


#End Region 'Game_120cards

    ''' <summary>
    ''' Covers the 120 single-number boxes, 30 per suit numbered 00 to 29; losing focus always sets
    ''' them back to a white background.
    ''' </summary>
    Private Sub Tb_LostFocus(sender As Object, e As EventArgs) Handles TbDiamonds11.LostFocus, TbDiamonds10.LostFocus, TbDiamonds09.LostFocus,
        TbDiamonds08.LostFocus, TbDiamonds07.LostFocus, TbDiamonds06.LostFocus,
        TbDiamonds05.LostFocus, TbDiamonds04.LostFocus, TbDiamonds03.LostFocus, TbDiamonds02.LostFocus, TbDiamonds01.LostFocus, TbDiamonds00.LostFocus,
        TbHearts11.LostFocus, TbHearts10.LostFocus, TbHearts09.LostFocus,
        TbHearts08.LostFocus, TbHearts07.LostFocus, TbHearts06.LostFocus,
        TbHearts05.LostFocus, TbHearts04.LostFocus, TbHearts03.LostFocus, TbHearts02.LostFocus, TbHearts01.LostFocus, TbHearts00.LostFocus,
        TbClubs11.LostFocus, TbClubs10.LostFocus, TbClubs09.LostFocus,
        TbClubs08.LostFocus, TbClubs07.LostFocus, TbClubs06.LostFocus,
        TbClubs05.LostFocus, TbClubs04.LostFocus, TbClubs03.LostFocus, TbClubs02.LostFocus, TbClubs01.LostFocus, TbClubs00.LostFocus,
        TbSpades11.LostFocus, TbSpades10.LostFocus, TbSpades09.LostFocus,
        TbSpades08.LostFocus, TbSpades07.LostFocus, TbSpades06.LostFocus,
        TbSpades05.LostFocus, TbSpades04.LostFocus, TbSpades03.LostFocus, TbSpades02.LostFocus, TbSpades01.LostFocus, TbSpades00.LostFocus,
        TbDiamonds25.LostFocus, TbDiamonds24.LostFocus, TbDiamonds29.LostFocus, TbDiamonds26.LostFocus, TbDiamonds27.LostFocus, TbDiamonds28.LostFocus,
        TbDiamonds19.LostFocus, TbDiamonds18.LostFocus, TbDiamonds23.LostFocus, TbDiamonds20.LostFocus, TbDiamonds21.LostFocus, TbDiamonds22.LostFocus,
        TbDiamonds13.LostFocus, TbDiamonds12.LostFocus, TbDiamonds17.LostFocus, TbDiamonds14.LostFocus, TbDiamonds15.LostFocus, TbDiamonds16.LostFocus,
        TbHearts25.LostFocus, TbHearts24.LostFocus, TbHearts29.LostFocus, TbHearts26.LostFocus, TbHearts27.LostFocus, TbHearts28.LostFocus,
        TbHearts19.LostFocus, TbHearts18.LostFocus, TbHearts23.LostFocus, TbHearts20.LostFocus, TbHearts21.LostFocus, TbHearts22.LostFocus,
        TbHearts13.LostFocus, TbHearts12.LostFocus, TbHearts17.LostFocus, TbHearts14.LostFocus, TbHearts15.LostFocus, TbHearts16.LostFocus,
        TbClubs25.LostFocus, TbClubs24.LostFocus, TbClubs29.LostFocus, TbClubs26.LostFocus, TbClubs27.LostFocus, TbClubs28.LostFocus,
        TbClubs19.LostFocus, TbClubs18.LostFocus, TbClubs23.LostFocus, TbClubs20.LostFocus, TbClubs21.LostFocus, TbClubs22.LostFocus,
        TbClubs13.LostFocus, TbClubs12.LostFocus, TbClubs17.LostFocus, TbClubs14.LostFocus, TbClubs15.LostFocus, TbClubs16.LostFocus,
        TbSpades25.LostFocus, TbSpades24.LostFocus, TbSpades29.LostFocus, TbSpades26.LostFocus, TbSpades27.LostFocus, TbSpades28.LostFocus,
        TbSpades19.LostFocus, TbSpades18.LostFocus, TbSpades23.LostFocus, TbSpades20.LostFocus, TbSpades21.LostFocus, TbSpades22.LostFocus,
        TbSpades13.LostFocus, TbSpades12.LostFocus, TbSpades17.LostFocus, TbSpades14.LostFocus, TbSpades15.LostFocus, TbSpades16.LostFocus


        Dim TextBox As TextBox = DirectCast(sender, TextBox)
        TextBox.BackColor = Color.White

    End Sub
    ''' <summary>
    ''' Covers the twenty range boxes, five per suit, whose resting background is gold rather than
    ''' white.
    ''' </summary>
    Private Sub Gold_Boxes_LostFocus(sender As Object, e As EventArgs) Handles TbDiamonds1217.LostFocus, TbDiamonds2429.LostFocus, TbDiamonds1823.LostFocus, TbDiamonds0611.LostFocus, TbDiamonds0005.LostFocus,
        TbClubs1217.LostFocus, TbClubs2429.LostFocus, TbClubs1823.LostFocus, TbClubs0611.LostFocus, TbClubs0005.LostFocus,
        TbSpades1217.LostFocus, TbSpades2429.LostFocus, TbSpades0005.LostFocus, TbSpades1823.LostFocus, TbSpades0611.LostFocus,
        TbHearts1217.LostFocus, TbHearts2429.LostFocus, TbHearts0005.LostFocus, TbHearts1823.LostFocus, TbHearts0611.LostFocus

        Dim TextBox As TextBox = DirectCast(sender, TextBox)
        TextBox.BackColor = Color.Gold

    End Sub
#End Region


#Region "Game Start"
    Private Sub BtnStart_2Digit_Click(sender As Object, e As EventArgs)
        Enabled = False
        FrmGame_2Digit.Show()
        FrmGame_2Digit.Focus()
        FrmGame_2Digit.Enabled = True

        Hide()
    End Sub

    ''' <summary>
    ''' Brings this form back. It re-enables itself because each switching handler below disables
    ''' this form before hiding it, and it hides the 2-digit form only if that form was loaded.
    ''' </summary>
    Private Sub BtnStart_120Cards_Click(sender As Object, e As EventArgs) Handles BtnStart_120Cards.Click
        Enabled = True
        Show()
        Focus()

        ' The flag check keeps the call from touching FrmGame_2Digit's default instance when that
        ' form was never loaded, since Visual Basic creates a default form instance on first
        ' access.
        If GAME_2DIGIT_LOADED Then
            FrmGame_2Digit.Hide()
        End If

    End Sub

    ''' <summary>
    ''' Switches to the 120 digits form. The target is enabled explicitly because a form that hands
    ''' over control leaves itself disabled, as this one does.
    ''' </summary>
    Private Sub BtnStart_120Digit_Click(sender As Object, e As EventArgs) Handles BtnStart_120Digits.Click
        Enabled = False
        FrmGame_120Digits.Show()
        FrmGame_120Digits.Focus()
        FrmGame_120Digits.Enabled = True

        If GAME_2DIGIT_LOADED Then
            FrmGame_2Digit.Hide()
        End If

        If GAME_120_CARDS_LOADED Then
            Hide()
        End If
        If GAME_PICK3_LOADED Then
            FrmGame_Pick3.Hide()
        End If
        Hide()
    End Sub


    ''' <summary>
    ''' Hides whichever other game forms are loaded before showing the 2-digit form, so only the
    ''' target stays visible.
    ''' </summary>
    Private Sub BtnStart_2Digit_Click_1(sender As Object, e As EventArgs) Handles BtnStart_2Digit.Click
        Enabled = False
        If GAME_2DIGIT_LOADED Then
            FrmGame_2Digit.Hide()
        End If

        If GAME_120_CARDS_LOADED Then
            Hide()
        End If
        If GAME_PICK3_LOADED Then
            FrmGame_Pick3.Hide()
        End If

        FrmGame_2Digit.Show()
        FrmGame_2Digit.Focus()
        FrmGame_2Digit.Enabled = True

        Hide()

    End Sub

    ''' <summary>
    ''' Follows the same order as the 2-digit switch, ending with the Pick 3 form shown, focused and
    ''' enabled, and this form hidden.
    ''' </summary>
    Private Sub BtnStart_Pick3_Click(sender As Object, e As EventArgs) Handles BtnStart_Pick3.Click
        Enabled = False

        If GAME_2DIGIT_LOADED Then
            FrmGame_2Digit.Hide()
        End If

        If GAME_120_CARDS_LOADED Then
            Hide()
        End If
        If GAME_PICK3_LOADED Then
            FrmGame_Pick3.Hide()
        End If

        FrmGame_Pick3.Show()
        FrmGame_Pick3.Focus()
        FrmGame_Pick3.Enabled = True

        Hide()
    End Sub

    ''' <summary>
    ''' Switches straight to the dice form without checking the loaded flags of the other game
    ''' forms.
    ''' </summary>
    Private Sub BtnStart_Dice_Click(sender As Object, e As EventArgs) Handles BtnStart_Dice.Click
        Enabled = False
        FrmGame_Dice.Show()
        FrmGame_Dice.Focus()
        FrmGame_Dice.Enabled = True

        Hide()
    End Sub

    ''' <summary>
    ''' The login dialog must return OK before the switch happens. It is disposed right after
    ''' ShowDialog because a form shown modally is not disposed when it closes.
    ''' </summary>
    Private Sub BtnStart_Dear_Click(sender As Object, e As EventArgs) Handles BtnStart_Dear.Click
        Dim frmLogin As New FrmLogin_Dear()
        Dim Result = frmLogin.ShowDialog()
        frmLogin.Dispose()

        ' Any other dialog result leaves this form enabled and visible.
        If Result = Windows.Forms.DialogResult.OK Then
            Enabled = False
            FrmGame_Dear.Show()
            FrmGame_Dear.Focus()
            FrmGame_Dear.Enabled = True
            Hide()
        End If
    End Sub


#End Region 'Game Start


End Class
