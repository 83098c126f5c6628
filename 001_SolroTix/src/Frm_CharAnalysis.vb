Imports WINCER_GRD
Imports WINCER_PF
Imports WINCER_Tab

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_CharAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent creates every control field below. They are Nothing until it returns, so
    ''' any setup that reads them must come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from the finalizer, and other managed objects
            ' may already be finalized, so components is only touched on an explicit Dispose.
            ' components stays Nothing when the designer added no container-owned components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Dispose sits in Finally so the form's window handle and child controls are
            ' still released when disposing the component container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Starts as Nothing, so any read before assignment must handle Nothing.
    ''' </summary>
    Private Cp As String = Nothing

End Class
