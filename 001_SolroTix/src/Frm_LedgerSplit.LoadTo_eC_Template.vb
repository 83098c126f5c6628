' Handles the split-by-values dialog for the active Excel sheet. The OK button runs one query for
' each value listed in lst_UsedItems and writes each result to a new sheet. Before that, it
' records the chosen values and settings in the audit and template variables. LoadTo_eC_Template
' clears the global and audit state and then rebuilds it from the form, so it runs before the
' split. Option Compare Text makes = between strings in this file ignore case.
Option Compare Text
Imports System.Math
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Partial Public Class Frm_LedgerSplit
    Inherits System.Windows.Forms.Form

#Region "click Data"

    Private Sub LoadTo_eC_Template()
        Try
            EmptyGlobalVariables()
            EmptyAuditLogVariables()

            ' If no column is selected, SelectedItem is Nothing and ToString throws, which skips
            ' every assignment in this block.
            Try
                gReFirstFld = cmb_ColumnName.SelectedItem.ToString()

                ''SplitBy Value
                Try
                    ' A value that cannot be converted to a date is logged as its text, and the
                    ' loop goes on with the remaining values.
                    For i = 0 To lst_UsedItems.Items.Count - 1
                        ' Date columns are rewritten as day, full month name and year, so dates
                        ' entered in different formats log the same way.
                        If gCFDate.Contains(gReFirstFld) Then
                            Try
                                Dim d As Date = CType(lst_UsedItems.Items(i).ToString(), Date)
                                ALgLowerBound = ALgLowerBound & d.ToString("dd MMMM yyyy") & ","
                            Catch exDate As Exception
                                ALgLowerBound = ALgLowerBound _
                                   & lst_UsedItems.Items(i).ToString() & ","
                            End Try
                        Else
                            ALgLowerBound = ALgLowerBound _
                               & lst_UsedItems.Items(i).ToString() & ","

                        End If
                    Next
                    ' Drops the trailing separator, so items North and South give "North,South,"
                    ' and then "North,South".
                    ALgLowerBound = ALgLowerBound.TrimEnd(",")
                Catch ex As Exception
                End Try

                Try
                    ' A fresh list on each call keeps repeated runs from adding the fields twice.
                    gRESelFld_ToDis = New ArrayList
                    For j As Integer = 0 To gCFAllFields.Count - 1 Step 1
                        gRESelFld_ToDis.Add(gCFAllFields.Item(j))
                    Next
                Catch ex As Exception
                End Try

                ' The same function name is stored as both the check function and the type of
                ' function for the log.
                GFName = "SplitBy-Values"
                ALgReFirstFld = gReFirstFld
                ALgReMaxVal = gReMaxVal
                ALgReIncrVal = gReIncrVal
                ALgRePeriodType = gRePeriodType
                ALgRechkFunc = GFName
                ALgRetypofFunc = GFName
                ALgReSecFld = gReSecFld
                ALgReMinVal = gReMinVal
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReintFld = gReintFld

                ' Template logging happens only when eCTemp is "Yes", and all the ALg values are
                ' already set before this call.
                If eCTemp = "Yes" Then
                    temp_GFunName = "SplitBy-Values"
                    AddTo_TemplateLog(1)
                End If

            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Dim frm_QuickTip_aspx As New Frm_TipOftheDay
        frm_QuickTip_aspx.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        frm_QuickTip_aspx.Dispose()
    End Sub
#End Region


    ''' <summary>
    ''' Splits the active sheet by the values moved to "Items to Extract": the records of each
    ''' value of the column chosen in cmb_ColumnName go to a sheet of their own, named after the
    ''' value, after the source sheet. The split is also recorded for templates (LoadTo_eC_Template).
    ''' </summary>
    Private Sub btn_Ok_Click(sender As Object, e As EventArgs) Handles btn_Ok.Click
        If lst_UsedItems.Items.Count = 0 Then
            MessageBox.Show("Please add at least one item to extract.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Logged before any sheet is made, so the template record exists even if every query below
        ' fails.
        LoadTo_eC_Template()
        Dim Fld As String = cmb_ColumnName.SelectedItem.ToString()
        ' Alerts and screen updating stay off for the whole split and are turned back on after the
        ' loop.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        STartProgressBar()
        ' Cleared so the list holds only the sheets made in this run.
        Ary_Split_ByValue.Clear()
        Dim SourceSheet As String = Globals.ThisAddIn.Application.ActiveSheet.Name
        For Each Item As Object In lst_UsedItems.Items
            Try
                ' Date columns get a Date parameter, so values are compared as dates rather than
                ' text. CDate throws on an item it cannot parse, and that value is skipped.
                Dim Value As Object = If(gCFDate.Contains(Fld), CObj(CDate(Item)), CObj(Item.ToString))
                ' Table and column names cannot be parameters, so they are bracketed into the
                ' text. OleDb binds ? by position, so the name @Value plays no part in matching.
                Dim Sql As String = "Select * from [" & tabname & "] where [" & Fld & "] = ?"
                Dim Records As DataSet = FillDataset(Sql, CommandType.Text, New OleDbParameter() {New OleDbParameter("@Value", Value)})
                ' Reselects the source sheet before each new sheet is made, so the source is
                ' active each time rather than the sheet added last.
                Globals.ThisAddIn.Application.Sheets(SourceSheet).Select()
                Ary_Split_ByValue.Add(ResultFormShared.TableToNewSheet(Records.Tables(0), Item.ToString))
            Catch ex As Exception
            End Try
        Next
        ' Leaves the user on the source sheet when the split ends.
        Globals.ThisAddIn.Application.Sheets(SourceSheet).Select()
        EndProgressBar()
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Me.Close()
    End Sub
End Class
