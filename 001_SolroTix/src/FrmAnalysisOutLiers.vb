' Windows Forms dialog whose controls let the user choose between outliers and non-outliers, pick
' a result form or an Excel sheet as output, and set options such as variances, occurrence counts
' and 3D reports. Alongside the controls it keeps private per-instance fields for sheet and file
' names, a grouping field and lists of conditions and aggregates. The constructor builds the
' controls, and Dispose releases the component container before the base form cleans up.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmAnalysisOutLiers
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods marked with Handles attach to these controls, and it rebinds
    ''' them if a field is reassigned.
    ''' </summary>
    Friend WithEvents Chk_Variances As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Count_Occurrence As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ExcelSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ResultForm As System.Windows.Forms.RadioButton
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Chk_3DReports As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Rb_NonOutliers As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Outliers As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_NonOutliers As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Outliers As System.Windows.Forms.CheckBox

    '-- OutPut Variables
    Dim OutlierSelection As New ArrayList
    ''' <summary>
    ''' The string fields start as Nothing rather than as empty strings, so callers must check for
    ''' Nothing.
    ''' </summary>
    Dim ASheetName As String = Nothing
    Dim PSheetName As String = Nothing
    Dim ResultShtName As String = Nothing
    Dim NewFileName As String = Nothing
    Dim SheetFileName As String = Nothing
    Dim Cp As String = Nothing
    Dim GroupByFld As String = Nothing
    Dim CntValue As Object
    ''' <summary>
    ''' Each form instance creates its own empty lists, so no list state is shared between two open
    ''' forms.
    ''' </summary>
    Dim Ary_Cond As New ArrayList
    Dim Ary_Cond1 As New ArrayList
    Dim Ary_Count As New ArrayList
    Dim Ary_Sum As New ArrayList
    Dim Ary_Avg As New ArrayList
    Dim Ary_Min As New ArrayList
    Dim Ary_Max As New ArrayList

    ''' <summary>
    ''' InitializeComponent must run before any control field is read, since until then every
    ''' WithEvents field is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components stays Nothing when the designer added no container-managed components, so
            ' the check avoids a NullReferenceException.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Kept in Finally so the base form still releases its handle even if disposing the
            ' container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
