''' <summary>
''' The draw server's calls for the 120 Digits game ("3"); Sale, Claim and GetLastError come from
''' ClsAPI.
''' </summary>
Public Class ClsAPI_120Digit
    Inherits ClsAPI

    ''' <summary>
    ''' Reads the options the game screen runs on: the server time, the next draw and the latest
    ''' drawn slot; the retailer's name is the one the login read.
    ''' </summary>
    Public Function GetGameOptions() As Boolean
        Dim data As Newtonsoft.Json.Linq.JToken = GetOptions("3")
        If data Is Nothing Then Return False
        RetailerName_120Digit = RetailerName_2Digit
        Timestamp_120Digit = CULng(data("timestamp"))
        NextDrawTime_120Digit = CULng(data("next_draw"))
        ServerResultsCount_120Digit = CInt(data("results_count"))
        Return True
    End Function

    Public Function ResultList(ByRef List() As StructResultList) As Boolean
        Return ReadResults("3", List, ResultsCount_120Digit)
    End Function
End Class
