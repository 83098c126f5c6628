' Lets the user pick one or more Excel workbooks and some of their worksheets, then passes those
' names to a functions list dialog through shared global variables. In active-workbook mode only
' the current workbook and its sheets are listed. In multiple-workbook mode a folder is browsed
' and its Excel files are listed; checking a file opens it and appends its sheet names, which are
' recorded per workbook in WorkbookSheets so that unchecking can remove them. The workbook name
' captured on load is kept in Org_ActiveWorkBook and Cp, so it is neither listed twice nor
' reopened. Btn_OK validates the choice, fills eLambda_WorkbookNames, eLambda_WorksheetNames and
' eLambda_Filepath, shows Frm_eLambda_FunctionsList modally, then closes the form and turns Excel
' alerts and screen updating back on.
Option Compare Text
Imports System.Collections
Imports System.Text.RegularExpressions
Imports System.Data.OleDb
Imports WINCER_PF
Imports SolroTix.GlobalVariable1
Public Class Frm_SampleFunction
    ''' <summary>
    ''' Name of the workbook active when the form loaded. Checked names are compared against it so
    ''' this workbook is fetched from Workbooks rather than opened from disk, and it is reactivated
    ''' after another file is opened.
    ''' </summary>
    Dim Org_ActiveWorkBook As String = Nothing
    Dim ActiveSheetName As String = Nothing
    Dim SheetName As String = Nothing
    ''' <summary>
    ''' Holds the same name as Org_ActiveWorkBook; the folder listing compares each file name to it
    ''' so the active workbook, already listed on load, is not added a second time.
    ''' </summary>
    Dim Cp As String = Nothing
    ''' <summary>
    ''' Declared without types, so both are Object. xDirect is the chosen folder with a trailing
    ''' backslash and is reused when a checked file is opened; xFname holds the current Dir result.
    ''' </summary>
    Dim xDirect, xFname
    ''' <summary>
    ''' Maps a workbook name to the sheet names it put into Chk_SelectWorksheets. A present key
    ''' means that workbook's sheets are listed, and the stored list is exactly what gets removed
    ''' when the workbook is unchecked.
    ''' </summary>
    Dim WorkbookSheets As New Dictionary(Of String, ArrayList)
    ''' <summary>
    ''' Starts in active-workbook mode: the workbook list holds just the active workbook and is
    ''' disabled, and the sheet list holds every worksheet of that workbook.
    ''' </summary>
    Private Sub Frm_SampleFunction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "eLambda"
        Else
            QuickTip = "eLambda"

        End If
        EndProgressBar()
        ' Saved so that after other workbooks are opened and the original is reactivated, this
        ' same sheet can be selected again.
        eLambda_ActShtName = Globals.ThisAddIn.Application.ActiveSheet.Name
        Chk_SelectWorkbook.Enabled = False
        Dim ActiveWorkbookName As String = Nothing
        ActiveWorkbookName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        Chk_SelectWorkbook.Items.Clear()
        Chk_SelectWorkbook.Items.Add(ActiveWorkbookName)
        Chk_SelectWorksheets.Items.Clear()
        For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
            Chk_SelectWorksheets.Items.Add(ws.Name)
        Next
        ' Recording the active workbook here means that, in multiple mode, its entry already
        ' counts as loaded, so its sheets are not added a second time when it is clicked.
        WorkbookSheets(ActiveWorkbookName) = New ArrayList(Chk_SelectWorksheets.Items)
        SelectAll(Chk_SelectWorkbook)
        Org_ActiveWorkBook = ActiveWorkbookName

        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ' Stored as the string "False"; Btn_OK sets it to "True" only while the functions list is
        ' shown.
        eLambda_Status = "False"
    End Sub


    ''' <summary>
    ''' Rebuilds both lists as on load and clears WorkbookSheets first, so sheets taken from other
    ''' workbooks are dropped and only the active workbook's remain. Workbooks opened earlier are
    ''' not closed here.
    ''' </summary>
    Private Sub Rb_ActiveWorkbook_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ActiveWorkbook.CheckedChanged
        If Rb_ActiveWorkbook.Checked = True Then
            Grp_MultipleWorkBook.Visible = False
            Chk_SelectWorkbook.Enabled = False
            Dim ActiveWorkbookName As String = Nothing
            ActiveWorkbookName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Chk_SelectWorkbook.Items.Clear()
            Chk_SelectWorkbook.Items.Add(ActiveWorkbookName)
            Chk_SelectWorksheets.Items.Clear()
            For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                Chk_SelectWorksheets.Items.Add(ws.Name)
            Next
            WorkbookSheets.Clear()
            WorkbookSheets(ActiveWorkbookName) = New ArrayList(Chk_SelectWorksheets.Items)
            SelectAll(Chk_SelectWorkbook)
        End If

    End Sub

    ''' <summary>
    ''' Only reveals the folder controls and enables the workbook list; the active workbook entry
    ''' and its sheets stay in place, so files found later are added beside it.
    ''' </summary>
    Private Sub Rb_MultipleWorkbook_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_MultipleWorkbook.CheckedChanged
        If Rb_MultipleWorkbook.Checked = True Then
            Grp_MultipleWorkBook.Visible = True
            Chk_SelectWorkbook.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Only fills the path box; no files are listed until Btn_SelectFiles is clicked. Any exception
    ''' from the dialog is ignored.
    ''' </summary>
    Private Sub Btn_Browse_Click(sender As Object, e As EventArgs) Handles Btn_Browse.Click
        Try
            If (FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                Me.Txt_SelectedPath.Text = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_SelectFiles_Click(sender As Object, e As EventArgs) Handles Btn_SelectFiles.Click
        ' Comparing a String to Nothing treats Nothing as an empty string, so a blank or all-space
        ' path lists nothing.
        If Trim(Txt_SelectedPath.Text) <> Nothing Then
            ' The trailing backslash makes Dir enumerate the folder's files; the same value is
            ' later joined with a file name to open that workbook.
            xDirect = Txt_SelectedPath.Text & "\"
            ' Dir called with a path starts an enumeration of normal files; each later Dir() with
            ' no argument returns the next name, and an empty string once none remain.
            xFname = Dir(xDirect, vbNormal)
            ' Under Option Compare Text this "=" ignores case, and the name is lowered before
            ' String.Contains below, so a name ending in ".XLS" is listed too.
            If Cp = xFname Then

            ElseIf CStr(xFname).ToLower().Contains(".xls") = True Then
                Chk_SelectWorkbook.Items.Add(xFname)
            End If
            ' The loop ends when Dir returns an empty string. That last empty name fails the
            ' extension test below and reaches Continue While, which re-tests the condition and
            ' exits.
            While xFname <> ""
                xFname = Dir()

                ' xFname is an Object, so its value is copied into a String before the string
                ' methods below are called on it.
                Dim xFnamestr$ = ""
                Try
                    xFnamestr = xFname
                Catch ex As Exception
                    xFnamestr = xFname.ToString
                End Try
                If xFnamestr.ToLower().Contains(".xls") = True _
                    Or xFnamestr.Contains(".xlsx") = True _
                    Or xFnamestr.Contains(".xlsm") = True Then
                    ' Same skip as before the loop. For example, with Cp "Book1.xlsx" and a folder
                    ' holding Book1.xlsx and Data.xlsm, only Data.xlsm is added, since Book1.xlsx
                    ' was listed on load.
                    If Cp = xFname Then

                    Else
                        Chk_SelectWorkbook.Items.Add(xFname)
                    End If
                Else

                    Continue While
                End If

            End While

        End If
    End Sub

    ''' <summary>
    ''' With CheckOnClick, this fires on every click in the list, including one that unchecks an
    ''' item. A newly checked workbook has its sheets appended once, and an unchecked one has its
    ''' sheets removed, so sheets from several checked workbooks accumulate.
    ''' </summary>
    Private Sub Chk_SelectWorkbook_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Chk_SelectWorkbook.SelectedIndexChanged
        ' Alerts and screen updating are turned off but not turned back on in this handler; Btn_OK
        ' and Btn_Cancel restore them when the form closes.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' In active mode the sheet list was already filled on load or by the radio handler, so
        ' clicks change nothing here.
        If Rb_ActiveWorkbook.Checked = True Then

        Else

            processThread.Show("Extracting worksheets from selected workbook...Please Wait")

            Try

                ' The selected item is a workbook file name, despite the variable name; it is the
                ' key into WorkbookSheets.
                ActiveSheetName = Chk_SelectWorkbook.SelectedItem.ToString
                ' Nothing to do when the check state already matches the recorded state: a checked
                ' workbook already in WorkbookSheets, or an unchecked one absent from it, leaves
                ' both lists unchanged. A checked one missing from the dictionary falls through to
                ' be loaded; an unchecked one still present falls through to be removed.
                If Chk_SelectWorkbook.GetItemChecked(Chk_SelectWorkbook.SelectedIndex) = WorkbookSheets.ContainsKey(ActiveSheetName) Then
                    Exit Try
                End If
                ' Reached only for an unchecked workbook that still has recorded sheets.
                ' Items.Remove drops the first equal entry, so when two workbooks both list
                ' Sheet1, unchecking one leaves a single Sheet1 either way.
                If WorkbookSheets.ContainsKey(ActiveSheetName) Then
                    For Each OldSheet As Object In WorkbookSheets(ActiveSheetName)
                        Chk_SelectWorksheets.Items.Remove(OldSheet)
                    Next
                    WorkbookSheets.Remove(ActiveSheetName)
                    Exit Try
                End If

                ' The sheet loop below reads from the chosen workbook, which stays open for the
                ' functions run next; they activate each checked workbook by name.
                Dim wb As Object
                ' The workbook active on load is already open and is fetched by name; any other
                ' file is opened from the folder last listed, which makes it the active workbook.
                If ActiveSheetName = Org_ActiveWorkBook Then
                    wb = Globals.ThisAddIn.Application.Workbooks(Org_ActiveWorkBook)
                Else
                    wb = Globals.ThisAddIn.Application.Workbooks.Open(xDirect & ActiveSheetName)
                End If
                Dim AddedSheets As New ArrayList
                Globals.ThisAddIn.Application.ScreenUpdating = False
                ' Sheets is indexed from 1, so the loop runs 1 to Count; this collection also
                ' holds chart sheets, unlike the Worksheets collection used on load.
                Dim sheetcount As Integer = wb.Sheets.Count
                For i As Integer = 1 To sheetcount

                    SheetName = wb.Sheets(i).Name
                    ' A sheet whose name equals AVSheet, compared without case under Option
                    ' Compare Text, is neither listed nor recorded.
                    If SheetName = AVSheet Then
                        Continue For
                    End If

                    Chk_SelectWorksheets.Items.Add(SheetName)
                    AddedSheets.Add(SheetName)
                Next
                ' Records exactly the names added here, so a later uncheck removes these and the
                ' guard above sees this workbook as loaded.
                WorkbookSheets(ActiveSheetName) = AddedSheets
                ' Opening a file activates it, so the original workbook is reactivated and the
                ' sheet saved on load is reselected; a failure to reselect is ignored.
                Globals.ThisAddIn.Application.Workbooks(Org_ActiveWorkBook).Activate()
                Try
                    Globals.ThisAddIn.Application.Sheets(eLambda_ActShtName).Select()
                Catch ex As Exception

                End Try

                Globals.ThisAddIn.Application.DisplayAlerts = False

            Catch ex As Exception

                EndProgressBar()
            End Try
            ' Runs on every path out of the Try, including Exit Try, and also after a failure,
            ' when the Catch has already called it once.
            EndProgressBar()

        End If

    End Sub
    ''' <summary>
    ''' Checks or unchecks every sheet currently listed, whichever loaded workbook it came from.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(Chk_SelectWorksheets)
        Else
            UnSelectAll(Chk_SelectWorksheets)
        End If
    End Sub
    ''' <summary>
    ''' Both checks return before any global is changed, leaving the form open for another choice.
    ''' </summary>
    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        If Chk_SelectWorkbook.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select atleast one workbook.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Chk_SelectWorksheets.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select atleast one worksheet.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        '------GETTING WORKBOOKS NAMES----
        Try
            ' The global lists are cleared and refilled with checked items only, in the order they
            ' appear in each list.
            eLambda_WorkbookNames.Clear()

            For i As Integer = 0 To Chk_SelectWorkbook.CheckedItems.Count - 1

                eLambda_WorkbookNames.Add(Chk_SelectWorkbook.CheckedItems(i).ToString)

            Next
        Catch ex As Exception

        End Try
        Try
            eLambda_WorksheetNames.Clear()
            '------GETTING WORKSHEETS NAMES----
            For i As Integer = 0 To Chk_SelectWorksheets.CheckedItems.Count - 1

                eLambda_WorksheetNames.Add(Chk_SelectWorksheets.CheckedItems(i).ToString)

            Next
        Catch ex As Exception

        End Try

        ' A backslash is always appended, and then a doubled trailing one is collapsed. For example,
        ' "C:\Data\" becomes "C:\Data\\" and then "C:\Data\". In active mode the box is empty, so
        ' the result is "\".
        eLambda_Filepath = Trim(Txt_SelectedPath.Text) & "\"
        Try
            If eLambda_Filepath.EndsWith("\\") Then eLambda_Filepath = eLambda_Filepath.Substring(0, eLambda_Filepath.Length - 1)

        Catch ex As Exception

        End Try

        Try

            EndProgressBar()
            ' Status reads "True" only while the functions list dialog is open; it is reset to
            ' "False" after the dialog returns or throws.
            eLambda_Status = "True"


            EndProgressBar()

            ' ShowDialog blocks until that dialog is closed, so the lines after it run only then.
            Dim FunctionsList As New Frm_eLambda_FunctionsList
            FunctionsList.ShowDialog()

        Catch ex As Exception

            eLambda_Status = "False"
            EndProgressBar()

        End Try
        ' Reset, close and the restoring of alerts and screen updating happen whether the dialog
        ' ended normally or threw.
        eLambda_Status = "False"
        EndProgressBar()
        Me.Close()

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Closes without setting any globals. Workbooks opened while listing sheets are not closed
    ''' here.
    ''' </summary>
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()


        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    ''' <summary>
    ''' Using disposes the tip form once its modal dialog closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using TipOftheDay As New Frm_TipOftheDay
            TipOftheDay.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' The same topic is opened from one of two help files chosen by eCAAT_Pro_SelectState; any
    ''' failure to open help is ignored.
    ''' </summary>
    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        Try

            If eCAAT_Pro_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "eLambda.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "eLambda.html")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs four fixed grouped queries against each chosen sheet and exports every non-empty result
    ''' through a new FrmNavigate, naming each output with SampleFunction_ShtName. Each query sits
    ''' in its own Try, so an empty or failed query skips only its own export.
    ''' </summary>
    Private Sub SampleFunction_OldCode()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        If Chk_SelectWorkbook.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select atleast one workbook.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Chk_SelectWorksheets.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select atleast one worksheet.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        STartProgressBar()
        Try
            ' In active mode each checked sheet is queried directly, with no filter on which
            ' workbook it came from.
            If Rb_ActiveWorkbook.Checked = True Then

                For j As Integer = 0 To Chk_SelectWorksheets.CheckedItems.Count - 1

                    Dim SelectedSheetName As String = Chk_SelectWorksheets.CheckedItems(j).ToString
                    Dim Query As String = Nothing
                    Try
                        ' [Name$] addresses a whole worksheet in the Excel OLE DB SQL dialect.
                        ' IsNull returns True or False, never null, so COUNT(isnull(x)) counts
                        ' every row of the group, nulls included. The percentage divides that
                        ' count by a fixed 262, so a group of 131 rows gives 50.
                        Query = "Select [Group] as ClassifyOn_Group,COUNT(isnull([Group])) as CountOfGroup,COUNT(isnull([Group]))*100.00000/262.00000  as PercOfGroup,[TallyGroup],(Count(isnull([TallyGroup]))) as [Cnt_TallyGroup]  FROM [" & SelectedSheetName & "$]  Group By [TallyGroup],[Group] Order By [Group] Asc"

                        ' The query and function name travel through globals, which are set before
                        ' FrmResultsEarlyBinding is called; cDs is then read for its first table's
                        ' row count.
                        gREQryStr = Query
                        GFName = "SampleFunction"
                        Dim FrmNavigate = New FrmNavigate
                        With FrmNavigate
                            If FrmResultsEarlyBinding() Then
                                ' Exit Try leaves only this query's Try, so the next query still
                                ' runs.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    Exit Try
                                Else
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.ScreenUpdating = False
                                    SampleFunction_ShtName = "Group_TallyGroup"
                                    FrmNavigate.LoadClassify()
                                    FrmNavigate.ExportToExcel()
                                End If
                            End If
                        End With
                    Catch ex As Exception

                    End Try

                    Try
                        Query = "Select [SubGroup] as ClassifyOn_SubGroup,COUNT(isnull([SubGroup])) as CountOfSubGroup,COUNT(isnull([SubGroup]))*100.00000/262.00000 as PercOfSubGroup,[Group],(Count(isnull([Group]))) as [Cnt_Group]  FROM [" & SelectedSheetName & "$] Group By [Group],[SubGroup] Order By [SubGroup] Asc"

                        gREQryStr = Query
                        GFName = "SampleFunction"
                        Dim FrmNavigate = New FrmNavigate
                        With FrmNavigate
                            If FrmResultsEarlyBinding() Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    Exit Try
                                Else
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.ScreenUpdating = False
                                    SampleFunction_ShtName = "Subgroup_Group"
                                    FrmNavigate.LoadClassify()
                                    FrmNavigate.ExportToExcel()
                                End If
                            End If
                        End With
                    Catch ex As Exception

                    End Try

                    Try
                        Query = "Select [Ledgers] as ClassifyOn_Ledgers,COUNT(isnull([Ledgers])) as CountOfLedgers,COUNT(isnull([Ledgers]))*100.00000/262.00000 as PercOfLedgers,[SubGroup],(Count(isnull([SubGroup]))) as [Cnt_SubGroup] FROM [" & SelectedSheetName & "$]  Group By  [SubGroup],[Ledgers] Order By [Ledgers] Asc"

                        gREQryStr = Query
                        GFName = "SampleFunction"
                        Dim FrmNavigate = New FrmNavigate
                        With FrmNavigate
                            If FrmResultsEarlyBinding() Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    Exit Try
                                Else
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.ScreenUpdating = False
                                    SampleFunction_ShtName = "Ledger_Subgroup"
                                    FrmNavigate.LoadClassify()
                                    FrmNavigate.ExportToExcel()
                                End If
                            End If
                        End With
                    Catch ex As Exception

                    End Try
                    Try
                        ' Unlike the other three, this query keeps only rows whose SubGroup is
                        ' null and divides by a fixed 162, so 81 such rows under one ledger give
                        ' 50.
                        Query = "Select [Ledgers] as ClassifyOn_Ledgers,COUNT(isnull([Ledgers])) as CountOfLedgers,COUNT(isnull([Ledgers]))*100.00000/162.00000 as PercOfLedgers,[Group],(Count(isnull([Group]))) as [Cnt_Group] FROM [" & SelectedSheetName & "$]  Where [SubGroup] IS NULL Group By [Group],[Ledgers] Order By [Ledgers] Asc"

                        gREQryStr = Query
                        GFName = "SampleFunction"
                        Dim FrmNavigate = New FrmNavigate
                        With FrmNavigate
                            If FrmResultsEarlyBinding() Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    Exit Try
                                Else
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.ScreenUpdating = False
                                    SampleFunction_ShtName = "Ledger_Group"
                                    FrmNavigate.LoadClassify()
                                    FrmNavigate.ExportToExcel()
                                End If
                            End If
                        End With
                    Catch ex As Exception

                    End Try
                Next

            ElseIf Rb_MultipleWorkbook.Checked = True Then

                For j As Integer = 0 To Chk_SelectWorkbook.CheckedItems.Count - 1


                    ' In multiple mode each checked workbook is opened unless it is the original,
                    ' then its matching sheets are queried in turn.
                    Dim ActiveWorkbookName As String = Chk_SelectWorkbook.CheckedItems(j).ToString
                    If ActiveWorkbookName = Org_ActiveWorkBook Then


                    Else
                        Globals.ThisAddIn.Application.Workbooks.Open(Trim(Txt_SelectedPath.Text) & ActiveWorkbookName)
                    End If
                    ' Full path of the workbook now active, stored in s.
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                    ' Names of this workbook's worksheets. The sheet list mixes sheets from every
                    ' loaded workbook, so checked names not found here are skipped.
                    Dim checkWorksheet As New ArrayList
                    Try
                        For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                            checkWorksheet.Add(ws.Name)
                        Next
                    Catch ex As Exception

                    End Try
                    For j1 As Integer = 0 To Chk_SelectWorksheets.CheckedItems.Count - 1

                        STartProgressBar()
                        Dim SheetWorksheet As String = Chk_SelectWorksheets.CheckedItems(j1).ToString
                        If checkWorksheet.Contains(SheetWorksheet) = True Then

                        Else
                            Continue For
                        End If

                        Dim Query As String = Nothing
                        Try

                            Try
                                Query = "Select [Group] as ClassifyOn_Group,COUNT(isnull([Group])) as CountOfGroup,COUNT(isnull([Group]))*100.00000/262.00000  as PercOfGroup,[TallyGroup],(Count(isnull([TallyGroup]))) as [Cnt_TallyGroup]  FROM [" & SheetWorksheet & "$]  Group By [TallyGroup],[Group] Order By [Group] Asc"

                                gREQryStr = Query
                                GFName = "SampleFunction"
                                Dim FrmNavigate = New FrmNavigate
                                With FrmNavigate
                                    If FrmResultsEarlyBinding() Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Exit Try
                                        Else
                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.ScreenUpdating = False
                                            SampleFunction_ShtName = "Group_TallyGroup"
                                            FrmNavigate.LoadClassify()
                                            FrmNavigate.ExportToExcel()
                                        End If
                                    End If
                                End With
                            Catch ex As Exception

                            End Try
                            Try
                                Query = "Select [SubGroup] as ClassifyOn_SubGroup,COUNT(isnull([SubGroup])) as CountOfSubGroup,COUNT(isnull([SubGroup]))*100.00000/262.00000 as PercOfSubGroup,[Group],(Count(isnull([Group]))) as [Cnt_Group]  FROM [" & SheetWorksheet & "$] Group By [Group],[SubGroup] Order By [SubGroup] Asc"

                                gREQryStr = Query
                                GFName = "SampleFunction"
                                Dim FrmNavigate = New FrmNavigate
                                With FrmNavigate
                                    If FrmResultsEarlyBinding() Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Exit Try
                                        Else
                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.ScreenUpdating = False
                                            SampleFunction_ShtName = "Subgroup_Group"
                                            FrmNavigate.LoadClassify()
                                            FrmNavigate.ExportToExcel()
                                        End If
                                    End If
                                End With
                            Catch ex As Exception

                            End Try
                            Try
                                Query = "Select [Ledgers] as ClassifyOn_Ledgers,COUNT(isnull([Ledgers])) as CountOfLedgers,COUNT(isnull([Ledgers]))*100.00000/262.00000 as PercOfLedgers,[SubGroup],(Count(isnull([SubGroup]))) as [Cnt_SubGroup] FROM [" & SheetWorksheet & "$]  Group By  [SubGroup],[Ledgers] Order By [Ledgers] Asc"

                                gREQryStr = Query
                                GFName = "SampleFunction"
                                Dim FrmNavigate = New FrmNavigate
                                With FrmNavigate
                                    If FrmResultsEarlyBinding() Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Exit Try
                                        Else
                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.ScreenUpdating = False
                                            SampleFunction_ShtName = "Ledger_Subgroup"
                                            FrmNavigate.LoadClassify()
                                            FrmNavigate.ExportToExcel()
                                        End If
                                    End If
                                End With
                            Catch ex As Exception

                            End Try
                            Try
                                Query = "Select [Ledgers] as ClassifyOn_Ledgers,COUNT(isnull([Ledgers])) as CountOfLedgers,COUNT(isnull([Ledgers]))*100.00000/162.00000 as PercOfLedgers,[Group],(Count(isnull([Group]))) as [Cnt_Group] FROM [" & SheetWorksheet & "$]  Where [SubGroup] IS NULL Group By [Group],[Ledgers] Order By [Ledgers] Asc"

                                gREQryStr = Query
                                GFName = "SampleFunction"
                                Dim FrmNavigate = New FrmNavigate
                                With FrmNavigate
                                    If FrmResultsEarlyBinding() Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Exit Try
                                        Else
                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.ScreenUpdating = False
                                            SampleFunction_ShtName = "Ledger_Group"
                                            FrmNavigate.LoadClassify()
                                            FrmNavigate.ExportToExcel()
                                        End If
                                    End If
                                End With
                            Catch ex As Exception

                            End Try

                        Catch ex As Exception

                        End Try

                        ' Saved once for each checked sheet found in this workbook; skipped sheets
                        ' leave through Continue For before reaching this line.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        EndProgressBar()
                    Next
                    ' The original workbook stays open; every other one is closed after its sheets
                    ' are processed.
                    If ActiveWorkbookName = Org_ActiveWorkBook Then
                        Continue For
                    Else

                        Globals.ThisAddIn.Application.Workbooks(ActiveWorkbookName).Close()

                    End If

                Next
            End If
        Catch ex As Exception
            EndProgressBar()
        End Try


        EndProgressBar()

        ' Closes before alerts and screen updating are turned back on, as Btn_OK does.
        Me.Close()


        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub
End Class
