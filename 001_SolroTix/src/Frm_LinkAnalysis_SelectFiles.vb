' Part of a Windows Forms dialog for choosing fields from two or three sources: it declares
' checked lists named primary, secondary and third, each paired with a select-all check box, plus
' two group boxes, a tab page and many labels. All controls are declared WithEvents, so handlers
' elsewhere in the partial class can bind to them through Handles clauses. The class also keeps
' string and object fields as form-level state that its members share.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_LinkAnalysis_SelectFiles
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    ''' <summary>
    ''' WithEvents means a Handles clause follows whichever control instance the field currently
    ''' holds, so reassigning a field detaches its handlers from the old control and attaches them
    ''' to the new one.
    ''' </summary>
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Grp_SF_TwoFiles As System.Windows.Forms.GroupBox
    Friend WithEvents Lst_SF_2_SecFld As System.Windows.Forms.CheckedListBox
    Friend WithEvents Lst_SF_2_PriFld As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chk_SF_2_PriFld_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SF_2_SecFld_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Grp_SF_ThreeFiles As System.Windows.Forms.GroupBox
    Friend WithEvents Lst_SF_3_ThdFld As System.Windows.Forms.CheckedListBox
    Friend WithEvents Lst_SF_3_SecFld As System.Windows.Forms.CheckedListBox
    Friend WithEvents Lst_SF_3_PriFld As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' These three are CheckBox controls despite the Lst_ prefix they share with the lists; each
    ''' pairs with the list whose name stem it repeats.
    ''' </summary>
    Friend WithEvents Lst_SF_3_ThdFld_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Lst_SF_3_SecFld_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Lst_SF_3_PriFld_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label

    ''' <summary>
    ''' Dim at class level makes private fields that live as long as the form instance, so a value
    ''' set in one handler is still visible to later ones.
    ''' </summary>
    Dim Cond1 As String
    Dim Cp As String
    Dim ActiveWorkBook As String
    ''' <summary>
    ''' Both names are Object, so members used on them bind late, at run time.
    ''' </summary>
    Dim xDirect, xFname As Object
    Dim ActiveSheetName As String
    ''' <summary>
    ''' The As clause covers every name in the list, so all names on this line and the next are
    ''' String.
    ''' </summary>
    Dim SheetName, CopiedSheet, SecondarySheet As String
    Dim SecFld, ThdFld, PrimaryVal, SecondaryVal, ShtName As String

End Class
