Imports System.Data.OleDb
Imports System.Data.Common
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_DateAnalysis
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' This field is Public, so code outside the form can read or set it.
    ''' </summary>
    Public intStr As DateInterval
    Dim Cp As String = Nothing

    ''' <summary>
    ''' InitializeComponent has to run before anything touches a control field, because every
    ''' WithEvents field stays Nothing until the designer code creates and assigns it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' disposing is False when this is reached from the finalizer, and then the managed
            ' components must not be touched. components stays Nothing when the designer added
            ' nothing that needs a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This sits in Finally so the base Form teardown still runs even if disposing the
            ' container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
