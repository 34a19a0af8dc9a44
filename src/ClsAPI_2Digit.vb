Imports Newtonsoft.Json.Linq

''' <summary>
''' The draw server's calls for the login and the 2 Digit game ("1").
''' </summary>
Public Class ClsAPI_2Digit
    Inherits ClsAPI

    ''' <summary>
    ''' Signs the retailer in: keeps the session token, name, balance and the games this login may
    ''' play, then reads the 2 Digit options the game screen opens with.
    ''' </summary>
    Public Function Login(ByVal User As String, ByVal Pass As String) As Boolean
        Try
            LifetimeToken_2Digit = ""
            Dim data As JToken = CallServer("login", "user=" & Esc(User) & "&password=" & Esc(Pass))
            If data Is Nothing Then Return False
            UserName = User
            LifetimeToken_2Digit = data.Value(Of String)("token")
            TerminalSessID = LifetimeToken_2Digit
            RetailerName_2Digit = data.Value(Of String)("name")
            Balance = CDbl(data("balance"))
            AllowedGames = data("games").Values(Of String)().ToList()
            Return GetGameOptions()
        Catch ex As Exception
            Me.Prp_LastError = "Login failed: " & ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the server time, the next draw, the latest drawn slot and the most units one number
    ''' may take in a draw (max_digits, which the sale checks before it sends).
    ''' </summary>
    Public Function GetGameOptions() As Boolean
        Dim data As JToken = GetOptions("1")
        If data Is Nothing Then Return False
        Timestamp_2Digit = CULng(data("timestamp"))
        NextDrawTime_2Digit = CLng(data("next_draw"))
        ServerResultsCount_2Digit = CInt(data("results_count"))
        max_digits = CInt(data("max_digits"))
        Return True
    End Function

    Public Function ResultList(ByRef List() As StructResultList) As Boolean
        Return ReadResults("1", List, ResultsCount_2Digit)
    End Function
End Class
