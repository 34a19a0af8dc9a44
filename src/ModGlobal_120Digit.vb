''' <summary>
''' Holds shared state for the 120-digit game: display text, draw timing and result tracking values,
''' and MRP_120Digit, the price the lucky pick writes into each chosen box.
''' </summary>
Module ModGlobal_120Digit

    Public Title_120Digit As String = "Jackpot 1.0"
    ''' <summary>
    ''' Two host names on separate lines, joined with CRLF.
    ''' </summary>
    Public ReadOnly Fallback_URL_120Digit As String = "www.primary-site.example" & vbCrLf & "www.backup-site.example"
    Public resulttm_120Digit As String
    Public Digit_120Digit As String = "120 DIGIT"
    Public WinAmount_120Digit As Double = 200
    Public ManualSetting_120Digit As Boolean = False
    Public Manual_Result_Added_120Digit As String = "0"
    Public Timestamp_120Digit As ULong
    Public ShowDrawAnimation_120Digit As Boolean = True
    Public RetailerName_120Digit As String
    Public LifetimeToken_120Digit As String
    Public ContactPhone_120Digit As String = "55500 01234"

    Public LastResult_120Digit As String = ""
    Public LastResultFromServer_120Digit As String = ""
    Public DrawTimeReached_120Digit As Boolean = False
    Public NextDrawTimeStamp_120Digit As ULong
    Public MRP_120Digit As Integer '' Currently loaded game's MRP price
    Public NextDrawTime_120Digit As ULong
    Public OldNextDrawTime_120Digit As ULong
    Public ServerNextDrawTime_120Digit As ULong
    Public ResultsCount_120Digit As Integer = 0
    Public ServerResultsCount_120Digit As Integer = 0

End Module
