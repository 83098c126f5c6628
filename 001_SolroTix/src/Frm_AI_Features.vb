' Runs one-click analyses on the active Excel worksheet: classify (group with counts and rounded
' sums), remove duplicates, identify duplicate or unique rows, numeric sequence, per-character
' format profiling, and splitting the data into separate workbooks by field value or by date part.
' The query-based features build a Jet SQL string against the sheet, store it and a function name
' in GlobalVariable1, and call DataSet2ExcelAIFeatures, which passes the work to FrmNavigate; the
' caller then renames the active sheet. The split features read distinct values through OLE DB,
' fill one sheet per value with GlobalVariable1.NewSheet, start a new .xls every 255 groups, and
' finish with index sheets. Most public routines turn off Excel alerts and screen updating first
' and restore them at the end, swallowing exceptions in between. Option Compare Text makes every
' string = and <> comparison here case-insensitive.
Option Compare Text
Imports Microsoft.office.core
Imports excel = Microsoft.Office.Interop.Excel
Imports Microsoft.office.Interop
Imports System.Data.OleDb
Imports WINCER_PF.processThread
Imports System.Text.RegularExpressions
Imports System.IO
Public Class Frm_AI_Features

    ''' <summary>
    ''' These four query fields are rebuilt for each field inside the Perform routines. The text
    ''' that actually runs travels through GlobalVariable1.gREQryStr, so these fields only keep the
    ''' last query built.
    ''' </summary>
    Dim QueryForClassify As String = Nothing
    Dim QueryForIdentifyDuplicates As String = Nothing
    Dim QueryForIdentifyUnique As String = Nothing
    Dim QueryForRemoveDuplicates As String = Nothing
    ''' <summary>
    ''' Holds the name of the source sheet, read once before any result sheet is added. Every query
    ''' in a run therefore keeps reading the source data, even after an export has made another
    ''' sheet active.
    ''' </summary>
    Dim ActShtName As String = Nothing
    ''' <summary>
    ''' Holds the non-date field names that are eligible for format profiling. Load_Formats refills
    ''' it at the start of every Identify_Format call.
    ''' </summary>
    Dim store_CharValues As New ArrayList

    ''' <summary>
    ''' Fills the list with the three texts that Btn_OK_Click compares against. Any change here must
    ''' match those string tests, which ignore case under Option Compare Text.
    ''' </summary>
    Private Sub Frm_AI_Features_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Lst_ListOfFunctions.Items.Clear()
            Lst_ListOfFunctions.Items.Add("Classify")
            Lst_ListOfFunctions.Items.Add("Top / Last 'X'")
            Lst_ListOfFunctions.Items.Add("Identify Duplicates")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        ' Alerts and repainting are off while sheets are created and renamed, so no Excel prompt
        ' interrupts the loop. Both are switched back on after the form closes, even when an
        ' exception was swallowed.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ActShtName = Globals.ThisAddIn.Application.ActiveSheet.Name

        Try

            ' If nothing is selected, SelectedItem is Nothing and ToString throws. The outer Catch
            ' swallows the error, and the form still closes with alerts restored.
            If Lst_ListOfFunctions.SelectedItem.ToString = "Classify" Then
                Try
                    Dim ClassifyOn As String = ""
                    Dim SelectCount As String = ""

                    ' Builds the aggregate list once from the numeric fields and reuses it in
                    ' every per-field query. For example, Amt and Qty give "Round(Sum([Amt]), 2)
                    ' As [SumOfAmt],Round(Sum([Qty]), 2) As [SumOfQty]" once the trailing comma is
                    ' trimmed.
                    For i = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                        If (GlobalVariable1.gCFNum.Contains(GlobalVariable1.gCFOrderFields.Item(i).ToString)) Then
                            SelectCount = SelectCount & "Round(Sum([" & GlobalVariable1.gCFOrderFields.Item(i).ToString & "]), 2) As [SumOf" & GlobalVariable1.gCFOrderFields.Item(i).ToString & "],"
                        End If
                    Next
                    SelectCount = SelectCount.TrimEnd(",")

                    For i = 0 To GlobalVariable1.gCFOrderFields.Count - 1

                        QueryForClassify = ""

                        ' Only string fields become grouping keys. Numeric fields appear only as
                        ' sums, and date fields are left out.
                        If (GlobalVariable1.gCFStr.Contains(GlobalVariable1.gCFOrderFields.Item(i).ToString)) Then
                            ClassifyOn = GlobalVariable1.gCFOrderFields.Item(i).ToString

                            ' For key Region on Sheet1 this produces: Select [Region] As
                            ' ClassifyOn_Region, Count(IsNull([Region])) As CountOfRegion, <sums>
                            ' From [Sheet1$] Group By [Region] Order By [Region] Asc. IsNull
                            ' returns a boolean, which is never Null, so the count covers every
                            ' row of the group, including the group of blank keys.
                            QueryForClassify = QueryForClassify & "Select [" & ClassifyOn & "] As ClassifyOn_" & ClassifyOn & ", " _
                                & "Count(IsNull([" & ClassifyOn & "])) As CountOf" & ClassifyOn & ", " _
                                & SelectCount & " From [" & ActShtName & "$] Group By [" & ClassifyOn & "] Order By [" & ClassifyOn & "] Asc"

                            ' DataSet2ExcelAIFeatures reads both the function name and the query
                            ' from these globals, so both must be set before each call.
                            GlobalVariable1.GFName = "ClassifyWithAI"
                            GlobalVariable1.gREQryStr = QueryForClassify

                            DataSet2ExcelAIFeatures()

                        End If

                    Next
                Catch ex As Exception
                End Try

                ' This message appears whether or not any query ran, because the inner Catch hides
                ' failures from the loop.
                MessageBox.Show("Classify Function", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf Lst_ListOfFunctions.SelectedItem.ToString = "Top / Last 'X'" Then

                ' These two choices only show a message; no query is built for them.
                MessageBox.Show("Top/Last 'X' function", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ElseIf Lst_ListOfFunctions.SelectedItem.ToString = "Identify Duplicates" Then
                MessageBox.Show("Identify Duplicate function", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If
        Catch ex As Exception

        End Try

        ' The form is closed before alerts and screen updating are restored, so the restore
        ' happens on every path through the Try blocks.
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs the same classify flow as the dialog's Classify choice, but needs no list selection.
    ''' Each result sheet is renamed after its key field, for example ClassifyOnRegion.
    ''' </summary>
    Public Sub PerformClassifyDirectly()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ActShtName = Globals.ThisAddIn.Application.ActiveSheet.Name

        Try

            Try
                Dim ClassifyOn As String = ""
                Dim SelectCount As String = ""

                For i = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                    If (GlobalVariable1.gCFNum.Contains(GlobalVariable1.gCFOrderFields.Item(i).ToString)) Then
                        SelectCount = SelectCount & "Round(Sum([" & GlobalVariable1.gCFOrderFields.Item(i).ToString & "]), 2) As [SumOf" & GlobalVariable1.gCFOrderFields.Item(i).ToString & "],"
                    End If
                Next
                SelectCount = SelectCount.TrimEnd(",")

                For i = 0 To GlobalVariable1.gCFOrderFields.Count - 1

                    QueryForClassify = ""

                    If (GlobalVariable1.gCFStr.Contains(GlobalVariable1.gCFOrderFields.Item(i).ToString)) Then
                        ClassifyOn = GlobalVariable1.gCFOrderFields.Item(i).ToString

                        QueryForClassify = QueryForClassify & "Select [" & ClassifyOn & "] As ClassifyOn_" & ClassifyOn & ", " _
                                & "Count(IsNull([" & ClassifyOn & "])) As CountOf" & ClassifyOn & ", " _
                                & SelectCount & " From [" & ActShtName & "$] Group By [" & ClassifyOn & "] Order By [" & ClassifyOn & "] Asc"

                        GlobalVariable1.GFName = "ClassifyWithAI"
                        GlobalVariable1.gREQryStr = QueryForClassify

                        DataSet2ExcelAIFeatures()

                        Try
                            ' Renaming is best effort. If the name is already taken or longer than
                            ' Excel's 31-character limit, the sheet keeps the name it was given
                            ' during the export.
                            Globals.ThisAddIn.Application.ActiveSheet.Name = "ClassifyOn" & ClassifyOn & ""
                        Catch ex As Exception

                        End Try

                    End If

                Next
            Catch ex As Exception
            End Try

            ' Shown even when every query failed, because the inner Catch ends the loop silently.
            MessageBox.Show("Classify result generated successfully.", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception

        End Try

        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Produces one sheet per field, each keeping a single row for every distinct value of that
    ''' field.
    ''' </summary>
    Public Sub PerformRemoveDuplicateDirectly()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ActShtName = Globals.ThisAddIn.Application.ActiveSheet.Name

        Try
            Try
                Dim ClassifyOn As String = ""
                Dim SelectCount As String = ""

                ' Every field is wrapped in First(), for example First([Sheet1$].[Name]) As
                ' [Name]. Grouping by one field then still returns all columns, each taken from
                ' the first row the engine meets in the group.
                For i = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                    Dim FirstFld As String = Nothing
                    FirstFld = GlobalVariable1.gCFOrderFields.Item(i).ToString
                    SelectCount = SelectCount & "First([" & ActShtName & "$].[" & FirstFld & "]) As [" & FirstFld & "],"
                Next
                SelectCount = SelectCount.TrimEnd(",")

                For i = 0 To GlobalVariable1.gCFOrderFields.Count - 1

                    QueryForRemoveDuplicates = ""

                    ClassifyOn = GlobalVariable1.gCFOrderFields.Item(i).ToString

                    ' With fields Id and Name and key Name, this becomes Select First(...[Id]) As
                    ' [Id],First(...[Name]) As [Name] From [Sheet1$] Group By [Sheet1$].[Name].
                    ' Two rows with the same Name therefore collapse into one.
                    QueryForRemoveDuplicates = "Select " & SelectCount & " " & _
                                                "From [" & ActShtName & "$] " & _
                                                "Group By [" & ActShtName & "$].[" & ClassifyOn & "]"

                    GlobalVariable1.GFName = "RemoveDuplicateWithAI"
                    GlobalVariable1.gREQryStr = QueryForRemoveDuplicates

                    DataSet2ExcelAIFeatures()

                    Try
                        ' Result sheets are named RemoveDup_<field>; a rejected name leaves the
                        ' export's own name in place.
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "RemoveDup_" & ClassifyOn & ""
                    Catch ex As Exception

                    End Try

                Next
            Catch ex As Exception
            End Try

            MessageBox.Show("Remove Duplicate result generated successfully.", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception

        End Try

        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Lists, for each field, the complete rows whose value in that field occurs more than once.
    ''' </summary>
    Public Sub PerformIdentifyDuplicates()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ActShtName = Globals.ThisAddIn.Application.ActiveSheet.Name

        Try
            Try
                Dim ClassifyOn As String = ""
                Dim SelectCount As String = ""

                '******************* Newly Added on Jan 14, 2022 *********************'
                For i = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                    Dim ClassifyField As String = Nothing
                    ClassifyField = GlobalVariable1.gCFOrderFields.Item(i).ToString
                    ' Columns are prefixed with the outer alias a so the correlated subquery below
                    ' can tell the outer row apart from the inner Tmp rows.
                    SelectCount = SelectCount & "a.[" & ClassifyField & "],"
                Next
                SelectCount = SelectCount.TrimEnd(",")
                '******************* Ended Here *********************'

                For i = 0 To GlobalVariable1.gCFOrderFields.Count - 1

                    QueryForIdentifyDuplicates = ""

                    ClassifyOn = GlobalVariable1.gCFOrderFields.Item(i).ToString

                    ' The subquery groups the sheet by the key and keeps groups with more than one
                    ' row that match the outer row's key. For example, keys A, A, B return both A
                    ' rows and not B. Ordering by the key keeps duplicates next to each other. A
                    ' Null key never compares equal, so blank keys are not returned.
                    QueryForIdentifyDuplicates = "Select " & SelectCount & " From [" & ActShtName & "$] As a Where [" & ClassifyOn & "] 
                            In (Select [" & ClassifyOn & "] From [" & ActShtName & "$] As Tmp Group By [" & ClassifyOn & "] 
                            Having Count(*) > 1 And [" & ClassifyOn & "] = a.[" & ClassifyOn & "]) Order By [" & ClassifyOn & "]"

                    GlobalVariable1.GFName = "IdentifyDuplicateAI"
                    GlobalVariable1.gREQryStr = QueryForIdentifyDuplicates

                    DataSet2ExcelAIFeatures()

                    Try
                        ' Names such as IdtDup_<field> can exceed 31 characters for long field
                        ' names; the rename failure is swallowed.
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "IdtDup_" & ClassifyOn & ""
                    Catch ex As Exception

                    End Try

                Next
            Catch ex As Exception
            End Try

            MessageBox.Show("Identify Duplicate result generated successfully.", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception

        End Try

        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Public Sub PerformIdentifyUniques()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ActShtName = Globals.ThisAddIn.Application.ActiveSheet.Name

        Try
            Try
                Dim ClassifyOn As String = ""
                Dim SelectCount As String = ""

                For i = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                    Dim ClassifyField As String = Nothing
                    ClassifyField = GlobalVariable1.gCFOrderFields.Item(i).ToString
                    SelectCount = SelectCount & "a.[" & ClassifyField & "],"
                Next
                SelectCount = SelectCount.TrimEnd(",")

                For i = 0 To GlobalVariable1.gCFOrderFields.Count - 1

                    QueryForIdentifyUnique = ""

                    ClassifyOn = GlobalVariable1.gCFOrderFields.Item(i).ToString

                    ' Has the same shape as the duplicate query, but with Count(*) < 2. Keys A, A,
                    ' B therefore return only the B row.
                    QueryForIdentifyUnique = "Select " & SelectCount & " From [" & ActShtName & "$] As a Where [" & ClassifyOn & "] 
                            In (Select [" & ClassifyOn & "] From [" & ActShtName & "$] As Tmp Group By [" & ClassifyOn & "] 
                            Having Count(*) < 2 And [" & ClassifyOn & "] = a.[" & ClassifyOn & "]) Order By [" & ClassifyOn & "]"

                    GlobalVariable1.GFName = "IdentifyUniques"
                    GlobalVariable1.gREQryStr = QueryForIdentifyUnique

                    DataSet2ExcelAIFeatures()

                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "IdtUnique_" & ClassifyOn & ""
                    Catch ex As Exception

                    End Try

                Next
            Catch ex As Exception
            End Try

            MessageBox.Show("Identify Uniques result generated successfully.", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception

        End Try

        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Hands the query held in the globals to a new FrmNavigate and turns its result into a
    ''' worksheet. When FrmResultsEarlyBinding is true and cDs.Tables(0) has no rows, a placeholder
    ''' sheet is built here. When there are rows, LoadClassify and ExportToExcel write them. The
    ''' callers rename whatever sheet is active afterwards.
    ''' </summary>
    Private Sub DataSet2ExcelAIFeatures()

        Dim FNvr As New FrmNavigate

        ' The wait message stays up until one of the EndProgressBar calls below closes it.
        WINCER_PF.processThread.Show("Loading Results...Please Wait")
        With FNvr
            If GlobalVariable1.FrmResultsEarlyBinding Then
                If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                    GlobalVariable1.EndProgressBar()
                    Dim newWorksheet As Object
                    ' Worksheets.Add with only the After argument places the placeholder directly
                    ' after the current sheet and makes it the active sheet.
                    newWorksheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
                    Dim SheetNo As String = GlobalVariable1.GFName
                    ' The GFName set by the caller, for example "IdentifyDuplicateAI", is passed
                    ' to ListOfSheetNames, and the returned text becomes the placeholder's name.
                    Dim nmActSheet As String = GlobalVariable1.ListOfSheetNames(SheetNo)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = nmActSheet
                    Globals.ThisAddIn.Application.Sheets(nmActSheet).Select()

                    Globals.ThisAddIn.Application.Range("A1").Select()
                    Globals.ThisAddIn.Application.Selection.Font.Bold = True
                    ' Row 1 holds only this bold notice, so the result sheet is never left empty.
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "No Record Found"
                    Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Else
                    ' Both lists are emptied before each export, so entries from an earlier call
                    ' in the same loop are not carried over.
                    GlobalVariable1.AryClassifyFld.Clear()
                    GlobalVariable1.AryClassifyDel.Clear()
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    FNvr.LoadClassify()
                    FNvr.ExportToExcel()
                    GlobalVariable1.EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    GlobalVariable1.EndProgressBar()
                End If
            Else
                GlobalVariable1.EndProgressBar()
                ' Shown when the result check fails, followed by the text held in the global
                ' error-message field.
                MessageBox.Show("Error in Result Binding" & vbLf & _
                                 GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Splits the source into workbooks, with one sheet per distinct value of each ordered field.
    ''' For each field it reads the distinct values, opens a new .xls every 255 values, writes each
    ''' value's rows to its own sheet, and adds IndexSheet_SplitSheet before each workbook is saved
    ''' and closed. It ends with a workbook-level index.
    ''' </summary>
    Public Sub SplitSheet_ByGroup()
        For i As Integer = 0 To GlobalVariable1.gCFOrderFields.Count - 1
            ' EmptyGlobalVariables runs before each field, so every split starts from reset
            ' globals.
            GlobalVariable1.EmptyGlobalVariables()
            Try

                Dim objCmdSelect As Object
                Dim objAdapter1 As OleDbDataAdapter
                Dim objDataset1 As DataSet
                Dim SheetList As New ArrayList()

                Dim gReSplitField As String = GlobalVariable1.gCFOrderFields.Item(i).ToString
                ' HDR=YES tells the ACE provider to treat the first row as column names, so fields
                ' can be addressed as [name].
                Dim s As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                s.Open()

                ' The distinct values, sorted ascending, decide both the order and the names of
                ' the sheets. A Null value arrives as DBNull, whose ToString is an empty string,
                ' and is handled as the blank group below.
                objCmdSelect = "select Distinct [" & gReSplitField & "] from [" & GlobalVariable1.tabname & "]" _
                    & " order by [" & gReSplitField & "] Asc"

                Dim objCmd1 As New OleDbCommand(objCmdSelect, s)
                objCmd1.CommandType = CommandType.Text
                Dim dr1 As OleDbDataReader = objCmd1.ExecuteReader()
                While dr1.Read()
                    SheetList.Add(dr1.Item(0).ToString())
                End While
                s.Close()
                ' The type tag returned here chooses the filter style: "text", "Number", or
                ' anything else, which is treated as a date.
                Dim GroupFld As String = GlobalVariable1.CompPriFlds(gReSplitField)

                '*************** path and filename Decalration **************
                Dim SplitBookNum As Integer = 1
                Dim SplitSheetName As String = "SSByGrp_" & gReSplitField & ""
                Dim SplitsheetPath As String = Nothing

                ' Split workbooks are saved in the same folder as the active workbook.
                SplitsheetPath = Globals.ThisAddIn.Application.ActiveWorkbook.Path & "\"

                Dim SplittableName As String = GlobalVariable1.tabname
                Dim Splitconn As String = GlobalVariable1.s
                ' Assigning the Double quotient to an Integer rounds it. For example, 600 values
                ' give 600 / 255 = 2.35, so 2, and the boundary list becomes 0, 255 and 510. Each
                ' boundary index is where a new workbook starts.
                Dim SplitBookCount As Integer = (SheetList.Count / 255)

                Dim SplitBookSheets As New ArrayList()
                SplitBookSheets.Add(0)
                For i1 As Integer = 1 To SplitBookCount
                    Dim TempBookSheet As Integer = i1 * 255
                    SplitBookSheets.Add(TempBookSheet)
                Next

                Dim SplitSheetbookList As ArrayList = New ArrayList()
                ' SwFlag becomes 1 when the loop reaches the last value and that value does not
                ' open a new workbook. The current workbook is then indexed, saved and closed
                ' right after the last sheet is written. With a single value, j1 never passes 0
                ' and the flag stays 0.
                Dim SwFlag As Integer = 0
                For j1 As Integer = 0 To SheetList.Count - 1
                    If Not (j1 = 0) Then
                        If ((j1 = SheetList.Count - 1) And (Not SplitBookSheets.Contains(j1) = True)) Then
                            SwFlag = 1
                        End If

                        ' Reaching a boundary other than 0 closes out the workbook filled so far.
                        ' The index sheet is added first, then the workbook is saved and closed
                        ' with alerts off so no prompt stops the loop.
                        If (SplitBookSheets.Contains(j1) = True) Then
                            IndexSheet_SplitSheet()
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                        End If
                    End If

                    Dim sql As Object
                    Dim rs As ADODB.Recordset
                    Dim welName As String = Nothing

                    If (SplitBookSheets.Contains(j1) = True) Then
                        ' Each new workbook starts with a single worksheet; the group sheets are
                        ' added in front of it as the loop runs.
                        Globals.ThisAddIn.Application.Workbooks.Add(excel.XlWBATemplate.xlWBATWorksheet)
                        'Check if the file exists.
                        While File.Exists(SplitsheetPath & SplitSheetName & ".xls") = True
                            Dim xx As String = SplitSheetName.Substring(SplitSheetName.Length - 1)
                            'Checking if the last character of the string is number or text.
                            If IsNumeric(xx) = True Then
                                SplitSheetName = SplitSheetName.Substring(0, SplitSheetName.Length - 1)
                                SplitSheetName = SplitSheetName + CStr(CInt(xx) + 1)
                            Else
                                SplitSheetName = SplitSheetName + SplitBookNum.ToString()
                            End If
                            SplitBookNum = SplitBookNum + 1
                        End While
                        Try

                            ' xlWorkbookNormal saves in the legacy format that matches the .xls
                            ' extension. Only paths that were saved successfully are added to the
                            ' list used by the workbook index.
                            Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(SplitsheetPath & SplitSheetName & ".xls", excel.XlFileFormat.xlWorkbookNormal)
                            SplitSheetbookList.Add(SplitsheetPath & SplitSheetName & ".xls")
                        Catch ex As Exception
                        End Try
                    End If

                    ' Under Option Compare Text this test also matches "Text" or "TEXT" from
                    ' CompPriFlds.
                    If GroupFld = "text" Then
                        If SheetList(j1) = "" Then
                            sql = "Select * from [" & SplittableName & "] where IsNull([" & gReSplitField & "]) " & GlobalVariable1.gReActualcond & ""
                        Else
                            ' Single quotes in text values are doubled so that a value such as
                            ' it's stays inside the SQL literal. gReActualcond is appended as
                            ' extra filter text after the equality.
                            sql = "Select * from [" & SplittableName & "] where [" & gReSplitField & "]= '" & SheetList.Item(j1).ToString.Replace("'", "''") & "' " & GlobalVariable1.gReActualcond & " "
                        End If
                    ElseIf GroupFld = "Number" Then
                        If SheetList(j1) = "" Then
                            sql = "Select * from [" & SplittableName & "] where IsNull(" & gReSplitField & ") " & GlobalVariable1.gReActualcond & " "
                        Else
                            ' Numbers are written with the "R" round-trip format and the invariant
                            ' culture. For example, 1234.5 becomes "1234.5" with a dot, even where
                            ' the system uses a decimal comma.
                            sql = "Select * from [" & SplittableName & "] where " & gReSplitField & "= " & CDbl(SheetList.Item(j1)).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & " " & GlobalVariable1.gReActualcond & " "
                        End If
                    Else 'Condition for Mulitple Dates 
                        Dim gSheetLstDateCol As Object = SheetList.Item(j1)
                        Select Case SheetList(j1)
                            Case ""
                                sql = "Select * from [" & SplittableName & "] where IsNull(" & gReSplitField & ") " & GlobalVariable1.gReActualcond & ""
                            Case Else
                                ' Date values are compared through Jet's Format with the
                                ' 'mm/dd/yyyy' pattern, and quotes are doubled the same way as for
                                ' text.
                                sql = "Select * from [" & SplittableName & "] where " & gReSplitField & "=format('" & SheetList.Item(j1).ToString.Replace("'", "''") & "','mm/dd/yyyy') " & GlobalVariable1.gReActualcond & ""
                        End Select
                    End If

                    GlobalVariable1.GFName = "SplitSheetByGroup"

                    rs = GlobalVariable1.GetContentFromDB123Jet(Splitconn, sql)
                    'Adding new sheet in excel file
                    Dim newWorksheet As Object
                    ' A fresh sheet is added for this value before it is named. NewSheet receives
                    ' the recordset once the name is set.
                    newWorksheet = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add
                    If (SheetList.Item(j1) = Nothing Or Len(Trim(SheetList(j1).ToString)) = 0) Then
                        Dim SheetNo As String = "Blank"
                        Dim BlankVar As String = SheetNo
                        ' Retries until Excel accepts a name. Each pass asks ListOfSheetNames for
                        ' a name based on the previous one, and a rejected rename just leads to
                        ' asking again from the newest name.
                        While True
                            Try
                                BlankVar = GlobalVariable1.ListOfSheetNames(BlankVar)
                                Globals.ThisAddIn.Application.ActiveSheet.Name = "" & BlankVar & ""
                                Exit While
                            Catch ex As Exception
                                BlankVar = GlobalVariable1.ListOfSheetNames(BlankVar)
                            End Try
                        End While
                    Else
                        Dim TempSheetName As String = SheetList(j1).ToString
                        Dim ResSheetName As String = Nothing
                        If GroupFld = "text" Or GroupFld = "Number" Then
                            ResSheetName = TempSheetName
                            ResSheetName = GlobalVariable1.RemoveSpecialCharacters(ResSheetName)
                        Else
                            ' Date values are converted with CDate, and slashes in the resulting
                            ' text become dashes, because Excel does not allow slashes in sheet
                            ' names.
                            Dim aa As String = CDate(TempSheetName) & ""
                            ResSheetName = aa
                            ResSheetName = ResSheetName.Replace("/", "-")
                        End If

                        ResSheetName = Trim(ResSheetName)
                        ' Excel sheet names are limited to 31 characters. Remove(31) keeps the
                        ' first 31, so a 40-character value is cut to 31 before the naming loop.
                        If Len(ResSheetName) >= 32 Then
                            ResSheetName = ResSheetName.Remove(31)
                        End If
                        While True
                            Try
                                ResSheetName = GlobalVariable1.ListOfSheetNames(ResSheetName)
                                Globals.ThisAddIn.Application.ActiveSheet.Name = "" & ResSheetName & ""
                                Exit While
                            Catch ex As Exception
                                ResSheetName = GlobalVariable1.ListOfSheetNames(ResSheetName)
                            End Try
                        End While

                    End If
                    GlobalVariable1.NewSheet(rs)
                    ' Closes the last workbook right after its final sheet, but only when the last
                    ' value did not itself open a new workbook.
                    If SwFlag = 1 Then
                        IndexSheet_SplitSheet()
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Close()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                    End If
                Next
                Try
                    ' Errors while building the workbook index are swallowed, so the next field
                    ' still runs.
                    IndexWorkbook_SplitSheet(SplitsheetPath, SplitSheetbookList)
                Catch ex As Exception

                End Try

                GlobalVariable1.GFName = ""
                Globals.ThisAddIn.Application.Cursor = excel.XlMousePointer.xlDefault
            Catch ex As Exception
            End Try
        Next
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Uses the same workbook-splitting scheme as SplitSheet_ByGroup, but the groups are calendar
    ''' parts of a date field: year, month, day, weekday number and week number. Each part is
    ''' queried with the matching Jet date function. Workbooks are named SSByDate_&lt;field&gt;, and
    ''' the form closes after each part.
    ''' </summary>
    Public Sub SplitSheet_ByDate()
        Dim listofCalender As New ArrayList()
        listofCalender.Add("Year")
        listofCalender.Add("Month")
        listofCalender.Add("Day")
        listofCalender.Add("Day Of Week")
        listofCalender.Add("Week")
        For i As Integer = 0 To GlobalVariable1.gCFDate.Count - 1
            GlobalVariable1.EmptyGlobalVariables()

            Try
                Dim objCmdSelect As Object = Nothing
                Dim objAdapter1 As OleDbDataAdapter = Nothing
                Dim objDataset1 As DataSet = Nothing
                Dim SheetList As New ArrayList()
                Globals.ThisAddIn.Application.ScreenUpdating = False

                Dim gReSplitField As String = GlobalVariable1.gCFOrderFields.Item(i).ToString
                For k As Integer = 0 To listofCalender.Count - 1
                    Dim GroupFld As String = listofCalender(k).ToString

                    ' A new connection is opened and closed for every calendar part, so no reader
                    ' stays open across the workbook work below.
                    Dim s As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    s.Open()
                    If GroupFld = "Year" Then
                        objCmdSelect = "select distinct Year([" & gReSplitField & "]) from [" & GlobalVariable1.tabname & "]"
                    ElseIf GroupFld = "Month" Then
                        ' For Month, this returns the distinct month numbers found in the field,
                        ' read back as text.
                        objCmdSelect = "select distinct Month([" & gReSplitField & "]) from [" & GlobalVariable1.tabname & "]"
                    ElseIf GroupFld = "Day" Then
                        objCmdSelect = "select distinct Day([" & gReSplitField & "]) from [" & GlobalVariable1.tabname & "]"
                    ElseIf GroupFld = "Day Of Week" Then
                        objCmdSelect = "select distinct WeekDay([" & gReSplitField & "]) from [" & GlobalVariable1.tabname & "]"
                    ElseIf GroupFld = "Week" Then
                        ' The doubled quotes produce DatePart("WW",[field]), which yields the
                        ' week-of-year number.
                        objCmdSelect = "select distinct DatePart(""WW"",[" & gReSplitField & "]) from [" & GlobalVariable1.tabname & "]"
                    End If

                    Dim objCmd1 As New OleDbCommand(objCmdSelect, s)
                    objCmd1.CommandType = CommandType.Text

                    Dim dr1 As OleDbDataReader = objCmd1.ExecuteReader()
                    While dr1.Read()
                        SheetList.Add(dr1.Item(0).ToString())
                    End While
                    s.Close()

                    Dim GroupFld1 As String = GlobalVariable1.CompPriFlds(gReSplitField)

                    '*************** path and filename Decalration **************
                    Dim SplitBookNum As Integer = 1
                    Dim SplitSheetName As String = "SSByDate_" & gReSplitField & ""
                    Dim SplitsheetPath As String = Nothing
                    SplitsheetPath = Globals.ThisAddIn.Application.ActiveWorkbook.Path & "\"

                    Dim SplittableName As String = GlobalVariable1.tabname
                    Dim Splitconn As String = GlobalVariable1.s
                    ' Uses the same boundary rule as the group split. For example, 300 values give
                    ' 300 / 255 = 1.18, so 1, and boundaries 0 and 255.
                    Dim SplitBookCount As Integer = (SheetList.Count / 255)

                    Dim SplitBookSheets As New ArrayList()
                    SplitBookSheets.Add(0)

                    For l As Integer = 1 To SplitBookCount
                        Dim TemSplitpBookSheet As Integer = l * 255
                        SplitBookSheets.Add(TemSplitpBookSheet)
                    Next

                    Dim SplitSheetbookList As ArrayList = New ArrayList()
                    Dim SwFlag As Integer = 0
                    For j1 As Integer = 0 To SheetList.Count - 1
                        If Not (j1 = 0) Then
                            If ((j1 = SheetList.Count - 1) And (Not SplitBookSheets.Contains(j1) = True)) Then
                                SwFlag = 1
                            End If
                            If (SplitBookSheets.Contains(j1) = True) Then
                                IndexSheet_SplitSheet()
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Close()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                            End If
                        End If

                        Dim sql As Object
                        Dim rs As ADODB.Recordset
                        Dim welName As String = Nothing

                        If (SplitBookSheets.Contains(j1) = True) Then
                            Globals.ThisAddIn.Application.Workbooks.Add(excel.XlWBATemplate.xlWBATWorksheet)
                            'Check if the file exists.
                            While File.Exists(SplitsheetPath & SplitSheetName & ".xls") = True
                                Dim xx As String = SplitSheetName.Substring(SplitSheetName.Length - 1)

                                If IsNumeric(xx) = True Then
                                    SplitSheetName = SplitSheetName.Substring(0, SplitSheetName.Length - 1)
                                    SplitSheetName = SplitSheetName + CStr(CInt(xx) + 1)
                                Else
                                    SplitSheetName = SplitSheetName + SplitBookNum.ToString()
                                End If
                                SplitBookNum = SplitBookNum + 1
                            End While
                            Try

                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(SplitsheetPath & SplitSheetName & ".xls", excel.XlFileFormat.xlWorkbookNormal)
                                SplitSheetbookList.Add(SplitsheetPath & SplitSheetName & ".xls")
                            Catch ex As Exception
                            End Try
                        End If

                        ' A blank part value, such as one coming from a row with no date, selects
                        ' the rows where the field is Null.
                        If SheetList(j1).ToString = Nothing Or Len(Trim(SheetList(j1).ToString)) = 0 Then
                            sql = "Select * from [" & SplittableName & "] where [" & gReSplitField & "] is null"
                        Else
                            If GroupFld = "Year" Then
                                ' Part values are numbers, so they go into the SQL unquoted, for
                                ' example Month([Posted])=7 followed by gReActualcond.
                                sql = "Select * from [" & SplittableName & "] where Year([" & gReSplitField & "])=" & SheetList.Item(j1) & " " & GlobalVariable1.gReActualcond & ""
                            ElseIf GroupFld = "Month" Then
                                sql = "Select * from [" & SplittableName & "] where Month([" & gReSplitField & "])=" & SheetList.Item(j1) & " " & GlobalVariable1.gReActualcond & ""
                            ElseIf GroupFld = "Day" Then
                                sql = "Select * from [" & SplittableName & "] where Day([" & gReSplitField & "])=" & SheetList.Item(j1) & " " & GlobalVariable1.gReActualcond & ""
                            ElseIf GroupFld = "Day Of Week" Then
                                sql = "Select * from [" & SplittableName & "] where WeekDay([" & gReSplitField & "])=" & SheetList.Item(j1) & " " & GlobalVariable1.gReActualcond & ""
                            ElseIf GroupFld = "Week" Then
                                sql = "Select * from [" & SplittableName & "] where DatePart(""WW"",[" & gReSplitField & "])=" & SheetList.Item(j1) & " " & GlobalVariable1.gReActualcond & ""
                            End If
                        End If
                        GlobalVariable1.GFName = "SplitSheetByDate"
                        rs = GlobalVariable1.GetContentFromDB123Jet(Splitconn, sql)
                        'Adding new sheet in excel file
                        Dim newWorksheet As Object
                        newWorksheet = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add
                        If SheetList(j1) = Nothing Or Len(Trim(SheetList(j1).ToString())) = 0 Then
                            Dim SheetNo As String = "Blank"
                            Dim BlankVar As String = SheetNo
                            While True
                                Try
                                    BlankVar = GlobalVariable1.ListOfSheetNames(BlankVar)
                                    Globals.ThisAddIn.Application.ActiveSheet.Name = "" & BlankVar & ""
                                    Exit While
                                Catch ex As Exception
                                    BlankVar = GlobalVariable1.ListOfSheetNames(BlankVar)
                                End Try
                            End While
                        Else
                            Dim strs As String = SheetList.Item(j1).ToString
                            ' The prefixes keep names distinct between parts. For example, the
                            ' value 7 becomes Month_7 under Month and Day_7 under Day, so Excel
                            ' does not reject a name already used by another part.
                            If GroupFld = "Year" Then
                                strs = "Year_" & strs
                            ElseIf GroupFld = "Month" Then
                                strs = "Month_" & strs
                            ElseIf GroupFld = "Day" Then
                                strs = "Day_" & strs
                            ElseIf GroupFld = "Day Of Week" Then
                                ' Comparing the string with a number converts it for the test.
                                ' Values 1 to 7 are replaced by a day name from this table, and
                                ' any other value keeps the bare number.
                                If strs = 1 Then
                                    strs = "WeekDay_Monday"
                                ElseIf strs = 2 Then
                                    strs = "WeekDay_Tuesday"
                                ElseIf strs = 3 Then
                                    strs = "WeekDay_Wednesday"
                                ElseIf strs = 4 Then
                                    strs = "WeekDay_Thursday"
                                ElseIf strs = 5 Then
                                    strs = "WeekDay_Friday"
                                ElseIf strs = 6 Then
                                    strs = "WeekDay_Saturday"
                                ElseIf strs = 7 Then
                                    strs = "WeekDay_Sunday"
                                End If
                            ElseIf GroupFld = "Week" Then
                                strs = "Week_" & strs
                            End If

                            While True
                                Try
                                    strs = GlobalVariable1.ListOfSheetNames(strs)
                                    Globals.ThisAddIn.Application.ActiveSheet.Name = "" & strs & ""
                                    Exit While
                                Catch ex As Exception
                                    strs = GlobalVariable1.ListOfSheetNames(strs)
                                End Try
                            End While
                        End If

                        GlobalVariable1.NewSheet(rs)
                        If SwFlag = 1 Then
                            IndexSheet_SplitSheet()
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                        End If
                    Next
                    Try
                        IndexWorkbook_SplitSheet(SplitsheetPath, SplitSheetbookList)
                    Catch ex As Exception

                    End Try
                    ' The form is closed and screen updating restored after every date part, not
                    ' just at the end.
                    Me.Close()
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    GlobalVariable1.GFName = ""
                    Globals.ThisAddIn.Application.Cursor = excel.XlMousePointer.xlDefault
                Next
            Catch ex As Exception

                ' Any failure skips the remaining parts of this date field. The global error text
                ' is shown, and the outer loop moves on to the next field.
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Me.Close()
                MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = excel.XlMousePointer.xlDefault
            End Try
        Next
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.Cursor = excel.XlMousePointer.xlDefault
    End Sub

    ''' <summary>
    ''' Adds two columns for each non-date field at the right of the used range: a format mask and
    ''' its length. Letters become C, digits become N, and other characters are kept, so "AB-12"
    ''' gives "CC-NN" with length 5.
    ''' </summary>
    Public Sub Identify_Format()

        Call Load_Formats()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        Dim gCharValues As String = Nothing
        Dim ii As Integer
        Dim gReSecondField As String
        Dim gLen As Integer
        Dim s As Integer
        Dim r As Long
        Dim noflds As Integer
        Dim ln As Integer

        Try

            For K1 As Integer = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                ' GoTo JP jumps to the end of the loop body, so date fields get no columns.
                If GlobalVariable1.gCFDate.Contains(GlobalVariable1.gCFOrderFields(K1).ToString) Then
                    GoTo JP
                End If
                Dim gReFirstField As String = Nothing
                gReFirstField = GlobalVariable1.gCFOrderFields.Item(K1).ToString()
                GlobalVariable1.EmptyGlobalVariables()
                GlobalVariable1.StartPrB()
                gCharValues = Nothing
                Globals.ThisAddIn.Application.Cursor = excel.XlMousePointer.xlDefault
                ln = 0

                Try
                    ii = 0
                    s = 0

                    Dim jj As Integer = 0
                    noflds = 0
                    ' The field's position in gCFOrderFields plus one is taken as its sheet
                    ' column, so the third field reads column 3. The sheet's columns are therefore
                    ' expected to follow that order.
                    For i1 As Integer = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                        If (LCase(gReFirstField) = LCase(GlobalVariable1.gCFOrderFields.Item(i1).ToString)) Then
                            ii = i1 + 1

                            ' The used range is read again for each field, so the pair added for
                            ' one field pushes the next pair further right. For example, 6 data
                            ' columns put the first pair in columns 7 and 8 and the next pair in 9
                            ' and 10.
                            r = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                            noflds = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

                            jj = r + 1
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, jj).Select()
                            ' Header texts go through CheckListOfFieldName before being written,
                            ' and both header cells are bolded.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, jj) = GlobalVariable1.CheckListOfFieldName(gReFirstField & "_Format")
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, jj).font.bold = True
                            ' making the length column header text in bold font
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, jj + 1).Value = GlobalVariable1.CheckListOfFieldName(gReFirstField & "_Length")
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, jj + 1).font.bold = True
                        End If
                    Next
                    Dim gReFormat As String = Nothing
                    gReFormat = gReFirstField

                    ' Each single character is tested. str1 matches an ASCII letter and str2 a
                    ' digit; accented letters and symbols fall through and are copied unchanged.
                    Dim str1 As String = "^[a-zA-Z]"
                    Dim str2 As String = "^[0-9]"
                    ' Only fields listed in store_CharValues are profiled, and Exit For stops
                    ' after the first match.
                    For i As Integer = 0 To store_CharValues.Count - 1
                        If gReFormat = store_CharValues.Item(i).ToString Then
                            Try
                                ' Rows start at 2 to skip the header; noflds holds the used row
                                ' count.
                                For r1 As Integer = 2 To noflds
                                    gCharValues = Nothing
                                    Try
                                        ' An empty cell has a Nothing value, so ToString throws.
                                        ' The Catch then writes a length of 0 and leaves the
                                        ' format cell blank.
                                        Dim yy As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(r1, ii).value.ToString
                                        Dim z As Integer = yy.ToCharArray.Count

                                        For i2 As Integer = 0 To z - 1
                                            Dim jj1 As String = Nothing
                                            jj1 = yy.ToCharArray()(i2)
                                            Dim mm As Match = Regex.Match(jj1, str1)
                                            Dim nn As Match = Regex.Match(jj1, str2)
                                            If mm.Success Then
                                                gCharValues = gCharValues + "C"
                                            ElseIf nn.Success Then
                                                gCharValues = gCharValues + "N"
                                            Else : gCharValues = gCharValues + jj1
                                            End If

                                        Next
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(r1, jj).Select()
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(r1, jj) = gCharValues
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(r1, jj + 1).Value = Len(gCharValues)

                                    Catch ex As Exception
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(r1, jj + 1).Value = 0
                                    End Try

                                Next
                                'Added code for fitting in format and length. 
                                Globals.ThisAddIn.Application.Columns(jj).EntireColumn.AutoFit()
                                ' Both new columns are autofitted once all rows of the field have
                                ' been written.
                                Globals.ThisAddIn.Application.Columns(jj + 1).EntireColumn.AutoFit()
                            Catch ex As Exception
                            End Try
                            ln = 1
                            Exit For
                        End If
                    Next
                    GlobalVariable1.EndPrb()
                Catch ex As Exception
                    GlobalVariable1.EndPrb()
                End Try
JP:
            Next
            ' Calling AutoFilter without arguments toggles the filter on the region around A1, so
            ' an existing filter is switched off rather than extended.
            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
            Globals.ThisAddIn.Application.Selection.AutoFilter()
        Catch ex As Exception

        End Try
        ' Restores the progress bar, cursor, screen updating and alerts on every path, including
        ' after a swallowed exception.
        GlobalVariable1.EndPrb()
        Globals.ThisAddIn.Application.Cursor = excel.XlMousePointer.xlDefault
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub

    ''' <summary>
    ''' Builds store_CharValues. When the two lists have the same count, it takes the ordered list;
    ''' otherwise it takes all fields. Date fields are then removed; ArrayList.Remove takes out the
    ''' first equal item and ignores names that are absent.
    ''' </summary>
    Private Sub Load_Formats()
        store_CharValues = New ArrayList
        Try
            If GlobalVariable1.gCFAllFields.Count = GlobalVariable1.gCFOrderFields.Count Then
                For i As Integer = 0 To GlobalVariable1.gCFAllFields.Count - 1
                    store_CharValues.Add(GlobalVariable1.gCFOrderFields(i))
                Next
            Else
                For i As Integer = 0 To GlobalVariable1.gCFAllFields.Count - 1
                    store_CharValues.Add(GlobalVariable1.gCFAllFields(i))
                Next
            End If

            For i As Integer = 0 To GlobalVariable1.gCFDate.Count - 1
                store_CharValues.Remove(GlobalVariable1.gCFDate.Item(i))
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' For each numeric field, finds the minimum over the source table and runs the "Sequence"
    ''' result through FrmNavigate into a sheet named NumSeq_&lt;field&gt;.
    ''' </summary>
    Public Sub NumericSequenceOneClick()
        GlobalVariable1.EmptyGlobalVariables()
        For i As Integer = 0 To GlobalVariable1.gCFNum.Count - 1
            Try
                GlobalVariable1.gReFirstFld = GlobalVariable1.gCFNum.Item(i).ToString
                Dim strSelect1 As String

                Dim s As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                s.Open()

                strSelect1 = "Select Min([" & GlobalVariable1.gReFirstFld & "]) From [" & GlobalVariable1.tabname & "]"
                Dim objCmd1 As New OleDbCommand(strSelect1, s)
                objCmd1.CommandType = CommandType.Text

                Dim dr1 As OleDbDataReader = objCmd1.ExecuteReader()
                Dim MinValueFld As Double
                ' If no row comes back, MinValueFld stays 0. If the minimum is Null, ToString
                ' gives an empty string and CDbl throws, so the Catch skips that field.
                While dr1.Read()
                    MinValueFld = CDbl(dr1.Item(0).ToString())
                End While
                s.Close()

                GlobalVariable1.gReMinVal = MinValueFld

                Globals.ThisAddIn.Application.Cursor = excel.XlMousePointer.xlDefault

                Globals.ThisAddIn.Application.DisplayFormulaBar = True
                ' The form is closed on each field's pass, before the result is exported.
                Me.Close()

                'Reset Cursor This Code added As Mouse Cursor keep on moving
                'Because Excel Take Command from Another Application
                Globals.ThisAddIn.Application.Cursor = excel.XlMousePointer.xlDefault
                GlobalVariable1.GFName = "Sequence"
                'Added for audit log requirement.  
                GlobalVariable1.EmptyAuditLogVariables()
                ' The audit copies take every current query setting, including values this routine
                ' does not set, such as the second field and the range.
                GlobalVariable1.ALgRechkFunc = "SameSimilarity"
                GlobalVariable1.ALgRetypofFunc = "SameSimilarity"
                GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
                GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
                GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal
                GlobalVariable1.ALgReMaxVal = GlobalVariable1.gReMaxVal
                GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
                GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
                GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
                GlobalVariable1.ALgReRngFrom = GlobalVariable1.gReRngFrom
                GlobalVariable1.ALgReRngTo = GlobalVariable1.gReRngTo
                GlobalVariable1.ALgReintFld = GlobalVariable1.gReintFld

                Dim FNvr As New FrmNavigate
                GlobalVariable1.STartProgressBar()
                With FNvr
                    ' Nothing is exported unless FrmResultsEarlyBinding is true. With zero rows,
                    ' only a message is shown.
                    If GlobalVariable1.FrmResultsEarlyBinding Then
                        If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                            GlobalVariable1.EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            GlobalVariable1.AryClassifyFld.Clear()
                            GlobalVariable1.AryClassifyDel.Clear()
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            FNvr.LoadClassify()
                            FNvr.ExportToExcel()
                            Try
                                ' If the name is taken or too long, the minute of the current time
                                ' is appended, for example NumSeq_Amt_37. A failure of that second
                                ' rename is not caught locally and ends the field through the
                                ' outer Catch.
                                Globals.ThisAddIn.Application.ActiveSheet.Name = "NumSeq_" & GlobalVariable1.gReFirstFld & ""
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.ActiveSheet.Name = "NumSeq_" & GlobalVariable1.gReFirstFld & "_" & Now.Minute & ""
                            End Try
                            GlobalVariable1.EndProgressBar()
                        End If
                    End If
                End With

                Globals.ThisAddIn.Application.Cursor = excel.XlMousePointer.xlDefault
                GlobalVariable1.EndProgressBar()
            Catch ex As Exception
            End Try
        Next
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Adds a sheet after the active one that lists every other worksheet of the active workbook,
    ''' with a link, its used row and column counts, and their product. It then moves the sheet to
    ''' the front. It is called just before a split workbook is saved and closed, and it returns an
    ''' empty string.
    ''' </summary>
    Private Function IndexSheet_SplitSheet()
        Dim RowFlag As Long = 1
        Dim wNAME As Object = Globals.ThisAddIn.Application.ActiveSheet.name
        ' Setting GFName to "Index" makes the fallback name below read Index_<first field> when
        ' the preferred name is refused.
        GlobalVariable1.GFName = "Index"
        Dim newWorksheet As Object
        newWorksheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(wNAME))

        Dim gActShtName As String = "IndexSheet"
        Try
            Dim varSheet As String = GlobalVariable1.ListOfSheetNames(gActShtName)
            Globals.ThisAddIn.Application.ActiveSheet.Name = "" & varSheet & ""
        Catch ex As Exception
            Globals.ThisAddIn.Application.ActiveSheet.Name = "" & GlobalVariable1.GFName & "_" & GlobalVariable1.gReFirstFld & ""
        End Try

        With Globals.ThisAddIn.Application.ActiveSheet
            .Columns(1).ClearContents()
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
            ' Each header cell also receives a name (Range.Name), which is defined in the workbook
            ' being indexed.
            .Cells(1, 1).Name = "SheetName"
            .cells(1, 2).Name = "Type"
            .cells(1, 3).Name = "No.Rows"
            .cells(1, 4).Name = "No.Columns"
            .cells(1, 5).Name = "No.OfCells"
        End With
        Dim oWB As Microsoft.Office.Interop.Excel.Workbook
        oWB = Globals.ThisAddIn.Application.ActiveWorkbook
        Dim rowcount As Integer = 1
        For Each newworksheet In oWB.Worksheets
            ' The loop reuses newWorksheet as its variable, and the name comparison skips the
            ' index sheet itself.
            If newworksheet.Name <> Globals.ThisAddIn.Application.ActiveSheet.Name Then
                Dim mv As String = newworksheet.Name
                'Assign string value to another string variable (activesheetname in a variable)
                Dim Activesheetname As String = newworksheet.Name
                If mv.Contains(" ") Then
                    mv = "'" + mv + "$"c + "'" 'Single quote+ mv+dolar+Single quote
                ElseIf mv.StartsWith("1") Or mv.StartsWith("2") Or mv.StartsWith("3") Or mv.StartsWith("4") Or mv.StartsWith("5") Or mv.StartsWith("6") Or mv.StartsWith("7") Or mv.StartsWith("8") Or mv.StartsWith("9") Then
                    mv = "'" + mv + "$"c + "'"
                ElseIf mv.StartsWith("@") Or mv.StartsWith("!") Or mv.StartsWith("#") Or mv.StartsWith("$") Or mv.StartsWith("%") Or mv.StartsWith("^") Or mv.StartsWith("&") Or mv.StartsWith("*") Or mv.StartsWith("`") Then
                    mv = "'" + mv + "$"c + "'"
                ElseIf mv.Contains("-") Or mv.Contains(".") Or mv.Contains(",") Or mv.Contains("@") Or mv.Contains("!") Or mv.Contains("#") Or mv.Contains("$") Or mv.Contains("%") Or mv.Contains("^") Or mv.Contains("&") Or mv.Contains("*") Or mv.Contains("`") Then
                    mv = "'" + mv + "$"c + "'"
                Else
                    mv = mv + "$"c
                End If

                ' Any "$" is removed before building the link. The name is wrapped in single
                ' quotes in the "'Name'!A1" target, so names with spaces or leading digits still
                ' resolve.
                Activesheetname = Activesheetname.Replace("$", "")
                Globals.ThisAddIn.Application.ActiveSheet.cells(rowcount + 1, 1).Hyperlinks.Add(Globals.ThisAddIn.Application.ActiveSheet.cells(rowcount + 1, 1), "", "'" & Activesheetname & "'!A1", Activesheetname)
                Globals.ThisAddIn.Application.Cells(rowcount + 1, 2).value = "Sheet"
                Globals.ThisAddIn.Application.Cells(rowcount + 1, 3).value = oWB.Worksheets(Activesheetname).UsedRange.Rows.count
                Globals.ThisAddIn.Application.Cells(rowcount + 1, 4).value = oWB.Worksheets(Activesheetname).UsedRange.Columns.count
                ' The cell count is the product of the used-range sizes, header row included. For
                ' example, 101 rows and 6 columns give 606.
                Globals.ThisAddIn.Application.Cells(rowcount + 1, 5).value = Globals.ThisAddIn.Application.Cells(rowcount + 1, 3).value * Globals.ThisAddIn.Application.Cells(rowcount + 1, 4).value
                rowcount = rowcount + 1
            End If
        Next
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

        ' Moving the sheet before Worksheets(1) makes the index the first tab.
        Globals.ThisAddIn.Application.ActiveSheet.Move(Before:=Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(1))

        Return String.Empty
    End Function

    ''' <summary>
    ''' Adds a sheet listing the split workbooks saved in filepath. Each file gets a row with a
    ''' hyperlink, its full path, its size in KB, its creation, last-access and last-write times,
    ''' and its read-only flag. The function returns an empty string.
    ''' </summary>
    Private Function IndexWorkbook_SplitSheet(ByVal filepath As String, ByVal SplitSheetbookList As ArrayList) As Object
        Dim index As Integer = 1
        Dim oneGB As Long = 1024 * 1024 * 1024 '1 GB
        Dim strFilesize As String = ""
        Dim di As DirectoryInfo = New DirectoryInfo(filepath)
        ' The files from GetFiles("*.xls") are matched below against SplitSheetbookList by full
        ' path, ignoring case, so only workbooks saved by the split run are listed.
        Dim aryFi As FileInfo() = di.GetFiles("*.xls")
        Dim fi As FileInfo

        Dim ColName1 As Object = New ArrayList()
        Dim ColName2 As Object = New ArrayList()
        Dim ColName3 As Object = New ArrayList()

        Dim ColName4 As Object = New ArrayList()
        Dim ColName5 As Object = New ArrayList()
        Dim ColName6 As Object = New ArrayList()
        Dim ColName7 As Object = New ArrayList()

        Dim wNAME As Object = Globals.ThisAddIn.Application.ActiveSheet.Name
        Dim newWorksheet As Object
        ' The new sheet is placed after the current active sheet of whichever workbook is active
        ' at this point.
        newWorksheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.Sheets(wNAME))

        With Globals.ThisAddIn.Application.ActiveSheet
            .Columns(1).ClearContents()
            .Cells(1, 1) = "WorkBook"
            .Cells(1, 2) = "Path"
            .cells(1, 3) = "Type"
            .cells(1, 4) = "FileSize"
            .cells(1, 5) = "DateCreated"
            .cells(1, 6) = "LastAccessTime"
            .cells(1, 7) = "LastWriteTime"
            .cells(1, 8) = "ReadOnlyFile"

            For index = 1 To 8
                .cells(1, index).font.bold = True
                .cells(1, index).font.Color = RGB(40, 30, 40)
                .cells(1, index).Interior.ColorIndex = 34
            Next

        End With
        'For each file in directory
        For Each fi In aryFi
            For i As Integer = 0 To SplitSheetbookList.Count - 1
                If LCase(SplitSheetbookList(i).ToString) = LCase(fi.FullName) Then
                    ' The size is rounded to whole kilobytes. For example, 153,600 bytes / 1024 =
                    ' 150, which shows as "150  KB".
                    strFilesize = Math.Round(fi.Length / 1024).ToString()
                    'Add filesize and filename to arraylist
                    ColName1.Add(fi.Name)
                    ColName2.Add(fi.FullName)
                    ColName3.Add(strFilesize)

                    ColName4.Add(fi.LastAccessTime)
                    ColName5.Add(fi.CreationTime)
                    ColName6.Add(fi.LastWriteTime)
                    ColName7.Add(fi.IsReadOnly)
                End If
            Next
        Next

        'Step thhrough the array adding file name and size to excel file.
        For i As Integer = 0 To ColName2.Count - 1
            Globals.ThisAddIn.Application.Cells(i + 2, 1).value = ColName1.Item(i)
            Globals.ThisAddIn.Application.Cells(i + 2, 1).columnwidth = 40
            ' The HYPERLINK formula replaces the plain name written just above, linking to the
            ' full path while showing the file name.
            Globals.ThisAddIn.Application.Cells(i + 2, 1).Formula = "=HYPERLINK(""" & ColName2.Item(i) & """,""" & ColName1.Item(i) & """)"
            Globals.ThisAddIn.Application.Cells(i + 2, 2).value = ColName2.Item(i)
            Globals.ThisAddIn.Application.Cells(i + 2, 2).columnwidth = 100
            Globals.ThisAddIn.Application.Cells(i + 2, 3).value = "WorkBook"
            Globals.ThisAddIn.Application.Cells(i + 2, 3).columnwidth = 10
            Globals.ThisAddIn.Application.Cells(i + 2, 4).value = ColName3.Item(i) & "  KB"
            Globals.ThisAddIn.Application.Cells(i + 2, 4).columnwidth = 8
            ' Column 5 gets the creation time and column 6 the last-access time, matching the
            ' headers even though the lists were filled in a different order.
            Globals.ThisAddIn.Application.Cells(i + 2, 5).value = ColName5.Item(i)
            Globals.ThisAddIn.Application.Cells(i + 2, 5).columnwidth = 15

            Globals.ThisAddIn.Application.Cells(i + 2, 6).value = ColName4.Item(i)
            Globals.ThisAddIn.Application.Cells(i + 2, 6).columnwidth = 20

            Globals.ThisAddIn.Application.Cells(i + 2, 7).value = ColName6.Item(i)
            Globals.ThisAddIn.Application.Cells(i + 2, 7).columnwidth = 20

            Globals.ThisAddIn.Application.Cells(i + 2, 8).value = ColName7.Item(i)
            Globals.ThisAddIn.Application.Cells(i + 2, 8).columnwidth = 15

        Next

        'Rename the worksheet
        Dim gActShtName As String = "SplitIndexWorkbook"
        ' Allows one retry. If the rename fails, ListOfSheetNames is asked again from the rejected
        ' name, and a second failure is left to the caller's Catch.
        Dim varSheet As String = GlobalVariable1.ListOfSheetNames(gActShtName)
        Try
            Globals.ThisAddIn.Application.ActiveSheet.Name = "" & varSheet & ""
        Catch ex As Exception
            varSheet = GlobalVariable1.ListOfSheetNames(varSheet)
            Globals.ThisAddIn.Application.ActiveSheet.Name = "" & varSheet & ""
        End Try
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

        Return String.Empty
    End Function

End Class
