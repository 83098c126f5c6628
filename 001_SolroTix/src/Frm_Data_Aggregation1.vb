' Designer-generated part of a Windows Forms form declaring one label, one button and private
' fields shared by the class's other partial parts.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_Data_Aggregation1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label17 As System.Windows.Forms.Label
    ''' <summary>
    ''' WithEvents lets Handles clauses in any partial part bind to this button's events.
    ''' </summary>
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button

    ''' <summary>
    ''' Class-level Dim fields are Private, and each String starts as Nothing.
    ''' </summary>
    Dim RangeFrom As String, RangeTo As String, RngFrmVal As String, RngToVal As String
    Dim RngFrmVal1 As String, RngToVal1 As String
    Dim RngFrmVal2 As String, RngToVal2 As String
    Dim SheetName As String
    Dim FromRange As String, ToRange As String, Diff As String, FileName As String
    ''' <summary>
    ''' Typed As Object, so member calls on these two are late-bound.
    ''' </summary>
    Dim xDirect As Object, xFname As Object, ActiveSheetName As String
    Dim Addr As String, Addr1 As String, FrmRng As String, ToRng As String, Comb As String, CellContent As String
    Dim SelectedCol As String, Cp As String, FldName As String
    Dim ShtName As String, ActShtName As String
End Class
