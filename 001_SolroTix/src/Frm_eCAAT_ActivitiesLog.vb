' Shows the activity log kept in a local Access database table and lets the user view it in a
' grid, copy it onto a new Excel worksheet, clear it, or clear it together with the per-user
' temporary files. The grid is filled from the table, newest first, and the Excel export copies
' from that grid rather than from the database, so rows must be loaded before export. Export turns
' off Excel alerts and screen updating, and closing the form turns both back on. Option Compare
' Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Reflection
Imports System.IO
Imports Microsoft.Office.Interop.Excel

Public Class Frm_eCAAT_ActivitiesLog
    Dim Com_Name As String = Nothing
    Dim CurrentFilePath As String = Nothing

    ''' <summary>
    ''' Runs on every close, whichever button caused it, so Excel is not left with alerts or screen
    ''' updating switched off by the export.
    ''' </summary>
    Private Sub Frm_eCAAT_ActivitiesLog_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Each edition flag sets the same tip text; the branches only mirror the edition checks used
    ''' for help.
    ''' </summary>
    Private Sub Frm_eCAAT_ActivitiesLog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Activities Log"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Activities Log"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Activities Log"
        Else
            QuickTip = "Activities Log"
        End If
        CurrentFilePath = s
        Try
            ' Brings the Excel window forward; if no window matches the title, the exception is
            ' ignored.
            AppActivate("Microsoft excel")
        Catch ex As Exception
        End Try


        ' Activated last so the form ends up in front of the Excel window just raised.
        Me.Activate()
    End Sub

    ''' <summary>
    ''' Clears the grid, then reads five columns from eCAATActLog ordered by PerformedAt descending
    ''' and adds each record as one row of five strings.
    ''' </summary>
    Sub LoadResultsInformation()
        DGVResults.Rows.Clear()
        Dim tmp_SQL As String = ""
        Dim Get_FunctionName, Get_WorksheetName, Get_WorkbookName, Get_FilePath, Get_PerformedAt As String
        Dim Com As OleDbCommand
        Dim Reader As OleDbDataReader = Nothing
        Dim str As String()

        Get_FunctionName = "" : Get_WorksheetName = "" : Get_WorkbookName = "" : Get_FilePath = "" : Get_PerformedAt = ""
        tmp_SQL = "SELECT [FunctionName], [WorksheetName], [WorkbookName], [FilePath], [PerformedAt] FROM [eCAATActLog] Order By [PerformedAt] Desc"
        Com = New OleDbCommand
        Dim strSql As String = tmp_SQL
        Dim Conn As OleDbConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Try
            Conn.Open()
            Com = New OleDbCommand(strSql, Conn)
            Reader = Com.ExecuteReader
            ' Each field goes through ToString, so a null value becomes an empty cell rather than
            ' an error.
            While (Reader.Read())
                Get_FunctionName = Reader.Item(0).ToString
                Get_WorksheetName = Reader.Item(1).ToString
                Get_WorkbookName = Reader.Item(2).ToString
                Get_FilePath = Reader.Item(3).ToString
                Get_PerformedAt = Reader.Item(4).ToString

                str = New String() {Get_FunctionName, Get_WorksheetName, Get_WorkbookName, Get_FilePath, Get_PerformedAt}
                DGVResults.Rows.Add(str)
            End While
            Reader.Close()
            Com.Cancel()
            Conn.Close()
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        Finally
            ' Closes the reader and connection again on every path; a second Close on an already
            ' closed OleDb object has no effect.
            If Reader IsNot Nothing Then Reader.Close()
            Conn.Close()
        End Try
        ' Pattern gives day, full month name and four-digit year, separated by hyphens.
        DGVResults.Columns(4).DefaultCellStyle.Format = "dd'-'MMMM'-'yyyy"
    End Sub

    ''' <summary>
    ''' Strips brackets, splits on commas and appends "name,Count(isnull([name])) as Cnt_name," to
    ''' the shared gReGroupByQry for each field. For "[A],[B]" with gReGroupByQry empty, the result
    ''' after trimming is "A,Count(isnull([A])) as Cnt_A,B,Count(isnull([B])) as Cnt_B".
    ''' </summary>
    Sub AddGroupByFieldsFromString(ByVal p1 As String)
        Dim ReGroupCriteria As Array
        Dim cnt As Integer

        p1 = p1.Replace("[", "")
        p1 = p1.Replace("]", "")
        ReGroupCriteria = p1.Split(","c)

        For cnt = 0 To ReGroupCriteria.Length - 1
            ' Empty pieces, such as the one after a trailing comma, compare equal to Nothing and
            ' are skipped.
            If Not ReGroupCriteria.GetValue(cnt).ToString = Nothing Then
                ' Appends to the existing value, so a second call adds to what earlier calls
                ' built.
                gReGroupByQry = gReGroupByQry + ReGroupCriteria.GetValue(cnt).ToString + ",Count(isnull([" + ReGroupCriteria.GetValue(cnt).ToString + "])) as Cnt_" + ReGroupCriteria.GetValue(cnt).ToString + ","
            End If
        Next
        ' TrimEnd throws when gReGroupBy is Nothing; the exception is swallowed and the value
        ' stays Nothing.
        Try
            gReGroupBy = gReGroupBy.TrimEnd(","c)
        Catch ex As Exception
        End Try
        Try
            gReGroupByQry = gReGroupByQry.TrimEnd(","c)
        Catch ex As Exception
            gReGroupByQry = ""
        End Try
        If IsNothing(gReGroupBy) Then
            gReGroupBy = Nothing
        End If
        If IsNothing(gReGroupByQry) Then
            gReGroupBy = Nothing
        End If
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the same topic in the help file that belongs to the selected edition; a missing file
    ''' or any other error is ignored.
    ''' </summary>
    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        Try
            If eCAAT_Pro_SelectState = True Then
                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "ActivitiesLog.html")
            ElseIf eCAAT_BI_SelectState = True Then
                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ActivitiesLog.html")
            ElseIf eCAAT_TS_SelectState = True Then
                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "ActivitiesLog.html")
            Else
                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ActivitiesLog.html")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' After a Yes answer, deletes every row of the log table, confirms and closes the form; on
    ''' failure the error is shown and the form stays open.
    ''' </summary>
    Private Sub Btn_ClearRecords_Click(sender As Object, e As EventArgs) Handles Btn_ClearRecords.Click
        Dim tmp_SQL As String = ""
        Dim Com As OleDbCommand
        If (MessageBox.Show("Do you want to Clear the Activites Log?", "eCAAT", System.Windows.Forms.MessageBoxButtons.YesNo, MessageBoxIcon.Information)) = System.Windows.Forms.DialogResult.Yes Then
            tmp_SQL = "Delete * FROM [eCAATActLog]"
            Com = New OleDbCommand
            Dim Conn As OleDbConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Try
                Conn.Open()
                Dim strSql As String = tmp_SQL
                Com = New OleDbCommand(strSql, Conn)
                Com.ExecuteNonQuery()
                Com.Cancel()
                Conn.Close()
                MessageBox.Show("Activites Log Cleared Successfully", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            Catch ex As Exception
                Console.WriteLine(ex.Message)
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Conn.Close()
            End Try
        End If
    End Sub

    Private Sub Btn_ViewInExcel_Click(sender As Object, e As EventArgs) Handles Btn_ViewInExcel.Click
        Dim xlWS As Object
        Dim ExcelPath As String
        Dim cntCols As Integer
        Dim msink As Object, rngchk As Object
        Dim testRange As Object
        Dim refWksht As Object
        Dim rColumn As Object, i As Object

        ' Alerts and redraw are off for the whole export and come back on at its end or when the
        ' form closes.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ' With no rows there is nothing to paste, so the progress bar is ended and only
        ' ScreenUpdating is restored before leaving.
        If DGVResults.RowCount = 0 Then
            EndProgressBar()
            MessageBox.Show("No Records Found.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Exit Sub
        End If

        Dim ObjOutputFile As Object
        ' The second argument of Worksheets.Add is After, so the new sheet is placed just after
        ' the active one and becomes active.
        ObjOutputFile = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
        ExcelPath = GFName

        Try
            ' Excel rejects a name already used in the workbook; the fallback appends the current
            ' second, e.g. Activities_Log_37.
            Globals.ThisAddIn.Application.ActiveSheet.Name = "Activities_Log"
        Catch
            Globals.ThisAddIn.Application.ActiveSheet.Name = "Activities_Log" & "_" & Now.Second
        End Try

        Try
            Call Delimiters()
        Catch ex As Exception
        End Try

        ' Header texts go into row 1, one column per grid column.
        For cntCols = 0 To DGVResults.Columns.Count - 1
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, cntCols + 1) = (DGVResults.Columns(cntCols).HeaderText.ToString)
        Next

        refWksht = Globals.ThisAddIn.Application.ActiveSheet
        ' Missing.Value as Range's second argument makes each Range call refer to the first
        ' address alone.
        rngchk = Missing.Value

        msink = refWksht

        With msink.Range("A1", rngchk).EntireRow.Font
            .Bold = True
        End With
        ' Header text is left out of the copy because row 1 already holds the headers, so the
        ' pasted block starts with data.
        DGVResults.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DGVResults.SelectAll()

        Dim dataObj As String
        ' The selected grid content is taken as tab-separated Unicode text and placed on the
        ' clipboard for the paste below.
        dataObj = TryCast(DGVResults.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
        Clipboard.SetText(dataObj, TextDataFormat.UnicodeText)

        ' Target starts at A2 and ends on row RowCount + 1, so ten grid rows fill rows 2 to 11.
        msink.Range("A2" & ":" & ConvertToLetter(DGVResults.ColumnCount) & (DGVResults.RowCount + 1), rngchk).Select()

        Globals.ThisAddIn.Application.DisplayAlerts = False
        ' Pastes the clipboard text into the selected range, and the clipboard is cleared right
        ' after.
        msink.Paste()
        Clipboard.Clear()
        msink = Nothing
        releaseObject1(refWksht)

        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
        ' Selecting row 2 before FreezePanes freezes row 1, keeping the headers visible while
        ' scrolling.
        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

        ' Any column wider than 80 is cut back to 80 and set to wrap, so long paths show on
        ' several lines.
        For i = 0 To Globals.ThisAddIn.Application.ActiveSheet.UsedRange.columns.count - 1
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1).entirecolumn.select()
            If Globals.ThisAddIn.Application.Selection.ColumnWidth > 80 Then
                Globals.ThisAddIn.Application.Selection.ColumnWidth = 80
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1).entirecolumn.WrapText = True
            End If
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1).select()
        Next i

        ' Left-aligns columns A and B, right-aligns C and writes headers 3 and 4 again; any error
        ' here is ignored.
        Try
            Globals.ThisAddIn.Application.ActiveSheet.Range("A2:B2").Select()
            Globals.ThisAddIn.Application.Selection.entirecolumn.select()
            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignLeft

            Globals.ThisAddIn.Application.ActiveSheet.Range("C2").Select()
            Globals.ThisAddIn.Application.Selection.entirecolumn.select()
            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight

            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 3).Value = DGVResults.Columns(2).HeaderText
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 4).Value = DGVResults.Columns(3).HeaderText
            Globals.ThisAddIn.Application.Cells(1, 1).select()
        Catch ex As Exception

        End Try

        ' The form closes before the settings below are restored; FormClosed restores the same two
        ' settings.
        Me.Close()

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Deletes any existing test_Db.XML, splits the text on CRLF, LF or CR, drops every line
    ''' containing an opening or closing UDF: tag, and writes the remaining lines to that file.
    ''' </summary>
    Private Sub GetNewXMLFile(ByVal XmlStr As String)
        Try
            Try
                If File.Exists(pfFolderPath & "\PRISAREX\e2TSoft\test_Db.XML") Then
                    File.Delete(pfFolderPath & "\PRISAREX\e2TSoft\test_Db.XML")
                End If
            Catch ex As Exception
            End Try

            Dim Arr As String() = XmlStr.Split(New String() {vbCrLf, vbLf, vbCr}, StringSplitOptions.None)
            Dim list As New List(Of String)(Arr)

            For i As Integer = list.Count - 1 To 0 Step -1
                If (list(i).Contains("<UDF:")) Or (list(i).Contains("</UDF:")) Then
                    list.RemoveAt(i)
                End If
            Next
            File.WriteAllLines(pfFolderPath & "\PRISAREX\e2TSoft\test_Db.XML", list)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Releases the COM reference to the worksheet and forces a garbage collection; failures are
    ''' swallowed.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using ObjFrm_TipOftheDayfrm As New Frm_TipOftheDay
            ObjFrm_TipOftheDayfrm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' After a Yes answer, deletes every log row and then every top-level file in the current
    ''' user's TemporaryFiles folder; database errors are only logged and do not stop the file
    ''' deletion.
    ''' </summary>
    Private Sub Btn_DeleteFiles_Click(sender As Object, e As EventArgs) Handles Btn_DeleteFiles.Click
        Dim TemporaryFilesFolderPath As String
        Try
            If (MessageBox.Show("Do you want to Delete the files from TemporaryFiles folder?", "eCAAT", System.Windows.Forms.MessageBoxButtons.YesNo, MessageBoxIcon.Information)) <> System.Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
            Dim tmp_SQL As String = ""
            Dim Com As OleDbCommand
            Dim strSql As String
            tmp_SQL = "Delete * FROM [eCAATActLog]"
            Com = New OleDbCommand
            Dim Conn As OleDbConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Try
                Conn.Open()
                strSql = tmp_SQL
                Com = New OleDbCommand(strSql, Conn)
                Com.ExecuteNonQuery()
                Com.Cancel()
                Conn.Close()
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            Finally
                Conn.Close()
            End Try
        Catch ex As Exception
        End Try
        ' Folder is per Windows user name, so only the current user's temporary files are touched.
        TemporaryFilesFolderPath = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\TemporaryFiles\"
        ' Stays an empty array when the folder is missing, so the loop runs zero times.
        Dim di As String() = New String() {}
        If Directory.Exists(TemporaryFilesFolderPath) Then
            di = Directory.GetFiles(TemporaryFilesFolderPath, "*.*",
                                        SearchOption.TopDirectoryOnly)
        End If
        For Each TempFile As String In di
            Try
                ' A file that cannot be deleted is logged and skipped, and the loop carries on
                ' with the rest.
                File.Delete(TempFile)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
        Next
        ' The completion message is shown even when some files could not be deleted.
        Me.Close()
        EndProgressBar()
        MessageBox.Show("All the files are deleted from TemporaryFiles folder.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
