' Declares the controls and private state of a Windows Forms dialog as a designer-generated
' partial class. The fields hold paired And/Or radio buttons, numbered group boxes, Add, Remove,
' OK, Cancel and Help buttons, an integer level, five untyped arrays, and twelve numbered pairs of
' SQL text and OleDb data adapters. No method here reads or sets these fields, so each one starts
' at its default value.
Imports System.Data.OleDb
Imports System.Math
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_ExtractCol_Condition
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each And/Or pair shares a number, so OptAndN and OptOrN sit side by side for the same
    ''' position. WithEvents lets Handles clauses bind to their events.
    ''' </summary>
    Friend WithEvents OptOr2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptAnd3 As System.Windows.Forms.RadioButton
    Friend WithEvents OptOr3 As System.Windows.Forms.RadioButton
    Friend WithEvents OptAnd4 As System.Windows.Forms.RadioButton
    Friend WithEvents OptOr4 As System.Windows.Forms.RadioButton
    Friend WithEvents OptAnd5 As System.Windows.Forms.RadioButton
    Friend WithEvents OptOr5 As System.Windows.Forms.RadioButton
    Friend WithEvents OptAnd6 As System.Windows.Forms.RadioButton
    Friend WithEvents OptOr6 As System.Windows.Forms.RadioButton
    Friend WithEvents OptAnd7 As System.Windows.Forms.RadioButton
    Friend WithEvents OptOr7 As System.Windows.Forms.RadioButton
    Friend WithEvents OptAnd8 As System.Windows.Forms.RadioButton
    Friend WithEvents OptOr8 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' GroupBox17 through GroupBox25 are numbered containers, declared WithEvents like the other
    ''' controls.
    ''' </summary>
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents CmdAdd As System.Windows.Forms.Button
    Friend WithEvents Cmdremove As System.Windows.Forms.Button
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox22 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox23 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox24 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox25 As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' This is an Integer, so it holds 0 until something assigns it.
    ''' </summary>
    Private pAnalyticalFilterLvl As Integer

    ''' <summary>
    ''' These are typed as System.Array rather than as typed arrays, so element type and rank are
    ''' fixed only when an array is assigned. Each one is Nothing until then.
    ''' </summary>
    Private pNumList As Array
    Private pCurList As Array
    Private pDateList As Array
    Private pDateFil As Array
    Private pStrList As Array

    ''' <summary>
    ''' Each numbered SQL string is declared beside the adapter with the same number, from the
    ''' unnumbered pair up to 11, twelve pairs in all. Every string and adapter is Nothing until
    ''' assigned.
    ''' </summary>
    Private pzStrSQL As String
    Private pzda As OleDbDataAdapter

    Private pzStrSQL1 As String
    Private pzda1 As OleDbDataAdapter

    Private pzStrSQL2 As String
    Private pzda2 As OleDbDataAdapter

    Private pzStrSQL3 As String
    Private pzda3 As OleDbDataAdapter

    Private pzStrSQL4 As String
    Private pzda4 As OleDbDataAdapter

    Private pzStrSQL5 As String
    Private pzda5 As OleDbDataAdapter

    Private pzStrSQL6 As String
    Private pzda6 As OleDbDataAdapter

    Private pzStrSQL7 As String
    Private pzda7 As OleDbDataAdapter

    Private pzStrSQL8 As String
    Private pzda8 As OleDbDataAdapter

    Private pzStrSQL9 As String
    Private pzda9 As OleDbDataAdapter

    Private pzStrSQL10 As String
    Private pzda10 As OleDbDataAdapter

    Private pzStrSQL11 As String
    Private pzda11 As OleDbDataAdapter

End Class
