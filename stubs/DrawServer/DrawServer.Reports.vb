' STAND-IN: part of the draw server's stand-in.
Partial Public Class DrawServer
    Private Shared ReadOnly GameNames As New Dictionary(Of String, String) From {
        {"1", "2 Digit"}, {"2", "120 Cards"}, {"3", "120 Digits"}, {"4", "Pick 3"}, {"5", "Dice"}, {"6", "DJL"}}

    ''' <summary>
    ''' bet_details, day_results and report for the day sent ("yyyy-MM-dd"), computed from the
    ''' tickets this retailer bought for that day's draws and from the draws kept (today's only).
    ''' </summary>
    Private Function HandleReports(ByVal Action As String, ByVal Who As Retailer, ByVal Form As Specialized.NameValueCollection) As JObject
        If Action <> "bet_details" And Action <> "day_results" And Action <> "report" Then Return Nothing
        Dim Day As Date
        If Not Date.TryParseExact(Form("day") & "", "yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, Day) Then Return Fail("Invalid date")
        Dim Mine As List(Of Ticket) = Tickets.FindAll(Function(t) t.RetailerId = Who.Id And t.Day = Day)
        Dim List As New JArray
        Select Case Action
            Case "report"
                Return Ok(New JObject From {{"sales", Mine.Sum(Function(t) t.Amount)},
                                            {"claims", Mine.Where(Function(t) t.Claimed).Sum(Function(t) t.Won)}})
            Case "bet_details"
                For Each T As Ticket In Mine
                    List.Add(New JObject From {{"game", GameNames(T.GameId)}, {"timeslot", DrawText(T)},
                                               {"barcode", T.Barcode}, {"amount", T.Amount}})
                Next
                Return Ok(New JObject From {{"tickets", List}})
        End Select
        If Day = Today Then
            For Each G As DrawGame In Games.Values
                G.DrawDue(Rnd)
                For Slot As Integer = 1 To G.LatestDrawn()
                    If G.Drawn(Slot) Then
                        List.Add(New JObject From {{"game", GameNames(G.Id)}, {"timeslot", G.SlotText(Slot)},
                                                   {"result", String.Join(" ", G.Result(Slot).Properties().Select(Function(p) p.Value.ToString).Where(Function(v) v <> ""))}})
                    End If
                Next
            Next
        End If
        Return Ok(New JObject From {{"results", List}})
    End Function

    ''' <summary>
    ''' A ticket's draw time: its game's slot, or one of DJL's three draws (slot 1-3 or the hour key 1, 6, 8).
    ''' </summary>
    Private Function DrawText(ByVal T As Ticket) As String
        If Games.ContainsKey(T.GameId) Then Return Games(T.GameId).SlotText(T.Slot)
        Select Case T.Slot
            Case 1 : Return "01:00 PM"
            Case 2, 6 : Return "06:00 PM"
            Case 3, 8 : Return "08:00 PM"
        End Select
        Return ""
    End Function
End Class
