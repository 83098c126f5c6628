' The designer-generated part of a form that declares a ribbon button, a data grid, query and
' record-count fields, a dataset, a random generator and a grid printer, builds its controls in
' the constructor and releases them on disposal.
Imports Microsoft.Win32.TaskScheduler
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Security.Cryptography
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmAnaKeyFieldStratisficationResult
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Mnu_Extract As System.Windows.Forms.RibbonButton
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView

    ''' <summary>
    ''' Created with each form instance, before the constructor body calls InitializeComponent.
    ''' </summary>
    Private cDs As New DataSet
    Dim QryStr As String
    Dim Chart1 As Microsoft.Office.Tools.Excel.Chart
    Private m_ChildFormNumber As Integer
    Dim QryString As String
    Public ColumnIndex As Integer
    Private m_Rnd As New Random
    Dim TotalRec As Integer
    Dim selRowNum As Integer
    ''' <summary>
    ''' Both public values start as Nothing, so code reading them must allow for that.
    ''' </summary>
    Public gDrilledDownVar As String = Nothing
    Public gDGVcurrentValue As String = Nothing
    Dim MyDataGridViewPrinter As Report_DataGridViewPrinter

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Owned components are disposed only on an explicit Dispose call, not during
            ' finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form still releases its own resources if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
