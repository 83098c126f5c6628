' When the form loads, it walks every sheet of the active workbook, selecting each and running
' RemoveEmptyColumns, HarmoniseColumnName and RemoveEmptyRows, then reselects the sheet the user
' started on. It then fills the form's combo boxes and checked lists from shared field lists and
' from the sheets of every open workbook. Excel alerts and screen updating stay off throughout and
' are switched back on at each exit. Most steps swallow their errors so that later steps still
' run. Option Compare Text makes = comparisons such as CurrentWB = wb.name case-insensitive.
Option Compare Text
Partial Public Class Frm_Consolidate
    Inherits System.Windows.Forms.Form

    Private Sub Frm_Consolidate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Consolidate Columns"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Consolidate"
        Else
            QuickTip = "Consolidate"
        End If

        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' The loop below selects each sheet in turn, so the starting sheet's name is kept here and
        ' reselected by name once the loop ends.
        Dim CStNew As String = Globals.ThisAddIn.Application.ActiveSheet.Name
        Try
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Dim iSh, CountSh As Integer
            CountSh = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
            Dim gStr As String
            ' Excel sheet indices start at 1.
            For iSh = 1 To CountSh
                ' Each sheet has its own Try, so a failure on one sheet is logged and the loop
                ' carries on with the next.
                Try
                    gStr = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(iSh).Name.ToString
                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(gStr).Select()
                    RemoveEmptyColumns()
                    HarmoniseColumnName()
                    RemoveEmptyRows()
                    ' Cells(1, 1) is taken from ActiveSheet, which is why each sheet was selected
                    ' first.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                Catch exSh As Exception
                    System.Diagnostics.Debug.WriteLine(exSh.Message)
                End Try
            Next
        Catch ex As Exception
        End Try
        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(CStNew).Select()

        Try
            Cbo_PrimarySheet.Items.Clear()
            Cbo_MB_PriSht.Items.Clear()
            ' Dollar signs and single quotes are stripped from tabname, so "'Sales$'" becomes
            ' "Sales".
            Dim [Cstr] As String = tabname
            [Cstr] = [Cstr].Replace("$", "")
            [Cstr] = [Cstr].Replace("'", "")
            Cbo_PrimarySheet.Items.Add([Cstr])
            Cbo_PrimarySheet.Focus()
            Cbo_MB_PriSht.Items.Add([Cstr])
            Cbo_MB_PriSht.Focus()
            ' Index 0 is valid because exactly one item was just added.
            Cbo_MB_PriSht.SelectedIndex = 0

            ' Leaving here also skips filling the sheet lists, the workbook box and lstGrpSelFlds,
            ' so the Excel settings are reset before returning.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            End If

            Chlb_SummaryFld.Items.Clear()
            Chlb_MB_SumFld.Items.Clear()
            Cbo_GroupByFld.Items.Clear()
            Cbo_MB_GrpFld.Items.Clear()

            For ic As Integer = 0 To gCFAllFields.Count - 1
                Cbo_MB_GrpFld.Items.Add(gCFAllFields(ic))
            Next
            ' No count check is needed here because the empty case returned above.
            Cbo_MB_GrpFld.SelectedIndex = 0

            For ic As Integer = 0 To gCFStr.Count - 1
                Cbo_GroupByFld.Items.Add(gCFStr(ic))
            Next
            ' gCFStr may be empty, so the selection is guarded.
            If Cbo_GroupByFld.Items.Count > 0 Then
                Cbo_GroupByFld.SelectedIndex = 0
            End If

            For ic As Integer = 0 To gCFOrderFields.Count - 1
                ' Only fields that also appear in gCFNum are offered for summing, in
                ' gCFOrderFields order: with order [Name, Amt, Qty] and numeric fields Amt and
                ' Qty, the lists get Amt, Qty.
                If gCFNum.Contains(gCFOrderFields(ic).ToString) Then
                    Chlb_SummaryFld.Items.Add(gCFOrderFields(ic))
                    Chlb_MB_SumFld.Items.Add(gCFOrderFields(ic))
                End If
            Next

            AvailableSheets.Clear()
            For Each sheet In Globals.ThisAddIn.Application.Worksheets
                AvailableSheets.Add(sheet.Name)
            Next

            For ic As Integer = 0 To AvailableSheets.Count - 1
                Dim Str As String = AvailableSheets(ic)
                Str = Str.Replace("$", "")
                Str = Str.Replace("'", "")
                cboAppendSecondaryFile.Items.Add(Str)
            Next
            ' Remove does nothing if AVSheet is not in the list.
            cboAppendSecondaryFile.Items.Remove(AVSheet)
            Try
                For Each wb In Globals.ThisAddIn.Application.Workbooks
                    ' Each workbook's sheets are read through the workbook itself, so no window is
                    ' activated and the user's workbook stays active.
                    For ishtall As Integer = 1 To wb.Worksheets.Count

                        ' In the current workbook, only the current sheet is skipped; every sheet
                        ' of any other workbook is listed as "Book:Sheet". A full path is added to
                        ' WB_FullName alongside each listed item.
                        If CurrentWB = wb.name Then
                            If Not CurrentSh = wb.Worksheets(ishtall).Name Then


                                WB_FullName.Add(wb.FullName)
                                Chlb_AllSecondarySheet.Items.Add(wb.Name & ":" & wb.Worksheets(ishtall).Name)
                            End If
                        Else
                            WB_FullName.Add(wb.FullName)
                            Chlb_AllSecondarySheet.Items.Add(wb.Name & ":" & wb.Worksheets(ishtall).Name)
                        End If
                    Next
                Next
            Catch ex As Exception
            End Try
            AryConLstWorkSheets.Add(AVSheet)
            Ary_Mul_AppendFile.Clear()
            Ary_Mul_AppendFile_Del.Clear()




            Try

                ' A failure here leaves Cbo_ActWorkbook without a selection but does not stop the
                ' steps below.
                sPath = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                Cbo_ActWorkbook.Items.Add(Cp)
                Cbo_ActWorkbook.SelectedIndex = 0
            Catch ex As Exception

            End Try

            Cbo_PrimarySheet.SelectedIndex = 0

            Try
                ' When eCTemp is "Yes", the second tab page is removed; the Try covers a tab
                ' control with fewer pages.
                If eCTemp = "Yes" Then
                    TabControl1.TabPages.RemoveAt(1)
                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception
        End Try
        ' This block sits outside the main Try, so lstGrpSelFlds is still filled if anything above
        ' failed partway.
        Try
            lstGrpSelFlds.Items.Clear()
            For ic As Integer = 0 To gCFOrderFields.Count - 1
                lstGrpSelFlds.Items.Add(gCFOrderFields(ic).ToString)
            Next
        Catch ex As Exception
        End Try
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
End Class
