<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_MVF
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Chk_2ndMVF As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_1stMVF As System.Windows.Forms.CheckBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog

    Friend WithEvents Grp_ResultOption As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ExcelSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ResultForm As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblEnterQuery As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button

    ''' <summary>
    ''' These class-level Dim fields are Private to this class and start as Nothing rather than an
    ''' empty string. VB's = treats Nothing and "" alike, but calling a String member on them before
    ''' assignment throws.
    ''' </summary>
    Dim NewFileName As String = Nothing
    Dim Cp As String = Nothing
    Dim SheetFileName As String = Nothing
    Dim GroupByFld As String = Nothing
    Dim CntValue As Object    ' This variable is used to get the value of recordset
    ''' <summary>
    ''' The New ArrayList initializers run before the constructor body, so these lists already exist
    ''' when handlers fire during InitializeComponent. They are created once per form instance, so a
    ''' second run of the dialog starts with whatever the first run left in them unless they are
    ''' cleared.
    ''' </summary>
    Dim Ary_Cond As New ArrayList                              ' For Conditions for Selection 
    Dim Ary_Cond1 As New ArrayList                             ' For Conditions for Selection 
    Dim Ary_Count As New ArrayList                             ' containing fields in Order for Counting
    Dim Ary_Sum As New ArrayList                               ' containing fields in Order for Totaling
    Dim Ary_Avg As New ArrayList                               ' containing fields in Order for Averaging
    Dim Ary_Min As New ArrayList                               ' containing fields in Order for Minimum
    Dim Ary_Max As New ArrayList                               ' containing fields in Order for Maximum


    Dim FileName As String = Nothing
    ''' <summary>
    ''' ShtName holds untyped items, so each item has to be cast when it is read.
    ''' </summary>
    Dim ShtName As New ArrayList

    ''' <summary>
    ''' Every WithEvents control field is Nothing until InitializeComponent runs, so any setup that
    ''' reads a control has to come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base Form releases its window handle and controls even if
        ' disposing the component container throws.
        Try
            ' components stays Nothing unless the designer added a component that needs a
            ' container, and the finalizer path (disposing False) must not touch other managed
            ' objects, so both conditions are checked.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
