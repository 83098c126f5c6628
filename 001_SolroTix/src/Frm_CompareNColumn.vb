' Declares the designer part of a Windows form: it holds form-wide fields (mostly Nothing strings,
' zero counters and ArrayLists), builds its controls through InitializeComponent in the
' constructor, and disposes the component container with the form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_CompareNColumn
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Dim Cp As String = Nothing
    Private xDirect As Object
    Private xFname As Object
    ''' <summary>
    ''' These four public fields have no As clause, so they are typed Object, each holding its own
    ''' ArrayList created with the form.
    ''' </summary>
    Public SecRelType = New ArrayList()
    Public SecRelName = New ArrayList()
    Public PriRelType = New ArrayList()
    Public PriRelName = New ArrayList()
    Public Checklistcount As Integer = 0
    Dim PrimaryVal As String = Nothing
    Dim SecondaryVal As String = Nothing
    Dim AryLstWbName As New ArrayList
    Dim ActiveWorkBook As String = Nothing
    Dim ActiveSheetName As String = Nothing
    Dim SheetName As String = Nothing
    Dim FirstFld As String = Nothing
    Dim SecFld As String = Nothing
    Dim FirstFldLen As Integer = 0
    Dim SecFldLen As Integer = 0
    Dim FinalLen As Integer = 0
    Dim FinalFldLen As String = Nothing
    Dim SelectFld As New ArrayList
    Dim SheetFileName As String = Nothing
    Dim NewFileName As String = Nothing
    Dim Validation As Integer = 0
    Dim Validation1 As Integer = 0
    Dim RemoveDup_Validation As String = Nothing
    Dim ArySecondaryFldList As New ArrayList

    ''' <summary>
    ''' Controls exist only after InitializeComponent returns, so code that uses them must come
    ''' after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components can be Nothing, so it is checked first; disposing is False on the
            ' finalizer path, where managed objects are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Being in Finally, the base form still releases its resources even if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
