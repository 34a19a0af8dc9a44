''' <summary>
''' Process-wide state shared by the home screen, the login and every game screen.
''' </summary>
Module ModGlobal
    Public Enum DebugMode
        DEBUG_NO = 0
        DEBUG_YES = 1
    End Enum

    Public Enum DemoMode
        DEMO_NO = 0
        DEMO_YES = -1
    End Enum

    ''' <summary>
    ''' 0 live, 1 debug. Read from the settings, so a counter runs live unless its config says so.
    ''' </summary>
    Public DEBUG_MODE As Integer = My.Settings.DEBUG_MODE
    ''' <summary>
    ''' -1 demo, 0 live.
    ''' </summary>
    Public DEMO_MODE As Integer = My.Settings.DEMO_MODE

    Public IsLogin As Boolean = False
    Public UserName As String = ""
    Public Password As String = ""
    Public Balance As Double = 0
    Public GameMessage As String = ""
    Public NoInternet As Boolean = False
    Public TerminalSessID As String = ""
    Public RetEmail As String = ""
    ''' <summary>
    ''' Game ids ("1" to "7") this login may play; EnableDisableGames shows their start buttons.
    ''' </summary>
    Public AllowedGames As New List(Of String)

    Public GAME_2DIGIT_LOADED As Boolean = False
    Public GAME_120_CARDS_LOADED As Boolean = False
    Public GAME_120_DIGITS_LOADED As Boolean = False
    Public GAME_PICK3_LOADED As Boolean = False
    Public GAME_DICE_LOADED As Boolean = False
    Public GAME_DJL_LOADED As Boolean = False
    Public GAME_DEAR_LOADED As Boolean = False

    Public ResoultionChanged As Boolean = False

    Public AppBuildNumber As String = My.Application.Info.Version.Build.ToString
    Public AppRevision As String = My.Application.Info.Version.Revision.ToString

    ''' <summary>
    ''' How many times a Dear purchase is tried when the reply cannot be read.
    ''' </summary>
    Public MaxBuyAttempts As Integer = 3
End Module
