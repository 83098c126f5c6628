' Designer half of a Windows form: it holds file, sheet and list fields, builds its controls in
' the constructor and frees its component container when disposed.
Imports System.Windows
Imports Microsoft.office.Interop.excel
Imports CAATPF.Formmenupf
Imports Pfdesc
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Management
Imports CAAT2016.CAAT2016
Imports Microsoft.Win32.Taskscheduler
Imports CommonFunction
Imports Log.LogClass
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_DayofWeek_Analysis
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Dim NewFileName As String = Nothing
    Dim ActiveSheet As String = Nothing
    Dim SheetFileName As String = Nothing
    Dim AryBenfordFld As New ArrayList
    Dim AryBenfordFldDel As New ArrayList
    Public Checklistcount As Integer = 0
    Dim Cp As String = Nothing

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose, not during finalization, and
            ' only if the container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is still disposed if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
