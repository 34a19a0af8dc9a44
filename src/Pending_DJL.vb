' PENDING (issue 9)
Public Class ClsAPI_DJL
    Inherits ClsAPI
    Public Structure StructPrizeDetails
        Public rank As String
        Public prize As String
    End Structure
    Public displayDate As String = ""
    Public Function CheckUser() As String
        Return ""
    End Function
    Public Function GetTickets(ByRef T As Newtonsoft.Json.Linq.JObject) As Boolean
        Return False
    End Function
    Public Function GetPrizeDetails(ByRef L() As StructPrizeDetails) As Boolean
        Return False
    End Function
    Public Overloads Function Sale(ids As String) As Boolean
        Return False
    End Function
End Class
Public Class FrmResultAnim_DJL
    Inherits Form
    Public DrawNumber, DrawTime, DrawBonus As String
End Class
Namespace ThoughtWorks.QRCode.Codec
    Public Class QRCodeEncoder
        Public Enum ENCODE_MODE
            [BYTE]
        End Enum
        Public Enum ERROR_CORRECTION
            M
        End Enum
        Public QRCodeEncodeMode As ENCODE_MODE
        Public QRCodeScale As Integer
        Public QRCodeVersion As Integer
        Public QRCodeErrorCorrect As ERROR_CORRECTION
        Public Function Encode(s As String) As Image
            Return Nothing
        End Function
    End Class
End Namespace
