' A Windows Forms dialog for the Excel add-in that declares the consolidation controls and the
' form-level lists and strings its handlers share. Field initializers snapshot the active workbook
' and a sheet name when the form is built, and the constructor then builds the controls. Dispose
' releases the component container before handing off to the base form.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Wincer_HtmlTextEditor
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_Consolidate
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so event handlers can attach to these controls through Handles clauses.
    ''' </summary>
    Friend WithEvents Txt_FolderPath As System.Windows.Forms.TextBox
    Friend WithEvents Txt_WorkBookName As System.Windows.Forms.TextBox
    Friend WithEvents Rb_ActWorkbook As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_NewWorkbook As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Chk_Input_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Chk_WorkBookSelection As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_WrhSht_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SigleAppendFiles As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_MultipleAppendFiles As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBy As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxGroupOn As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lstGrpSelFlds As System.Windows.Forms.CheckedListBox

    ''' <summary>
    ''' Field initializers run each time the form is constructed, before the body of New, so a
    ''' workbook must be active at that moment. If none is, ActiveWorkbook is Nothing and reading
    ''' Name throws. The name is captured once and does not follow later workbook switches.
    ''' </summary>
    Dim CurrentWB As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name
    Dim CurrentSh As String = GlobalVariable1.AVSheet

    ''' <summary>
    ''' ArrayList stores items as Object, so code reading these lists must cast each item back to
    ''' its type.
    ''' </summary>
    Dim WB_FullName As New ArrayList
    Dim Wb_FullName_Selected As New ArrayList
    Dim gCFAllPriField As String
    Dim gCFAllSecFld As String
    Dim Cp As String = Nothing
    Dim xDirect As Object
    Dim xFname As Object
    Dim Mul_PriLst As New ArrayList
    Dim Mul_Seclst As New ArrayList
    Dim AryValidation As New ArrayList
    Dim Mul_SecFileFldOrder As New ArrayList
    Dim Mul_PriFileFldOrder As New ArrayList
    Dim ku As Integer = 2
    Dim sPath As String = Nothing
    Dim PriLst As New ArrayList
    Dim Seclst As New ArrayList
    Dim PriFileFldOrder As New ArrayList
    Dim SecFileFldOrder As New ArrayList
    Dim AppendTBlList As New ArrayList
    Dim ActiveWorkBook As String = Nothing
    Dim WorkbookName As String = Nothing
    Dim AryShtName As New ArrayList
    Dim AryWorkbook As New ArrayList

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components is disposed only when disposing is True, meaning Dispose was called
            ' explicitly rather than during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is still disposed even if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
