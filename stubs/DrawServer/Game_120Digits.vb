' STAND-IN: part of the draw server's stand-in.
' PENDING: this game's schedule and rules.
Public Class Game_120Digits
    Inherits DrawGame

    Public Sub New()
        MyBase.New("3", New TimeSpan(9, 0, 0), 5, 180)
    End Sub

    Protected Overrides Function Draw(ByVal Rnd As Random) As JObject
        Return New JObject From {{"datanumber", Rnd.Next(0, 100).ToString("00")}, {"datax", ""}, {"color", "Red"}}
    End Function

    Public Overrides Function Cost(ByVal Bets As JArray) As Double
        Return 0
    End Function

    Public Overrides Function Win(ByVal Bets As JArray, ByVal Result As JObject) As Double
        Return 0
    End Function
End Class
