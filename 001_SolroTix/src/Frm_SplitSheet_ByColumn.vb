' Splits one worksheet, or one server table, into new sheets that each hold a subset of its
' columns, from a form inside an Excel add-in. Picking a source in CboSplitBy fills the column
' checklist from the OLE DB or INFORMATION_SCHEMA schema, and sorts worksheet column names into
' type lists that later pick number formats. Btn_OK_Click either records the settings as a
' template step, hands over to the eLambda batch routine, or builds one SELECT per output sheet
' and passes it to ExtractFields or Load_to_Excel_Sheet, which add and format a sheet after the
' source. For new-workbook output the sheets named in AryClassifyFld are copied out and saved,
' then those in AryClassifyDel are deleted from the source workbook. Much state passes through
' shared globals such as GFName, Qry, gReFirstFld and the Split_ByColumn_* values, so the order in
' which they are assigned matters.
Option Compare Text
Imports System.Data.OleDb
Imports Microsoft.Office.Tools.Excel
Imports Excel = Microsoft.Office.Interop.Excel

Imports System.IO
''' <summary>
''' Holds per-run state in the fields below; most inputs and results also travel through
''' module-level globals such as GFName, Qry, gReFirstFld, cDs and the Split_ByColumn_* values,
''' which the handlers set just before the methods that read them.
''' </summary>
Public Class Frm_SplitSheet_ByColumn
    ''' <summary>
    ''' Set to the active workbook's name when the form loads.
    ''' </summary>
    Dim Cp As String = Nothing
    ''' <summary>
    ''' Bracketed column list for the output sheet being built, rebuilt per sheet as "[A],[B],"
    ''' followed by that sheet's own column text.
    ''' </summary>
    Dim SelectedFields As String = Nothing
    Dim SheetFileName As String = Nothing
    ''' <summary>
    ''' Full path of the active workbook taken when a run starts; ExtractFields passes it with each
    ''' query to GetContentFromDB123Jet.
    ''' </summary>
    Dim pathname As String = Nothing
    ''' <summary>
    ''' Column names sorted by provider data type when a worksheet is picked;
    ''' GetNumberFormatofAllColumns matches each output header against these lists to choose a
    ''' number format and alignment.
    ''' </summary>
    Dim NumField As New List(Of String)
    Dim charFields As New List(Of String)
    Dim DateField As New List(Of String)
    Dim AccField As New List(Of String)
    ''' <summary>
    ''' File name of the saved copy including the .xlsx extension; after SaveAs it is also the
    ''' workbook's name, used to bring the copy back to front.
    ''' </summary>
    Dim NewFileName As String = Nothing
    ''' <summary>
    ''' Names of the sheets to copy into the new workbook, in tab order; the copy step handles lists
    ''' of one to eight names.
    ''' </summary>
    Dim AryClassifyFld As New ArrayList
    ''' <summary>
    ''' Names of the sheets generated during the run, deleted from the source workbook once the copy
    ''' has been saved; the source sheet itself goes only into AryClassifyFld.
    ''' </summary>
    Dim AryClassifyDel As New ArrayList
    ''' <summary>
    ''' Fills CboSplitBy with server tables or workbook sheets depending on Svr_sCAAT_Active;
    ''' exceptions are caught and dropped here, so the form still opens with whatever list was built
    ''' before a failure.
    ''' </summary>
    Private Sub Frm_SplitSheet_ByColumn_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ' With eLambda_Status set, output defaults to the existing workbook rather than a new one.
        If eLambda_Status = "True" Then
            Rb_ExistingWorkbook.Checked = True
        End If
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Split By Column(s)"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Split By Column(s)"
        ElseIf SCAAT_SelectState = True Then
            QuickTip = "Split By Column(s)"
        Else
            QuickTip = "Split By Column(s)"
        End If
        Try
            ' Server mode: list the tables of the connected database, then rebuild
            ' Svr_ConnectionString from the stored server, catalog and credentials.
            If Svr_sCAAT_Active = True Then
                Try
                    Fetch_Tables_From_Connected_Database()
                    CboSplitBy.Items.Clear()
                    CboSplitBy.Items.Add("----Please Select Table Name----")
                    For Each TabName In Svr_Tablelist
                        CboSplitBy.Items.Add(TabName)
                    Next
                    ' Index 0 is the placeholder entry; selecting it raises SelectedIndexChanged,
                    ' which runs ReadColumn_SQL for the placeholder text.
                    CboSplitBy.SelectedIndex = 0
                    ' An Authenticate_Mode value other than these two leaves Svr_ConnectionString
                    ' as it was.
                    If Authenticate_Mode = "Windows_Authentication" Then
                        Svr_ConnectionString = "Data Source=" & Svr_Con_Server_Name & ";" & "Initial Catalog=" & Svr_Con_Initial_Catalog & ";Persist Security Info=True;" & "Integrated Security=SSPI;"
                    ElseIf Authenticate_Mode = "Sql_Authentication" Then
                        ' If(x, "") turns a Nothing server, catalog, user or password into an
                        ' empty string before it is assigned to the builder.
                        Svr_ConnectionString = (New SqlClient.SqlConnectionStringBuilder With {.DataSource = If(Svr_Con_Server_Name, ""), .InitialCatalog = If(Svr_Con_Initial_Catalog, ""), .PersistSecurityInfo = True, .UserID = If(Svr_Con_UName, ""), .Password = If(Svr_Con_Pwd, "")}).ConnectionString
                    End If
                Catch ex As Exception
                End Try
            ElseIf Svr_sCAAT_Active = False Then
                Try
                    Stylize(Me)
                    CboSplitBy.Items.Clear()
                    CboSplitBy.Items.Add("--Please Select Worksheet Name--")
                    ' AvailableSheets holds provider-style sheet names; stripping "$" and quote
                    ' characters turns 'Sales Data$' into Sales Data, the plain name the Excel
                    ' object model uses and to which the later queries append "$".
                    For i As Integer = 0 To AvailableSheets.Count - 1
                        Dim sheetname As String = AvailableSheets(i)
                        sheetname = sheetname.Replace("$", "")
                        sheetname = sheetname.Replace("'", "")
                        CboSplitBy.Items.Add(sheetname)
                    Next

                Catch ex As Exception

                End Try
                ' Selecting AVSheet raises SelectedIndexChanged, which loads that sheet's columns;
                ' checking Rb_SingleColumn then runs its own handler, which ticks Chk_SelectAll.
                CboSplitBy.Focus()
                CboSplitBy.SelectedItem = AVSheet
                Rb_SingleColumn.Checked = True
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the column checklist for the chosen sheet or table and stores the choice in
    ''' gReSecFld, which LoadTo_eC_Template later copies into ALgReSecFld.
    ''' </summary>
    Private Sub CboSplitBy_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboSplitBy.SelectedIndexChanged
        If Svr_sCAAT_Active = True Then
            gReSecFld = CboSplitBy.SelectedItem.ToString()
            ReadColumn_SQL()
        ElseIf Svr_sCAAT_Active = False Then
            Try
                ' The type lists are cleared here so that formats follow the newly chosen sheet.
                NumField.Clear()
                charFields.Clear()
                DateField.Clear()
                gReSecFld = CboSplitBy.SelectedItem.ToString()
                ' The placeholder entry stops here and leaves the checklist as it was.
                If CboSplitBy.SelectedItem.ToString = "--Please Select Worksheet Name--" Then
                    Exit Sub
                End If

                '..To Get No.of Sheets Column Name
                Dim beginRow As Integer
                Dim AryContentEx As New ArrayList
                Try
                    ' Collects the non-empty header texts of row 1 across the used range in sheet
                    ' order; blank header cells are skipped, so this count can be lower than the
                    ' column count.
                    For colIndex As Object = 1 To Globals.ThisAddIn.Application.Worksheets(CboSplitBy.SelectedItem.ToString).UsedRange.Columns.Count
                        If Not Globals.ThisAddIn.Application.Worksheets(CboSplitBy.SelectedItem.ToString).Cells(1, colIndex).value Is Nothing Then
                            AryContentEx.Add(Globals.ThisAddIn.Application.Worksheets(CboSplitBy.SelectedItem.ToString).Cells(1, colIndex).value)
                        End If
                    Next
                Catch ex As Exception

                End Try
                '..To Get Worksheet column names based on Data Format
                Try
                    Dim AryColumn As New ArrayList
                    Chk_SelectCommomCol.Items.Clear()
                    Dim connection As New OleDbConnection
                    Dim dtSchema As New DataTable
                    Dim dtSchema1 As New DataTable
                    ' HDR=YES makes the provider read row 1 as column names, so the schema's
                    ' COLUMN_NAME values line up with the header texts gathered above.
                    connection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    connection.Open()
                    dtSchema = connection.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
                    setabname = CStr(CboSplitBy.SelectedItem)
                    ' Builds the table name the provider uses for a sheet: Sales Data becomes
                    ' 'Sales Data$' and Data becomes Data$.
                    If setabname.Contains(" ") Then
                        setabname = "'" & setabname & "$'"
                    Else
                        setabname = setabname & "$"
                    End If
                    Try
                        Dim gPathname As String = CboSplitBy.SelectedItem
                        ' A numeric sheet name is wrapped in quotes as well, so a sheet named 123
                        ' is looked up as '123$'.
                        If IsNumeric(gPathname) Then
                            setabname = "'" & setabname & "'"
                        End If
                    Catch ex As Exception
                    End Try
                    ' Restricts the Columns schema to this one sheet; the four restriction slots
                    ' are catalog, schema, table and column.
                    dtSchema1 = connection.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
                    For j As Integer = 0 To dtSchema1.Rows.Count - 1
                        ' beginRow keeps its default of 0, so each column is tested against the
                        ' TABLE_TYPE of the first entry in the tables schema; when that entry is
                        ' not "TABLE" no column is added at all.
                        If dtSchema.Rows(beginRow)("TABLE_TYPE").ToString = "TABLE" Then
                            ' Each column name goes into one type list, the checklist and
                            ' AryColumn. A code named in two Case lists, such as 131, takes the
                            ' first matching branch, here the numeric one; a code in no list
                            ' leaves the column out of the checklist.
                            Select Case dtSchema1.Rows(j)("DATA_TYPE")
                                Case 130, 201, 129, 202        '..Allow Only Char,Varchar,Ntext,NVarchar
                                    charFields.Add(dtSchema1.Rows(j)("COLUMN_NAME").ToString)
                                    Chk_SelectCommomCol.Items.Add(dtSchema1.Rows(j)("COLUMN_NAME").ToString)
                                    AryColumn.Add(dtSchema1.Rows(j)("COLUMN_NAME").ToString)
                                Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20 '....Allow Only Numeric fields
                                    NumField.Add(dtSchema1.Rows(j)("COLUMN_NAME").ToString)
                                    Chk_SelectCommomCol.Items.Add(dtSchema1.Rows(j)("COLUMN_NAME").ToString)
                                    AryColumn.Add(dtSchema1.Rows(j)("COLUMN_NAME").ToString)
                                Case 7, 133, 135, 131
                                    DateField.Add(dtSchema1.Rows(j)("COLUMN_NAME").ToString)
                                    Chk_SelectCommomCol.Items.Add(dtSchema1.Rows(j)("COLUMN_NAME").ToString)
                                    AryColumn.Add(dtSchema1.Rows(j)("COLUMN_NAME").ToString)
                                Case 6
                                    AccField.Add(dtSchema1.Rows(j)("COLUMN_NAME").ToString)
                                    Chk_SelectCommomCol.Items.Add(dtSchema1.Rows(j)("COLUMN_NAME").ToString)
                                    AryColumn.Add(dtSchema1.Rows(j)("COLUMN_NAME").ToString)
                            End Select
                        End If
                    Next
                    ' The schema rows are already copied into the lists, so the connection can
                    ' close before the checklist is adjusted.
                    connection.Close()
                    ' When the typed columns and the non-empty headers agree in count, the
                    ' checklist is rebuilt from the header texts so it follows the sheet's own
                    ' column order; with 5 typed columns and 4 non-empty headers the schema names
                    ' stay.
                    If AryColumn.Count = AryContentEx.Count Then
                        Chk_SelectCommomCol.Items.Clear()
                        For i As Integer = 0 To AryContentEx.Count - 1
                            Chk_SelectCommomCol.Items.Add(AryContentEx(i).ToString)
                        Next
                    End If
                    ' Raises CheckedChanged only when the box was clear before, in which case
                    ' SelectAll ticks every listed column.
                    Chk_SelectAll.Checked = True
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs the split. The order is: eLambda hand-off, template recording, input checks, removal of
    ''' the old template row, sheet creation, then the optional copy to a new workbook and deletion
    ''' of the generated sheets.
    ''' </summary>
    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        If eLambda_Status = "True" Then
            eLambda_SplitSheetByColumn_Function()
            Exit Sub
        End If
        Try
            ' In template, trend-line or background mode the settings are only recorded by
            ' LoadTo_eC_Template and no sheets are created.
            If eCTemp = "Yes" Or BG_TrendLine_Status = "Yes" Or Svr_sCAAT_Work_In_Background = True Then
                Try
                    If SavedTemplate_UpdateStatus = "True" Then
                        SavedTemplate_ModifiedStatus = "True"
                        Delete_SavedTemplate_SelectedRow()
                    End If
                Catch ex As Exception
                End Try
                ' The form closes after this call even when LoadTo_eC_Template showed a message
                ' and returned early.
                LoadTo_eC_Template()
                Me.Close()
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        STartProgressBar()
        ' Alerts and screen updates stay off for the run and are turned back on at SkipDelete; the
        ' Exit Sub branches below return without passing through it.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' Taken before any sheet is added, so the queries and the later reactivation refer to the
        ' workbook that was active when OK was pressed.
        pathname = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
        Dim xWb As String = Nothing
        xWb = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ' Both lists start empty for each run; ExtractFields and Load_to_Excel_Sheet append every
        ' sheet they create.
        AryClassifyFld.Clear()
        AryClassifyDel.Clear()
        Try
            ' New-workbook output needs both a folder and a file name before anything is created.
            If Rb_NewWorkbook.Checked = True Then
                If Txt_ExistingLocation.Text = "" Then
                    EndProgressBar()
                    MessageBox.Show("Please enter workbook path to save this file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf Txt_TempName.Text = "" Then
                    EndProgressBar()
                    ErrorProvider1.SetError(Txt_TempName, "Please enter workbook name to save this file")
                    Exit Sub
                End If
            End If
        Catch ex As Exception
        End Try
        ' The worksheet placeholder is refused here; the server placeholder text differs and is
        ' not caught by this test.
        If CboSplitBy.SelectedItem.ToString = "--Please Select Worksheet Name--" Then
            EndProgressBar()
            MessageBox.Show("Please select valid worksheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' An empty checklist means the schema read produced no usable columns for this source.
        If Chk_SelectCommomCol.Items.Count = 0 Then
            EndProgressBar()
            MessageBox.Show("No column avilable to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.DialogResult = Windows.Forms.DialogResult.None
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Exit Sub
        End If
        ' CheckState becomes 1 as soon as at least one column is ticked.
        Dim CheckState As Integer = 0
        For i As Integer = 0 To Chk_SelectCommomCol.Items.Count - 1
            If Chk_SelectCommomCol.GetItemChecked(i) = True Then
                CheckState = 1
            End If
        Next
        ' Single-column mode: one new sheet per ticked column, holding only that column and named
        ' after it, so ticking Amount and Region gives sheets Amount and Region.
        If Rb_SingleColumn.Checked = True Then
            If CheckState <> 1 Then
                EndProgressBar()
                MessageBox.Show("Please select atleast one column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Me.Show leaves the form on screen so the user can tick a column and press OK
                ' again.
                Me.Show()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Exit Sub
            Else
                Try
                    ' When a saved template step is being updated, its old row is deleted once the checks
                    ' above pass, before the split.
                    If SavedTemplate_UpdateStatus = "True" Then
                        SavedTemplate_ModifiedStatus = "True"
                        Delete_SavedTemplate_SelectedRow()
                    End If
                Catch ex As Exception
                End Try
                ' gReFirstFld is overwritten, not appended, on each pass, so after the loop it
                ' holds only the last ticked column.
                gReFirstFld = ""
                For i As Integer = 0 To Chk_SelectCommomCol.CheckedItems.Count - 1
                    gReFirstFld = "[" & Chk_SelectCommomCol.CheckedItems(i).ToString & "]"
                    ' Worksheet queries address the sheet as [Name$], the same form the provider
                    ' lists it under.
                    Qry = "Select " & gReFirstFld & " FROM [" & CboSplitBy.SelectedItem.ToString() & "$]"
                    GFName = Chk_SelectCommomCol.CheckedItems(i).ToString
                    ExtractFields(Qry)
                Next
            End If
        Else
            ' Multiple-column mode: the ticked columns are the common columns repeated on every
            ' output sheet, and each sheet adds its own columns.
            If Rb_MultipleCol.Checked = True Then
                If CheckState <> 1 Then
                    EndProgressBar()
                    MessageBox.Show("Please select commom column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Show()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If
                If Trim(Txt_NoOfWorksheet.Text) = "" Then
                    EndProgressBar()
                    MessageBox.Show("Please enter No. of Worksheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            Try
                ' When a saved template step is being updated, its old row is deleted once the checks
                ' above pass, before the split.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception
            End Try
            Try
                ' Builds the common list, e.g. [ID],[Name], and lets the user assign sheet names
                ' and extra columns in Frm_SplitSheetByColumns_InMultipleCol before
                ' SplitSheetByColumns_InMultiple creates the sheets.
                gReFirstFld = ""
                Split_ByColumn_No_WS = Trim(Txt_NoOfWorksheet.Text)
                For i As Integer = 0 To Chk_SelectCommomCol.CheckedItems.Count - 1
                    gReFirstFld = gReFirstFld & "[" & Chk_SelectCommomCol.CheckedItems(i).ToString & "]" & ","
                Next
                gReFirstFld = gReFirstFld.TrimEnd(",")
                EndProgressBar()
                Dim ff As New Frm_SplitSheetByColumns_InMultipleCol()
                ff.ShowDialog()
                SplitSheetByColumns_InMultiple()
            Catch ex As Exception
                ' Any exception in the dialog path moves to the Alerts path, which builds the
                ' sheets from Split_ByColumn_WorkShtName and Split_ByColumn_CommonCol1 to 8
                ' instead.
                GoTo Alerts
            End Try
            ' Normal completion skips the Alerts path and goes straight to saving.
            GoTo SaveWorkbook
Alerts:
            ' The Alerts path needs one sheet name per requested sheet; 3 names for a request of 4
            ' stops the run with a message.
            If Split_ByColumn_WorkShtName.Count <> CDbl(Trim(Txt_NoOfWorksheet.Text)) Then
                EndProgressBar()
                MessageBox.Show("No.of Worksheets and Selected column name count are mismatching.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            STartProgressBar()
            '..Save Temp WorkSheet
            AryClassifyFld.Add(CboSplitBy.SelectedItem.ToString)
            Try
                Dim Snum As Integer = 0
                Snum = Trim(Txt_NoOfWorksheet.Text)
                ' Each output sheet i gets the common columns plus Split_ByColumn_CommonCol(i+1);
                ' with common [ID] and CommonCol2 holding [Qty], sheet 2 selects [ID],[Qty]. Only
                ' i from 0 to 7 receive an extra column text.
                For i As Integer = 0 To Snum - 1
                    Dim FinalSql As String = Nothing
                    SelectedFields = Nothing
                    For j As Integer = 0 To Chk_SelectCommomCol.CheckedItems.Count - 1
                        SelectedFields = SelectedFields & "[" & Chk_SelectCommomCol.CheckedItems(j).ToString & "]" & ","
                    Next
                    If i = 0 Then
                        SelectedFields = SelectedFields & Split_ByColumn_CommonCol1
                    ElseIf i = 1 Then
                        SelectedFields = SelectedFields & Split_ByColumn_CommonCol2
                    ElseIf i = 2 Then
                        SelectedFields = SelectedFields & Split_ByColumn_CommonCol3
                    ElseIf i = 3 Then
                        SelectedFields = SelectedFields & Split_ByColumn_CommonCol4
                    ElseIf i = 4 Then
                        SelectedFields = SelectedFields & Split_ByColumn_CommonCol5
                    ElseIf i = 5 Then
                        SelectedFields = SelectedFields & Split_ByColumn_CommonCol6
                    ElseIf i = 6 Then
                        SelectedFields = SelectedFields & Split_ByColumn_CommonCol7
                    ElseIf i = 7 Then
                        SelectedFields = SelectedFields & Split_ByColumn_CommonCol8
                    End If

                    ' Server mode reads the table by name without the $ suffix and fills cDs; an
                    ' empty result ends the whole run with a message.
                    If Svr_sCAAT_Active = True Then
                        FinalSql = "Select " & SelectedFields & " FROM [" & CboSplitBy.SelectedItem.ToString() & "]"
                        GFName = Split_ByColumn_WorkShtName(i).ToString
                        Dim f2 As New FrmNavigate
                        With f2
                            cDs.Tables.Clear()
                            cDs = Svr_FillDataset(FinalSql, CommandType.Text)
                            ' The grid is bound only for a non-empty table, so its row count below
                            ' decides whether Load_to_Excel_Sheet runs.
                            If cDs.Tables(0).Rows.Count <> 0 Then
                                f2.DataGridView1.DataSource = cDs.Tables(0)
                            End If
                            If f2.DataGridView1.RowCount = 0 Then
                                EndPrb()
                                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                            ' Load_to_Excel_Sheet reads cDs itself, so f2 serves only the
                            ' empty-result check.
                            Load_to_Excel_Sheet()
                        End With
                    ElseIf Svr_sCAAT_Active = False Then
                        FinalSql = "Select " & SelectedFields & " FROM [" & CboSplitBy.SelectedItem.ToString() & "$]"
                        GFName = Split_ByColumn_WorkShtName(i).ToString
                        ExtractFields(FinalSql)
                    End If
                Next
            Catch ex As Exception
                EndProgressBar()
            End Try
        End If
' Copies the listed sheets out as one new workbook and saves it; Sheets(array).Copy with no
' destination creates a new workbook that becomes the active one, so SaveAs acts on the copy.
SaveWorkbook:
        Try
            If Rb_NewWorkbook.Checked = True Then
                Dim sPath As String = Txt_ExistingLocation.Text + "\"
                NewFileName = Txt_TempName.Text + ".xlsx"
                Dim nos As Integer = 0
                nos = AryClassifyFld.Count
                ' One Case per list length from 1 to 8; for any other count nothing is copied and
                ' SaveAs applies to whichever workbook is active.
                Select Case nos
                    Case 1
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                    Case 2
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                    Case 3
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Select()
                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Copy()
                    Case 4
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Select()
                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Copy()
                    Case 5
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Select()
                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Copy()
                    Case 6
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Select()
                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Copy()
                    Case 7
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Select()
                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Copy()
                    Case 8
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Select()
                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Copy()
                End Select
                ' ChDir switches the current directory to the output folder; SaveAs still receives
                ' the full path.
                ChDir(sPath)
                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(sPath & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook)
            End If
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            GoTo SkipDelete
        End Try

        ' After a successful save the generated sheets are removed from the source workbook,
        ' leaving it with its own sheets only.
        Try
            If Rb_NewWorkbook.Checked = True Then
                ' The source workbook must be active so that Sheets(SName) resolves there and not
                ' in the new copy.
                Globals.ThisAddIn.Application.Workbooks(xWb).Activate()
                For i As Integer = 0 To AryClassifyDel.Count - 1
                    Dim SName As String = Nothing
                    SName = AryClassifyDel(i).ToString
                    ' Alerts are off around each Delete so Excel does not stop to ask for
                    ' confirmation.
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.Sheets(SName).Delete()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                Next
                ' After SaveAs the copy's workbook name is the file name with extension, which is
                ' what NewFileName holds.
                Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
            End If
        Catch ex As Exception

        End Try
' Common exit for success and for a failed save: closes the form and restores alerts and screen
' updating.
SkipDelete:
        EndProgressBar()
        Me.Close()
        EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Clears SavedTemplate_ModifiedStatus so a template step being edited is not marked changed,
    ''' then restores the alert and screen settings a run may have left off.
    ''' </summary>
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        System.GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Picks the help file for the active product mode; each one opens the same topic page.
    ''' </summary>
    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        Try
            If Svr_sCAAT_Active = True Then
                Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "SplitSheetByColumns.html")
            ElseIf eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "SplitSheetByColumns.html")
            ElseIf eCAAT_TS_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "SplitSheetByColumns.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SplitSheetByColumns.html")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Requires the sheet count first and unticks the box when it is empty. Sets
    ''' Split_ByColumn_No_WS and the bracketed common list in gReFirstFld before
    ''' Frm_ByColumns_In_SplitSheet opens, so both are in place while it runs.
    ''' </summary>
    Private Sub Chk_SelectColumn_Click(sender As Object, e As EventArgs) Handles Chk_SelectColumn.Click
        Try
            If Trim(Txt_NoOfWorksheet.Text) = "" Then
                Chk_SelectColumn.Checked = False
                MessageBox.Show("Please enter No. of Worksheets", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            gReFirstFld = ""
            Split_ByColumn_No_WS = Trim(Txt_NoOfWorksheet.Text)
            If Chk_SelectColumn.Checked = True Then
                For i As Integer = 0 To Chk_SelectCommomCol.CheckedItems.Count - 1
                    gReFirstFld = gReFirstFld & "[" & Chk_SelectCommomCol.CheckedItems(i).ToString & "]" & ","
                Next
                gReFirstFld = gReFirstFld.TrimEnd(",")
                Dim f As New Frm_ByColumns_In_SplitSheet()
                f.ShowDialog()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Releases one COM reference held by the runtime wrapper. Setting obj to Nothing clears only
    ''' this ByVal parameter, not the caller's variable, and the collection in Finally runs whether
    ''' the release succeeded or not.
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
    ''' Keeps the checklist's ticks in step with the Select All box.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(Chk_SelectCommomCol)
        Else
            UnSelectAll(Chk_SelectCommomCol)
        End If
    End Sub
    ''' <summary>
    ''' Runs one SELECT through GetContentFromDB123Jet for the workbook at pathname and writes the
    ''' result to a new sheet after the source sheet, named from GFName. The sheet is recorded in
    ''' AryClassifyFld and AryClassifyDel, formatted and the active workbook saved. Returns its
    ''' argument unchanged.
    ''' </summary>
    Private Function ExtractFields(res As String) As String 'string passed from menu
        Try
            Dim RS As ADODB.Recordset = GetContentFromDB123Jet(pathname, res)
            ' BOF and EOF both true means the recordset has no rows; no sheet is added then.
            If RS.BOF And RS.EOF Then
                MessageBox.Show("No Records met the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                ' Worksheets.Add with the After argument places the new sheet right after the
                ' source sheet and makes it active, which every ActiveSheet call below relies on.
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.Worksheets(CboSplitBy.SelectedItem.ToString))
                Dim shname As String = GFName
                Dim stname As String = Nothing
                Try
                    ' Renaming throws when the name is taken or not allowed for a sheet; the sheet
                    ' is then named by ListOfSheetNames(shname) and the name actually given is
                    ' read back into stname.
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = shname
                        stname = shname
                    Catch
                        Globals.ThisAddIn.Application.ActiveSheet.Name = ListOfSheetNames(shname)
                        stname = Globals.ThisAddIn.Application.ActiveSheet.Name
                    End Try
                    ' AddToNewSheet fills the sheet just added and renamed, since it is still the
                    ' active one.
                    AddToNewSheet(RS)
                Catch ex As Exception
                End Try
                AryClassifyFld.Add(stname)
                AryClassifyDel.Add(stname)
                Dim ssName As String = Nothing
                Try
                    ssName = CboSplitBy.SelectedItem.ToString
                Catch ex As Exception
                End Try
                ' Gives the generated sheet tab color index 33, autofits and aligns the used range
                ' top-left before the per-type formats are applied.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                ' Relies on the type lists filled by the most recent sheet selection.
                GetNumberFormatofAllColumns()
                ' Selecting row 2 before setting FreezePanes freezes the rows above it, keeping
                ' the header row in view.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                ' Saves the active workbook, which at this point is the source workbook holding
                ' the new sheet, once per generated sheet.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            End If
        Catch ex As Exception
        End Try
        Return res
    End Function

    ''' <summary>
    ''' Writes the recordset's field names into row 1 of the active sheet and its records from A2
    ''' down. Returns 0 in every case.
    ''' </summary>
    Private Shared Function AddToNewSheet(recordset As Object) As Object
        Try
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Dim iFld As Integer
            ' Recordset fields are 0-based while sheet columns are 1-based, hence iFld - 1.
            For iFld = 1 To recordset.Fields.Count
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, iFld).Value = recordset.Fields(iFld - 1).Name
            Next
            ' Takes the major version before the first dot: "16.0" gives InStr 3, Mid of 2
            ' characters "16", and 16 > 8 lets CopyFromRecordset run; a major version of 8 or
            ' below leaves only the headers. A version string without a dot gives Mid a length of
            ' -1, which throws and is caught after the headers are written.
            If Val(Mid(Globals.ThisAddIn.Application.Version, 1, InStr(1, Globals.ThisAddIn.Application.Version, ".", vbTextCompare) - 1)) > 8 Then
                Globals.ThisAddIn.Application.ActiveSheet.Cells(2, 1).CopyFromRecordset(recordset)
            Else
            End If
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

        Catch ex As Exception
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Formats each used column of the active sheet by looking up its header text in the type
    ''' lists. A header found in several lists gets each matching format in turn, so the accounting
    ''' format wins because it is applied last.
    ''' </summary>
    Private Sub GetNumberFormatofAllColumns()
        Try
            Dim ColVal As String = ""
            Dim L_Col As String = ""
            For j As Object = 1 To Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                ' Address(True, False) gives a relative column and an absolute row, such as AB$1,
                ' so splitting on "$" leaves the column letters AB.
                L_Col = Split(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Address(True, False), "$")(0)
                ColVal = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Value
                If NumField.Contains(ColVal) Then
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(L_Col & ":" & L_Col).Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                End If
                If charFields.Contains(ColVal) Then
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(L_Col & ":" & L_Col).Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                End If
                If DateField.Contains(ColVal) Then
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(L_Col & ":" & L_Col).Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                End If
                If AccField.Contains(ColVal) Then
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(L_Col & ":" & L_Col).Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "_(* #,##0.00_);_(* (#,##0.00);_(* ""-""??_);_(@_)"
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Puts all ticked columns into one new sheet through a single query after the same checks as
    ''' the main OK handler, then closes the form.
    ''' </summary>
    Private Sub Btn_OK_Click_1(sender As Object, e As EventArgs)
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        pathname = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
        Try
            If CboSplitBy.SelectedItem.ToString = "--Please Select Worksheet Name--" Then
                MessageBox.Show("Please select valid worksheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If Chk_SelectCommomCol.Items.Count = 0 Then
                MessageBox.Show("Please select commom column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.DialogResult = Windows.Forms.DialogResult.None
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Exit Sub
            End If
            Dim CheckState As Integer = 0
            For i As Integer = 0 To Chk_SelectCommomCol.Items.Count - 1
                If Chk_SelectCommomCol.GetItemChecked(i) = True Then
                    CheckState = 1
                End If
            Next
            If CheckState <> 1 Then
                MessageBox.Show("Please select commom column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Show()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Exit Sub
            End If
            If Trim(Txt_NoOfWorksheet.Text) = "" Then
                MessageBox.Show("Please enter No. of Worksheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            STartProgressBar()
            Try
                For i As Integer = 0 To Chk_SelectCommomCol.CheckedItems.Count - 1
                    SelectedFields = SelectedFields & "[" & Chk_SelectCommomCol.CheckedItems(i).ToString & "]" & ","
                Next
                Dim FinalSql As String = Nothing
                ' TrimEnd drops the trailing comma, so [A],[B], becomes [A],[B].
                SelectedFields = SelectedFields.TrimEnd(",")
                FinalSql = "Select " & SelectedFields & " FROM [" & CboSplitBy.SelectedItem.ToString() & "$]"
                ExtractFields(FinalSql)
                EndProgressBar()
                Me.Close()
            Catch ex As Exception
                EndProgressBar()
            End Try
            EndProgressBar()
        Catch ex As Exception
        End Try
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub


    ''' <summary>
    ''' The folder, file name and browse controls are shown only when output goes to a new workbook.
    ''' </summary>
    Private Sub Rb_NewWorkbook_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_NewWorkbook.CheckedChanged
        Try
            If Rb_NewWorkbook.Checked Then
                Label3.Visible = True
                Txt_TempName.Visible = True
                Txt_ExistingLocation.Visible = True
                Btn_SelectPath.Visible = True
            Else
                Label3.Visible = False
                Txt_TempName.Visible = False
                Txt_ExistingLocation.Visible = False
                Btn_SelectPath.Visible = False
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Btn_SelectPath_Click(sender As Object, e As EventArgs) Handles Btn_SelectPath.Click
        Try
            ' Only an OK result replaces the folder text.
            If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
                Txt_ExistingLocation.Text = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Records a multiple-column split as a template step instead of running it: clears shared
    ''' settings, validates the inputs, and packs the per-sheet column lists and sheet names into
    ''' ALgLowerBound and AlgUpperBound before AddTo_TemplateLog.
    ''' </summary>
    Private Sub LoadTo_eC_Template()
        Try
            EmptyGlobalVariables()
            EmptyAuditLogVariables()
            Try
                ' The comparison converts the trimmed text to a number: more than 8 sheets is
                ' refused, and empty or non-numeric text throws, which the outer Catch turns into
                ' a silent return.
                If Trim(Txt_NoOfWorksheet.Text) > 8 Then
                    MessageBox.Show("Only 8 sheets allowed to create.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If Chk_SelectColumn.Checked = False Then
                    MessageBox.Show("Please select columns to display.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' The number of sheet names collected must equal the requested count; the empty If
                ' branch is the passing case.
                If Split_ByColumn_WorkShtName.Count = CDbl(Trim(Txt_NoOfWorksheet.Text)) Then
                Else
                    MessageBox.Show("No.of Worksheets and Selected column name count are mismatching.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If CboSplitBy.SelectedItem.ToString = "--Please Select Worksheet Name--" Then
                    MessageBox.Show("Please select valid worksheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If Chk_SelectCommomCol.Items.Count = 0 Then
                    MessageBox.Show("Please select commom column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If
                ' The text already passed the numeric comparison above, so converting it to an
                ' Integer here succeeds.
                Dim SNo As Integer = Txt_NoOfWorksheet.Text
                Try
                    ' For each sheet the common columns plus its own extra columns are appended to
                    ' ALgLowerBound with "%" after each; common [ID] with extras [Amt] and [Qty]
                    ' gives [ID],[Amt]%[ID],[Qty]% before the trim below.
                    For i As Integer = 0 To SNo - 1
                        SelectedFields = Nothing
                        For j As Integer = 0 To Chk_SelectCommomCol.CheckedItems.Count - 1
                            SelectedFields = SelectedFields & "[" & Chk_SelectCommomCol.CheckedItems(j).ToString & "]" & ","
                        Next
                        If i = 0 Then
                            SelectedFields = SelectedFields & Split_ByColumn_CommonCol1
                        ElseIf i = 1 Then
                            SelectedFields = SelectedFields & Split_ByColumn_CommonCol2
                        ElseIf i = 2 Then
                            SelectedFields = SelectedFields & Split_ByColumn_CommonCol3
                        ElseIf i = 3 Then
                            SelectedFields = SelectedFields & Split_ByColumn_CommonCol4
                        ElseIf i = 4 Then
                            SelectedFields = SelectedFields & Split_ByColumn_CommonCol5
                        ElseIf i = 5 Then
                            SelectedFields = SelectedFields & Split_ByColumn_CommonCol6
                        ElseIf i = 6 Then
                            SelectedFields = SelectedFields & Split_ByColumn_CommonCol7
                        ElseIf i = 7 Then
                            SelectedFields = SelectedFields & Split_ByColumn_CommonCol8
                        End If
                        ALgLowerBound = ALgLowerBound & SelectedFields & "%"
                    Next
                Catch ex As Exception
                End Try

                Try
                    ' Sheet names are joined the same way, so entry n of ALgLowerBound pairs with
                    ' entry n of AlgUpperBound.
                    For Each lst In Split_ByColumn_WorkShtName
                        AlgUpperBound = AlgUpperBound & lst & "%"
                    Next
                Catch ex As Exception
                End Try
                Try
                    ' Only the trailing separators are removed; the inner ones keep the entries
                    ' apart.
                    ALgLowerBound = ALgLowerBound.TrimEnd("%")
                    AlgUpperBound = AlgUpperBound.TrimEnd("%")
                Catch ex As Exception
                End Try
                Try
                    ' A fresh copy of gCFAllFields becomes the display field list.
                    gRESelFld_ToDis = New ArrayList
                    For i As Integer = 0 To gCFAllFields.Count - 1
                        gRESelFld_ToDis.Add(gCFAllFields(i))
                    Next
                Catch ex As Exception

                End Try
                ' For this function gReFirstFld carries the sheet count and GFName the function
                ' tag; both are copied into the ALg* fields below along with the other g*
                ' settings.
                gReFirstFld = SNo
                GFName = "SplitBy-Columns"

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


                ' The template log entry is written only in template, trend-line or background
                ' mode.
                If eCTemp = "Yes" Or BG_TrendLine_Status = "Yes" Or Svr_sCAAT_Work_In_Background = True Then
                    temp_GFunName = "SplitBy-Columns"
                    AddTo_TemplateLog(1)
                End If
            Catch ex As Exception
            End Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills the checklist for a server table from INFORMATION_SCHEMA.COLUMNS. The first query
    ''' gives the plain name list; the second reads names with their types, and each type branch,
    ''' Case Else included, adds the name the same way.
    ''' </summary>
    Private Sub ReadColumn_SQL()
        Try
            Dim DropList As New ArrayList
            Try
                Dim ssReader As IDataReader
                ' Single quotes in the table name are doubled so the name stays inside the string
                ' literal.
                ssReader = ExecuteReader("Select COLUMN_NAME From INFORMATION_SCHEMA.COLUMNS  Where TABLE_NAME = '" & CboSplitBy.SelectedItem.ToString().Replace("'", "''") & "' ", CommandType.Text)
                While ssReader.Read
                    DropList.Add(ssReader(0))
                End While
                ssReader.Close()
            Catch ex As Exception
            End Try
            Try
                Dim AryActualS As New ArrayList
                Chk_SelectCommomCol.Items.Clear()
                setabname = CStr(CboSplitBy.SelectedItem)
                Dim sReader As IDataReader
                sReader = ExecuteReader("Select COLUMN_NAME,DATA_TYPE  From INFORMATION_SCHEMA.COLUMNS  where TABLE_NAME = '" & setabname.Replace("'", "''") & "' ", CommandType.Text)
                While sReader.Read
                    Dim TName As String = Nothing
                    TName = sReader(1)
                    Select Case LCase(TName)
                        Case "float", "smallint", "bigint", "int", "real", "tinyint"  'float,smallint,bigint,int,real,tinyint
                            Chk_SelectCommomCol.Items.Add(sReader(0))
                            AryActualS.Add(sReader(0))
                        Case "money"
                            Chk_SelectCommomCol.Items.Add(sReader(0))
                            AryActualS.Add(sReader(0))
                        Case "varchar", "nvarchar", "char", "ntext", "text", "nchar"  'varchar,nvarchar,char,ntext,text,nchar
                            Chk_SelectCommomCol.Items.Add(sReader(0))
                            AryActualS.Add(sReader(0))
                        Case "datetime", "date"  'datetime,date
                            Chk_SelectCommomCol.Items.Add(sReader(0))
                            AryActualS.Add(sReader(0))
                        Case Else
                            Chk_SelectCommomCol.Items.Add(sReader(0))
                            AryActualS.Add(sReader(0))
                    End Select


                End While
                sReader.Close()
                ' When both counts agree the list is rebuilt from the first query's names, in the
                ' order that query returned them.
                If AryActualS.Count = DropList.Count Then
                    Chk_SelectCommomCol.Items.Clear()
                    For i As Integer = 0 To DropList.Count - 1
                        Chk_SelectCommomCol.Items.Add(DropList(i).ToString)
                    Next
                End If
                ' The placeholder still runs both queries but leaves the Select All box untouched.
                If CboSplitBy.SelectedItem.ToString = "----Please Select Table Name----" Then Exit Sub
                Chk_SelectAll.Checked = True

            Catch ex As Exception
            End Try
        Catch ex As Exception
            EndProgressBar()
        End Try
    End Sub
    ''' <summary>
    ''' Writes the first table of cDs to a new sheet after the active sheet, named from GFName, and
    ''' records it in AryClassifyFld and AryClassifyDel. Data goes in twice: cell by cell, then as a
    ''' clipboard paste of the bound grid over the same rows, so the pasted text is what remains.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet()
        Dim f1 As New FrmNavigate
        With f1
            ' A separate FrmNavigate grid is bound to the table so its clipboard export can be
            ' used; an empty grid ends here with no sheet added.
            If cDs.Tables(0).Rows.Count <> 0 Then
                f1.DataGridView1.DataSource = cDs.Tables(0)
            End If
            If f1.DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Add with the After argument places the new sheet after the currently active sheet
            ' and activates it.
            Dim asd = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
            Dim shname As String = GFName
            Dim stname As String = Nothing
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = shname
                stname = shname
            Catch
                Globals.ThisAddIn.Application.ActiveSheet.Name = ListOfSheetNames(shname)
                stname = Globals.ThisAddIn.Application.ActiveSheet.Name
            End Try
            AryClassifyFld.Add(stname)
            AryClassifyDel.Add(stname)
            ' Row 1 receives the DataTable column names.
            For j As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, j + 1).value = cDs.Tables(0).Columns(j).ToString
            Next
            ' Data starts at sheet row 2 under the header; a cell that fails still has its raw
            ' value written in the Catch.
            For i As Integer = 0 To f1.DataGridView1.Rows.Count - 1
                Try
                    Dim sVal As String = Nothing
                    For j As Integer = 0 To f1.DataGridView1.Columns.Count - 1
                        Try
                            sVal = f1.DataGridView1.Rows(i).Cells(j).Value.ToString
                            ' Values containing a dot are parsed as Decimal and written back in
                            ' "n" format, so with en-US settings 1234.5 becomes 1,234.50; the
                            ' formatted text is stored in the grid cell too, so the later paste
                            ' carries it. Text that does not parse is written unchanged.
                            If sVal.Contains(".") Then
                                Try
                                    Dim tt As Decimal = CDec(sVal)
                                    f1.DataGridView1.Rows(i).Cells(j).Value = String.Format("{0:n}", tt)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1).value = f1.DataGridView1.Rows(i).Cells(j).Value
                                Catch ex As Exception
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1).value = f1.DataGridView1.Rows(i).Cells(j).Value
                                End Try
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1).value = f1.DataGridView1.Rows(i).Cells(j).Value
                            End If
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, j + 1).value = f1.DataGridView1.Rows(i).Cells(j).Value
                        End Try
                    Next
                Catch ex As Exception
                End Try
            Next
            Dim oSheet = Globals.ThisAddIn.Application.ActiveSheet
            ' Missing.Value fills the optional second cell argument of Range.
            Dim Missing As Object = System.Reflection.Missing.Value
            With oSheet
                .Range("A1", Missing).EntireRow.Font.Bold = True
            End With
            ' Copies the grid without headers as Unicode text and pastes it from A2 down to row
            ' RowCount+1 over ConvertToLetter(ColumnCount) columns; the clipboard is cleared
            ' afterwards.
            f1.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            f1.DataGridView1.SelectAll()
            Dim dataObj As DataObject = f1.DataGridView1.GetClipboardContent()
            Dim ss = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
            Clipboard.SetText(ss, TextDataFormat.UnicodeText)
            With oSheet
                .Range("A2:" & ConvertToLetter(f1.DataGridView1.ColumnCount) & f1.DataGridView1.RowCount + 1, Missing).Select()
                .Paste()
            End With
            Clipboard.Clear()
            ' After the release, the calls below reach the sheet through a fresh ActiveSheet
            ' reference.
            releaseObject1(oSheet)
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.Cells(1, 1).Select()
            ' Closes this form and disposes the grid form once the sheet is written.
            Me.Close()
            f1.Hide()
            f1.Dispose()
            f1 = Nothing
            Me.Cursor = Cursors.Default
        End With
    End Sub
    ''' <summary>
    ''' Opens the tip dialog modally and disposes it when it closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using f8 As New Frm_TipOftheDay()
            f8.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Single-column mode hides the sheet count and ticks all columns.
    ''' </summary>
    Private Sub Rb_SingleColumn_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_SingleColumn.CheckedChanged
        If Rb_SingleColumn.Checked = True Then
            Label8.Visible = False
            Label2.Visible = False
            Txt_NoOfWorksheet.Visible = False
            GroupBox2.Text = "Select Columns :"
            Chk_SelectAll.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Multiple-column mode shows the sheet count and unticks all columns so the user picks the
    ''' common ones.
    ''' </summary>
    Private Sub Rb_MultipleCol_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_MultipleCol.CheckedChanged
        If Rb_MultipleCol.Checked = True Then
            Label8.Visible = True
            Label2.Visible = True
            Txt_NoOfWorksheet.Visible = True
            GroupBox2.Text = "Select Common Columns :"
            Chk_SelectAll.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Builds one sheet per name in SplitSheetByMultipleCol_WSName, each with the common columns in
    ''' gReFirstFld plus the matching entry of SplitSheetByMultipleCol_Flds; [ID] with [Amt] gives
    ''' Select [ID],[Amt] FROM [Data$]. An index past the end of Flds throws to the caller, which in
    ''' Btn_OK_Click moves to the Alerts path.
    ''' </summary>
    Private Sub SplitSheetByColumns_InMultiple()

        Dim FlName As String = Nothing
        For i As Integer = 0 To SplitSheetByMultipleCol_WSName.Count - 1
            FlName = gReFirstFld & "," & SplitSheetByMultipleCol_Flds(i).ToString
            Qry = "Select " & FlName & " FROM [" & CboSplitBy.SelectedItem.ToString() & "$]"
            GFName = SplitSheetByMultipleCol_WSName(i).ToString
            ExtractFields(Qry)
        Next
    End Sub

    ''' <summary>
    ''' Batch form of the split: for each workbook in eLambda_WorkbookNames and each sheet in
    ''' eLambda_WorksheetNames that it contains, runs the same split and, for new-workbook output,
    ''' saves a copy. AryClassifyFld and AryClassifyDel are cleared once at the start, so names from
    ''' one sheet are still listed for the next.
    ''' </summary>
    Private Sub eLambda_SplitSheetByColumn_Function()
        STartProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        pathname = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
        Dim xWb As String = Nothing
        xWb = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        AryClassifyFld.Clear()
        AryClassifyDel.Clear()
        Try
            If Rb_NewWorkbook.Checked = True Then
                If Txt_ExistingLocation.Text = "" Then
                    EndProgressBar()
                    MessageBox.Show("Please enter workbook path to save this file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf Txt_TempName.Text = "" Then
                    EndProgressBar()
                    ErrorProvider1.SetError(Txt_TempName, "Please enter workbook name to save this file")
                    Exit Sub
                End If
            End If
        Catch ex As Exception
        End Try
        If CboSplitBy.SelectedItem.ToString = "--Please Select Worksheet Name--" Then
            EndProgressBar()
            MessageBox.Show("Please select valid worksheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Chk_SelectCommomCol.Items.Count = 0 Then
            EndProgressBar()
            MessageBox.Show("No column avilable to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.DialogResult = Windows.Forms.DialogResult.None
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Exit Sub
        End If
        Dim CheckState As Integer = 0
        For i As Integer = 0 To Chk_SelectCommomCol.Items.Count - 1
            If Chk_SelectCommomCol.GetItemChecked(i) = True Then
                CheckState = 1
            End If
        Next
        For NoSh As Integer = 0 To eLambda_WorkbookNames.Count - 1
            Dim WBname As String = eLambda_WorkbookNames(NoSh).ToString
            Try
                ' If the window cannot be activated, this workbook is skipped.
                Globals.ThisAddIn.Application.Windows(WBname).Activate()
            Catch ex As Exception
                Continue For
            End Try
            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
            ' Names of this workbook's worksheets, used to pass over listed sheets it does not
            ' contain.
            Dim xlWBas As New ArrayList
            Try
                For Each WorkingShts In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                    xlWBas.Add(WorkingShts.Name)
                Next
            Catch ex As Exception
            End Try
            For j As Integer = 0 To eLambda_WorksheetNames.Count - 1
                Dim shname As String = eLambda_WorksheetNames(j).ToString
                ' A sheet missing from this workbook jumps to SkipEnd, which still saves the
                ' active workbook.
                If xlWBas.Contains(shname) Then
                    WINCER_PF.processThread.Show("Loading """ & shname & """ Results...Please Wait")
                Else
                    GoTo SkipEnd
                End If
                ' The queries below read from the sheet chosen in CboSplitBy; shname decides
                ' whether this step runs and names the saved file.
                tabname = shname & "$"


                ' Single-column and multiple-column handling below follows Btn_OK_Click step for
                ' step, including the Alerts path.
                If Rb_SingleColumn.Checked = True Then
                    If CheckState <> 1 Then
                        EndProgressBar()
                        MessageBox.Show("Please select atleast one column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.Show()
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Exit Sub
                    Else
                        gReFirstFld = ""
                        For i As Integer = 0 To Chk_SelectCommomCol.CheckedItems.Count - 1
                            gReFirstFld = "[" & Chk_SelectCommomCol.CheckedItems(i).ToString & "]"
                            Qry = "Select " & gReFirstFld & " FROM [" & CboSplitBy.SelectedItem.ToString() & "$]"
                            GFName = Chk_SelectCommomCol.CheckedItems(i).ToString
                            ExtractFields(Qry)
                        Next
                    End If
                Else
                    If Rb_MultipleCol.Checked = True Then
                        If CheckState <> 1 Then
                            EndProgressBar()
                            MessageBox.Show("Please select commom column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Me.Show()
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                        If Trim(Txt_NoOfWorksheet.Text) = "" Then
                            EndProgressBar()
                            MessageBox.Show("Please enter No. of Worksheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    End If
                    Try
                        gReFirstFld = ""
                        Split_ByColumn_No_WS = Trim(Txt_NoOfWorksheet.Text)
                        For i As Integer = 0 To Chk_SelectCommomCol.CheckedItems.Count - 1
                            gReFirstFld = gReFirstFld & "[" & Chk_SelectCommomCol.CheckedItems(i).ToString & "]" & ","
                        Next
                        gReFirstFld = gReFirstFld.TrimEnd(",")
                        EndProgressBar()
                        Dim ff As New Frm_SplitSheetByColumns_InMultipleCol()
                        ff.ShowDialog()
                        SplitSheetByColumns_InMultiple()
                    Catch ex As Exception
                        GoTo Alerts
                    End Try
                    GoTo SaveWorkbook
Alerts:
                    If Split_ByColumn_WorkShtName.Count <> CDbl(Trim(Txt_NoOfWorksheet.Text)) Then
                        EndProgressBar()
                        MessageBox.Show("No.of Worksheets and Selected column name count are mismatching.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    STartProgressBar()
                    '..Save Temp WorkSheet
                    AryClassifyFld.Add(CboSplitBy.SelectedItem.ToString)
                    Try
                        Dim Snum As Integer = 0
                        Snum = Trim(Txt_NoOfWorksheet.Text)
                        For i As Integer = 0 To Snum - 1
                            Dim FinalSql As String = Nothing
                            SelectedFields = Nothing
                            For xa As Integer = 0 To Chk_SelectCommomCol.CheckedItems.Count - 1
                                SelectedFields = SelectedFields & "[" & Chk_SelectCommomCol.CheckedItems(xa).ToString & "]" & ","
                            Next
                            If i = 0 Then
                                SelectedFields = SelectedFields & Split_ByColumn_CommonCol1
                            ElseIf i = 1 Then
                                SelectedFields = SelectedFields & Split_ByColumn_CommonCol2
                            ElseIf i = 2 Then
                                SelectedFields = SelectedFields & Split_ByColumn_CommonCol3
                            ElseIf i = 3 Then
                                SelectedFields = SelectedFields & Split_ByColumn_CommonCol4
                            ElseIf i = 4 Then
                                SelectedFields = SelectedFields & Split_ByColumn_CommonCol5
                            ElseIf i = 5 Then
                                SelectedFields = SelectedFields & Split_ByColumn_CommonCol6
                            ElseIf i = 6 Then
                                SelectedFields = SelectedFields & Split_ByColumn_CommonCol7
                            ElseIf i = 7 Then
                                SelectedFields = SelectedFields & Split_ByColumn_CommonCol8
                            End If

                            If Svr_sCAAT_Active = True Then
                                FinalSql = "Select " & SelectedFields & " FROM [" & CboSplitBy.SelectedItem.ToString() & "]"
                                GFName = Split_ByColumn_WorkShtName(i).ToString
                                Dim f2 As New FrmNavigate
                                With f2
                                    cDs.Tables.Clear()
                                    cDs = Svr_FillDataset(FinalSql, CommandType.Text)
                                    If cDs.Tables(0).Rows.Count <> 0 Then
                                        f2.DataGridView1.DataSource = cDs.Tables(0)
                                    End If
                                    If f2.DataGridView1.RowCount = 0 Then
                                        EndPrb()
                                        MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End If
                                    Load_to_Excel_Sheet()
                                End With
                            ElseIf Svr_sCAAT_Active = False Then
                                FinalSql = "Select " & SelectedFields & " FROM [" & CboSplitBy.SelectedItem.ToString() & "$]"
                                GFName = Split_ByColumn_WorkShtName(i).ToString
                                ExtractFields(FinalSql)
                            End If
                        Next
                    Catch ex As Exception
                        EndProgressBar()
                    End Try
                End If
SaveWorkbook:
                Try
                    If Rb_NewWorkbook.Checked = True Then
                        Dim sPath As String = Txt_ExistingLocation.Text + "\"
                        ' The file name joins the sheet, the 1-based workbook position and the
                        ' entered name: sheet Data in the second workbook with name Out gives
                        ' Data_2_Out.xlsx.
                        NewFileName = shname & "_" & (NoSh + 1) & "_" & Txt_TempName.Text + ".xlsx"
                        Dim nos As Integer = 0
                        nos = AryClassifyFld.Count
                        Select Case nos
                            Case 1
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                            Case 2
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                            Case 3
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Copy()
                            Case 4
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Copy()
                            Case 5
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Copy()
                            Case 6
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Copy()
                            Case 7
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Copy()
                            Case 8
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Copy()
                        End Select
                        ChDir(sPath)
                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(sPath & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook)
                    End If
                Catch ex As Exception
                    ' On a failed save the source workbook is reactivated and deletion is skipped
                    ' for this sheet.
                    EndProgressBar()
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Workbooks(xWb).Activate()
                    GoTo SkipEnd
                End Try
                Try
                    ' Deletes the generated sheets from the workbook that was active when the run
                    ' started, named by xWb.
                    If Rb_NewWorkbook.Checked = True Then
                        Globals.ThisAddIn.Application.Workbooks(xWb).Activate()
                        For i As Integer = 0 To AryClassifyDel.Count - 1
                            Dim SName As String = Nothing
                            SName = AryClassifyDel(i).ToString
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.Sheets(SName).Delete()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                        Next
                    End If
                Catch ex As Exception

                End Try
' Reached for every listed sheet, processed or not; the active workbook is saved here and again
' after each workbook.
SkipEnd:
                EndProgressBar()
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Next
        ' Restores alerts and screen updating only after all workbooks are done.
        EndProgressBar()
        Me.Close()
        EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
End Class
