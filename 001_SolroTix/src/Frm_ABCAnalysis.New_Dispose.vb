' Builds the form through InitializeComponent and, on disposal, releases its designer components
' before the base form cleans up.
Imports System.Data.SqlClient

Partial Public Class Frm_ABCAnalysis
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim Ary_Cond As New ArrayList
    ''' <summary>
    ''' Each form instance gets its own empty lists.
    ''' </summary>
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
            ' Components are released only on explicit disposal, and only if a container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This sits in Finally so the base form still cleans up if disposing a component
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
