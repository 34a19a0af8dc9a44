' Rebuilds one column of a ten-by-ten grid of text boxes whenever the box passed in, whose Tag
' picks the column from 0 to 9, supplies a new value for that column. Each cell in the chosen
' column is set to the matching entry of Prp_DigitMatrix plus the passed box's number plus the
' number in that cell's row box (Tb0009 for row 0 through Tb9099 for row 9). Cell names read row
' digit then column digit, so Tb37 is row 3, column 7. Once the column is written, CalTotalTickets
' runs, so anything it reads from the grid sees the new values.
Partial Public Class FrmGame_2Digit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tb is the box whose Tag names the column and whose Text gives the amount added to every cell
    ''' in that column. Only that column is written. Other columns keep their current text, even if
    ''' their row boxes have changed since they were last computed.
    ''' </summary>
    Private Sub SetVerticalValue(ByVal Tb As TextBox)
        ' Tag is compared with the integers 0 to 9. A Tag that matches none of them writes no
        ' cell, but CalTotalTickets below still runs.
        Select Case Tb.Tag
            ' Column 0: each row r writes Tb r0 from Prp_DigitMatrix(r, 0). Every case below
            ' follows the same pattern, with its case number as the column index and as the second
            ' digit of the target box.
            Case 0
                ' Each cell is rebuilt from the matrix entry rather than from its own current
                ' text, so running this twice with the same inputs gives the same result instead
                ' of adding up. Val reads the leading number in a string and returns 0 for empty
                ' or non-numeric text, so a blank header or row box adds nothing. For example,
                ' with Prp_DigitMatrix(0, 0) = 5, Tb.Text = "2" and Tb0009.Text = "4", Tb00
                ' becomes "11".
                Tb00.Text = (Prp_DigitMatrix(0, 0) + Val(Tb.Text) + Val(Tb0009.Text)).ToString
                Tb10.Text = (Prp_DigitMatrix(1, 0) + Val(Tb.Text) + Val(Tb1019.Text)).ToString
                Tb20.Text = (Prp_DigitMatrix(2, 0) + Val(Tb.Text) + Val(Tb2029.Text)).ToString
                Tb30.Text = (Prp_DigitMatrix(3, 0) + Val(Tb.Text) + Val(Tb3039.Text)).ToString
                Tb40.Text = (Prp_DigitMatrix(4, 0) + Val(Tb.Text) + Val(Tb4049.Text)).ToString
                Tb50.Text = (Prp_DigitMatrix(5, 0) + Val(Tb.Text) + Val(Tb5059.Text)).ToString
                Tb60.Text = (Prp_DigitMatrix(6, 0) + Val(Tb.Text) + Val(Tb6069.Text)).ToString
                Tb70.Text = (Prp_DigitMatrix(7, 0) + Val(Tb.Text) + Val(Tb7079.Text)).ToString
                Tb80.Text = (Prp_DigitMatrix(8, 0) + Val(Tb.Text) + Val(Tb8089.Text)).ToString
                Tb90.Text = (Prp_DigitMatrix(9, 0) + Val(Tb.Text) + Val(Tb9099.Text)).ToString

            ' Column 1 adds the same Tb value to every row, but each row adds its own row box.
            ' With Prp_DigitMatrix(4, 1) = 1, Tb.Text = "3" and Tb4049.Text = "" the sum is 1 + 3
            ' + 0, so Tb41 shows "4".
            Case 1
                Tb01.Text = (Prp_DigitMatrix(0, 1) + Val(Tb.Text) + Val(Tb0009.Text)).ToString
                Tb11.Text = (Prp_DigitMatrix(1, 1) + Val(Tb.Text) + Val(Tb1019.Text)).ToString
                Tb21.Text = (Prp_DigitMatrix(2, 1) + Val(Tb.Text) + Val(Tb2029.Text)).ToString
                Tb31.Text = (Prp_DigitMatrix(3, 1) + Val(Tb.Text) + Val(Tb3039.Text)).ToString
                Tb41.Text = (Prp_DigitMatrix(4, 1) + Val(Tb.Text) + Val(Tb4049.Text)).ToString
                Tb51.Text = (Prp_DigitMatrix(5, 1) + Val(Tb.Text) + Val(Tb5059.Text)).ToString
                Tb61.Text = (Prp_DigitMatrix(6, 1) + Val(Tb.Text) + Val(Tb6069.Text)).ToString
                Tb71.Text = (Prp_DigitMatrix(7, 1) + Val(Tb.Text) + Val(Tb7079.Text)).ToString
                Tb81.Text = (Prp_DigitMatrix(8, 1) + Val(Tb.Text) + Val(Tb8089.Text)).ToString
                Tb91.Text = (Prp_DigitMatrix(9, 1) + Val(Tb.Text) + Val(Tb9099.Text)).ToString

            ' Column 2 uses Prp_DigitMatrix(r, 2) for row r. The first index of the matrix always
            ' matches the row box, and the second always matches the Tag.
            Case 2
                Tb02.Text = (Prp_DigitMatrix(0, 2) + Val(Tb.Text) + Val(Tb0009.Text)).ToString
                Tb12.Text = (Prp_DigitMatrix(1, 2) + Val(Tb.Text) + Val(Tb1019.Text)).ToString
                Tb22.Text = (Prp_DigitMatrix(2, 2) + Val(Tb.Text) + Val(Tb2029.Text)).ToString
                Tb32.Text = (Prp_DigitMatrix(3, 2) + Val(Tb.Text) + Val(Tb3039.Text)).ToString
                Tb42.Text = (Prp_DigitMatrix(4, 2) + Val(Tb.Text) + Val(Tb4049.Text)).ToString
                Tb52.Text = (Prp_DigitMatrix(5, 2) + Val(Tb.Text) + Val(Tb5059.Text)).ToString
                Tb62.Text = (Prp_DigitMatrix(6, 2) + Val(Tb.Text) + Val(Tb6069.Text)).ToString
                Tb72.Text = (Prp_DigitMatrix(7, 2) + Val(Tb.Text) + Val(Tb7079.Text)).ToString
                Tb82.Text = (Prp_DigitMatrix(8, 2) + Val(Tb.Text) + Val(Tb8089.Text)).ToString
                Tb92.Text = (Prp_DigitMatrix(9, 2) + Val(Tb.Text) + Val(Tb9099.Text)).ToString

            ' Val returns a Double, so a decimal entry such as "1.5" in Tb or a row box carries
            ' its fraction into the cell text written here.
            Case 3
                Tb03.Text = (Prp_DigitMatrix(0, 3) + Val(Tb.Text) + Val(Tb0009.Text)).ToString
                Tb13.Text = (Prp_DigitMatrix(1, 3) + Val(Tb.Text) + Val(Tb1019.Text)).ToString
                Tb23.Text = (Prp_DigitMatrix(2, 3) + Val(Tb.Text) + Val(Tb2029.Text)).ToString
                Tb33.Text = (Prp_DigitMatrix(3, 3) + Val(Tb.Text) + Val(Tb3039.Text)).ToString
                Tb43.Text = (Prp_DigitMatrix(4, 3) + Val(Tb.Text) + Val(Tb4049.Text)).ToString
                Tb53.Text = (Prp_DigitMatrix(5, 3) + Val(Tb.Text) + Val(Tb5059.Text)).ToString
                Tb63.Text = (Prp_DigitMatrix(6, 3) + Val(Tb.Text) + Val(Tb6069.Text)).ToString
                Tb73.Text = (Prp_DigitMatrix(7, 3) + Val(Tb.Text) + Val(Tb7079.Text)).ToString
                Tb83.Text = (Prp_DigitMatrix(8, 3) + Val(Tb.Text) + Val(Tb8089.Text)).ToString
                Tb93.Text = (Prp_DigitMatrix(9, 3) + Val(Tb.Text) + Val(Tb9099.Text)).ToString

            Case 4
                Tb04.Text = (Prp_DigitMatrix(0, 4) + Val(Tb.Text) + Val(Tb0009.Text)).ToString
                Tb14.Text = (Prp_DigitMatrix(1, 4) + Val(Tb.Text) + Val(Tb1019.Text)).ToString
                Tb24.Text = (Prp_DigitMatrix(2, 4) + Val(Tb.Text) + Val(Tb2029.Text)).ToString
                Tb34.Text = (Prp_DigitMatrix(3, 4) + Val(Tb.Text) + Val(Tb3039.Text)).ToString
                Tb44.Text = (Prp_DigitMatrix(4, 4) + Val(Tb.Text) + Val(Tb4049.Text)).ToString
                Tb54.Text = (Prp_DigitMatrix(5, 4) + Val(Tb.Text) + Val(Tb5059.Text)).ToString
                Tb64.Text = (Prp_DigitMatrix(6, 4) + Val(Tb.Text) + Val(Tb6069.Text)).ToString
                Tb74.Text = (Prp_DigitMatrix(7, 4) + Val(Tb.Text) + Val(Tb7079.Text)).ToString
                Tb84.Text = (Prp_DigitMatrix(8, 4) + Val(Tb.Text) + Val(Tb8089.Text)).ToString
                Tb94.Text = (Prp_DigitMatrix(9, 4) + Val(Tb.Text) + Val(Tb9099.Text)).ToString

            ' Column 5. Val stops at the first character it cannot read as part of a number, so
            ' "7x" in a row box adds 7 to that row's cell.
            Case 5
                Tb05.Text = (Prp_DigitMatrix(0, 5) + Val(Tb.Text) + Val(Tb0009.Text)).ToString
                Tb15.Text = (Prp_DigitMatrix(1, 5) + Val(Tb.Text) + Val(Tb1019.Text)).ToString
                Tb25.Text = (Prp_DigitMatrix(2, 5) + Val(Tb.Text) + Val(Tb2029.Text)).ToString
                Tb35.Text = (Prp_DigitMatrix(3, 5) + Val(Tb.Text) + Val(Tb3039.Text)).ToString
                Tb45.Text = (Prp_DigitMatrix(4, 5) + Val(Tb.Text) + Val(Tb4049.Text)).ToString
                Tb55.Text = (Prp_DigitMatrix(5, 5) + Val(Tb.Text) + Val(Tb5059.Text)).ToString
                Tb65.Text = (Prp_DigitMatrix(6, 5) + Val(Tb.Text) + Val(Tb6069.Text)).ToString
                Tb75.Text = (Prp_DigitMatrix(7, 5) + Val(Tb.Text) + Val(Tb7079.Text)).ToString
                Tb85.Text = (Prp_DigitMatrix(8, 5) + Val(Tb.Text) + Val(Tb8089.Text)).ToString
                Tb95.Text = (Prp_DigitMatrix(9, 5) + Val(Tb.Text) + Val(Tb9099.Text)).ToString

            Case 6
                Tb06.Text = (Prp_DigitMatrix(0, 6) + Val(Tb.Text) + Val(Tb0009.Text)).ToString
                Tb16.Text = (Prp_DigitMatrix(1, 6) + Val(Tb.Text) + Val(Tb1019.Text)).ToString
                Tb26.Text = (Prp_DigitMatrix(2, 6) + Val(Tb.Text) + Val(Tb2029.Text)).ToString
                Tb36.Text = (Prp_DigitMatrix(3, 6) + Val(Tb.Text) + Val(Tb3039.Text)).ToString
                Tb46.Text = (Prp_DigitMatrix(4, 6) + Val(Tb.Text) + Val(Tb4049.Text)).ToString
                Tb56.Text = (Prp_DigitMatrix(5, 6) + Val(Tb.Text) + Val(Tb5059.Text)).ToString
                Tb66.Text = (Prp_DigitMatrix(6, 6) + Val(Tb.Text) + Val(Tb6069.Text)).ToString
                Tb76.Text = (Prp_DigitMatrix(7, 6) + Val(Tb.Text) + Val(Tb7079.Text)).ToString
                Tb86.Text = (Prp_DigitMatrix(8, 6) + Val(Tb.Text) + Val(Tb8089.Text)).ToString
                Tb96.Text = (Prp_DigitMatrix(9, 6) + Val(Tb.Text) + Val(Tb9099.Text)).ToString

            ' Column 7. Adding a row or column box to the grid means adding a term to every one of
            ' these assignments, because each row box is named directly in every case.
            Case 7
                Tb07.Text = (Prp_DigitMatrix(0, 7) + Val(Tb.Text) + Val(Tb0009.Text)).ToString
                Tb17.Text = (Prp_DigitMatrix(1, 7) + Val(Tb.Text) + Val(Tb1019.Text)).ToString
                Tb27.Text = (Prp_DigitMatrix(2, 7) + Val(Tb.Text) + Val(Tb2029.Text)).ToString
                Tb37.Text = (Prp_DigitMatrix(3, 7) + Val(Tb.Text) + Val(Tb3039.Text)).ToString
                Tb47.Text = (Prp_DigitMatrix(4, 7) + Val(Tb.Text) + Val(Tb4049.Text)).ToString
                Tb57.Text = (Prp_DigitMatrix(5, 7) + Val(Tb.Text) + Val(Tb5059.Text)).ToString
                Tb67.Text = (Prp_DigitMatrix(6, 7) + Val(Tb.Text) + Val(Tb6069.Text)).ToString
                Tb77.Text = (Prp_DigitMatrix(7, 7) + Val(Tb.Text) + Val(Tb7079.Text)).ToString
                Tb87.Text = (Prp_DigitMatrix(8, 7) + Val(Tb.Text) + Val(Tb8089.Text)).ToString
                Tb97.Text = (Prp_DigitMatrix(9, 7) + Val(Tb.Text) + Val(Tb9099.Text)).ToString

            Case 8
                Tb08.Text = (Prp_DigitMatrix(0, 8) + Val(Tb.Text) + Val(Tb0009.Text)).ToString
                Tb18.Text = (Prp_DigitMatrix(1, 8) + Val(Tb.Text) + Val(Tb1019.Text)).ToString
                Tb28.Text = (Prp_DigitMatrix(2, 8) + Val(Tb.Text) + Val(Tb2029.Text)).ToString
                Tb38.Text = (Prp_DigitMatrix(3, 8) + Val(Tb.Text) + Val(Tb3039.Text)).ToString
                Tb48.Text = (Prp_DigitMatrix(4, 8) + Val(Tb.Text) + Val(Tb4049.Text)).ToString
                Tb58.Text = (Prp_DigitMatrix(5, 8) + Val(Tb.Text) + Val(Tb5059.Text)).ToString
                Tb68.Text = (Prp_DigitMatrix(6, 8) + Val(Tb.Text) + Val(Tb6069.Text)).ToString
                Tb78.Text = (Prp_DigitMatrix(7, 8) + Val(Tb.Text) + Val(Tb7079.Text)).ToString
                Tb88.Text = (Prp_DigitMatrix(8, 8) + Val(Tb.Text) + Val(Tb8089.Text)).ToString
                Tb98.Text = (Prp_DigitMatrix(9, 8) + Val(Tb.Text) + Val(Tb9099.Text)).ToString

            ' Column 9 is the last one. Its ten cells Tb09 to Tb99 sit at the end of each row
            ' whose row box is named TbN0N9.
            Case 9
                Tb09.Text = (Prp_DigitMatrix(0, 9) + Val(Tb.Text) + Val(Tb0009.Text)).ToString
                Tb19.Text = (Prp_DigitMatrix(1, 9) + Val(Tb.Text) + Val(Tb1019.Text)).ToString
                Tb29.Text = (Prp_DigitMatrix(2, 9) + Val(Tb.Text) + Val(Tb2029.Text)).ToString
                Tb39.Text = (Prp_DigitMatrix(3, 9) + Val(Tb.Text) + Val(Tb3039.Text)).ToString
                Tb49.Text = (Prp_DigitMatrix(4, 9) + Val(Tb.Text) + Val(Tb4049.Text)).ToString
                Tb59.Text = (Prp_DigitMatrix(5, 9) + Val(Tb.Text) + Val(Tb5059.Text)).ToString
                Tb69.Text = (Prp_DigitMatrix(6, 9) + Val(Tb.Text) + Val(Tb6069.Text)).ToString
                Tb79.Text = (Prp_DigitMatrix(7, 9) + Val(Tb.Text) + Val(Tb7079.Text)).ToString
                Tb89.Text = (Prp_DigitMatrix(8, 9) + Val(Tb.Text) + Val(Tb8089.Text)).ToString
                Tb99.Text = (Prp_DigitMatrix(9, 9) + Val(Tb.Text) + Val(Tb9099.Text)).ToString
        End Select
        ' Called once after the Select, whichever case ran or if none did, so it sees all ten
        ' updated cells of the column together rather than a partly written column.
        CalTotalTickets()
    End Sub
End Class
