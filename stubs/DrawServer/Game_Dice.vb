' STAND-IN: part of the draw server's stand-in.
''' <summary>
''' Dice ("5"): a draw every 7 minutes from 09:05, 128 a day (23:54 is 128); six dice each show one
''' of the six symbols C, M, V, E, J, P (faces 1 to 6, datanumber "1,3,1,5,1,2"), datax the bonus
''' (1, or 2 one draw in ten). A stake costs 1 a unit; a symbol on two or more dice pays its stake
''' times that count times the bonus.
''' </summary>
Public Class Game_Dice
    Inherits DrawGame

    Private Const Symbols As String = "CMVEJP"

    Public Sub New()
        MyBase.New("5", New TimeSpan(9, 5, 0), 7, 128)
    End Sub

    Protected Overrides Function Draw(ByVal Rnd As Random) As JObject
        Dim Faces As New List(Of String)
        For i As Integer = 1 To 6
            Faces.Add(Rnd.Next(1, 7).ToString)
        Next
        Return New JObject From {{"datanumber", String.Join(",", Faces)}, {"datax", If(Rnd.Next(10) = 0, "2", "1")}}
    End Function

    ''' <summary>
    ''' The six stakes of a bet {"dice_bet":"C:10,M:,V:,E:,J:,P:20","value":"1"}, in C..P order.
    ''' </summary>
    Private Shared Function Stakes(ByVal Bet As JToken) As Double()
        Dim S(5) As Double
        For Each Part As String In (Bet.Value(Of String)("dice_bet") & "").Split(","c)
            Dim KV() As String = Part.Split(":"c)
            If KV.Length = 2 AndAlso KV(0).Length = 1 AndAlso Symbols.Contains(KV(0)) Then S(Symbols.IndexOf(KV(0))) += Val(KV(1)) * Val(Bet.Value(Of String)("value"))
        Next
        Return S
    End Function

    Public Overrides Function Cost(ByVal Bets As JArray) As Double
        Return Bets.Sum(Function(b) Stakes(b).Sum())
    End Function

    Public Overrides Function Win(ByVal Bets As JArray, ByVal Result As JObject) As Double
        Dim Count(5) As Integer
        For Each Face As String In Result.Value(Of String)("datanumber").Split(","c)
            Count(CInt(Face) - 1) += 1
        Next
        Dim Total As Double = 0
        For Each B As JToken In Bets
            Dim S() As Double = Stakes(B)
            For i As Integer = 0 To 5
                If Count(i) >= 2 Then Total += S(i) * Count(i)
            Next
        Next
        Return Total * Val(Result.Value(Of String)("datax"))
    End Function
End Class
