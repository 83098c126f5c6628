' Form-level lists, click counters and flags for the link-analysis form, plus the constructor that
' builds its controls and the disposal that releases its designer components.
Imports System.Math
Imports ecaat_GlobalSettings.ConfigParams
Partial Public Class Frm_LinkAnalysis
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim GetCount As New ArrayList 'Only for calculating maxcount of progress bar
    ''' <summary>
    ''' These four fields have no As clause, so they are typed Object and their ArrayList members
    ''' are reached through late binding.
    ''' </summary>
    Public SecRelType = New ArrayList
    Public SecRelName = New ArrayList
    Public PriRelType = New ArrayList
    Public PriRelName = New ArrayList
    Public Ary_TwoFiles As New ArrayList
    Dim Check_Click As Integer = 0
    Dim Check_Click1 As Integer = 0
    Dim Check_Click2 As Integer = 0
    Public Checklistcount As Integer = 0
    Dim AppendTBlList As New ArrayList
    Dim PriLst As New ArrayList
    Dim Seclst As New ArrayList
    Dim PriFileFldOrder As New ArrayList
    Dim SecFileFldOrder As New ArrayList
    Public ColumnNarStatus As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run first so that the controls exist before any other code touches
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form still disposes even if releasing the
        ' components throws.
        Try
            ' Managed components are released only on an explicit Dispose call, not during
            ' finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
