' Lets the user pick a worksheet, or in server mode a single table name, plus a set of columns,
' then finds the rows in which any chosen column is empty. Loading the form fills the source list.
' Changing the selected sheet reads its column names through an OLE DB schema query and fills two
' checklists: one for the columns that must hold data and one for the columns to show. The OK
' button turns those choices into a SELECT statement kept in shared global variables and logs it.
' It then either records the query as a template step, or runs it through a results-binding call
' whose DataSet cDs is shown in a navigation form or written to a new worksheet. When
' eLambda_Status is "True", the same query is run against each listed workbook and worksheet in
' turn, and each workbook is saved as it goes.
Option Compare Text
Imports System.Data.OleDb
Imports System.Reflection
Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports WINCER_PF
''' <summary>
''' Most of the state this form reads and writes lives in shared globals rather than in its own
''' fields: the query text, the result DataSet cDs, the audit-log fields and the mode flags. The
''' order in which its handlers run therefore decides what those globals hold.
''' </summary>
Public Class Frm_Validate_MandatoryData

    ''' <summary>
    ''' Full path of the active workbook, captured each time either OK path starts building a query.
    ''' </summary>
    Dim pathname As String = Nothing
    ''' <summary>
    ''' These four lists sort the selected sheet's column names by the DATA_TYPE code the OLE DB
    ''' schema reports for each column; they are filled in CboSplitBy_SelectedIndexChanged.
    ''' </summary>
    Private NumField As New List(Of String)
    Private charFields As New List(Of String)
    Private DateField As New List(Of String)
    Private AccField As New List(Of String)
    ''' <summary>
    ''' Name finally given to the result worksheet that Load_to_Excel_Sheet creates, which may
    ''' differ from GFName when that name is already taken.
    ''' </summary>
    Dim SheetFileName As String = Nothing
    ''' <summary>
    ''' Name of the workbook that was active when the form loaded; both OK paths declare a local Cp
    ''' of the same name, which hides this field inside them.
    ''' </summary>
    Private Cp As String = Nothing
    Private Sub Frm_Validate_MandatoryData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ' QuickTip receives the same text in every branch, so the mode flags do not change it.
        If eCAAT_BI_SelectState Then
            QuickTip = "Mandatory Data"
        ElseIf eCAAT_Pro_SelectState Then
            QuickTip = "Mandatory Data"
        ElseIf SCAAT_SelectState Then
            QuickTip = "Mandatory Data"
        Else
            QuickTip = "Mandatory Data"
        End If
        Try
            Stylize(Me)
            CboSplitBy.Items.Clear()
            ' In server mode the only source is the table name held in Svr_gReTblNo, and the
            ' column lists come from gCFAllFields rather than from a worksheet schema.
            If Svr_sCAAT_Active Then
                Dim i As String = Nothing
                i = Svr_gReTblNo
                ' If Svr_gReTblNo is Nothing an empty item is added instead, so the combo still
                ' has an index 0 to select below.
                CboSplitBy.Items.Add(If(i, ""))
                For km As Integer = 0 To gCFAllFields.Count - 1
                    Chk_SelectCommomCol.Items.Add(gCFAllFields(km))
                    lstSelFldsToDisplay.Items.Add(gCFAllFields(km))
                Next
                ' Selecting index 0 raises SelectedIndexChanged, whose server branch does nothing,
                ' so the column lists built just above are kept and all display columns start
                ' checked.
                CboSplitBy.SelectedIndex = 0
                chk_SelectAllFields.Checked = True
            ElseIf Not Svr_sCAAT_Active Then
                ' This placeholder at index 0 is the text both OK paths reject as meaning no
                ' worksheet was chosen.
                CboSplitBy.Items.Add("--Please Select Worksheet Name--")
                For i = 0 To AvailableSheets.Count - 1
                    Dim tempShName As String = AvailableSheets(i)
                    ' Removing every "$" and "'" turns an entry such as "'My Sheet$'" into "My
                    ' Sheet", the form in which the name is later passed to Worksheets(...) and to
                    ' the schema lookup.
                    tempShName = tempShName.Replace("$", "")
                    tempShName = tempShName.Replace("'", "")
                    CboSplitBy.Items.Add(tempShName)
                Next
                CboSplitBy.Focus()
                ' When AVSheet matches a listed name, this raises SelectedIndexChanged, which
                ' fills the column checklists for that sheet without the user choosing it.
                CboSplitBy.SelectedItem = AVSheet
            End If
        Catch as1 As Exception
        End Try
        ' Under Option Compare Text this comparison ignores case; in the multi-workbook mode the
        ' output choice is forced to a new worksheet.
        If eLambda_Status = "True" Then
            Rb_Excel.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Checks the selections, builds the missing-data query, fills the audit-log globals, then
    ''' either stores the query as a template step or executes it and shows the results. Excel
    ''' alerts and screen updating are off for the run and switched back on at the end.
    ''' </summary>
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        ' The multi-workbook mode is handled wholly by a separate method, which repeats the same
        ' checks and query building.
        If eLambda_Status = "True" Then
            eLambda_MandatoryData_Function()
            Exit Sub
        End If

        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        pathname = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
        Dim Cp As String = Nothing
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        Try
            If CboSplitBy.SelectedItem.ToString = "--Please Select Worksheet Name--" Then
                MessageBox.Show("Please select valid worksheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' An empty column list means no sheet columns were loaded; DialogResult is reset to
            ' None so a modal caller does not treat the click as closing the dialog.
            If Chk_SelectCommomCol.Items.Count = 0 Then
                MessageBox.Show("Please select columns to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                DialogResult = System.Windows.Forms.DialogResult.None
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Return
            End If
            ' sel_t becomes 1 as soon as any required column is checked, so only the case where
            ' none is checked fails the test below.
            Dim sel_t As Integer = 0
            For CR As Integer = 0 To Chk_SelectCommomCol.Items.Count - 1
                If Chk_SelectCommomCol.GetItemChecked(CR) Then
                    sel_t = 1
                End If
            Next
            If sel_t <> 1 Then
                MessageBox.Show("Please select columns to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Show()
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Exit Sub
            End If
            ' GFName serves both as the function name written to the audit log and as the name of
            ' the result worksheet in Load_to_Excel_Sheet.
            GFName = "Validate Mandatory Data"
            STartProgressBar()
            ' The "$" suffix is how the OLE DB Excel provider names a worksheet table, so a sheet
            ' "Sales" becomes "[Sales$]" in the FROM clause.
            gReFirstFld = CboSplitBy.SelectedItem.ToString
            gReFirstFld = gReFirstFld & "$"
            Dim SField As String = Nothing
            ' The SELECT list is built from the checked display columns, each bracket-quoted,
            ' giving for example "[Name],[Amount]" once the trailing comma is trimmed.
            For RR As Integer = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
                SField = SField & QuoteIdentifier(lstSelFldsToDisplay.CheckedItems.Item(RR).ToString) & ","
            Next
            SField = SField.TrimEnd(",")

            Try
                ' When a saved template is being updated, it is marked as modified and its
                ' selected row is deleted before the new query is built; any error here is
                ' ignored.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception
            End Try

            Dim strAcutalCond As String = Nothing
            ' The server condition only compares with an empty string, while the worksheet
            ' condition also catches NULL cells and values made only of spaces, through ISNULL and
            ' Trim.
            If Svr_sCAAT_Active Then
                For SF As Integer = 0 To Chk_SelectCommomCol.CheckedItems.Count - 1
                    strAcutalCond = strAcutalCond & QuoteIdentifier(Chk_SelectCommomCol.CheckedItems.Item(SF).ToString) & " = '' OR "
                Next
            ElseIf Not Svr_sCAAT_Active Then
                For SF As Integer = 0 To Chk_SelectCommomCol.CheckedItems.Count - 1
                    strAcutalCond = strAcutalCond & "ISNULL(" & QuoteIdentifier(Chk_SelectCommomCol.CheckedItems.Item(SF).ToString) & ")" & _
                        " OR Trim(" & QuoteIdentifier(Chk_SelectCommomCol.CheckedItems.Item(SF).ToString) & ")" & " = """" OR "
                Next
            End If
            ' Worked example in worksheet mode with columns A and B checked: "ISNULL([A]) OR
            ' Trim([A]) = "" OR ISNULL([B]) OR Trim([B]) = "" OR ". Trimming " ", then "R", then
            ' "O", then " " removes the final " OR " and leaves the text ending in = "". The order
            ' matters because each TrimEnd strips only its own character from the end.
            strAcutalCond = strAcutalCond.TrimEnd(" ")
            strAcutalCond = strAcutalCond.TrimEnd("R")
            strAcutalCond = strAcutalCond.TrimEnd("O")
            strAcutalCond = strAcutalCond.TrimEnd(" ")
            ' Server table names are used without the "$" worksheet suffix.
            If Svr_sCAAT_Active Then
                gReFirstFld = gReFirstFld.Replace("$", "")
                gREQryStr = "Select " & SField & " From [" & gReFirstFld & "] Where " & strAcutalCond & ""
            ElseIf Not Svr_sCAAT_Active Then
                gREQryStr = "Select " & SField & " From [" & gReFirstFld & "] Where " & strAcutalCond & ""
            End If
            ' The audit-log globals are cleared and then refilled with this run's function name,
            ' table, selected fields and condition; gReMinVal and ALgReMinVal both carry the full
            ' query text.
            EmptyAuditLogVariables()
            gReMinVal = gREQryStr
            ALgRechkFunc = GFName
            ALgRetypofFunc = GFName
            ALgReFirstFld = gReFirstFld
            ALgReSecFld = SField
            ALgReActualcond = strAcutalCond
            ALgReMinVal = gReMinVal
            ' With eCTemp set to "Yes", the query is only recorded in the template log and nothing
            ' is executed.
            If eCTemp = "Yes" Then
                Empty_Gridview_on_page_Load()
                temp_GFunName = "Validate Mandatory Data"
                AddTo_TemplateLog(1)
            Else
                ' s is set to the active workbook path before binding;
                ' CboSplitBy_SelectedIndexChanged also uses s as its OLE DB data source.
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                Dim frmcom As New FrmNavigate
                If Svr_sCAAT_Active Then
                    ' The binding call reports success as a Boolean and leaves its rows in
                    ' cDs.Tables(0); a zero-row result ends the run with a message while this form
                    ' stays open.
                    If Server_Connection.FrmResultsEarlyBinding() Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                            ' Result-form output shows the FrmNavigate already created above as a
                            ' modal dialog; Excel output builds a new worksheet through
                            ' Load_to_Excel_Sheet.
                            If Rb_ResultForm.Checked Then
                                frmcom.ShowDialog()
                                frmcom.Dispose()
                            ElseIf Rb_Excel.Checked Then
                                Load_to_Excel_Sheet()
                            End If
                        End If
                    Else
                        EndProgressBar()
                        MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                ElseIf Not Svr_sCAAT_Active Then
                    If GlobalVariable1.FrmResultsEarlyBinding() Then
                        ' When the binding leaves HarmoniseSheetStatus as "HarmonisedTrue", the
                        ' form closes straight away without showing or writing results, after
                        ' restoring alerts and screen updating.
                        If HarmoniseSheetStatus = "HarmonisedTrue" Then
                            Me.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Exit Sub
                        End If
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                            If Rb_ResultForm.Checked Then
                                frmcom.ShowDialog()
                                frmcom.Dispose()
                            ElseIf Rb_Excel.Checked Then
                                Load_to_Excel_Sheet()
                            End If
                        End If
                    Else
                        ' After a failed worksheet-mode binding, the Excel settings are restored
                        ' before the message, and execution then continues to Me.Close below.
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True

                        MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "E2Tally-Soft", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
                frmcom = Nothing

            End If
            ' Reached after results are shown or written, after template logging, or after a
            ' failed worksheet-mode binding.
            Me.Close()
            EndProgressBar()
        Catch ex As Exception
            ' Any exception raised inside the Try, including one from the checks at its start,
            ' only ends the progress bar here; the lines after the Try restore the Excel settings.
            EndProgressBar()

        End Try
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        ' Clearing the template-modified flag means an abandoned edit is not reported as a change;
        ' alerts and screen updating are then switched back on in case an earlier run left them
        ' off.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        System.GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        ' The same topic, MandatoryData.html, is opened in the help file for the active mode:
        ' server mode first, then the three product flags in this order, else the default file;
        ' errors are ignored.
        Try
            If Svr_sCAAT_Active = True Then
                System.Windows.Forms.Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "MandatoryData.html")
            Else
                If eCAAT_BI_SelectState Then
                    System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "MandatoryData.html")
                ElseIf eCAAT_TS_SelectState Then
                    System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "MandatoryData.html")
                ElseIf eCAAT_Pro_SelectState Then
                    System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "MandatoryData.html")
                Else
                    System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "MandatoryData.html")
                End If
            End If

        Catch as1 As Exception
        End Try


    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        ' Chk_SelectAll is set to True when a sheet's columns load, and this handler runs only
        ' when its value actually changes.
        If Chk_SelectAll.Checked Then
            SelectAll(Chk_SelectCommomCol)
        Else
            UnSelectAll(Chk_SelectCommomCol)
        End If
    End Sub

    Private Sub CboSplitBy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboSplitBy.SelectedIndexChanged
        ' Column lists are rebuilt only in worksheet mode; in server mode they were filled once by
        ' the load handler.
        If Svr_sCAAT_Active Then

        ElseIf Not Svr_sCAAT_Active Then
            Try
                NumField.Clear()
                charFields.Clear()
                DateField.Clear()
                ' gReSecFld records the chosen name, including the placeholder text, before the
                ' placeholder check exits.
                gReSecFld = CboSplitBy.SelectedItem.ToString
                If CboSplitBy.SelectedItem.ToString = "--Please Select Worksheet Name--" Then
                    Exit Sub
                End If

                Dim myarray As New ArrayList
                Try
                    ' First pass: the row-1 header texts are read from the sheet's UsedRange
                    ' through Excel interop, skipping empty cells. For example, headers in A1, B1
                    ' and D1 with C1 blank give three names. An error leaves myarray partly
                    ' filled.
                    Dim Lastcolm As Object = Globals.ThisAddIn.Application.Worksheets(CboSplitBy.SelectedItem.ToString).UsedRange.Columns.Count
                    Dim nTimer As Object
                    For nTimer = 1 To Lastcolm
                        If Globals.ThisAddIn.Application.Worksheets(CboSplitBy.SelectedItem.ToString).Cells(1, nTimer).value IsNot Nothing Then
                            myarray.Add(Globals.ThisAddIn.Application.Worksheets(CboSplitBy.SelectedItem.ToString).Cells(1, nTimer).value)
                        End If
                    Next nTimer
                Catch ex As Exception
                End Try

                Try
                    Dim tArr As New ArrayList
                    Chk_SelectCommomCol.Items.Clear()
                    lstSelFldsToDisplay.Items.Clear()
                    Dim oConn As New OleDb.OleDbConnection
                    Dim dt As New System.Data.DataTable
                    Dim cols As New System.Data.DataTable
                    ' Second pass: the workbook at path s is opened through the ACE OLE DB
                    ' provider with HDR=YES, so the provider treats the first row as column names.
                    oConn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    oConn.Open()
                    dt = oConn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
                    setabname = CType(CboSplitBy.SelectedItem, String)
                    ' Builds the schema table name: "Data" becomes "Data$", "My Sheet" becomes
                    ' "'My Sheet$'", and a numeric name such as "123" becomes "123$" and then
                    ' "'123$'".
                    If setabname.Contains(" ") Then setabname = "'" & setabname & "$'" Else setabname = setabname & "$"
                    Try
                        Dim TestNumber As String = CType(CboSplitBy.SelectedItem, String)
                        If IsNumeric(TestNumber) Then setabname = "'" & setabname & "'"
                    Catch ex As Exception
                    End Try
                    ' Restricting the Columns schema on TABLE_NAME returns one row per column of
                    ' the chosen sheet.
                    cols = oConn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
                    For i As Integer = 0 To cols.Rows.Count - 1
                        If dt.Rows(0)("TABLE_TYPE").ToString = "TABLE" Then
                            ' Columns are grouped by their DATA_TYPE code. Select Case takes the
                            ' first matching Case, so code 131, which is listed under both numeric
                            ' and date, always lands in NumField. A column whose code is in none
                            ' of the lists is left out of both checklists.
                            Select Case cols.Rows(i)("DATA_TYPE")


                                Case 130, 201, 129, 202
                                    charFields.Add(cols.Rows(i)("COLUMN_NAME").ToString)
                                    Chk_SelectCommomCol.Items.Add(cols.Rows(i)("COLUMN_NAME").ToString)
                                    lstSelFldsToDisplay.Items.Add(cols.Rows(i)("COLUMN_NAME").ToString)
                                    tArr.Add(cols.Rows(i)("COLUMN_NAME").ToString)
                                Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                                    NumField.Add(cols.Rows(i)("COLUMN_NAME").ToString)
                                    Chk_SelectCommomCol.Items.Add(cols.Rows(i)("COLUMN_NAME").ToString)
                                    lstSelFldsToDisplay.Items.Add(cols.Rows(i)("COLUMN_NAME").ToString)
                                    tArr.Add(cols.Rows(i)("COLUMN_NAME").ToString)
                                Case 7, 133, 135, 131
                                    DateField.Add(cols.Rows(i)("COLUMN_NAME").ToString)
                                    Chk_SelectCommomCol.Items.Add(cols.Rows(i)("COLUMN_NAME").ToString)
                                    lstSelFldsToDisplay.Items.Add(cols.Rows(i)("COLUMN_NAME").ToString)
                                    tArr.Add(cols.Rows(i)("COLUMN_NAME").ToString)
                                Case 6
                                    AccField.Add(cols.Rows(i)("COLUMN_NAME").ToString)
                                    Chk_SelectCommomCol.Items.Add(cols.Rows(i)("COLUMN_NAME").ToString)
                                    lstSelFldsToDisplay.Items.Add(cols.Rows(i)("COLUMN_NAME").ToString)
                                    tArr.Add(cols.Rows(i)("COLUMN_NAME").ToString)

                            End Select
                        End If
                    Next
                    oConn.Close()
                    ' When the schema found as many columns as there are non-empty row-1 headers,
                    ' both checklists are refilled with the header texts read through interop;
                    ' otherwise the schema names are kept.
                    If tArr.Count = myarray.Count Then
                        Chk_SelectCommomCol.Items.Clear()
                        For i As Integer = 0 To myarray.Count - 1
                            Chk_SelectCommomCol.Items.Add(myarray(i).ToString)
                        Next
                    End If

                    ' All required columns and all display columns start checked after a sheet is
                    ' chosen.
                    Chk_SelectAll.Checked = True
                    If tArr.Count = myarray.Count Then
                        lstSelFldsToDisplay.Items.Clear()
                        For i As Integer = 0 To myarray.Count - 1
                            lstSelFldsToDisplay.Items.Add(myarray(i).ToString)
                        Next
                    End If

                    chk_SelectAllFields.Checked = True
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes cDs.Tables(0) to a new worksheet placed after the active sheet and named from GFName,
    ''' with a bold centred header row, a frozen top row and auto-fitted columns. A FrmNavigate grid
    ''' that is never shown serves as the source for both the cell values and the clipboard paste.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet()
        Dim fm As New FrmNavigate
        With fm
            ' Binding the table to a grid gives a DataGridView whose clipboard text can be pasted
            ' later; with no rows the grid stays empty and the method returns after a message.
            If (cDs.Tables(0).Rows.Count <> 0) Then
                .DataGridView1.DataSource = cDs.Tables(0)
            End If
            If .DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End With
        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
        Dim FileGen As String = GFName
        Try
            ' Excel refuses a sheet name that is already used in the workbook, so on that error
            ' the name comes from ListOfSheetNames(FileGen) instead.
            SheetFileName = FileGen
            Globals.ThisAddIn.Application.ActiveSheet.Name = SheetFileName
        Catch ex As Exception
            SheetFileName = ListOfSheetNames(FileGen)
            Globals.ThisAddIn.Application.ActiveSheet.Name = SheetFileName
        End Try
        ' Row 1 receives the DataTable column names and data starts in row 2, so grid row p goes
        ' to sheet row p + 2.
        For Q As Integer = 0 To cDs.Tables(0).Columns.Count - 1
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, Q + 1) = cDs.Tables(0).Columns(Q).ToString
        Next
        For p = 0 To fm.DataGridView1.Rows.Count - 1
            Try
                Dim out As String = Nothing
                For q = 0 To fm.DataGridView1.Columns.Count - 1
                    Try
                        out = fm.DataGridView1.Rows(p).Cells(q).Value.ToString
                        ' A value containing "." is parsed as Decimal and written back to the grid
                        ' in the "n" format; for example "1234.5" becomes "1,234.50" under a
                        ' culture that groups with commas. Text that does not parse is written
                        ' unchanged, and a cell holding Nothing makes ToString throw, so the outer
                        ' Catch writes the raw value.
                        If out.Contains(".") Then
                            Try
                                Dim resu As Decimal
                                resu = CDec(out)
                                fm.DataGridView1.Rows(p).Cells(q).Value = String.Format("{0:n}", resu)
                                Globals.ThisAddIn.Application.ActiveSheet.cells(p + 2, q + 1) = fm.DataGridView1.Rows(p).Cells(q).Value
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.ActiveSheet.cells(p + 2, q + 1) = fm.DataGridView1.Rows(p).Cells(q).Value
                            End Try
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(p + 2, q + 1) = fm.DataGridView1.Rows(p).Cells(q).Value
                        End If
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.cells(p + 2, q + 1) = fm.DataGridView1.Rows(p).Cells(q).Value
                    End Try
                Next
            Catch ex As Exception
            End Try
        Next
        Dim xlWorkSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
        Dim misValue As Object = Missing.Value
        With xlWorkSheet
            .Range("A1", misValue).EntireRow.Font.Bold = True
            fm.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            ' The whole grid is then copied without headers and pasted from A2 to the last row and
            ' column, overwriting what the cell loop wrote. With 3 rows the range ends on row 4,
            ' and the column part comes from ConvertToLetter of the column count.
            fm.DataGridView1.SelectAll()
            Dim dataStr As String = TryCast(fm.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
            Clipboard.SetText(dataStr, TextDataFormat.UnicodeText)
            .Range("A2:" & ConvertToLetter(fm.DataGridView1.ColumnCount) & fm.DataGridView1.RowCount + 1, misValue).Select()

            .Paste()
            ' SetText already replaced what the user had on the clipboard, and clearing it here
            ' leaves it empty.
            Clipboard.Clear()
        End With
        ' Releases this COM reference; the formatting lines below reach the sheet again through
        ' ActiveSheet.
        releaseObject1(xlWorkSheet)
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
        ' Selecting row 2 before setting FreezePanes freezes everything above it, so the header
        ' row stays visible while scrolling.
        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Globals.ThisAddIn.Application.Cells(1, 1).Select()
        ' Closes this form; in the multi-workbook mode this runs once for each worksheet whose
        ' results are written.
        Me.Close()
        fm.Hide()
        fm.Dispose()
        fm = Nothing
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' ReleaseComObject lowers the runtime wrapper's reference count. Setting obj to Nothing clears
    ''' only this ByVal copy, not the caller's variable, and GC.Collect runs in every case through
    ''' Finally.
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
    ''' Wraps a column name in brackets for the SQL text and doubles any "]" so it cannot end the
    ''' identifier early; for example "a]b" becomes "[a]]b]".
    ''' </summary>
    Private Function QuoteIdentifier(ByVal name As String) As String
        Return "[" & name.Replace("]", "]]") & "]"
    End Function
    Private Sub chk_SelectAllFields_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_SelectAllFields.CheckedChanged
        ' The display checklist is also set to checked whenever a sheet's columns are loaded and
        ' in the server-mode load.
        If chk_SelectAllFields.Checked Then
            SelectAll(lstSelFldsToDisplay)
        Else
            UnSelectAll(lstSelFldsToDisplay)
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using frm As New Frm_TipOftheDay
            frm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Multi-workbook counterpart of the OK handler: it runs the same checks and builds the same
    ''' query and audit data. It then activates each workbook named in eLambda_WorkbookNames and,
    ''' for each name in eLambda_WorksheetNames that exists there, sets tabname and repeats the
    ''' binding and output steps.
    ''' </summary>
    Private Sub eLambda_MandatoryData_Function()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Me.pathname = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
        Dim Cp As String = Nothing
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        Try
            If CboSplitBy.SelectedItem.ToString = "--Please Select Worksheet Name--" Then
                MessageBox.Show("Please select valid worksheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If Chk_SelectCommomCol.Items.Count = 0 Then
                MessageBox.Show("Please select columns to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                DialogResult = System.Windows.Forms.DialogResult.None
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Return
            End If
            Dim sel_t As Integer = 0
            For CR As Integer = 0 To Chk_SelectCommomCol.Items.Count - 1
                If Chk_SelectCommomCol.GetItemChecked(CR) Then
                    sel_t = 1
                End If
            Next
            If sel_t <> 1 Then
                MessageBox.Show("Please select columns to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Show()
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Exit Sub
            End If
            GFName = "Validate Mandatory Data"
            STartProgressBar()
            gReFirstFld = CboSplitBy.SelectedItem.ToString
            gReFirstFld = gReFirstFld & "$"
            Dim SField As String = Nothing
            For RR As Integer = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
                SField = SField & QuoteIdentifier(lstSelFldsToDisplay.CheckedItems.Item(RR).ToString) & ","
            Next
            SField = SField.TrimEnd(",")

            Dim strAcutalCond As String = Nothing
            If Svr_sCAAT_Active Then
                For SF As Integer = 0 To Chk_SelectCommomCol.CheckedItems.Count - 1
                    strAcutalCond = strAcutalCond & QuoteIdentifier(Chk_SelectCommomCol.CheckedItems.Item(SF).ToString) & " = '' OR "
                Next
            ElseIf Not Svr_sCAAT_Active Then
                For SF As Integer = 0 To Chk_SelectCommomCol.CheckedItems.Count - 1
                    strAcutalCond = strAcutalCond & "ISNULL(" & QuoteIdentifier(Chk_SelectCommomCol.CheckedItems.Item(SF).ToString) & ")" & _
                        " OR Trim(" & QuoteIdentifier(Chk_SelectCommomCol.CheckedItems.Item(SF).ToString) & ")" & " = """" OR "
                Next
            End If
            strAcutalCond = strAcutalCond.TrimEnd(" ")
            strAcutalCond = strAcutalCond.TrimEnd("R")
            strAcutalCond = strAcutalCond.TrimEnd("O")
            strAcutalCond = strAcutalCond.TrimEnd(" ")
            If Svr_sCAAT_Active Then
                gReFirstFld = gReFirstFld.Replace("$", "")
                gREQryStr = "Select " & SField & " From [" & gReFirstFld & "] Where " & strAcutalCond & ""
            ElseIf Not Svr_sCAAT_Active Then
                gREQryStr = "Select " & SField & " From [" & gReFirstFld & "] Where " & strAcutalCond & ""
            End If
            EmptyAuditLogVariables()
            gReMinVal = gREQryStr
            ALgRechkFunc = GFName
            ALgRetypofFunc = GFName
            ALgReFirstFld = gReFirstFld
            ALgReSecFld = SField
            ALgReActualcond = strAcutalCond
            ALgReMinVal = gReMinVal

            ' Outer loop, one pass per workbook; s is updated to the activated workbook's path
            ' before any binding for it.
            For Q As Integer = 0 To eLambda_WorkbookNames.Count - 1
                Dim FileNamtr As String = eLambda_WorkbookNames(Q).ToString
                Try
                    ' If activation fails, this workbook is skipped.
                    Globals.ThisAddIn.Application.Windows(If(FileNamtr, "")).Activate()
                Catch ex As Exception
                    Continue For
                End Try
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                ''''Check Whether Worksheet Exists or Not
                Dim tArr As New ArrayList
                Dim wSheets As Object
                Try
                    ' tArr gets the activated workbook's sheet names. ArrayList.Contains compares
                    ' with Equals, which Option Compare Text does not affect, so the lookup below
                    ' is case-sensitive.
                    For Each wSheets In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        tArr.Add(wSheets.Name)
                    Next
                Catch ex As Exception
                End Try
                For K As Integer = 0 To eLambda_WorksheetNames.Count - 1
                    Dim WorksheetName As String = eLambda_WorksheetNames(K).ToString
                    ' A worksheet not found in this workbook jumps to l1, which still ends the
                    ' progress bar and saves the workbook.
                    If tArr.Contains(WorksheetName) Then
                    Else
                        GoTo l1
                    End If
                    processThread.Show("Loading " & Chr(34) & WorksheetName & Chr(34) & " Results...Please Wait")
                    ' tabname is set to the current worksheet name plus "$" before each binding
                    ' call.
                    tabname = WorksheetName & "$"
                    If eCTemp = "Yes" Then
                        Empty_Gridview_on_page_Load()
                        temp_GFunName = "Validate Mandatory Data"
                        AddTo_TemplateLog(1)
                    Else
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        Dim frmcom As New FrmNavigate
                        ' Only the worksheet-mode binding runs here; with server mode active, the
                        ' loop body creates a FrmNavigate and does nothing else with it.
                        If Not Svr_sCAAT_Active Then
                            If GlobalVariable1.FrmResultsEarlyBinding() Then
                                If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                    Me.Close()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Exit Sub
                                End If
                                ' Unlike the single-sheet path, an empty result only shows a
                                ' message, and the loop goes on to the next worksheet.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    If Rb_ResultForm.Checked Then
                                        frmcom.ShowDialog()
                                        frmcom.Dispose()
                                    ElseIf Rb_Excel.Checked Then
                                        Load_to_Excel_Sheet()
                                    End If
                                End If
                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "E2Tally-Soft", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End If
                        frmcom = Nothing
                    End If
l1:
                    EndProgressBar()
                    ' The workbook is saved after every listed worksheet and once more after its
                    ' worksheet loop; alerts are off, so Excel does not prompt during these saves.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
            ' Reached once every listed workbook has been processed, or skipped because its window
            ' could not be activated.
            Me.Close()
            EndProgressBar()
        Catch ex As Exception
            EndProgressBar()
        End Try
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

End Class
