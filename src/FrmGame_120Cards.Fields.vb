' Holds the per-instance state of a partial form class: boolean flags that all start False, a date
' value, four integer grids, a counter that starts at 1, and a text box and label created with
' each instance. The constructor builds the designer's controls, and Dispose releases the
' component container before the base form cleans up.
Imports System.Data.SqlClient
Imports System.Media
Imports Newtonsoft.Json
Imports System.ComponentModel

Partial Public Class FrmGame_120Cards
    Inherits Form

    'Required by the Windows Form Designer

    Private Prp_FirstTime As Boolean = False
    Public Prp_StopNextDrawLeftTime As Boolean = False
    Public Prp_StopCurrentTime As Boolean = False
    Private Prp_CalDigitValue As Boolean = False
    Public DoUntilProcessGetGameOptions As Boolean = False

    ''' <summary>
    ''' New Date yields DateTime.MinValue until a real time is assigned.
    ''' </summary>
    Private Prp_NextDrawLeftTime As Date = New Date

    '============================
    ' Digit Matrix - Spades
    '============================
    ReadOnly Prp_Spades_DigitMatrix As Integer(,) = New Integer(4, 5) {}

    '============================
    ' Digit Matrix - Diamonds
    '============================
    ReadOnly Prp_Diamonds_DigitMatrix As Integer(,) = New Integer(4, 5) {}

    '============================
    ' Digit Matrix - Hearts
    '============================
    ReadOnly Prp_Hearts_DigitMatrix As Integer(,) = New Integer(4, 5) {}

    '============================
    ' Digit Matrix - Clubs
    '============================
    ReadOnly Prp_Clubs_DigitMatrix As Integer(,) = New Integer(4, 5) {}


    Private Prp_UpdateBalanceInfo As Boolean = False
    Private Prp_AdvanceDraw As Integer = 1
    Private Prp_ShowResultAnimation As Boolean = False
    Private Prp_CollectedAdvanceDrawTime As Boolean = False

    Private Prp_UpComingResultTextBox As TextBox = New TextBox
    Private Prp_UpComingResultTimeLabel As Label = New Label

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on an explicit dispose, never from the
            ' finalizer path.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally guarantees the base form is disposed even if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
