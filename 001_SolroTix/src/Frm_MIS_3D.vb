' Declares the option form's controls and the private state its handlers share, then defines
' construction and disposal. The WithEvents control fields are assigned by InitializeComponent,
' which the constructor calls first. The private fields below them start as Nothing, zero or empty
' ArrayLists and last as long as the form instance. Dispose releases the designer's component
' container before handing off to the base Form.
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_MIS_3D
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Because these fields are WithEvents, any handler declared with a Handles clause is attached
    ''' whenever the field is assigned and detached when it is reassigned or set to Nothing.
    ''' </summary>
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.CustomTabControl
    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Cbo_DateFld As System.Windows.Forms.ComboBox
    Friend WithEvents Cbo_PrimaryFld As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Grp_DisplayResultsOption As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_Years As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Quarterly As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Monthly As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Days As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SummarizedFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Grb_SelectLocation As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_Selectpath As System.Windows.Forms.Button
    Friend WithEvents Txt_ExistingLocation As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TempName As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Rb_ExistingWorkbook As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_NewWorkbook As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Chk_ColumnTotal As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_RowTotal As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBy As System.Windows.Forms.TabPage
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Chk_GrpByFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chk_PivotResults As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_DayOfWeek As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_DayOfMonth As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Weekly As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SumOfDays As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_SumOfDays As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_WeekEndingFrom As System.Windows.Forms.Label
    Friend WithEvents txtWeekEndingDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Lbl_WeekStartingFrom As System.Windows.Forms.Label
    Friend WithEvents txtWeekStartingDate As System.Windows.Forms.DateTimePicker

    ''' <summary>
    ''' Both date strings start as Nothing, so any code reading them before they are set must expect
    ''' Nothing rather than an empty string.
    ''' </summary>
    Private StartingDateValue As String = Nothing
    Private EndingDateValue As String = Nothing
    Private ExtraColCount As Integer = 0
    Private PSheetName As String = Nothing
    Private ResultShtName As String = Nothing
    Private DisplayOption As String = Nothing
    Private ASheetName As String = Nothing
    Private NewFileName As String = Nothing
    ''' <summary>
    ''' Dim at class level makes these lists Private. They are created with the form, so code can
    ''' Add to them without a null check, but their contents carry over between uses of the same
    ''' form instance unless they are cleared.
    ''' </summary>
    Dim Ary_NewSheets As New ArrayList
    Dim Ary_NewSheetsDel As New ArrayList
    Dim Ary_GrpByFld As New ArrayList
    ''' <summary>
    ''' DMin and DMax have no As clause, so they are typed Object and any member access on them is
    ''' late-bound at run time.
    ''' </summary>
    Private DMin = Nothing
    Private DMax = Nothing
    Private Cp As String = Nothing

    ''' <summary>
    ''' InitializeComponent must run before anything touches a control field, because each of those
    ''' fields is Nothing until it is assigned.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Form dispose its handle and controls even if disposing
        ' the component container throws.
        Try
            ' When disposing is False, the call comes from finalization and other managed objects
            ' may already be collected, so the container is left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
