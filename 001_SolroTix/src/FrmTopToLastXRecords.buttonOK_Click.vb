' Validates the Top/Last X Records dialog, copies its choices into shared global settings, and
' then runs the top and/or bottom extraction with Excel alerts and screen updating switched off.
' The click handler resets per-run globals, checks the record count and field selection, and only
' then calls TopLastX_OkButtonClickEventCode once per checked direction, setting gReIncrVal before
' each call. CompPriFlds reads column metadata from either the demo database or the workbook at s
' to report the type category of one column. Option Compare Text makes every string comparison
' here case-insensitive.
Option Compare Text

Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Tools.Ribbon
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class FrmTopToLastXRecords
    Inherits System.Windows.Forms.Form

    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
        'TOPLASTXRECORDS
        If eLambda_Status = "True" Then
            eLambda_ToplastXRecords_Function()
            Exit Sub
        End If
        '5-Nov-2020
        Try
            ' While a saved template is being updated, it is flagged as modified and its selected
            ' row removed first; any failure there is ignored.
            If SavedTemplate_UpdateStatus = "True" Then
                SavedTemplate_ModifiedStatus = "True"
                Delete_SavedTemplate_SelectedRow()
            End If
        Catch ex As Exception
        End Try
        '5-Nov-2020
        ' on 04.07.2016
        Call EmptyGlobalVariables()
        gReActualcond = Nothing

        'TOP/LAST Stuff
        Try
            ' If no group-by item is selected, ToString throws, the catch swallows it, and
            ' TopLastGrpBy keeps its prior value.
            If Cbo_GrpByFld.SelectedItem.ToString() = "None" Then
                TopLastGrpBy = "False"
                'if trend line is checked show below message
                If TrendLineStatus = True Then
                    MessageBox.Show("Please select Group By field to add trend line.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                TopLastGrpBy = "True"
            End If

        Catch ex As Exception

        End Try
        'End Top/Lastxx Records
        'Group By Field Options
        Try
            ' Only more than 40 checked group-by options trigger the confirmation, so exactly 40
            ' runs without asking; No stops before any Excel state changes.
            If Me.Chlb_GrpBy_Flds.CheckedItems.Count > 40 Then
                Dim ans As Object = System.Windows.Forms.MessageBox.Show("As Group By has > 40 options, the processing will take time." & vbCrLf & " Click ""Yes"" to continue." & vbCrLf & " Click ""No"" to exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                If ans = DialogResult.Yes Then

                ElseIf ans = DialogResult.No Then
                    Exit Sub
                End If
            End If
        Catch ex As Exception
        End Try
        'End Group By 

        If rb_Chart.Checked = True Then
            ' Worksheet output picks a new sheet or a below-data position; form output clears both
            ' flags; with neither radio checked the flags keep their prior values.
            If Rb_WorkSheet.Checked = True Then
                TrendChartDisplayForm = False
                If rb_newsheet.Checked = True Then
                    TrendChartNewsheet = True
                Else
                    TrendChartNewsheet = False
                End If
                If rb_BelowData.Checked = True Then
                    TrendChartPositionBelow = True
                Else
                    TrendChartPositionBelow = False
                End If
            Else

                If Rb_DisplayForm.Checked = True Then
                    TrendChartDisplayForm = True
                    TrendChartNewsheet = False
                    TrendChartPositionBelow = False
                End If
            End If
        End If

        ' Per-run query state is cleared before validation, so an early exit still leaves these
        ' empty.
        gReFirstFld = ""
        gReSecFld = ""
        TopLastQry = Nothing
        gUpperBound.Clear()

        ' Because Or evaluates both sides, and comparing to Nothing as a string also matches an
        ' empty string, a blank box is caught here.
        If Me.TxtRecords.Text Is Nothing Or Me.TxtRecords.Text = Nothing Then
            System.Windows.Forms.MessageBox.Show("Please enter the Number of records", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            ' Resetting DialogResult to None keeps the dialog open so the user can correct the
            ' input.
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        ElseIf CInt(Me.TxtRecords.Text) <= 0 Then
            System.Windows.Forms.MessageBox.Show("Entered the Number of records must be more than 1", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        ElseIf CInt(Me.TxtRecords.Text) > gCFTotalRows Then
            System.Windows.Forms.MessageBox.Show("Please enter a value less than " & gCFTotalRows & " Records", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        Else

            Try
                If Me.Rb_All.Checked = True Then
                    TopLastDistinct = ""
                ElseIf Me.Rb_Distinct.Checked = True Then
                    TopLastDistinct = "Distinct"
                End If
                ' Field names are collected in list order, only for checked items, and drive the
                ' count check that follows.
                gRESelFld_ToDis = New ArrayList
                Dim i As Integer
                For i = 0 To Me.Lst_SelInputFld.Items.Count - 1
                    If Lst_SelInputFld.GetItemChecked(i) = True Then
                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items.Item(i).ToString())

                    End If
                Next
            Catch ex As Exception

            End Try
            If gRESelFld_ToDis.Count = 0 Then
                System.Windows.Forms.MessageBox.Show("Please Select at least one field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            Else
                ' Turned off only past every check above, so an early exit leaves Excel as it was.
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Try
                    ' Top runs before Bottom when both are checked; both share one Try, so an
                    ' exception in the Top run skips the Bottom run.
                    If Chk_Top.Checked = True Then
                        gReIncrVal = "Top"
                        TopLastX_OkButtonClickEventCode()
                    End If
                    If Chk_Bottom.Checked = True Then
                        gReIncrVal = "Bottom"
                        TopLastX_OkButtonClickEventCode()

                    End If

                Catch ex As Exception


                End Try
                ' These restorations sit outside the Try, so Excel alerts, screen updating and the
                ' cursor are restored even when processing threw.
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns "text", "Number", "Date" or "Currency" for SelCol, or Nothing when no column
    ''' matches. Each call appends every qualifying column of tabname to PriColName and PriColType,
    ''' so repeated calls grow these lists with duplicates.
    ''' </summary>
    Private Function CompPriFlds(SelCol As String) As String
        Dim FldName As String = Nothing
        Dim FldType As String = Nothing
        Dim con As OleDb.OleDbConnection

        If gREeCAATDemo Then
            con = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            con = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If

        con.Open()
        Dim i As Integer
        ' The restriction array filters by table name, which sits in the third position of the
        ' schema restrictions.
        Dim tbl As DataTable = con.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, tabname, Nothing})
        Dim col As DataTable = con.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
        Dim j As Integer
        For j = 0 To col.Rows.Count - 1
            ' Columns are recorded only when the first row of the table schema has type "TABLE"; i
            ' is never assigned, so that first row is the one always checked.
            If tbl.Rows.Count > 0 AndAlso tbl.Rows(i)("TABLE_TYPE").ToString() = "TABLE" Then
                Dim temptype As Object = col.Rows(j)("DATA_TYPE")
                ' The numeric type codes are tested in this order and the first matching branch
                ' wins; codes in no branch are skipped, so such columns are never found.
                If temptype = 130 OrElse temptype = 201 OrElse temptype = 129 OrElse temptype = 202 Then
                    PriColName.Add(col.Rows(j)("COLUMN_NAME").ToString())
                    PriColType.Add("text")
                ElseIf temptype = 3 OrElse temptype = 4 OrElse temptype = 2 OrElse temptype = 14 OrElse temptype = 5 OrElse temptype = 131 OrElse temptype = 16 OrElse temptype = 21 OrElse temptype = 19 OrElse temptype = 18 OrElse temptype = 17 OrElse temptype = 20 Then
                    PriColName.Add(col.Rows(j)("COLUMN_NAME").ToString())
                    PriColType.Add("Number")
                ElseIf temptype = 7 OrElse temptype = 133 OrElse temptype = 135 OrElse temptype = 131 Then
                    PriColName.Add(col.Rows(j)("COLUMN_NAME").ToString())
                    PriColType.Add("Date")
                ElseIf temptype = 6 Then
                    PriColName.Add(col.Rows(j)("COLUMN_NAME").ToString())
                    PriColType.Add("Currency")
                Else

                End If
            End If
        Next

        ' The match ignores case under Option Compare Text, and the first matching entry wins,
        ' including entries left by earlier calls.
        For colname As Object = 0 To PriColName.Count - 1
            If PriColName(colname) = SelCol Then
                FldName = PriColName(colname)
                FldType = PriColType(colname)
                Exit For
            End If
        Next
        con.Close()
        Return FldType
    End Function

End Class
