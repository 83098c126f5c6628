' Designer-side part of the monthly analysis form: it declares per-form state fields, builds the
' controls in the constructor and, on disposal, releases the designer's component container before
' the base form.
Imports SolroTix.CommonToAll
Imports SolroTix.DBA_Summarisation
Imports SolroTix.General_ACLModules
Imports WINCER_PF

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_MonthlyAnalysis
    Inherits System.Windows.Forms.Form

    Private NewFileName As String = Nothing
    Private ActiveSheet As String = Nothing
    Private SheetFileName As String = Nothing
    ''' <summary>
    ''' Both lists are created with the form, so they start empty rather than Nothing.
    ''' </summary>
    Dim AryBenfordFld As New ArrayList
    Dim AryBenfordFldDel As New ArrayList
    Public Checklistcount As Integer = 0
    Dim Cp As String = Nothing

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
            ' Being in Finally, base disposal still runs if disposing the component container
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

End Class
