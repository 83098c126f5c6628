Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Drawing.Printing
Partial Public Class Frm_TransposeSpecial
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

#Region "Variable Declaration"
    Dim debitCol As String = ""
    Dim creditCol As String = ""
    Dim totalCol As Integer = 0 ' was = "": CInt("") threw in the constructor, so the form never opened
    Dim FldName As String = ""
    Dim GroupByFld As String = ""
    Dim Ary_Cond As New ArrayList()
    Dim Ary_Cond1 As New ArrayList()
    Dim Ary_Count As New ArrayList()
    Dim Ary_Sum As New ArrayList()
    Dim Ary_Avg As New ArrayList()
    Dim Ary_Min As New ArrayList()
    Dim Ary_Max As New ArrayList()
    Dim msoffice As String = ""
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on an explicit Dispose call, never from the
            ' finalizer path where disposing is False.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form releases its resources even if disposing the
            ' component list throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
