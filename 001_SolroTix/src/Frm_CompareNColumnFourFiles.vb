' Declares a designer-generated partial form that holds control references, four public lists, and
' private text, counter and list fields. The constructor calls InitializeComponent first, which
' assigns the WithEvents control fields. The other fields get their starting values when the form
' is constructed. Dispose releases the designer's component container and then hands off to the
' base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_CompareNColumnFourFiles
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls, and each field stays Nothing until
    ''' the designer code assigns it.
    ''' </summary>
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents tabCtrlRelationJoinFiles As System.Windows.Forms.CustomTabControl
    Friend WithEvents JoinFiles As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxJoinFiles As System.Windows.Forms.GroupBox
    Friend WithEvents Grb_SelectLocation As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Chk_OnlyInFourth As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_Selectedpath As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Lst_SF_3_FourthFld_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Lst_SF_3_FourthFld As System.Windows.Forms.CheckedListBox

    ''' <summary>
    ''' These four are typed As Object even though each holds an ArrayList, so member calls on them
    ''' are late bound and resolved at run time.
    ''' </summary>
    Public SecRelType As Object = New ArrayList
    Public SecRelName As Object = New ArrayList
    Public PriRelType As Object = New ArrayList
    Public PriRelName As Object = New ArrayList
    Private SecFld As String = Nothing
    Private ThdFld As String = Nothing
    Private FourthFld As String = Nothing
    Private PrimaryVal As String = Nothing
    Private SecondaryVal As String = Nothing
    Public Checklistcount As Integer = 0
    Dim Way_ShtName As String = Nothing
    Dim Validation As Integer = 0
    Dim Validation1 As Integer = 0
    Dim Validation2 As Integer = 0
    Dim Validation3 As Integer = 0
    Dim Validation4 As Integer = 0
    Dim Valid1 As Integer = 0
    Dim Cp As String = Nothing
    ''' <summary>
    ''' These two have no As clause, so they are Object and start as Nothing.
    ''' </summary>
    Dim xDirect
    Dim xFname
    ''' <summary>
    ''' This list and the three lists below are created with the form, so they start empty rather
    ''' than Nothing.
    ''' </summary>
    Dim AryLstWbName As New ArrayList
    Dim ActiveWorkBook As String = Nothing
    Dim ActiveSheetName As String = Nothing
    Dim SheetName As String = Nothing
    Dim CopiedSheet As String = Nothing
    Dim RemoveDup_ValidationSec As String = Nothing
    Dim RemoveDup_ValidationThd As String = Nothing
    Dim ArySecondaryFldList As New ArrayList
    Dim AryThirdFldList As New ArrayList
    Dim AryFourthFldList As New ArrayList

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally ensures the base form is disposed even if releasing the component container
        ' throws.
        Try
            ' The container is released only on an explicit Dispose, not during finalization, and
            ' only if it was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
