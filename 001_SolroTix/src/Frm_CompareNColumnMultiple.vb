' Windows Forms dialog class holding designer-declared controls plus working state (relation
' lists, field names, validation counters, workbook and sheet names) shared by the form's methods.
' The constructor builds the controls, and the Dispose override releases the designer's component
' container before the base form cleans up.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_CompareNColumnMultiple
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Lst_SF_3_PriFld_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView

    ''' <summary>
    ''' These lists are typed Object, so their ArrayList members are reached through late binding
    ''' unless cast back to ArrayList.
    ''' </summary>
    Public SecRelType As Object = New ArrayList()
    Public SecRelName As Object = New ArrayList()
    Public PriRelType As Object = New ArrayList()
    Public PriRelName As Object = New ArrayList()
    Dim SecFld As String = Nothing
    Dim ThdFld As String = Nothing
    Dim PrimaryVal As String = Nothing
    Dim SecondaryVal As String = Nothing
    Public Checklistcount As Integer = 0
    Dim Way_ShtName As String = Nothing
    Dim Validation As Integer = 0
    Dim Validation1 As Integer = 0
    Dim Validation2 As Integer = 0
    Dim Validation3 As Integer = 0
    Dim Cp As String = Nothing
    Dim xDirect As Object
    Dim xFname As Object
    Dim AryLstWbName As New ArrayList()
    Dim ActiveWorkBook As String = Nothing
    Dim ActiveSheetName As String = Nothing
    Dim SheetName As String = Nothing
    Dim CopiedSheet As String = Nothing
    Dim RemoveDup_ValidationSec As String = Nothing
    Dim RemoveDup_ValidationThd As String = Nothing
    Dim ArySecondaryFldList As New ArrayList()
    Dim AryThirdFldList As New ArrayList()

    ''' <summary>
    ''' WithEvents controls stay Nothing until InitializeComponent assigns them, so it must run
    ''' first.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False (finalizer path), managed components are not touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally, base cleanup still runs even if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
