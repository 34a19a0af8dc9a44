' Holds shared state for the 120 cards game as public module fields that any form can read and
' write. These include session values, draw times kept as ULong timestamps, result text and
' counters, and display strings with their starting values.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Management
Module ModGlobal_120Cards

    Public resulttm_120Cards As String
    Public Timestamp_120Cards As ULong
    Public RetailerName_120Cards As String
    Public LifetimeToken_120Cards As String
    Public NextDrawTimeStamp_120Cards As ULong
    Public MRP_120Cards As Integer

    ''' <summary>
    ''' The result animation window uses this as its caption, setting Text from it on Load.
    ''' </summary>
    Public Title_120Cards As String = "Jackpot 1.0"
    Public ReadOnly Fallback_URL_120Cards As String = "www.draw-site-one.example" & vbNewLine & "www.draw-site-two.example"
    Public Digit_120Cards As String = "120 CARDS"
    Public WinAmount_120Cards As Double = 200
    Public NextDrawTime_120Cards, OldNextDrawTime_120Cards, ServerNextDrawTime_120Cards As ULong
    Public ManualSetting_120Cards As Boolean = False
    Public Manual_Result_Added_120Cards As String = "0"
    Public ShowDrawAnimation_120Cards As Boolean = True
    Public ContactPhone_120Cards As String = "55501 23456"
    Public LastResult_120Cards As String = ""
    Public LastResultFromServer_120Cards As String = ""
    Public DrawTimeReached_120Cards As Boolean = False
    Public ResultsCount_120Cards As Integer = 0
    Public ServerResultsCount_120Cards As Integer = 0

End Module
