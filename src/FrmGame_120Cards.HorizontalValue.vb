' Lets the user type whole-number amounts into four suit grids of 30 cells each (five rows of six,
' cells 00 to 29) and keeps those cells in step with the row boxes. SetHorizontalValue reads a row
' box, adds its number to the six matching entries of that suit's digit matrix and writes the sums
' into that row's cells. Each write raises Tb_TextChanged, which blanks any result below 1, and
' CalTotalTickets runs only after the whole row is written. Tb_KeyPress filters keystrokes and
' raises Prp_CalDigitValue, while TbE_KeyUp applies SetVerticalValue and moves focus between boxes
' with the arrow keys.
Imports GAME.bat.Extension
Imports GAME.bat.Common
Imports GAME.bat.Classes
Imports ThoughtWorks.QRCode.Codec
Imports GAME.bat.MySharedFunctions
Imports Newtonsoft.Json

Partial Public Class FrmGame_120Cards
    Inherits Form


#Region "Fields"
    ''' <summary>
    ''' Tb must be one of the row boxes; its Tag names the suit and the first and last cell numbers
    ''' of the row, so the tag "hearts,12,17" selects matrix row 2 (cell 12 is 6×2, cell 17 is
    ''' 6×2+5). Every cell in the row gets the same addend, Val(Tb.Text), so an empty or non-numeric
    ''' row box adds 0 and the cells just show their matrix values.
    ''' </summary>
    Private Sub SetHorizontalValue(Tb As TextBox)
        ' Tag is an Object compared as whole text, not parsed, so a tag must match a case exactly;
        ' a tag that matches none of the twenty cases writes no cell, yet CalTotalTickets below
        ' still runs.
        Select Case Tb.Tag
            Case "spades,0,5"
                ' Column c of matrix row r feeds cell 6r+c. With Prp_Spades_DigitMatrix(0, 0) = 3
                ' and "4" in the row box, TbSpades00 becomes "7", while 0 plus an empty row box
                ' gives "0", which Tb_TextChanged then empties.
                TbSpades00.Text = (Prp_Spades_DigitMatrix(0, 0) + Val(Tb.Text)).ToString
                TbSpades01.Text = (Prp_Spades_DigitMatrix(0, 1) + Val(Tb.Text)).ToString
                TbSpades02.Text = (Prp_Spades_DigitMatrix(0, 2) + Val(Tb.Text)).ToString
                TbSpades03.Text = (Prp_Spades_DigitMatrix(0, 3) + Val(Tb.Text)).ToString
                TbSpades04.Text = (Prp_Spades_DigitMatrix(0, 4) + Val(Tb.Text)).ToString
                TbSpades05.Text = (Prp_Spades_DigitMatrix(0, 5) + Val(Tb.Text)).ToString
            ' Matrix row 1 maps to cells 06 to 11; the same row-to-cell pattern repeats for rows 2
            ' to 4 and for every suit below.
            Case "spades,6,11"
                TbSpades06.Text = (Prp_Spades_DigitMatrix(1, 0) + Val(Tb.Text)).ToString
                TbSpades07.Text = (Prp_Spades_DigitMatrix(1, 1) + Val(Tb.Text)).ToString
                TbSpades08.Text = (Prp_Spades_DigitMatrix(1, 2) + Val(Tb.Text)).ToString
                TbSpades09.Text = (Prp_Spades_DigitMatrix(1, 3) + Val(Tb.Text)).ToString
                TbSpades10.Text = (Prp_Spades_DigitMatrix(1, 4) + Val(Tb.Text)).ToString
                TbSpades11.Text = (Prp_Spades_DigitMatrix(1, 5) + Val(Tb.Text)).ToString
            Case "spades,12,17"
                TbSpades12.Text = (Prp_Spades_DigitMatrix(2, 0) + Val(Tb.Text)).ToString
                TbSpades13.Text = (Prp_Spades_DigitMatrix(2, 1) + Val(Tb.Text)).ToString
                TbSpades14.Text = (Prp_Spades_DigitMatrix(2, 2) + Val(Tb.Text)).ToString
                TbSpades15.Text = (Prp_Spades_DigitMatrix(2, 3) + Val(Tb.Text)).ToString
                TbSpades16.Text = (Prp_Spades_DigitMatrix(2, 4) + Val(Tb.Text)).ToString
                TbSpades17.Text = (Prp_Spades_DigitMatrix(2, 5) + Val(Tb.Text)).ToString
            Case "spades,18,23"
                TbSpades18.Text = (Prp_Spades_DigitMatrix(3, 0) + Val(Tb.Text)).ToString
                TbSpades19.Text = (Prp_Spades_DigitMatrix(3, 1) + Val(Tb.Text)).ToString
                TbSpades20.Text = (Prp_Spades_DigitMatrix(3, 2) + Val(Tb.Text)).ToString
                TbSpades21.Text = (Prp_Spades_DigitMatrix(3, 3) + Val(Tb.Text)).ToString
                TbSpades22.Text = (Prp_Spades_DigitMatrix(3, 4) + Val(Tb.Text)).ToString
                TbSpades23.Text = (Prp_Spades_DigitMatrix(3, 5) + Val(Tb.Text)).ToString
            Case "spades,24,29"
                TbSpades24.Text = (Prp_Spades_DigitMatrix(4, 0) + Val(Tb.Text)).ToString
                TbSpades25.Text = (Prp_Spades_DigitMatrix(4, 1) + Val(Tb.Text)).ToString
                TbSpades26.Text = (Prp_Spades_DigitMatrix(4, 2) + Val(Tb.Text)).ToString
                TbSpades27.Text = (Prp_Spades_DigitMatrix(4, 3) + Val(Tb.Text)).ToString
                TbSpades28.Text = (Prp_Spades_DigitMatrix(4, 4) + Val(Tb.Text)).ToString
                TbSpades29.Text = (Prp_Spades_DigitMatrix(4, 5) + Val(Tb.Text)).ToString

            ' Diamonds use their own matrix, Prp_Diamonds_DigitMatrix, with the same five rows of
            ' six and the same tag format, so a diamonds row box never changes a spades cell.
            Case "diamonds,0,5"
                TbDiamonds00.Text = (Prp_Diamonds_DigitMatrix(0, 0) + Val(Tb.Text)).ToString
                TbDiamonds01.Text = (Prp_Diamonds_DigitMatrix(0, 1) + Val(Tb.Text)).ToString
                TbDiamonds02.Text = (Prp_Diamonds_DigitMatrix(0, 2) + Val(Tb.Text)).ToString
                TbDiamonds03.Text = (Prp_Diamonds_DigitMatrix(0, 3) + Val(Tb.Text)).ToString
                TbDiamonds04.Text = (Prp_Diamonds_DigitMatrix(0, 4) + Val(Tb.Text)).ToString
                TbDiamonds05.Text = (Prp_Diamonds_DigitMatrix(0, 5) + Val(Tb.Text)).ToString
            Case "diamonds,6,11"
                TbDiamonds06.Text = (Prp_Diamonds_DigitMatrix(1, 0) + Val(Tb.Text)).ToString
                TbDiamonds07.Text = (Prp_Diamonds_DigitMatrix(1, 1) + Val(Tb.Text)).ToString
                TbDiamonds08.Text = (Prp_Diamonds_DigitMatrix(1, 2) + Val(Tb.Text)).ToString
                TbDiamonds09.Text = (Prp_Diamonds_DigitMatrix(1, 3) + Val(Tb.Text)).ToString
                TbDiamonds10.Text = (Prp_Diamonds_DigitMatrix(1, 4) + Val(Tb.Text)).ToString
                TbDiamonds11.Text = (Prp_Diamonds_DigitMatrix(1, 5) + Val(Tb.Text)).ToString
            Case "diamonds,12,17"
                TbDiamonds12.Text = (Prp_Diamonds_DigitMatrix(2, 0) + Val(Tb.Text)).ToString
                TbDiamonds13.Text = (Prp_Diamonds_DigitMatrix(2, 1) + Val(Tb.Text)).ToString
                TbDiamonds14.Text = (Prp_Diamonds_DigitMatrix(2, 2) + Val(Tb.Text)).ToString
                TbDiamonds15.Text = (Prp_Diamonds_DigitMatrix(2, 3) + Val(Tb.Text)).ToString
                TbDiamonds16.Text = (Prp_Diamonds_DigitMatrix(2, 4) + Val(Tb.Text)).ToString
                TbDiamonds17.Text = (Prp_Diamonds_DigitMatrix(2, 5) + Val(Tb.Text)).ToString
            Case "diamonds,18,23"
                TbDiamonds18.Text = (Prp_Diamonds_DigitMatrix(3, 0) + Val(Tb.Text)).ToString
                TbDiamonds19.Text = (Prp_Diamonds_DigitMatrix(3, 1) + Val(Tb.Text)).ToString
                TbDiamonds20.Text = (Prp_Diamonds_DigitMatrix(3, 2) + Val(Tb.Text)).ToString
                TbDiamonds21.Text = (Prp_Diamonds_DigitMatrix(3, 3) + Val(Tb.Text)).ToString
                TbDiamonds22.Text = (Prp_Diamonds_DigitMatrix(3, 4) + Val(Tb.Text)).ToString
                TbDiamonds23.Text = (Prp_Diamonds_DigitMatrix(3, 5) + Val(Tb.Text)).ToString
            Case "diamonds,24,29"
                TbDiamonds24.Text = (Prp_Diamonds_DigitMatrix(4, 0) + Val(Tb.Text)).ToString
                TbDiamonds25.Text = (Prp_Diamonds_DigitMatrix(4, 1) + Val(Tb.Text)).ToString
                TbDiamonds26.Text = (Prp_Diamonds_DigitMatrix(4, 2) + Val(Tb.Text)).ToString
                TbDiamonds27.Text = (Prp_Diamonds_DigitMatrix(4, 3) + Val(Tb.Text)).ToString
                TbDiamonds28.Text = (Prp_Diamonds_DigitMatrix(4, 4) + Val(Tb.Text)).ToString
                TbDiamonds29.Text = (Prp_Diamonds_DigitMatrix(4, 5) + Val(Tb.Text)).ToString

            ' Hearts follow the same layout with Prp_Hearts_DigitMatrix; only the cell name prefix
            ' and the matrix differ from the sections above.
            Case "hearts,0,5"
                TbHearts00.Text = (Prp_Hearts_DigitMatrix(0, 0) + Val(Tb.Text)).ToString
                TbHearts01.Text = (Prp_Hearts_DigitMatrix(0, 1) + Val(Tb.Text)).ToString
                TbHearts02.Text = (Prp_Hearts_DigitMatrix(0, 2) + Val(Tb.Text)).ToString
                TbHearts03.Text = (Prp_Hearts_DigitMatrix(0, 3) + Val(Tb.Text)).ToString
                TbHearts04.Text = (Prp_Hearts_DigitMatrix(0, 4) + Val(Tb.Text)).ToString
                TbHearts05.Text = (Prp_Hearts_DigitMatrix(0, 5) + Val(Tb.Text)).ToString
            Case "hearts,6,11"
                TbHearts06.Text = (Prp_Hearts_DigitMatrix(1, 0) + Val(Tb.Text)).ToString
                TbHearts07.Text = (Prp_Hearts_DigitMatrix(1, 1) + Val(Tb.Text)).ToString
                TbHearts08.Text = (Prp_Hearts_DigitMatrix(1, 2) + Val(Tb.Text)).ToString
                TbHearts09.Text = (Prp_Hearts_DigitMatrix(1, 3) + Val(Tb.Text)).ToString
                TbHearts10.Text = (Prp_Hearts_DigitMatrix(1, 4) + Val(Tb.Text)).ToString
                TbHearts11.Text = (Prp_Hearts_DigitMatrix(1, 5) + Val(Tb.Text)).ToString
            Case "hearts,12,17"
                TbHearts12.Text = (Prp_Hearts_DigitMatrix(2, 0) + Val(Tb.Text)).ToString
                TbHearts13.Text = (Prp_Hearts_DigitMatrix(2, 1) + Val(Tb.Text)).ToString
                TbHearts14.Text = (Prp_Hearts_DigitMatrix(2, 2) + Val(Tb.Text)).ToString
                TbHearts15.Text = (Prp_Hearts_DigitMatrix(2, 3) + Val(Tb.Text)).ToString
                TbHearts16.Text = (Prp_Hearts_DigitMatrix(2, 4) + Val(Tb.Text)).ToString
                TbHearts17.Text = (Prp_Hearts_DigitMatrix(2, 5) + Val(Tb.Text)).ToString
            Case "hearts,18,23"
                TbHearts18.Text = (Prp_Hearts_DigitMatrix(3, 0) + Val(Tb.Text)).ToString
                TbHearts19.Text = (Prp_Hearts_DigitMatrix(3, 1) + Val(Tb.Text)).ToString
                TbHearts20.Text = (Prp_Hearts_DigitMatrix(3, 2) + Val(Tb.Text)).ToString
                TbHearts21.Text = (Prp_Hearts_DigitMatrix(3, 3) + Val(Tb.Text)).ToString
                TbHearts22.Text = (Prp_Hearts_DigitMatrix(3, 4) + Val(Tb.Text)).ToString
                TbHearts23.Text = (Prp_Hearts_DigitMatrix(3, 5) + Val(Tb.Text)).ToString
            Case "hearts,24,29"
                TbHearts24.Text = (Prp_Hearts_DigitMatrix(4, 0) + Val(Tb.Text)).ToString
                TbHearts25.Text = (Prp_Hearts_DigitMatrix(4, 1) + Val(Tb.Text)).ToString
                TbHearts26.Text = (Prp_Hearts_DigitMatrix(4, 2) + Val(Tb.Text)).ToString
                TbHearts27.Text = (Prp_Hearts_DigitMatrix(4, 3) + Val(Tb.Text)).ToString
                TbHearts28.Text = (Prp_Hearts_DigitMatrix(4, 4) + Val(Tb.Text)).ToString
                TbHearts29.Text = (Prp_Hearts_DigitMatrix(4, 5) + Val(Tb.Text)).ToString

            ' Clubs close the list; each suit's five cases must stay in step with the tags set on
            ' its row boxes, or that row is left unchanged when its box is read.
            Case "clubs,0,5"
                TbClubs00.Text = (Prp_Clubs_DigitMatrix(0, 0) + Val(Tb.Text)).ToString
                TbClubs01.Text = (Prp_Clubs_DigitMatrix(0, 1) + Val(Tb.Text)).ToString
                TbClubs02.Text = (Prp_Clubs_DigitMatrix(0, 2) + Val(Tb.Text)).ToString
                TbClubs03.Text = (Prp_Clubs_DigitMatrix(0, 3) + Val(Tb.Text)).ToString
                TbClubs04.Text = (Prp_Clubs_DigitMatrix(0, 4) + Val(Tb.Text)).ToString
                TbClubs05.Text = (Prp_Clubs_DigitMatrix(0, 5) + Val(Tb.Text)).ToString
            Case "clubs,6,11"
                TbClubs06.Text = (Prp_Clubs_DigitMatrix(1, 0) + Val(Tb.Text)).ToString
                TbClubs07.Text = (Prp_Clubs_DigitMatrix(1, 1) + Val(Tb.Text)).ToString
                TbClubs08.Text = (Prp_Clubs_DigitMatrix(1, 2) + Val(Tb.Text)).ToString
                TbClubs09.Text = (Prp_Clubs_DigitMatrix(1, 3) + Val(Tb.Text)).ToString
                TbClubs10.Text = (Prp_Clubs_DigitMatrix(1, 4) + Val(Tb.Text)).ToString
                TbClubs11.Text = (Prp_Clubs_DigitMatrix(1, 5) + Val(Tb.Text)).ToString
            Case "clubs,12,17"
                TbClubs12.Text = (Prp_Clubs_DigitMatrix(2, 0) + Val(Tb.Text)).ToString
                TbClubs13.Text = (Prp_Clubs_DigitMatrix(2, 1) + Val(Tb.Text)).ToString
                TbClubs14.Text = (Prp_Clubs_DigitMatrix(2, 2) + Val(Tb.Text)).ToString
                TbClubs15.Text = (Prp_Clubs_DigitMatrix(2, 3) + Val(Tb.Text)).ToString
                TbClubs16.Text = (Prp_Clubs_DigitMatrix(2, 4) + Val(Tb.Text)).ToString
                TbClubs17.Text = (Prp_Clubs_DigitMatrix(2, 5) + Val(Tb.Text)).ToString
            Case "clubs,18,23"
                TbClubs18.Text = (Prp_Clubs_DigitMatrix(3, 0) + Val(Tb.Text)).ToString
                TbClubs19.Text = (Prp_Clubs_DigitMatrix(3, 1) + Val(Tb.Text)).ToString
                TbClubs20.Text = (Prp_Clubs_DigitMatrix(3, 2) + Val(Tb.Text)).ToString
                TbClubs21.Text = (Prp_Clubs_DigitMatrix(3, 3) + Val(Tb.Text)).ToString
                TbClubs22.Text = (Prp_Clubs_DigitMatrix(3, 4) + Val(Tb.Text)).ToString
                TbClubs23.Text = (Prp_Clubs_DigitMatrix(3, 5) + Val(Tb.Text)).ToString
            Case "clubs,24,29"
                TbClubs24.Text = (Prp_Clubs_DigitMatrix(4, 0) + Val(Tb.Text)).ToString
                TbClubs25.Text = (Prp_Clubs_DigitMatrix(4, 1) + Val(Tb.Text)).ToString
                TbClubs26.Text = (Prp_Clubs_DigitMatrix(4, 2) + Val(Tb.Text)).ToString
                TbClubs27.Text = (Prp_Clubs_DigitMatrix(4, 3) + Val(Tb.Text)).ToString
                TbClubs28.Text = (Prp_Clubs_DigitMatrix(4, 4) + Val(Tb.Text)).ToString
                TbClubs29.Text = (Prp_Clubs_DigitMatrix(4, 5) + Val(Tb.Text)).ToString

        End Select

        ' Runs once, after all six cells and their TextChanged blanking have been written, so the
        ' total is computed from the finished row rather than from a half-updated one.
        CalTotalTickets()
    End Sub

    'Raised when KeyUp event is fired
    'down/up/right/left keys are pressed to set focus in the next textbox
    Private Sub TbE_KeyUp(sender As Object, e As KeyEventArgs)
        ' The vertical value is applied on every key-up in a TbE box, including arrow keys that
        ' only move focus, and it is applied before focus moves.
        SetVerticalValue(sender)

        ' Each arrow key is checked in its own If, and one event carries one KeyCode, so at most
        ' one focus move happens per key-up.
        If e.KeyCode = Keys.Down Then
            Dim btn As TextBox = CType(sender, TextBox)
            ' The Tag holds this box's position number; Down looks for the box named TbE plus the
            ' next number, so Tag 3 selects TbE4.
            Dim idx As Integer = btn.Tag + 1
            ' Find with False searches only the form's own Controls collection, not child
            ' containers, so target boxes must sit directly on the form; when no box has that name
            ' the array is empty and focus stays where it is.
            Dim results As Control() = Controls.Find("TbE" & idx.ToString, False)
            If Not results Is Nothing Then
                If (results.Length > 0) Then
                    Dim BtnFound As TextBox = CType(results(0), TextBox)
                    BtnFound.Select()
                End If
            End If
        End If

        If e.KeyCode = Keys.Up Then
            Dim btn As TextBox = CType(sender, TextBox)
            ' Up mirrors Down with Tag minus 1; from Tag 0 the name becomes TbE-1, nothing is
            ' found and focus does not move.
            Dim idx As Integer = btn.Tag - 1
            Dim results As Control() = Controls.Find("TbE" & idx.ToString, False)
            If Not results Is Nothing Then
                If (results.Length > 0) Then
                    Dim BtnFound As TextBox = CType(results(0), TextBox)
                    BtnFound.Select()
                End If
            End If
        End If

        ' Left jumps to the box whose name ends in the number at index Tag, padded to two digits:
        ' Tag 0 gives Tb09 and Tag 2 gives Tb29.
        Dim ArrHorizontalLeft() As Integer = {9, 19, 29, 39, 49, 59, 69, 79, 89, 99}

        If e.KeyCode = Keys.Left Then
            Dim btn As TextBox = CType(sender, TextBox)
            ' Tag is used as an array index here, so Left and Right expect Tag values 0 to 9; any
            ' other value throws an index error before the search runs.
            Dim idx As Integer = ArrHorizontalLeft(btn.Tag)
            Dim results As Control() = Controls.Find("Tb" & Format(idx, "00"), False)
            If Not results Is Nothing Then
                If (results.Length > 0) Then
                    Dim BtnFound As TextBox = CType(results(0), TextBox)
                    BtnFound.Select()
                End If
            End If
        End If

        ' Right uses four-digit names padded by Format, so Tag 0 gives Tb0009 and Tag 2 gives
        ' Tb2029.
        Dim ArrHorizontalRight() As Integer = {9, 1019, 2029, 3039, 4049, 5059, 6069, 7079, 8089, 9099}

        If e.KeyCode = Keys.Right Then
            Dim btn As TextBox = CType(sender, TextBox)
            Dim idx As Integer = ArrHorizontalRight(btn.Tag)
            Dim results As Control() = Controls.Find("Tb" & Format(idx, "0000"), False)
            If Not results Is Nothing Then
                If (results.Length > 0) Then
                    Dim BtnFound As TextBox = CType(results(0), TextBox)
                    BtnFound.Select()
                End If
            End If
        End If
    End Sub
    'Clears all digit values
    Private Sub BtnClear_Click(sender As Object, e As EventArgs) Handles BtnClear.Click
        ClearDigitsValues()
    End Sub
    'Empties a cell whose value is below 1
    Private Sub Tb_TextChanged(sender As Object, e As EventArgs) Handles TbSpades04.TextChanged, TbSpades03.TextChanged, TbSpades02.TextChanged, TbSpades05.TextChanged, TbSpades00.TextChanged, TbSpades01.TextChanged, TbSpades25.TextChanged, TbSpades24.TextChanged, TbSpades29.TextChanged, TbSpades26.TextChanged, TbSpades27.TextChanged, TbSpades28.TextChanged, TbSpades19.TextChanged, TbSpades18.TextChanged, TbSpades23.TextChanged, TbSpades20.TextChanged, TbSpades21.TextChanged, TbSpades22.TextChanged, TbSpades13.TextChanged, TbSpades12.TextChanged, TbSpades17.TextChanged, TbSpades14.TextChanged, TbSpades15.TextChanged, TbSpades16.TextChanged, TbSpades07.TextChanged, TbSpades06.TextChanged, TbSpades11.TextChanged, TbSpades08.TextChanged, TbSpades09.TextChanged, TbSpades10.TextChanged, TbDiamonds25.TextChanged, TbDiamonds24.TextChanged, TbDiamonds29.TextChanged, TbDiamonds26.TextChanged, TbDiamonds27.TextChanged, TbDiamonds28.TextChanged, TbDiamonds19.TextChanged, TbDiamonds18.TextChanged, TbDiamonds23.TextChanged, TbDiamonds20.TextChanged, TbDiamonds21.TextChanged, TbDiamonds22.TextChanged, TbDiamonds13.TextChanged, TbDiamonds12.TextChanged, TbDiamonds17.TextChanged, TbDiamonds14.TextChanged, TbDiamonds15.TextChanged, TbDiamonds16.TextChanged, TbDiamonds07.TextChanged, TbDiamonds06.TextChanged, TbDiamonds11.TextChanged, TbDiamonds08.TextChanged, TbDiamonds09.TextChanged, TbDiamonds10.TextChanged, TbDiamonds01.TextChanged, TbDiamonds00.TextChanged, TbDiamonds05.TextChanged, TbDiamonds02.TextChanged, TbDiamonds03.TextChanged, TbDiamonds04.TextChanged, TbHearts25.TextChanged, TbHearts24.TextChanged, TbHearts29.TextChanged, TbHearts26.TextChanged, TbHearts27.TextChanged, TbHearts28.TextChanged, TbHearts19.TextChanged, TbHearts18.TextChanged, TbHearts23.TextChanged, TbHearts20.TextChanged, TbHearts21.TextChanged, TbHearts22.TextChanged, TbHearts13.TextChanged, TbHearts12.TextChanged, TbHearts17.TextChanged, TbHearts14.TextChanged, TbHearts15.TextChanged, TbHearts16.TextChanged, TbHearts07.TextChanged, TbHearts06.TextChanged, TbHearts11.TextChanged, TbHearts08.TextChanged, TbHearts09.TextChanged, TbHearts10.TextChanged, TbHearts01.TextChanged, TbHearts00.TextChanged, TbHearts05.TextChanged, TbHearts02.TextChanged, TbHearts03.TextChanged, TbHearts04.TextChanged, TbClubs25.TextChanged, TbClubs24.TextChanged, TbClubs29.TextChanged, TbClubs26.TextChanged, TbClubs27.TextChanged, TbClubs28.TextChanged, TbClubs19.TextChanged, TbClubs18.TextChanged, TbClubs23.TextChanged, TbClubs20.TextChanged, TbClubs21.TextChanged, TbClubs22.TextChanged, TbClubs13.TextChanged, TbClubs12.TextChanged, TbClubs17.TextChanged, TbClubs14.TextChanged, TbClubs15.TextChanged, TbClubs16.TextChanged, TbClubs07.TextChanged, TbClubs06.TextChanged, TbClubs11.TextChanged, TbClubs08.TextChanged, TbClubs09.TextChanged, TbClubs10.TextChanged, TbClubs01.TextChanged, TbClubs00.TextChanged, TbClubs05.TextChanged, TbClubs02.TextChanged, TbClubs03.TextChanged, TbClubs04.TextChanged, TbSpades0005.TextChanged, TbHearts0005.TextChanged, TbHearts0611.TextChanged, TbSpades0611.TextChanged, TbHearts1217.TextChanged, TbSpades1217.TextChanged, TbHearts2429.TextChanged, TbSpades2429.TextChanged, TbHearts1823.TextChanged, TbSpades1823.TextChanged, TbClubs2429.TextChanged, TbDiamonds2429.TextChanged, TbClubs1823.TextChanged, TbDiamonds1823.TextChanged, TbClubs1217.TextChanged, TbDiamonds1217.TextChanged, TbClubs0611.TextChanged, TbDiamonds0611.TextChanged, TbClubs0005.TextChanged, TbDiamonds0005.TextChanged
        ' Shared by every cell and by the twenty row boxes such as TbSpades0005, so a row box
        ' whose value is below 1 is emptied too.
        Dim Tb As TextBox = CType(sender, TextBox)
        ' Val reads only the leading number, so "", "0" and text that starts with a non-digit all
        ' count as 0 and are cleared, while "05" is 5 and stays as typed. Values written by
        ' SetHorizontalValue pass through here, so a sum of 0 shows as a blank cell.
        If Val(Tb.Text) < 1 Then Tb.Text = ""
    End Sub

    'Executes when a key is pressed in a cell; only digits and control keys are accepted
    Private Sub Tb_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TbSpades04.KeyPress, TbSpades03.KeyPress, TbSpades02.KeyPress, TbSpades05.KeyPress, TbSpades00.KeyPress, TbSpades01.KeyPress, TbSpades25.KeyPress, TbSpades24.KeyPress, TbSpades29.KeyPress, TbSpades26.KeyPress, TbSpades27.KeyPress, TbSpades28.KeyPress, TbSpades19.KeyPress, TbSpades18.KeyPress, TbSpades23.KeyPress, TbSpades20.KeyPress, TbSpades21.KeyPress, TbSpades22.KeyPress, TbSpades13.KeyPress, TbSpades12.KeyPress, TbSpades17.KeyPress, TbSpades14.KeyPress, TbSpades15.KeyPress, TbSpades16.KeyPress, TbSpades07.KeyPress, TbSpades06.KeyPress, TbSpades11.KeyPress, TbSpades08.KeyPress, TbSpades09.KeyPress, TbSpades10.KeyPress, TbDiamonds25.KeyPress, TbDiamonds24.KeyPress, TbDiamonds29.KeyPress, TbDiamonds26.KeyPress, TbDiamonds27.KeyPress, TbDiamonds28.KeyPress, TbDiamonds19.KeyPress, TbDiamonds18.KeyPress, TbDiamonds23.KeyPress, TbDiamonds20.KeyPress, TbDiamonds21.KeyPress, TbDiamonds22.KeyPress, TbDiamonds13.KeyPress, TbDiamonds12.KeyPress, TbDiamonds17.KeyPress, TbDiamonds14.KeyPress, TbDiamonds15.KeyPress, TbDiamonds16.KeyPress, TbDiamonds07.KeyPress, TbDiamonds06.KeyPress, TbDiamonds11.KeyPress, TbDiamonds08.KeyPress, TbDiamonds09.KeyPress, TbDiamonds10.KeyPress, TbDiamonds01.KeyPress, TbDiamonds00.KeyPress, TbDiamonds05.KeyPress, TbDiamonds02.KeyPress, TbDiamonds03.KeyPress, TbDiamonds04.KeyPress, TbHearts25.KeyPress, TbHearts24.KeyPress, TbHearts29.KeyPress, TbHearts26.KeyPress, TbHearts27.KeyPress, TbHearts28.KeyPress, TbHearts19.KeyPress, TbHearts18.KeyPress, TbHearts23.KeyPress, TbHearts20.KeyPress, TbHearts21.KeyPress, TbHearts22.KeyPress, TbHearts13.KeyPress, TbHearts12.KeyPress, TbHearts17.KeyPress, TbHearts14.KeyPress, TbHearts15.KeyPress, TbHearts16.KeyPress, TbHearts07.KeyPress, TbHearts06.KeyPress, TbHearts11.KeyPress, TbHearts08.KeyPress, TbHearts09.KeyPress, TbHearts10.KeyPress, TbHearts01.KeyPress, TbHearts00.KeyPress, TbHearts05.KeyPress, TbHearts02.KeyPress, TbHearts03.KeyPress, TbHearts04.KeyPress, TbClubs25.KeyPress, TbClubs24.KeyPress, TbClubs29.KeyPress, TbClubs26.KeyPress, TbClubs27.KeyPress, TbClubs28.KeyPress, TbClubs19.KeyPress, TbClubs18.KeyPress, TbClubs23.KeyPress, TbClubs20.KeyPress, TbClubs21.KeyPress, TbClubs22.KeyPress, TbClubs13.KeyPress, TbClubs12.KeyPress, TbClubs17.KeyPress, TbClubs14.KeyPress, TbClubs15.KeyPress, TbClubs16.KeyPress, TbClubs07.KeyPress, TbClubs06.KeyPress, TbClubs11.KeyPress, TbClubs08.KeyPress, TbClubs09.KeyPress, TbClubs10.KeyPress, TbClubs01.KeyPress, TbClubs00.KeyPress, TbClubs05.KeyPress, TbClubs02.KeyPress, TbClubs03.KeyPress, TbClubs04.KeyPress

        ' The flag is set on every key press that reaches a cell, before filtering, so even a
        ' rejected character sets it; nothing here clears it.
        Prp_CalDigitValue = True
        Dim Tb As TextBox = CType(sender, TextBox)

        If e.KeyChar = Convert.ToChar(Keys.Back) Then
            ' KeyPress runs before the box applies the key, so selecting everything first makes
            ' Backspace erase the whole cell instead of one digit.
            Tb.SelectAll()
        End If

        ' Setting Handled stops the box from inserting the character. Digits and control
        ' characters such as Backspace pass through, so letters, signs, spaces and decimal points
        ' are blocked.
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) Then
            e.Handled = True
        End If

    End Sub


#End Region
End Class
