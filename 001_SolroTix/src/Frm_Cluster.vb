' Designer-generated form class that declares the form's controls: option buttons for worksheet,
' Excel-sheet or result-form output, check boxes for statistics such as count, sum, average,
' minimum, maximum, variances and occurrence counts plus a select-all box, sparkline style
' options, a folder browser dialog, labels and a quick-tip button. The constructor builds these
' controls, and Dispose releases the component container before the base form cleans up.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_Cluster
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control field stays Nothing
    ''' until it creates and wires it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base form's Dispose run even if disposing the container throws.
        Try
            ' Managed components are released only on explicit disposal and only if the container
            ' was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Rb_WorkSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_Maximum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Minimum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Average As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Sum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Count As System.Windows.Forms.CheckBox
    Friend WithEvents Grp_Sparklines As System.Windows.Forms.GroupBox
    Friend WithEvents rb_winLoss As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Column As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Lines As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_MVF As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Variances As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Count_Occurrence As System.Windows.Forms.CheckBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ExcelSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ResultForm As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button

    ''' <summary>
    ''' Cp starts as Nothing, so any code that reads it must allow for a null string until it is
    ''' assigned.
    ''' </summary>
    Dim Cp As String = Nothing
End Class
