' Declares a form's shared fields (public and private lists that start empty, plus a DataTable
' held in an Object field), builds its controls on construction, and frees its component container
' before base cleanup.
Partial Public Class FrmTopToLastXRecords
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With no As clause these fields are typed Object while holding ArrayList instances.
    ''' </summary>
    Public PriColType = New ArrayList
    Public PriColName = New ArrayList
    Public TopLastDataAdapter As Object = New DataTable
    Dim Ary_Cond As New ArrayList
    Dim Ary_Cond1 As New ArrayList
    Dim Ary_Count As New ArrayList
    Dim Ary_Sum As New ArrayList
    Dim Ary_Avg As New ArrayList
    Dim Ary_Min As New ArrayList
    Dim Ary_Max As New ArrayList

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so base cleanup still runs if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
