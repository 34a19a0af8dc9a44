' STAND-IN: part of the draw server's stand-in.
''' <summary>
''' 120 Cards ("2"): a draw every 6 minutes from 09:03, 150 a day, a card 01-30 of one of the four
''' suits. A bet's title numbers the cards 01-120 across the suits and its card names the suit; it
''' costs 2 a unit and pays 200 a unit on the drawn card.
''' </summary>
Public Class Game_120Cards
    Inherits DrawGame

    Private Shared ReadOnly Suits() As String = {"spades", "diamonds", "hearts", "clubs"}

    Public Sub New()
        MyBase.New("2", New TimeSpan(9, 3, 0), 6, 150)
    End Sub

    Protected Overrides Function Draw(ByVal Rnd As Random) As JObject
        Dim Suit As Integer = Rnd.Next(4)
        Return New JObject From {{"datanumber", Rnd.Next(1, 31).ToString("00")}, {"datax", "0"}, {"card", Suits(Suit)},
                                 {"color", If(Suit Mod 2 = 0, "Black", "Red")}}
    End Function

    Public Overrides Function Cost(ByVal Bets As JArray) As Double
        Return Bets.Sum(Function(b) CDbl(b.Value(Of String)("value"))) * 2
    End Function

    Public Overrides Function Win(ByVal Bets As JArray, ByVal Result As JObject) As Double
        Return Bets.Where(Function(b) b.Value(Of String)("card") = Result.Value(Of String)("card") AndAlso
                                      (CInt(b.Value(Of String)("title")) - 1) Mod 30 + 1 = CInt(Result.Value(Of String)("datanumber"))) _
                   .Sum(Function(b) CDbl(b.Value(Of String)("value"))) * 200
    End Function
End Class
