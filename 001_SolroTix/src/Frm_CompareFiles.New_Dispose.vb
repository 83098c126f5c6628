' Declares the compare form's shared list fields, runs the designer's InitializeComponent in the
' constructor, and releases the designer component container when the form is disposed.
Imports Microsoft.Office.Interop
Partial Public Class Frm_CompareFiles
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim lst As New List(Of String)
    Dim MySource As New AutoCompleteStringCollection()
    Dim Mul_PriLst As New ArrayList
    Dim Mul_Seclst As New ArrayList
    Dim AryValidation As New ArrayList
    Dim Mul_SecFileFldOrder As New ArrayList
    Dim Mul_PriFileFldOrder As New ArrayList

    Dim ku As Integer = 2
    Dim SecLstFld As New ArrayList
    Dim SecFileFldOrder As New ArrayList
    Dim AryWorkbookList As New ArrayList

    Dim AryWorkSheetName As New ArrayList
    Dim AryWorkSheetName1 As New ArrayList

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The component container is disposed only on an explicit Dispose call (disposing is
            ' True) and only when it exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sitting in Finally, the base Form still releases its own resources even if disposing
            ' the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
