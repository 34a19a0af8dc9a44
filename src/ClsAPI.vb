Imports System.Net
Imports Newtonsoft.Json.Linq

''' <summary>
''' Base of every ClsAPI_* class: the draw server's address, its HTTP call, the reply check and
''' the calls that every draw game makes the same way (results, sale, claim).
''' </summary>
Public Class ClsAPI

    Public Enum HTTP_Methods
        GET_Method
        POST_Method
    End Enum

    ''' <summary>
    ''' One draw slot of the day. An undrawn slot has datanumber and datax Nothing.
    ''' </summary>
    Public Structure StructResultList
        Public datanumber As String
        Public datax As String
        Public timeslot As String
        Public color As String
        Public double_result As String
        Public third_result As String
        Public fourth_result As String
        Public card As String
    End Structure

    ''' <summary>
    ''' Empty after a call that worked, else the reason it failed.
    ''' </summary>
    Public Property Prp_LastError As String = ""

    ''' <summary>
    ''' The draw server's address from the settings, ending with a slash.
    ''' </summary>
    Protected ReadOnly API_URL As String = My.Settings.DrawServerURL

    Public Function GetLastError() As String
        Return Prp_LastError
    End Function

#Region "HTTP Helpers"

    ''' <summary>
    ''' On failure this returns the error text, or the server's error body, instead of a response.
    ''' Callers must test Prp_LastError before parsing the result.
    ''' </summary>
    Protected Function CallAPI(ByVal url As String, ByVal method As HTTP_Methods, ByVal params As String) As String
        Try
            Me.Prp_LastError = ""
            Dim request As HttpWebRequest
            If method = HTTP_Methods.GET_Method Then
                request = WebRequest.Create(If(params <> "", url & "?" & params, url))
                request.Method = "GET"
            Else
                request = WebRequest.Create(url)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim data() As Byte = System.Text.Encoding.UTF8.GetBytes(params)
                request.ContentLength = data.Length
                Using PostStream As IO.Stream = request.GetRequestStream()
                    PostStream.Write(data, 0, data.Length)
                End Using
            End If
            request.UserAgent = "GAME.BET/1.0"
            Using response As HttpWebResponse = request.GetResponse()
                Dim sr As New IO.StreamReader(response.GetResponseStream())
                Return Trim(sr.ReadToEnd())
            End Using
        Catch ex As WebException
            Me.Prp_LastError = "HTTP Request Failed: " & ex.Message
        Catch ex As Exception
            Me.Prp_LastError = "HTTP Request Failed: " & ex.Message
        End Try
        Return Me.Prp_LastError
    End Function

    ''' <summary>
    ''' Posts the session token and Params to the draw server's Action and returns the reply's
    ''' data, or Nothing with Prp_LastError set (the server's message when it refused).
    ''' </summary>
    Protected Function CallServer(ByVal Action As String, ByVal Params As String) As JToken
        Try
            Dim data As String = CallAPI(API_URL & Action, HTTP_Methods.POST_Method, "token=" & Uri.EscapeDataString(LifetimeToken_2Digit & "") & "&" & Params)
            If Me.Prp_LastError <> "" Then Return Nothing
            Dim JSON As JObject = JObject.Parse(data)
            If JSON.SelectToken("status") Is Nothing Then
                Me.Prp_LastError = "System Error CA:00000050"
                Return Nothing
            End If
            If JSON.SelectToken("status").ToString <> "1" Then
                If JSON.SelectToken("message") IsNot Nothing Then
                    Me.Prp_LastError = JSON.SelectToken("message").ToString
                Else
                    Me.Prp_LastError = "System Error CA:00000100"
                End If
                Return Nothing
            End If
            If JSON.SelectToken("data") Is Nothing Then Return New JObject
            Return JSON.SelectToken("data")
        Catch ex As Exception
            Me.Prp_LastError = "System Error CA:80000100 " & ex.Message
            Return Nothing
        End Try
    End Function

    Protected Shared Function Esc(ByVal Value As String) As String
        Return Uri.EscapeDataString(Value & "")
    End Function

#End Region

#Region "Draw game calls"

    ''' <summary>
    ''' Reads a game's options: the server time, the next draw, the latest drawn slot, the balance
    ''' and the message. Nothing when the call failed.
    ''' </summary>
    Protected Function GetOptions(ByVal GameId As String) As JToken
        Dim data As JToken = CallServer("game_options", "game=" & Esc(GameId))
        If data Is Nothing Then Return Nothing
        Balance = CDbl(data("balance"))
        GameMessage = data.Value(Of String)("message")
        Return data
    End Function

    ''' <summary>
    ''' Today's slots of GameId, drawn or not, in draw order; Count becomes the index of the
    ''' latest drawn slot.
    ''' </summary>
    Protected Function ReadResults(ByVal GameId As String, ByRef List() As StructResultList, ByRef Count As Integer) As Boolean
        Try
            Dim data As JToken = CallServer("results", "game=" & Esc(GameId))
            If data Is Nothing Then Return False
            List = data("results").ToObject(Of StructResultList())()
            Count = CInt(data("count"))
            Return True
        Catch ex As Exception
            Me.Prp_LastError = "ResultList failed: " & ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sells Values (a JSON array of bets) for Draws (a JSON array of draw ids). Barcode and
    ''' DrawSlots come back as comma lists of equal length, one entry per draw; DrawStamp is the
    ''' sale's Unix time and DrawTime the first draw's time. IsKnownError tells a refusal by the
    ''' server from a failed call.
    ''' </summary>
    Public Function Sale(ByVal GameId As String, ByVal Values As String, ByVal Draws As String, ByRef Barcode As String, ByRef DrawSlots As String, ByRef DrawStamp As String, ByRef DrawTime As String, Optional ByRef IsKnownError As Boolean = False) As Boolean
        Dim data As JToken = CallServer("sale", "game=" & Esc(GameId) & "&values=" & Esc(Values) & "&draws=" & Esc(Draws))
        If data Is Nothing Then
            IsKnownError = (Me.Prp_LastError <> "" And Not Me.Prp_LastError.StartsWith("HTTP") And Not Me.Prp_LastError.StartsWith("System"))
            Return False
        End If
        Barcode = data.Value(Of String)("barcode")
        DrawSlots = data.Value(Of String)("timeslots")
        DrawStamp = data.Value(Of String)("timestamp")
        DrawTime = data.Value(Of String)("timeslot")
        Balance = CDbl(data("balance"))
        Return True
    End Function

    ''' <summary>
    ''' Claims the win of Barcode; WinAmount is what was paid. A losing or unknown ticket fails with
    ''' the server's message.
    ''' </summary>
    Public Function Claim(ByVal Barcode As String, ByVal GameId As String, ByRef WinAmount As String) As Boolean
        Dim data As JToken = CallServer("claim", "game=" & Esc(GameId) & "&barcode=" & Esc(Barcode))
        If data Is Nothing Then Return False
        WinAmount = data.Value(Of String)("amount")
        Balance = CDbl(data("balance"))
        Return True
    End Function

#End Region

#Region "Reports"

    ''' <summary>
    ''' One ticket of the bet details: its game, draw time, barcode and amount.
    ''' </summary>
    Public Structure StructBetDetail
        Public game As String
        Public timeslot As String
        Public barcode As String
        Public amount As String
    End Structure

    ''' <summary>
    ''' One drawn result of a day: its game, draw time and result.
    ''' </summary>
    Public Structure StructDayResult
        Public game As String
        Public timeslot As String
        Public result As String
    End Structure

    ''' <summary>
    ''' This retailer's tickets for the draws of Day.
    ''' </summary>
    Public Function BetDetails(ByVal Day As Date, ByRef List() As StructBetDetail) As Boolean
        Try
            Dim data As JToken = CallServer("bet_details", "day=" & Format(Day, "yyyy-MM-dd"))
            If data Is Nothing Then Return False
            List = data("tickets").ToObject(Of StructBetDetail())()
            Return True
        Catch ex As Exception
            Me.Prp_LastError = "BetDetails failed: " & ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The results drawn on Day, by game and draw time.
    ''' </summary>
    Public Function DayResults(ByVal Day As Date, ByRef List() As StructDayResult) As Boolean
        Try
            Dim data As JToken = CallServer("day_results", "day=" & Format(Day, "yyyy-MM-dd"))
            If data Is Nothing Then Return False
            List = data("results").ToObject(Of StructDayResult())()
            Return True
        Catch ex As Exception
            Me.Prp_LastError = "DayResults failed: " & ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' This retailer's sales and paid claims for the draws of Day.
    ''' </summary>
    Public Function Report(ByVal Day As Date, ByRef Sales As Double, ByRef Claims As Double) As Boolean
        Dim data As JToken = CallServer("report", "day=" & Format(Day, "yyyy-MM-dd"))
        If data Is Nothing Then Return False
        Sales = CDbl(data("sales"))
        Claims = CDbl(data("claims"))
        Return True
    End Function

#End Region

End Class
