' Partial designer class for a Windows Forms form, holding its constructor, its disposal and its
' field declarations. The constructor calls InitializeComponent before doing anything else. The
' remaining fields are class-level state shared by the form's members: lists, auto-complete
' collections, counters, and workbook, sheet and field names.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Frm_3WayMatching
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Form is disposed even if disposing the component
        ' container throws.
        Try
            ' The container is released only on explicit disposal, when disposing is True, and
            ' only if it was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label10 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Btn_QuickTip As Button

#Region "Declaration"
    Dim lst As New List(Of String)
    Dim MySource As New AutoCompleteStringCollection()
    Dim lst1 As New List(Of String)
    Dim MySource1 As New AutoCompleteStringCollection()
    ''' <summary>
    ''' These four are declared without As, so each is a late-bound Object, even though each starts
    ''' as a new ArrayList.
    ''' </summary>
    Public SecRelType = New ArrayList(), SecRelName = New ArrayList(), PriRelType = New ArrayList(), PriRelName = New ArrayList()
    Dim SecFld As String = Nothing              'Fields in secondary file
    Dim ThdFld As String = Nothing              'Fields in third File
    Dim PrimaryVal As String = Nothing
    Dim SecondaryVal As String = Nothing
    Public Checklistcount As Integer = 0
    Dim Way_ShtName As String = Nothing
    Dim Validation As Integer = 0, Validation1 As Integer = 0, Validation2 As Integer = 0, Validation3 As Integer = 0
    Dim Cp As String = Nothing
    ''' <summary>
    ''' With no type and no initializer, xFname is an Object that starts as Nothing.
    ''' </summary>
    Dim xFname
    Dim AryLstWbName As New ArrayList()
    Dim ActiveWorkBook As String = Nothing
    Dim ActiveSheetName As String = Nothing
    Dim SheetName As String = Nothing
    Dim CopiedSheet As String = Nothing
    Dim RemoveDup_ValidationSec As String = Nothing
    Dim RemoveDup_ValidationThd As String = Nothing
    Dim ArySecondaryFldList As New ArrayList()
    Dim AryThirdFldList As New ArrayList()
#End Region

End Class
