' Builds the form through the designer's InitializeComponent, and on disposal releases the
' designer's component container before the base Form cleanup.
Imports WINCER_GRD.WINCER_GRD
Imports WINCER_HTMLViewer.Wincer_HTMLViewer
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports WINCER_Tab.CustomTabControl
Imports Microsoft.Office.Interop
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Partial Public Class Frm_PANValidation
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is skipped when null, and disposed only when disposing is true.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base Form is still disposed if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
