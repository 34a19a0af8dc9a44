' Moves keyboard focus around a grid of twenty range text boxes (four suits by five ranges) when
' an arrow key is released, and recomputes a ticket result when a label's text changes. Each box's
' Tag holds a suit and two numbers. Target names are rebuilt from those parts or from the sender's
' own name, then looked up with Controls.Find, which also searches nested containers. Left and
' Right pair spades with hearts and diamonds with clubs, or step out to a single-number box of the
' same suit, while Up and Down move six along one suit and wrap between the upper and lower suit
' blocks.
Partial Public Class FrmGame_120Cards
    Inherits System.Windows.Forms.Form

#Region "Bet Control Script"
    ''' <summary>
    ''' Expects the Tag as "suit,first,last" with a lowercase suit, because the branches compare
    ''' S(0) literally and index S(1) and S(2).
    ''' </summary>
    Sub Gold_Boxes_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TbHearts0005.KeyUp, TbHearts0611.KeyUp, TbHearts1217.KeyUp, TbHearts1823.KeyUp, TbHearts2429.KeyUp, TbSpades0005.KeyUp, TbSpades0611.KeyUp, TbSpades1217.KeyUp, TbSpades1823.KeyUp, TbSpades2429.KeyUp, TbDiamonds0005.KeyUp, TbDiamonds0611.KeyUp, TbDiamonds1217.KeyUp, TbDiamonds1823.KeyUp, TbDiamonds2429.KeyUp, TbClubs0005.KeyUp, TbClubs0611.KeyUp, TbClubs1217.KeyUp, TbClubs1823.KeyUp, TbClubs2429.KeyUp
        ' Runs on every key release, arrow or not, before any focus move.
        SetHorizontalValue(sender)
        If e.KeyCode = Keys.Left Then
            Dim S() As String = sender.tag.split(",")
            If S(0) = "hearts" Or S(0) = "clubs" Then
                Dim GlodName As String = Nothing
                If S(0) = "hearts" Then
                    ' Moves to the same range in the paired suit, so TbHearts0611 becomes
                    ' TbSpades0611.
                    GlodName = sender.name.replace("Hearts", "Spades")
                End If
                If S(0) = "clubs" Then
                    GlodName = sender.name.replace("Clubs", "Diamonds")
                End If

                Dim C() As System.Windows.Forms.Control = Me.Controls.Find(GlodName, True)
                With CType(C(0), TextBox)
                    .Select()
                    .SelectAll()
                    ' The orange colour marks the focused target, and SelectAll lets the next
                    ' typing replace its contents.
                    .BackColor = Color.Orange
                    .Focus()
                End With
            End If
            If S(0) = "spades" Or S(0) = "diamonds" Then
                ' Leaving leftwards picks the single-number box of the same suit named after the
                ' range end, so a Tag of "spades,0,5" gives TbSpades05.
                Dim GlodName As String = "Tb" & StrConv(S(0), VbStrConv.ProperCase) & CInt(S(2).ToString).ToString("D2")
                Dim C() As System.Windows.Forms.Control = Me.Controls.Find(GlodName, True)
                With CType(C(0), TextBox)
                    .Select()
                    .SelectAll()
                    .BackColor = Color.Orange
                    .Focus()
                End With
            End If
        End If
        If e.KeyCode = Keys.Right Then
            Dim S() As String = sender.tag.split(",")
            If S(0) = "spades" Or S(0) = "diamonds" Then
                Dim GlodName As String = Nothing
                If S(0) = "spades" Then
                    GlodName = sender.name.replace("Spades", "Hearts")
                End If
                If S(0) = "diamonds" Then
                    GlodName = sender.name.replace("Diamonds", "Clubs")
                End If

                Dim C() As System.Windows.Forms.Control = Me.Controls.Find(GlodName, True)
                With CType(C(0), TextBox)
                    .Select()
                    .SelectAll()
                    .BackColor = Color.Orange
                    .Focus()
                End With
            End If
            If S(0) = "hearts" Or S(0) = "clubs" Then
                ' Leaving rightwards uses the range start instead, so "hearts,6,11" gives
                ' TbHearts06.
                Dim GlodName As String = "Tb" & StrConv(S(0), VbStrConv.ProperCase) & CInt(S(1).ToString).ToString("D2")
                Dim C() As System.Windows.Forms.Control = Me.Controls.Find(GlodName, True)
                With CType(C(0), TextBox)
                    .Select()
                    .SelectAll()
                    .BackColor = Color.Orange
                    .Focus()
                End With
            End If
        End If
        If e.KeyCode = Keys.Down Then
            Dim GlodName As String = Nothing
            Dim S() As String = sender.tag.split(",")
            ' A range ending at 29 is the last one, so only spades and hearts go on downward, into
            ' the first diamonds and clubs range.
            If Val(S(2)) = 29 Then

                If S(0) = "spades" Then
                    ' Subtracting 24 from both numbers maps 24 and 29 to TbDiamonds0005.
                    GlodName = "TbDiamonds" & Format(Val(S(1)) - 24, "00") & Format(Val(S(2)) - 24, "00")
                End If
                If S(0) = "hearts" Then
                    GlodName = "TbClubs" & Format(Val(S(1)) - 24, "00") & Format(Val(S(2)) - 24, "00")
                End If
            Else

                ' Other ranges step to the next range of the same suit, so 06 and 11 become
                ' TbSpades1217.
                GlodName = "Tb" & StrConv(S(0), VbStrConv.ProperCase) & CInt((CDbl(S(1)) + 6).ToString).ToString("D2") & CInt((CDbl(S(2)) + 6).ToString).ToString("D2")
            End If
            ' With =, a string compared to Nothing is also true when empty, so the bottom diamonds
            ' and clubs boxes stop here.
            If GlodName = Nothing Then Exit Sub
            Dim C() As System.Windows.Forms.Control = Me.Controls.Find(GlodName, True)
            ' Stops when the built name matches no control.
            If C.Length = 0 Then Exit Sub
            With CType(C(0), TextBox)
                .Select()
                .SelectAll()
                .BackColor = Color.Orange
                .Focus()
            End With
        End If
        If e.KeyCode = Keys.Up Then
            Dim S() As String = sender.tag.split(",")

            Dim GlodName As String = Nothing
            ' Mirrors the Down wrap: diamonds and clubs ranges ending at 5 move up into range
            ' 24–29 of spades and hearts.
            If Val(S(2)) = 5 Then
                If S(0) = "diamonds" Then
                    GlodName = "TbSpades" & Format(Val(S(1)) + 24, "00") & Format(Val(S(2)) + 24, "00")
                End If
                If S(0) = "clubs" Then
                    GlodName = "TbHearts" & Format(Val(S(1)) + 24, "00") & Format(Val(S(2)) + 24, "00")
                End If
            Else
                GlodName = "Tb" & StrConv(S(0), VbStrConv.ProperCase) & CInt((CDbl(S(1)) - 6).ToString).ToString("D2") & CInt((CDbl(S(2)) - 6).ToString).ToString("D2")
            End If
            If GlodName = Nothing Then Exit Sub
            Dim C() As System.Windows.Forms.Control = Me.Controls.Find(GlodName, True)
            If C.Length = 0 Then Exit Sub
            With CType(C(0), TextBox)
                .Select()
                .SelectAll()
                .BackColor = Color.Orange
                .Focus()
            End With
        End If
    End Sub
    Private Sub LbTicket_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LbTicket.TextChanged
        ' Val returns 0 for non-numeric text, so a blank label gives 0. For example, Lb200 "10",
        ' LbTicket "3" and Prp_AdvanceDraw 2 give "60".
        TbTsnResult.Text = (Val(Lb200.Text) * Val(LbTicket.Text) * Prp_AdvanceDraw).ToString

    End Sub

#End Region
End Class
