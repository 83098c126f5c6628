' Designer-generated half of a Windows Forms form: it creates the form's controls, releases
' designer-managed components on disposal, and declares the controls and form-level state that the
' form's other methods share. The controls are created in InitializeComponent, called from the
' constructor, and the fields below persist for the life of the form instance.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_CombineWorkbooks
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run first so the control fields below are set; any extra setup
    ''' belongs after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Form disposal still runs even if disposing the
        ' component container throws.
        Try
            ' Managed components are released only on an explicit Dispose; when disposing is False
            ' the call comes from finalization and other managed objects must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The same disposing flag is passed through so the base class applies the same rule to
            ' its own resources.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are declared WithEvents, Handles clauses attach to whatever control is
    ''' assigned, and assigning a new control moves those handlers to it.
    ''' </summary>
    Friend WithEvents Chk_SelectWorkbook As System.Windows.Forms.CheckedListBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_MultipleWorkbook As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ActiveWorkbook As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_Existing As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_ExistingLocation As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Txt_FileName As System.Windows.Forms.TextBox
    Friend WithEvents Btn_Selectpath As System.Windows.Forms.Button
    Friend WithEvents Chk_IndexSheet As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_Add As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Chk_WB_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_AppendFiles As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Consolidate As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ChkLB_AppendFiles As System.Windows.Forms.CheckedListBox
    Friend WithEvents lstRelationAppendFiles As System.Windows.Forms.ListBox
    Friend WithEvents lstSelFlds As System.Windows.Forms.ListBox
    Friend WithEvents cboAppendSecondaryFile As System.Windows.Forms.ComboBox
    Friend WithEvents Chk_select_All As System.Windows.Forms.CheckBox
    Friend WithEvents Grp_SelectWorkSheetOptions As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_SelectedWorkSheets As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_AllWorkSheets As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_ForAllWorkSheets As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_HarmoniseWorkSheetName As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_IgnoreNoOfRows As System.Windows.Forms.TextBox
    Friend WithEvents Chk_IgnoreNoOfRows As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' These form-level fields start as Nothing and keep their values between event handlers, so
    ''' handlers can read them in any order.
    ''' </summary>
    Dim Org_ActiveWorkBook As String = Nothing
    Dim ActiveSheetName As String = Nothing
    Dim SheetName As String = Nothing
    Dim Cp As String = Nothing
    ''' <summary>
    ''' Declared As Object, so any member access on these values is resolved late-bound at run time
    ''' rather than checked at compile time.
    ''' </summary>
    Dim xDirect As Object
    Dim xFname As Object
    ''' <summary>
    ''' Each ArrayList is created with the form and is never Nothing, but it keeps its items between
    ''' operations until something clears it.
    ''' </summary>
    Dim Ary_SelectedWorkSheetName As New ArrayList
    Dim PriFileFldOrder As New ArrayList
    Dim PriLst As New ArrayList
    Dim Seclst As New ArrayList
    Dim ActiveWorkSheetName As String = Nothing
    Dim AppendTBlList As New ArrayList
    Dim SecFileFldOrder As New ArrayList
    Dim AryShtName As New ArrayList

    Dim AppendFileName As String = Nothing
    Dim Ary_SelectedCells As New ArrayList

    ''' <summary>
    ''' This field has no initializer, but as a String it still starts as Nothing, like the fields
    ''' around it.
    ''' </summary>
    Dim gCFAllPriField As String
    Dim FilePath As String = Nothing
    Dim WorkBookName As String = Nothing
End Class
