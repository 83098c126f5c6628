' A Windows Forms dialog whose designer-managed labels and quick-tip button sit beside fields for
' file paths, a worksheet name, and lists of extracted addresses, latest and previous values, and
' field orders; the form disposes its component container and then its base.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmIdentifyChanges
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button

    Public FileLocation As String = Nothing
    Public SelWBFilePath As String = Nothing
    Dim Extract_WorksheetName As String = Nothing
    ''' <summary>
    ''' Each list is created empty with the form, so it can be added to without a null check.
    ''' </summary>
    Dim Extract_Address As ArrayList = New ArrayList
    Dim Extract_LatestValue As ArrayList = New ArrayList
    Dim Extract_PreviousValue As ArrayList = New ArrayList
    Dim Pri_SelFieldOrder As ArrayList = New ArrayList
    Dim Sec_SelFieldOrder As ArrayList = New ArrayList

    ''' <summary>
    ''' InitializeComponent runs here so the WithEvents controls are assigned before the form is
    ''' used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only on an explicit Dispose, and only if it was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so base cleanup still runs if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
