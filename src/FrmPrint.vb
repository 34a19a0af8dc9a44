Imports System.Drawing.Printing

''' <summary>
''' Prints receipt lines on the default printer. The game screens call Intializaton, then
''' BtnPrint_Click, without showing the form.
''' </summary>
Public Class FrmPrint

    ''' <summary>
    ''' "DJL", "Dear" or Nothing: which screen sent the receipt. DJL's receipt carries a QR code.
    ''' </summary>
    Public CalledFrom As String = Nothing
    Public Prp_Lines() As String = {}
    Private Prp_Font As Font = New Font("Courier New", 8, FontStyle.Bold)
    Private Prp_QRCode As Image = Nothing
    Private Prp_LineIndex As Integer = 0

    Public Sub SetQRCodeImage(ByVal QRCode As Image)
        Prp_QRCode = QRCode
    End Sub

    Public Sub Intializaton(ByVal Lines() As String, ByVal FontSize As Single, ByVal Style As FontStyle)
        Prp_Lines = Lines
        Prp_Font = New Font("Courier New", FontSize, Style)
        LbReceipt.Text = String.Join(vbCrLf, Lines)
    End Sub

    Public Sub BtnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrint.Click
        Try
            Prp_LineIndex = 0
            ' With no printer installed the pages are rendered without one and kept as PNG
            ' files in the Receipts folder beside the program.
            If PrinterSettings.InstalledPrinters.Count = 0 Then
                ' Mono's preview controller wants a printer too, so each page is drawn on a bitmap.
                IO.Directory.CreateDirectory(IO.Path.Combine(Application.StartupPath, "Receipts"))
                Dim Args As PrintPageEventArgs, PageNo As Integer = 0
                Do
                    Dim Page As New Bitmap(400, 1100)
                    Using G As Graphics = Graphics.FromImage(Page)
                        G.Clear(Color.White)
                        Args = New PrintPageEventArgs(G, New Rectangle(0, 0, 400, 1050), New Rectangle(0, 0, 400, 1100), Nothing)
                        PrintDocument1_PrintPage(PrintDocument1, Args)
                    End Using
                    PageNo += 1
                    Page.Save(IO.Path.Combine(Application.StartupPath, "Receipts", Format(Now, "yyyyMMdd_HHmmss_fff") & "_" & PageNo & ".png"), Imaging.ImageFormat.Png)
                Loop While Args.HasMorePages
            Else
                PrintDocument1.PrintController = New StandardPrintController
                PrintDocument1.Print()
            End If
        Catch ex As Exception
            MsgBox("Print failed, " & ex.Message, MsgBoxStyle.Exclamation)
        Finally
            ' DJL disposes its QR image once printing returns.
            Prp_QRCode = Nothing
        End Try
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim Y As Single = 5
        If Prp_QRCode IsNot Nothing And Prp_LineIndex = 0 Then
            e.Graphics.DrawImage(Prp_QRCode, 5, Y, 100, 100)
            Y += 105
        End If
        Dim LineHeight As Single = Prp_Font.GetHeight(e.Graphics)
        ' A line wider than the receipt goes on over as many lines as it needs.
        Dim Width As Single = e.PageBounds.Width - 10
        While Prp_LineIndex <= UBound(Prp_Lines)
            Dim Height As Single = Math.Max(LineHeight, e.Graphics.MeasureString(Prp_Lines(Prp_LineIndex), Prp_Font, CInt(Width)).Height)
            If Y + Height > e.MarginBounds.Bottom + e.MarginBounds.Top Then
                e.HasMorePages = True
                Return
            End If
            e.Graphics.DrawString(Prp_Lines(Prp_LineIndex), Prp_Font, Brushes.Black, New RectangleF(5, Y, Width, Height))
            Y += Height
            Prp_LineIndex += 1
        End While
        e.HasMorePages = False
    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub
End Class
