' Declares a Windows Forms form's constructor, its disposal override and its instance fields. The
' lists and counters start empty or at zero when the form is constructed. The constructor builds
' the form's controls through InitializeComponent.
Imports Microsoft.Office.Interop
Imports System.Windows.Forms.Ribbon35
Imports Microsoft.Office.Interop.Excel
Partial Public Class FrmJoinFiles
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim lst As New List(Of String)
    Dim MySource As New AutoCompleteStringCollection()
    ''' <summary>
    ''' These four fields are typed as Object but created as ArrayList, so member calls made through
    ''' them are late-bound.
    ''' </summary>
    Public SecRelType As Object = New ArrayList()
    Public SecRelName As Object = New ArrayList()
    Public PriRelType As Object = New ArrayList()
    Public PriRelName As Object = New ArrayList()
    Public Checklistcount As Integer = 0
    Dim AryLstWbName As New ArrayList()

    Dim SelectFld As New ArrayList()

    Dim Validation As Integer = 0
    Dim Validation1 As Integer = 0

    Dim ArySecondaryFldList As New ArrayList()

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the components container
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
