' Declares fields of a partial Windows Forms form class: query text, a chart, public integer and
' double values, column and row tracking, a date format and a grid printer, with no logic of its
' own here.
Imports WBase.Prisarex_ScriptDB
Imports WBase.Prisarex_Colors
Imports Wbase.Prisarex_RptUtil
Imports System.Data.OleDb
Imports System.Threading
Imports System.Drawing.Imaging
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Interop
Imports FastFormRender
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports WBase.Prisarex_GetStarted
Imports WBase.Prisarex_CtrlStandards
Imports System.Data.SqlClient
Imports WinceRibbon
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmNavigate
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Public and separate from the private QryString below, so the two values can differ.
    ''' </summary>
    Public QryStr As String
    Private Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Public Rot As Integer
    Public Incl As Integer

    Private m_ChildFormNumber As Integer
    Private QryString As String

    Private TotalRec As Integer
    ''' <summary>
    ''' These public Double fields start at 0.0 until some code assigns them.
    ''' </summary>
    Public xAxsisSum As Double
    Public yAxsisSum As Double
    Public xxSum As Double
    Public xySum As Double
    Public SlopeVal As Double
    Public Intercept As Double
    Private selRowNum As Integer

    Public NavigateTag As String
    Public ColumnIndex As Integer

    ''' <summary>
    ''' Typed as Object, so readers must cast it to whatever type was stored.
    ''' </summary>
    Private headers As Object

    Private DateFormat As String
    ''' <summary>
    ''' Stays Nothing until assigned, so it must be created before use.
    ''' </summary>
    Private MyDataGridViewPrinter As Report_DataGridViewPrinter
End Class
