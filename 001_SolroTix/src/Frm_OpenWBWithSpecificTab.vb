' Opens a chosen set of Excel workbooks from one folder on a chosen tab and saves each one, so the
' workbook keeps that sheet active. Browsing sets the folder in AutoOpenLocation and fills both
' workbook combos. The radio buttons pick single or multiple mode and first-sheet or
' specified-sheet. The workbook combos briefly open a file in the add-in's Excel instance to list
' its sheet names. The grid DGV_AutoOpen is the work list: cell 0 holds the file name, cell 1 the
' full path and cell 2 the checked flag. In multiple specified-sheet mode, Ary_SelectedSheet holds
' one sheet name per grid row at the same index. The folder must be chosen before a workbook is
' picked, because every path is built from AutoOpenLocation; OK then walks the grid to open,
' activate and save.
Option Compare Text
Imports System.IO
Public Class Frm_OpenWBWithSpecificTab
    ''' <summary>
    ''' Sheet names queued by Btn_NextWB_Click and read in buttonOK_Click by grid row index, so
    ''' entry n belongs to grid row n. The multiple-mode and specified-sheet handlers clear it
    ''' together with the grid.
    ''' </summary>
    Dim Ary_SelectedSheet As New ArrayList
    ''' <summary>
    ''' AutoOpenLocation is the folder from the browse step and the prefix of every grid path.
    ''' xDirect, ActiveSheetName and SheetName are scratch values of the sheet-listing handlers;
    ''' ActiveSheetName holds a workbook file name, not a sheet name.
    ''' </summary>
    Dim SheetName As String = Nothing, xDirect As String = Nothing, ActiveSheetName As String = Nothing, AutoOpenLocation As String = Nothing
    Private Sub Frm_OpenWBWithSpecificTab_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If eCAAT_TS_SelectState Then
            QuickTip = "Open Workbooks with Specific Tab"
        Else
            QuickTip = "Open Workbooks with Specific Tab"
        End If
        ' The grid starts empty; rows appear only through the mode, combo and Next handlers.
        DGV_AutoOpen.Rows.Clear()
    End Sub

    Private Sub Btn_BrowseAutoOpenLocation_Click(sender As Object, e As EventArgs) Handles Btn_BrowseAutoOpenLocation.Click
        Try
            ' Both combos are emptied and reseeded with the placeholder at index 0 before the
            ' folder is known, so a cancelled dialog leaves only the placeholder.
            Cbo_SWorkBook.Items.Clear()
            Cbo_SelectWorkbook.Items.Clear()
            Cbo_SWorkBook.Items.Add("--Please select workbook--")
            Cbo_SelectWorkbook.Items.Add("--Please select workbook--")
            ' AutoOpenLocation is reset as well, so a cancel leaves it Nothing while the text box
            ' may still show the earlier path.
            AutoOpenLocation = Nothing
            ' An empty text box goes straight to the folder dialog. A filled one first asks
            ' whether to replace the folder, and answering No keeps the typed or earlier path.
            If Txt_AutoOpenLocation.Text = Nothing Then
                If Me.FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
                    AutoOpenLocation = FolderBrowserDialog1.SelectedPath
                Else
                    Exit Sub
                End If
            Else
                If MessageBox.Show("Do you want to open new folder location for Open File?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                    If Me.FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
                        AutoOpenLocation = FolderBrowserDialog1.SelectedPath
                    Else
                        Exit Sub
                    End If
                    Txt_AutoOpenLocation.Text = AutoOpenLocation
                Else
                    AutoOpenLocation = Txt_AutoOpenLocation.Text
                End If
                ' In both branches the text box holds the same path as AutoOpenLocation at this
                ' point, so this check stops GetFiles below from running on a folder that does not
                ' exist.
                If Not Directory.Exists(Txt_AutoOpenLocation.Text) Then
                    AutoOpenLocation = Nothing
                    MessageBox.Show("Specified Location is not available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            ' With a three-letter extension pattern, Directory.GetFiles also matches longer
            ' extensions, so "*.xls" picks up .xlsx and .xlsm files as well.
            Dim files = From nm In Directory.GetFiles(AutoOpenLocation, "*.xls") Select Path.GetFileName(nm)
            For Each fn In files
                ' Names starting with "~$" are Office owner files created beside open documents,
                ' not real workbooks.
                If Not fn.StartsWith("~$") Then
                    Try
                        Cbo_SWorkBook.Items.Add(fn)
                        Cbo_SelectWorkbook.Items.Add(fn)
                    Catch ex As Exception
                    End Try
                End If
            Next
            ' Setting index 0 raises both SelectedIndexChanged handlers, which return early on the
            ' placeholder text.
            Cbo_SWorkBook.SelectedIndex = 0
            Cbo_SelectWorkbook.SelectedIndex = 0
            Txt_AutoOpenLocation.Text = AutoOpenLocation
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Validates the mode choices, then opens each checked grid row in Excel, activates the first
    ''' or the chosen sheet, and saves the workbook. The workbooks are left open.
    ''' </summary>
    Private Sub buttonOK_Click(sender As Object, e As EventArgs) Handles buttonOK.Click
        If Txt_AutoOpenLocation.Text = "" Then
            MessageBox.Show("Please select location path", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Rb_SingleWorkbook.Checked = True Then
            If Rb_SWB_DefaultAsFirst.Checked = True Then
                ' Option Compare Text makes this comparison case-insensitive. SelectedItem is an
                ' Object, so it is compared late-bound against the placeholder string.
                If Cbo_SWorkBook.SelectedItem = "--Please select workbook--" Then
                    MessageBox.Show("Please select valid workbook to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            ElseIf Rb_SWB_SpecifiedSheet.Checked = True Then
                If Cbo_SWorkBook.SelectedItem = "--Please select workbook--" Then
                    MessageBox.Show("Please select valid workbook to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    If Cbo_Sing_Worksheet.SelectedItem = "--Please select worksheet--" Then
                        MessageBox.Show("Please select valid worksheet to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If
        ElseIf Rb_MultipleWorkbook.Checked = True Then
            ' Multiple first-sheet mode needs no combo choice; the grid check below covers it.
            If Rb_MWB_FirstSheetAsDefault.Checked = True Then
            ElseIf Rb_MWB_SpecifiedSheet.Checked = True Then
                If Cbo_SelectWorkbook.SelectedItem = "--Please select workbook--" Then
                    MessageBox.Show("Please select valid workbook to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    If Cbo_SelectedSheet.SelectedItem = "--Please select worksheet--" Then
                        MessageBox.Show("Please select valid worksheet to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If
        End If
        ' An empty grid stops here and leaves the form open, for example in multiple
        ' specified-sheet mode before any Next click.
        If DGV_AutoOpen.Rows.Count = 0 Then
            MessageBox.Show("No Files are avaiable to open", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' Alerts and redraw stay off for the whole loop and are switched back on only after
            ' the form closes.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            STartProgressBar()
            Try
                Dim FileName As String = Nothing
                ' Each row has its own Try, so a failure is reported with the row's file name from
                ' cell 0 and the loop moves on to the next row.
                For Rw = 0 To DGV_AutoOpen.Rows.Count - 1
                    Try
                    ' Cell 2 is the checked flag set by the add handlers and toggled by
                    ' DGV_AutoOpen_CellContentClick; unchecked rows are skipped.
                    If DGV_AutoOpen.Rows(Rw).Cells(2).Value = True Then
                        FileName = DGV_AutoOpen.Rows(Rw).Cells(1).Value.ToString
                        If File.Exists(FileName) Then
                            ' Workbooks.Open makes the opened file the active workbook, so
                            ' Worksheets(1), Sheets(name) and ActiveWorkbook below all refer to
                            ' it.
                            Globals.ThisAddIn.Application.Workbooks.Open(FileName)
                            If Rb_SingleWorkbook.Checked = True Then
                                If Rb_SWB_DefaultAsFirst.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(1).Activate()
                                ElseIf Rb_SWB_SpecifiedSheet.Checked = True Then
                                    Dim sheetname1 As String = CStr(Cbo_Sing_Worksheet.SelectedItem.ToString)
                                    ' In single mode the grid holds one row, so the one sheet name
                                    ' from the combo serves it.
                                    Globals.ThisAddIn.Application.Sheets(sheetname1).Activate()
                                End If
                            ElseIf Rb_MultipleWorkbook.Checked = True Then
                                If Rb_MWB_FirstSheetAsDefault.Checked = True Then
                                    Globals.ThisAddIn.Application.Worksheets(1).Activate()
                                ElseIf Rb_MWB_SpecifiedSheet.Checked = True Then
                                    ' Rw indexes both the grid and the sheet list. For example, if
                                    ' Next adds A.xls with "Sheet2" and then B.xls with "Data",
                                    ' row 1 opens B.xls on "Data".
                                    Dim sheetname2 As String = CStr(Ary_SelectedSheet(Rw).ToString)
                                    Globals.ThisAddIn.Application.Sheets(sheetname2).Activate()
                                End If
                            End If
                            ' Saving while the chosen sheet is active stores it as the sheet shown
                            ' when the file is next opened.
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Else
                            ' The path in cell 1 was built from the folder when the row was added.
                            ' A file moved or deleted since then is reported here without stopping
                            ' the loop.
                            MessageBox.Show("File not available in this specified location", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
                    Catch ex As Exception
                        MessageBox.Show(CStr(DGV_AutoOpen.Rows(Rw).Cells(0).Value) & ": " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Try
                Next
            Catch ex As Exception
                ' An exception outside a row stops the loop. Control then
                ' falls through to close the form.
                EndProgressBar()
            End Try
            EndProgressBar()
            Me.Close()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End If

    End Sub

    ''' <summary>
    ''' Closing also switches Excel alerts and screen updating back on; the sheet-listing handlers
    ''' turn these off.
    ''' </summary>
    Private Sub buttonCancel_Click(sender As Object, e As EventArgs) Handles buttonCancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub buttonHelp_Click(sender As Object, e As EventArgs) Handles buttonHelp.Click
        ' The help file and topic page depend on eCAAT_TS_SelectState.
        If eCAAT_TS_SelectState Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "OpenWorkbookSpecificTab.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "OpenWorkbooksSpecificTab.html")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' The tip form is shown modally, and Using disposes it once it closes.
        Using ObjFrmTOP As New Frm_TipOftheDay
            ObjFrmTOP.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Fills Cbo_SelectedSheet for multiple specified-sheet mode by opening the chosen workbook in
    ''' Excel, reading every sheet name in order and closing the file again. The placeholder stays
    ''' at index 0.
    ''' </summary>
    Private Sub Cbo_SelectWorkbook_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_SelectWorkbook.SelectedIndexChanged
        If Cbo_SelectWorkbook.SelectedItem = "--Please select workbook--" Then
            Exit Sub
        End If
        ' First-sheet mode never shows the sheet combo, so opening the file is skipped.
        If Rb_MWB_FirstSheetAsDefault.Checked = True Then
            Exit Sub

        End If
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        STartProgressBar()
        Try
            Cbo_SelectedSheet.Items.Clear()
            Cbo_SelectedSheet.Items.Add("--Please select worksheet--")
            ' The path relies on AutoOpenLocation from the browse step. If it is Nothing, the path
            ' is just "\" plus the file name, and Open fails into the Catch.
            xDirect = AutoOpenLocation & "\"
            ActiveSheetName = Cbo_SelectWorkbook.SelectedItem.ToString
            Globals.ThisAddIn.Application.Workbooks.Open(xDirect & ActiveSheetName)
            Globals.ThisAddIn.Application.ScreenUpdating = False
            ' Sheets is 1-based and counts chart sheets as well as worksheets, so the loop runs
            ' from 1 to Count inclusive.
            For sheets = 1 To Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
                SheetName = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(sheets).Name
                Cbo_SelectedSheet.Items.Add(SheetName)
            Next
            Cbo_SelectedSheet.SelectedIndex = 0
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' Workbooks is indexed here by the file name without its folder, which is how Excel
            ' names an open workbook.
            Globals.ThisAddIn.Application.Workbooks(ActiveSheetName).Close()
            Globals.ThisAddIn.Application.DisplayAlerts = True
        Catch ex As Exception
            ' A failure leaves the sheet combo with only the names read so far.
            EndProgressBar()
        End Try
        EndProgressBar()
    End Sub

    ''' <summary>
    ''' Queues the selected workbook as a new checked grid row. In specified-sheet mode it also
    ''' appends that row's sheet to Ary_SelectedSheet, so the row and the sheet share an index.
    ''' </summary>
    Private Sub Btn_NextWB_Click(sender As Object, e As EventArgs) Handles Btn_NextWB.Click
        Try
            ' OrElse tests for Nothing first, so the placeholder comparison never runs on an empty
            ' selection.
            If Cbo_SelectWorkbook.SelectedItem Is Nothing OrElse Cbo_SelectWorkbook.SelectedItem = "--Please select workbook--" Then
                MessageBox.Show("Please select valid workbook to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If Rb_MWB_SpecifiedSheet.Checked = True AndAlso (Cbo_SelectedSheet.SelectedItem Is Nothing OrElse Cbo_SelectedSheet.SelectedItem = "--Please select worksheet--") Then
                MessageBox.Show("Please select valid worksheet to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The same workbook can be queued more than once; each click adds its own row and
            ' sheet entry.
            DGV_AutoOpen.Rows.Add()
            Dim wb As String = Nothing
            wb = CStr(Cbo_SelectWorkbook.SelectedItem.ToString)
            DGV_AutoOpen.Rows(DGV_AutoOpen.RowCount - 1).Cells(0).Value = wb
            DGV_AutoOpen.Rows(DGV_AutoOpen.RowCount - 1).Cells(1).Value = AutoOpenLocation & "\" & wb
            DGV_AutoOpen.Rows(DGV_AutoOpen.RowCount - 1).Cells(2).Value = True
            If DGV_AutoOpen.Rows.Count = 0 Then
                MessageBox.Show("No Excel file is available in the specified Location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Txt_AutoOpenLocation.Text = AutoOpenLocation
            End If
            ' The sheet is appended after the row is filled, keeping Ary_SelectedSheet the same
            ' length as the grid in this mode.
            If Rb_MWB_SpecifiedSheet.Checked = True Then
                Ary_SelectedSheet.Add(CStr(Cbo_SelectedSheet.SelectedItem.ToString))
            End If
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' CheckedChanged fires on both check and uncheck, so this runs on any switch between the two
    ''' modes.
    ''' </summary>
    Private Sub Rb_SingleWorkbook_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_SingleWorkbook.CheckedChanged
        If Rb_SingleWorkbook.Checked = True Then
            Grp_SingleWorkBook.Visible = True
            Grp_SelectOption.Visible = False
            ' Single mode rebuilds the grid with at most one row, taken from the workbook already
            ' chosen in Cbo_SWorkBook.
            DGV_AutoOpen.Rows.Clear()
            If Cbo_SWorkBook.SelectedItem IsNot Nothing AndAlso Cbo_SWorkBook.SelectedItem <> "--Please select workbook--" Then
                DGV_AutoOpen.Rows.Add()
                DGV_AutoOpen.Rows(DGV_AutoOpen.RowCount - 1).Cells(0).Value = Cbo_SWorkBook.SelectedItem.ToString
                DGV_AutoOpen.Rows(DGV_AutoOpen.RowCount - 1).Cells(1).Value = AutoOpenLocation & "\" & Cbo_SWorkBook.SelectedItem.ToString
                DGV_AutoOpen.Rows(DGV_AutoOpen.RowCount - 1).Cells(2).Value = True
            End If
        ElseIf Rb_MultipleWorkbook.Checked = True Then
            Grp_SelectOption.Visible = True
            Grp_SingleWorkBook.Visible = False
            Try
                DGV_AutoOpen.Rows.Clear()
                ' Before any browse, AutoOpenLocation is Nothing and GetFiles throws; the empty
                ' Catch then leaves the grid empty.
                Dim files = From nm In Directory.GetFiles(AutoOpenLocation, "*.xls") Select Path.GetFileName(nm)
                For Each fn In files
                    If Not fn.StartsWith("~$") Then
                        DGV_AutoOpen.Rows.Add()
                        DGV_AutoOpen.Rows(DGV_AutoOpen.RowCount - 1).Cells(0).Value = fn
                        DGV_AutoOpen.Rows(DGV_AutoOpen.RowCount - 1).Cells(1).Value = AutoOpenLocation & "\" & fn
                        DGV_AutoOpen.Rows(DGV_AutoOpen.RowCount - 1).Cells(2).Value = True
                        If DGV_AutoOpen.Rows.Count = 0 Then
                            MessageBox.Show("No Excel file is available in the specified Location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            Txt_AutoOpenLocation.Text = AutoOpenLocation
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the multiple-mode grid with every non-lock workbook in the folder, all checked, so
    ''' the user can untick rows before pressing OK.
    ''' </summary>
    Private Sub Rb_MultipleWorkbook_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_MultipleWorkbook.CheckedChanged
        If Rb_MultipleWorkbook.Checked = True Then
            Grp_SelectOption.Visible = True
            Grp_SingleWorkBook.Visible = False
            Try
                DGV_AutoOpen.Rows.Clear()
                ' The grid and the sheet list are cleared together so their indexes start aligned.
                Ary_SelectedSheet.Clear()
                ' In specified-sheet mode, rows come only from Btn_NextWB_Click, so the folder
                ' listing is skipped. Exit Try jumps past End Try.
                If Rb_MWB_SpecifiedSheet.Checked = True Then Exit Try
                Dim files = From nm In Directory.GetFiles(AutoOpenLocation, "*.xls") Select Path.GetFileName(nm)
                For Each fn In files
                    If Not fn.StartsWith("~$") Then
                        DGV_AutoOpen.Rows.Add()
                        DGV_AutoOpen.Rows(DGV_AutoOpen.RowCount - 1).Cells(0).Value = fn
                        DGV_AutoOpen.Rows(DGV_AutoOpen.RowCount - 1).Cells(1).Value = AutoOpenLocation & "\" & fn
                        DGV_AutoOpen.Rows(DGV_AutoOpen.RowCount - 1).Cells(2).Value = True
                        If DGV_AutoOpen.Rows.Count = 0 Then
                            MessageBox.Show("No Excel file is available in the specified Location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            Txt_AutoOpenLocation.Text = AutoOpenLocation
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try
        ElseIf Rb_SingleWorkbook.Checked = True Then
            Grp_SingleWorkBook.Visible = True
            Grp_SelectOption.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Shows the sheet combo and its labels only when a specific sheet is wanted for the single
    ''' workbook. The handler below mirrors this, so both handlers firing on one switch agree.
    ''' </summary>
    Private Sub Rb_SWB_DefaultAsFirst_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_SWB_DefaultAsFirst.CheckedChanged
        If Rb_SWB_DefaultAsFirst.Checked = True Then
            Label3.Visible = False
            Cbo_Sing_Worksheet.Visible = False
            Label9.Visible = False
        ElseIf Rb_SWB_SpecifiedSheet.Checked = True Then
            Label3.Visible = True
            Cbo_Sing_Worksheet.Visible = True
            Label9.Visible = True
        End If
    End Sub

    Private Sub Rb_SWB_SpecifiedSheet_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_SWB_SpecifiedSheet.CheckedChanged
        If Rb_SWB_SpecifiedSheet.Checked = True Then
            Label3.Visible = True
            Cbo_Sing_Worksheet.Visible = True
            Label9.Visible = True
        ElseIf Rb_SWB_DefaultAsFirst.Checked = True Then
            Label3.Visible = False
            Cbo_Sing_Worksheet.Visible = False
            Label9.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Choosing first-sheet mode while in multiple mode reruns Rb_MultipleWorkbook_CheckedChanged
    ''' to rebuild the grid from the folder, then hides the per-workbook controls.
    ''' </summary>
    Private Sub Rb_MWB_FirstSheetAsDefault_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_MWB_FirstSheetAsDefault.CheckedChanged
        If Rb_MWB_FirstSheetAsDefault.Checked = True Then
            If Rb_MultipleWorkbook.Checked = True Then
                Rb_MultipleWorkbook_CheckedChanged(sender, e)
            End If
            Label1.Visible = False
            Cbo_SelectWorkbook.Visible = False
            Label2.Visible = False
            Cbo_SelectedSheet.Visible = False
            Btn_NextWB.Visible = False
            Label11.Visible = False
            Label10.Visible = False
            Label13.Visible = False
        ElseIf Rb_MWB_SpecifiedSheet.Checked = True Then
            ' Specified mode starts from an empty grid, filled one workbook at a time by
            ' Btn_NextWB_Click. Ary_SelectedSheet is cleared in
            ' Rb_MWB_SpecifiedSheet_CheckedChanged.
            DGV_AutoOpen.Rows.Clear()
            Label1.Visible = True
            Cbo_SelectWorkbook.Visible = True
            Label2.Visible = True
            Cbo_SelectedSheet.Visible = True
            Btn_NextWB.Visible = True
            Label11.Visible = True
            Label10.Visible = True
            Label13.Visible = True
        End If
    End Sub

    Private Sub Rb_MWB_SpecifiedSheet_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_MWB_SpecifiedSheet.CheckedChanged
        If Rb_MWB_SpecifiedSheet.Checked = True Then
            ' Clearing both here keeps row n and sheet entry n in step before the first Next
            ' click.
            DGV_AutoOpen.Rows.Clear()
            Ary_SelectedSheet.Clear()
            Label1.Visible = True
            Cbo_SelectWorkbook.Visible = True
            Label2.Visible = True
            Cbo_SelectedSheet.Visible = True
            Btn_NextWB.Visible = True
            Label11.Visible = True
            Label10.Visible = True
            Label13.Visible = True
        ElseIf Rb_MWB_FirstSheetAsDefault.Checked = True Then
            Label1.Visible = False
            Cbo_SelectWorkbook.Visible = False
            Label2.Visible = False
            Cbo_SelectedSheet.Visible = False
            Btn_NextWB.Visible = False
            Label11.Visible = False
            Label10.Visible = False
            Label13.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' In single specified-sheet mode, lists the chosen workbook's sheets into Cbo_Sing_Worksheet
    ''' the same way as the multiple-mode combo handler. In either single mode, it then replaces the
    ''' grid with one checked row for that workbook.
    ''' </summary>
    Private Sub Cbo_SWorkBook_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_SWorkBook.SelectedIndexChanged
        Try
            ' First-sheet mode needs no sheet list, so this branch is empty and only the grid
            ' update below runs.
            If Rb_SWB_DefaultAsFirst.Checked = True Then
            ElseIf Rb_SWB_SpecifiedSheet.Checked = True AndAlso Cbo_SWorkBook.SelectedItem <> "--Please select workbook--" Then
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                STartProgressBar()
                Try
                    Cbo_Sing_Worksheet.Items.Clear()
                    Cbo_Sing_Worksheet.Items.Add("--Please select worksheet--")
                    xDirect = AutoOpenLocation & "\"
                    ActiveSheetName = Cbo_SWorkBook.SelectedItem.ToString
                    Globals.ThisAddIn.Application.Workbooks.Open(xDirect & ActiveSheetName)
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    For sheets = 1 To Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
                        SheetName = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(sheets).Name
                        Cbo_Sing_Worksheet.Items.Add(SheetName)
                    Next
                    Cbo_Sing_Worksheet.SelectedIndex = 0
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.Workbooks(ActiveSheetName).Close()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                Catch ex As Exception
                    EndProgressBar()
                End Try
                EndProgressBar()
            End If
            ' The placeholder leaves the grid as it was.
            If Cbo_SWorkBook.SelectedItem = "--Please select workbook--" Then
                Exit Sub
            End If
            ' After this point the grid holds exactly one row, which buttonOK_Click reads in
            ' single mode.
            DGV_AutoOpen.Rows.Clear()
            DGV_AutoOpen.Rows.Add()
            Dim wb As String = Nothing
            wb = CStr(Cbo_SWorkBook.SelectedItem.ToString)
            DGV_AutoOpen.Rows(DGV_AutoOpen.RowCount - 1).Cells(0).Value = wb
            DGV_AutoOpen.Rows(DGV_AutoOpen.RowCount - 1).Cells(1).Value = AutoOpenLocation & "\" & wb
            DGV_AutoOpen.Rows(DGV_AutoOpen.RowCount - 1).Cells(2).Value = True
            If DGV_AutoOpen.Rows.Count = 0 Then
                MessageBox.Show("No Excel file is available in the specified Location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Txt_AutoOpenLocation.Text = AutoOpenLocation
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Flips the checkbox of the current cell by hand, using CurrentCell rather than the event's
    ''' indexes. Rows left unchecked are skipped by buttonOK_Click.
    ''' </summary>
    Private Sub DGV_AutoOpen_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_AutoOpen.CellContentClick
        ' Clicks on the name or path cells are ignored.
        If Not TypeOf Me.DGV_AutoOpen(Me.DGV_AutoOpen.CurrentCell.ColumnIndex, Me.DGV_AutoOpen.CurrentCell.RowIndex) Is DataGridViewCheckBoxCell Then
            Exit Sub
        End If
        Dim checkCell As DataGridViewCheckBoxCell = DirectCast(Me.DGV_AutoOpen(Me.DGV_AutoOpen.CurrentCell.ColumnIndex, Me.DGV_AutoOpen.CurrentCell.RowIndex), DataGridViewCheckBoxCell)
        If Me.DGV_AutoOpen(Me.DGV_AutoOpen.CurrentCell.ColumnIndex, Me.DGV_AutoOpen.CurrentCell.RowIndex).Value = True Then
            checkCell.Value = False
        Else
            checkCell.Value = True
        End If
    End Sub
End Class
