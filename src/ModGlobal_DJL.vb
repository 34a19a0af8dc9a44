Module ModGlobal_DJL
    Public Title_DJL As String = "Jackpot 1.0"
    Public ReadOnly Fallback_URL_DJL As String = "www.draws-primary.example" & vbCrLf & "www.draws-backup.example"
    Public ContactPhone_DJL As String = "55501 23456"
    Public Timestamp_DJL As ULong
    Public RetailerName_DJL As String
    ''' <summary>
    ''' The retailer's id on the DJL server; empty until CheckUser has read it.
    ''' </summary>
    Public DJL_sessuserid As String = vbNullString
    Public ResultsCount_DJL As Integer = 0
    Public MRP_DJL As Integer
    ''' <summary>
    ''' The barcode of the latest sale, printed on its receipt; the claim takes it.
    ''' </summary>
    Public Barcode_DJL As String = ""
End Module
