''' <summary>
''' Holds program-wide dice-game state as public module fields, readable and writable from anywhere
''' in the program, with no logic of its own.
''' </summary>
Module ModGlobal_Dice
    Public Title_Dice As String = "Jackpot 1.0"
    ''' <summary>
    ''' ReadOnly, with two host names joined by a newline into one string.
    ''' </summary>
    Public ReadOnly Fallback_URL_Dice As String = "www.draw-primary.example" & vbNewLine & "www.draw-backup.example"
    Public Digit_Dice As String = "Dice"
    Public WinAmount_Dice As Double = 0
    Public ManualSetting_Dice As Boolean = False
    ''' <summary>
    ''' A string, not a number, so any arithmetic on it needs a conversion.
    ''' </summary>
    Public Manual_Result_Added_Dice As String = "0"
    Public ShowDrawAnimation_Dice As Boolean = True
    Public ContactPhone_Dice As String = "55501 23456"
    ''' <summary>
    ''' Unassigned ULong fields start at zero.
    ''' </summary>
    Public Timestamp_Dice As ULong
    Public RetailerName_Dice As String
    Public LifetimeToken_Dice As String
    Public NextDrawTimeStamp_Dice As ULong
    'START VARIABLES SET IN DELAY RESULT CLASS
    Public LastResult_Dice As String = ""
    Public LastResultFromServer_Dice As String = ""
    Public DrawTimeReached_Dice As Boolean = False
    Public ResultsCount_Dice As Integer = 0
    Public ServerResultsCount_Dice As Integer = 0
    'END VARIABLES SET IN DELAY RESULT CLASS
    Public MRP_Dice As Integer
    Public NextDrawTime_Dice As ULong
    Public OldNextDrawTime_Dice As ULong
    Public ServerNextDrawTime_Dice As ULong
End Module
