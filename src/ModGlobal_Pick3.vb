''' <summary>
''' Holds the Pick 3 game's shared settings and state as module fields, with no logic; the result
''' animation takes its caption from Title_Pick3, and the read-only fallback lists two hosts split
''' by a line break.
''' </summary>
Module ModGlobal_Pick3
    Public Title_Pick3 As String = "Jackpot 1.0"
    Public ReadOnly Fallback_URL_Pick3 As String = "www.draws-primary.example" & vbCrLf & "www.draws-backup.example"
    Public Digit_Pick3 As String = "Pick 3"
    Public ManualSetting_Pick3 As Boolean = False
    Public ShowDrawAnimation_Pick3 As Boolean = True
    Public ContactPhone_Pick3 As String = "55501 23456"
    Public Timestamp_Pick3 As ULong
    Public RetailerName_Pick3 As String
    Public resulttm_Pick3 As String
    Public LastResult_Pick3 As String = ""
    Public ResultsCount_Pick3 As Integer = 0
    Public ServerResultsCount_Pick3 As Integer = 0
    Public MRP_Pick3 As Integer
    Public NextDrawTime_Pick3 As ULong
End Module
