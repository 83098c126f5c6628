' Declares a Windows Forms form's labels, button and working fields, builds its controls in the
' constructor, and releases the designer component container when the form is disposed.
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Frm_CompareSheets_Changes
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button

    Dim lst As New List(Of String)
    Dim MySource As New AutoCompleteStringCollection
    ''' <summary>
    ''' These public paths start as Nothing, so any code reading them must handle the unset case.
    ''' </summary>
    Public FileLocation As String = Nothing
    Public SelWBFilePath As String = Nothing
    Dim Extract_WorksheetName As String = Nothing
    Dim Extract_Address As New ArrayList
    Dim Extract_LatestValue As New ArrayList
    Dim Extract_PreviousValue As New ArrayList
    Dim Pri_SelFieldOrder As New ArrayList
    Dim Sec_SelFieldOrder As New ArrayList
    Dim NewlyAddedRowRecords As New ArrayList
    Dim NewlyDeletedRowRecords As New ArrayList

    ''' <summary>
    ''' The field initialisers declared with New have already run before this body, so the lists
    ''' exist before InitializeComponent creates the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are only disposed when disposing is True, and only if a container
            ' was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form still releases its resources even if disposing
            ' the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
