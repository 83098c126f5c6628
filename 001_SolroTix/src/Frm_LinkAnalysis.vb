' Declares a partial Windows Forms form class whose fields are per-instance state; fields declared
' with Dim at class level are Private, so only OldSheetName is reachable from other classes.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_LinkAnalysis
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Dim Cond1 As String
    Dim Cp As String
    Dim ActiveWorkBook As String
    ''' <summary>
    ''' These are typed As Object, so they can hold any value, including COM objects.
    ''' </summary>
    Dim xDirect As Object, xFname As Object
    Dim ActiveSheetName As String
    Dim SheetName As String
    Dim CopiedSheet As String
    Dim SecondarySheet As String
    Dim SecFld As String
    Dim ThdFld As String
    Dim PrimaryVal As String
    Dim SecondaryVal As String
    Dim ShtName As String
    Public OldSheetName As String

End Class
