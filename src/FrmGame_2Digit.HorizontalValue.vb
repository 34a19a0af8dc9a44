' Keeps a 10 by 10 grid of two-digit text boxes (Tb00 to Tb99) in step with ten column entry boxes
' (TbE0 to TbE9) and ten row entry boxes (Tb0009 to Tb9099). Releasing a key in a row box rewrites
' every cell of that row from Prp_DigitMatrix plus the matching column box and the row box, then
' calls CalTotalTickets. Arrow keys move focus between the row boxes, the column boxes and the
' grid by building a control name from the sender's Tag and looking it up with Controls.Find. The
' navigation and recompute code depends on the Tags following one pattern: column boxes hold 0 to
' 9, and row boxes hold 9, 1019, 2029 and so on up to 9099. A shared TextChanged handler blanks
' any box whose numeric value is below 1.
Imports System.Media
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports System.IO.Ports
Imports System.Math
Partial Public Class FrmGame_2Digit
    Inherits Form

#Region " %%% กลุ่มเลข 10 ตัว 00_09, 10_19, ..., 90_99 %%% "

    ''' <summary>
    ''' Rewrites one grid row. Each cell Tb(R)(C) becomes Prp_DigitMatrix(R, C) + Val(TbE(C)) +
    ''' Val(row box), so the row box value is added to all ten cells. Example: if Prp_DigitMatrix(2,
    ''' 3) is 5, TbE3 holds "10" and Tb2029 holds "20", then Tb23 becomes 35.
    ''' </summary>
    Private Sub SetHorizontalValue(Tb As TextBox)
        ' Tag is an Object compared numerically. The first row box is tagged 9 rather than 0009,
        ' because a leading-zero number reads as 9. A Tag matching no case changes no cells, but
        ' CalTotalTickets still runs.
        Select Case Tb.Tag '9=ช่อง 00-09 ของตัว e
            Case 9
                ' Val returns 0 for empty or non-numeric text, so a blank column or row box adds
                ' nothing. A cell that works out to 0 is then blanked by the TextChanged handler
                ' below.
                Tb00.Text = Prp_DigitMatrix(0, 0) + Val(TbE0.Text) + Val(Tb.Text)
                Tb01.Text = Prp_DigitMatrix(0, 1) + Val(TbE1.Text) + Val(Tb.Text)
                Tb02.Text = Prp_DigitMatrix(0, 2) + Val(TbE2.Text) + Val(Tb.Text)
                Tb03.Text = Prp_DigitMatrix(0, 3) + Val(TbE3.Text) + Val(Tb.Text)
                Tb04.Text = Prp_DigitMatrix(0, 4) + Val(TbE4.Text) + Val(Tb.Text)
                Tb05.Text = Prp_DigitMatrix(0, 5) + Val(TbE5.Text) + Val(Tb.Text)
                Tb06.Text = Prp_DigitMatrix(0, 6) + Val(TbE6.Text) + Val(Tb.Text)
                Tb07.Text = Prp_DigitMatrix(0, 7) + Val(TbE7.Text) + Val(Tb.Text)
                Tb08.Text = Prp_DigitMatrix(0, 8) + Val(TbE8.Text) + Val(Tb.Text)
                Tb09.Text = Prp_DigitMatrix(0, 9) + Val(TbE9.Text) + Val(Tb.Text)
            Case 1019
                Tb10.Text = Prp_DigitMatrix(1, 0) + Val(TbE0.Text) + Val(Tb.Text)
                Tb11.Text = Prp_DigitMatrix(1, 1) + Val(TbE1.Text) + Val(Tb.Text)
                Tb12.Text = Prp_DigitMatrix(1, 2) + Val(TbE2.Text) + Val(Tb.Text)
                Tb13.Text = Prp_DigitMatrix(1, 3) + Val(TbE3.Text) + Val(Tb.Text)
                Tb14.Text = Prp_DigitMatrix(1, 4) + Val(TbE4.Text) + Val(Tb.Text)
                Tb15.Text = Prp_DigitMatrix(1, 5) + Val(TbE5.Text) + Val(Tb.Text)
                Tb16.Text = Prp_DigitMatrix(1, 6) + Val(TbE6.Text) + Val(Tb.Text)
                Tb17.Text = Prp_DigitMatrix(1, 7) + Val(TbE7.Text) + Val(Tb.Text)
                Tb18.Text = Prp_DigitMatrix(1, 8) + Val(TbE8.Text) + Val(Tb.Text)
                Tb19.Text = Prp_DigitMatrix(1, 9) + Val(TbE9.Text) + Val(Tb.Text)
            Case 2029
                Tb20.Text = Prp_DigitMatrix(2, 0) + Val(TbE0.Text) + Val(Tb.Text)
                Tb21.Text = Prp_DigitMatrix(2, 1) + Val(TbE1.Text) + Val(Tb.Text)
                Tb22.Text = Prp_DigitMatrix(2, 2) + Val(TbE2.Text) + Val(Tb.Text)
                Tb23.Text = Prp_DigitMatrix(2, 3) + Val(TbE3.Text) + Val(Tb.Text)
                Tb24.Text = Prp_DigitMatrix(2, 4) + Val(TbE4.Text) + Val(Tb.Text)
                Tb25.Text = Prp_DigitMatrix(2, 5) + Val(TbE5.Text) + Val(Tb.Text)
                Tb26.Text = Prp_DigitMatrix(2, 6) + Val(TbE6.Text) + Val(Tb.Text)
                Tb27.Text = Prp_DigitMatrix(2, 7) + Val(TbE7.Text) + Val(Tb.Text)
                Tb28.Text = Prp_DigitMatrix(2, 8) + Val(TbE8.Text) + Val(Tb.Text)
                Tb29.Text = Prp_DigitMatrix(2, 9) + Val(TbE9.Text) + Val(Tb.Text)
            Case 3039
                Tb30.Text = Prp_DigitMatrix(3, 0) + Val(TbE0.Text) + Val(Tb.Text)
                Tb31.Text = Prp_DigitMatrix(3, 1) + Val(TbE1.Text) + Val(Tb.Text)
                Tb32.Text = Prp_DigitMatrix(3, 2) + Val(TbE2.Text) + Val(Tb.Text)
                Tb33.Text = Prp_DigitMatrix(3, 3) + Val(TbE3.Text) + Val(Tb.Text)
                Tb34.Text = Prp_DigitMatrix(3, 4) + Val(TbE4.Text) + Val(Tb.Text)
                Tb35.Text = Prp_DigitMatrix(3, 5) + Val(TbE5.Text) + Val(Tb.Text)
                Tb36.Text = Prp_DigitMatrix(3, 6) + Val(TbE6.Text) + Val(Tb.Text)
                Tb37.Text = Prp_DigitMatrix(3, 7) + Val(TbE7.Text) + Val(Tb.Text)
                Tb38.Text = Prp_DigitMatrix(3, 8) + Val(TbE8.Text) + Val(Tb.Text)
                Tb39.Text = Prp_DigitMatrix(3, 9) + Val(TbE9.Text) + Val(Tb.Text)
            Case 4049
                Tb40.Text = Prp_DigitMatrix(4, 0) + Val(TbE0.Text) + Val(Tb.Text)
                Tb41.Text = Prp_DigitMatrix(4, 1) + Val(TbE1.Text) + Val(Tb.Text)
                Tb42.Text = Prp_DigitMatrix(4, 2) + Val(TbE2.Text) + Val(Tb.Text)
                Tb43.Text = Prp_DigitMatrix(4, 3) + Val(TbE3.Text) + Val(Tb.Text)
                Tb44.Text = Prp_DigitMatrix(4, 4) + Val(TbE4.Text) + Val(Tb.Text)
                Tb45.Text = Prp_DigitMatrix(4, 5) + Val(TbE5.Text) + Val(Tb.Text)
                Tb46.Text = Prp_DigitMatrix(4, 6) + Val(TbE6.Text) + Val(Tb.Text)
                Tb47.Text = Prp_DigitMatrix(4, 7) + Val(TbE7.Text) + Val(Tb.Text)
                Tb48.Text = Prp_DigitMatrix(4, 8) + Val(TbE8.Text) + Val(Tb.Text)
                Tb49.Text = Prp_DigitMatrix(4, 9) + Val(TbE9.Text) + Val(Tb.Text)
            Case 5059
                Tb50.Text = Prp_DigitMatrix(5, 0) + Val(TbE0.Text) + Val(Tb.Text)
                Tb51.Text = Prp_DigitMatrix(5, 1) + Val(TbE1.Text) + Val(Tb.Text)
                Tb52.Text = Prp_DigitMatrix(5, 2) + Val(TbE2.Text) + Val(Tb.Text)
                Tb53.Text = Prp_DigitMatrix(5, 3) + Val(TbE3.Text) + Val(Tb.Text)
                Tb54.Text = Prp_DigitMatrix(5, 4) + Val(TbE4.Text) + Val(Tb.Text)
                Tb55.Text = Prp_DigitMatrix(5, 5) + Val(TbE5.Text) + Val(Tb.Text)
                Tb56.Text = Prp_DigitMatrix(5, 6) + Val(TbE6.Text) + Val(Tb.Text)
                Tb57.Text = Prp_DigitMatrix(5, 7) + Val(TbE7.Text) + Val(Tb.Text)
                Tb58.Text = Prp_DigitMatrix(5, 8) + Val(TbE8.Text) + Val(Tb.Text)
                Tb59.Text = Prp_DigitMatrix(5, 9) + Val(TbE9.Text) + Val(Tb.Text)
            Case 6069
                Tb60.Text = Prp_DigitMatrix(6, 0) + Val(TbE0.Text) + Val(Tb.Text)
                Tb61.Text = Prp_DigitMatrix(6, 1) + Val(TbE1.Text) + Val(Tb.Text)
                Tb62.Text = Prp_DigitMatrix(6, 2) + Val(TbE2.Text) + Val(Tb.Text)
                Tb63.Text = Prp_DigitMatrix(6, 3) + Val(TbE3.Text) + Val(Tb.Text)
                Tb64.Text = Prp_DigitMatrix(6, 4) + Val(TbE4.Text) + Val(Tb.Text)
                Tb65.Text = Prp_DigitMatrix(6, 5) + Val(TbE5.Text) + Val(Tb.Text)
                Tb66.Text = Prp_DigitMatrix(6, 6) + Val(TbE6.Text) + Val(Tb.Text)
                Tb67.Text = Prp_DigitMatrix(6, 7) + Val(TbE7.Text) + Val(Tb.Text)
                Tb68.Text = Prp_DigitMatrix(6, 8) + Val(TbE8.Text) + Val(Tb.Text)
                Tb69.Text = Prp_DigitMatrix(6, 9) + Val(TbE9.Text) + Val(Tb.Text)
            Case 7079
                Tb70.Text = Prp_DigitMatrix(7, 0) + Val(TbE0.Text) + Val(Tb.Text)
                Tb71.Text = Prp_DigitMatrix(7, 1) + Val(TbE1.Text) + Val(Tb.Text)
                Tb72.Text = Prp_DigitMatrix(7, 2) + Val(TbE2.Text) + Val(Tb.Text)
                Tb73.Text = Prp_DigitMatrix(7, 3) + Val(TbE3.Text) + Val(Tb.Text)
                Tb74.Text = Prp_DigitMatrix(7, 4) + Val(TbE4.Text) + Val(Tb.Text)
                Tb75.Text = Prp_DigitMatrix(7, 5) + Val(TbE5.Text) + Val(Tb.Text)
                Tb76.Text = Prp_DigitMatrix(7, 6) + Val(TbE6.Text) + Val(Tb.Text)
                Tb77.Text = Prp_DigitMatrix(7, 7) + Val(TbE7.Text) + Val(Tb.Text)
                Tb78.Text = Prp_DigitMatrix(7, 8) + Val(TbE8.Text) + Val(Tb.Text)
                Tb79.Text = Prp_DigitMatrix(7, 9) + Val(TbE9.Text) + Val(Tb.Text)
            Case 8089
                Tb80.Text = Prp_DigitMatrix(8, 0) + Val(TbE0.Text) + Val(Tb.Text)
                Tb81.Text = Prp_DigitMatrix(8, 1) + Val(TbE1.Text) + Val(Tb.Text)
                Tb82.Text = Prp_DigitMatrix(8, 2) + Val(TbE2.Text) + Val(Tb.Text)
                Tb83.Text = Prp_DigitMatrix(8, 3) + Val(TbE3.Text) + Val(Tb.Text)
                Tb84.Text = Prp_DigitMatrix(8, 4) + Val(TbE4.Text) + Val(Tb.Text)
                Tb85.Text = Prp_DigitMatrix(8, 5) + Val(TbE5.Text) + Val(Tb.Text)
                Tb86.Text = Prp_DigitMatrix(8, 6) + Val(TbE6.Text) + Val(Tb.Text)
                Tb87.Text = Prp_DigitMatrix(8, 7) + Val(TbE7.Text) + Val(Tb.Text)
                Tb88.Text = Prp_DigitMatrix(8, 8) + Val(TbE8.Text) + Val(Tb.Text)
                Tb89.Text = Prp_DigitMatrix(8, 9) + Val(TbE9.Text) + Val(Tb.Text)
            Case 9099
                Tb90.Text = Prp_DigitMatrix(9, 0) + Val(TbE0.Text) + Val(Tb.Text)
                Tb91.Text = Prp_DigitMatrix(9, 1) + Val(TbE1.Text) + Val(Tb.Text)
                Tb92.Text = Prp_DigitMatrix(9, 2) + Val(TbE2.Text) + Val(Tb.Text)
                Tb93.Text = Prp_DigitMatrix(9, 3) + Val(TbE3.Text) + Val(Tb.Text)
                Tb94.Text = Prp_DigitMatrix(9, 4) + Val(TbE4.Text) + Val(Tb.Text)
                Tb95.Text = Prp_DigitMatrix(9, 5) + Val(TbE5.Text) + Val(Tb.Text)
                Tb96.Text = Prp_DigitMatrix(9, 6) + Val(TbE6.Text) + Val(Tb.Text)
                Tb97.Text = Prp_DigitMatrix(9, 7) + Val(TbE7.Text) + Val(Tb.Text)
                Tb98.Text = Prp_DigitMatrix(9, 8) + Val(TbE8.Text) + Val(Tb.Text)
                Tb99.Text = Prp_DigitMatrix(9, 9) + Val(TbE9.Text) + Val(Tb.Text)
        End Select
        ' Runs after every recompute, so any total it builds reflects the cells just written.
        CalTotalTickets()
    End Sub

    ''' <summary>
    ''' KeyUp fires for every key, arrows included, so the column recalculation also runs after
    ''' plain navigation.
    ''' </summary>
    Private Sub TbE_KeyUp(sender As Object, e As KeyEventArgs) Handles TbE0.KeyUp, TbE1.KeyUp, TbE2.KeyUp, TbE3.KeyUp, TbE4.KeyUp, TbE5.KeyUp, TbE6.KeyUp, TbE7.KeyUp, TbE8.KeyUp, TbE9.KeyUp
        SetVerticalValue(sender)
    End Sub

    Private Sub TbE_KeyDown(sender As Object, e As KeyEventArgs) Handles TbE0.KeyDown, TbE1.KeyDown, TbE2.KeyDown, TbE3.KeyDown, TbE4.KeyDown, TbE5.KeyDown, TbE6.KeyDown, TbE7.KeyDown, TbE8.KeyDown, TbE9.KeyDown
        ' Down moves to the next column box by adding 1 to the Tag. From TbE9 the name "TbE10" is
        ' not found, the array is empty and focus stays put.
        If e.KeyCode = Keys.Down Then
            Dim Tb As TextBox = sender
            Dim RowIndex As Integer = Tb.Tag + 1
            ' Passing False searches only the form's direct children, so these boxes must sit
            ' directly on the form to be found.
            Dim TB_Foucs() As Control = Me.Controls.Find("TbE" & RowIndex.ToString(), False)
            If Not TB_Foucs Is Nothing Then
                If TB_Foucs.Length > 0 Then
                    Dim N_Tb As TextBox = TB_Foucs(0)
                    N_Tb.Select()
                End If
            End If
        End If
        If e.KeyCode = Keys.Up Then
            Dim Tb As TextBox = sender
            ' Up subtracts 1. From TbE0 the name is "TbE-1", nothing matches and focus stays put.
            Dim RowIndex As Integer = Tb.Tag - 1
            Dim TB_Foucs() As Control = Me.Controls.Find("TbE" & RowIndex.ToString(), False)
            If Not TB_Foucs Is Nothing Then
                If TB_Foucs.Length > 0 Then
                    Dim N_Tb As TextBox = TB_Foucs(0)
                    N_Tb.Select()
                End If
            End If
        End If

        ' Built on every key press, whichever key it is. The Tag must be 0 to 9 because it indexes
        ' this ten-element array.
        Dim Pos9 As Integer() = New Integer() {9, 19, 29, 39, 49, 59, 69, 79, 89, 99}
        ' Left jumps from column box n to the last cell of grid row n. Example: Tag 3 gives 39, so
        ' "Tb39" is painted orange and selected.
        If e.KeyCode = Keys.Left Then
            Dim Tb As TextBox = sender
            Dim ColIndex = Pos9(Tb.Tag)
            Dim TB_Foucs() As Control = Me.Controls.Find("Tb" & Format(ColIndex, "00"), False)
            If Not TB_Foucs Is Nothing Then
                If TB_Foucs.Length > 0 Then
                    Dim N_Tb As TextBox = TB_Foucs(0)
                    N_Tb.BackColor = Color.Orange
                    N_Tb.Select()
                End If
            End If
        End If
        ' Maps a column box Tag to the row box with the same leading digit.
        Dim Pos00 As Integer() = New Integer() {9, 1019, 2029, 3039, 4049, 5059, 6069, 7079, 8089, 9099}
        If e.KeyCode = Keys.Right Then
            Dim Tb As TextBox = sender
            ' Example: Tag 3 gives 3039, so the target is "Tb3039". Tag 0 gives 9, and the "0000"
            ' format turns it back into "Tb0009".
            Dim ColIndex = Pos00(Tb.Tag)
            Dim TB_Foucs() As Control = Me.Controls.Find("Tb" & Format(ColIndex, "0000"), False)
            If Not TB_Foucs Is Nothing Then
                If TB_Foucs.Length > 0 Then
                    Dim N_Tb As TextBox = TB_Foucs(0)
                    N_Tb.Select()
                End If
            End If
        End If
    End Sub

    Private Sub BtnClear_Click(sender As Object, e As EventArgs) Handles BtnClear.Click
        ClearDigitsValues()
    End Sub

    '*** Horizontal 9 ช่อง ( 00-09, 10-19,....,90-99 )

    Private Sub Tb0009_9099_KeyUp(sender As Object, e As KeyEventArgs) Handles Tb0009.KeyUp, Tb1019.KeyUp, Tb2029.KeyUp, Tb3039.KeyUp, Tb4049.KeyUp, Tb5059.KeyUp, Tb6069.KeyUp, Tb7079.KeyUp, Tb8089.KeyUp, Tb9099.KeyUp
        ' Recomputes the whole row on each key release in a row box, so the cells follow every
        ' keystroke.
        SetHorizontalValue(sender)
    End Sub

    Private Sub Tb0009_9099_KeyDown(sender As Object, e As KeyEventArgs) Handles Tb0009.KeyDown, Tb1019.KeyDown, Tb2029.KeyDown, Tb3039.KeyDown, Tb4049.KeyDown, Tb5059.KeyDown, Tb6069.KeyDown, Tb7079.KeyDown, Tb8089.KeyDown, Tb9099.KeyDown
        If e.KeyCode = Keys.Down Then
            Dim Tb As TextBox = sender
            ' Adding 1010 steps through the row box Tags: 9 becomes 1019, and 1019 becomes 2029.
            ' From 9099 the result is 10109, which formats as "Tb10109". No box has that name, so
            ' focus stays put.
            Dim RowIndex As Integer = Tb.Tag + 1010
            Dim TB_Foucs() As Control = Me.Controls.Find("Tb" & Format(RowIndex, "0000"), False)
            If Not TB_Foucs Is Nothing Then
                If TB_Foucs.Length > 0 Then
                    Dim N_Tb As TextBox = TB_Foucs(0)
                    N_Tb.Select()
                End If
            End If
        End If
        If e.KeyCode = Keys.Up Then
            Dim Tb As TextBox = sender
            ' Example: 1019 minus 1010 is 9, which formats as "Tb0009". From 9 the result is
            ' -1001, which formats as "Tb-1001" and matches nothing.
            Dim RowIndex As Integer = Tb.Tag - 1010
            Dim TB_Foucs() As Control = Me.Controls.Find("Tb" & Format(RowIndex, "0000"), False)
            If Not TB_Foucs Is Nothing Then
                If TB_Foucs.Length > 0 Then
                    Dim N_Tb As TextBox = TB_Foucs(0)
                    N_Tb.Select()
                End If
            End If
        End If

        ' An identity table, so the row digit maps straight to the column box with the same
        ' number.
        Dim Pos9 As Integer() = New Integer() {0, 1, 2, 3, 4, 5, 6, 7, 8, 9}
        If e.KeyCode = Keys.Left Then
            Dim Tb As TextBox = sender
            ' Formatting the Tag to four digits makes its first character the row digit. Example:
            ' 3039 gives "3", so focus goes to TbE3. Tag 9 gives "0009", so focus goes to TbE0.
            Dim ColIndex = Pos9(CInt(Mid(Format(Val(Tb.Tag), "0000"), 1, 1)))
            Dim TB_Foucs() As Control = Me.Controls.Find("TbE" & ColIndex.ToString(), False)
            If Not TB_Foucs Is Nothing Then
                If TB_Foucs.Length > 0 Then
                    Dim N_Tb As TextBox = TB_Foucs(0)
                    N_Tb.Select()
                End If
            End If
        End If

        ' Maps a row digit to the first cell of that grid row.
        Dim Pos9L As Integer() = New Integer() {0, 10, 20, 30, 40, 50, 60, 70, 80, 90}
        If e.KeyCode = Keys.Right Then
            Dim Tb As TextBox = sender
            ' Example: row digit 3 gives 30, so "Tb30" is painted orange and selected. Row digit 0
            ' gives 0, which the "00" format turns into "Tb00".
            Dim ColIndex = Pos9L(CInt(Mid(Format(Val(Tb.Tag), "0000"), 1, 1)))
            Dim TB_Foucs() As Control = Me.Controls.Find("Tb" & Format(ColIndex, "00"), False)
            If Not TB_Foucs Is Nothing Then
                If TB_Foucs.Length > 0 Then
                    Dim N_Tb As TextBox = TB_Foucs(0)
                    N_Tb.BackColor = Color.Orange
                    N_Tb.Select()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all hundred cells, the twenty entry boxes, TbLP and TbTsnResult.
    ''' </summary>
    Private Sub Tb00_99_TextChanged(sender As Object, e As EventArgs) Handles Tb00.TextChanged, Tb01.TextChanged, Tb02.TextChanged, Tb03.TextChanged, Tb04.TextChanged, Tb05.TextChanged, Tb06.TextChanged, Tb07.TextChanged, Tb08.TextChanged, Tb09.TextChanged, Tb10.TextChanged, Tb11.TextChanged, Tb12.TextChanged, Tb13.TextChanged, Tb14.TextChanged, Tb15.TextChanged, Tb16.TextChanged, Tb17.TextChanged, Tb18.TextChanged, Tb19.TextChanged, Tb20.TextChanged, Tb21.TextChanged, Tb22.TextChanged, Tb23.TextChanged, Tb24.TextChanged, Tb25.TextChanged, Tb26.TextChanged, Tb27.TextChanged, Tb28.TextChanged, Tb29.TextChanged, Tb30.TextChanged, Tb31.TextChanged, Tb32.TextChanged, Tb33.TextChanged, Tb34.TextChanged, Tb35.TextChanged, Tb36.TextChanged, Tb37.TextChanged, Tb38.TextChanged, Tb39.TextChanged, Tb40.TextChanged, Tb41.TextChanged, Tb42.TextChanged, Tb43.TextChanged, Tb44.TextChanged, Tb45.TextChanged, Tb46.TextChanged, Tb47.TextChanged, Tb48.TextChanged, Tb49.TextChanged, Tb50.TextChanged, Tb51.TextChanged, Tb52.TextChanged, Tb53.TextChanged, Tb54.TextChanged, Tb55.TextChanged, Tb56.TextChanged, Tb57.TextChanged, Tb58.TextChanged, Tb59.TextChanged, Tb60.TextChanged, Tb61.TextChanged, Tb62.TextChanged, Tb63.TextChanged, Tb64.TextChanged, Tb65.TextChanged, Tb66.TextChanged, Tb67.TextChanged, Tb68.TextChanged, Tb69.TextChanged, Tb70.TextChanged, Tb71.TextChanged, Tb72.TextChanged, Tb73.TextChanged, Tb74.TextChanged, Tb75.TextChanged, Tb76.TextChanged, Tb77.TextChanged, Tb78.TextChanged, Tb79.TextChanged, Tb80.TextChanged, Tb81.TextChanged, Tb82.TextChanged, Tb83.TextChanged, Tb84.TextChanged, Tb85.TextChanged, Tb86.TextChanged, Tb87.TextChanged, Tb88.TextChanged, Tb89.TextChanged, Tb90.TextChanged, Tb91.TextChanged, Tb92.TextChanged, Tb93.TextChanged, Tb94.TextChanged, Tb95.TextChanged, Tb96.TextChanged, Tb97.TextChanged, Tb98.TextChanged, Tb99.TextChanged, TbE0.TextChanged, TbE1.TextChanged, TbE2.TextChanged, TbE3.TextChanged, TbE4.TextChanged, TbE5.TextChanged, TbE6.TextChanged, TbE7.TextChanged, TbE8.TextChanged, TbE9.TextChanged, Tb0009.TextChanged, Tb1019.TextChanged, Tb2029.TextChanged, Tb3039.TextChanged, Tb4049.TextChanged, Tb5059.TextChanged, Tb6069.TextChanged, Tb7079.TextChanged, Tb8089.TextChanged, Tb9099.TextChanged, TbLP.TextChanged, TbTsnResult.TextChanged
        Dim sTb As TextBox = sender
        ' Any text whose Val is below 1 is cleared, including empty text, 0, negatives, fractions
        ' such as 0.5 and non-numeric input. Clearing raises TextChanged again, but Val("") is 0,
        ' so the box stays empty.
        If Val(sTb.Text) < 1 Then sTb.Text = ""
    End Sub

#End Region


End Class
