' Windows Forms window that holds label, text box and button fields declared WithEvents, plus
' private state for a result list array and two DateTime values. Being Partial and marked as
' designer-generated, its members merge with any other declaration of the same class into one form
' type.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmGame_Pick3
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring controls WithEvents lets methods of this class attach to their events with Handles
    ''' clauses, and Friend makes each one reachable from anywhere in the same assembly.
    ''' </summary>
    Friend WithEvents LbBonus157 As System.Windows.Forms.Label
    Friend WithEvents TbResult162 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime162 As System.Windows.Forms.Label
    Friend WithEvents LbResultTime156 As System.Windows.Forms.Label
    Friend WithEvents TbResult160 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime160 As System.Windows.Forms.Label
    Friend WithEvents LbBonus154 As System.Windows.Forms.Label
    Friend WithEvents TbResult159 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime159 As System.Windows.Forms.Label
    Friend WithEvents LbBonus153 As System.Windows.Forms.Label
    Friend WithEvents TbResult158 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime158 As System.Windows.Forms.Label
    Friend WithEvents LbBonus152 As System.Windows.Forms.Label
    Friend WithEvents TbResult157 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime157 As System.Windows.Forms.Label
    Friend WithEvents TbResult155 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime155 As System.Windows.Forms.Label
    Friend WithEvents TbResult154 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime154 As System.Windows.Forms.Label
    Friend WithEvents TbResult153 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime153 As System.Windows.Forms.Label
    Friend WithEvents TbResult152 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime152 As System.Windows.Forms.Label
    Friend WithEvents LbBonus177 As System.Windows.Forms.Label
    Friend WithEvents LbBonus180 As System.Windows.Forms.Label
    Friend WithEvents TbResult177 As System.Windows.Forms.TextBox
    Friend WithEvents LbBonus179 As System.Windows.Forms.Label
    Friend WithEvents LbBonus178 As System.Windows.Forms.Label
    Friend WithEvents LbResultTime177 As System.Windows.Forms.Label
    Friend WithEvents TbResult180 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime180 As System.Windows.Forms.Label
    Friend WithEvents TbResult179 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime179 As System.Windows.Forms.Label
    Friend WithEvents TbResult178 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime178 As System.Windows.Forms.Label
    ''' <summary>
    ''' Both buttons are WithEvents as well, so a Click handler can be bound to either one through
    ''' Handles.
    ''' </summary>
    Friend WithEvents BtnStart_Pick3 As System.Windows.Forms.Button
    Friend WithEvents BtnStart_Dice As System.Windows.Forms.Button

    ''' <summary>
    ''' A Dim at class level is Private, so this flag starts as False and only this class can change
    ''' it.
    ''' </summary>
    Dim TextBoxesEnabled As Boolean
    ''' <summary>
    ''' Stays Nothing until an array is assigned, so code must assign it before indexing it.
    ''' </summary>
    Dim Prp_ResultLists() As ClsAPI_Pick3.StructResultList

    ''' <summary>
    ''' Both DateTime fields hold DateTime.MinValue until they are set, and comparisons between them
    ''' should allow for that.
    ''' </summary>
    Dim Prp_NextDrawTime As DateTime
    Dim Prp_CurrentTime As DateTime

    ' To Keep track of next Draw Result

End Class
