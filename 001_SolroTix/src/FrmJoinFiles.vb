Imports System.ComponentModel
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports DataTable = System.Data.DataTable
Imports System.IO.File
Imports System.Windows.Forms
Imports Microsoft.Win32

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmJoinFiles
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Dim Cp As String ''' declare string type variable (CompareParameter)
    ''' <summary>
    ''' Object fields hold Nothing until set, and their members are resolved only at run time, so a
    ''' wrong type fails when the code runs rather than when it is built.
    ''' </summary>
    Dim xDirect As Object '''' declare object type variable(xDirect=xDirectory)
    Dim xFname As Object
    ''' <summary>
    ''' String fields start as Nothing, so calling a String method on one before it is assigned
    ''' throws.
    ''' </summary>
    Dim PrimaryVal As String ''' declare string type variable (PrimaryValue)
    Dim SecondaryVal As String ''' declare string type variable (SecondaryValue)
    Dim ActiveWorkBook As String ''' declare string type variable
    Dim ActiveSheetName As String ''' declare string type variable
    Dim SheetName As String ''' declare string type variable
    Private FirstFld As String ''' declare string type variable (FirstField)
    Private SecFld As String ''' declare string type variable (SecondaryField)
    Private FirstFldLen As Integer '''' declare integer type variable
    Private SecFldLen As Integer '''' declare integer type variable
    Dim FinalLen As Integer ''''' declare integer type variable
    ''' <summary>
    ''' Unlike the Integer length fields above, this one is a String, so arithmetic on it needs a
    ''' conversion first.
    ''' </summary>
    Private FinalFldLen As String '''' declare string type variable
    Dim SheetFileName As String ''' declare string type variable
    Dim NewFileName As String ''' declare string type variable
    Dim CopiedSheet As String ''' declare string type variable
    Private RemoveDup_Validation As String ''' declare string type variable
End Class
