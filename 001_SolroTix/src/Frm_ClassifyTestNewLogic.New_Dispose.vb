' Partial form class holding the Dispose override, the constructor and shared ArrayList fields for
' column types, column names, conditions and aggregate results that the rest of the class reads
' and fills.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Drawing
Imports System.Net.Mail
Imports WINCER_PF
Imports Microsoft.Win32.TaskScheduler
Imports Newtonsoft.Json
Imports System.Data.Common

Partial Public Class Frm_ClassifyTestNewLogic
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the component container throws.
        Try
            ' Components are released only on an explicit Dispose call, not when the finalizer
            ' calls this with disposing False.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

#End Region
    Dim Ary_Compute_Result As New System.Collections.ArrayList
    ''' <summary>
    ''' Declared without an As clause, so these four fields are typed Object and their ArrayList
    ''' members are called late-bound.
    ''' </summary>
    Public SecColType = New System.Collections.ArrayList
    Public SecColName = New System.Collections.ArrayList
    Public PriColType = New System.Collections.ArrayList
    Public PriColName = New System.Collections.ArrayList
    Dim Ary_Cond As New System.Collections.ArrayList
    Dim Ary_Cond1 As New System.Collections.ArrayList
    Dim Ary_Count As New System.Collections.ArrayList
    Dim Ary_Sum As New System.Collections.ArrayList
    Dim Ary_Avg As New System.Collections.ArrayList
    Dim Ary_Min As New System.Collections.ArrayList
    Dim Ary_Max As New System.Collections.ArrayList
    Public Sampling_BySelection_ByCharacter As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run here before any control on the form is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
