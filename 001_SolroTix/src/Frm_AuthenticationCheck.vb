' Partial Windows Forms class holding the form's labels, its quick-tip button, and shared state:
' public lists of primary and secondary column types and names, plus private path, file-name and
' count fields. The constructor builds the controls, and Dispose releases the component container
' before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_AuthenticationCheck
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button

    ''' <summary>
    ''' These are declared As Object but each holds an ArrayList, so calls made on them are resolved
    ''' at run time.
    ''' </summary>
    Public SecColType As Object = New ArrayList
    Public SecColName As Object = New ArrayList
    Public PriColType As Object = New ArrayList
    Public PriColName As Object = New ArrayList
    Public SColType As String = Nothing
    Public pColType As String = Nothing
    Private xDirect, xFname As Object
    Private Cp As String = Nothing
    Private Act_WorkBookName As String = Nothing
    Dim Mul_PriFileFldOrder As New ArrayList
    Dim PriLst As New ArrayList
    Dim Seclst As New ArrayList
    Dim Mul_PriLst As New ArrayList
    Dim Mul_Seclst As New ArrayList
    Private Sec_WorkBook_Path As String = Nothing
    Private Pri_FileCount As Integer
    Private Wrkbk As String = Nothing
    Private SecFile As String = Nothing

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if releasing the container
        ' throws.
        Try
            ' The container is released only on an explicit dispose, and is skipped when it was
            ' never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
