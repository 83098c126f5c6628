Imports System.ComponentModel
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports WINCER_GRD



Partial Public Class Frm_ListToFind
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private Flag_Default As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is still disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
