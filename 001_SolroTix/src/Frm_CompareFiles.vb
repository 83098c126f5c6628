' Declares a Windows Forms form's controls and the form-level state it keeps, as one partial part
' of the class. Each control field is WithEvents, so a method with a Handles clause naming that
' field is wired to the events of whatever control the field holds. The remaining fields are
' private string, integer and object slots shared by all members of the class, so a value set by
' one handler stays visible to later ones until it is overwritten.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_CompareFiles
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because the field is WithEvents, assigning a new control to it detaches Handles-bound
    ''' handlers from the old control and attaches them to the new one. The same holds for each
    ''' following control field.
    ''' </summary>
    Friend WithEvents Mul_Chlb_PriFld As System.Windows.Forms.CheckedListBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Mul_lstSelFlds As System.Windows.Forms.ListBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Cbo_ActWorkbook As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Despite its prefix, this is a ComboBox, not a CheckedListBox, so it has no checked-item
    ''' collection and holds one selection at a time.
    ''' </summary>
    Friend WithEvents Chlb_MultipleWorkbook As System.Windows.Forms.ComboBox
    Friend WithEvents Mul_Grp_SecShTotFld As System.Windows.Forms.GroupBox
    Friend WithEvents Mul_Grp_PriShTotFld As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_ResultOptions As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    ''' <summary>
    ''' Unlike Chk_ResultOptions, this is a RadioButton. With default AutoCheck, it is cleared when
    ''' a sibling radio button in the same container is selected.
    ''' </summary>
    Friend WithEvents Chk_ResultOptions_1 As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_PercDiff_Primary As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_PercDiff_Secondary As System.Windows.Forms.CheckBox
    Friend WithEvents SelectFlds As System.Windows.Forms.TabPage
    Friend WithEvents Chk_SelectAllSecondary As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SelectAllPrimary As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_MulSelectAllSec As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_MulSelectAllPri As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SecondaryShtFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chk_PrimaryShtFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chk_SelectAllSecondaryFlds As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SelectAllPrimaryFlds As System.Windows.Forms.CheckBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label

    ''' <summary>
    ''' A class-level Dim is Private. These String fields start as Nothing, and Total_SheetCount
    ''' starts at 0.
    ''' </summary>
    Dim Cp As String
    ''' <summary>
    ''' Both names are typed Object, so member access on them is late bound and needs Option Strict
    ''' Off.
    ''' </summary>
    Dim xDirect As Object, xFname As Object
    Dim sPath As String
    Dim Wrkbk As String
    Dim Total_SheetCount As Integer
    Dim ActiveWorkBook As String
    Dim SheetFileName As String
    Dim Check_DisplayResult As String
    Dim LastCheckedItem As String
    Dim Wrkbk1 As String
    Dim CopiedSheet As String
    Dim WorkbookName As String
    Dim Act_WorkBook As String
    Dim NewFileName As String
    Dim Cond As String
    Dim Cond1 As String
    Dim Perc_Status As String
    ''' <summary>
    ''' In VB.NET, As String applies to both names on the line, so Pri_DispFlds and Pri_DispFlds1
    ''' are both String. The Sec pair below works the same way.
    ''' </summary>
    Dim Pri_DispFlds, Pri_DispFlds1 As String
    Dim Sec_DispFlds, Sec_DispFlds1 As String


    Dim DispGroupBy1 As String
    Dim DispGroupBy2 As String
    Dim DispGroupBy3 As String

End Class
