' Declares the form's constructor, its disposal override, and instance fields that the rest of the
' partial class shares.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Data.SqlClient
Partial Public Class Frm_Trendline
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim Ary_Cond As New ArrayList
    Dim Ary_Cond1 As New ArrayList
    Dim Ary_Count As New ArrayList
    Dim Ary_Sum As New ArrayList
    Dim Ary_Avg As New ArrayList
    Dim Ary_Min As New ArrayList
    Dim Ary_Max As New ArrayList
    ''' <summary>
    ''' Assigning Nothing to an Integer gives 0, so totalCol starts at zero while both column names
    ''' start as Nothing.
    ''' </summary>
    Dim debitCol As String = Nothing, creditCol As String = Nothing, totalCol As Integer = Nothing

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
            ' Sitting in Finally, base disposal still runs if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
