' Holds the game's shared state as module-level globals for the other forms and API code: title,
' contact, balance, session user id and cookies, series, prices, results, prizes and next-draw
' tracking, plus a clock helper.
Imports System.Net
Imports Newtonsoft

Module ModGlobal_Dear
    Public Title_Dear As String = "Dear Lottery"
    Public ReadOnly Fallback_URL_Dear As String = "www.fallback-host.example"
    Public ContactPhone_Dear As String = "00000 00000"

    Public Balance_Dear As Double = 0

    Public Dear_UserId As Integer = 0
    Public Dear_Cookies As New CookieContainer

    Public SeriesList_Dear As New List(Of ClsAPI_Dear.StructDearSeries)

    Public PriceMap_Dear As New Dictionary(Of Integer, Integer)
    Public ResultsList_Dear() As ClsAPI_Dear.StructDearResult

    Public GameActive_Dear As Boolean = False
    Public TicketPrice_Dear As Integer = 10
    Public PrizeAmounts_Dear() As Integer = {10000, 9000, 500, 300, 130}

    Public ResultsCount_Dear As Integer = 0
    Public ServerResultsCount_Dear As Integer = 0
    Public NextDrawSession_Dear As Integer = 0
    Public NextDrawTime_Dear As DateTime
    Public DrawTimeReached_Dear As Boolean = False

    Public Function IstNow() As DateTime
        ' Adds 330 minutes (5 h 30 min) to UTC, so 12:00 UTC becomes 17:30.
        Return DateTime.UtcNow.AddMinutes(330)
    End Function
End Module
