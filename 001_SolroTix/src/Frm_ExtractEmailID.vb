Option Compare Text
Imports System.Data
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports SolroTix.ExtensionMethods
Public Class Frm_ExtractEmailID

#Region "Variable Declaration"
    ''' <summary>
    ''' Full path of the workbook being read; it comes from ActiveWorkbook.FullName for the current
    ''' workbook, or from the browse dialog or path box otherwise.
    ''' </summary>
    Dim pathname As String = Nothing
    ''' <summary>
    ''' Row-1 header texts of the chosen sheet with every "." replaced by "#"; it feeds both checked
    ''' lists, and is rebuilt each time the selected worksheet changes.
    ''' </summary>
    Dim OrderFields As New List(Of String)
    ''' <summary>
    ''' UsedRange row count of the chosen sheet, stored as text through implicit conversion.
    ''' </summary>
    Dim RowCount As String = Nothing
    ''' <summary>
    ''' Holds the last result of IsValidateDomainName; the function returns this field rather than a
    ''' local.
    ''' </summary>
    Dim isDomainExist As Boolean = False
    ''' <summary>
    ''' Names of the generated "EmailId_" columns in creation order; each entry becomes one
    ''' "&lt;&gt; 'eCAATInvalid'" test in the query's WHERE clause.
    ''' </summary>
    Dim TotColumnName As New ArrayList

    ''' <summary>
    ''' Name given to the working copy of the sheet, so that copy can be deleted after export and
    ''' its name handed to the sheet that is then active.
    ''' </summary>
    Dim DeletedWrkShtName As String = Nothing
    ''' <summary>
    ''' Source sheet that is copied again for every domain summary; CheckDomain overwrites it with
    ''' whatever sheet is active when it runs.
    ''' </summary>
    Dim CurrentWorkShtName As String = Nothing

    ''' <summary>
    ''' Sheet that is active after the email export; it is reactivated before each domain summary so
    ''' the summary sheet is added next to it.
    ''' </summary>
    Dim ValidateEmailShtName As String = Nothing
#End Region

#Region "Control Events"
    Private Sub Frm_ExtractEmailID_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Index 2 is the third page; pages after it move down by one.
        TabControl1.TabPages.RemoveAt(2) 'Remove Condition Range Tab(Child TabControl)

        'User-To select QuickTip of the Current Form.
        If GlobalVariable1.eCAAT_BI_SelectState Then
            GlobalVariable1.QuickTip = "Extract Email Ids"
        ElseIf GlobalVariable1.eCAAT_TS_SelectState Then
            GlobalVariable1.QuickTip = "Extract Email Ids"
        Else
            GlobalVariable1.QuickTip = "Extract Email Ids"
        End If

        ' Setting SelectedItem after the list is filled raises SelectedIndexChanged, which loads
        ' the headers. Ticking the display select-all box afterwards therefore finds
        ' Lst_SelInputFld already populated.
        For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
            cb_SelectWorksheet.Items.Add(ws.Name)
        Next
        Dim wsName As String = Globals.ThisAddIn.Application.ActiveSheet.Name

        cb_SelectWorksheet.SelectedItem = wsName
        Chk_LstSelFldSelAll.Checked = True
    End Sub

    ''' <summary>
    ''' Rebuilds both column lists from row 1 of the chosen sheet, reading columns 1 to
    ''' UsedRange.Columns.Count and skipping empty header cells. Any error is swallowed and leaves
    ''' the lists empty.
    ''' </summary>
    Private Sub cb_SelectWorksheet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_SelectWorksheet.SelectedIndexChanged
        OrderFields.Clear()
        Chkl_SelectCols.Items.Clear()
        Lst_SelInputFld.Items.Clear()

        Try
            If rb_CurrentWorkbook.Checked Then
                ' Any failure reading the sheet leaves OrderFields partly or wholly empty without
                ' any message.
                pathname = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                Try
                    RowCount = Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString()).UsedRange.Rows.Count
                    Dim LastColCount As Object = Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString()).UsedRange.Columns.Count
                    Dim Col2 As Object
                    For Col2 = 1 To LastColCount Step 1
                        If Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString()).Cells(1, Col2).value IsNot Nothing Then
                            Dim CelContent As String = Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString()).Cells(1, Col2).value
                            ' Dots in headers are shown as "#", so a header "user.mail" appears as
                            ' "user#mail"; Btn_OK_Click puts the dot back when matching the
                            ' header.
                            CelContent = CelContent.Replace(".", "#")
                            OrderFields.Add(CelContent)
                        End If
                    Next
                Catch ex As Exception
                End Try
            ElseIf rb_SelectWorkbook.Checked Then
                GlobalVariable1.STartProgressBar()

                pathname = txt_WorkbookPath.Text
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                ' The workbook is opened again on every worksheet change, and the Worksheets
                ' lookups that follow resolve against the workbook that is then active.
                Globals.ThisAddIn.Application.Workbooks.Open(pathname)
                Try
                    RowCount = Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString()).UsedRange.Rows.Count
                    Dim LastColCount As Object = Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString()).UsedRange.Columns.Count
                    Dim Col2 As Object
                    For Col2 = 1 To LastColCount Step 1
                        If Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString()).Cells(1, Col2).value IsNot Nothing Then
                            Dim CelContent As String = Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString()).Cells(1, Col2).value
                            CelContent = CelContent.Replace(".", "#")
                            OrderFields.Add(CelContent)
                        End If
                    Next
                Catch ex As Exception
                    GlobalVariable1.EndProgressBar()
                End Try
                GlobalVariable1.EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
            End If

            ' Both lists get identical entries: Chkl_SelectCols chooses the columns to extract
            ' from, and Lst_SelInputFld chooses the columns left on the output sheet.
            For i As Integer = 0 To OrderFields.Count - 1 Step 1
                Chkl_SelectCols.Items.Add(OrderFields(i))
                Lst_SelInputFld.Items.Add(OrderFields(i))
            Next
        Catch ex As Exception
            GlobalVariable1.EndProgressBar()
        End Try
    End Sub

    Private Sub rb_SelectWorkbook_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_SelectWorkbook.CheckedChanged
        If rb_SelectWorkbook.Checked Then
            txt_WorkbookPath.Visible = True
            btn_BrowseWorkbook.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The filter limits the dialog to .xls, .xlsx and .xlsm files. Cancelling the dialog switches
    ''' back to the current-workbook option, whose CheckedChanged handler hides the path box and
    ''' browse button again.
    ''' </summary>
    Private Sub btn_BrowseWorkbook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_BrowseWorkbook.Click
        OpenFileDialog1.Filter = "Excel Files|*.xls;*.xlsx;*.xlsm" 'lets add extension we wanted 
        'Displays an OpenFileDialog so the user can select workbook.
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            GlobalVariable1.STartProgressBar()
            cb_SelectWorksheet.Items.Clear()
            Dim fname As String = OpenFileDialog1.FileName
            txt_WorkbookPath.Text = fname
            pathname = fname

            Try
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.Workbooks.Open(fname) ' Open New Selected Document
                ' The opened workbook's name is kept in GlobalVariable1.ShtName; Btn_Cancel_Click
                ' uses that same global to close a workbook.
                GlobalVariable1.ShtName = Globals.ThisAddIn.Application.ActiveWorkbook.Name ' Selected File name

                For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                    cb_SelectWorksheet.Items.Add(ws.Name)
                Next
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                ' Selecting the first sheet fires SelectedIndexChanged, which reopens the workbook
                ' at pathname and loads that sheet's headers into both lists.
                cb_SelectWorksheet.SelectedIndex = 0
            Catch ex As Exception
                GlobalVariable1.EndProgressBar()
            End Try

            GlobalVariable1.EndProgressBar()
            cb_SelectWorksheet.SelectedIndex = 0
        Else
            rb_CurrentWorkbook.Checked = True
        End If
        GlobalVariable1.EndProgressBar()
    End Sub

    ''' <summary>
    ''' Validates the inputs and then builds the output on a copy of the chosen sheet. Per selected
    ''' column it inserts an "EmailId_" column, fills it, and optionally splits it. It then removes
    ''' the unticked columns, saves, stores the query, runs the result step, removes the working
    ''' copy, and optionally builds the domain summaries. ScreenUpdating and DisplayAlerts are
    ''' restored at the end, or in the outer catch.
    ''' </summary>
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        Try
            'Validate If user has not selected any worksheet from list.

            If rb_SelectWorkbook.Checked = True Then
                If Me.txt_WorkbookPath.Text = "" Then
                    MessageBox.Show("Please select the workbook to perform the function.", "eCAAT,", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            'User-To Check if there is no column selected in CheckBox-List then Message will be show.
            If Chkl_SelectCols.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select the column to extract.", "eCAAT,", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            'User-To Check if there is no column selected in ListBox then Message will be show.
            If Lst_SelInputFld.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select the column to display fields.", "eCAAT,", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim ShtName As String = Nothing
            Dim oldShtName As String = Nothing

            GlobalVariable1.STartProgressBar()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False

            Try
                ' If the chosen sheet cannot be selected, the error is swallowed and everything
                ' that follows works on whatever sheet is active.
                Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString()).select()
                Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString()).Activate()
            Catch ex As Exception
                GlobalVariable1.EndProgressBar()
            End Try

            CurrentWorkShtName = Globals.ThisAddIn.Application.ActiveSheet.Name
            ShtName = Globals.ThisAddIn.Application.ActiveSheet.Name
            Globals.ThisAddIn.Application.Worksheets(ShtName).Select()
            ' Copy with After places the duplicate right after the source and makes it active, so
            ' the rename below applies to the copy and the source sheet stays untouched.
            Globals.ThisAddIn.Application.Worksheets(ShtName).Copy(After:=Globals.ThisAddIn.Application.ActiveSheet)
            ' The copy's name is whatever ListOfSheetNames returns for "Email_" plus the source
            ' name.
            oldShtName = ListOfSheetNames("Email_" + ShtName)
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = oldShtName
                DeletedWrkShtName = oldShtName
            Catch ex As Exception
                GlobalVariable1.EndProgressBar()
            End Try
            ShtName = oldShtName
            Globals.ThisAddIn.Application.Worksheets(ShtName).Select()

            Dim ColumnSelected As New List(Of String)
            'User-to Take Column List (Name of the column) which is checked in Chkl_SelectCols and store ListofColumn(ColumnSelected)
            For i = 0 To Chkl_SelectCols.CheckedItems.Count - 1
                ColumnSelected.Add(Chkl_SelectCols.CheckedItems.Item(i).ToString)
            Next

            Dim ListOfColumn As New List(Of String)

            TotColumnName.Clear()

            Try
                Dim Column As String = Nothing
                ' Row and column extents are read once from the copy; inserting columns later does
                ' not change the row count.
                Dim LastRow As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim LastColCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                Dim ColPosi As Object
                For j = 0 To ColumnSelected.Count - 1
                    Column = ColumnSelected(j).ToString
                    Try
                        ' Match returns the 1-based column position of the header in row 1 and
                        ' raises an error when nothing matches. So the "#" form is tried first and
                        ' the "." form second: "a#b" finds a header "a.b" only on the second try.
                        ColPosi = Globals.ThisAddIn.Application.WorksheetFunction.Match(Column, Globals.ThisAddIn.Application.Sheets(ShtName).Rows(1), 0)
                    Catch ex As Exception
                        ColPosi = Globals.ThisAddIn.Application.WorksheetFunction.Match(Column.Replace("#", "."), Globals.ThisAddIn.Application.Sheets(ShtName).Rows(1), 0)
                    End Try
                    Dim rng1 As Range
                    With Globals.ThisAddIn.Application.Worksheets(ShtName).Select
                        ' rng1 spans rows 2 to LastRow of the source column. The insert below
                        ' happens to its right, so the range keeps pointing at the source data.
                        rng1 = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, ColPosi), Globals.ThisAddIn.Application.Cells(LastRow, ColPosi))
                    End With
                    ' The blank column goes directly right of the source column. Later columns
                    ' shift right, which is why each pass looks up its header again with Match.
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(ColPosi + 1).Select()
                    Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlInsertShiftDirection.xlShiftToRight)
                    rng1.Select()

                    Dim OrgEmailAdd As String = Nothing
                    Dim ExtEmailAdd As String = Nothing

                    ' The header keeps the "#" form of the name, for example "EmailId_a#b", and
                    ' TotColumnName records exactly that text for the query.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColPosi + 1).Value = "EmailId_" + Column
                    TotColumnName.Add("EmailId_" + Column)

                    For Each rn As Range In rng1
                        OrgEmailAdd = ""
                        ' Assigning Value to a String converts numbers to text, and an empty cell
                        ' gives Nothing.
                        ExtEmailAdd = rn.Value

                        Dim LastCharacter As String = Nothing
                        Try
                            ' Option Compare Text makes the string comparisons in this file
                            ' case-insensitive. On an empty value, Substring throws and the catch
                            ' lets the row fall through to the Nothing test. A value ending in "."
                            ' is marked invalid and skipped.
                            LastCharacter = ExtEmailAdd.Substring(ExtEmailAdd.Length - 1)
                            If LastCharacter = "." Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(rn.Row, ColPosi + 1).Value = "eCAATInvalid"
                                Continue For
                            End If
                        Catch ex As Exception
                        End Try

                        ' In Visual Basic, comparing a String to Nothing with = is also true for
                        ' "", so empty cells take this branch.
                        If ExtEmailAdd = Nothing Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(rn.Row, ColPosi + 1).Value = "eCAATInvalid"
                        Else
                            Dim EmailAdd As String() = ExtractEmailAddressesFromString(ExtEmailAdd)
                            For i As Integer = 0 To EmailAdd.Count - 1 Step 1
                                OrgEmailAdd = OrgEmailAdd + "," + EmailAdd(i).ToString
                            Next
                            If Chk_ValidateDomain.Checked Then
                                Try
                                    ' The regex is anchored with ^ and $ and is tested against the
                                    ' whole joined text, so only a cell that yields a single
                                    ' address can pass this format check.
                                    Dim domainName As String = OrgEmailAdd.TrimStart(",")
                                    Dim emailRegex As New Regex( _
                                      "^([\w-\.]+)@((\[[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.)|(([\w-]+\.)+))([a-zA-Z]{2,4}|[0-9]{1,3})(\]?)$")
                                    Dim isValidFormat As Boolean = emailRegex.IsMatch(domainName)

                                    Dim DomainNameFromEmail As String = Nothing
                                    Try
                                        ' MailAddress parses the text and exposes its Host. If it
                                        ' cannot parse the text, the row is marked invalid and the
                                        ' loop moves to the next cell.
                                        Dim mailadres As New System.Net.Mail.MailAddress(domainName.Trim)
                                        DomainNameFromEmail = mailadres.Host
                                    Catch ex As Exception
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(rn.Row, ColPosi + 1).Value = "eCAATInvalid"
                                        Continue For
                                    End Try


                                    If Not (isValidFormat) Then
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(rn.Row, ColPosi + 1).Value = "eCAATInvalid"
                                        Continue For
                                    ElseIf IsValidateDomainName(DomainNameFromEmail) Then
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(rn.Row, ColPosi + 1).Value = OrgEmailAdd.TrimStart(",")
                                    Else
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(rn.Row, ColPosi + 1).Value = "eCAATInvalid"
                                        Continue For
                                    End If
                                Catch ex As Exception
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(rn.Row, ColPosi + 1).Value = "eCAATInvalid"
                                End Try
                            End If


                            ' Rows that leave through Continue For never reach here; any other row
                            ' ends with its joined addresses, or with "eCAATInvalid" when no
                            ' address matched.
                            If OrgEmailAdd = "" Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(rn.Row, ColPosi + 1).Value = "eCAATInvalid"
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(rn.Row, ColPosi + 1).Value = OrgEmailAdd.TrimStart(",")
                            End If

                        End If

                    Next
                    ' MultipleColumns renames the split columns "EmailId_<name>1",
                    ' "EmailId_<name>2" and so on. The last entry is renamed to the first of
                    ' these, so only that column enters the WHERE clause.
                    If rb_resultForm.Checked = True Then
                        MultipleColumns("EmailId_" + Column)
                        TotColumnName(TotColumnName.Count - 1) = "EmailId_" + Column + "1"
                    End If
                Next

                Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()

                Try
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    ' Each field left unticked in Lst_SelInputFld has its header found in row 1
                    ' with a whole-cell, case-insensitive Find, and its column is deleted. Any
                    ' failure ends the whole loop through the catch.
                    For i = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(i) Then
                        Else
                            Dim ColName As String = Lst_SelInputFld.Items(i).ToString
                            Globals.ThisAddIn.Application.Rows("1:1").Select()

                            Globals.ThisAddIn.Application.Selection.Find(What:=ColName, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                            ' The selected header's address, passed through REMOVEALPHA, is used
                            ' as both ends of the column range that is deleted.
                            Dim ColPosition As String = Globals.ThisAddIn.Application.Selection.Address
                            ColPosition = REMOVEALPHA(ColPosition)
                            'Delete Column which header is not exist into input Field CheckBox list
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(ColPosition & ":" & ColPosition).EntireColumn.Delete()
                            Globals.ThisAddIn.Application.Range("A1").Select()
                        End If
                    Next
                Catch ex As Exception
                    GlobalVariable1.EndProgressBar()
                End Try
                GlobalVariable1.EndProgressBar()

                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()

                Globals.ThisAddIn.Application.Cells(1, 1).Select()
                WINCER_PF.processThread.Show("Extracting Email Ids...Please Wait")
                Globals.ThisAddIn.Application.ScreenUpdating = False
                ' tabname is the sheet name plus "$", the form used to name a worksheet as a table
                ' in a SQL query against a workbook. Saving writes the new columns into the file
                ' whose path s holds.
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                tabname = (Globals.ThisAddIn.Application.ActiveSheet.Name & "$")
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                'where To set value.
                gReActualcond = ""
                ' Each generated column adds "[name] <> 'eCAATInvalid' Or ", so a row is kept when
                ' any of its email columns is valid.
                For i As Integer = 0 To TotColumnName.Count - 1 Step 1
                    gReActualcond = gReActualcond + "[" + TotColumnName(i).ToString + "] <> 'eCAATInvalid' Or "
                Next
                ' The four trims peel the trailing space, "r", "O" and space. For example,
                ' "[EmailId_Mail] <> 'eCAATInvalid' Or " becomes "[EmailId_Mail] <>
                ' 'eCAATInvalid'".
                gReActualcond = gReActualcond.TrimEnd(Chr(&H20))
                gReActualcond = gReActualcond.TrimEnd(Chr(114))
                gReActualcond = gReActualcond.TrimEnd(Chr(79))
                gReActualcond = gReActualcond.TrimEnd(Chr(&H20))

                Dim str As String = ("Select * From " + "[" + tabname + "]" + " Where " + gReActualcond & "") 'Query-To sort-the-data
                gREQryStr = str
                ' Closing the form does not stop this handler; every remaining step below still
                ' runs.
                Me.Close()

                Try
                    GFName = "Extract Email ID"
                    Dim NavFrmObj As New FrmNavigate
                    With NavFrmObj
                        ' Only when early binding is on: an empty cDs first table produces a bold
                        ' "No Record Found" sheet, named by ListOfSheetNames, after the active
                        ' sheet. Otherwise LoadClassify and ExportToExcel run on a FrmNavigate.
                        If GlobalVariable1.FrmResultsEarlyBinding Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                Try

                                    Dim ws_incurr As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
                                    Dim oldShtName_Incurr As String = Nothing
                                    oldShtName_Incurr = GlobalVariable1.ListOfSheetNames(GFName)
                                    Globals.ThisAddIn.Application.ActiveSheet.Name = oldShtName_Incurr
                                    Globals.ThisAddIn.Application.Range("A1").Select()
                                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "No Record Found"
                                    Globals.ThisAddIn.Application.Columns("A:A").EntireColumn.AutoFit()
                                    Globals.ThisAddIn.Application.Range("A1").Select()

                                    Globals.ThisAddIn.Application.Selection.Font.Bold = True
                                Catch ex As Exception
                                End Try
                            Else
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                .LoadClassify()
                                .ExportToExcel()

                            End If
                        End If
                        Me.Cursor = Cursors.Default
                    End With
                Catch ex As Exception
                End Try

                Try

                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    ' The working copy is deleted, and whichever sheet Excel activates afterwards
                    ' takes its name. Errors are ignored.
                    Globals.ThisAddIn.Application.Sheets(DeletedWrkShtName).Delete()
                    Globals.ThisAddIn.Application.ActiveSheet.Name = DeletedWrkShtName
                Catch ex As Exception
                End Try

                Try
                    Globals.ThisAddIn.Application.Cells.Select()
                    ' Clears every whole-cell "eCAATInvalid" marker left on the active sheet.
                    Globals.ThisAddIn.Application.Selection.Replace(What:="eCAATInvalid", Replacement:="", LookAt:=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows _
                                                                    , MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                Catch ex As Exception
                End Try

                Globals.ThisAddIn.Application.Range("A2").Select()

                ' Remembered so each domain summary can be placed next to this sheet.
                ValidateEmailShtName = Globals.ThisAddIn.Application.ActiveSheet.Name


                Try
                    If Chk_DomainSummary.Checked Then

                        Dim NewColNameav2 As String = Nothing
                        ' For each extracted column, a fresh copy of the source sheet named
                        ' "<column>DomainSummary" is split at "@" and queried. The copy is then
                        ' deleted, and its name is given to the sheet active after deletion.
                        For avv2 As Integer = 0 To Chkl_SelectCols.CheckedItems.Count - 1 Step 1
                            Globals.ThisAddIn.Application.Worksheets(CurrentWorkShtName).Select()
                            Globals.ThisAddIn.Application.Worksheets(CurrentWorkShtName).Copy(After:=Globals.ThisAddIn.Application.ActiveSheet)
                            Dim sCol As String = Chkl_SelectCols.CheckedItems.Item(avv2).ToString
                            Globals.ThisAddIn.Application.ActiveSheet.Name = sCol + "DomainSummary"

                            Dim LastRowTot As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                            Globals.ThisAddIn.Application.Rows("1:1").Select()

                            Globals.ThisAddIn.Application.Selection.Find(What:=sCol, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                            NewColNameav2 = Globals.ThisAddIn.Application.Selection.Address

                            NewColNameav2 = REMOVEALPHA(NewColNameav2)
                            Globals.ThisAddIn.Application.Range("" & NewColNameav2 + "2" & ":" & NewColNameav2 & "" & LastRowTot & "").Select()


                            Globals.ThisAddIn.Application.Selection.TextToColumns(Destination:=Globals.ThisAddIn.Application.Range("" & NewColNameav2 + "2" & ""), DataType:=XlTextParsingType.xlDelimited, TextQualifier _
                                    :=XlTextQualifier.xlTextQualifierDoubleQuote, ConsecutiveDelimiter:=False, Tab:=False, _
                                    Semicolon:=False, Comma:=False, Space:=False, Other:=True, OtherChar:="@" _
                                    , TrailingMinusNumbers:=True)


                            Globals.ThisAddIn.Application.Range("" & NewColNameav2 + "1" & "").Select()
                            Dim ColNoav As Integer
                            ' If sCol sits at zero-based position k in gCFOrderFields, the
                            ' "Domain" header goes in column k + 2, one to the right of column k +
                            ' 1. If no entry matches, ColNoav stays 0.
                            For iinp As Integer = 0 To gCFOrderFields.Count - 1 Step 1
                                If gCFOrderFields(iinp).ToString = sCol Then
                                    ColNoav = iinp + 2
                                End If
                            Next
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColNoav).Select()
                            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Domain"

                            Try
                                WINCER_PF.processThread.Show("Extracting Domain Summary...Please Wait")
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                                tabname = (Globals.ThisAddIn.Application.ActiveSheet.Name & "$")

                                ' Groups the copy by the Domain column, sorted ascending. isnull
                                ' yields a value for every row, so CountOfDomain is the row count
                                ' of each group.
                                Dim strDomain As String = ("Select [Domain] as [Domain],COUNT(isnull([Domain])) as CountOfDomain  FROM " + "[" + tabname + "] " + " Group By  [Domain] Order By [Domain] Asc")
                                gREQryStr = strDomain
                                Me.Close()


                                Try
                                    ' Reactivating the email result sheet makes DomainSummary add
                                    ' its new sheet after it.
                                    Globals.ThisAddIn.Application.Sheets(ValidateEmailShtName).Activate()
                                    GFName = "Extract Email ID"
                                    Dim NavFrmObj As New FrmNavigate
                                    With NavFrmObj
                                        If GlobalVariable1.FrmResultsEarlyBinding Then
                                            If cDs.Tables(0).Rows.Count = 0 Then
                                                Try

                                                    Dim ws_incurr As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
                                                    Dim oldShtName_Incurr As String = Nothing
                                                    oldShtName_Incurr = GlobalVariable1.ListOfSheetNames(GFName)
                                                    Globals.ThisAddIn.Application.ActiveSheet.Name = oldShtName_Incurr
                                                    Globals.ThisAddIn.Application.Range("A1").Select()
                                                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "No Record Found"
                                                    Globals.ThisAddIn.Application.Columns("A:A").EntireColumn.AutoFit()
                                                    Globals.ThisAddIn.Application.Range("A1").Select()

                                                    Globals.ThisAddIn.Application.Selection.Font.Bold = True
                                                Catch ex As Exception
                                                End Try
                                            Else
                                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                                DomainSummary()


                                            End If
                                        End If
                                        Me.Cursor = Cursors.Default
                                    End With
                                Catch ex As Exception
                                    GlobalVariable1.EndProgressBar()
                                End Try
                            Catch ex As Exception
                            End Try

                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.Sheets(sCol + "DomainSummary").Delete()
                            Globals.ThisAddIn.Application.ActiveSheet.Name = (sCol + "DomainSummary")
                        Next
                        Try
                            ' CheckDomain runs once, after all summaries, on whichever sheet is
                            ' active at that point.
                            CheckDomain()
                        Catch ex As Exception
                        End Try

                        GlobalVariable1.EndProgressBar()
                    End If
                Catch ex As Exception
                End Try
                GlobalVariable1.EndProgressBar()
                Me.Close()
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
            Catch ex As Exception
                ' Any failure in the main work restores Excel's screen updating and alerts and
                ' shows the error text.
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
                GlobalVariable1.EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
            GlobalVariable1.EndProgressBar()
        Catch ex As Exception
            GlobalVariable1.EndProgressBar()
        End Try
    End Sub

    Private Function ExtractEmailAddressesFromString(ByVal source As String) As String()
        Dim matches As MatchCollection = Regex. _
            Matches(source, "([a-zA-Z0-9_\-\.]+)@([a-zA-Z0-9_\-\.]+)\.([a-zA-Z]{2,})")
        Dim addresses(matches.Count - 1) As String
        For i As Integer = 0 To addresses.Length - 1 Step 1
            addresses(i) = matches(i).Value
        Next
        Return addresses
    End Function

    ''' <summary>
    ''' Spreads comma-separated values in column ColName of the active sheet across neighbouring
    ''' columns. Columns are inserted as wider rows appear, every generated column gets a numbered
    ''' header, and columns that end up with a header only are removed. Every error is swallowed.
    ''' </summary>
    Protected Sub MultipleColumns(ByVal ColName As String)
        Try
            Dim lngLastRow, lngCount As Integer

            lngLastRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            lngCount = 0
            lngCount = Globals.ThisAddIn.Application.WorksheetFunction.Match(ColName, Globals.ThisAddIn.Application.ActiveSheet.Rows(1), 0)

            Dim STRCHK As String = ""
            STRCHK = ","

            ' The separator is a plain comma; RemoveEmptyEntries drops the empty pieces left by
            ' stray or doubled commas.
            Dim splitChars As String() = {LCase(STRCHK)}

            ' intA is the piece count of the current row; intB is the widest row seen so far,
            ' which decides whether more columns must be inserted.
            Dim intA, intB As Integer
            intA = 0
            intB = 0

            Dim intTotcouA As Integer = 0

            ' Row 1 holds headers, so data starts at row 2. A cell read as Nothing makes Split
            ' throw, and the row is skipped.
            For i As Integer = 2 To lngLastRow ' for 1st row as heading row
                Dim c As Object = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, lngCount)
                Dim StrName As String = c.Value()

                Try
                    Dim splitName() As String = StrName.Split(splitChars, StringSplitOptions.RemoveEmptyEntries)
                    intA = splitName.Count
                    ' A single value already sits in the first column, so nothing is written.
                    If intA = 1 Then

                    Else
                        If intA = intB Or intA < intB Then

                            For j As Integer = 0 To splitName.Count - 1

                                c = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, (lngCount + j))
                                c.Value = splitName(j).ToString
                            Next
                        ElseIf intA > intB Then

                            ' With intB = 0 and a first row holding "a,b", two columns are
                            ' inserted after lngCount. "a" goes to lngCount, "b" to lngCount + 1,
                            ' and intB becomes 2; a later three-value row inserts one more column.
                            Dim icount As Integer = 0
                            icount = intA - intB
                            For l As Integer = 1 To icount
                                intTotcouA = intTotcouA + 1
                                Globals.ThisAddIn.Application.ActiveSheet.Columns((lngCount + intB + 1)).Select
                                Globals.ThisAddIn.Application.Selection.Insert(shift:=XlInsertShiftDirection.xlShiftToRight)
                            Next
                            For col As Integer = 0 To splitName.Count - 1
                                c = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, (lngCount + col))
                                c.Value = splitName(col).ToString
                            Next
                            intB = intA
                        End If
                    End If
                Catch ex As Exception

                End Try
            Next

            Dim intTotCou As Integer = 0
            ' The loop runs from 0 to intTotcouA inclusive, so with 2 inserted columns, headers
            ' ColName1, ColName2 and ColName3 go to lngCount through lngCount + 2.
            For i As Integer = 0 To intTotcouA

                intTotCou = intTotCou + 1
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, (lngCount + i)).Value = ColName & CStr(intTotCou)
            Next


            Dim lNGNoOfColumn As Long
            lNGNoOfColumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            ' Scanning right to left keeps the column numbers still to be checked valid as columns
            ' are deleted. A column whose only non-empty cell is a non-blank header is removed.
            For lngFinalPro As Long = lNGNoOfColumn To 1 Step -1
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(lngFinalPro)) = 1 Then
                    If Globals.ThisAddIn.Application.ActiveSheet.cells(1, lngFinalPro).value Is Nothing Then
                    Else
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(lngFinalPro).EntireColumn.Delete()
                    End If
                End If
            Next

            Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()

            Globals.ThisAddIn.Application.Cells(1, 1).select()

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Closes the workbook that is active, but only when a path was typed or browsed, then restores
    ''' Excel's screen updating and alerts.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        'Cancel functionality on click of Cancel Button.
        If (Trim(txt_WorkbookPath.Text) = "") Then
            'Also into this case Workbook will be not open from explorer
        Else
            GlobalVariable1.ShtName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Globals.ThisAddIn.Application.Workbooks(GlobalVariable1.ShtName).Close()
        End If
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Me.Close()
    End Sub
    ''' <summary>
    ''' Picks the help file and topic from the same state flags used on load.
    ''' </summary>
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        Try
            If eCAAT_BI_SelectState Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Extract_Email_Ids.html")
            ElseIf eCAAT_TS_SelectState Then
                Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "ExtractEmailIds.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ExtractEmailIds.html")
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub rb_CurrentWorkbook_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_CurrentWorkbook.CheckedChanged
        txt_WorkbookPath.Visible = False
        btn_BrowseWorkbook.Visible = False
    End Sub
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        'Here Quick Tip show on click of Quick Tip button.
        Using QuickTipForm As New Frm_TipOftheDay
            QuickTipForm.ShowDialog()
        End Using
    End Sub
    ''' <summary>
    ''' Ticks or unticks every entry of the extraction list through SelectAll and UnSelectAll.
    ''' </summary>
    Private Sub chk_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_SelectAll.Click
        If chk_SelectAll.Checked = True Then
            SelectAll(Chkl_SelectCols)
        ElseIf chk_SelectAll.Checked = False Then
            UnSelectAll(Chkl_SelectCols)
        End If
    End Sub

    ''' <summary>
    ''' Same for the display-field list; the Load handler ticks this box, so every field starts
    ''' selected.
    ''' </summary>
    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Lst_SelInputFld)
        ElseIf Chk_LstSelFldSelAll.Checked = False Then
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub
    ''' <summary>
    ''' Returns True when Dns.GetHostEntry resolves the name, and False when the lookup throws, for
    ''' example for an unknown host. Each call is a blocking network lookup.
    ''' </summary>
    Public Function IsValidateDomainName(ByVal domainName As String) As Boolean
        Try

            Dim tDomainCall As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(domainName)
            If tDomainCall IsNot Nothing Then
                isDomainExist = True
            End If
        Catch ex As Exception
            isDomainExist = False
        End Try
        Return isDomainExist
    End Function
    ''' <summary>
    ''' Binds the first table of cDs to DGV_Display, writes its headers and rows to a new sheet
    ''' after the active one, then formats it. The rows are copied as Unicode text through the
    ''' clipboard and pasted from A2.
    ''' </summary>
    Private Sub DomainSummary()
        If cDs.Tables(0).Rows.Count = 0 Then
        Else

            DGV_Display.DoubleBuffered(True) 'For smooth Scrolling
            Try
                DGV_Display.DataSource = cDs.Tables(0).DefaultView


            Catch ex As Exception
                ' If binding fails, each existing column's FillWeight is set to 1 and binding is
                ' tried once more.
                For Each column2 In DGV_Display.Columns
                    column2.fillweight = 1
                Next
                DGV_Display.DataSource = cDs.Tables(0).DefaultView
            End Try
        End If
        Dim title As String
        Dim exlworkbook As Object

        If DGV_Display.RowCount = 0 Then
            GlobalVariable1.EndProgressBar()
            MessageBox.Show("No Records meet the Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Else

            Dim ws_incurr As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

            title = "DomainSummary"
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = title
            Catch ex As Exception
                ' Renaming to a name that already exists throws, so the current second is
                ' appended, giving for example "DomainSummary37".
                Globals.ThisAddIn.Application.ActiveSheet.Name = title & Now.Second
            End Try


            Try
                Delimiters()
            Catch ex As Exception

            End Try

            ' Row 1 receives the grid header texts, which is why the pasted data starts at row 2.
            For ColCount As Integer = 0 To DGV_Display.Columns.Count - 1 Step 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, (ColCount + 1)) = DGV_Display.Columns(ColCount).HeaderText.ToString

            Next ColCount

            exlworkbook = Globals.ThisAddIn.Application.ActiveSheet
            Dim Missing As Object = System.Reflection.Missing.Value
            With exlworkbook
                'Bold the Header 
                .Range("A1", Missing).EntireRow.Font.Bold = True

                ' For the purpose of copy and paste , data shall be stored temporarily in the text
                ' format directly into the Clipboard (which you can see). 

                DGV_Display.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText 'Without Column Headers ,(EnableAlwaysIncludeHeaderText works withcol Headers)
                ' The clipboard text has one line per grid row and tab-separated cells, with
                ' headers excluded by the copy mode set above. It is pasted into A2 through the
                ' column ConvertToLetter returns, on row RowCount + 1.
                DGV_Display.SelectAll()
                Dim contentscount As String = TryCast(DGV_Display.GetClipboardContent.GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(contentscount, TextDataFormat.UnicodeText)

                'paste 
                .Range("A2:" & ConvertToLetter(DGV_Display.ColumnCount) & DGV_Display.RowCount + 1, Missing).Select()
                .Paste()
                Clipboard.Clear()
            End With
            releaseObject1(exlworkbook)
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33


            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.columns.AutoFit


            'Set the max width for each column.
            For columncount2 As Object = 0 To Globals.ThisAddIn.Application.ActiveSheet.UsedRange.columns.count - 1 Step 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, columncount2 + 1).entirecolumn.select()

                If Globals.ThisAddIn.Application.Selection.ColumnWidth > 80 Then
                    Globals.ThisAddIn.Application.Selection.ColumnWidth = 80
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, columncount2 + 1).entirecolumn.WrapText = True
                End If
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, columncount2 + 1).select()
            Next columncount2
            Try
                ' Column A, the domain, is left-aligned; column B, the count, is right-aligned;
                ' the header row is centred.
                Globals.ThisAddIn.Application.ActiveSheet.Range("A2").Select()
                Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                Globals.ThisAddIn.Application.ActiveSheet.Range("B2").Select()
                Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight


                Globals.ThisAddIn.Application.Rows("1:1").Select()
                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.Cells(1, 1).select()
            Catch ex As Exception

            End Try


        End If

    End Sub
    ''' <summary>
    ''' Releases the COM reference for exlworkbook and forces a garbage collection whether or not
    ''' the release succeeded.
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
    ''' On the active sheet, finds the "Domain" header and inserts "Domain_Validation" to its right.
    ''' Each row below is marked "Valid" when the domain resolves through IsValidateDomainName, and
    ''' "Invalid" otherwise. Any error ends the pass silently.
    ''' </summary>
    Private Sub CheckDomain()
        Try


            Dim ShtName As String = Nothing
            Dim oldShtName As String = Nothing

            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False

            CurrentWorkShtName = Globals.ThisAddIn.Application.ActiveSheet.Name
            ShtName = Globals.ThisAddIn.Application.ActiveSheet.Name

            Try
                Dim LastCol As Object = Nothing
                Dim LastRowTot As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim LastPosition As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count


                Dim NewCol As String = "Domain"
                ' Match throws when no "Domain" header exists in row 1, which sends control to the
                ' catch and leaves the sheet unchanged.
                LastCol = Globals.ThisAddIn.Application.WorksheetFunction.Match(NewCol, Globals.ThisAddIn.Application.Sheets(ShtName).Rows(1), 0)
                Dim rng1 As Range
                With Globals.ThisAddIn.Application.Worksheets(ShtName).Select
                    ' The range is taken before the insert, which happens to its right, so it
                    ' keeps pointing at the domain values.
                    rng1 = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, LastCol), Globals.ThisAddIn.Application.Cells(LastRowTot, LastCol))
                End With
                Globals.ThisAddIn.Application.ActiveSheet.Columns(LastCol + 1).Select()
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlInsertShiftDirection.xlShiftToRight)
                rng1.Select()
                Dim ExtEmailAdd As String = Nothing

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastCol + 1).Value = NewCol + "_Validation"


                For Each rn As Range In rng1

                    ExtEmailAdd = rn.Value

                    ' Empty cells, which Nothing also matches here, are marked invalid without a
                    ' lookup; other values are trimmed before the DNS check.
                    If ExtEmailAdd = Nothing Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(rn.Row, LastCol + 1).Value = "Invalid"
                    Else
                        Select Case ExtEmailAdd
                            Case ""
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(rn.Row, LastCol + 1).Value = "Invalid"
                            Case Else
                                If IsValidateDomainName(ExtEmailAdd.Trim) Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(rn.Row, LastCol + 1).Value = "Valid"
                                Else
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(rn.Row, LastCol + 1).Value = "Invalid"
                                End If
                        End Select
                    End If

                Next

                Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
