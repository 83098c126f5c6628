' Designer-side part of a Windows Forms dialog. It declares the grid, check boxes, group box,
' labels and button that the form's event handlers use. It also holds shared state (lists, sheet
' and workbook names, click counters) that the class reads and writes across calls. The
' constructor runs InitializeComponent, which must happen before any control is touched.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_Link_Analysis_New
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in the class bind to these controls' events, and each field
    ''' stays Nothing until InitializeComponent assigns it.
    ''' </summary>
    Friend WithEvents DataGridView2 As DataGridView
    Friend WithEvents Chk_Consolidated As CheckBox
    Friend WithEvents Grp_LinkAnalysis_Gr As GroupBox
    Friend WithEvents Chk_Consolidated1 As CheckBox
    Friend WithEvents Chk_LA_SelectAll As CheckBox
    Friend WithEvents Chk_FullyMatched1 As CheckBox
    Friend WithEvents Chk_All_In_PrimarySecondary As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Btn_QuickTip As Button

    Dim GetCount As New ArrayList
    Public OldSheetName As String
    Dim Cond1 As String = Nothing
    ''' <summary>
    ''' These four are declared As Object, yet each form instance gets its own new empty ArrayList,
    ''' so callers start with an empty list rather than Nothing.
    ''' </summary>
    Public SecRelType As Object = New ArrayList
    Public SecRelName As Object = New ArrayList
    Public PriRelType As Object = New ArrayList
    Public PriRelName As Object = New ArrayList
    Public Ary_TwoFiles As New ArrayList
    Dim Check_Click As Integer = 0
    Dim Check_Click1 As Integer = 0
    Dim Check_Click2 As Integer = 0
    Dim Cp As String = Nothing
    Dim ActiveWorkBook As String = Nothing
    Dim xDirect, xFname As Object
    Public ColumnNarStatus As Boolean = False
    Dim ActiveSheetName As String = Nothing
    Dim SheetName As String = Nothing
    Dim CopiedSheet As String = Nothing
    Dim SecondarySheet As String = Nothing
    Public Checklistcount As Integer = 0
    Dim PrimaryVal As String = Nothing
    Dim SecondaryVal As String = Nothing
    Dim ShtName As String = Nothing
    Dim SheetFileName As String = Nothing

    Dim AppendTBlList As New ArrayList
    Dim PriLst As New ArrayList
    Dim Seclst As New ArrayList
    Dim PriFileFldOrder As New ArrayList
    Dim SecFileFldOrder As New ArrayList

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base Form disposal run even if disposing the container throws. The
        ' container itself is disposed only on an explicit Dispose call (disposing True), not
        ' during finalization.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
