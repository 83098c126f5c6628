' Sets up the sheet-comparison form, keeps its per-instance ArrayList state, and releases designer
' components when the form is disposed.
Imports Excel = Microsoft.Office.Interop.Excel 'Microsoft.Office.Interop.Excel
Imports Wincer_PF
Imports Microsoft.VisualBasic
Imports Microsoft.Office.Interop.Excel
Imports System.Drawing.Color
Partial Public Class Frm_CompareMultipleSheets
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each list is created with the form instance, so every new form starts with empty lists that
    ''' are not shared with other instances.
    ''' </summary>
    Private SecLstFld As New ArrayList
    Private SecFileFldOrder As New ArrayList
    Private PriFileFldOrder As New ArrayList
    Private PriLst As New ArrayList
    Private Seclst As New ArrayList
    Private AppendTBlList As New ArrayList
    Private ArryDynamicList As New ArrayList
    Private Ary_gQryTotal2 As New ArrayList
    Private Ary_TotalQry2 As New ArrayList
    Private Ary_TotalQryZero As New ArrayList
    Private Ary_TotCond As New ArrayList
    Private Ary_CalcPercentage As New ArrayList
    Private Final_Manual_ShtList As New ArrayList

    'Required by the Windows Form Designer

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The component container is disposed only on an explicit Dispose call (disposing
            ' True), and only if it was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placing this in Finally makes the base Form release its handle even when disposing
            ' the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
