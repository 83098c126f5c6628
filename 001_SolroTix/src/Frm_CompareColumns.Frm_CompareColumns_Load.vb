' Prepares the column-comparison form when it loads: it turns the active sheet's used range into
' static values and saves the workbook, then fills the form's lists from the shared
' GlobalVariable1 collections. The field order comes from gCFOrderFields, while gCFNum and
' gCFMoney decide which fields also go into the two numeric list boxes. Option Compare Text makes
' the = string tests here case-insensitive, so a status of "true" also matches.
Option Compare Text

Imports Microsoft.Office.Interop

Partial Public Class Frm_CompareColumns
    Inherits System.Windows.Forms.Form

    Private Sub Frm_CompareColumns_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If GlobalVariable1.eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If
        ' Only the Pro state gets "Columns"; both other branches set the same "By Columns" text.
        If GlobalVariable1.eCAAT_Pro_SelectState = True Then
            GlobalVariable1.QuickTip = "Columns"
        ElseIf GlobalVariable1.eCAAT_BI_SelectState = True Then
            GlobalVariable1.QuickTip = "By Columns"
        Else
            GlobalVariable1.QuickTip = "By Columns"
        End If

        Try
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Status_Msg = "Yes"

            ' Pasting values onto the cells just copied replaces every formula with its current
            ' result.
            With Globals.ThisAddIn.Application.ActiveSheet.UsedRange
                .Copy()
                .PasteSpecial(Excel.XlPasteType.xlPasteValues)
            End With
            Globals.ThisAddIn.Application.CutCopyMode = False
            ' Alerts stay off so the save does not stop on a prompt; any failure in this block
            ' only shows a message, and loading continues.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Globals.ThisAddIn.Application.Range("A1").Select()
        Catch ex As Exception
            MessageBox.Show("The active sheet could not be converted to values and saved: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Try
            Call GlobalVariable1.Stylize(Me)

            Dim Worksheetname As String
            Cbo_SelectWorksheet.Items.Clear()

            ' Dollar signs and quotes are stripped, e.g. 'My Sheet$' becomes My Sheet.
            Worksheetname = GlobalVariable1.tabname
            Worksheetname = Worksheetname.Replace("$", "")

            Worksheetname = Worksheetname.Replace("'", "")

            Cbo_SelectWorksheet.Items.Add(Worksheetname)
            Cbo_SelectWorksheet.Focus()
            Cbo_SelectWorksheet.SelectedIndex = 0
            ' Exit Sub also skips the numeric lists and the placeholder selections below.
            If GlobalVariable1.gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Cbo_PrimaryFld.Items.Clear()
            Cbo_SecondaryFld.Items.Clear()
            Lst_SelInputFld.Items.Clear()

            ' The placeholder sits at index 0, which the last lines select.
            Cbo_PrimaryFld.Items.Add("-Please select primary field-")
            Cbo_SecondaryFld.Items.Add("-Please select secondary field-")
            Dim ixi As Integer

            For ixi = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                Cbo_PrimaryFld.Items.Add(GlobalVariable1.gCFOrderFields.Item(ixi))
                Cbo_SecondaryFld.Items.Add(GlobalVariable1.gCFOrderFields.Item(ixi))

                lstGrpSelFlds.Items.Add(GlobalVariable1.gCFOrderFields.Item(ixi))
                Lst_SelInputFld.Items.Add(GlobalVariable1.gCFOrderFields.Item(ixi))
            Next


            ' Names in Grp_ColName are removed from the input list; Remove ignores a name not in
            ' it.
            If Status_Msg = "No" Then
                Dim ixROw_C As Integer
                For ixROw_C = 0 To Grp_ColName.Count - 1
                    Lst_SelInputFld.Items.Remove(Grp_ColName(ixROw_C))
                Next
            End If
            Chk_LstSelFldSelAll.Checked = True

        Catch ex As System.Exception
        End Try


        ' Only fields found in gCFNum or gCFMoney reach ListBox1 and ListBox2; errors here are
        ' swallowed.
        Try
            Dim zixi As Integer
            For zixi = 0 To GlobalVariable1.gCFOrderFields.Count - 1

                If (GlobalVariable1.gCFNum.Contains(GlobalVariable1.gCFOrderFields(zixi).ToString)) Then
                    ListBox1.Items.Add(GlobalVariable1.gCFOrderFields(zixi))
                    ListBox2.Items.Add(GlobalVariable1.gCFOrderFields(zixi))
                End If

                If (GlobalVariable1.gCFMoney.Contains(GlobalVariable1.gCFOrderFields(zixi).ToString)) Then
                    ListBox1.Items.Add(GlobalVariable1.gCFOrderFields(zixi))
                    ListBox2.Items.Add(GlobalVariable1.gCFOrderFields(zixi))
                End If

            Next
        Catch ex As System.Exception
        End Try

        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
        Cbo_PrimaryFld.SelectedIndex = 0
        Cbo_SecondaryFld.SelectedIndex = 0
    End Sub
End Class
