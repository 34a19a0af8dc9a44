''' <summary>
''' The draw server's calls for the Pick 3 game ("4").
''' </summary>
Public Class ClsAPI_Pick3
    Inherits ClsAPI

    ''' <summary>
    ''' Reads the Pick 3 options: server time, next draw and the latest drawn slot; the agent's name
    ''' is the login's.
    ''' </summary>
    Public Function GetGameOptions() As Boolean
        Dim data As Newtonsoft.Json.Linq.JToken = GetOptions("4")
        If data Is Nothing Then Return False
        Timestamp_Pick3 = CULng(data("timestamp"))
        RetailerName_Pick3 = RetailerName_2Digit
        NextDrawTime_Pick3 = CULng(data("next_draw"))
        ServerResultsCount_Pick3 = CInt(data("results_count"))
        Return True
    End Function

    Public Function ResultList(ByRef List() As StructResultList) As Boolean
        Return ReadResults("4", List, ResultsCount_Pick3)
    End Function
End Class
