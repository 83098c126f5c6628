' Holds the state of a Windows Forms dialog: a 3D-reports checkbox, sheet names, result strings, a
' condition, a date array, a query string and a field list, along with the dialog's construction
' and disposal.
Imports Microsoft.Office.Interop
Imports Wincer_PF
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_ExceptionReport
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Chk_3DReports As System.Windows.Forms.CheckBox

    Private ASheetName As String = Nothing
    Private PSheetName As String = Nothing
    Private ResultShtName As String = Nothing
    ''' <summary>
    ''' Created with the form, so it is never Nothing; the string fields start as Nothing or empty
    ''' until assigned.
    ''' </summary>
    Private Fieldslst As New ArrayList
    Dim Sel_index As String = Nothing
    Private res As String = Nothing
    Private res1 As String = Nothing
    Private res2 As String = Nothing
    Private Condition As String = Nothing
    Private DateLst As String()
    Dim QryString As String
    Dim selected_item As String = ""
    Dim Str As String = ""
    Dim Cp As String = Nothing

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally, so the base form is disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
