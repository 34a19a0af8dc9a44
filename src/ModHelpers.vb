Imports System.Runtime.InteropServices

''' <summary>
''' Helpers shared by every game screen.
''' </summary>
Module ModHelpers

    Private Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    Private Declare Function ShowWindow Lib "user32" (ByVal hWnd As IntPtr, ByVal nCmdShow As Integer) As Integer

    ''' <summary>
    ''' Unix seconds to this machine's local time, so the result compares with Now.
    ''' </summary>
    Public Function GetDateTimeFromUnix(ByVal UnixTime As ULong) As Date
        Return New DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc).AddSeconds(UnixTime).ToLocalTime()
    End Function

    ''' <summary>
    ''' Shows the start button of each game this login may play and hides the others.
    ''' </summary>
    Public Sub EnableDisableGames(ByVal GamesList As Panel)
        Dim Games() As String = {"2Digit", "120Cards", "120Digits", "Pick3", "Dice", "DJL", "Dear"}
        For i As Integer = 0 To UBound(Games)
            Dim Found() As Control = GamesList.Controls.Find("BtnStart_" & Games(i), True)
            If Found.Length > 0 Then Found(0).Visible = AllowedGames.Contains((i + 1).ToString)
        Next
    End Sub

    ''' <summary>
    ''' Prints the claim receipt of a paid ticket.
    ''' </summary>
    Public Sub PrintClaimReceipt(ByVal Barcode As String, ByVal Amount As String)
        Dim Lines() As String = {"Jackpot : " & UserName,
                                 "CLAIM",
                                 "Barcode : " & Barcode,
                                 "Win : " & Amount,
                                 "--------------------------------------------------",
                                 Format(Now, "dd-MM-yyyy hh:mm:ss tt")}
        FrmPrint.Intializaton(Lines, 8, FontStyle.Bold)
        FrmPrint.BtnPrint_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Hides or shows the Windows taskbar (user32). Needs Windows.
    ''' </summary>
    Public Sub SetTaskbarVisibility(ByVal Visible As Boolean)
        Try
            ShowWindow(FindWindow("Shell_TrayWnd", ""), If(Visible, 5, 0))
        Catch ex As Exception
            Debug.Print(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Draws the images side by side, Spacing apart, on BackColor, each in a Size square. With
    ''' Resize they are scaled to the square, else drawn at their own size (the square grows to the
    ''' largest image).
    ''' </summary>
    Public Function MergeImages(ByVal Images() As Image, ByVal Size As Integer, ByVal BackColor As Color, ByVal Spacing As Integer, ByVal Resize As Boolean) As Image
        If Not Resize Then Size = Math.Max(Size, Images.Max(Function(i) If(i Is Nothing, 0, Math.Max(i.Width, i.Height))))
        Dim Result As New Bitmap(Math.Max(1, Images.Length * (Size + Spacing) - Spacing), Size)
        Using G As Graphics = Graphics.FromImage(Result)
            G.Clear(BackColor)
            For i As Integer = 0 To Images.Length - 1
                If Images(i) Is Nothing Then Continue For
                If Resize Then
                    G.DrawImage(Images(i), i * (Size + Spacing), 0, Size, Size)
                Else
                    G.DrawImageUnscaled(Images(i), i * (Size + Spacing), 0)
                End If
            Next
        End Using
        Return Result
    End Function

    ''' <summary>
    ''' Scrolls a results panel so that Target, a control inside its inner panel, stands in the middle
    ''' of the view; Nothing (no draw pending) leaves it where it is. Mono's ScrollControlIntoView
    ''' moves such a control further away with each call.
    ''' </summary>
    Public Sub ScrollToMiddle(ByVal Container As ScrollableControl, ByVal Target As Control)
        If Target IsNot Nothing Then Container.AutoScrollPosition = New Point(0, Target.Top - Container.ClientSize.Height \ 2)
    End Sub

    ''' <summary>
    ''' Posts an animation frame to Owner's UI thread; False once the form has been closed, when
    ''' BeginInvoke throws, so the animation thread can stop.
    ''' </summary>
    Public Function PostFrame(ByVal Owner As Control, ByVal Frame As [Delegate], ByVal ParamArray Args() As Object) As Boolean
        Try
            Owner.BeginInvoke(Frame, Args)
            Return True
        Catch ex As InvalidOperationException
            Return False
        End Try
    End Function
End Module
