' Prepares the Luhn Algorithm form on load. It records the active workbook name, then fills both
' column drop-downs from gCFAllFields after a placeholder entry, and fills the input-field list
' from gCFOrderFields. Text comparison makes the status check case-insensitive.
Option Compare Text

Partial Public Class Frm_LuhnAlgorithm
    Inherits System.Windows.Forms.Form

#Region "On Load"

#End Region
    Private Sub Frm_LuhnAlgorithm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If GlobalVariable1.eLambda_Status = "True" Then
            Me.Rb_ExcelSheet.Checked = True
        End If

        GlobalVariable1.QuickTip = "Luhn Algorithm"
        Try
            Me.Cbo_SelectFields.Items.Add("--Please Select Column Name--")
            Me.Cbo_Mul_ColName.Items.Add("--Please Select Column Name--")
            ' The placeholder is added first, so index 0 is valid even when gCFAllFields is empty.
            Me.Cbo_SelectFields.SelectedIndex = 0
            Me.Cbo_Mul_ColName.SelectedIndex = 0
            Me.Cbo_SelectNoofDigit.SelectedIndex = 0
            ' If an item throws, the empty Catch stops the loop, and fields already added stay.
            For i As Integer = 0 To GlobalVariable1.gCFAllFields.Count - 1
                Me.Cbo_SelectFields.Items.Add(GlobalVariable1.gCFAllFields.Item(i).ToString())
                Me.Cbo_Mul_ColName.Items.Add(GlobalVariable1.gCFAllFields.Item(i).ToString())

            Next
        Catch ex As Exception

        End Try
        Try
            ' Both branches add the same ordered fields, and an empty gCFOrderFields leaves the
            ' list empty.
            If GlobalVariable1.gCFAllFields.Count = GlobalVariable1.gCFOrderFields.Count Then
                For i As Integer = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                    Me.Lst_SelInputFld.Items.Add(GlobalVariable1.gCFOrderFields.Item(i).ToString())
                Next
            ElseIf GlobalVariable1.gCFOrderFields.Count >= 1 Then
                For i As Integer = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                    Me.Lst_SelInputFld.Items.Add(GlobalVariable1.gCFOrderFields.Item(i).ToString())
                Next
            End If
        Catch ex As Exception

        End Try

        Chk_LstSelFldSelAll.Checked = True
    End Sub
End Class
