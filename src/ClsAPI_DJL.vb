''' <summary>
''' The draw server's calls for DJL ("6"): the retailer check, the day's series tickets, the prize
''' list, the sale of tickets by id, the claim and the results.
''' </summary>
Public Class ClsAPI_DJL
    Inherits ClsAPI

    Public Structure StructPrizeDetails
        Public rank As String
        Public prize As String
    End Structure

    ''' <summary>
    ''' The tickets' draw date, dd-MM-yyyy; empty until GetTickets has read it.
    ''' </summary>
    Public displayDate As String = ""

    ''' <summary>
    ''' Reads the retailer's DJL id, name, balance and the server time; returns the id, "" when the
    ''' call failed.
    ''' </summary>
    Public Function CheckUser() As String
        Dim data As Newtonsoft.Json.Linq.JToken = CallServer("djl_user", "")
        If data Is Nothing Then Return ""
        DJL_sessuserid = data.Value(Of String)("id")
        RetailerName_DJL = data.Value(Of String)("name")
        Timestamp_DJL = CULng(data("timestamp"))
        Balance = CDbl(data("balance"))
        Return DJL_sessuserid
    End Function

    ''' <summary>
    ''' The day's tickets: draw ("1", "6", "8") → series ("5", "10") → ticket id → {id, ticket,
    ''' datest, purchasestatus}.
    ''' </summary>
    Public Function GetTickets(ByRef Tickets As Newtonsoft.Json.Linq.JObject) As Boolean
        Dim data As Newtonsoft.Json.Linq.JToken = CallServer("djl_tickets", "")
        If data Is Nothing Then Return False
        displayDate = data.Value(Of String)("date")
        Tickets = data("tickets")
        Return True
    End Function

    Public Function GetPrizeDetails(ByRef List() As StructPrizeDetails) As Boolean
        Dim data As Newtonsoft.Json.Linq.JToken = CallServer("djl_prizes", "")
        If data Is Nothing Then Return False
        List = data("prizes").Select(Function(p) New StructPrizeDetails With {.rank = p.Value(Of String)("rank"), .prize = p.Value(Of String)("prize")}).ToArray()
        Return True
    End Function

    ''' <summary>
    ''' Sells the tickets of IDs (a comma list of ticket ids); keeps the sale's barcode in
    ''' Barcode_DJL and the new balance.
    ''' </summary>
    Public Overloads Function Sale(ByVal IDs As String) As Boolean
        Dim data As Newtonsoft.Json.Linq.JToken = CallServer("djl_sale", "ids=" & Esc(IDs))
        If data Is Nothing Then Return False
        Barcode_DJL = data.Value(Of String)("barcode")
        Balance = CDbl(data("balance"))
        Return True
    End Function

    ''' <summary>
    ''' Claims the prize of a DJL sale's barcode; Prize is what was paid. GameId is "6".
    ''' </summary>
    Public Shadows Function Claim(ByVal Barcode As String, ByVal GameId As String, ByRef Prize As String) As Boolean
        Dim data As Newtonsoft.Json.Linq.JToken = CallServer("djl_claim", "game=" & Esc(GameId) & "&barcode=" & Esc(Barcode))
        If data Is Nothing Then Return False
        Prize = data.Value(Of String)("amount")
        Balance = CDbl(data("balance"))
        Return True
    End Function

    ''' <summary>
    ''' The day's three draws, drawn or not; ResultsCount_DJL becomes the index of the latest drawn.
    ''' </summary>
    Public Function ResultList(ByRef List() As StructResultList) As Boolean
        Dim data As Newtonsoft.Json.Linq.JToken = CallServer("djl_results", "")
        If data Is Nothing Then Return False
        List = data("results").Select(Function(r) New StructResultList With {.datanumber = r.Value(Of String)("datanumber"), .datax = r.Value(Of String)("datax"), .timeslot = r.Value(Of String)("timeslot")}).ToArray()
        ResultsCount_DJL = CInt(data("count"))
        Return True
    End Function
End Class
