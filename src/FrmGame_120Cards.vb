' Partial form class, marked as designer-generated, that declares controls which a Handles clause
' elsewhere in the class can bind to, plus private state holding draw results and two timestamps.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmGame_120Cards
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LbCard131 As Label
    Friend WithEvents LbCard147 As Label
    Friend WithEvents LbCard146 As Label
    Friend WithEvents LbCard145 As Label
    Friend WithEvents LbCard144 As Label
    Friend WithEvents LbCard143 As Label
    Friend WithEvents LbCard150 As Label
    Friend WithEvents LbCard149 As Label
    Friend WithEvents LbCard148 As Label
    Friend WithEvents LbCard128 As Label
    Friend WithEvents ImgLst2 As ImageList
    Friend WithEvents TbLP As TextBox
    Friend WithEvents PnlGamesList As Panel
    Friend WithEvents BtnStart_120Digits As Button
    Friend WithEvents BtnStart_120Cards As Button
    Friend WithEvents BtnStart_2Digit As Button
    Friend WithEvents BtnStart_Dear As Button
    Friend WithEvents BtnStart_Pick3 As Button
    Friend WithEvents BtnStart_Dice As Button

#Region "Var"
    ''' <summary>
    ''' Declared without bounds, so it is Nothing until an array is assigned; check it before
    ''' indexing.
    ''' </summary>
    Private Prp_ResultLists() As ClsAPI_120Cards.StructResultList

    ''' <summary>
    ''' Both dates hold Date.MinValue until they are first set.
    ''' </summary>
    Private Prp_NextDrawTime As Date
    Private Prp_CurrentTime As Date

#End Region

End Class
