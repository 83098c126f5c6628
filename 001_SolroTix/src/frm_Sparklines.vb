' Partial form whose constructor builds the designer controls and whose Dispose frees the designer
' component container before the base form cleans up; it also keeps two parallel sets of column
' and counter fields, the second suffixed with 1.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_Sparklines
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Dim debitCol As String = Nothing
    Dim creditCol As String = Nothing
    ''' <summary>
    ''' CInt of vbNullString turns a null string into 0, so totalCol (like totalCol1) starts at
    ''' zero.
    ''' </summary>
    Dim totalCol As Integer = CInt(vbNullString)
    Dim MinusCol As Integer
    Dim OtherCol As Integer
    Dim row As Long
    Dim column As Integer
    Dim column_Name As String
    Dim n As Integer
    Dim d_n As Integer
    Dim c_n As Integer
    Dim TotColCnt As Integer = 0
    Dim debitCol1 As String = Nothing
    Dim creditCol1 As String = Nothing
    Dim totalCol1 As Integer = CInt(vbNullString)
    Dim MinusCol1 As Integer
    Dim OtherCol1 As Integer
    Dim row1 As Long
    Dim column1 As Integer
    Dim column_Name1 As String
    Dim n1 As Integer
    Dim d_n1 As Integer
    Dim c_n1 As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' Components are disposed only on an explicit Dispose call, not from the finalizer
            ' path.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
