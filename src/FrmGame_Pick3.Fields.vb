' Holds the form's state flags, countdown time, digit grids and two extra result controls, with
' the constructor and disposal; InitializeComponent runs in the constructor, after these field
' initializers.
Partial Public Class FrmGame_Pick3
    Inherits System.Windows.Forms.Form

    Dim Prp_FirstTime As Boolean = False
    '停止下期倒计时
    Public Prp_StopNextDrawLeftTime As Boolean = False
    '停止本期倒计时
    Public Prp_StopCurrentTime As Boolean = False
    Dim Prp_CalDigitValue As Boolean = False
    Public DoUntilProcessGetGameOptions As Boolean = False
    '下期剩余开奖时间（时间）
    Dim Prp_NextDrawLeftTime As New DateTime
    '记录小号码
    ReadOnly Prp_DigitMatrix(3, 2) As Integer
    ''' <summary>
    ''' Bounds 9 and 5 give a 10 by 6 grid of 60 cells.
    ''' </summary>
    ReadOnly Prp_Black_DigitMatrix(9, 5) As Integer
    '更新各个钱包余额属性
    Dim Prp_UpdateBalanceInfo As Boolean = False
    '预约倍数
    Private Prp_AdvanceDraw As Integer = 1
    '显示动画
    Dim Prp_ShowResultAnimation As Boolean = False
    '已获取预约时间
    Dim Prp_CollectedAdvanceDrawTime As Boolean = False

    Dim Prp_UpComingResultTextBox As New TextBox
    Dim Prp_UpComingResultTimeLabel As New Label
    Private Delegate Sub WriteNextDrawLeftTimeDelegate(TimeLeft As String, SetResultValue As Boolean)
    Private Delegate Sub WriteCurrentTimeDelegate(CurrentTime As String)

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Form disposal run even if disposing the components throws, and it
        ' also runs when disposing is False.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的

End Class
