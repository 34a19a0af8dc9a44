Imports System.Runtime.InteropServices

Namespace JACKPOT
    ''' <summary>
    ''' Switches the primary display mode through Windows' user32 (EnumDisplaySettings and
    ''' ChangeDisplaySettings). Needs Windows.
    ''' </summary>
    Public Class ResolutionChanger

        ''' <summary>
        ''' The sequential ANSI layout mirrors the DEVMODEA structure that the "A" entry points
        ''' below expect; the two 32-character inline strings keep every later field at its native
        ''' offset.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)>
        Private Structure DEVMODE
            <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Public dmDeviceName As String
            Public dmSpecVersion As Short
            Public dmDriverVersion As Short
            Public dmSize As Short
            Public dmDriverExtra As Short
            Public dmFields As Integer
            Public dmPositionX As Integer
            Public dmPositionY As Integer
            Public dmDisplayOrientation As Integer
            Public dmDisplayFixedOutput As Integer
            Public dmColor As Short
            Public dmDuplex As Short
            Public dmYResolution As Short
            Public dmTTOption As Short
            Public dmCollate As Short
            <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Public dmFormName As String
            Public dmLogPixels As Short
            Public dmBitsPerPel As Integer
            Public dmPelsWidth As Integer
            Public dmPelsHeight As Integer
            Public dmDisplayFlags As Integer
            Public dmDisplayFrequency As Integer
            Public dmICMMethod As Integer
            Public dmICMIntent As Integer
            Public dmMediaType As Integer
            Public dmDitherType As Integer
            Public dmReserved1 As Integer
            Public dmReserved2 As Integer
            Public dmPanningWidth As Integer
            Public dmPanningHeight As Integer
        End Structure

        Private Declare Ansi Function EnumDisplaySettings Lib "user32" Alias "EnumDisplaySettingsA" (ByVal lpszDeviceName As String, ByVal iModeNum As Integer, ByRef lpDevMode As DEVMODE) As Integer
        Private Declare Ansi Function ChangeDisplaySettings Lib "user32" Alias "ChangeDisplaySettingsA" (ByRef lpDevMode As DEVMODE, ByVal dwFlags As Integer) As Integer

        ''' <summary>
        ''' Passed as the mode number, -1 makes EnumDisplaySettings fill in the mode in use now
        ''' rather than an entry from the list of supported modes.
        ''' </summary>
        Private Const ENUM_CURRENT_SETTINGS As Integer = -1
        ''' <summary>
        ''' CDS_TEST only asks Windows whether the mode would work; CDS_UPDATEREGISTRY switches to
        ''' it and keeps it as the user's setting.
        ''' </summary>
        Private Const CDS_TEST As Integer = 2
        Private Const CDS_UPDATEREGISTRY As Integer = 1
        Private Const DISP_CHANGE_SUCCESSFUL As Integer = 0

        ''' <summary>
        ''' Copies the current mode so colour depth and refresh rate stay as they are and only the
        ''' size changes; dmSize is set first because Windows reads it to learn the struct's size.
        ''' On 1920x1080 at 60 Hz, GetMode(1366, 768) yields 1366x768 at 60 Hz.
        ''' </summary>
        Private Function GetMode(ByVal Width As Integer, ByVal Height As Integer) As DEVMODE
            Dim Mode As New DEVMODE
            Mode.dmSize = CShort(Marshal.SizeOf(GetType(DEVMODE)))
            EnumDisplaySettings(Nothing, ENUM_CURRENT_SETTINGS, Mode)
            Mode.dmPelsWidth = Width
            Mode.dmPelsHeight = Height
            Return Mode
        End Function

        ''' <summary>
        ''' Checks a size without touching the screen. On False, Message holds either Windows'
        ''' refusal or the thrown exception's text; on True it is left as passed in.
        ''' </summary>
        Public Function IsDisplayModeSupported(ByVal Width As Integer, ByVal Height As Integer, ByRef Message As String) As Boolean
            Try
                Dim Mode As DEVMODE = GetMode(Width, Height)
                If ChangeDisplaySettings(Mode, CDS_TEST) = DISP_CHANGE_SUCCESSFUL Then Return True
                Message = "The mode is not supported"
            Catch ex As Exception
                Message = ex.Message
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Switches to the mode and saves it. Any result other than DISP_CHANGE_SUCCESSFUL, or an
        ''' exception, gives False, and the exception is only printed to the debug output.
        ''' </summary>
        Public Function SetResolution(ByVal Width As Integer, ByVal Height As Integer) As Boolean
            Try
                Dim Mode As DEVMODE = GetMode(Width, Height)
                Return ChangeDisplaySettings(Mode, CDS_UPDATEREGISTRY) = DISP_CHANGE_SUCCESSFUL
            Catch ex As Exception
                Debug.Print(ex.ToString)
                Return False
            End Try
        End Function
    End Class
End Namespace
