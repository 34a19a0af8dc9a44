' Holds shared settings and state for the 2-digit draw game as public module fields that any code
' can read or write, such as the caption the result screen takes from Title_2Digit.
Imports System
Imports System.ComponentModel
Imports System.Windows.Forms


Module ModGlobal_2Digit
    Public Timestamp_2Digit As ULong

    Public Title_2Digit As String = "Jackpot 1.0"

    Public RetailerName_2Digit As String
    Public LifetimeToken_2Digit As String

    Public NextDrawTimeStamp_2Digit As ULong

    Public MRP_2Digit As Integer

    Public NextDrawTime_2Digit As Long

    Public lock_time As Integer

    ''' <summary>
    ''' Two host names are joined by a CRLF, one per line.
    ''' </summary>
    Public ReadOnly Fallback_URL_2Digit As String = "www.draws-primary.example" & vbCrLf & "www.draws-backup.example"

    ''' <summary>
    ''' Zero and one work as off and on flags for showing system and user sale error messages.
    ''' </summary>
    Public SHOW_SYSTEM_SALE_ERROR_MESSAGES_FOR_2Digit As Integer = 0
    Public SHOW_USER_SALE_ERROR_MESSAGES_FOR_2Digit As Integer = 1

    Public WinAmount_2Digit As Double = 0
    Public ManualSetting_2Digit As Boolean = False

    Public OldNextDrawTime_2Digit As ULong

    Public ServerNextDrawTime_2Digit As ULong

    Public blockResults_2Digit As Boolean = False

    Public NO_ADVANCE_INDIVIDUAL_TIME_2Digit As Integer = 1
    Public Digit_2Digit As String = "2 Digit"

    Public auto_claim As Boolean = False
    Public max_digits As Integer = 0

    Public win_block As Integer = 0

    Public Manual_Result_Added_2Digit As String = "0"

    Public ShowDrawAnimation_2Digit As Boolean = True

    Public ContactPhone_2Digit As String = "55501 23456"
    ''' <summary>
    ''' These start empty or zero until results are received.
    ''' </summary>
    Public LastResult_2Digit As String = ""
    Public LastResultFromServer_2Digit As String = ""
    Public DrawTimeReached_2Digit As Boolean = False
    Public ResultsCount_2Digit As Integer = 0
    Public ServerResultsCount_2Digit As Integer = 0

End Module
