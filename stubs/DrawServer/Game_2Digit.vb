' STAND-IN: part of the draw server's stand-in.
''' <summary>
''' 2 Digit ("1"): a draw every 5 minutes from 09:00, 180 a day, a number 00-99 in red or blue with
''' a bonus (datax) of 1, or 2 in one draw of ten, that multiplies the win (none counts as 1). A bet
''' costs 2 a unit (the form's unit price) and pays 180 a unit on its number, times the bonus; one
''' number takes at most 500 units a draw at a counter (max_digits, checked by the form).
''' </summary>
Public Class Game_2Digit
    Inherits DrawGame

    Public Sub New()
        MyBase.New("1", New TimeSpan(9, 0, 0), 5, 180)
    End Sub

    Protected Overrides Function Draw(ByVal Rnd As Random) As JObject
        Return New JObject From {{"datanumber", Rnd.Next(0, 100).ToString("00")}, {"datax", If(Rnd.Next(10) = 0, "2", "1")},
                                 {"color", If(Rnd.Next(2) = 0, "Red", "Blue")}}
    End Function

    Public Overrides Function Options() As JObject
        Return New JObject From {{"max_digits", 500}}
    End Function

    Public Overrides Function Cost(ByVal Bets As JArray) As Double
        Return Bets.Sum(Function(b) CDbl(b.Value(Of String)("value"))) * 2
    End Function

    Public Overrides Function Win(ByVal Bets As JArray, ByVal Result As JObject) As Double
        Return Bets.Where(Function(b) b.Value(Of String)("title") = Result.Value(Of String)("datanumber")) _
                   .Sum(Function(b) CDbl(b.Value(Of String)("value"))) * 180 * Math.Max(1, Val(Result.Value(Of String)("datax")))
    End Function
End Class
