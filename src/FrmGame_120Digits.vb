' Declares the controls and private state of a game form whose result boxes are numbered 91 to
' 120, laid out as result text boxes with time labels, a run of bonus labels, four black text
' boxes and a panel of buttons that start different games. Every control is a Friend WithEvents
' field, so any method with a Handles clause naming one of them is wired to its events, and
' assigning a new control to that field moves the handlers to the new control. The private fields
' hold an array of ClsAPI_120Digit result records and three Date values: the next draw time, the
' time left before it, and the current time.
Imports System.Drawing.Bitmap
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmGame_120Digits
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    '------========ResultGrid========---------


    Friend WithEvents LbBonus111 As System.Windows.Forms.Label
    ''' <summary>
    ''' Together with LbBonus111 above, these labels cover the numbers 111 down to 91, with one
    ''' field per number.
    ''' </summary>
    Friend WithEvents LbBonus110 As System.Windows.Forms.Label
    Friend WithEvents LbBonus109 As System.Windows.Forms.Label
    Friend WithEvents LbBonus108 As System.Windows.Forms.Label
    Friend WithEvents LbBonus107 As System.Windows.Forms.Label
    Friend WithEvents LbBonus106 As System.Windows.Forms.Label
    Friend WithEvents LbBonus105 As System.Windows.Forms.Label
    Friend WithEvents LbBonus104 As System.Windows.Forms.Label
    Friend WithEvents LbBonus103 As System.Windows.Forms.Label
    Friend WithEvents LbBonus102 As System.Windows.Forms.Label
    Friend WithEvents LbBonus101 As System.Windows.Forms.Label
    Friend WithEvents LbBonus100 As System.Windows.Forms.Label
    Friend WithEvents LbBonus99 As System.Windows.Forms.Label
    Friend WithEvents LbBonus98 As System.Windows.Forms.Label
    Friend WithEvents LbBonus97 As System.Windows.Forms.Label
    Friend WithEvents LbBonus96 As System.Windows.Forms.Label
    Friend WithEvents LbBonus95 As System.Windows.Forms.Label
    Friend WithEvents LbBonus94 As System.Windows.Forms.Label
    Friend WithEvents LbBonus93 As System.Windows.Forms.Label
    Friend WithEvents LbBonus92 As System.Windows.Forms.Label
    Friend WithEvents LbBonus91 As System.Windows.Forms.Label
    ''' <summary>
    ''' Result numbers from 120 down to 92 each pair a TextBox with a time Label, declared in groups
    ''' of six that step down by five (120, 115, 110, 105, 100, 95) and then repeat the pattern
    ''' starting one lower (119, 114, …); declaration order does not decide where they appear on
    ''' screen.
    ''' </summary>
    Friend WithEvents TbResult120 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime120 As System.Windows.Forms.Label
    Friend WithEvents TbResult115 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime115 As System.Windows.Forms.Label
    Friend WithEvents TbResult110 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime110 As System.Windows.Forms.Label
    Friend WithEvents TbResult105 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime105 As System.Windows.Forms.Label
    Friend WithEvents TbResult100 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime100 As System.Windows.Forms.Label
    Friend WithEvents TbResult95 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime95 As System.Windows.Forms.Label
    Friend WithEvents TbResult119 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime119 As System.Windows.Forms.Label
    Friend WithEvents TbResult114 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime114 As System.Windows.Forms.Label
    Friend WithEvents TbResult109 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime109 As System.Windows.Forms.Label
    Friend WithEvents TbResult104 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime104 As System.Windows.Forms.Label
    Friend WithEvents TbResult99 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime99 As System.Windows.Forms.Label
    Friend WithEvents TbResult94 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime94 As System.Windows.Forms.Label
    Friend WithEvents TbResult118 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime118 As System.Windows.Forms.Label
    Friend WithEvents TbResult113 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime113 As System.Windows.Forms.Label
    Friend WithEvents TbResult108 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime108 As System.Windows.Forms.Label
    Friend WithEvents TbResult103 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime103 As System.Windows.Forms.Label
    Friend WithEvents TbResult98 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime98 As System.Windows.Forms.Label
    Friend WithEvents TbResult93 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime93 As System.Windows.Forms.Label
    Friend WithEvents TbResult117 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime117 As System.Windows.Forms.Label
    Friend WithEvents TbResult112 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime112 As System.Windows.Forms.Label
    Friend WithEvents TbResult107 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime107 As System.Windows.Forms.Label
    Friend WithEvents TbResult102 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime102 As System.Windows.Forms.Label
    Friend WithEvents TbResult97 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime97 As System.Windows.Forms.Label
    Friend WithEvents TbResult92 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime92 As System.Windows.Forms.Label
    Friend WithEvents TbResult116 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime116 As System.Windows.Forms.Label
    Friend WithEvents TbResult111 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime111 As System.Windows.Forms.Label
    Friend WithEvents TbResult106 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime106 As System.Windows.Forms.Label
    Friend WithEvents TbResult101 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime101 As System.Windows.Forms.Label
    Friend WithEvents TbResult96 As System.Windows.Forms.TextBox
    Friend WithEvents LbResultTime96 As System.Windows.Forms.Label
    Friend WithEvents TbResult91 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The black text boxes are numbered 32 to 35 but declared in the order 35, 32, 33, 34; their
    ''' on-screen position comes from their Location and the order they are added to a parent's
    ''' Controls collection, not from this order.
    ''' </summary>
    Friend WithEvents TbBlack35 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack32 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack33 As System.Windows.Forms.TextBox
    Friend WithEvents TbBlack34 As System.Windows.Forms.TextBox
    Friend WithEvents LblBlack As System.Windows.Forms.Label
    ''' <summary>
    ''' The games panel and the six start buttons are separate fields, and each button can take a
    ''' Click handler through Handles because it is declared WithEvents.
    ''' </summary>
    Friend WithEvents PnlGamesList As System.Windows.Forms.Panel
    Friend WithEvents BtnStart_120Digits As System.Windows.Forms.Button
    Friend WithEvents BtnStart_120Cards As System.Windows.Forms.Button
    Friend WithEvents BtnStart_2Digit As System.Windows.Forms.Button
    Friend WithEvents BtnStart_Dear As System.Windows.Forms.Button
    Friend WithEvents BtnStart_Pick3 As System.Windows.Forms.Button
    Friend WithEvents BtnStart_Dice As System.Windows.Forms.Button


    '====================' VARIABLES DECLARATION '=======================


#Region "Structures Variables Declaration"

    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until something assigns or ReDims it;
    ''' reading its Length or any element before then throws a NullReferenceException.
    ''' </summary>
    Private Prp_ResultLists() As ClsAPI_120Digit.StructResultList

#End Region

#Region "Public Variables Declaration"


#End Region

#Region "Private Variables Declaration"

    ''' <summary>
    ''' A Date field starts at the default Date value, which is earlier than any real clock time, so
    ''' comparing it with the current time before it is first set treats the draw as already past.
    ''' </summary>
    Private Prp_NextDrawTime As Date

    ''' <summary>
    ''' Held as a Date, so the difference of two Date values, which Visual Basic yields as a
    ''' TimeSpan, has to be converted before it can be stored here.
    ''' </summary>
    Private Prp_NextDrawLeftTime As Date
    ''' <summary>
    ''' Like the other two Date fields, this one is not Shared, so every open instance of this form
    ''' keeps its own separate clock values.
    ''' </summary>
    Private Prp_CurrentTime As Date


    '====================' NEW '=======================
    '====================' NEW '=======================

    '====================' NEW '=======================

    '====================' NEW '=======================


#End Region


End Class
