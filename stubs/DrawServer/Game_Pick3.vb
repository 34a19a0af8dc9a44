' STAND-IN: part of the draw server's stand-in.
''' <summary>
''' Pick 3 ("4"): a draw every 5 minutes, 180 a day ending at 23:59 (the form counts its draw ids
''' back from 23:59, so the first is at 09:04), a number 000-999 in red or blue, now and then with
''' a bonus 2 that doubles the wins. A row's value is its quantity: it costs 5 a unit and pays a
''' unit 2500 for ST (the number in order), 400 for BOX (its digits in any order), 250 for FP/BP
''' (its first/last two digits).
''' </summary>
Public Class Game_Pick3
    Inherits DrawGame

    Public Sub New()
        MyBase.New("4", New TimeSpan(9, 4, 0), 5, 180)
    End Sub

    Protected Overrides Function Draw(ByVal Rnd As Random) As JObject
        Return New JObject From {{"datanumber", Rnd.Next(0, 1000).ToString("000")}, {"datax", If(Rnd.Next(10) = 0, "2", "0")},
                                 {"color", If(Rnd.Next(2) = 0, "Red", "Blue")}}
    End Function

    Public Overrides Function Cost(ByVal Bets As JArray) As Double
        Return Bets.Sum(Function(b) CDbl(b.Value(Of String)("value"))) * 5
    End Function

    Public Overrides Function Win(ByVal Bets As JArray, ByVal Result As JObject) As Double
        Dim N As String = Result.Value(Of String)("datanumber")
        Return Bets.Sum(Function(b) CDbl(b.Value(Of String)("value")) * Prize(b.Value(Of String)("pick3_type"), b.Value(Of String)("title"), N)) *
               Math.Max(1, CDbl(Result.Value(Of String)("datax")))
    End Function

    Private Shared Function Prize(ByVal Type As String, ByVal Title As String, ByVal N As String) As Double
        Select Case Type
            Case "ST" : Return If(Title = N, 2500, 0)
            Case "BOX" : Return If(String.Concat(Title.OrderBy(Function(c) c)) = String.Concat(N.OrderBy(Function(c) c)), 400, 0)
            Case "FP" : Return If(Title.Substring(0, 2) = N.Substring(0, 2), 250, 0)
            Case "BP" : Return If(Title.Substring(1) = N.Substring(1), 250, 0)
        End Select
        Return 0
    End Function
End Class
