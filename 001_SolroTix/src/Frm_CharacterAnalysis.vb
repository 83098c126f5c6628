' Windows form with sheet and file name fields that start as Nothing, and which frees its designer
' components on dispose.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_CharacterAnalysis
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Created with each instance, so it is never Nothing.
    ''' </summary>
    Dim Ary_TotConditions As New ArrayList
    Dim ASheetName As String = Nothing
    Dim PSheetName As String = Nothing
    Dim ResultShtName As String = Nothing
    Dim NewFileName As String = Nothing
    Dim Cp As String = Nothing
    Dim SheetFileName As String = Nothing
    Public col_Name As String = Nothing

    ''' <summary>
    ''' InitializeComponent must run first so the controls exist before other code uses the form.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Skipped when called from the finalizer (disposing False) or when no component
            ' container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally so the base form is still disposed if component disposal throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
