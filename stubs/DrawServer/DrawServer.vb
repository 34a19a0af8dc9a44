' STAND-IN: the draw server's stand-in. It keeps retailers, tickets and draws in memory and computes
' every answer from what it is sent.
Imports System.Net
Imports System.IO

Partial Public Class DrawServer
    Private ReadOnly Listener As New HttpListener
    Private ReadOnly UpdateFile As String
    Private ReadOnly Lock As New Object
    Public ReadOnly Retailers As New Dictionary(Of String, Retailer)
    Public ReadOnly Sessions As New Dictionary(Of String, Retailer)
    Public ReadOnly Games As New Dictionary(Of String, DrawGame)
    Public ReadOnly Tickets As New List(Of Ticket)
    Public ReadOnly Rnd As New Random

    Public Class Retailer
        Public Id, Password, Name As String
        Public Balance As Double
        Public Games As List(Of String)
    End Class

    Public Class Ticket
        Public Barcode, GameId, RetailerId As String
        Public Day As Date
        Public Slot As Integer
        Public Values As JArray
        Public Amount As Double
        Public Sold As DateTime
        Public Claimed As Boolean
        Public Won As Double
    End Class

    Public Sub New(ByVal Port As Integer, Optional ByVal UpdateFile As String = "")
        Me.UpdateFile = UpdateFile
        Listener.Prefixes.Add("http://127.0.0.1:" & Port & "/")
        Dim Data As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "retailers.json"))
        For Each r As JObject In JArray.Parse(Data)
            Retailers(r.Value(Of String)("id")) = New Retailer With {
                .Id = r.Value(Of String)("id"), .Password = r.Value(Of String)("password"),
                .Name = r.Value(Of String)("name"), .Balance = r.Value(Of Double)("balance"),
                .Games = r("games").Values(Of String)().ToList()}
        Next
        For Each g As DrawGame In {New Game_2Digit, New Game_120Cards, New Game_120Digits, New Game_Pick3, New Game_Dice}
            Games(g.Id) = g
        Next
    End Sub

    Public Sub Start()
        Listener.Start()
        Dim T As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        T.Start()
    End Sub

    Public Sub [Stop]()
        Listener.Close()
    End Sub

    Private Sub Serve()
        While Listener.IsListening
            Dim Context As HttpListenerContext
            Try
                Context = Listener.GetContext()
            Catch
                Return
            End Try
            Try
                Dim Body As String = New StreamReader(Context.Request.InputStream).ReadToEnd()
                Dim PathName As String = Context.Request.Url.AbsolutePath
                Dim Reply() As Byte
                If PathName = "/update/GAME.bat.exe" And UpdateFile <> "" Then
                    Reply = File.ReadAllBytes(UpdateFile)
                    Context.Response.ContentType = "application/octet-stream"
                Else
                    Dim Form As Specialized.NameValueCollection = Web.HttpUtility.ParseQueryString(Context.Request.Url.Query)
                    If Context.Request.ContentType IsNot Nothing AndAlso Context.Request.ContentType.StartsWith("application/x-www-form-urlencoded") Then
                        Form.Add(Web.HttpUtility.ParseQueryString(Body))
                    End If
                    Dim Answer As JObject
                    SyncLock Lock
                        Answer = Handle(PathName, Form, Body, Context)
                    End SyncLock
                    If Answer Is Nothing Then
                        Context.Response.StatusCode = 404
                        Answer = Fail("Not found")
                    End If
                    Reply = Text.Encoding.UTF8.GetBytes(Answer.ToString(Newtonsoft.Json.Formatting.None))
                    Context.Response.ContentType = "application/json"
                End If
                Context.Response.ContentLength64 = Reply.Length
                Context.Response.OutputStream.Write(Reply, 0, Reply.Length)
            Catch ex As Exception
                Console.WriteLine(ex.ToString)
            Finally
                Context.Response.Close()
            End Try
        End While
    End Sub

    Public Shared Function Ok(Optional ByVal Data As JToken = Nothing) As JObject
        Dim J As New JObject From {{"status", 1}}
        If Data IsNot Nothing Then J("data") = Data
        Return J
    End Function

    Public Shared Function Fail(ByVal Message As String) As JObject
        Return New JObject From {{"status", 0}, {"message", Message}}
    End Function

    Public Shared Function UnixNow() As Long
        Return DateTimeOffset.UtcNow.ToUnixTimeSeconds()
    End Function

    ''' <summary>
    ''' Answers one call; Nothing for a path it does not know.
    ''' </summary>
    Private Function Handle(ByVal PathName As String, ByVal Form As Specialized.NameValueCollection, ByVal Body As String, ByVal Context As HttpListenerContext) As JObject
        If PathName.StartsWith("/dear/") Then Return HandleDear(PathName.Substring(6), Form, Body, Context)
        If Not PathName.StartsWith("/api/") Then Return Nothing
        Dim Action As String = PathName.Substring(5)
        If Action = "login" Then Return Login(Form("user"), Form("password"))
        Dim Who As Retailer = Nothing
        If Not Sessions.TryGetValue(Form("token") & "", Who) Then Return Fail("Session expired. Please login again.")
        Dim Game As DrawGame = Nothing
        Select Case Action
            Case "game_options", "results", "sale", "claim"
                If Not Games.TryGetValue(Form("game") & "", Game) Then Return Fail("Unknown game")
                If Not Who.Games.Contains(Game.Id) Then Return Fail("This game is not enabled for your counter")
                Game.DrawDue(Rnd)
        End Select
        Select Case Action
            Case "game_options" : Return GameOptions(Who, Game)
            Case "results" : Return Results(Game)
            Case "sale" : Return Sale(Who, Game, Form("values"), Form("draws"))
            Case "claim" : Return Claim(Who, Game, Form("barcode"))
        End Select
        Return HandleMore(Action, Who, Form)
    End Function

    Private Function Login(ByVal User As String, ByVal Pass As String) As JObject
        Dim Who As Retailer = Nothing
        If Not Retailers.TryGetValue(User & "", Who) OrElse Who.Password <> Pass Then Return Fail("Invalid id or password")
        Dim Token As String = Guid.NewGuid().ToString("N")
        Sessions(Token) = Who
        Return Ok(New JObject From {{"token", Token}, {"name", Who.Name}, {"balance", Who.Balance}, {"games", New JArray(Who.Games)}})
    End Function

    Private Function GameOptions(ByVal Who As Retailer, ByVal Game As DrawGame) As JObject
        Dim Data As New JObject From {
            {"timestamp", UnixNow()}, {"next_draw", Game.NextDrawUnix()}, {"results_count", Math.Max(0, Game.LatestDrawn() - 1)},
            {"balance", Who.Balance}, {"message", "Welcome " & Who.Name}}
        Data.Merge(Game.Options())
        Return Ok(Data)
    End Function

    Private Function Results(ByVal Game As DrawGame) As JObject
        Return Ok(New JObject From {{"count", Math.Max(0, Game.LatestDrawn() - 1)}, {"results", Game.TodayResults()}})
    End Function

    ''' <summary>
    ''' Sells the bets once for each draw id: the balance pays the whole, each draw gets a barcode.
    ''' </summary>
    Private Function Sale(ByVal Who As Retailer, ByVal Game As DrawGame, ByVal Values As String, ByVal Draws As String) As JObject
        Dim Bets As JArray, Ids As New List(Of Integer)
        Try
            Bets = JArray.Parse(Values)
            For Each D As JToken In JArray.Parse(Draws)
                Ids.Add(CInt(D.Value(Of String)("id")))
            Next
        Catch ex As Exception
            Return Fail("Invalid bet")
        End Try
        Dim Cost As Double = Game.Cost(Bets)
        If Bets.Count = 0 Or Ids.Count = 0 Or Cost <= 0 Then Return Fail("Invalid bet")
        For Each Id As Integer In Ids
            If Id < 1 Or Id > Game.Count Then Return Fail("Invalid draw")
            If Game.Drawn(Id) Then Return Fail("Draw " & Game.SlotText(Id) & " is closed")
        Next
        If Cost * Ids.Count > Who.Balance Then Return Fail("Insufficient balance")
        Who.Balance -= Cost * Ids.Count
        Dim Codes As New List(Of String), Slots As New List(Of String)
        For Each Id As Integer In Ids
            Dim T As New Ticket With {.Barcode = NewBarcode(), .GameId = Game.Id, .RetailerId = Who.Id, .Day = Today,
                                      .Slot = Id, .Values = Bets, .Amount = Cost, .Sold = Now}
            Tickets.Add(T)
            Codes.Add(T.Barcode)
            Slots.Add(Game.SlotText(Id))
        Next
        Return Ok(New JObject From {{"barcode", String.Join(",", Codes)}, {"timeslots", String.Join(",", Slots)},
                                    {"timestamp", UnixNow().ToString}, {"timeslot", Slots(0)}, {"balance", Who.Balance}})
    End Function

    Public Function NewBarcode() As String
        Dim Code As String
        Do
            Code = Rnd.Next(10000, 99999).ToString & Rnd.Next(10000, 99999).ToString
        Loop While Tickets.Exists(Function(t) t.Barcode = Code)
        Return Code
    End Function

    ''' <summary>
    ''' Pays a drawn winning ticket of this retailer once.
    ''' </summary>
    Private Function Claim(ByVal Who As Retailer, ByVal Game As DrawGame, ByVal Barcode As String) As JObject
        Return Claim(Who, Game.Id, Barcode, Function(T) Game.Drawn(T.Slot), Function(T) Game.Win(T.Values, Game.Result(T.Slot)))
    End Function

    ''' <summary>
    ''' Pays a ticket of GameId once when Drawn tells its draw is out and WinOf gives it a win.
    ''' </summary>
    Private Function Claim(ByVal Who As Retailer, ByVal GameId As String, ByVal Barcode As String, ByVal Drawn As Func(Of Ticket, Boolean), ByVal WinOf As Func(Of Ticket, Double)) As JObject
        Dim T As Ticket = Tickets.Find(Function(x) x.Barcode = Barcode And x.RetailerId = Who.Id And x.GameId = GameId)
        If T Is Nothing Then Return Fail("Invalid ticket")
        If T.Claimed Then Return Fail("Ticket already claimed")
        If T.Day <> Today OrElse Not Drawn(T) Then Return Fail("Result not declared yet")
        Dim Win As Double = WinOf(T)
        If Win <= 0 Then Return Fail("Better luck next time")
        T.Claimed = True
        T.Won = Win
        Who.Balance += Win
        Return Ok(New JObject From {{"amount", Win.ToString}, {"balance", Who.Balance}})
    End Function

    ''' <summary>
    ''' The calls that are not the draw games' own; Nothing for an unknown one.
    ''' </summary>
    Private Function HandleMore(ByVal Action As String, ByVal Who As Retailer, ByVal Form As Specialized.NameValueCollection) As JObject
        Dim Answer As JObject = HandleReports(Action, Who, Form)
        If Answer Is Nothing Then Answer = HandleDJL(Action, Who, Form)
        Return Answer
    End Function
End Class
