' STAND-IN: part of the draw server's stand-in.
''' <summary>
''' DJL ("6"): three draws a day at 1, 6 and 8 PM, each offering numbered tickets in a 5 series and a
''' 10 series. A sale takes tickets by id, a draw picks a code and a five-digit number when its time
''' passes, and the prize of a ticket goes by how much of its number matches.
''' </summary>
Partial Public Class DrawServer
    Public Class DJLDraw
        ''' <summary>
        ''' "1", "6" or "8": the key the screen reads the draw's tickets by.
        ''' </summary>
        Public Key As String
        ''' <summary>
        ''' "01:00 PM", "06:00 PM" or "08:00 PM"; Time is when it is drawn (today at that hour).
        ''' </summary>
        Public Slot As String
        Public Time As DateTime
        ''' <summary>
        ''' Series ("5", "10") → ticket id → {id, ticket: "CODE-series NUMBER", datest, purchasestatus}.
        ''' </summary>
        Public Series As New JObject
        ''' <summary>
        ''' {datanumber, datax} once drawn: the number and the code of the 1st prize.
        ''' </summary>
        Public Result As JObject
    End Class

    Public ReadOnly DJLDraws As New List(Of DJLDraw)
    Private DJLDay As Date = Date.MinValue
    Private DJLNextId As Integer = 1000
    Public Const DJLPrice As Double = 6
    ''' <summary>
    ''' What one ticket wins by rank: 1st code and number, 2nd number, 3rd to 5th its last 4, 3 and 2 digits.
    ''' </summary>
    Public ReadOnly DJLPrizes() As Double = {10000, 1000, 500, 100, 10}

    ''' <summary>
    ''' Offers a new day's tickets when the day changes and draws every draw whose time has passed.
    ''' </summary>
    Private Sub DJLDue()
        If DJLDay <> Today Then
            DJLDay = Today
            DJLDraws.Clear()
            For Each Hour As Integer In {13, 18, 20}
                Dim D As New DJLDraw With {.Key = (Hour - 12).ToString, .Time = Today.AddHours(Hour), .Slot = Format(Today.AddHours(Hour), "hh:mm tt")}
                Dim Numbers As New HashSet(Of String)
                For Each S As String In {"5", "10"}
                    Dim List As New JObject
                    For i As Integer = 1 To 30
                        Dim Number As String
                        Do
                            Number = Rnd.Next(0, 100000).ToString("00000")
                        Loop Until Numbers.Add(Number)
                        DJLNextId += 1
                        List(DJLNextId.ToString) = New JObject From {{"id", DJLNextId}, {"ticket", "DJ" & Chr(65 + Rnd.Next(0, 10)) & "-" & S & " " & Number},
                                                                      {"datest", Format(Today, "dd-MM-yyyy")}, {"purchasestatus", "AVBL"}}
                    Next
                    D.Series(S) = List
                Next
                DJLDraws.Add(D)
            Next
        End If
        For Each D As DJLDraw In DJLDraws
            If D.Time <= Now And D.Result Is Nothing Then
                D.Result = New JObject From {{"datanumber", Rnd.Next(0, 100000).ToString("00000")}, {"datax", "DJ" & Chr(65 + Rnd.Next(0, 10))}}
            End If
        Next
    End Sub

    ''' <summary>
    ''' What one ticket ("CODE-series NUMBER") wins against a result: the prize of its best rank
    ''' times the tickets of its series.
    ''' </summary>
    Public Function DJLWin(ByVal Ticket As String, ByVal Result As JObject) As Double
        Dim Parts() As String = Ticket.Split(" "c, "-"c)
        Dim Number As String = Result.Value(Of String)("datanumber")
        Dim Rank As Integer
        If Parts(2) = Number Then
            Rank = If(Parts(0) = Result.Value(Of String)("datax"), 0, 1)
        Else
            Rank = 2
            While Rank < 5 AndAlso Not Parts(2).EndsWith(Number.Substring(Rank - 1))
                Rank += 1
            End While
            If Rank = 5 Then Return 0
        End If
        Return DJLPrizes(Rank) * CInt(Parts(1))
    End Function

    Private Function HandleDJL(ByVal Action As String, ByVal Who As Retailer, ByVal Form As Specialized.NameValueCollection) As JObject
        If Not Action.StartsWith("djl_") Then Return Nothing
        If Not Who.Games.Contains("6") Then Return Fail("This game is not enabled for your counter")
        DJLDue()
        Select Case Action
            Case "djl_user"
                Return Ok(New JObject From {{"id", Who.Id}, {"name", Who.Name}, {"balance", Who.Balance}, {"timestamp", UnixNow()}})
            Case "djl_tickets"
                Dim All As New JObject
                For Each D As DJLDraw In DJLDraws
                    All(D.Key) = D.Series.DeepClone()
                Next
                Return Ok(New JObject From {{"date", Format(DJLDay, "dd-MM-yyyy")}, {"tickets", All}})
            Case "djl_prizes"
                Dim Names() As String = {"1st", "2nd", "3rd", "4th", "5th"}
                Return Ok(New JObject From {{"prizes", New JArray(Names.Select(Function(n, i) New JObject From {{"rank", n}, {"prize", DJLPrizes(i).ToString}}))}})
            Case "djl_results"
                Dim List As New JArray, Count As Integer = 0
                For i As Integer = 0 To DJLDraws.Count - 1
                    Dim R As New JObject From {{"timeslot", DJLDraws(i).Slot}}
                    If DJLDraws(i).Result IsNot Nothing Then R.Merge(DJLDraws(i).Result) : Count = i
                    List.Add(R)
                Next
                Return Ok(New JObject From {{"count", Count}, {"results", List}})
            Case "djl_sale" : Return DJLSale(Who, Form("ids") & "")
            Case "djl_claim" : Return DJLClaim(Who, Form("barcode") & "")
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Sells the tickets of one draw by id: 6 a ticket times its series; they are marked "PBDS" and
    ''' the sale is kept as one ticket whose barcode claims them.
    ''' </summary>
    Private Function DJLSale(ByVal Who As Retailer, ByVal Ids As String) As JObject
        Dim Sold As New List(Of JObject), Draw As DJLDraw = Nothing, Cost As Double = 0
        For Each Id As String In Ids.Split(","c)
            Dim T As JObject = Nothing
            For Each D As DJLDraw In DJLDraws
                For Each S As JProperty In D.Series.Properties()
                    If S.Value(Id.Trim) IsNot Nothing And (Draw Is Nothing Or D Is Draw) Then T = S.Value(Id.Trim) : Draw = D
                Next
            Next
            If T Is Nothing Then Return Fail("Invalid ticket " & Id)
            If T.Value(Of String)("purchasestatus") = "PBDS" Or Sold.Contains(T) Then Return Fail("Ticket " & T.Value(Of String)("ticket") & " is already sold")
            Sold.Add(T)
            Cost += DJLPrice * CInt(T.Value(Of String)("ticket").Split(" "c, "-"c)(1))
        Next
        If Draw.Result IsNot Nothing Then Return Fail("Draw " & Draw.Slot & " is closed")
        If Cost > Who.Balance Then Return Fail("Insufficient balance")
        Who.Balance -= Cost
        Sold.ForEach(Sub(x) x("purchasestatus") = "PBDS")
        Dim Sale As New Ticket With {.Barcode = NewBarcode(), .GameId = "6", .RetailerId = Who.Id, .Day = Today,
                                     .Slot = DJLDraws.IndexOf(Draw) + 1, .Values = New JArray(Sold), .Amount = Cost, .Sold = Now}
        Tickets.Add(Sale)
        Return Ok(New JObject From {{"barcode", Sale.Barcode}, {"balance", Who.Balance}})
    End Function

    ''' <summary>
    ''' Pays the tickets of a drawn sale of this retailer once.
    ''' </summary>
    Private Function DJLClaim(ByVal Who As Retailer, ByVal Barcode As String) As JObject
        Return Claim(Who, "6", Barcode, Function(T) DJLDraws(T.Slot - 1).Result IsNot Nothing,
                     Function(T) T.Values.Sum(Function(x) DJLWin(x.Value(Of String)("ticket"), DJLDraws(T.Slot - 1).Result)))
    End Function
End Class
