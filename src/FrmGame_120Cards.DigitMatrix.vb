' Stores a number typed into one of a suit's text boxes into that suit's digit matrix, then
' recomputes the ticket total. The suit comes from the parent container's Tag, and the matrix cell
' comes from the text box's own Tag. Tags 0 to 29 map to five rows of six columns.
' SetVerticalValue only triggers the recalculation.
Partial Public Class FrmGame_120Cards
    Inherits Form

    ''' <summary>
    ''' Row is Tag \ 6 and column is Tag minus the row's start. For example, Tag 14 falls in 12..17,
    ''' giving row 2 and column 2. Tags outside 0..29, or a parent Tag that names no suit, store
    ''' nothing, but the total is still recalculated.
    ''' </summary>
    Private Sub CalDigitValue(ByVal Tb As TextBox)
        Dim e As Object = Tb.Tag
        Dim i As Boolean = e >= 0 AndAlso e <= 5
        If i Then
            ' Val reads only the leading numeric part of the text, so "12abc" stores 12 and empty
            ' or non-numeric text stores 0. CInt then rounds any fraction to a whole number.
            If Tb.Parent.Tag = "Spades" Then Prp_Spades_DigitMatrix(0, CInt(Tb.Tag)) = CInt(Val(Tb.Text))
            If Tb.Parent.Tag = "Diamonds" Then Prp_Diamonds_DigitMatrix(0, CInt(Tb.Tag)) = CInt(Val(Tb.Text))
            If Tb.Parent.Tag = "Hearts" Then Prp_Hearts_DigitMatrix(0, CInt(Tb.Tag)) = CInt(Val(Tb.Text))
            If Tb.Parent.Tag = "Clubs" Then Prp_Clubs_DigitMatrix(0, CInt(Tb.Tag)) = CInt(Val(Tb.Text))
        Else
            i = e >= 6 AndAlso e <= 11
            If i Then
                ' Subtracting the row's first Tag, here 6, turns the Tag into a column index from
                ' 0 to 5.
                If Tb.Parent.Tag = "Spades" Then Prp_Spades_DigitMatrix(1, CInt(Tb.Tag - 6)) = CInt(Val(Tb.Text))
                If Tb.Parent.Tag = "Diamonds" Then Prp_Diamonds_DigitMatrix(1, CInt(Tb.Tag - 6)) = CInt(Val(Tb.Text))
                If Tb.Parent.Tag = "Hearts" Then Prp_Hearts_DigitMatrix(1, CInt(Tb.Tag - 6)) = CInt(Val(Tb.Text))
                If Tb.Parent.Tag = "Clubs" Then Prp_Clubs_DigitMatrix(1, CInt(Tb.Tag - 6)) = CInt(Val(Tb.Text))
            Else
                i = e >= 12 AndAlso e <= 17
                If i Then
                    If Tb.Parent.Tag = "Spades" Then Prp_Spades_DigitMatrix(2, CInt(Tb.Tag - 12)) = CInt(Val(Tb.Text))
                    If Tb.Parent.Tag = "Diamonds" Then Prp_Diamonds_DigitMatrix(2, CInt(Tb.Tag - 12)) = CInt(Val(Tb.Text))
                    If Tb.Parent.Tag = "Hearts" Then Prp_Hearts_DigitMatrix(2, CInt(Tb.Tag - 12)) = CInt(Val(Tb.Text))
                    If Tb.Parent.Tag = "Clubs" Then Prp_Clubs_DigitMatrix(2, CInt(Tb.Tag - 12)) = CInt(Val(Tb.Text))
                Else
                    i = e >= 18 AndAlso e <= 23
                    If i Then
                        If Tb.Parent.Tag = "Spades" Then Prp_Spades_DigitMatrix(3, CInt(Tb.Tag - 18)) = CInt(Val(Tb.Text))
                        If Tb.Parent.Tag = "Diamonds" Then Prp_Diamonds_DigitMatrix(3, CInt(Tb.Tag - 18)) = CInt(Val(Tb.Text))
                        If Tb.Parent.Tag = "Hearts" Then Prp_Hearts_DigitMatrix(3, CInt(Tb.Tag - 18)) = CInt(Val(Tb.Text))
                        If Tb.Parent.Tag = "Clubs" Then Prp_Clubs_DigitMatrix(3, CInt(Tb.Tag - 18)) = CInt(Val(Tb.Text))
                    Else
                        i = e >= 24 AndAlso e <= 29
                        If i Then
                            If Tb.Parent.Tag = "Spades" Then Prp_Spades_DigitMatrix(4, CInt(Tb.Tag - 24)) = CInt(Val(Tb.Text))
                            If Tb.Parent.Tag = "Diamonds" Then Prp_Diamonds_DigitMatrix(4, CInt(Tb.Tag - 24)) = CInt(Val(Tb.Text))
                            If Tb.Parent.Tag = "Hearts" Then Prp_Hearts_DigitMatrix(4, CInt(Tb.Tag - 24)) = CInt(Val(Tb.Text))
                            If Tb.Parent.Tag = "Clubs" Then Prp_Clubs_DigitMatrix(4, CInt(Tb.Tag - 24)) = CInt(Val(Tb.Text))
                        End If
                    End If
                End If
            End If
        End If
        ' This runs on every call, including when no cell was written.
        CalTotalTickets()
    End Sub

    ''' <summary>
    ''' The text box's value is not stored here, so only the total is recomputed.
    ''' </summary>
    Private Sub SetVerticalValue(ByVal Tb As TextBox)
        'คำนวณ Total ticket
        CalTotalTickets()
        'คำนวณ Total ticket
    End Sub

End Class
