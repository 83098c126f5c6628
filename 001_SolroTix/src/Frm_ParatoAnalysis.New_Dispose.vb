' Builds the form through InitializeComponent, releases its components container on disposal, and
' holds seven ArrayList fields that start empty with each instance.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.ComponentModel
Imports WINCER_PF

Partial Public Class Frm_ParatoAnalysis
    Inherits System.Windows.Forms.Form

#Region "Declarations"

    Private Ary_Cond As New ArrayList
    Private Ary_Cond1 As New ArrayList
    Private Ary_Count As New ArrayList
    Private Ary_Sum As New ArrayList
    Private Ary_Avg As New ArrayList
    Private Ary_Min As New ArrayList
    Private Ary_Max As New ArrayList
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The components are released only on an explicit dispose, not when disposing is false
            ' during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This runs in Finally so the base disposal still happens if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
