' STAND-IN: a replacement for the ThoughtWorks.QRCode library, which NuGet does not offer here. It
' holds only the members FrmGame_DJL calls and hands the encoding to the QRCoder package.
Namespace ThoughtWorks.QRCode.Codec
    ''' <summary>
    ''' Encodes a text as a QR code image of QRCodeScale pixels per module.
    ''' </summary>
    Public Class QRCodeEncoder
        Public Enum ENCODE_MODE
            [BYTE]
        End Enum

        Public Enum ERROR_CORRECTION
            M
        End Enum

        Public Property QRCodeEncodeMode As ENCODE_MODE = ENCODE_MODE.BYTE
        Public Property QRCodeScale As Integer = 4
        ''' <summary>
        ''' 0 picks the smallest version that holds the text.
        ''' </summary>
        Public Property QRCodeVersion As Integer = 0
        Public Property QRCodeErrorCorrect As ERROR_CORRECTION = ERROR_CORRECTION.M

        Public Function Encode(ByVal Content As String) As Bitmap
            Dim Level As QRCoder.QRCodeGenerator.ECCLevel = [Enum].Parse(GetType(QRCoder.QRCodeGenerator.ECCLevel), QRCodeErrorCorrect.ToString)
            Using Generator As New QRCoder.QRCodeGenerator
                Using Data As QRCoder.QRCodeData = Generator.CreateQrCode(Content, Level, True, False, QRCoder.QRCodeGenerator.EciMode.Default, If(QRCodeVersion = 0, -1, QRCodeVersion))
                    Return New QRCoder.QRCode(Data).GetGraphic(QRCodeScale)
                End Using
            End Using
        End Function
    End Class
End Namespace
