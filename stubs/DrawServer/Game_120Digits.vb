' STAND-IN: part of the draw server's stand-in.
''' <summary>
''' 120 Digits ("3"): a draw every 6 minutes from 09:03, 150 a day, a number 01-60 in red or black.
''' Bets are titled 01-60 on red and 61-120 on black; a bet costs 2 a unit and pays 200 a unit on
''' the drawn number of the drawn colour.
''' </summary>
Public Class Game_120Digits
    Inherits DrawGame

    Public Sub New()
        MyBase.New("3", New TimeSpan(9, 3, 0), 6, 150)
    End Sub

    Protected Overrides Function Draw(ByVal Rnd As Random) As JObject
        Return New JObject From {{"datanumber", Rnd.Next(1, 61).ToString("00")}, {"datax", "0"},
                                 {"color", If(Rnd.Next(2) = 0, "Red", "Black")}}
    End Function

    Public Overrides Function Cost(ByVal Bets As JArray) As Double
        Return Bets.Sum(Function(b) CDbl(b.Value(Of String)("value"))) * 2
    End Function

    Public Overrides Function Win(ByVal Bets As JArray, ByVal Result As JObject) As Double
        Dim Title As Integer = CInt(Result.Value(Of String)("datanumber")) + If(Result.Value(Of String)("color") = "Black", 60, 0)
        Return Bets.Where(Function(b) CInt(b.Value(Of String)("title")) = Title) _
                   .Sum(Function(b) CDbl(b.Value(Of String)("value"))) * 200
    End Function
End Class
