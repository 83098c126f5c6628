' Declares the form's working fields, builds its designer controls on construction, and releases
' designer components before the base form's own disposal.
Partial Public Class frm_RemoveSpecifiedCharacters
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim CellValue As String = ""
    Dim R_Char As String = ""
    Dim R_Symbol As Char = ""
    Dim R_Number As Integer = 0
    Dim rowrange As Integer = 0
    Dim R_ASCII As String = ""
    Dim R_Specific As String = ""
    Dim sel_Rowindex As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on explicit disposal; when disposing is False, the
            ' components container is left untouched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally, so the base form is still disposed if releasing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
