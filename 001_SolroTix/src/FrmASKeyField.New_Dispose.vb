' Builds the form's designer controls on construction and, on disposal, frees its component
' container before base cleanup, which runs even if that fails.
Imports WINCER_GRD.wgrid


Partial Public Class FrmASKeyField
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim Ary_Compute_Result As New ArrayList
    ''' <summary>
    ''' Declared without As, these four public fields are typed Object, so calls on them are late
    ''' bound.
    ''' </summary>
    Public SecColType = New ArrayList
    Public SecColName = New ArrayList
    Public PriColType = New ArrayList
    Public PriColName = New ArrayList


    Dim GroupVal_Array As New ArrayList
    Dim NewFileName As String = Nothing, SheetFileName As String = Nothing, Cp As String = Nothing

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
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
