' Declares the controls and state fields of a Windows Forms dialog as one part of a partial class,
' whose other parts share every member declared here. The DesignerGenerated attribute marks this
' part as maintained by the form designer, which may rewrite the control declarations. Each
' control is Friend WithEvents, so any code in the assembly can reach it and methods of the class
' can bind to its events with Handles clauses.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmTopToLastXRecords
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_Maximum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Minimum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Average As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Sum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Count As System.Windows.Forms.CheckBox
    Friend WithEvents Grp_Sparklines As System.Windows.Forms.GroupBox
    Friend WithEvents rb_winLoss As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Column As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Lines As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_MVF As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Variances As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Count_Occurrence As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Chk_3DReports As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Rb_Distinct As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_All As System.Windows.Forms.RadioButton
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Chk_Top As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Bottom As System.Windows.Forms.CheckBox
    Friend WithEvents Grp_DisplayOptions As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Percentage As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Records As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Public fields can be read and assigned by any code holding a reference to the form; each
    ''' String field starts as Nothing, not an empty string, until assigned.
    ''' </summary>
    Public SecRelType As String
    Public SecRelName As String
    ''' <summary>
    ''' Dim at class level makes these fields Private, so only this class can reach them.
    ''' </summary>
    Dim SheetFileName As String
    Dim ASheetName As String
    Dim PSheetName As String
    Dim ResultShtName As String
    ''' <summary>
    ''' Holds a DataSet reference that stays Nothing until some code assigns it.
    ''' </summary>
    Public ds1 As DataSet
    Public res As String
    Dim GroupByFld As String
    ''' <summary>
    ''' Typed Object so it can hold a reference of any type or a boxed value; it also starts as
    ''' Nothing.
    ''' </summary>
    Dim CntValue As Object
    Dim Cp As String
End Class
