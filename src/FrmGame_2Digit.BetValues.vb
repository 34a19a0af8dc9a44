' Reads a grid of text boxes named Tb00 to Tb99 and turns the positive amounts into either a
' semicolon list or a JSON array, and also clears and totals them. GetDigitsAndValues walks the
' cells in order and reports totals through ByRef arguments; on a buy it also adds to
' max_digits_draw. CalDigitValue copies one box into Prp_DigitMatrix by its Tag, then refreshes
' the ticket label through CalTotalTickets, which reuses GetDigitsAndValues with a multiplier of
' 1. ClearDigitsValues resets the matrix, the grid and the row and column boxes together.
Imports System.Management

Partial Public Class FrmGame_2Digit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' TotalQty and InputsFilled are added to, not reset, so callers pass zero. Example: Tb05
    ''' holding "10" with QtyMultiply 3 adds "05-30;", raises TotalQty by 30 and InputsFilled by 1.
    ''' Text that Val reads as 0 or less is skipped.
    ''' </summary>
    Private Function GetDigitsAndValues(Optional ByRef TotalQty As Integer = 0, Optional ByVal QtyMultiply As Integer = 1, Optional ByRef InputsFilled As Integer = 0, Optional ByVal CalledFromBuy As Boolean = False) As String
        Dim MyReturnSTR As String = "" 'สตริงที่ให้คืนรูปแบบ '0001-50;1123-25;'
        Dim ArrC() As Control
        Dim I As Integer
        ' Added(I) stays 0 for every cell this call did not add to the tally.
        Dim Added(99) As Double
        For I = 0 To 99
            ArrC = Me.Controls.Find("Tb" & Format(I, "00"), False)
            If ArrC.Length > 0 Then
                Dim Tb As System.Windows.Forms.TextBox = CType(ArrC(0), System.Windows.Forms.TextBox)
                If Val(Tb.Text) > 0 Then
                    MyReturnSTR += Format(I, "00") & "-" & (Val(Tb.Text) * QtyMultiply).ToString & ";"
                    ' Val returns a Double, so the sum is rounded to Integer when stored.
                    TotalQty += Val(Tb.Text) * QtyMultiply
                    InputsFilled += 1
                    If CalledFromBuy Then
                        ' The cap check uses the quantity before the multiplier. Returning here
                        ' first takes back the additions already made to max_digits_draw for lower
                        ' numbers in this pass, and the tally carries across later buy calls.
                        If (max_digits_draw(I) + Val(Tb.Text)) > ModGlobal_2Digit.max_digits Then
                            For J As Integer = 0 To I - 1
                                max_digits_draw(J) -= Added(J)
                            Next
                            ' TotalQty and InputsFilled already include the failing cell when this
                            ' is returned.
                            Return "Max over"
                        End If
                        max_digits_draw(I) += Val(Tb.Text)
                        Added(I) = Val(Tb.Text)
                    End If
                End If
            End If
        Next
        Return MyReturnSTR
    End Function

    Private Function GetDigitsAndValuesForAPI() As String
        Dim MyReturnSTR As String = "" '#title#:#0001#,#value#:#50#
        Dim ArrC() As Control
        Dim TotalNumber As Double = 0
        Dim I As Integer

        For I = 0 To 99
            ArrC = Me.Controls.Find("Tb" & Format(I, "00"), False)
            If ArrC.Length > 0 Then
                Dim Tb As Windows.Forms.TextBox = CType(ArrC(0), System.Windows.Forms.TextBox)
                If Val(Tb.Text) > 0 Then
                    ' The title comes from Tag rather than I, and the value is the text's numeric
                    ' value with no multiplier. Each # becomes a quote below.
                    MyReturnSTR += "{#title#:#" + CInt(Tb.Tag).ToString("D2") + "#,#value#:#" & Val(Tb.Text).ToString(System.Globalization.CultureInfo.InvariantCulture) & "#},"
                End If
            End If
        Next

        ' Drops the trailing comma and wraps the items in brackets. Example: Tag 7 with text "2.5"
        ' gives [{"title":"07","value":"2.5"}].
        If MyReturnSTR.Length > 0 Then
            Return "[" + MyReturnSTR.Remove(MyReturnSTR.Length - 1, 1).Replace("#", """") + "]"
        Else
            ' With no filled cells the result is an empty string, not an empty array.
            Return ""
        End If
    End Function

    Private Sub ClearDigitsValues() 'ล้างค่าใน txt
        Dim I, J As Integer
        For I = 0 To 9
            For J = 0 To 9
                ' The matrix row is the tens digit and the column is the units digit.
                Me.Prp_DigitMatrix(I, J) = 0
            Next J
        Next I

        Dim ArrC() As System.Windows.Forms.Control
        Dim Tb As System.Windows.Forms.TextBox
        For I = 0 To 99
            ArrC = Me.Controls.Find("Tb" & Format(I, "00"), False)
            If ArrC.Length > 0 Then
                Tb = CType(ArrC(0), System.Windows.Forms.TextBox)
                Tb.Text = ""
            End If
        Next

        ' These row and column boxes do not match the two-digit names searched above, so they are
        ' cleared one by one.
        TbE0.Text = "" ' ROW 0..9
        TbE1.Text = ""
        TbE2.Text = ""
        TbE3.Text = ""
        TbE4.Text = ""
        TbE5.Text = ""
        TbE6.Text = ""
        TbE7.Text = ""
        TbE8.Text = ""
        TbE9.Text = ""
        Tb0009.Text = "" ' CLM  0..9
        Tb1019.Text = ""
        Tb2029.Text = ""
        Tb3039.Text = ""
        Tb4049.Text = ""
        Tb5059.Text = ""
        Tb6069.Text = ""
        Tb7079.Text = ""
        Tb8089.Text = ""
        Tb9099.Text = ""
        LbTicket.Text = ""
    End Sub

    Private Sub CalTotalTickets()
        Dim MyTot As Integer = 0
        Dim s As Integer = 1
        Dim filled_inputs As Integer = 0
        ' CalledFromBuy stays False, so max_digits_draw is untouched and the label shows the raw
        ' sum.
        GetDigitsAndValues(MyTot, s, filled_inputs)
        LbTicket.Text = MyTot.ToString
    End Sub

    Private Sub CalDigitValue(ByVal Tb As System.Windows.Forms.TextBox)
        Dim Tag = Tb.Tag

        ' Tag 47 lands in row 4, column 7; a Tag outside 0 to 99 changes no cell but the total is
        ' still refreshed.
        If Tag >= 0 AndAlso Tag <= 9 Then
            Prp_DigitMatrix(0, CInt(Tb.Tag)) = Val(Tb.Text)
        ElseIf Tag >= 10 AndAlso Tag <= 19 Then
            Prp_DigitMatrix(1, CInt(Tb.Tag - 10)) = Val(Tb.Text)
        ElseIf Tag >= 20 AndAlso Tag <= 29 Then
            Prp_DigitMatrix(2, CInt(Tb.Tag - 20)) = Val(Tb.Text)
        ElseIf Tag >= 30 AndAlso Tag <= 39 Then
            Prp_DigitMatrix(3, CInt(Tb.Tag - 30)) = Val(Tb.Text)
        ElseIf Tag >= 40 AndAlso Tag <= 49 Then
            Prp_DigitMatrix(4, CInt(Tb.Tag - 40)) = Val(Tb.Text)
        ElseIf Tag >= 50 AndAlso Tag <= 59 Then
            Prp_DigitMatrix(5, CInt(Tb.Tag - 50)) = Val(Tb.Text)
        ElseIf Tag >= 60 AndAlso Tag <= 69 Then
            Prp_DigitMatrix(6, CInt(Tb.Tag - 60)) = Val(Tb.Text)
        ElseIf Tag >= 70 AndAlso Tag <= 79 Then
            Prp_DigitMatrix(7, CInt(Tb.Tag - 70)) = Val(Tb.Text)
        ElseIf Tag >= 80 AndAlso Tag <= 89 Then
            Prp_DigitMatrix(8, CInt(Tb.Tag - 80)) = Val(Tb.Text)
        ElseIf Tag >= 90 AndAlso Tag <= 99 Then
            Prp_DigitMatrix(9, CInt(Tb.Tag - 90)) = Val(Tb.Text)
        End If
        ' The total is rebuilt from the text boxes, not from Prp_DigitMatrix.
        CalTotalTickets()
    End Sub
End Class
