' Partial Windows Forms dialog class holding designer-declared controls and several per-instance
' fields; the constructor builds the controls through InitializeComponent, and Dispose releases
' the designer's component container before the base form's cleanup.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_ImportTextFilesWithFormatting
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents BillrefNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button

    Dim exitStatus As Boolean = False
    Dim all As Boolean = False

    Public AsXMlData As Boolean = False
    Public savePAth As String = Nothing
    Private actWorksheet As String = Nothing
    Public fileNAme As String = Nothing
    ''' <summary>
    ''' Created with each form instance, so it starts as an empty table rather than Nothing.
    ''' </summary>
    Dim datatab As New System.Data.DataTable

    ''' <summary>
    ''' These two start as empty strings, while dirName below starts as Nothing.
    ''' </summary>
    Dim Extension As String = ""
    Dim NewFileName As String = ""
    Dim dirName As String

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on an explicit Dispose call, not on the
            ' finalizer path.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form's cleanup still runs if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
