' Splits a table's rows into worksheets, one per distinct year, month, day, weekday or week of a
' chosen date column, and saves them in .xls workbooks of up to 255 split sheets each. The OK
' handler takes one of three paths: a server path using Server_Connection and SQL Server date
' functions, a local path reading the workbook through the Ace OLE DB provider, or a
' multi-workbook path that repeats the local logic over listed workbooks and sheets. Each path
' reads the distinct date parts and writes one sheet per part. It adds an index sheet before
' closing each workbook and finally lists the saved workbooks. Option Compare Text makes string =
' and <> case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop.Excel
Imports System.IO
Imports System.Data.OleDb

Imports ADODB

''' <summary>
''' Dialog form whose handlers keep most of their state in shared GlobalVariable1 and
''' Server_Connection fields, resetting and filling them in a fixed order before any query runs.
''' </summary>
Public Class FrmSplitSheetByDate
    ''' <summary>
    ''' Name of the workbook that was active when the form loaded.
    ''' </summary>
    Dim Cp As String = Nothing
    Public SecRelType As String
    Public SecRelName As String
    ''' <summary>
    ''' PriColType and PriColName are parallel lists filled by CompPriFlds: entry n of PriColType is
    ''' the category (text, Number, Date or Currency) of the column named at entry n of PriColName.
    ''' They are declared without a type, so they are Object references holding ArrayList instances,
    ''' and nothing here clears them between calls.
    ''' </summary>
    Public PriColType = New ArrayList
    Public PriColName = New ArrayList
    ''' <summary>
    ''' Sets the quick-tip caption for the active mode, styles the form and fills the split combo
    ''' with "None" followed by each field in gCFDate. With no date fields it shows a message and
    ''' leaves only "None" with nothing selected, so OK then stops at the selection check. Any
    ''' exception while filling is swallowed, which can leave the combo partly filled.
    ''' </summary>
    Private Sub FrmSplitSheetByDate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        If GlobalVariable1.eLambda_Status = "True" Then
        End If
        ' Every mode yields "Split By Date" except the Pro flag, which gets "By Date"; when
        ' several flags are set the first true one wins.
        If GlobalVariable1.eCAAT_BI_SelectState = True Then
            GlobalVariable1.QuickTip = "Split By Date"
        ElseIf GlobalVariable1.eCAAT_TS_SelectState = True Then
            GlobalVariable1.QuickTip = "Split By Date"
        ElseIf GlobalVariable1.eCAAT_Pro_SelectState = True Then
            GlobalVariable1.QuickTip = "By Date"
        ElseIf GlobalVariable1.SCAAT_SelectState = True Then
            GlobalVariable1.QuickTip = "Split By Date"
        Else
            GlobalVariable1.QuickTip = "Split By Date"
        End If
        Try
            GlobalVariable1.Stylize(Me)
            CboSplitBy.Items.Clear()
            ' "None" sits at index 0 as a placeholder that Btn_OK rejects, so the user must pick a
            ' real date column.
            CboSplitBy.Items.Add("None")


            If GlobalVariable1.gCFDate.Count = 0 Then
                MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                ' Both connection modes add the same gCFDate entries in the same order, so a
                ' field's combo index is its gCFDate index plus one because of "None".
                If Server_Connection.Svr_sCAAT_Active = True Then
                    Dim i As Integer
                    For i = 0 To GlobalVariable1.gCFDate.Count - 1
                        CboSplitBy.Items.Add(GlobalVariable1.gCFDate(i).ToString())
                    Next
                ElseIf Server_Connection.Svr_sCAAT_Active = False Then
                    Dim x = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim idx As Integer
                    For idx = 0 To GlobalVariable1.gCFDate.Count - 1
                        CboSplitBy.Items.Add(GlobalVariable1.gCFDate(idx).ToString())
                    Next
                End If
                ' Selecting index 0 shows "None" by default instead of an empty selection.
                CboSplitBy.SelectedIndex = 0
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Marks the saved template as unmodified, closes the form, and turns Excel alerts and screen
    ''' updating back on in case a run left them off.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        GlobalVariable1.SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    ''' <summary>
    ''' Opens the analytical filter dialog modally and copies the filter it leaves in
    ''' gSoAPAnalyticalFilter into the condition box. That text is later spliced directly into SQL:
    ''' after " AND " for per-value queries and after "Where" for the distinct-value query. It must
    ''' therefore be a valid condition for whichever back end runs the query.
    ''' </summary>
    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        Dim objform As New FrmAnaliticalFilter
        objform.ShowDialog()
        txtCondition.Text = GlobalVariable1.gSoAPAnalyticalFilter
        objform.Dispose()
    End Sub
    ''' <summary>
    ''' Opens the same SplitSheetDate.html topic in the help file that matches the mode: the server
    ''' file when the server connection is active, otherwise the BI, TS or Pro file by the first set
    ''' flag, with the general help file as the fallback.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        'Help topic in Index
        If Server_Connection.Svr_sCAAT_Active = True Then
            Help.ShowHelp(Me, GlobalVariable1.sCAAT_gReHelpFile, HelpNavigator.Topic, "SplitSheetDate.html")
        ElseIf Server_Connection.Svr_sCAAT_Active = False Then
            If GlobalVariable1.eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_BI, HelpNavigator.Topic, "SplitSheetDate.html")
            ElseIf GlobalVariable1.eCAAT_TS_SelectState = True Then
                Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_TS, HelpNavigator.Topic, "SplitSheetDate.html")
            ElseIf GlobalVariable1.eCAAT_Pro_SelectState = True Then
                Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_eCPro, HelpNavigator.Topic, "SplitSheetDate.html")
            Else
                Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "SplitSheetDate.html")

            End If
        End If
    End Sub
    ''' <summary>
    ''' Finds the type category of column SelCol in the worksheet table named by
    ''' GlobalVariable1.tabname by reading OLE DB schema rows. Columns whose DATA_TYPE codes fall in
    ''' none of the four groups are skipped, and an unknown SelCol returns Nothing. Entries are
    ''' appended to the PriColName and PriColType fields on every call. The search stops at the
    ''' first name match, so an entry from an earlier call wins over later ones.
    ''' </summary>
    Private Function CompPriFlds(SelCol As String) As String
        Dim PriCol As String = Nothing
        Dim PriType As String = Nothing

        Dim cn As OleDbConnection
        ' HDR=YES makes the first row of each sheet supply the column names that the schema rows
        ' report.
        cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        cn.Open()
        Dim schemaTable As System.Data.DataTable
        ' The unfiltered table list is used below only to confirm that a column's table has
        ' TABLE_TYPE 'TABLE'.
        schemaTable = cn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object(2) {})
        Dim schemaTable1 As System.Data.DataTable
        ' Column schema restricted to the table named by tabname; the third slot of the
        ' restriction array is the table name.
        schemaTable1 = cn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, GlobalVariable1.tabname, Nothing})
        Dim j As Integer
        For j = 0 To schemaTable1.Rows.Count - 1
            ' Single quotes in the table name are doubled so the DataTable.Select filter stays
            ' well formed, e.g. Bob's$ becomes 'Bob''s$'.
            If schemaTable.Select("TABLE_NAME = '" & schemaTable1.Rows(j)("TABLE_NAME").ToString.Replace("'", "''") & "' AND TABLE_TYPE = 'TABLE'").Length > 0 Then
                Dim i = schemaTable1.Rows(j)("DATA_TYPE")
                ' The DATA_TYPE codes are grouped into four categories tested in order, so code
                ' 131, which appears in both the Number and the Date test, is recorded as Number.
                If (i = 130) Or (i = 201) Or (i = 129) Or (i = 202) Then  'i = 130 (Text) or i = 129 and 202
                    PriColName.Add(schemaTable1.Rows(j)("COLUMN_NAME").ToString)
                    PriColType.Add("text")
                ElseIf (i = 3) Or (i = 4) Or (i = 2) Or (i = 14) Or (i = 5) Or (i = 131) Or (i = 16) Or (i = 21) Or (i = 19) Or (i = 18) Or (i = 17) Or (i = 20) Then  'i = 131 (decimal)  (i = 6) For money
                    PriColName.Add(schemaTable1.Rows(j)("COLUMN_NAME").ToString)
                    PriColType.Add("Number")
                ElseIf (i = 7) Or (i = 133) Or (i = 135) Or (i = 131) Then  'i = 131 (decimal)  (i = 6) For money
                    '133 for smalldatepart - just date portion of smalldatetime 
                    '135 for date and timestamp
                    '131 for numeric/decimal ms sql
                    PriColName.Add(schemaTable1.Rows(j)("COLUMN_NAME").ToString)
                    PriColType.Add("Date")
                ElseIf i = 6 Then 'i = 131 (decimal)  (i = 6) For money
                    PriColName.Add(schemaTable1.Rows(j)("COLUMN_NAME").ToString)
                    PriColType.Add("Currency")
                End If
            End If
        Next

        ' SelColIndex is Object, so the counter and list access are late-bound; matching against
        ' SelCol is case-insensitive under Option Compare Text.
        Dim SelColIndex As Object
        For SelColIndex = 0 To PriColName.Count() - 1
            If PriColName(SelColIndex) = SelCol Then
                PriCol = PriColName(SelColIndex)
                PriType = PriColType(SelColIndex)
                Exit For
            End If
        Next

        cn.Close()
        Return (PriType)
    End Function
    ''' <summary>
    ''' Draws the percentage centred on ProgressBar1 through a temporary Graphics object. The
    ''' percent is Value/Maximum*100 rounded by CInt, which rounds halves to even: 3 of 8 gives 37.5
    ''' and shows 38%, and 1 of 8 gives 12.5 and shows 12%. The text is painted over the bar, so a
    ''' later repaint erases it, and callers set Value before calling this.
    ''' </summary>
    Private Sub UpdatePBar()

        Dim ProgressText As String
        Dim g As Graphics
        Dim Xpos, Ypos As Single
        Dim S As SizeF

        'What text to display on the ProgressBar...
        ProgressText = CInt(ProgressBar1.Value / ProgressBar1.Maximum * 100).ToString & "%"

        'To measure the width
        g = ProgressBar1.CreateGraphics

        'The font to display the text
        S = g.MeasureString(ProgressText, ProgressBar1.Font, ProgressBar1.Width)

        'The starting X position to print the text
        Xpos = ProgressBar1.Width / 2 - S.Width / 2

        'The starting Y position to print the text
        Ypos = ProgressBar1.Height / 2 - S.Height / 2

        'To insert the text
        g.DrawString(ProgressText,
                       ProgressBar1.Font,
                       Brushes.Black,
                       Xpos,
                       Ypos)

    End Sub
    ''' <summary>
    ''' Advances the bar one step per tick, repaints it, redraws the percentage, and stops the timer
    ''' once Value reaches Maximum.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ProgressBar1.Increment(1)

        ' Refresh runs before UpdatePBar because the repaint would otherwise wipe out the text
        ' just drawn.
        ProgressBar1.Refresh()
        UpdatePBar()
        'To stop the Timer...
        If ProgressBar1.Value = ProgressBar1.Maximum Then Timer1.Enabled = False
    End Sub
    ''' <summary>
    ''' Builds a contents sheet for the active workbook with one hyperlinked row per other
    ''' worksheet, plus its used-range row, column and cell counts. Worksheets.Add activates the new
    ''' sheet, so every later ActiveSheet and Application.Cells reference targets the index sheet.
    ''' It ends by moving the index to the front and returns an empty string that callers ignore.
    ''' Callers run it just before saving and closing each split workbook.
    ''' </summary>
    Private Function IndexSheet_SplitSheet()
        Dim x As Long
        Dim IName As Object

        '==================================== INDEX SHEET LOGIC ===========================

        'Add Worksheet name in Index Sheet
        x = 1
        'Name of Sheet
        IName = Globals.ThisAddIn.Application.ActiveSheet.name
        ' GFName is shared state; setting it to "Index" here overwrites what the caller stored,
        ' and the fallback sheet name below is built from it.
        GlobalVariable1.GFName = "Index"
        'Add sheet
        Dim NewSheet As Object
        ' The new sheet goes right after the sheet that was active and becomes the active sheet.
        NewSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(IName))
        Dim sSheetName As String
        sSheetName = "IndexSheet"


        Try
            ' The candidate name comes from ListOfSheetNames("IndexSheet"). If that call or the
            ' rename throws, the sheet is named from GFName and gReFirstFld instead, e.g.
            ' "Index_Year(OrderDate)" after a server year split.
            Dim charact = GlobalVariable1.ListOfSheetNames(sSheetName)
            Globals.ThisAddIn.Application.ActiveSheet.name = charact

        Catch
            Globals.ThisAddIn.Application.ActiveSheet.name = GlobalVariable1.GFName & "_" & GlobalVariable1.gReFirstFld
        End Try


        ' Header row: five bold red captions in A1:E1, each cell also given a defined name
        ' matching its caption.
        With Globals.ThisAddIn.Application.ActiveSheet
            'Add column  header 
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

            .Cells(1, 1).Name = "SheetName"
            .cells(1, 2).Name = "Type"
            .cells(1, 3).Name = "No.Rows"
            .cells(1, 4).Name = "No.Columns"
            .cells(1, 5).Name = "No.OfCells"

        End With

        'add hyperlink
        Dim i As Integer
        Dim sName As String
        Dim NewName As String



        i = 1

        ' Walks every worksheet in the active workbook and skips the index sheet by comparing
        ' names case-insensitively; i starts at 1, so the listing begins on row 2.
        For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
            ' object variable to contain name of the each sheet of the active workbook
            If ws.Name <> Globals.ThisAddIn.Application.ActiveSheet.Name Then

                sName = ws.name
                NewName = sName
                ' The branches build a quoted or $-suffixed form of the name, e.g. My Sheet
                ' becomes 'My Sheet$' and Data becomes Data$.
                If sName.Contains(" ") Then
                    sName = "'" & sName & "$'"
                ElseIf sName.StartsWith("1") Or sName.StartsWith("2") Or sName.StartsWith("3") Or sName.StartsWith("4") Or sName.StartsWith("5") Or sName.StartsWith("6") Or sName.StartsWith("7") Or sName.StartsWith("8") Or sName.StartsWith("9") Then
                    sName = "'" & sName & "$'"
                ElseIf sName.StartsWith("@") Or sName.StartsWith("!") Or sName.StartsWith("#") Or sName.StartsWith("$") Or sName.StartsWith("%") Or sName.StartsWith("^") Or sName.StartsWith("&") Or sName.StartsWith("*") Or sName.StartsWith("`") Then
                    sName = "'" & sName & "$'"
                ElseIf sName.Contains("-") Or sName.Contains(".") Or sName.Contains(",") Or sName.Contains("@") Or sName.Contains("!") Or sName.Contains("#") Or sName.Contains("$") Or sName.Contains("%") Or sName.Contains("^") Or sName.Contains("&") Or sName.Contains("*") Or sName.Contains("`") Then
                    sName = "'" & sName & "$'"
                Else
                    sName = sName & "$"
                End If
                ' sName is reset to the plain sheet name, so whichever branch matches, the
                ' hyperlink gets SubAddress 'name'!A1 and shows the plain name; the quotes keep
                ' names with spaces or symbols usable in the reference.
                sName = NewName
                If (sName.Contains(" ")) Then
                    Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1), Address:="", SubAddress:="'" & sName & "'!A1", TextToDisplay:=sName)
                ElseIf (sName.StartsWith("1") Or sName.StartsWith("2") Or sName.StartsWith("3") Or sName.StartsWith("4") Or sName.StartsWith("5") Or sName.StartsWith("6") Or sName.StartsWith("7") Or sName.StartsWith("8") Or sName.StartsWith("9")) Then
                    Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1), Address:="", SubAddress:="'" & sName & "'!A1", TextToDisplay:=sName)
                ElseIf (sName.StartsWith("@") Or sName.StartsWith("!") Or sName.StartsWith("#") Or sName.StartsWith("$") Or sName.StartsWith("%") Or sName.StartsWith("^") Or sName.StartsWith("&") Or sName.StartsWith("*") Or sName.StartsWith("`")) Then
                    Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1), Address:="", SubAddress:="'" & sName & "'!A1", TextToDisplay:=sName)
                ElseIf (sName.Contains("-") Or sName.Contains(".") Or sName.Contains(",") Or sName.Contains("@") Or sName.Contains("!") Or sName.Contains("#") Or sName.Contains("$") Or sName.Contains("%") Or sName.Contains("^") Or sName.Contains("&") Or sName.Contains("*") Or sName.Contains("`")) Then
                    Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1), Address:="", SubAddress:="'" & sName & "'!A1", TextToDisplay:=sName)
                Else
                    Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1), Address:="", SubAddress:="'" & sName & "'!A1", TextToDisplay:=sName)
                End If

                ' Application.Cells addresses the active sheet, which is still the index sheet.
                Globals.ThisAddIn.Application.Cells(i + 1, 2).value = "Sheet"
                ' Counts come from each sheet's UsedRange, so the header row is included, and
                ' blank rows or columns outside the used range are not counted.
                Globals.ThisAddIn.Application.Cells(i + 1, 3).value = Globals.ThisAddIn.Application.Worksheets(NewName).UsedRange.Rows.count
                Globals.ThisAddIn.Application.Cells(i + 1, 4).value = Globals.ThisAddIn.Application.Worksheets(NewName).UsedRange.Columns.count
                ' The cell count is rows times columns, read back from the two cells just written,
                ' e.g. 120 rows and 8 columns give 960.
                Globals.ThisAddIn.Application.Cells(i + 1, 5).value = Globals.ThisAddIn.Application.Cells(i + 1, 3).value * Globals.ThisAddIn.Application.Cells(i + 1, 4).value

                i = i + 1
            End If
        Next

        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

        ' Moving the index before the first worksheet puts it at the front of the workbook, where
        ' it stays the active sheet.
        Globals.ThisAddIn.Application.ActiveSheet.Move(before:=Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(1))
        '==================================== INDEX SHEET LOGIC ===========================

        Return String.Empty
    End Function
    ''' <summary>
    ''' Lists the split workbooks saved in filepath on a new sheet of the active workbook. Each .xls
    ''' file whose full path appears in SplitSheetbookList gets a row with its name as a HYPERLINK
    ''' formula, path, size in KB, creation, last-access and last-write times, and read-only flag.
    ''' Rows follow the directory enumeration order, not the list order, and a path listed twice
    ''' gets two rows. Returns an empty string that callers ignore.
    ''' </summary>
    Private Function IndexWorkbook_SplitSheet(filepath As String, SplitSheetbookList As ArrayList)
        Dim fileSize As String = ""
        Dim FileDirInfo As DirectoryInfo
        FileDirInfo = New DirectoryInfo(filepath)
        Dim FileInfo() As FileInfo
        ' GetFiles throws if filepath does not exist, and callers wrap this method in a Try that
        ' discards the exception; the full-path match below limits rows to the listed files.
        FileInfo = FileDirInfo.GetFiles("*.xls")
        Dim Wb As FileInfo
        Dim fname As New ArrayList
        Dim fpath As New ArrayList
        Dim fsize As New ArrayList
        Dim flastuseddate As New ArrayList
        Dim fdatecreated As New ArrayList
        Dim flastwritetime As New ArrayList
        Dim freadonlyfile As New ArrayList
        Dim x As Long
        Dim IName As Object
        'Name of Sheet
        IName = Globals.ThisAddIn.Application.ActiveSheet.Name

        'Add sheet
        Dim NewSheet As Object
        ' The listing sheet is inserted before the sheet that was active and becomes the target of
        ' the Cells calls below.
        NewSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(Before:=Globals.ThisAddIn.Application.Sheets(IName))
        'Add column  header 

        With Globals.ThisAddIn.Application.ActiveSheet
            .Columns(1).ClearContents
            .Cells(1, 1) = "WorkBook"
            .Cells(1, 2) = "Path"
            .cells(1, 3) = "Type"
            .cells(1, 4) = "FileSize"
            .cells(1, 5) = "DateCreated"
            .cells(1, 6) = "LastAccessTime"
            .cells(1, 7) = "LastWriteTime"
            .cells(1, 8) = "ReadOnlyFile"
            x = 1
            With .cells(1, x)
                .font.bold = True
                .font.Color = RGB(40, 30, 40)
                .Interior.ColorIndex = 34
            End With
            x = 2
            With .cells(1, x)
                .font.bold = True
                .font.Color = RGB(40, 30, 40)
                .Interior.ColorIndex = 34
            End With
            x = 3
            With .cells(1, x)
                .font.bold = True
                .font.Color = RGB(40, 30, 40)
                .Interior.ColorIndex = 34
            End With
            x = 4
            With .cells(1, x)
                .font.bold = True
                .font.Color = RGB(40, 30, 40)
                .Interior.ColorIndex = 34
            End With
            x = 5
            With .cells(1, x)
                .font.bold = True
                .font.Color = RGB(40, 30, 40)
                .Interior.ColorIndex = 34
            End With
            x = 6
            With .cells(1, x)
                .font.bold = True
                .font.Color = RGB(40, 30, 40)
                .Interior.ColorIndex = 34
            End With
            x = 7
            With .cells(1, x)
                .font.bold = True
                .font.Color = RGB(40, 30, 40)
                .Interior.ColorIndex = 34
            End With
            x = 8
            With .cells(1, x)
                .font.bold = True
                .font.Color = RGB(40, 30, 40)
                .Interior.ColorIndex = 34
            End With
        End With
        ' Nested scan: each file on disk is compared with every list entry, and LCase on both
        ' sides makes the path match case-insensitive.
        For Each Wb In FileInfo
            For y = 0 To SplitSheetbookList.Count - 1
                If LCase(SplitSheetbookList(y).ToString) = LCase(Wb.FullName) Then

                    ' Size is bytes over 1024, rounded by Math.Round with halves going to even:
                    ' 45,568 bytes is 44.5 and shows as 44, and 46,592 bytes is 45.5 and shows as
                    ' 46.
                    fileSize = Math.Round(Wb.Length / 1024).ToString()
                    fname.Add(Wb.Name)
                    fpath.Add(Wb.FullName)
                    fsize.Add(fileSize)
                    flastuseddate.Add(Wb.LastAccessTime)
                    fdatecreated.Add(Wb.CreationTime)
                    flastwritetime.Add(Wb.LastWriteTime)
                    freadonlyfile.Add(Wb.IsReadOnly)
                End If
            Next

        Next

        ' Data starts at row 2 under the header, and the parallel lists share index i.
        For i = 0 To fpath.Count - 1
            Globals.ThisAddIn.Application.Cells(i + 2, 1).value = fname(i)
            Globals.ThisAddIn.Application.Cells(i + 2, 1).columnwidth = 40
            ' The Formula assignment replaces the plain name written just above with a HYPERLINK
            ' formula pointing at the file path.
            Globals.ThisAddIn.Application.Cells(i + 2, 1).Formula = "=HYPERLINK(""" & fpath(i) & """,""" & fname(i) & """)"

            Globals.ThisAddIn.Application.Cells(i + 2, 2).value = fpath(i)

            Globals.ThisAddIn.Application.Cells(i + 2, 2).columnwidth = 100

            Globals.ThisAddIn.Application.Cells(i + 2, 3).value = "WorkBook"
            Globals.ThisAddIn.Application.Cells(i + 2, 3).columnwidth = 10
            Globals.ThisAddIn.Application.Cells(i + 2, 4).value = fsize(i) & "  KB"
            Globals.ThisAddIn.Application.Cells(i + 2, 4).columnwidth = 8
            Globals.ThisAddIn.Application.Cells(i + 2, 5).value = fdatecreated(i)
            Globals.ThisAddIn.Application.Cells(i + 2, 5).columnwidth = 15
            Globals.ThisAddIn.Application.Cells(i + 2, 6).value = flastuseddate(i)
            Globals.ThisAddIn.Application.Cells(i + 2, 6).columnwidth = 20
            Globals.ThisAddIn.Application.Cells(i + 2, 7).value = flastwritetime(i)
            Globals.ThisAddIn.Application.Cells(i + 2, 7).columnwidth = 20
            Globals.ThisAddIn.Application.Cells(i + 2, 8).value = freadonlyfile(i)
            Globals.ThisAddIn.Application.Cells(i + 2, 8).columnwidth = 15

        Next

        'Rename Index sheet by TS column name
        Dim sSheetName As String
        Dim renamedSheet As String
        sSheetName = "SplitIndexWorkbook"
        ' The listing sheet is renamed to the name returned for "SplitIndexWorkbook". If Excel
        ' rejects it, that result goes through ListOfSheetNames once more and is tried again, and
        ' a second failure propagates to the caller.
        renamedSheet = GlobalVariable1.ListOfSheetNames(sSheetName)


        Try
            Globals.ThisAddIn.Application.ActiveSheet.Name = renamedSheet

        Catch ex As Exception
            renamedSheet = GlobalVariable1.ListOfSheetNames(renamedSheet)
            Globals.ThisAddIn.Application.ActiveSheet.Name = renamedSheet

        End Try

        ' The tab gets the same colour index as the index sheet, and autofit then overrides the
        ' fixed column widths set per row above.
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
        Return String.Empty
    End Function
    ''' <summary>
    ''' Runs the split. When eLambda_Status is "True", eLambda_SplitSheetByDate_Function handles
    ''' everything and this returns. Otherwise an existing saved template row is deleted when
    ''' updating, and Svr_sCAAT_Active chooses the server or the local branch. Both branches
    ''' validate the combo, read the distinct date parts, start a new workbook every 255 parts,
    ''' write one sheet per part and finish with the workbook listing.
    ''' </summary>
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click

        If GlobalVariable1.eLambda_Status = "True" Then
            eLambda_SplitSheetByDate_Function()
            Exit Sub
        End If

        Try
            ' When updating a saved template, the old row is deleted first and the template marked
            ' as modified; failures here are ignored so the split still runs.
            If GlobalVariable1.SavedTemplate_UpdateStatus = "True" Then
                GlobalVariable1.SavedTemplate_ModifiedStatus = "True"
                GlobalVariable1.Delete_SavedTemplate_SelectedRow()
            End If
        Catch ex As Exception

        End Try
        If Server_Connection.Svr_sCAAT_Active = True Then

            ' Screen updating and alerts are switched off for the server run and switched back on
            ' once the outer Try finishes.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' EmptyGlobalVariables runs before any gRe field is set, so the values copied into the
            ' ALgRe fields below come either from this run or from that reset.
            GlobalVariable1.EmptyGlobalVariables()
            'Actual condition in the Format of  SQLServer
            GlobalVariable1.gReActualcond = Nothing
            'To Validate before  execution of Binning Funciton
            ErrorProvider1.Clear()

            Try
                Dim stext As Object = Nothing

                Dim Fname As String
                'index workbook
                Dim filelist = New ArrayList

                ' Two guards: no selection, or the "None" placeholder matched case-insensitively,
                ' puts an error icon on the combo and returns before any query runs.
                If (CboSplitBy.SelectedItem) Is Nothing Then
                    ErrorProvider1.SetError(CboSplitBy, "Please select Date Field to Split")
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    Exit Sub
                End If

                If (CboSplitBy.SelectedItem) = "None" Then
                    ErrorProvider1.SetError(CboSplitBy, "Please select any Date field to Split")
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    Exit Sub
                End If
                Dim strCondition As String = Nothing
                ' One condition is kept in two forms: gReActualcond with a leading " AND " for the
                ' per-value queries, which already have a WHERE, and strCondition with " Where "
                ' for the distinct-value query. For example, Amount > 0 gives " AND Amount > 0"
                ' and " Where Amount > 0".
                If txtCondition.Text <> Nothing Then
                    GlobalVariable1.gReActualcond = " AND " & txtCondition.Text
                    strCondition = " Where " & txtCondition.Text
                End If
                Dim SelColSplit = CboSplitBy.SelectedItem


                'Filtering the Date field based on Year
                'This portion is to avoid eC base code
                GlobalVariable1.gReintFld = Nothing


                ' The radio button picks the distinct query. gReintFld records the chosen part,
                ' and gReFirstFld records the date expression text, e.g. Year(OrderDate), used for
                ' logging and for the fallback index-sheet name. With no radio checked, stext
                ' stays Nothing.
                If GlobalVariable1.gReActualcond = Nothing Then
                    If RadioYear.Checked = True Then
                        stext = "select distinct Year([" & SelColSplit & "]) as [" & SelColSplit & "_Year] from [" & Server_Connection.Svr_gReTblNo & "] Group by (Year([" & SelColSplit & "])) Order by Year([" & SelColSplit & "]) Asc "
                        GlobalVariable1.gReintFld = "Year"
                        GlobalVariable1.gReFirstFld = "Year(" & CboSplitBy.SelectedItem.ToString() & ")"

                    ElseIf RadioMonth.Checked = True Then
                        GlobalVariable1.gReintFld = "Month"
                        stext = "select distinct  Month([" & SelColSplit & "])   from [" & Server_Connection.Svr_gReTblNo & "] group by (Month([" & SelColSplit & "]))  order by (Month([" & SelColSplit & "])) Asc"
                        GlobalVariable1.gReFirstFld = "Month(" & CboSplitBy.SelectedItem.ToString() & ")"
                    ElseIf RadioDay.Checked = True Then
                        GlobalVariable1.gReintFld = "day"
                        stext = "select distinct Day([" & SelColSplit & "])  from [" & Server_Connection.Svr_gReTblNo & "] Group by (Day([" & SelColSplit & "])) order by  Day([" & SelColSplit & "]) Asc"
                        GlobalVariable1.gReFirstFld = "Day(" & CboSplitBy.SelectedItem.ToString() & ")"
                    ElseIf RadioDayOfWeek.Checked = True Then
                        GlobalVariable1.gReintFld = "DayOfWeek"
                        ' Weekday parts are read as names through DATENAME, so filelist holds text
                        ' such as Monday and the sheet-naming code below maps names rather than
                        ' numbers.
                        stext = "select distinct DATENAME(""DW"",[" & SelColSplit & "]) from [" & Server_Connection.Svr_gReTblNo & "] Group by DATENAME(""DW"",[" & SelColSplit & "]) order by DATENAME(""DW"",[" & SelColSplit & "]) "
                        GlobalVariable1.gReFirstFld = "DatePart(""DW""," & CboSplitBy.SelectedItem.ToString() & ")"
                    ElseIf RadioWeek.Checked = True Then
                        GlobalVariable1.gReintFld = "Week"
                        stext = "select distinct DatePart(""WW"",[" & SelColSplit & "])   from [" & Server_Connection.Svr_gReTblNo & "] group by (DatePart(WW,[" & SelColSplit & "])) order by DatePart(""WW"",[" & SelColSplit & "]) "
                        GlobalVariable1.gReFirstFld = "DatePart(""WW""," & CboSplitBy.SelectedItem.ToString() & ")"
                    End If
                Else


                    If RadioYear.Checked = True Then
                        GlobalVariable1.gReintFld = "Year"
                        stext = "select distinct Year([" & SelColSplit & "]) from [" & Server_Connection.Svr_gReTblNo & "] as [" & SelColSplit & "_Year]  " & strCondition & " Group by (Year([" & SelColSplit & "]))  order by  Year([" & SelColSplit & "]) "
                        GlobalVariable1.gReFirstFld = "Year(" & CboSplitBy.SelectedItem.ToString() & ")"
                    ElseIf RadioMonth.Checked = True Then
                        GlobalVariable1.gReintFld = "Month"
                        stext = "select distinct  Month([" & SelColSplit & "])    from [" & Server_Connection.Svr_gReTblNo & "]  " & strCondition & " group by (Month([" & SelColSplit & "]))  Order by (Month([" & SelColSplit & "])) Asc"
                        GlobalVariable1.gReFirstFld = "Month(" & CboSplitBy.SelectedItem.ToString() & ")"
                    ElseIf RadioDay.Checked = True Then
                        GlobalVariable1.gReintFld = "day"
                        stext = "select distinct Day([" & SelColSplit & "])   from [" & Server_Connection.Svr_gReTblNo & "]  " & strCondition & " Group by (Day([" & SelColSplit & "])) order by Day([" & SelColSplit & "])  Asc "
                        GlobalVariable1.gReFirstFld = "Day(" & CboSplitBy.SelectedItem.ToString() & ")"
                    ElseIf RadioDayOfWeek.Checked = True Then
                        GlobalVariable1.gReintFld = "DayOfWeek"
                        stext = "select distinct DATENAME(""DW"",[" & SelColSplit & "]) from [" & Server_Connection.Svr_gReTblNo & "] " & strCondition & " Group by DATENAME(""DW"",[" & SelColSplit & "]) order by DATENAME(""DW"",[" & SelColSplit & "]) "
                        GlobalVariable1.gReFirstFld = "DatePart(""DW""," & CboSplitBy.SelectedItem.ToString() & ")"
                    ElseIf RadioWeek.Checked = True Then
                        GlobalVariable1.gReintFld = "Week"
                        stext = "select distinct DatePart(""WW"",[" & SelColSplit & "])  from [" & Server_Connection.Svr_gReTblNo & "] " & strCondition & " group by (DatePart(WW,[" & SelColSplit & "])) order by DatePart(""WW"",[" & SelColSplit & "]) "
                        GlobalVariable1.gReFirstFld = "DatePart(""WW""," & CboSplitBy.SelectedItem.ToString() & ")"

                    End If

                End If

                Dim dr As IDataReader

                ' Each distinct value becomes one entry in filelist in the query's order,
                ' including a NULL group. DBNull is stored as Nothing so the per-value query can
                ' test IS NULL for it.
                dr = Server_Connection.ExecuteReader(stext, CommandType.Text, Nothing)
                While dr.Read()
                    If dr(0) Is DBNull.Value Then
                        filelist.Add(Nothing)
                    Else
                        filelist.Add(dr(0))
                    End If
                End While
                dr.Close()


                ' The distinct-value query text is kept in gQrySQL because stext is reused for the
                ' per-value queries below.
                Server_Connection.gQrySQL = stext

                ' GFName and the ALgRe copies capture this run's settings for the analysis log;
                ' GFName is overwritten again inside the loop and by IndexSheet_SplitSheet.
                GlobalVariable1.GFName = "SplitSheet_ByDate"
                'To remove the AddTo_AnalysisLog() function from all the Reportcore function we are calling this function here
                GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
                GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
                GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal
                GlobalVariable1.ALgReMaxVal = GlobalVariable1.gReMaxVal
                GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
                GlobalVariable1.ALgReintFld = GlobalVariable1.gReintFld
                GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
                GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
                GlobalVariable1.ALgReRngFrom = GlobalVariable1.gReRngFrom
                GlobalVariable1.ALgReRngTo = GlobalVariable1.gReRngTo
                GlobalVariable1.ALgReActualFuncName = "SplitSheet_ByDate"

                ' In background mode Empty_Gridview_on_page_Load is called before any sheet is
                ' produced.
                If Server_Connection.Svr_sCAAT_Active = True Then
                    If Server_Connection.Svr_sCAAT_Work_In_Background = True Then
                        GlobalVariable1.Empty_Gridview_on_page_Load()
                    End If
                End If

                Dim SplitColType As Object = Nothing
                ' SplitColType classifies the split column by the global field list that holds it,
                ' defaulting to Date when it is in none of them.
                If GlobalVariable1.gCFStr.Contains(SelColSplit) Then
                    SplitColType = "text"
                ElseIf GlobalVariable1.gCFNum.Contains(SelColSplit) Or GlobalVariable1.gCFMoney.Contains(SelColSplit) Then
                    SplitColType = "Number"
                Else
                    SplitColType = "Date"
                End If

                Dim iz = 1
                Dim FileNameCol As String = "Split_Sheet1"
                ' Server runs save split workbooks to this fixed folder, which is created if
                ' missing; a failure to create it is ignored.
                Dim FilePath As String = "C:\ProgramData\PRISAREX\eCAAT\SplitTable\"
                Dim Tbname = Server_Connection.Svr_gReTblNo

                Dim pth As String = "C:\ProgramData\PRISAREX\eCAAT\SplitTable"
                Try
                    If System.IO.Directory.Exists(pth) = False Then
                        System.IO.Directory.CreateDirectory(pth)
                    End If
                Catch ex As System.Exception
                End Try

                ' Workbook boundaries: slimit holds 0 and every multiple of 255 up to
                ' CInt(count/255)*255, and a new workbook starts at each index in it. CInt rounds
                ' to nearest, so 600 values give 2 and boundaries 0, 255, 510, while 640 values
                ' give 3 and boundaries 0, 255, 510, 765, the last beyond the data. Either way no
                ' workbook receives more than 255 split sheets.
                Dim CntforsheetLmt = CInt(filelist.Count / 255)
                Dim slimit As New ArrayList
                slimit.Add(0)
                For splt = 1 To CntforsheetLmt
                    slimit.Add(splt * 255)
                Next


                ' The bar counts distinct values; Value is set to i + 1 after each one is written.
                ProgressBar1.Maximum = CInt(filelist.Count) 'set maximum value
                ProgressBar1.Value = ProgressBar1.Minimum 'reset value
                Dim SplitbookList = New ArrayList
                Dim FCTrack As Integer = 0
                ' For each value the loop closes the previous workbook at a boundary and opens a
                ' new one. It then queries the rows, names and fills a sheet, advances the bar,
                ' and closes the final workbook after the last value.
                For i = 0 To filelist.Count - 1
                    ' FCTrack is set when the last index is above 0 and not a boundary, so the
                    ' still-open final workbook is indexed, saved and closed after that value. At
                    ' a boundary other than 0, the previous workbook is indexed, saved and closed
                    ' with alerts off so no prompt interrupts the loop.
                    If i <> 0 Then
                        If (i = filelist.Count - 1) And Not (slimit.Contains(i)) Then
                            FCTrack = 1
                        End If
                        If slimit.Contains(i) Then
                            IndexSheet_SplitSheet()
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                        End If
                    End If
                    ' A new one-sheet workbook is created at each boundary and saved at once, so
                    ' later Save calls write to its .xls path.
                    If slimit.Contains(i) Then
                        Globals.ThisAddIn.Application.Workbooks.Add(XlWBATemplate.xlWBATWorksheet)
                        ' Finds the first free file name by bumping the trailing digit:
                        ' Split_Sheet1 becomes Split_Sheet2 and so on. After Split_Sheet9 comes
                        ' Split_Sheet10, and from there the last digit is replaced by itself plus
                        ' one, so Split_Sheet10 is followed by Split_Sheet11.
                        Do Until File.Exists(FilePath & FileNameCol & ".xls") = False
                            Dim Lstrng As String = FileNameCol.Substring(FileNameCol.Length - 1)
                            If IsNumeric(Lstrng) Then
                                FileNameCol = FileNameCol.Substring(0, FileNameCol.Length - 1)
                                FileNameCol = FileNameCol & CInt(CInt(Lstrng) + 1)
                            Else
                                FileNameCol = FileNameCol & iz.ToString
                            End If
                            iz = iz + 1
                        Loop
                        Try
                            ' xlWorkbookNormal matches the .xls extension. A failed SaveAs is
                            ' swallowed and its path is left out of SplitbookList, so the final
                            ' listing omits it.
                            Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(FilePath & FileNameCol & ".xls", XlFileFormat.xlWorkbookNormal)
                            SplitbookList.Add(FilePath & FileNameCol & ".xls")
                        Catch ex As Exception

                        End Try
                    End If
                    ' The column list wraps each field in gCFAllFields in square brackets, e.g.
                    ' [OrderDate],[Amount]. TrimEnd drops the trailing comma, and the Try covers
                    ' an empty field list, where SpltColList would still be Nothing.
                    Dim SpltColList As String = Nothing
                    For Each colnew In GlobalVariable1.gCFAllFields
                        SpltColList = SpltColList & "[" & colnew & "]" & ","
                    Next
                    Try
                        SpltColList = SpltColList.TrimEnd(",")
                    Catch ex As Exception

                    End Try

                    ' Each value gets its own query. A NULL part, stored as Nothing, uses IS NULL,
                    ' and any other value is compared as a quoted literal, e.g. Year([OrderDate])
                    ' = '2021'. The " AND " condition is appended in both cases.
                    If RadioYear.Checked = True Then
                        If filelist(i) = Nothing Then
                            stext = "select " & SpltColList & "  from [" & Server_Connection.Svr_gReTblNo & "] where Year([" & SelColSplit & "])  is null " & GlobalVariable1.gReActualcond
                        Else
                            stext = "select " & SpltColList & "  from [" & Server_Connection.Svr_gReTblNo & "] where Year([" & SelColSplit & "]) = '" & filelist(i) & "' " & GlobalVariable1.gReActualcond

                        End If

                    ElseIf RadioMonth.Checked = True Then
                        If filelist(i) = Nothing Then
                            stext = "select  " & SpltColList & " from [" & Server_Connection.Svr_gReTblNo & "] where  Month([" & SelColSplit & "])   is null " & GlobalVariable1.gReActualcond
                        Else
                            stext = "select  " & SpltColList & " from [" & Server_Connection.Svr_gReTblNo & "] where  Month([" & SelColSplit & "])   = '" & filelist(i) & "' " & GlobalVariable1.gReActualcond
                        End If
                    ElseIf RadioDay.Checked = True Then
                        If filelist(i) = Nothing Then
                            stext = "select " & SpltColList & "  from [" & Server_Connection.Svr_gReTblNo & "] where  Day([" & SelColSplit & "])  is null  " & GlobalVariable1.gReActualcond
                        Else
                            stext = "select " & SpltColList & "  from [" & Server_Connection.Svr_gReTblNo & "] where  Day([" & SelColSplit & "])   = '" & filelist(i) & "'  " & GlobalVariable1.gReActualcond
                        End If
                    ElseIf RadioDayOfWeek.Checked = True Then
                        If filelist(i) = Nothing Then
                            stext = "select " & SpltColList & " from [" & Server_Connection.Svr_gReTblNo & "] where  DATENAME(""DW"",[" & SelColSplit & "])   is null " & GlobalVariable1.gReActualcond
                        Else
                            stext = "select " & SpltColList & " from [" & Server_Connection.Svr_gReTblNo & "] where  DATENAME(""DW"",[" & SelColSplit & "])  = '" & filelist(i) & "'  " & GlobalVariable1.gReActualcond
                        End If
                    ElseIf RadioWeek.Checked = True Then
                        If filelist(i) = Nothing Then
                            stext = "select " & SpltColList & "  from [" & Server_Connection.Svr_gReTblNo & "] where  DatePart(""WW"",[" & SelColSplit & "])   is null  " & GlobalVariable1.gReActualcond

                        Else
                            stext = "select " & SpltColList & "  from [" & Server_Connection.Svr_gReTblNo & "] where  DatePart(""WW"",[" & SelColSplit & "])    = '" & filelist(i) & "'  " & GlobalVariable1.gReActualcond

                        End If
                    End If

                    GlobalVariable1.GFName = "SplitSheetByGroup"
                    ' Rows for this value go into the shared DrillDataSet, which the export below
                    ' reads.
                    GlobalVariable1.DrillDataSet = Server_Connection.Svr_FillDataset(stext, CommandType.Text, Nothing)

                    Dim newnewnvalsheetname As String
                    ' An empty or NULL part gets a sheet name built from "Blank". The loop exits
                    ' only after ListOfSheetNames returns inside the Try, and if the retry in the
                    ' Catch itself throws, the exception escapes to the outer Catch.
                    If filelist(i) = Nothing Or Len(Trim(filelist(i))) = 0 Then
                        fname = "Blank"
                        newnewnvalsheetname = fname
                        Do
                            Try
                                newnewnvalsheetname = GlobalVariable1.ListOfSheetNames(newnewnvalsheetname)
                                Exit Do
                            Catch ex As Exception
                                newnewnvalsheetname = GlobalVariable1.ListOfSheetNames(newnewnvalsheetname)
                            End Try
                        Loop
                    Else
                        fname = filelist(i).ToString
                        If RadioYear.Checked = True Then
                            fname = "Year_" & fname
                        ElseIf RadioMonth.Checked = True Then
                            Dim monthText As String = Nothing
                            ' Month numbers become the first three letters of MonthName's result,
                            ' e.g. 3 gives Month_Mar under an English culture.
                            monthText = MonthName(CInt(fname), False)
                            fname = "Month_" & monthText.Substring(0, 3)
                        ElseIf RadioDay.Checked = True Then
                            fname = "Day_" & fname
                        ElseIf RadioDayOfWeek.Checked = True Then
                            ' DATENAME returns day names, and the comparisons are
                            ' case-insensitive. A name not in this list keeps the bare text
                            ' without the WeekDay_ prefix.
                            If fname = "Monday" Then
                                fname = "WeekDay_Monday"
                            ElseIf fname = "Tuesday" Then
                                fname = "WeekDay_Tuesday"
                            ElseIf fname = "Wednesday" Then
                                fname = "WeekDay_Wednesday"
                            ElseIf fname = "Thursday" Then
                                fname = "WeekDay_Thursday"
                            ElseIf fname = "Friday" Then
                                fname = "WeekDay_Friday"
                            ElseIf fname = "Saturday" Then
                                fname = "WeekDay_Saturday"
                            ElseIf fname = "Sunday" Then
                                fname = "WeekDay_Sunday"
                            End If
                        ElseIf RadioWeek.Checked = True Then
                            fname = "Week_" & fname
                        End If

                        newnewnvalsheetname = fname
                        newnewnvalsheetname = Trim(newnewnvalsheetname)
                        ' Names of 32 characters or more are cut to 31, Excel's sheet-name limit,
                        ' so a 40-character name keeps its first 31 characters.
                        If Not (Len(newnewnvalsheetname) < 32) Then
                            newnewnvalsheetname = newnewnvalsheetname.Remove(31)
                        End If
                        Do
                            Try
                                newnewnvalsheetname = GlobalVariable1.ListOfSheetNames(newnewnvalsheetname)
                                Exit Do
                            Catch ex As Exception
                                newnewnvalsheetname = GlobalVariable1.ListOfSheetNames(newnewnvalsheetname)
                            End Try
                        Loop

                    End If
                    ' A new FrmNavigate exports DrillDataSet to a sheet named newnewnvalsheetname
                    ' and is disposed after each value; STartProgressBar is called once per value.
                    Dim NavigateObj = New FrmNavigate
                    GlobalVariable1.STartProgressBar()
                    With NavigateObj

                        ' An empty result for any value ends the whole handler at this point, so
                        ' the remaining values and the workbook listing are not processed.
                        If GlobalVariable1.DrillDataSet.Tables(0).Rows.Count = 0 Then
                            Exit Sub
                        Else
                            .sCAAT_Split_Table_Export_Data_From_DataSet(GlobalVariable1.DrillDataSet, newnewnvalsheetname)

                        End If
                        .Dispose()
                    End With

                    ' The bar moves one step per value, and UpdatePBar redraws the percentage
                    ' after Value changes.
                    ProgressBar1.Value = i + 1
                    UpdatePBar()
                    If FCTrack = 1 Then
                        IndexSheet_SplitSheet()
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Close()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                    End If

                Next
                '=================INDEX WORKBOOK LOGIC===========================
                Try
                    ' After the loop, the workbooks saved in this run are listed on a new sheet of
                    ' the active workbook, and any error there is discarded.
                    IndexWorkbook_SplitSheet(FilePath, SplitbookList)
                Catch ex As Exception

                End Try

                '=================INDEX WOKRBOOK LOGIC===========================

            Catch
            End Try

            ' Excel state is restored after the server run, including when the outer Catch
            ' swallowed an error, and the form then closes.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()

        ElseIf Server_Connection.Svr_sCAAT_Active = False Then


            ' Local branch: the same split done on the active workbook through Ace OLE DB, using
            ' Jet-style date functions and Recordset-based sheet creation instead of server
            ' datasets.
            GlobalVariable1.EmptyGlobalVariables()
            'Actual condition in the Format of  SQLServer
            GlobalVariable1.gReActualcond = Nothing
            'To Validate before  execution of Binning Funciton
            ErrorProvider1.Clear()

            Try

                Dim Stext As Object = Nothing


                Dim Fname As String
                'index workbook
                Dim Checkfile = New ArrayList
                Dim SplitColumn As Object
                If (CboSplitBy.SelectedItem) Is Nothing Then
                    ErrorProvider1.SetError(CboSplitBy, "Please select Date Field to Split")
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    Exit Sub
                End If

                If (CboSplitBy.SelectedItem) = "None" Then
                    ErrorProvider1.SetError(CboSplitBy, "Please select any Date field to Split")
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    Exit Sub
                End If

                ' In template mode, LoadTo_eC_Template only records the selections and the form
                ' closes without splitting.
                Try
                    If GlobalVariable1.eCTemp = "Yes" Then
                        LoadTo_eC_Template()
                        Me.Close()
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try

                Globals.ThisAddIn.Application.ScreenUpdating = False


                'Actual Condtion in the format of Table.Field  mainly use for Prepare_Condition

                If txtCondition.Text <> Nothing Then
                    ' Only the " AND " form is stored; the distinct queries below splice
                    ' txtCondition.Text directly after "where".
                    GlobalVariable1.gReActualcond = " AND " & txtCondition.Text
                End If
                SplitColumn = CboSplitBy.SelectedItem


                Dim cn As OleDbConnection
                ' HYPERLINK-free data access: with HDR=YES, [column] names are the header-row
                ' captions, and the table is the one named by GlobalVariable1.tabname.
                cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                cn.Open()

                ' Reads the distinct part of the split column for the chosen period, filtered by
                ' the user condition when one was entered.
                If GlobalVariable1.gReActualcond = Nothing Then
                    If RadioYear.Checked = True Then
                        Stext = "select distinct Year([" & SplitColumn & "]) from [" & GlobalVariable1.tabname & "] "
                    ElseIf RadioMonth.Checked = True Then
                        Stext = "select distinct Month([" & SplitColumn & "]) from [" & GlobalVariable1.tabname & "] "
                    ElseIf RadioDay.Checked = True Then
                        Stext = "select distinct Day([" & SplitColumn & "]) from [" & GlobalVariable1.tabname & "] "
                    ElseIf RadioDayOfWeek.Checked = True Then
                        ' WeekDay with 2 as the first-day argument numbers Monday as 1 through
                        ' Sunday as 7, which the sheet-naming code below relies on.
                        Stext = "select distinct WeekDay([" & SplitColumn & "], 2) from [" & GlobalVariable1.tabname & "] "
                    ElseIf RadioWeek.Checked = True Then
                        Stext = "select distinct DatePart(""WW"",[" & SplitColumn & "]) from [" & GlobalVariable1.tabname & "] "

                    End If
                Else
                    If RadioYear.Checked = True Then
                        Stext = "select distinct Year([" & SplitColumn & "]) from [" & GlobalVariable1.tabname & "] where " & txtCondition.Text & " "
                    ElseIf RadioMonth.Checked = True Then
                        Stext = "select distinct Month([" & SplitColumn & "]) from [" & GlobalVariable1.tabname & "] where " & txtCondition.Text & " "
                    ElseIf RadioDay.Checked = True Then
                        Stext = "select distinct Day([" & SplitColumn & "]) from [" & GlobalVariable1.tabname & "] where " & txtCondition.Text & " "
                    ElseIf RadioDayOfWeek.Checked = True Then
                        Stext = "select distinct WeekDay([" & SplitColumn & "], 2) from [" & GlobalVariable1.tabname & "] where " & txtCondition.Text & " "
                    ElseIf RadioWeek.Checked = True Then
                        Stext = "select distinct DatePart(""WW"",[" & SplitColumn & "]) from [" & GlobalVariable1.tabname & "] where " & txtCondition.Text & " "
                    End If
                End If

                Dim command1 As New OleDbCommand(Stext, cn)
                command1.CommandType = CommandType.Text

                Dim dr As OleDbDataReader
                dr = command1.ExecuteReader()
                While dr.Read()

                    ' Values are stored as strings, so a NULL part becomes an empty string, which
                    ' the per-value query turns into IS NULL.
                    Checkfile.Add(dr(0).ToString)

                End While
                cn.Close()

                ' CompPriFlds reopens the workbook to classify the split column and appends to the
                ' PriColName and PriColType fields; this local PriColType only holds the returned
                ' category.
                Dim PriColType = CompPriFlds(SplitColumn)

                Dim iz = 1
                Dim FileNameCol As String = "Split_Sheet1"
                Dim FilePath As String = Nothing
                ' Existing-workbook mode saves under the user's TemporaryFiles folder.
                ' New-workbook mode saves to the folder typed or browsed into
                ' Txt_ExistingLocation, with a trailing backslash added.
                If Rb_ExistingWorkbook.Checked = True Then
                    FilePath = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\TemporaryFiles\"
                ElseIf Rb_NewWorkbook.Checked = True Then
                    FilePath = Trim(Txt_ExistingLocation.Text) & "\"
                End If

                Dim Tbname = GlobalVariable1.tabname

                Dim dataSource As String = GlobalVariable1.s

                ' Same 255-value workbook boundaries and boundary handling as the server branch.
                Dim CntforsheetLmt = CInt(Checkfile.Count / 255)
                Dim slimit As New ArrayList
                slimit.Add(0)
                For splt = 1 To CntforsheetLmt
                    slimit.Add(splt * 255)
                Next

                ProgressBar1.Maximum = CInt(Checkfile.Count) 'set maximum value
                ProgressBar1.Value = ProgressBar1.Minimum 'reset value

                Dim SplitbookList = New ArrayList
                Dim FCTrack As Integer = 0
                For i = 0 To Checkfile.Count - 1

                    If i <> 0 Then
                        If (i = Checkfile.Count - 1) And Not (slimit.Contains(i)) Then
                            FCTrack = 1
                        End If
                        If slimit.Contains(i) Then
                            IndexSheet_SplitSheet()
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                        End If
                    End If
                    If slimit.Contains(i) Then
                        Globals.ThisAddIn.Application.Workbooks.Add(XlWBATemplate.xlWBATWorksheet)
                        Do Until File.Exists(FilePath & FileNameCol & ".xls") = False
                            Dim Lstrng As String = FileNameCol.Substring(FileNameCol.Length - 1)
                            If IsNumeric(Lstrng) Then
                                FileNameCol = FileNameCol.Substring(0, FileNameCol.Length - 1)
                                FileNameCol = FileNameCol & CInt(CInt(Lstrng) + 1)
                            Else
                                FileNameCol = FileNameCol & iz.ToString
                            End If
                            iz = iz + 1
                        Loop
                        Try
                            Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(FilePath & FileNameCol & ".xls", XlFileFormat.xlWorkbookNormal)
                            SplitbookList.Add(FilePath & FileNameCol & ".xls")
                        Catch ex As Exception

                        End Try
                    End If


                    ' An empty part selects rows whose split column is NULL, and no user condition
                    ' is added. Other parts are compared as unquoted numbers with the " AND "
                    ' condition appended, e.g. Month([OrderDate])=3 AND Amount > 0.
                    If Checkfile(i).ToString = Nothing Or Len(Trim(Checkfile(i).ToString)) = 0 Then
                        Stext = "Select * from [" & Tbname & "] where [" & SplitColumn & "] is null"
                    Else
                        If RadioYear.Checked = True Then
                            Stext = "Select * from [" & Tbname & "] where Year([" & SplitColumn & "])=" & Checkfile(i) & " " & GlobalVariable1.gReActualcond & ""
                        ElseIf RadioMonth.Checked = True Then
                            Stext = "Select * from [" & Tbname & "] where Month([" & SplitColumn & "])=" & Checkfile(i) & " " & GlobalVariable1.gReActualcond & ""
                        ElseIf RadioDay.Checked = True Then
                            Stext = "Select * from [" & Tbname & "] where Day([" & SplitColumn & "])=" & Checkfile(i) & " " & GlobalVariable1.gReActualcond & ""
                        ElseIf RadioDayOfWeek.Checked = True Then
                            Stext = "Select * from [" & Tbname & "] where WeekDay([" & SplitColumn & "], 2)=" & Checkfile(i) & " " & GlobalVariable1.gReActualcond & ""

                        ElseIf RadioWeek.Checked = True Then
                            Stext = "Select * from [" & Tbname & "] where DatePart(""WW"",[" & SplitColumn & "])=" & Checkfile(i) & " " & GlobalVariable1.gReActualcond & ""

                        End If
                    End If



                    GlobalVariable1.GFName = "SplitSheetByDate"
                    Dim ds As ADODB.Recordset
                    ' The recordset for this value comes from GetContentFromDB123Jet and is passed
                    ' to GlobalVariable1.NewSheet only after the new sheet has been added and
                    ' renamed.
                    ds = GetContentFromDB123Jet(dataSource, Stext)

                    ' The sheet is added through objExcel but renamed through
                    ' Globals.ThisAddIn.Application.ActiveSheet, so both must refer to the same
                    ' Excel instance for the name to land on the new sheet.
                    Dim ws As Object = objExcel.ActiveWorkbook.Worksheets.Add()

                    ' Renaming retries as on the server path, except that the loop exits only when
                    ' both ListOfSheetNames and the rename succeed inside the Try.
                    If Checkfile(i) = Nothing Or Len(Trim(Checkfile(i).ToString)) = 0 Then
                        fname = "Blank"
                        Dim newValsheetname As String = fname
                        Do
                            Try
                                newValsheetname = GlobalVariable1.ListOfSheetNames(newValsheetname)
                                Globals.ThisAddIn.Application.ActiveSheet.Name = newValsheetname
                                Exit Do
                            Catch ex As Exception
                                newValsheetname = GlobalVariable1.ListOfSheetNames(newValsheetname)
                            End Try
                        Loop
                    Else
                        fname = Checkfile(i).ToString
                        If RadioYear.Checked = True Then
                            fname = "Year_" & fname
                        ElseIf RadioMonth.Checked = True Then
                            fname = "Month_" & fname
                        ElseIf RadioDay.Checked = True Then
                            fname = "Day_" & fname
                        ElseIf RadioDayOfWeek.Checked = True Then
                            ' Numeric weekdays from WeekDay(...,2) map to names, e.g. "3" becomes
                            ' WeekDay_Wednesday, with the string compared as a number. Month and
                            ' Day parts keep their numbers, e.g. Month_3.
                            If fname = 1 Then
                                fname = "WeekDay_Monday"
                            ElseIf fname = 2 Then
                                fname = "WeekDay_Tuesday"
                            ElseIf fname = 3 Then
                                fname = "WeekDay_Wednesday"
                            ElseIf fname = 4 Then
                                fname = "WeekDay_Thursday"
                            ElseIf fname = 5 Then
                                fname = "WeekDay_Friday"
                            ElseIf fname = 6 Then
                                fname = "WeekDay_Saturday"
                            ElseIf fname = 7 Then
                                fname = "WeekDay_Sunday"
                            End If
                        ElseIf RadioWeek.Checked = True Then
                            fname = "Week_" & fname
                        End If
                        Dim newnewnvalsheetname As String = fname
                        Do
                            Try
                                newnewnvalsheetname = GlobalVariable1.ListOfSheetNames(newnewnvalsheetname)
                                Globals.ThisAddIn.Application.ActiveSheet.Name = newnewnvalsheetname
                                Exit Do
                            Catch ex As Exception
                                newnewnvalsheetname = GlobalVariable1.ListOfSheetNames(newnewnvalsheetname)
                            End Try
                        Loop
                    End If

                    GlobalVariable1.NewSheet(ds)

                    ProgressBar1.Value = i + 1
                    UpdatePBar()
                    If FCTrack = 1 Then
                        IndexSheet_SplitSheet()
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Close()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                    End If
                Next


                '=================INDEX WORKBOOK LOGIC===========================
                Try
                    ' Lists the workbooks saved under FilePath in this run; errors are discarded.
                    IndexWorkbook_SplitSheet(FilePath, SplitbookList)
                Catch ex As Exception

                End Try

                ' The form closes before Excel state is restored; the restore lines after the Try
                ' run on both success and error.
                Me.Close()

                Globals.ThisAddIn.Application.ScreenUpdating = True
                GlobalVariable1.GFName = ""

                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault


            Catch
                ' Any error in the local branch restores screen updating, closes the form and
                ' shows GlobalVariable1's generic error message instead of the exception text.
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Me.Close()
                MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            End Try


            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault


        End If

    End Sub
    ''' <summary>
    ''' Copies a DataTable into a disconnected client-side ADODB Recordset. It appends one ADO field
    ''' per column, typed through GlobalVariable1.TranslateType and nullable when the column allows
    ''' DBNull, then adds one record per row. Opening with Missing as source and connection creates
    ''' the recordset with no database behind it. Fields must therefore be appended before Open.
    ''' </summary>
    Private Function convertToADODB_For_sCAAT(ByRef inTable As System.Data.DataTable) As Recordset
        Dim adotable As New ADODB.Recordset

        ' The client-side cursor is set first, before any field is appended or the recordset
        ' opened.
        adotable.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        Dim adofields As ADODB.Fields = adotable.Fields
        Dim fields As System.Data.DataColumnCollection = inTable.Columns
        For Each field As System.Data.DataColumn In fields
            ' Fields follow column order, so idx below addresses the same column in both the
            ' DataRow and the ADO field collection.
            adofields.Append(field.ColumnName, GlobalVariable1.TranslateType(field.DataType), field.MaxLength, _
                             If(field.AllowDBNull, ADODB.FieldAttributeEnum.adFldIsNullable, ADODB.FieldAttributeEnum.adFldUnspecified), _
                             Nothing)
        Next
        adotable.Open(System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                      ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, 0)
        Dim rowcount As Integer = inTable.Columns.Count

        For Each be As DataRow In inTable.Rows
            ' Each DataRow becomes one new record, filled field by field through the column index.
            adotable.AddNew(System.Reflection.Missing.Value, System.Reflection.Missing.Value)
            For idx As Integer = 0 To inTable.Columns.Count - 1
                ' TimeSpan values are written as their string form, e.g. 01:30:00, rather than as
                ' TimeSpan objects.
                If be(idx).[GetType]().ToString().Equals("System.TimeSpan") Then
                    adofields(idx).Value = be(idx).ToString
                Else
                    adofields(idx).Value = be(idx)
                End If
            Next
        Next
        Return adotable
    End Function
    ''' <summary>
    ''' The folder box and browse button are visible only while the new-workbook option is selected;
    ''' Btn_OK then reads that folder as the save path.
    ''' </summary>
    Private Sub Rb_NewWorkbook_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_NewWorkbook.CheckedChanged
        Try
            If Rb_NewWorkbook.Checked = True Then

                Txt_ExistingLocation.Visible = True
                Btn_SelectPath.Visible = True
            Else
                Txt_ExistingLocation.Visible = False
                Btn_SelectPath.Visible = False
            End If


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Copies the chosen folder into Txt_ExistingLocation; cancelling the dialog leaves the box
    ''' unchanged.
    ''' </summary>
    Private Sub Btn_SelectPath_Click(sender As Object, e As EventArgs) Handles Btn_SelectPath.Click
        Try
            If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Txt_ExistingLocation.Text = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Records the current selections for a saved template instead of splitting. It clears the
    ''' globals and audit-log variables and stores the split field, the period keyword, the raw
    ''' condition and every field as the display list. It then copies these into the ALgRe fields
    ''' and writes the template log entry. All errors are swallowed.
    ''' </summary>
    Private Sub LoadTo_eC_Template()
        Try
            GlobalVariable1.EmptyGlobalVariables()
            GlobalVariable1.EmptyAuditLogVariables()
            Try
                GlobalVariable1.gReFirstFld = CboSplitBy.SelectedItem.ToString()
                If RadioYear.Checked = True Then
                    ' The period is stored as a lower-case keyword (year, month, day, dayofweek,
                    ' week) in gReMaxVal; with no radio checked it keeps whatever
                    ' EmptyGlobalVariables left.
                    GlobalVariable1.gReMaxVal = "year"
                ElseIf RadioMonth.Checked = True Then
                    GlobalVariable1.gReMaxVal = "month"
                ElseIf RadioDay.Checked = True Then
                    GlobalVariable1.gReMaxVal = "day"
                ElseIf RadioDayOfWeek.Checked = True Then
                    GlobalVariable1.gReMaxVal = "dayofweek"

                ElseIf RadioWeek.Checked = True Then
                    GlobalVariable1.gReMaxVal = "week"
                End If
                If txtCondition.Text <> Nothing Then
                    ' Unlike the split paths, the condition is stored without the " AND " prefix.
                    GlobalVariable1.gReActualcond = txtCondition.Text
                End If
                Try
                    ' A new list is created each time, so the display list is exactly gCFAllFields
                    ' in its order.
                    GlobalVariable1.gRESelFld_ToDis = New ArrayList

                    Dim i As Integer
                    For i = 0 To (GlobalVariable1.gCFAllFields.Count - 1)
                        GlobalVariable1.gRESelFld_ToDis.Add(GlobalVariable1.gCFAllFields(i))
                    Next

                Catch ex As Exception

                End Try
                ' GFName is set before the ALgRe copies because ALgRechkFunc and ALgRetypofFunc
                ' take it directly.
                GlobalVariable1.GFName = "SplitSheetByDate"
                GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
                GlobalVariable1.ALgReMaxVal = GlobalVariable1.gReMaxVal
                GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
                GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
                GlobalVariable1.ALgRechkFunc = GlobalVariable1.GFName
                GlobalVariable1.ALgRetypofFunc = GlobalVariable1.GFName
                GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
                GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal
                GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
                GlobalVariable1.ALgReRngFrom = GlobalVariable1.gReRngFrom
                GlobalVariable1.ALgReRngTo = GlobalVariable1.gReRngTo
                GlobalVariable1.ALgReintFld = GlobalVariable1.gReintFld
                ' AddTo_TemplateLog runs only while template mode is on, which is also the only
                ' case in which Btn_OK calls this method.
                If GlobalVariable1.eCTemp = "Yes" Then
                    GlobalVariable1.temp_GFunName = "SplitSheetByDate"
                    GlobalVariable1.AddTo_TemplateLog(1)
                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Shows the tip dialog modally; Using disposes it when it closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using frm As New Frm_TipOftheDay
            frm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' For each listed workbook that can be activated, and each listed worksheet present in it,
    ''' runs the local-branch split with tabname set to that sheet name plus "$". Split workbooks
    ''' and a listing are produced per worksheet. The active workbook is saved after each worksheet
    ''' and again after each workbook. Any exception stops the whole run, closes the form and shows
    ''' the generic error message.
    ''' </summary>
    Private Sub eLambda_SplitSheetByDate_Function()

        GlobalVariable1.EmptyGlobalVariables()
        'Actual condition in the Format of  SQLServer
        GlobalVariable1.gReActualcond = Nothing
        'To Validate before  execution of Binning Funciton
        ErrorProvider1.Clear()

        Try
            Dim stext As Object = Nothing

            'index workbook
            Dim filelist = New ArrayList

            ' Same selection guards as Btn_OK, checked once before any workbook is touched.
            If (CboSplitBy.SelectedItem) Is Nothing Then
                ErrorProvider1.SetError(CboSplitBy, "Please select Date Field to Split")
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Exit Sub
            End If

            If (CboSplitBy.SelectedItem) = "None" Then
                ErrorProvider1.SetError(CboSplitBy, "Please select any Date field to Split")
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Exit Sub
            End If
            ' A workbook whose window cannot be activated, e.g. one that is not open, is skipped.
            For K = 0 To GlobalVariable1.eLambda_WorkbookNames.Count - 1

                Dim WorkbookName As String = GlobalVariable1.eLambda_WorkbookNames(K).ToString

                Try
                    Globals.ThisAddIn.Application.Windows(WorkbookName).Activate()
                Catch Ex As Exception
                    Continue For
                End Try


                ' GlobalVariable1.s takes the workbook's full path and is later passed as
                ' dataSource to GetContentFromDB123Jet.
                GlobalVariable1.s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                Dim sheetList = New ArrayList

                ' Collects the sheet names of the activated workbook so requested worksheets
                ' missing from it can be skipped. ArrayList.Contains uses Equals, so this test is
                ' case-sensitive despite Option Compare Text.
                Try
                    For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets()
                        sheetList.Add(ws.Name)
                    Next
                Catch ex As Exception

                End Try

                For sheetIdx = 0 To GlobalVariable1.eLambda_WorksheetNames.Count - 1

                    Dim TabName As String = GlobalVariable1.eLambda_WorksheetNames(sheetIdx).ToString

                    ' A missing worksheet jumps to EndOuter, which still ends the progress bar and
                    ' saves the active workbook before moving to the next worksheet.
                    If (sheetList.Contains(TabName)) Then

                    Else
                        GoTo EndOuter
                    End If

                    PRISAREX_PF.processThread.Show("Loading """ & TabName & """ Results...Please Wait")
                    ' Ace addresses a worksheet as a table whose name ends in $, so Sales becomes
                    ' Sales$.
                    GlobalVariable1.tabname = TabName & "$"

                    Globals.ThisAddIn.Application.ScreenUpdating = False

                    ' gReActualcond is cleared once before the workbook loop and only set here, so
                    ' a condition entered once applies to every sheet.
                    If txtCondition.Text <> Nothing Then
                        GlobalVariable1.gReActualcond = " AND " & txtCondition.Text
                    End If
                    Dim SelColSplit = CboSplitBy.SelectedItem

                    Dim cn As OleDbConnection
                    cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    cn.Open()

                    If GlobalVariable1.gReActualcond = Nothing Then
                        If RadioYear.Checked = True Then
                            stext = "select distinct Year([" & SelColSplit & "]) from [" & GlobalVariable1.tabname & "] "
                        ElseIf RadioMonth.Checked = True Then
                            stext = "select distinct Month([" & SelColSplit & "]) from [" & GlobalVariable1.tabname & "] "
                        ElseIf RadioDay.Checked = True Then
                            stext = "select distinct Day([" & SelColSplit & "]) from [" & GlobalVariable1.tabname & "] "
                        ElseIf RadioDayOfWeek.Checked = True Then
                            stext = "select distinct WeekDay([" & SelColSplit & "], 2) from [" & GlobalVariable1.tabname & "] "
                        ElseIf RadioWeek.Checked = True Then
                            stext = "select distinct DatePart(""WW"",[" & SelColSplit & "]) from [" & GlobalVariable1.tabname & "] "

                        End If
                    Else
                        If RadioYear.Checked = True Then
                            stext = "select distinct Year([" & SelColSplit & "]) from [" & GlobalVariable1.tabname & "] where " & txtCondition.Text & " "
                        ElseIf RadioMonth.Checked = True Then
                            stext = "select distinct Month([" & SelColSplit & "]) from [" & GlobalVariable1.tabname & "] where " & txtCondition.Text & " "
                        ElseIf RadioDay.Checked = True Then
                            stext = "select distinct Day([" & SelColSplit & "]) from [" & GlobalVariable1.tabname & "] where " & txtCondition.Text & " "
                        ElseIf RadioDayOfWeek.Checked = True Then
                            stext = "select distinct WeekDay([" & SelColSplit & "], 2) from [" & GlobalVariable1.tabname & "] where " & txtCondition.Text & " "
                        ElseIf RadioWeek.Checked = True Then
                            stext = "select distinct DatePart(""WW"",[" & SelColSplit & "]) from [" & GlobalVariable1.tabname & "] where " & txtCondition.Text & " "
                        End If
                    End If

                    Dim command1 As New OleDbCommand(stext, cn)
                    command1.CommandType = CommandType.Text

                    Dim dr As OleDbDataReader
                    dr = command1.ExecuteReader()
                    ' filelist is cleared for each worksheet so distinct values from an earlier
                    ' sheet do not carry over.
                    filelist.Clear()
                    While dr.Read()
                        filelist.Add(dr(0).ToString)
                    End While
                    cn.Close()


                    Dim PriColType = CompPriFlds(SelColSplit)

                    Dim iz = 1
                    Dim FileNameCol As String = "Split_Sheet1"


                    Dim j As String
                    Dim FilePath As String = Nothing
                    ' The save folder is chosen as in the local branch, so split workbooks for
                    ' every worksheet share one folder, and the name search skips files already
                    ' created.
                    If Rb_ExistingWorkbook.Checked = True Then
                        FilePath = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\TemporaryFiles\"
                    ElseIf Rb_NewWorkbook.Checked = True Then
                        FilePath = Trim(Txt_ExistingLocation.Text) & "\"
                    End If

                    Dim Tbname = GlobalVariable1.tabname

                    Dim dataSource As String = GlobalVariable1.s

                    ' Boundaries and counters restart for each worksheet, so each sheet's split
                    ' opens a new workbook at index 0.
                    Dim CntforsheetLmt = CInt(filelist.Count / 255)
                    Dim slimit As New ArrayList
                    slimit.Add(0)
                    For splt = 1 To CntforsheetLmt
                        slimit.Add(splt * 255)
                    Next

                    ProgressBar1.Maximum = CInt(filelist.Count) 'set maximum value
                    ProgressBar1.Value = ProgressBar1.Minimum 'reset value
                    Dim SplitbookList = New ArrayList
                    Dim FCTrack As Integer = 0
                    For i = 0 To filelist.Count - 1

                        If i <> 0 Then
                            If (i = filelist.Count - 1) And Not (slimit.Contains(i)) Then
                                FCTrack = 1
                            End If
                            If slimit.Contains(i) Then
                                IndexSheet_SplitSheet()
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Close()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                            End If
                        End If
                        If slimit.Contains(i) Then
                            Globals.ThisAddIn.Application.Workbooks.Add(XlWBATemplate.xlWBATWorksheet)
                            Do Until File.Exists(FilePath & FileNameCol & ".xls") = False
                                Dim Lstrng As String = FileNameCol.Substring(FileNameCol.Length - 1)
                                If IsNumeric(Lstrng) Then
                                    FileNameCol = FileNameCol.Substring(0, FileNameCol.Length - 1)
                                    FileNameCol = FileNameCol & CInt(CInt(Lstrng) + 1)
                                Else
                                    FileNameCol = FileNameCol & iz.ToString
                                End If
                                iz = iz + 1
                            Loop
                            Try
                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(FilePath & FileNameCol & ".xls", XlFileFormat.xlWorkbookNormal)
                                SplitbookList.Add(FilePath & FileNameCol & ".xls")
                            Catch ex As Exception

                            End Try
                        End If


                        ' Same per-value rules as the local branch: an empty part uses IS NULL
                        ' without the user condition, and other parts are compared as unquoted
                        ' numbers.
                        If (filelist(i).ToString = Nothing) Or (Len(Trim(filelist(i).ToString)) = 0) Then
                            stext = "Select * from [" & Tbname & "] where [" & SelColSplit & "] is null"

                        Else
                            If RadioYear.Checked = True Then
                                stext = "Select * from [" & Tbname & "] where Year([" & SelColSplit & "])=" & filelist(i) & " " & GlobalVariable1.gReActualcond & ""
                            ElseIf RadioMonth.Checked = True Then
                               stext = "Select * from [" & Tbname & "] where Month([" & SelColSplit & "])=" & filelist(i) & " " & GlobalVariable1.gReActualcond & ""
                            ElseIf RadioDay.Checked = True Then
                                stext = "Select * from [" & Tbname & "] where Day([" & SelColSplit & "])=" & filelist(i) & " " & GlobalVariable1.gReActualcond & ""
                            ElseIf RadioDayOfWeek.Checked = True Then
                                stext = "Select * from [" & Tbname & "] where WeekDay([" & SelColSplit & "], 2)=" & filelist(i) & " " & GlobalVariable1.gReActualcond & ""

                            ElseIf RadioWeek.Checked = True Then
                                stext = "Select * from [" & Tbname & "] where DatePart(""WW"",[" & SelColSplit & "])=" & filelist(i) & " " & GlobalVariable1.gReActualcond & ""

                            End If
                        End If

                        GlobalVariable1.GFName = "SplitSheetByDate"

                        Dim ds As ADODB.Recordset
                        ds = GetContentFromDB123Jet(dataSource, stext)


                        Dim ws As Object = objExcel.ActiveWorkbook.Worksheets.Add()


                        ' j holds the sheet name being built; weekday numbers 1 to 7 map to names
                        ' as in the local branch.
                        If (filelist(i) = Nothing) Or (Len(Trim(filelist(i).ToString)) = 0) Then
                            j = "Blank"
                            Dim newValsheetname As String = j
                            Do
                                Try
                                    newValsheetname = GlobalVariable1.ListOfSheetNames(newValsheetname)
                                    Globals.ThisAddIn.Application.ActiveSheet.Name = newValsheetname
                                    Exit Do
                                Catch ex As Exception
                                    newValsheetname = GlobalVariable1.ListOfSheetNames(newValsheetname)
                                End Try
                            Loop
                        Else
                            j = filelist(i).ToString
                            If RadioYear.Checked = True Then
                                j = "Year_" & j
                            ElseIf RadioMonth.Checked = True Then

                                j = "Month_" & j
                            ElseIf RadioDay.Checked = True Then
                                j = "Day_" & j
                            ElseIf RadioDayOfWeek.Checked = True Then

                                If (j = 1) Then
                                    j = "WeekDay_Monday"
                                ElseIf (j = 2) Then
                                    j = "WeekDay_Tuesday"
                                ElseIf j = 3 Then
                                    j = "WeekDay_Wednesday"
                                ElseIf j = 4 Then
                                    j = "WeekDay_Thursday"
                                ElseIf j = 5 Then
                                    j = "WeekDay_Friday"
                                ElseIf j = 6 Then
                                    j = "WeekDay_Saturday"
                                ElseIf j = 7 Then
                                    j = "WeekDay_Sunday"
                                End If
                            ElseIf RadioWeek.Checked = True Then
                                j = "Week_" & j
                            End If
                            Dim newnewnvalsheetname As String = j
                            Do
                                Try
                                    newnewnvalsheetname = GlobalVariable1.ListOfSheetNames(newnewnvalsheetname)
                                    Globals.ThisAddIn.Application.ActiveSheet.Name = newnewnvalsheetname
                                    Exit Do
                                Catch ex As Exception
                                    newnewnvalsheetname = GlobalVariable1.ListOfSheetNames(newnewnvalsheetname)
                                End Try
                            Loop
                        End If

                        GlobalVariable1.NewSheet(ds)

                        ProgressBar1.Value = i + 1
                        UpdatePBar()
                        If FCTrack = 1 Then
                            IndexSheet_SplitSheet()
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                        End If
                    Next


                    '=================INDEX WORKBOOK LOGIC===========================
                    Try
                        IndexWorkbook_SplitSheet(FilePath, SplitbookList)
                    Catch ex As Exception

                    End Try
' Reached after each worksheet, whether it was split or skipped, so EndProgressBar and Save run in
' both cases.
EndOuter:
                    GlobalVariable1.EndProgressBar()

                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                Next
                ' Saves whichever workbook is active once all listed worksheets of this workbook
                ' are done.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next

        Catch
            ' Error path: restores screen updating, closes the form and shows the generic message;
            ' later workbooks and worksheets are not processed.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Close()
            MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
        End Try
        ' Cleanup runs after both success and error: the form closes, the progress bar ends, and
        ' Excel's screen updating and cursor are restored.
        Close()

        GlobalVariable1.EndProgressBar()
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
    End Sub
End Class
