' Declares a Windows Forms window's state fields, builds the window through InitializeComponent,
' and releases its component container when disposed.
Partial Public Class FrmGame_2Digit
    Inherits System.Windows.Forms.Form

    Dim Prp_FirstTime As Boolean = False
    Public Prp_StopNextDrawLeftTime As Boolean = False
    Public Prp_StopCurrentTime As Boolean = False
    Dim Prp_CalDigitValue As Boolean = False

    Public DoUntilProcessGetGameOptions As Boolean = False

    ''' <summary>
    ''' ReadOnly fixes only the array reference, so elements stay writable; bounds 0 To 10 give an
    ''' 11 by 11 grid.
    ''' </summary>
    Private ReadOnly Prp_DigitMatrix(0 To 10, 0 To 10) As Integer
    Dim Prp_UpdateBalanceInfo As Boolean = False
    Dim Prp_AdvanceDraw As Integer = 1
    Dim Prp_ShowResultAnimation As Boolean = False
    Dim Prp_CollectedAdvanceDrawTime As Boolean = False
    Dim Prp_UpComingResultTextBox As New TextBox
    Dim Prp_UpComingResultTimeLabel As New Label
    ''' <summary>
    ''' Bounds 0 To 99 give 100 elements.
    ''' </summary>
    Dim max_digits_draw(0 To 99) As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally lets base disposal run even if releasing components throws.
        Try
            ' Components are skipped when disposing is False, as happens during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

End Class
