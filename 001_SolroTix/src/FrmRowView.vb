' Shows one worksheet row as a vertical grid with one grid row per used column: the header from
' row 1, the cell's value, its formula, and a type read from the OLE DB column schema of the data
' source. Load and each navigation handler (first, last, next, previous, go-to) set the shared row
' number r. Each then refills grid columns 0 and 3 by calling CompPriFlds and TyrpReturn for every
' column, writes the values and formulas, and selects column A of that row in Excel. max_col is
' assigned only in Load, which is also the only place that adds grid rows, so the navigation
' handlers rely on Load having run first. Btn_ExcelView copies the grid to a new sheet through the
' clipboard and formats it.
Option Compare Text
Imports Microsoft.Office.Interop
Public Class FrmRowView
    Public SecRelType As String
    Public SecRelName As String
    ''' <summary>
    ''' PriColType and PriColName are parallel lists filled in the same order, so index k of one
    ''' describes index k of the other; they are never cleared, so each CompPriFlds call appends the
    ''' whole schema again, and its first-match lookup keeps returning the entries from the first
    ''' call.
    ''' </summary>
    Public PriColType = New ArrayList
    Public PriColName = New ArrayList
    Public c As Long
    ''' <summary>
    ''' The 1-based worksheet row currently shown; every handler reads cells from this row.
    ''' </summary>
    Public r As Long
    ''' <summary>
    ''' Number of grid rows, one per used column, taken from the used range's column count in Load.
    ''' </summary>
    Public max_col As Long

    ''' <summary>
    ''' Fills the grid for the row of the active cell; the grid rows it adds here are the ones that
    ''' every navigation handler later overwrites by index.
    ''' </summary>
    Private Sub FrmRowView_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Row Properties"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Row Properties"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Row Properties"
        Else
            QuickTip = "Row Properties"
        End If
        Call Stylize(Me)
        r = Globals.ThisAddIn.Application.ActiveCell.Row
        ' UsedRange.Columns.Count is a count, not a column number, and the loops read columns 1 to
        ' max_col, so they line up with the used range only when it begins at column A.
        max_col = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
        With Me.DataGridView2
            For k As Long = 0 To max_col - 1
                DataGridView2.Rows.Add()
                ' Column 0 gets the header from row 1, column 3 the type; columns 1 and 2 are
                ' filled in the next loop, which needs column 3 already set.
                .Rows(k).Cells(0).Value = Globals.ThisAddIn.Application.Cells(1, k + 1).value
                ' Opens a new connection and reads the schema once per column; a header with no
                ' matching schema column gives Nothing, which TyrpReturn passes back unchanged,
                ' leaving the type cell empty.
                Dim TYPES = CompPriFlds(Globals.ThisAddIn.Application.Cells(1, k + 1).value)
                TYPES = TyrpReturn(TYPES)
                .Rows(k).Cells(3).Value = TYPES
            Next
        End With
        With DataGridView2
            For i As Long = 0 To max_col - 1
                If .Rows(i).Cells(3).Value = "Date" Then
                    Dim yrno As String
                    yrno = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, i + 1).Value
                    Try
                        ' The cell value was converted to text on assignment, and the first ten
                        ' characters are kept to drop any time part; a shorter string throws
                        ' ArgumentOutOfRangeException and an empty cell gives Nothing and a
                        ' NullReferenceException, and both are caught so the text is kept as it
                        ' is.
                        yrno = yrno.Substring(0, 10)
                    Catch ex As Exception
                        yrno = yrno
                    End Try
                    ' Only Load reformats a readable date as "dd MMM yyyy"; text that IsDate
                    ' rejects is shown as read.
                    .Rows(i).Cells(1).Value = If(IsDate(yrno), Format(CDate(yrno), "dd MMM yyyy"), yrno)
                    ' Formula returns the formula text, or the constant itself when the cell holds
                    ' no formula.
                    .Rows(i).Cells(2).Value = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, i + 1).formula
                Else
                    .Rows(i).Cells(1).Value = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, i + 1).Value
                    .Rows(i).Cells(2).Value = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, i + 1).formula
                End If
            Next i
        End With
        ' Moves the Excel selection to column A of the shown row, so the sheet follows the form.
        Globals.ThisAddIn.Application.Cells(r, 1).select()
        ' Addition binds tighter than "&", so the number is added before joining; with
        ' gCFTotalRows = 99 the label reads " / 100".
        Label_TotRecords.Text = " / " & gCFTotalRows + 1
        ' The go-to box shows the current row, the same number Button_Goto reads back.
        TextGoto.Text = r
    End Sub

    ''' <summary>
    ''' Looks up the type of the column whose name equals SelCol. It connects either to a fixed
    ''' database file (demo mode) or to the workbook path in s with the first row treated as
    ''' headers. It reads the table schema and the column schema for table tabname, then keeps only
    ''' columns of entries whose TABLE_TYPE is TABLE. Each kept column's DATA_TYPE is sorted into
    ''' one of the four groups labelled below. Returns the type of the first matching name, or
    ''' Nothing when none matches.
    ''' </summary>
    Private Function CompPriFlds(SelCol As String) As String
        Dim colName As String = Nothing
        Dim colType As String = Nothing
        Dim dbconn1 As OleDb.OleDbConnection
        If gREeCAATDemo Then
            dbconn1 = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            Dim cnStr As String = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
            dbconn1 = New OleDb.OleDbConnection(cnStr)
        End If
        dbconn1.Open()
        Dim schemaTable As Data.DataTable = dbconn1.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
        ' The restriction array is catalog, schema, table, column, so only the third slot is set,
        ' limiting the columns to table tabname.
        Dim ColumnsTable As Data.DataTable = dbconn1.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
        For j As Integer = 0 To ColumnsTable.Rows.Count - 1
            ' Single quotes are doubled for the DataTable.Select filter syntax, so a table named
            ' Q1'Sales is matched as 'Q1''Sales'.
            If schemaTable.Select("TABLE_NAME = '" & ColumnsTable.Rows(j)("TABLE_NAME").ToString.Replace("'", "''") & "' AND TABLE_TYPE = 'TABLE'").Length > 0 Then
                Dim dataType = ColumnsTable.Rows(j).Item("DATA_TYPE")
                ' A DATA_TYPE code outside all four groups adds nothing to the lists, so such a
                ' column later yields Nothing.
                If dataType = 130 OrElse dataType = 201 OrElse dataType = 129 OrElse dataType = 202 Then
                    'Text
                    PriColName.Add(ColumnsTable.Rows(j).Item("COLUMN_NAME").ToString)
                    PriColType.Add("text")
                ElseIf dataType = 3 OrElse dataType = 4 OrElse dataType = 2 OrElse dataType = 14 OrElse dataType = 5 OrElse dataType = 131 OrElse dataType = 16 OrElse dataType = 21 OrElse dataType = 19 OrElse dataType = 18 OrElse dataType = 17 OrElse dataType = 20 Then
                    'Number
                    PriColName.Add(ColumnsTable.Rows(j).Item("COLUMN_NAME").ToString)
                    PriColType.Add("Number")
                ElseIf dataType = 7 OrElse dataType = 133 OrElse dataType = 135 OrElse dataType = 131 Then
                    'Date time
                    PriColName.Add(ColumnsTable.Rows(j).Item("COLUMN_NAME").ToString)
                    PriColType.Add("Date")
                ElseIf dataType = 6 Then
                    'Currency
                    PriColName.Add(ColumnsTable.Rows(j).Item("COLUMN_NAME").ToString)
                    PriColType.Add("Currency")
                End If
            End If
        Next
        ' Stops at the first match, so when the lists hold repeated entries the earliest one
        ' decides the type.
        For k = 0 To PriColName.Count - 1
            If PriColName(k) = SelCol Then
                colName = PriColName(k)
                colType = PriColType(k)
                Exit For
            End If
        Next
        dbconn1.Close()
        Return colType
    End Function

    ''' <summary>
    ''' Maps the schema group name to the text shown in the grid: "text" becomes "Character", while
    ''' "Number", "Currency" and "Date" stay the same. Any other value, including Nothing, is
    ''' returned unchanged, and the match ignores case because of Option Compare Text.
    ''' </summary>
    Private Function TyrpReturn(ttypeName As String) As Object
        Dim push As String = ttypeName
        Select Case push
            Case "Number"
                Return "Number"
            Case "Currency"
                Return "Currency"
            Case "text"
                Return "Character"
            Case "Date"
                Return "Date"
            Case Else
                Return ttypeName
        End Select
    End Function
    Private Sub print_some_values()
        Dim c As Long
        Dim r As Long
        r = Globals.ThisAddIn.Application.ActiveCell.Row
        Dim max_col As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
        Dim max_row As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
        For c = 1 To max_row
            MsgBox(Globals.ThisAddIn.Application.ActiveSheet.Cells(r, c).Value)
            DataGridView2.Rows(c).Cells(1).Value = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, c).Value
        Next
    End Sub

    ''' <summary>
    ''' Row 2 is treated as the first record because row 1 holds the headers shown in grid column 0.
    ''' </summary>
    Private Sub FirstRow_Click(sender As Object, e As EventArgs) Handles FirstRow.Click
        r = 2
        With Me.DataGridView2
            For k As Long = 0 To max_col - 1
                .Rows(k).Cells(0).Value = Globals.ThisAddIn.Application.Cells(1, k + 1).value
                ' Headers and types are fetched again on every click, so a changed header or
                ' schema shows up after navigation.
                Dim TYPES = CompPriFlds(Globals.ThisAddIn.Application.Cells(1, k + 1).value)
                TYPES = TyrpReturn(TYPES)
                .Rows(k).Cells(3).Value = TYPES
            Next
        End With
        With DataGridView2
            For i As Long = 0 To max_col - 1
                If .Rows(i).Cells(3).Value = "Date" Then
                    Dim yrno As String
                    yrno = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, i + 1).Value
                    Try
                        yrno = yrno.Substring(0, 10)
                    Catch ex As Exception
                        yrno = yrno
                    End Try
                    ' Unlike Load, the truncated date text is written without reformatting.
                    .Rows(i).Cells(1).Value = yrno
                    .Rows(i).Cells(2).Value = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, i + 1).formula
                Else
                    .Rows(i).Cells(1).Value = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, i + 1).Value
                    .Rows(i).Cells(2).Value = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, i + 1).formula
                End If
            Next i
        End With
        Globals.ThisAddIn.Application.Cells(r, 1).select()
        TextGoto.Text = r
    End Sub

    ''' <summary>
    ''' The last row is the used range's row count, which equals the last row number only when the
    ''' used range starts at row 1; in demo mode it is capped, so a used range of 8000 rows lands on
    ''' row 5000.
    ''' </summary>
    Private Sub LastRow_Click(sender As System.Object, e As System.EventArgs) Handles LastRow.Click
        r = objExcel.activeworkbook.ActiveSheet.UsedRange.Rows.Count
        If gREeCAATDemo = True Then
            If r > 5000 Then
                r = 5000
            End If
        End If
        With DataGridView2
            For k As Long = 0 To max_col - 1
                .Rows(k).Cells(0).Value = Globals.ThisAddIn.Application.Cells(1, k + 1).value
                Dim TYPES = CompPriFlds(Globals.ThisAddIn.Application.Cells(1, k + 1).value)
                TYPES = TyrpReturn(TYPES)
                .Rows(k).Cells(3).Value = TYPES
            Next
        End With
        With DataGridView2
            For i As Long = 0 To max_col - 1
                If .Rows(i).Cells(3).Value = "Date" Then
                    Dim yrno As String
                    yrno = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, i + 1).Value
                    Try
                        yrno = yrno.Substring(0, 10)
                    Catch ex As Exception
                        yrno = yrno
                    End Try
                    .Rows(i).Cells(1).Value = yrno
                    .Rows(i).Cells(2).Value = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, i + 1).formula
                Else
                    .Rows(i).Cells(1).Value = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, i + 1).Value
                    .Rows(i).Cells(2).Value = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, i + 1).formula
                End If
            Next i
        End With
        Globals.ThisAddIn.Application.Cells(r, 1).select()
        TextGoto.Text = r
    End Sub

    Private Sub NextRow_Click(sender As System.Object, e As System.EventArgs) Handles NextRow.Click
        ' Equality with the used-range row count marks the end; when it matches, only the message
        ' shows and TextGoto is still rewritten with the unchanged r.
        If r = objExcel.activeworkbook.ActiveSheet.UsedRange.Rows.Count Then
            MessageBox.Show("You are already in the last row", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            r = r + 1
            ' The demo check runs after the increment, and the handler leaves before refreshing
            ' the grid or the selection.
            If gREeCAATDemo = True Then
                If r > 5000 Then
                    MessageBox.Show("Demo verison displays only up to 5000 rows.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            With DataGridView2
                For k As Long = 0 To max_col - 1
                    .Rows(k).Cells(0).Value = Globals.ThisAddIn.Application.Cells(1, k + 1).value
                    Dim TYPES = CompPriFlds(Globals.ThisAddIn.Application.Cells(1, k + 1).value)
                    TYPES = TyrpReturn(TYPES)
                    .Rows(k).Cells(3).Value = TYPES
                Next
            End With
            With DataGridView2
                For i As Long = 0 To max_col - 1
                    If .Rows(i).Cells(3).Value = "Date" Then
                        Dim yrno As String
                        yrno = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, i + 1).Value
                        Try
                            yrno = yrno.Substring(0, 10)
                        Catch ex As Exception
                            yrno = yrno
                        End Try
                        .Rows(i).Cells(1).Value = yrno
                        .Rows(i).Cells(2).Value = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, i + 1).formula
                    Else
                        .Rows(i).Cells(1).Value = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, i + 1).Value
                        .Rows(i).Cells(2).Value = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, i + 1).formula
                    End If
                Next
            End With
            Globals.ThisAddIn.Application.Cells(r, 1).select()
        End If
        TextGoto.Text = r
    End Sub

    Private Sub PrevisiousRow_Click(sender As System.Object, e As System.EventArgs) Handles PrevisiousRow.Click
        ' Stops at row 1; starting from row 2 this step moves to row 1, so the grid then shows the
        ' header texts as values.
        If r <= 1 Then
            MessageBox.Show("You are already in the first row", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        r = r - 1
        With DataGridView2
            For k As Long = 0 To max_col - 1
                .Rows(k).Cells(0).Value = Globals.ThisAddIn.Application.Cells(1, k + 1).value
                Dim TYPES = CompPriFlds(Globals.ThisAddIn.Application.Cells(1, k + 1).value)
                TYPES = TyrpReturn(TYPES)
                .Rows(k).Cells(3).Value = TYPES
            Next
        End With
        With DataGridView2
            For i As Long = 0 To max_col - 1
                If .Rows(i).Cells(3).Value = "Date" Then
                    Dim yrno As String
                    yrno = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, i + 1).Value
                    Try
                        yrno = yrno.Substring(0, 10)
                    Catch ex As Exception
                        yrno = yrno
                    End Try
                    .Rows(i).Cells(1).Value = yrno
                    .Rows(i).Cells(2).Value = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, i + 1).formula
                Else
                    .Rows(i).Cells(1).Value = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, i + 1).Value
                    .Rows(i).Cells(2).Value = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, i + 1).formula
                End If
            Next
        End With
        Globals.ThisAddIn.Application.Cells(r, 1).select()
        TextGoto.Text = r
    End Sub

    ''' <summary>
    ''' Validates the typed record number and, if it is accepted, shows that row the same way as the
    ''' other navigation handlers.
    ''' </summary>
    Private Sub Button_Goto_Click(sender As System.Object, e As System.EventArgs) Handles Button_Goto.Click
        ErrorProvider1.Clear()
        ' Empty text is refused before any CInt call, so the conversions in the next branches only
        ' see non-empty text.
        If TextGoto.Text = Nothing Or TextGoto.Text = "" Then
            ErrorProvider1.SetError(Me.TextGoto, "Check the Record Number")
            ErrorProvider1.SetIconAlignment(TextGoto, ErrorIconAlignment.MiddleLeft)
            Exit Sub
        ElseIf (TextGoto.Text = Nothing) Or (TextGoto.Text = "") Or (Len(Trim(TextGoto.Text)) = 0) Or (CInt(TextGoto.Text) = 0) Then
            ErrorProvider1.SetError(Me.TextGoto, "Check the Record Number")
            ErrorProvider1.SetIconAlignment(TextGoto, ErrorIconAlignment.MiddleLeft)
            Exit Sub
        ElseIf CInt(TextGoto.Text) > objExcel.activeworkbook.ActiveSheet.UsedRange.Rows.Count Then
            ErrorProvider1.SetError(Me.TextGoto, "Check the Record Number")
            ErrorProvider1.SetIconAlignment(TextGoto, ErrorIconAlignment.MiddleLeft)
            Exit Sub
        Else
            r = CInt(TextGoto.Text)
            ' Rows beyond the used-range row count are refused above, so every accepted row
            ' refreshes the grid and selection.
            If r > objExcel.activeworkbook.ActiveSheet.UsedRange.Rows.Count Then
            Else
                r = r
                ' The demo limit matches NextRow and LastRow: past row 5000 the handler shows a
                ' message and leaves the grid as it was.
                If gREeCAATDemo = True Then
                    If r > 5000 Then
                        MessageBox.Show("Demo verison displays only up to 5000 rows.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
                With DataGridView2
                    For k As Long = 0 To max_col - 1
                        .Rows(k).Cells(0).Value = Globals.ThisAddIn.Application.Cells(1, k + 1).value
                        Dim TYPES = CompPriFlds(Globals.ThisAddIn.Application.Cells(1, k + 1).value)
                        TYPES = TyrpReturn(TYPES)
                        .Rows(k).Cells(3).Value = TYPES
                    Next
                End With
                With DataGridView2
                    For i As Long = 0 To max_col - 1
                        If .Rows(i).Cells(3).Value = "Date" Then
                            Dim yrno As String
                            yrno = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, i + 1).Value
                            Try
                                yrno = yrno.Substring(0, 10)
                            Catch ex As Exception
                                yrno = yrno
                            End Try
                            .Rows(i).Cells(1).Value = yrno
                            .Rows(i).Cells(2).Value = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, i + 1).formula
                        Else
                            .Rows(i).Cells(1).Value = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, i + 1).Value
                            .Rows(i).Cells(2).Value = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, i + 1).formula
                        End If
                    Next
                End With
                Globals.ThisAddIn.Application.Cells(r, 1).select()
            End If
        End If
    End Sub

    Private Sub TextGoto_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextGoto.KeyPress
        'Reject the char unless it is a decimal digit or backspace.
        e.Handled = Not (Char.IsDigit(e.KeyChar) OrElse AscW(e.KeyChar) = CInt(Keys.Back))
    End Sub

    Private Sub Btn_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Picks the help file and topic from the state flags, checked in the order BI, TS, Pro and
    ''' then the default, so when several flags are set the first one in that order wins.
    ''' </summary>
    Private Sub btn_Help_Click(sender As Object, e As EventArgs) Handles btn_Help.Click
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Row_View.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "RowProperites.html")
        ElseIf eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "RowProperties.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "RowProperties.html")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' ShowDialog blocks until the tip window closes, and Using then disposes it.
        Using Frm_Tip As New Frm_TipOftheDay
            Frm_Tip.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Writes the grid to a new sheet placed after the active one, with Name, Value, Formula and
    ''' Type headers in row 1 and the data pasted from A2. It then formats that sheet and closes the
    ''' form; alerts and screen updates stay off while the sheet is built.
    ''' </summary>
    Private Sub Btn_ExcelView_Click(sender As Object, e As EventArgs) Handles Btn_ExcelView.Click
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            STartProgressBar()

            If DataGridView2.RowCount = 0 Then
                EndProgressBar()
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Adding a worksheet makes it active, so every later ActiveSheet reference in this
            ' handler means the new sheet.
            Dim oTempSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
            Try
                Dim TarName As String = "RowProperties"
                ' A name failure is swallowed and the sheet keeps the name Excel gave it.
                Dim ReportComment As String = ListOfSheetNames(TarName)
                Globals.ThisAddIn.Application.ActiveSheet.Name = ReportComment
            Catch ex As Exception
            End Try

            Try
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1) = "Name"
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 2) = "Value"
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 3) = "Formula"
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 4) = "Type"
            Catch ex As Exception
            End Try

            Dim oWorkSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
            Dim oRg As Object = System.Reflection.Missing.Value
            Dim oSheet = oWorkSheet
            With oSheet
                .Range("A1", oRg).EntireRow.Font.Bold = True
            End With
            DataGridView2.SelectAll()
            ' Leaving out header text means the copied block holds only data rows, so it fits
            ' under the headers written to row 1.
            DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText    'This statement was added to resolve a column header issue
            'Copy
            Dim dataObj As DataObject = Me.DataGridView2.GetClipboardContent()
            ' to get string with tabs and new lines
            'With improvement for removing new lines
            Dim ss As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
            ' Removing carriage returns leaves line feeds as row breaks, which the paste still
            ' splits into rows.
            ss = ss.Replace(ControlChars.Cr, "")
            Clipboard.SetText(ss, TextDataFormat.UnicodeText)
            'End improvement
            With oSheet
                ' The target spans grid columns by rows, offset one row down; with 4 columns and
                ' 12 rows it ends at row 13 in the column that ConvertToLetter(4) returns.
                .Range("A2:" & ConvertToLetter(DataGridView2.ColumnCount) & DataGridView2.RowCount + 1, oRg).Select()
            End With
            ' The paste goes through the system clipboard, which is overwritten above and cleared
            ' below, so anything the user had copied before is lost.
            oSheet.Paste()
            Clipboard.Clear()
            oSheet = Nothing

            ' After the sheet wrapper is released, later lines fetch ActiveSheet again instead of
            ' reusing it.
            Me.releaseObject1(oWorkSheet)
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33 ' The use of "Option Compare text" was added so that the excel conlour used should work on all excel countries & languages
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft                 ' These lines of codes were done just to improve the look & behavior of the datasheet after exporting
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            ' Selecting row 2 before turning on FreezePanes freezes the rows above it, so the
            ' header row stays in view while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True                             ' This font.bold is used for when the 1st cell of the column is not found
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:D").EntireColumn.Select
            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select                        'added to correct the issues when 1st cell gets activated note that there should not have been an error when selecting the 1st cell due to PW set
            Try
                ' Header styling failures are ignored so that the export still finishes.
                Globals.ThisAddIn.Application.ActiveSheet.Range("A1:D1").Select
                With Globals.ThisAddIn.Application.Selection
                    .HorizontalAlignment = Excel.Constants.xlCenter
                    .VerticalAlignment = Excel.Constants.xlCenter
                    .WrapText = False
                    .Orientation = 0
                    .AddIndent = False
                    .IndentLevel = 0
                    .ShrinkToFit = False
                    .ReadingOrder = Excel.Constants.xlContext
                    .MergeCells = False
                End With
                With Globals.ThisAddIn.Application.Selection.Interior
                    .Pattern = Excel.Constants.xlSolid
                    .PatternColorIndex = Excel.Constants.xlAutomatic
                    .Color = 65535
                    .TintAndShade = 0
                    .PatternTintAndShade = 0
                End With
                Globals.ThisAddIn.Application.Range("A2").Select()
            Catch Exception As Exception
            End Try

            ' The form closes after the new sheet is built, and then the menus are updated for the
            ' exported view.
            Close()
            EnableDisableMenuAfterExcelView()
        Catch ex As Exception
            ' Any failure while building the sheet is reported in a message box; the code after
            ' the Try still restores alerts and screen updating.
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub


    ''' <summary>
    ''' ReleaseComObject lowers the runtime wrapper's reference count on the COM object; setting obj
    ''' to Nothing only clears this ByVal copy, and Finally runs GC.Collect whether or not the
    ''' release throws.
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
End Class
