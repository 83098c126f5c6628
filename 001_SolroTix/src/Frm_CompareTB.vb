' Defines the controls and instance state of a Windows Forms dialog for comparing a primary and a
' secondary file. Paired combo boxes and list boxes hold the join and compared fields of each
' file. Checkboxes select which categories of records to include. A group box holds the output
' choice between a new or existing workbook, with a path and a name. The constructor builds every
' control before the form is used, and the Dispose override releases the component container along
' with the form.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Newtonsoft.Json

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_CompareTB
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally ensures the base form is still disposed even if disposing the component
        ' container throws.
        Try
            ' Components are disposed only on an explicit Dispose call (disposing True), not
            ' during finalization, and are skipped when no container was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base class disposes the child controls and releases the window handle.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods attach to these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents Lst_Condition As System.Windows.Forms.TextBox
    Friend WithEvents btnEquals As System.Windows.Forms.Button
    Friend WithEvents lstJoinSecFlds As System.Windows.Forms.ListBox
    Friend WithEvents lblPrimaryFile As System.Windows.Forms.Label
    Friend WithEvents Grb_ChkOption As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_BothTables As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Primary As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Secondary As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_AllRecordsInPrimary As System.Windows.Forms.CheckBox
    Friend WithEvents Grb_SelectLocation As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_Selectedpath As System.Windows.Forms.TextBox
    Friend WithEvents Btn_Selectpath As System.Windows.Forms.Button
    Friend WithEvents Txt_TempName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Rb_ExistingWorkbook As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_NewWorkbook As System.Windows.Forms.RadioButton
    Friend WithEvents lstJoinPriFlds As System.Windows.Forms.ListBox
    Friend WithEvents lblSecondaryFile As System.Windows.Forms.Label
    Friend WithEvents cboJoinPriFiles As System.Windows.Forms.ComboBox
    Friend WithEvents cboJoinSecFiles As System.Windows.Forms.ComboBox
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents lblAccuSecFile As System.Windows.Forms.Label
    Friend WithEvents lblAccuPriFile As System.Windows.Forms.Label
    Friend WithEvents cboAccuSec As System.Windows.Forms.ComboBox
    Friend WithEvents cboAccuPri As System.Windows.Forms.ComboBox
    Friend WithEvents lstAccuSecFlds As System.Windows.Forms.ListBox
    Friend WithEvents lstAccuPriFlds As System.Windows.Forms.ListBox
    Friend WithEvents chk_SelectAllSecondaryFields As System.Windows.Forms.CheckBox
    Friend WithEvents chk_SelectAllPrimaryFields As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_All_In_Primary_Secondary As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_All_In_Secondary As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' These fields are reset to Nothing or zero each time a new form instance is created. Only
    ''' Checklistcount is Public, so other classes can read or change it.
    ''' </summary>
    Dim Cp As String = Nothing
    Dim Validation As Integer = 0
    Dim Validation1 As Integer = 0
    Public Checklistcount As Integer = 0
    Dim PrimaryVal As String = Nothing
    Dim SecondaryVal As String = Nothing
    Dim SheetFileName As String = Nothing

    ''' <summary>
    ''' InitializeComponent must run first so that every WithEvents control exists before any
    ''' handler or caller touches it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
