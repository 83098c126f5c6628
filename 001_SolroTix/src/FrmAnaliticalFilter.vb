' Declares the controls and class-level state of a Windows Forms dialog for an analytical filter
' built from repeated criteria rows. Each row shares one numeric suffix across a field combo box,
' a filter combo box, a value combo box, a date picker and an And/Or pair of radio buttons, with
' flow layout and table layout panels holding them. Alongside the controls sit a filter level
' counter, five untyped arrays, and twelve paired SQL strings and OLE DB data adapters.
Imports System.Data.OleDb
Imports System.IO.Path
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmAnaliticalFilter
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls; assigning a new instance to one of
    ''' these fields moves those handlers onto the new instance.
    ''' </summary>
    Friend WithEvents DTPicker3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents OptAnd3 As System.Windows.Forms.RadioButton
    Friend WithEvents OptOr3 As System.Windows.Forms.RadioButton
    Friend WithEvents CboFilter1 As System.Windows.Forms.ComboBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CboValue1 As System.Windows.Forms.ComboBox
    Friend WithEvents DTPicker1 As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' The And and Or buttons of a row are radio buttons, so when they share a container, checking
    ''' one clears the other.
    ''' </summary>
    Friend WithEvents OptAnd1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptOr1 As System.Windows.Forms.RadioButton
    Friend WithEvents FlowLayoutPanel11 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CboField11 As System.Windows.Forms.ComboBox
    Friend WithEvents CboFilter11 As System.Windows.Forms.ComboBox
    Friend WithEvents CboValue11 As System.Windows.Forms.ComboBox
    Friend WithEvents DTPicker11 As System.Windows.Forms.DateTimePicker
    Friend WithEvents OptAnd11 As System.Windows.Forms.RadioButton
    Friend WithEvents OptOr11 As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CboField2 As System.Windows.Forms.ComboBox
    Friend WithEvents CboFilter2 As System.Windows.Forms.ComboBox
    Friend WithEvents CboValue2 As System.Windows.Forms.ComboBox
    Friend WithEvents DTPicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents OptAnd2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptOr2 As System.Windows.Forms.RadioButton
    Friend WithEvents FlowLayoutPanel10 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CboField10 As System.Windows.Forms.ComboBox
    Friend WithEvents CboFilter10 As System.Windows.Forms.ComboBox
    Friend WithEvents CboValue10 As System.Windows.Forms.ComboBox
    Friend WithEvents DTPicker10 As System.Windows.Forms.DateTimePicker
    Friend WithEvents OptAnd10 As System.Windows.Forms.RadioButton
    Friend WithEvents OptOr10 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel


    ''' <summary>
    ''' As an Integer field this starts at 0 until code assigns it.
    ''' </summary>
    Private pAnalyticalFilterLvl As Integer


    ''' <summary>
    ''' Declared As Array, these can hold arrays of any element type and stay Nothing until
    ''' assigned, so reading their Length or elements before that throws.
    ''' </summary>
    Private pNumList, pCurList, pDateList, pDateFil, pStrList As Array

    ''' <summary>
    ''' Class-level Dim is Private here; each pzStrSQL string pairs with the pzda adapter of the
    ''' same suffix, and every adapter stays Nothing until one is created.
    ''' </summary>
    Dim pzStrSQL As String
    Dim pzda As OleDbDataAdapter

    Dim pzStrSQL1 As String
    Dim pzda1 As OleDbDataAdapter


    Dim pzStrSQL2 As String
    Dim pzda2 As OleDbDataAdapter

    Dim pzStrSQL3 As String
    Dim pzda3 As OleDbDataAdapter

    Dim pzStrSQL4 As String
    Dim pzda4 As OleDbDataAdapter


    Dim pzStrSQL5 As String
    Dim pzda5 As OleDbDataAdapter

    Dim pzStrSQL6 As String
    Dim pzda6 As OleDbDataAdapter


    Dim pzStrSQL7 As String
    Dim pzda7 As OleDbDataAdapter

    Dim pzStrSQL8 As String
    Dim pzda8 As OleDbDataAdapter


    Dim pzStrSQL9 As String
    Dim pzda9 As OleDbDataAdapter

    Dim pzStrSQL10 As String
    Dim pzda10 As OleDbDataAdapter


    ''' <summary>
    ''' With this pair the suffixes run from none through 11, giving twelve string and adapter pairs
    ''' in all.
    ''' </summary>
    Dim pzStrSQL11 As String
    Dim pzda11 As OleDbDataAdapter
End Class
