' Declares the controls of a Windows Forms dialog along with the form-level fields it uses. The
' controls are radio buttons, check boxes, group boxes, labels, a button and a folder browser.
' Because each control is declared Friend WithEvents, event handlers can attach to it with a
' Handles clause, and other code in the same assembly can read its state. Text and numeric values
' are kept in shared fields, so every method of the class sees the same values.
Imports System.ComponentModel
Imports WINCER_GRD
Imports System.Security.AccessControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_Data_PatternAnalysis1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents fields stay Nothing until they are assigned, so any event-handler binding begins
    ''' only after a control object is stored here.
    ''' </summary>
    Friend WithEvents Rb_DisplayForm As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_WorkSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_Maximum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Minimum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Average As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Sum As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Count As System.Windows.Forms.CheckBox
    Friend WithEvents Grp_Sparklines As System.Windows.Forms.GroupBox
    Friend WithEvents rb_winLoss As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Column As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Lines As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_MVF As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Variances As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Count_Occurrence As System.Windows.Forms.CheckBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ExcelSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ResultForm As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Grp_Quadrants As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_XAndyAxis As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Values As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Dim at class level makes these fields Private. The String fields start as Nothing, and the
    ''' Double fields start at 0 until they are assigned.
    ''' </summary>
    Dim sMsg As String
    Dim CellVal As String
    Dim PriAvgVal As Double
    Dim SecAvgVal As Double
    ''' <summary>
    ''' A single Dim with a comma list declares both names as Double.
    ''' </summary>
    Dim PriMin, PriMax As Double
    Dim SecMin, SecMax As Double
    Dim Cp As String
End Class
