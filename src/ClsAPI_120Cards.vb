''' <summary>
''' The draw server's calls for the 120 Cards game ("2").
''' </summary>
Public Class ClsAPI_120Cards
    Inherits ClsAPI

    ''' <summary>
    ''' Reads the 120 Cards options the game screen runs on: the server time, the next draw and the
    ''' latest drawn slot; the retailer's name comes from the login.
    ''' </summary>
    Public Function GetGameOptions() As Boolean
        Dim data As Newtonsoft.Json.Linq.JToken = GetOptions("2")
        If data Is Nothing Then Return False
        RetailerName_120Cards = RetailerName_2Digit
        Timestamp_120Cards = CULng(data("timestamp"))
        NextDrawTime_120Cards = CULng(data("next_draw"))
        ServerResultsCount_120Cards = CInt(data("results_count"))
        Return True
    End Function

    Public Function ResultList(ByRef List() As StructResultList) As Boolean
        Return ReadResults("2", List, ResultsCount_120Cards)
    End Function
End Class
