' Declares the controls of a Windows Forms form and a set of private string fields that the
' class's methods can use as shared state; the class is partial and marked as designer-generated.
' Each control is declared WithEvents, so methods of the class can handle its events through
' Handles clauses. Each string field holds Nothing until some code assigns it.
Imports System.IO
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization
Imports Microsoft.Office.Interop.Excel
Imports WINCER_Tab

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Frm_CompareMultipleSheets
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes these controls reachable from any code in the same assembly, not only from
    ''' inside this form.
    ''' </summary>
    Friend WithEvents Btn_FullDown As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Manual As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Auto As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Chk_PercentageCol As System.Windows.Forms.CheckBox
    Friend WithEvents Rb_BasePrimary As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_AutoOption As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_ManualOption As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_Equal As System.Windows.Forms.Button
    Friend WithEvents Lst_SecondarySheet2 As System.Windows.Forms.ListBox
    Friend WithEvents Lst_SecondarySheet1 As System.Windows.Forms.ListBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Btn_ShowCond As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_SparkLines As System.Windows.Forms.CheckBox
    Friend WithEvents Rb_ColWise As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_RowWise As System.Windows.Forms.RadioButton
    Friend WithEvents Label18 As System.Windows.Forms.Label

    'Variables for arraylist sort and order by for selected fields of Secondary file

    Private Cp As String
    ''' <summary>
    ''' These strings are instance state, so a value set by one method stays readable by later calls
    ''' on the same form until it is reassigned.
    ''' </summary>
    Private Cond As String

    Private LastCheckedItem As String

    ' Variables for Multiple Sheet Difference
    Private Chk_DiffStatus As String
    Private Cond1 As String
    Private Cond2 As String
    Private Cond3 As String

    ''' <summary>
    ''' These are five separate fields rather than an array, so each one is read and written only
    ''' through its own name.
    ''' </summary>
    Private Count_Qry1 As String
    Private Count_Qry2 As String
    Private Count_Qry3 As String
    Private Count_Qry4 As String
    Private Count_Qry5 As String
    Private Org_ShtName As String
    Private Dup_ShtName As String
    Private Original_ShtName As String

End Class
