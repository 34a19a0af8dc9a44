Imports Newtonsoft.Json.Linq

''' <summary>
''' The draw server's calls for the Dice game ("5").
''' </summary>
Public Class ClsAPI_Dice
    Inherits ClsAPI

    Public Function GetGameOptions() As Boolean
        Dim data As JToken = GetOptions("5")
        If data Is Nothing Then Return False
        Timestamp_Dice = CULng(data("timestamp"))
        NextDrawTime_Dice = CLng(data("next_draw"))
        ServerResultsCount_Dice = CInt(data("results_count"))
        Return True
    End Function

    ''' <summary>
    ''' ResultsCount_Dice is -1 before the day's first draw, so the screen adds no rows until a
    ''' result is there to fill them.
    ''' </summary>
    Public Function ResultList(ByRef List() As StructResultList) As Boolean
        If Not ReadResults("5", List, ResultsCount_Dice) Then Return False
        If List(ResultsCount_Dice).datanumber Is Nothing Then ResultsCount_Dice = -1
        Return True
    End Function
End Class
