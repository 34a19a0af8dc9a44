' Talks to a JSON game server over HTTP: it logs in, loads game settings, buys tickets, and
' fetches draw results, the user's balance and ticket series. Each public method sends one request
' through CallAPI_Dear (form or query string) or CallAPI_JSON_Dear (JSON body). It then returns
' early if Prp_LastError was set, parses the reply, passes it through Validate_API_Response and
' copies fields into shared state such as Balance_Dear, PriceMap_Dear, ResultsList_Dear and
' SeriesList_Dear. Both helpers attach the same Dear_Cookies container, so cookies received by
' Login travel with every later request. A failure is reported by a False return, with the reason
' left in Prp_LastError.
Imports System.Net
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json

Public Class ClsAPI_Dear
    Inherits ClsAPI

    ''' <summary>
    ''' Endpoint file names are appended straight onto this value, so the setting must end with its
    ''' path separator for "login.php" and the others to form valid URLs.
    ''' </summary>
    Private ReadOnly API_BASE As String = My.Settings.DearServerURL

#Region "Structures"

    ''' <summary>
    ''' One draw as returned by get_results.php; Numbers keeps each drawn value as its JSON text and
    ''' stays Nothing when the entry had no "numbers" array.
    ''' </summary>
    Public Structure StructDearResult
        Public Session As Integer
        Public DrawLabel As String
        Public DrawDate As String
        Public Numbers As String()
    End Structure

    ''' <summary>
    ''' One ticket bundle from get_series.php; TotalPrice is read from "price" and PricePerTicket
    ''' from "price_per_ticket", both taken as sent rather than derived here.
    ''' </summary>
    Public Structure StructDearSeries
        Public Id As Integer
        Public Name As String
        Public Quantity As Integer
        Public TotalPrice As Integer
        Public PricePerTicket As Double
    End Structure

#End Region

#Region "Validation"

    ''' <summary>
    ''' Accepts only a "status" whose text is "1"; a JSON boolean true renders as "True" and ends in
    ''' Case Else. On rejection the reason is left in Prp_LastError for the caller.
    ''' </summary>
    Public Function Validate_API_Response(JSON As JObject) As Boolean
        Try
            ' An error already pending is shown to the user in a message box and the response is
            ' not inspected; the methods in this class return before reaching here whenever
            ' Prp_LastError is set after their request.
            If Me.Prp_LastError <> "" Then
                MsgBox(Me.Prp_LastError, MsgBoxStyle.Critical, Application.ProductName)
                Return False
            End If

            If JSON.SelectToken("status") Is Nothing Then
                Me.Prp_LastError = "System Error CADR:00000050"
                Return False
            End If

            Select Case JSON.SelectToken("status").ToString
                Case "0"
                    ' Status "0" means the server refused; its own "message" text becomes the
                    ' error when present.
                    If JSON.SelectToken("message") IsNot Nothing Then
                        Me.Prp_LastError = JSON.SelectToken("message").ToString()
                    Else
                        Me.Prp_LastError = "System Error CADR:00000100"
                    End If
                    Return False
                Case "1"
                    Return True
                Case Else
                    Me.Prp_LastError = "System Error CADR:00000200"
                    Return False
            End Select
        Catch ex As Exception
            ' Reached for example when JSON is Nothing, since SelectToken is then called on a null
            ' reference.
            Me.Prp_LastError = "Validate failed CADR:80000100 " & ex.Message
            Return False
        End Try
    End Function

#End Region

#Region "HTTP Helpers"

    ''' <summary>
    ''' Returns the response body on success; on failure it returns either Prp_LastError's text or
    ''' an error body from the server, so callers must test Prp_LastError rather than the returned
    ''' string. params must already be URL-encoded, because it is appended or sent as-is.
    ''' </summary>
    Private Function CallAPI_Dear(ByVal url As String, ByVal method As ClsAPI.HTTP_Methods, ByVal params As String) As String
        Try
            ' Cleared first so that an error seen by the caller after this call comes from this
            ' request only.
            Me.Prp_LastError = ""
            Dim UserAgent As String = "GAME.BET/1.0"
            ' Or-ing keeps whatever protocols were already enabled and adds TLS 1.2 to them.
            ServicePointManager.SecurityProtocol = ServicePointManager.SecurityProtocol Or SecurityProtocolType.Tls12

            If method = ClsAPI.HTTP_Methods.GET_Method Then
                Dim strQueryString As String = url
                ' Example: a url ending "get_results.php" with params "session=2" requests
                ' "get_results.php?session=2"; an empty params sends no "?".
                If params <> "" Then strQueryString = url & "?" & params
                Dim request As HttpWebRequest = WebRequest.Create(strQueryString)
                request.Method = "GET"
                request.UserAgent = UserAgent
                request.CookieContainer = Dear_Cookies
                Dim response As HttpWebResponse = request.GetResponse()
                ' GetResponse raises WebException for error statuses, so this check only catches
                ' other non-200 replies such as 204.
                If Not response.StatusCode = HttpStatusCode.OK Then
                    Me.Prp_LastError = "HTTP GET Failed: " & CInt(response.StatusCode).ToString()
                    Return Me.Prp_LastError
                End If
                ' Closing the reader frees the connection: under Mono one left open keeps it, and a
                ' third call waits until it times out.
                Using sr As New IO.StreamReader(response.GetResponseStream())
                    Return sr.ReadToEnd()
                End Using

            ElseIf method = ClsAPI.HTTP_Methods.POST_Method Then
                Dim request As HttpWebRequest = WebRequest.Create(url)
                request.Method = "POST"
                request.UserAgent = UserAgent
                request.ContentType = "application/x-www-form-urlencoded"
                request.CookieContainer = Dear_Cookies
                Dim postData As New System.Text.UTF8Encoding
                ' ContentLength counts encoded bytes, not characters: a value containing "é" adds
                ' two bytes for it.
                Dim data() As Byte = postData.GetBytes(params)
                request.ContentLength = data.Length
                Dim PostStream As IO.Stream = request.GetRequestStream()
                PostStream.Write(data, 0, data.Length)
                PostStream.Close()
                Dim response As HttpWebResponse = request.GetResponse()
                If Not response.StatusCode = HttpStatusCode.OK Then
                    Me.Prp_LastError = "HTTP POST Failed: " & CInt(response.StatusCode).ToString()
                    Return Me.Prp_LastError
                End If
                Using sr As New IO.StreamReader(response.GetResponseStream())
                    ' Unlike the GET branch, POST replies are trimmed of surrounding whitespace
                    ' before being returned.
                    Return Trim(sr.ReadToEnd())
                End Using
            End If

        Catch ex As WebException
            Me.Prp_LastError = "HTTP Request Failed: " & ex.Message
            If ex.Response IsNot Nothing Then
                Dim ErrResp As HttpWebResponse = ex.Response
                ' A 401 replaces the generic message so the user is told to log in again.
                If ErrResp.StatusCode = HttpStatusCode.Unauthorized Then
                    Me.Prp_LastError = "Session expired. Please re-login."
                End If
                ' The error body is returned if readable, but Prp_LastError stays set, so callers
                ' still treat the call as failed.
                Try
                    Dim sr As New IO.StreamReader(ex.Response.GetResponseStream())
                    Return sr.ReadToEnd()
                Catch
                End Try
            End If
        Catch ex As Exception
            Me.Prp_LastError = "HTTP Request Failed: " & ex.Message
        End Try
        Return Me.Prp_LastError
    End Function

    ''' <summary>
    ''' Same contract as CallAPI_Dear, but it sends jsonBody as an application/json POST; BuyTicket
    ''' is its caller here.
    ''' </summary>
    Private Function CallAPI_JSON_Dear(ByVal url As String, ByVal jsonBody As String) As String
        Try
            Me.Prp_LastError = ""
            Dim UserAgent As String = "GAME.BET/1.0"
            ServicePointManager.SecurityProtocol = ServicePointManager.SecurityProtocol Or SecurityProtocolType.Tls12

            Dim request As HttpWebRequest = WebRequest.Create(url)
            request.Method = "POST"
            request.UserAgent = UserAgent
            request.ContentType = "application/json"
            request.CookieContainer = Dear_Cookies
            ' Keep-alive is off, so each JSON request opens and closes its own connection.
            request.KeepAlive = False

            Dim encoding As New System.Text.UTF8Encoding
            Dim data() As Byte = encoding.GetBytes(jsonBody)
            request.ContentLength = data.Length
            Dim PostStream As IO.Stream = request.GetRequestStream()
            PostStream.Write(data, 0, data.Length)
            PostStream.Close()

            Dim response As HttpWebResponse = request.GetResponse()
            If Not response.StatusCode = HttpStatusCode.OK Then
                Me.Prp_LastError = "HTTP JSON POST Failed: " & CInt(response.StatusCode).ToString()
                Return Me.Prp_LastError
            End If
            Using sr As New IO.StreamReader(response.GetResponseStream())
                Return Trim(sr.ReadToEnd())
            End Using

        Catch ex As WebException
            Me.Prp_LastError = "HTTP JSON Request Failed: " & ex.Message
            ' There is no 401 special case here; the error body is returned when readable while
            ' Prp_LastError keeps the failure.
            If ex.Response IsNot Nothing Then
                Try
                    Dim sr As New IO.StreamReader(ex.Response.GetResponseStream())
                    Return sr.ReadToEnd()
                Catch
                End Try
            End If
        Catch ex As Exception
            Me.Prp_LastError = "HTTP JSON Request Failed: " & ex.Message
        End Try
        Return Me.Prp_LastError
    End Function

#End Region

#Region "API Methods"

    ''' <summary>
    ''' Example: email "a+b@x" becomes "login=a%2Bb%40x&amp;password=...", because EscapeDataString
    ''' encodes reserved characters such as "+" and "@" that would otherwise break the form body.
    ''' </summary>
    Public Function Login(email As String, pass As String) As Boolean
        Try
            Dim data As String = Me.CallAPI_Dear(API_BASE & "login.php", ClsAPI.HTTP_Methods.POST_Method, _
                "login=" & Uri.EscapeDataString(email) & "&password=" & Uri.EscapeDataString(pass))
            If Me.Prp_LastError <> "" Then Return False
            ' JObject.Parse throws on a non-JSON reply, which lands in the Catch below.
            Dim JSON As JObject = JObject.Parse(data)
            If Me.Validate_API_Response(JSON) Then
                ' Dear_UserId and Balance_Dear are updated only when the reply carries them;
                ' otherwise earlier values remain.
                If JSON.SelectToken("data.id") IsNot Nothing Then Dear_UserId = CInt(JSON.SelectToken("data.id").ToString)
                If JSON.SelectToken("data.balance") IsNot Nothing Then Balance_Dear = CDbl(JSON.SelectToken("data.balance").ToString)
                If DEBUG_MODE Then Debug.Print("Dear Login OK, UserId=" & Dear_UserId.ToString & " Balance=" & Balance_Dear.ToString)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Me.Prp_LastError = "Dear Login failed: " & ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Requires a "data" object and its "game_active" field; a missing game_active throws and is
    ''' reported through the outer Catch.
    ''' </summary>
    Public Function GetGameSettings() As Boolean
        Try
            Dim data As String = Me.CallAPI_Dear(API_BASE & "get_game_settings.php", ClsAPI.HTTP_Methods.GET_Method, "")
            If Me.Prp_LastError <> "" Then Return False
            Dim JSON As JObject = JObject.Parse(data)
            If Me.Validate_API_Response(JSON) Then
                If JSON.SelectToken("data") Is Nothing Then
                    Me.Prp_LastError = "System Error CAGDS:00000100"
                    Return False
                End If
                Dim jData As JToken = JSON.SelectToken("data")
                ' CBool accepts both a JSON boolean ("True"/"False") and numeric text such as "1"
                ' or "0".
                GameActive_Dear = CBool(jData.SelectToken("game_active").ToString)
                If jData.SelectToken("ticket_price") IsNot Nothing Then _
                    TicketPrice_Dear = CInt(jData.SelectToken("ticket_price").ToString)

                ' Price map
                PriceMap_Dear.Clear()
                If jData.SelectToken("price_map") IsNot Nothing Then
                    ' price_map must be an array; anything else throws after GameActive_Dear and
                    ' TicketPrice_Dear have already been updated and the map cleared.
                    Dim arr As JArray = JArray.Parse(jData.SelectToken("price_map").ToString)
                    For Each item As JToken In arr
                        Dim qty As Integer = CInt(item.SelectToken("qty").ToString)
                        Dim price As Integer = CInt(item.SelectToken("price").ToString)
                        PriceMap_Dear(qty) = price
                    Next
                End If

                ' Prize structure
                If jData.SelectToken("prize_structure") IsNot Nothing Then
                    ' Parse errors in the prize list are swallowed so they don't fail the whole
                    ' settings load; slots written before the error keep their new values.
                    Try
                        Dim arr As JArray = JArray.Parse(jData.SelectToken("prize_structure").ToString)
                        Dim idx As Integer = 0
                        For Each item As JToken In arr
                            ' Only the first five entries are used, filling indices 0 to 4 of
                            ' PrizeAmounts_Dear.
                            If idx >= 5 Then Exit For
                            ' An entry without "amount" still advances idx, so later prizes stay
                            ' in their positions and that slot keeps its previous value.
                            If item.SelectToken("amount") IsNot Nothing Then _
                                PrizeAmounts_Dear(idx) = CInt(item.SelectToken("amount").ToString)
                            idx += 1
                        Next
                    Catch
                    End Try
                End If

                If DEBUG_MODE Then Debug.Print("Dear GetGameSettings OK, GameActive=" & GameActive_Dear.ToString)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Me.Prp_LastError = "GetGameSettings failed: " & ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends {"session": session, "rows": rows}. On success it returns the sale id and the server's
    ''' new balance through the ByRef arguments and mirrors the balance into Balance_Dear.
    ''' </summary>
    Public Function BuyTicket(session As Integer, rows As JArray, ByRef SaleGenId As String, ByRef NewBalance As Double) As Boolean
        Dim n As Integer = 0
        With Me
            ' Only exceptions (an unparsable reply, or a missing sale_gen_id or new_balance) lead
            ' to another attempt; an HTTP failure or a status other than "1" returns False at
            ' once. With MaxBuyAttempts at zero or below no request is sent and Prp_LastError is
            ' left as it was.
            For n = 0 To MaxBuyAttempts - 1
                Try
                    Dim JSON As New JObject
                    JSON("session") = session
                    JSON("rows") = rows
                    Dim data As String = .CallAPI_JSON_Dear(API_BASE & "buy_ticket.php", JSON.ToString)
                    If .Prp_LastError <> "" Then Return False
                    Dim resp As JObject = JObject.Parse(data)
                    If .Validate_API_Response(resp) Then
                        ' These fields sit at the top level of the reply, not under "data" as in
                        ' the other endpoints.
                        SaleGenId = resp.SelectToken("sale_gen_id").ToString
                        NewBalance = CDbl(resp.SelectToken("new_balance").ToString)
                        Balance_Dear = NewBalance
                        If DEBUG_MODE Then Debug.Print("Dear BuyTicket OK, SaleGenId=" & SaleGenId)
                        Return True
                    Else
                        Return False
                    End If
                Catch ex As Exception
                    ' n counts from 0, so the first failure is reported as attempt 0; after the
                    ' last one this message stays in Prp_LastError.
                    .Prp_LastError = "BuyTicket attempt " & n.ToString & " failed: " & ex.Message
                    Debug.Print(.Prp_LastError)
                End Try
            Next
            Return False
        End With
    End Function

    ''' <summary>
    ''' Example: dateStr "X" with sessionFilter 2 sends "date=X&amp;session=2"; a sessionFilter of 0
    ''' or below is left out. dateStr is not encoded here.
    ''' </summary>
    Public Function GetResults(Optional dateStr As String = "", Optional sessionFilter As Integer = 0) As Boolean
        Try
            Dim params As String = ""
            If dateStr <> "" Then params = "date=" & dateStr
            If sessionFilter > 0 Then
                If params <> "" Then params &= "&"
                params &= "session=" & sessionFilter.ToString
            End If
            Dim data As String = Me.CallAPI_Dear(API_BASE & "get_results.php", ClsAPI.HTTP_Methods.GET_Method, params)
            If Me.Prp_LastError <> "" Then Return False
            Dim JSON As JObject = JObject.Parse(data)
            If Me.Validate_API_Response(JSON) Then
                ' A reply without "data" counts as success with zero results; ResultsList_Dear
                ' itself is left untouched, so readers must stop at ResultsCount_Dear.
                If JSON.SelectToken("data") Is Nothing Then
                    ResultsCount_Dear = 0
                    Return True
                End If
                Dim arr As JArray = JArray.Parse(JSON.SelectToken("data").ToString)
                ' ReDim without Preserve discards the old list; an empty array gives ReDim(-1), a
                ' zero-length array.
                ReDim ResultsList_Dear(arr.Count - 1)
                Dim i As Integer = 0
                For Each item As JToken In arr
                    ResultsList_Dear(i).Session = CInt(item.SelectToken("session").ToString)
                    ResultsList_Dear(i).DrawLabel = item.SelectToken("draw").ToString
                    ResultsList_Dear(i).DrawDate = item.SelectToken("date").ToString
                    If item.SelectToken("numbers") IsNot Nothing Then
                        Dim numArr As JArray = JArray.Parse(item.SelectToken("numbers").ToString)
                        ReDim ResultsList_Dear(i).Numbers(numArr.Count - 1)
                        For j As Integer = 0 To numArr.Count - 1
                            ResultsList_Dear(i).Numbers(j) = numArr(j).ToString
                        Next
                    End If
                    i += 1
                Next
                ' Set only after every entry has been copied, so an exception part-way leaves the
                ' old count with a partly rebuilt list.
                ResultsCount_Dear = arr.Count
                If DEBUG_MODE Then Debug.Print("Dear GetResults OK, Count=" & ResultsCount_Dear.ToString)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Me.Prp_LastError = "GetResults failed: " & ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Refreshes only Balance_Dear; other user fields in the reply are ignored.
    ''' </summary>
    Public Function GetUser() As Boolean
        Try
            Dim data As String = Me.CallAPI_Dear(API_BASE & "get_user.php", ClsAPI.HTTP_Methods.GET_Method, "")
            If Me.Prp_LastError <> "" Then Return False
            Dim JSON As JObject = JObject.Parse(data)
            If Me.Validate_API_Response(JSON) Then
                If JSON.SelectToken("data.balance") IsNot Nothing Then Balance_Dear = CDbl(JSON.SelectToken("data.balance").ToString)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Me.Prp_LastError = "GetUser failed: " & ex.Message
            Return False
        End Try
    End Function

    Public Function GetSeries() As Boolean
        Try
            Dim data As String = Me.CallAPI_Dear(API_BASE & "get_series.php", ClsAPI.HTTP_Methods.GET_Method, "")
            If Me.Prp_LastError <> "" Then Return False
            Dim JSON As JObject = JObject.Parse(data)
            If Me.Validate_API_Response(JSON) Then
                ' Unlike GetResults, a missing "data" is a failure here, and Prp_LastError stays
                ' empty.
                If JSON.SelectToken("data") Is Nothing Then Return False
                Dim arr As JArray = JArray.Parse(JSON.SelectToken("data").ToString)
                ' Cleared only once the array has parsed; an exception inside the loop then leaves
                ' a partial list.
                SeriesList_Dear.Clear()
                For Each item As JToken In arr
                    Dim s As New StructDearSeries
                    s.Id = CInt(item.SelectToken("id").ToString)
                    s.Name = item.SelectToken("name").ToString
                    s.Quantity = CInt(item.SelectToken("quantity").ToString)
                    s.TotalPrice = CInt(item.SelectToken("price").ToString)
                    s.PricePerTicket = CDbl(item.SelectToken("price_per_ticket").ToString)
                    SeriesList_Dear.Add(s)
                Next
                If DEBUG_MODE Then Debug.Print("Dear GetSeries OK, Count=" & SeriesList_Dear.Count.ToString)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Me.Prp_LastError = "GetSeries failed: " & ex.Message
            Return False
        End Try
    End Function

#End Region

End Class
