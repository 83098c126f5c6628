' Declares one part of a designer-marked partial form: grid and ribbon button controls, private
' state fields, a constructor that runs InitializeComponent, and a Dispose override that releases
' the component container before the base form disposes.
Imports System.Drawing.Printing
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmResultMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents DataGridView1 As MyDataGridView.MyDataGridView
    Friend WithEvents Mnu_FilterOptions As System.Windows.Forms.RibbonButton
    Friend WithEvents Mnu_FilterANDCase As System.Windows.Forms.RibbonButton
    Friend WithEvents Mnu_FilterORCase As System.Windows.Forms.RibbonButton

    Private QryStr As String
    Private Chart1 As Microsoft.Office.Tools.Excel.Chart
    Private TotalRec As Integer
    Private m_ChildFormNumber As Integer
    Private QryString As String
    Private m_Rnd As Random = New Random()
    Public RMTag As String
    Public ColumnIndex As Integer
    Dim ValidateQry As Boolean = True
    Public ComplianceMaster_Qry As String = Nothing
    ''' <summary>
    ''' Shared, so every instance of this form sees one value.
    ''' </summary>
    Public Shared selRowNum As Integer
    Private DateFormat As String
    Private MyDataGridViewPrinter As Report_DataGridViewPrinter

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Skipped when disposing is False, so the component container is released only on an
            ' explicit Dispose call.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Inside Finally, so the base form is disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
