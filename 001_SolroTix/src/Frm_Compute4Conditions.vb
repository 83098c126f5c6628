' Declares the form's filter and field combo boxes, remark text boxes, grouped radio buttons and
' private working state: list arrays, nine paired OLE DB query strings and data adapters, and text
' fields for conditions and addresses.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Environment
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Math
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_Compute4Conditions
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets handlers in this class attach through Handles clauses, and assigning
    ''' a new control to one of these fields moves those bindings to it.
    ''' </summary>
    Friend WithEvents CboFilter7 As System.Windows.Forms.ComboBox
    Friend WithEvents CboFilter8 As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_Remark4 As System.Windows.Forms.TextBox
    Friend WithEvents CboField8 As System.Windows.Forms.ComboBox
    Friend WithEvents CboFilter4 As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_Remark3 As System.Windows.Forms.TextBox
    Friend WithEvents CboField1 As System.Windows.Forms.ComboBox
    Friend WithEvents CboFilter5 As System.Windows.Forms.ComboBox
    Friend WithEvents CboField4 As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_Remark7 As System.Windows.Forms.TextBox
    Friend WithEvents CboFilter1 As System.Windows.Forms.ComboBox
    Friend WithEvents CboField5 As System.Windows.Forms.ComboBox
    Friend WithEvents Cbo_AllFlds As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Valid As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Invalid As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Both As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Match As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Compare As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Dim at class level makes these fields Private, and each form instance keeps its own copies
    ''' until the form is disposed.
    ''' </summary>
    Dim DeletedShtName As String
    Dim ChkColName As String

    Dim pAnalyticalFilterLvl As Integer
    ''' <summary>
    ''' Declared as System.Array, these hold arrays of any element type or rank, and they are
    ''' Nothing until assigned, so reading them earlier raises NullReferenceException.
    ''' </summary>
    Dim pNumList As System.Array
    Dim pCurList As System.Array
    Dim pDateList As System.Array
    Dim pDateFil As System.Array
    Dim pStrList As System.Array
    Dim sCAAT_pDateList As System.Array

    Dim pzStrSQL As String
    ''' <summary>
    ''' Each adapter starts as Nothing and must be created before Fill or Update is called on it.
    ''' The unnumbered pair and pairs 1 to 8 each match a query string to its adapter by suffix.
    ''' </summary>
    Dim pzda As OleDbDataAdapter

    Dim pzStrSQL1 As String
    Dim pzda1 As OleDbDataAdapter
    Dim pzStrSQL2 As String
    Dim pzda2 As OleDbDataAdapter
    Dim pzStrSQL3 As String
    Dim pzda3 As OleDbDataAdapter

    Dim pzStrSQL4 As String
    Dim pzda4 As OleDbDataAdapter
    Dim pzStrSQL5 As String
    Dim pzda5 As OleDbDataAdapter
    Dim pzStrSQL6 As String
    Dim pzda6 As OleDbDataAdapter
    Dim pzStrSQL7 As String
    Dim pzda7 As OleDbDataAdapter
    Dim pzStrSQL8 As String
    Dim pzda8 As OleDbDataAdapter

    Dim SheetFileName As String

    Dim FldName As Integer
    Dim Cp As String

    Dim mulcond As String
    Dim Cond As String
    Dim Addr As String
    Dim Addr1 As String
    Dim Addr2 As String
    Dim Addr3 As String

End Class
