' Partial form class holding the form's state flags, two digit matrices and two controls created
' at field initialization, plus a constructor that runs InitializeComponent and a Dispose override
' that releases the designer components before the base form.
Partial Public Class FrmGame_120Digits
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

#Region "Necessary Feature"

#Region "Password And Common Features (ESC KeyPress)"

    Private Prp_FirstTime As Boolean = False
    Public Prp_StopNextDrawLeftTime As Boolean = False
    Public Prp_StopCurrentTime As Boolean = False
    Private Prp_CalDigitValue As Boolean = False
    Public DoUntilProcessGetGameOptions As Boolean = False

#End Region

#Region "Main Format Method"

    ''' <summary>
    ''' Bounds 9 and 5 make each matrix 10 by 6 zero-based Integers; ReadOnly fixes only the array
    ''' reference, so elements stay writable.
    ''' </summary>
    Private ReadOnly Prp_Red_DigitMatrix(9, 5) As Integer
    Private ReadOnly Prp_Black_DigitMatrix(9, 5) As Integer

    Private Prp_UpdateBalanceInfo As Boolean = False

    Private Prp_AdvanceDraw As Integer = 1
    Private Prp_ShowResultAnimation As Boolean = False
    Private Prp_CollectedAdvanceDrawTime As Boolean = False

    Private Prp_UpComingResultTextBox As New System.Windows.Forms.TextBox()
    Private Prp_UpComingResultTimeLabel As New System.Windows.Forms.Label()

#End Region

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is disposed even if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
