' Declares one part of a designer-generated partial Windows Form: its controls and the fields that
' hold its query, grouping and aggregate state. The controls are Friend WithEvents, so handlers in
' the class can attach to them through Handles clauses, and assigning a new instance to one of
' these fields moves those handlers to it.
Option Explicit

Imports Microsoft.Win32
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Temp_Frm_Classify
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Chk_LstSelFldSelAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Lst_SelInputFld As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chk_ClassifyCount As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_ClassifyPercentange As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Btn_Add As System.Windows.Forms.Button
    Friend WithEvents Txt_SelectedComputeCond As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Rb_Enter As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Select As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_Default As System.Windows.Forms.GroupBox
    Friend WithEvents lstAuthSecNumFlds As System.Windows.Forms.ListBox
    Friend WithEvents Grp_FrmEntered As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_Entered As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ComputeFromResult As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ComputeDefault As System.Windows.Forms.RadioButton
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Chk_Between As System.Windows.Forms.CheckBox
    Friend WithEvents Lbl_To As System.Windows.Forms.Label
    Friend WithEvents Txt_EnteredTo As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_From As System.Windows.Forms.Label
    Friend WithEvents Chk_MaximumVariances As System.Windows.Forms.CheckBox
    Friend WithEvents DataSet11 As DataSet1
    Friend WithEvents Chk_TopLastXRecords As System.Windows.Forms.CheckBox

#Region "Declaration"

    '-----------------------Declaration-------------------------------------------

    Private ComputeCondition As String
    Private DiffQry As String
    ''' <summary>
    ''' Only this list is created along with the form; the Ary_ lists below stay Nothing until
    ''' assigned, so calling Add or Count on one of them first raises a NullReferenceException.
    ''' </summary>
    Private Ary_Compute_Result As New ArrayList
    ''' <summary>
    ''' A single As clause types all four names, so each of them is Object, not just the last one,
    ''' and calls on their values are late-bound.
    ''' </summary>
    Public SecColType, SecColName, PriColType, PriColName As Object
    ''' <summary>
    ''' SColType and pColType start as Nothing, not as an empty string.
    ''' </summary>
    Public SColType As String
    Public pColType As String
    Private GroupByFld As String
    Private CntValue As Object
    Private Ary_Cond As ArrayList
    Private Ary_Cond1 As ArrayList
    Private Ary_Count As ArrayList
    Private Ary_Sum As ArrayList
    Private Ary_Avg As ArrayList
    Private Ary_Min As ArrayList
    Private Ary_Max As ArrayList
    Private NewFileName As String
    ''' <summary>
    ''' Public, so it can be set from outside the form; it starts as False.
    ''' </summary>
    Public Sampling_BySelection_ByCharacter As Boolean

#End Region

End Class
