' Designer-generated partial form that holds labels, a button, a checkbox and string fields for
' sheet and file names; the constructor builds the controls, and Dispose frees the component
' container before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_NumberAnalysis
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label6 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Btn_QuickTip As Button
    Friend WithEvents Chk_3DReports As CheckBox

    ''' <summary>
    ''' These fields start as Nothing, so reads must allow a null string.
    ''' </summary>
    Dim ASheetName As String = Nothing
    Dim PSheetName As String = Nothing
    Dim ResultShtName As String = Nothing
    Dim NewFileName As String = Nothing
    Dim Cp As String = Nothing
    Dim SheetFileName As String = Nothing
    Public SheetName As String

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if components.Dispose throws.
        Try
            ' Skipped when disposing is False (finalizer path) or no container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
