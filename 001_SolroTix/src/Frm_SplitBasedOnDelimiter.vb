' Declares the controls of a Windows Forms dialog for splitting values on a delimiter, including
' option groups, delimiter pickers, fill-from-above column choices and a split-count limit. The
' constructor builds the form, and Dispose releases the designer's component container before
' handing off to the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_SplitBasedOnDelimiter
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets code in the same assembly reach each control and lets Handles clauses
    ''' wire its events; assigning a new control to one of these fields moves those handlers to it.
    ''' </summary>
    Friend WithEvents btn_Cancel As Button
    Friend WithEvents chk_FillFromAbove As CheckBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents rb_Columns As RadioButton
    Friend WithEvents rb_Rows As RadioButton
    Friend WithEvents grp_Type As GroupBox
    Friend WithEvents rb_Multiple As RadioButton
    Friend WithEvents rb_Single As RadioButton
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents rb_Same As RadioButton
    Friend WithEvents rb_Different As RadioButton
    Friend WithEvents grp_SelectDelimiter As GroupBox
    Friend WithEvents cb_SelectDelimType As ComboBox
    Friend WithEvents txt_SecondDelim As TextBox
    Friend WithEvents grp_FillFromAbove As GroupBox
    Friend WithEvents chkl_SelectFillFromAboveCols As CheckedListBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lbl_MaxNoOfSplits As Label
    Friend WithEvents txt_MaxNoOfSplits As TextBox
    Friend WithEvents NumericUpDown1 As NumericUpDown
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents rb_MultipleColumn As RadioButton
    Friend WithEvents rb_singleColumn As RadioButton
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents cbo_InputValue As ComboBox
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents grp_SplitValue As GroupBox
    Friend WithEvents cbo_SplitValue As ComboBox
    Friend WithEvents tb_SplitValue As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Btn_QuickTip As Button

    Dim Cp As String = Nothing

    ''' <summary>
    ''' Each control field stays Nothing until InitializeComponent runs, so no control may be
    ''' touched before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form dispose itself even if releasing the component
        ' container throws.
        Try
            ' The container is released only on an explicit Dispose call, not during finalization,
            ' and only if it was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
