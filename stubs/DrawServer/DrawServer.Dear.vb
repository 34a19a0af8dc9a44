' STAND-IN: part of the draw server's stand-in: Dear's calls under /dear/, as clsAPI_Dear.vb sends
' and reads them. The users are in dear_users.json; the session is a cookie set at login.
Partial Public Class DrawServer
    Public Class DearUser
        Public Id As Integer
        Public Email, Password, Pin As String
        Public Balance As Double
    End Class

    Public ReadOnly DearUsers As New Dictionary(Of String, DearUser)
    Private ReadOnly DearSessions As New Dictionary(Of String, DearUser)
    ''' <summary>
    ''' The drawn five digits by "yyyy-MM-dd session".
    ''' </summary>
    Public ReadOnly DearDraws As New Dictionary(Of String, JArray)
    ''' <summary>
    ''' Added to Dear's IST clock, so a test can move the stand-in past a draw time.
    ''' </summary>
    Public DearShift As TimeSpan = TimeSpan.Zero
    Private Shared ReadOnly DearHours() As Integer = {13, 18, 20}
    Private Shared ReadOnly DearSeries() As Integer = {5, 10, 25, 50, 100}
    Private Const DearPrice As Integer = 6

    ''' <summary>
    ''' India Standard Time (UTC+5:30), as the program's IstNow.
    ''' </summary>
    Public Function DearNow() As DateTime
        Return DateTime.UtcNow.AddMinutes(330).Add(DearShift)
    End Function

    Private Function HandleDear(ByVal Name As String, ByVal Form As Specialized.NameValueCollection, ByVal Body As String, ByVal Context As Net.HttpListenerContext) As JObject
        If DearUsers.Count = 0 Then
            For Each U As JObject In JArray.Parse(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "dear_users.json")))
                DearUsers(U.Value(Of String)("email")) = U.ToObject(Of DearUser)()
            Next
        End If
        Dim Who As DearUser = Nothing
        If Name = "login.php" Then
            ' The saved email signs in with its PIN, a new one with its password.
            If Not DearUsers.TryGetValue(Form("login") & "", Who) OrElse (Form("password") <> Who.Password And Form("password") <> Who.Pin) Then Return Fail("Invalid email or password")
            Dim Token As String = Guid.NewGuid().ToString("N")
            DearSessions(Token) = Who
            Context.Response.AddHeader("Set-Cookie", "DEARSESSID=" & Token & "; path=/dear/")
            Return Ok(New JObject From {{"id", Who.Id}, {"email", Who.Email}, {"balance", Who.Balance}})
        End If
        Dim Cookie As Net.Cookie = Context.Request.Cookies("DEARSESSID")
        If Cookie Is Nothing OrElse Not DearSessions.TryGetValue(Cookie.Value, Who) Then
            Context.Response.StatusCode = 401
            Return Fail("Please login")
        End If
        Select Case Name
            Case "get_game_settings.php"
                Return Ok(New JObject From {{"game_active", True}, {"ticket_price", DearPrice},
                    {"price_map", New JArray(From Q In DearSeries Select New JObject From {{"qty", Q}, {"price", Q * DearPrice}})},
                    {"prize_structure", New JArray(From A In {25000, 5000, 500, 250, 120} Select New JObject From {{"amount", A}})}})
            Case "get_series.php"
                Return Ok(New JArray(From Q In DearSeries Select New JObject From {
                    {"id", Array.IndexOf(DearSeries, Q) + 1}, {"name", Q & " tickets"}, {"quantity", Q}, {"price", Q * DearPrice}, {"price_per_ticket", DearPrice}}))
            Case "get_user.php"
                Return Ok(New JObject From {{"id", Who.Id}, {"email", Who.Email}, {"balance", Who.Balance}})
            Case "get_results.php"
                Return DearResults(If(Form("date") <> "", Date.ParseExact(Form("date"), "yyyy-MM-dd", Nothing), DearNow().Date), Form("session") & "")
            Case "buy_ticket.php"
                Return DearBuy(Who, Body)
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' The sessions of Day whose draw time has passed, each drawn at random the first time it is
    ''' asked for; only Session's when one is given.
    ''' </summary>
    Private Function DearResults(ByVal Day As Date, ByVal Session As String) As JObject
        Dim List As New JArray
        For S As Integer = 1 To 3
            If Day.AddHours(DearHours(S - 1)) > DearNow() Or (Session <> "" And Session <> S.ToString) Then Continue For
            Dim Key As String = Day.ToString("yyyy-MM-dd") & " " & S
            If Not DearDraws.ContainsKey(Key) Then DearDraws(Key) = New JArray(From I In Enumerable.Range(0, 5) Select Rnd.Next(0, 10))
            List.Add(New JObject From {{"session", S}, {"draw", Format(Day.AddHours(DearHours(S - 1)), "h tt")},
                                       {"date", Day.ToString("yyyy-MM-dd")}, {"numbers", DearDraws(Key)}})
        Next
        Return Ok(List)
    End Function

    ''' <summary>
    ''' Sells the rows ({"nums": five digits, "qty": a series}) for today's session until 15 minutes
    ''' before its draw; the sale id and the new balance are at the root of the reply.
    ''' </summary>
    Private Function DearBuy(ByVal Who As DearUser, ByVal Body As String) As JObject
        Dim Session As Integer, Cost As Integer = 0, Numbers As New List(Of String)
        Try
            Dim Req As JObject = JObject.Parse(Body)
            Session = Req.Value(Of Integer)("session")
            For Each Row As JObject In Req("rows")
                Dim Digits As List(Of Integer) = Row("nums").Values(Of Integer)().ToList()
                If Digits.Count <> 5 OrElse Digits.Exists(Function(d) d < 0 Or d > 9) Then Return Fail("A number has five digits")
                If Not DearSeries.Contains(Row.Value(Of Integer)("qty")) Then Return Fail("Unknown series " & Row.Value(Of Integer)("qty"))
                If Numbers.Contains(String.Concat(Digits)) Then Return Fail("Number " & String.Concat(Digits) & " is twice in the ticket")
                Numbers.Add(String.Concat(Digits))
                Cost += Row.Value(Of Integer)("qty") * DearPrice
            Next
        Catch ex As Exception
            Return Fail("Invalid ticket")
        End Try
        If Session < 1 Or Session > 3 Or Numbers.Count = 0 Then Return Fail("Invalid ticket")
        If DearNow() >= DearNow().Date.AddHours(DearHours(Session - 1)).AddMinutes(-15) Then Return Fail("Sales for this draw are closed")
        If Cost > Who.Balance Then Return Fail("Insufficient balance")
        Who.Balance -= Cost
        Return New JObject From {{"status", 1}, {"sale_gen_id", NewBarcode()}, {"new_balance", Who.Balance}}
    End Function
End Class
