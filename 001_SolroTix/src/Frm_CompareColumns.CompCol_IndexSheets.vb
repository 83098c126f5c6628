' Builds an index worksheet in the active Excel workbook and holds several checkbox and
' radio-button handlers for the compare-columns form. CompCol_IndexSheets adds a new sheet after
' the current one, removes any sheet named IndexSheet, and writes a header row. It then fills one
' row per other worksheet with its visibility type and used-range sizes, and adds a hyperlink for
' each visible sheet. The checkbox handlers share the Checklistcount counter, which decides
' whether the result-option group or the location group is shown. Option Compare Text makes the =
' and <> string comparisons here case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.Office.Interop

Partial Public Class Frm_CompareColumns
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Releases a COM wrapper and then forces a garbage collection; the Finally block runs the
    ''' collection even when the release throws.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Any exception inside the body is swallowed by the outer Catch, so a failure partway leaves a
    ''' partly built sheet and skips the later steps.
    ''' </summary>
    Private Sub CompCol_IndexSheets()
        Try

            Dim i As Long = 1
            Dim CurrentSheetName As Object = Globals.ThisAddIn.Application.ActiveSheet.Name
            GFName = "Index"

            Globals.ThisAddIn.Application.ScreenUpdating = False

            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' Worksheets.Add makes the new sheet active, so every later ActiveSheet reference
            ' means this new index sheet.
            Dim myNewSheet As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(before:=Type.Missing, after:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(CurrentSheetName), Count:=Type.Missing, Type:=Type.Missing)
            Try
                ' Alerts are off here so Excel deletes without a confirmation prompt; if no sheet
                ' of that name exists, the error is ignored.
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets("IndexSheet").delete
            Catch ex As Exception
            End Try

            Globals.ThisAddIn.Application.DisplayAlerts = True

            Dim sheetCaption As String = "IndexSheet"
            Try
                ' If the lookup throws, the Catch falls back to a name built from GFName and
                ' gReFirstFld, for example "Index_" followed by that field.
                Dim tempbtnCaption As String = ListOfSheetNames(sheetCaption)
                Globals.ThisAddIn.Application.ActiveSheet.Name = tempbtnCaption
            Catch ex As Exception
                Globals.ThisAddIn.Application.ActiveSheet.Name = GFName & "_" & gReFirstFld
            End Try
            With Globals.ThisAddIn.Application.ActiveSheet
                .Columns(1).ClearContents
                .Cells(1, 1) = "INDEX"
                .Cells(1, 1) = "SheetName"
                .cells(1, 2) = "Type"
                .cells(1, 3) = "No.Rows"
                .cells(1, 4) = "No.Columns"
                .cells(1, 5) = "No.Of Cells"

                .Cells(1, 1).font.bold = True
                .Cells(1, 2).font.bold = True
                .Cells(1, 3).font.bold = True
                .Cells(1, 4).font.bold = True
                .Cells(1, 5).font.bold = True

                .Cells(1, 1).font.Color = RGB(240, 30, 40)
                .Cells(1, 2).font.Color = RGB(240, 30, 40)
                .Cells(1, 3).font.Color = RGB(240, 30, 40)
                .Cells(1, 4).font.Color = RGB(240, 30, 40)
                .Cells(1, 5).font.Color = RGB(240, 30, 40)

                ' Each header cell is also given a workbook-level name, so later code can address
                ' these cells by name.
                .Cells(1, 1).Name = "SheetName"
                .cells(1, 2).Name = "Type"
                .cells(1, 3).Name = "No.Rows"
                .cells(1, 4).Name = "No.Columns"
                .cells(1, 5).Name = "No.OfCells"

            End With

            Dim wb As Object = Globals.ThisAddIn.Application.ActiveWorkbook
            ' The active sheet is the index itself and is skipped by the name test, so only the
            ' other sheets are listed; row i+1 starts the listing at row 2.
            For Each wsheet In wb.Worksheets
                If wsheet.Name <> Globals.ThisAddIn.Application.ActiveSheet.Name Then
                    Dim wsheetname As String = wsheet.Name
                    ' Hidden and very hidden sheets get a plain name and no hyperlink, because a
                    ' link could not show them.
                    If wsheet.visible = Microsoft.Office.Interop.Excel.XlSheetVisibility.xlSheetHidden Then
                        Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).value = wsheetname
                        ' Application.Cells resolves against the active sheet, which is the same
                        ' index sheet that ActiveSheet.cells writes to.
                        Globals.ThisAddIn.Application.Cells(i + 1, 2).value = "Hidden Sheet"
                    ElseIf wsheet.visible = Microsoft.Office.Interop.Excel.XlSheetVisibility.xlSheetVeryHidden Then
                        Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).value = wsheetname
                        Globals.ThisAddIn.Application.Cells(i + 1, 2).value = "Very Hidden Sheet"
                    ElseIf wsheet.visible = Microsoft.Office.Interop.Excel.XlSheetVisibility.xlSheetVisible Then
                        ' Sheet names with spaces must be wrapped in single quotes in a reference
                        ' such as 'My Sheet'!A1, or the hyperlink target fails to resolve.
                        If wsheetname.Contains(" ") = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).Hyperlinks.Add(anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1), address:="", subaddress:="'" & wsheetname & "'!A1", texttodisplay:=wsheetname)
                        ElseIf wsheetname.Contains("@") = True Or wsheetname.Contains("!") = True Or wsheetname.Contains("#") = True Or
                        wsheetname.Contains("$") = True Or wsheetname.Contains("%") = True Or wsheetname.Contains("^") = True Or
                        wsheetname.Contains("&") = True Or wsheetname.Contains("*") = True Or wsheetname.Contains("`") = True Or
                       wsheetname.Contains("-") = True Then
                            ' Names with these special characters are also quoted in the
                            ' subaddress, and their display text carries a leading apostrophe.
                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).Hyperlinks.Add(anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1), address:="", subaddress:="'" & wsheetname & "'!A1", texttodisplay:="'" & wsheetname)
                        Else
                            ' A plain name needs no quotes, so the target is simply Name!A1.
                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).Hyperlinks.Add(anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1), address:="", subaddress:=wsheetname & "!A1", texttodisplay:=wsheetname)
                        End If
                        Globals.ThisAddIn.Application.Cells(i + 1, 2).value = "Sheet"
                    End If
                    ' UsedRange starts at the first used cell, not at A1, so these counts give the
                    ' size of the used block, not the last row or column index.
                    Globals.ThisAddIn.Application.Cells(i + 1, 3).value = Globals.ThisAddIn.Application.Worksheets(wsheetname).UsedRange.Rows.count
                    Globals.ThisAddIn.Application.Cells(i + 1, 4).value = Globals.ThisAddIn.Application.Worksheets(wsheetname).UsedRange.Columns.count
                    ' The cell count is read back from columns 3 and 4; for example, 10 used rows
                    ' and 4 used columns give 40.
                    Globals.ThisAddIn.Application.Cells(i + 1, 5).value = Globals.ThisAddIn.Application.Cells(i + 1, 3).value * Globals.ThisAddIn.Application.Cells(i + 1, 4).value
                    i += 1
                End If

            Next

            ' The tab colour and autofit make the index stand out and fit its content; turning
            ' wrap off first lets Autofit size to single-line text.
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.Columns.WrapText = False
            Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit

            ' The index is moved to the front of the workbook, before the current first worksheet.
            Globals.ThisAddIn.Application.ActiveSheet.Move(before:=Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(1))
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' Alerts and screen updating are restored only when eLambda_Status is not "True";
            ' under Option Compare Text, "true" also counts as "True" and leaves them off.
            If eLambda_Status = "True" Then
            Else
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End If
            EnableDisableMenuAfterExcelView()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Selects or clears every item in Lst_SelInputFld to match the checkbox state.
    ''' </summary>
    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged

        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If

    End Sub

    ''' <summary>
    ''' This handler runs only on changes to Rb_ExcelSheet; when it becomes unchecked, the location
    ''' group is hidden only if Rb_ResultForm is now the checked one.
    ''' </summary>
    Private Sub Rb_ExcelSheet_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        If Rb_ExcelSheet.Checked = True Then
            Grb_SelectLocation.Visible = True
        ElseIf Rb_ResultForm.Checked = True Then
            Grb_SelectLocation.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Checklistcount must track how many result checkboxes are checked, so each handler adds one
    ''' on check and subtracts one on uncheck. For example, checking two boxes makes it 2, which
    ''' hides the result-option group and shows the location group.
    ''' </summary>
    Private Sub Chk_Avl_In_Both_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_Avl_In_Both.CheckedChanged
        If Chk_Avl_In_Both.Checked = True Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_Avl_In_Both.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If

        ' With more than one result type chosen, only the location choice is offered; with one or
        ' none, the result-option group returns.
        If Checklistcount > 1 Then
            Grp_ResultOption.Visible = False
            Grb_SelectLocation.Visible = True
        Else
            Grp_ResultOption.Visible = True
            Grb_SelectLocation.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same counting rule as the other result checkboxes, sharing Checklistcount with them.
    ''' </summary>
    Private Sub Chk_Unique_In_Both_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_Unique_In_Both.CheckedChanged
        If Chk_Unique_In_Both.Checked = True Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_Unique_In_Both.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If

        If Checklistcount > 1 Then
            Grp_ResultOption.Visible = False
            Grb_SelectLocation.Visible = True
        Else
            Grp_ResultOption.Visible = True
            Grb_SelectLocation.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Consolidate takes part in the same shared count, so it adds to the threshold of more than
    ''' one like the others.
    ''' </summary>
    Private Sub Chk_Consolidate_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_Consolidate.CheckedChanged
        If Chk_Consolidate.Checked = True Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_Consolidate.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If

        If Checklistcount > 1 Then
            Grp_ResultOption.Visible = False
            Grb_SelectLocation.Visible = True
        Else
            Grp_ResultOption.Visible = True
            Grb_SelectLocation.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Counts toward the shared total the same way; unchecking it lowers the count and may bring
    ''' the result-option group back.
    ''' </summary>
    Private Sub Chk_Avl_In_Primary_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_Avl_In_Primary.CheckedChanged
        If Chk_Avl_In_Primary.Checked = True Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_Avl_In_Primary.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If

        If Checklistcount > 1 Then
            Grp_ResultOption.Visible = False
            Grb_SelectLocation.Visible = True
        Else
            Grp_ResultOption.Visible = True
            Grb_SelectLocation.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Last of the handlers on the shared counter; its visibility logic matches the others, so all
    ''' five must change together to stay in step.
    ''' </summary>
    Private Sub Chk_Avl_In_Secondary_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_Avl_In_Secondary.CheckedChanged
        If Chk_Avl_In_Secondary.Checked = True Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_Avl_In_Secondary.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If

        If Checklistcount > 1 Then
            Grp_ResultOption.Visible = False
            Grb_SelectLocation.Visible = True
        Else
            Grp_ResultOption.Visible = True
            Grb_SelectLocation.Visible = False
        End If
    End Sub
End Class
