' Prepares the active Excel worksheet for use as a table by deleting blank rows and columns,
' cleaning or filling the header cells in row 1, adding an AutoFilter and freezing the header row.
' It also deletes a saved template's records from two tables in an Access database. Each worksheet
' routine first turns off DisplayAlerts and ScreenUpdating, and only Hormonise_ColName turns them
' back on. Exceptions are caught and dropped, so a routine that fails stops partway and the caller
' is not told. Option Compare Text makes the string comparisons in this file case-insensitive.
Option Compare Text
Imports Microsoft.Office.Interop
Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.Office.Interop.Excel
Imports System.Text.RegularExpressions

Partial Public Class GlobalVariable1
    Public Shared Function RemoveEmptyRows()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        Try

            Dim ActiveRows, idx As Long
            ActiveRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

            ' The loop starts at the last used row, which is the first used row plus the row count
            ' minus one; for UsedRange.Row = 3 with 5 rows that is row 7. It walks up to row 1 so
            ' that a deletion only shifts rows that have already been checked.
            For idx = ActiveRows + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row - 1 To 1 Step -1
                ' CountA over the whole row returns 0 only when every cell in that row is blank.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Rows(idx)) = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(idx).EntireRow.Delete()
                End If
            Next

            Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit

        Catch ex As Exception

        End Try

        ' The function has no declared return type, so this 0 is returned as an Object.
        Return (0)
    End Function

    Public Shared Function RemoveEmptyColumns()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        Try

            Dim ActiveColumns, idx As Long
            ActiveColumns = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

            ' This uses the same bottom-up order as RemoveEmptyRows. The start is the used range's
            ' first column plus its column count minus one, and the loop stops at column A.
            For idx = ActiveColumns + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column - 1 To 1 Step -1
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(idx)) = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(idx).EntireColumn.Delete
                End If
            Next

            ' ShowAllData throws when the sheet has no AutoFilter or nothing is filtered, so it is
            ' only called when a filter is active. The AutoFit below then always runs.
            If Globals.ThisAddIn.Application.ActiveSheet.AutoFilter IsNot Nothing AndAlso Globals.ThisAddIn.Application.ActiveSheet.AutoFilter.FilterMode Then
                Globals.ThisAddIn.Application.ActiveSheet.AutoFilter.ShowAllData()
            End If
            Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit

        Catch ex As Exception

        End Try

        Return (0)
    End Function
    Public Shared Function HarmoniseColumnName()

        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try

            Dim ColCount As Long
            Dim CellValue As String

            ' The loop checks columns 1 through ColCount. These line up with the used range only
            ' when the used range begins in column A.
            ColCount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count

            For a As Long = 0 To ColCount - 1
                CellValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, a + 1).value

                ' In Visual Basic a string compared with Nothing is treated as "", so both empty
                ' and missing headers are skipped here.
                If CellValue <> Nothing Then
                    ' Every character except letters, digits and underscore is removed; for
                    ' example, "Sales Amt (%)" becomes "SalesAmt".
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, a + 1).value = Regex.Replace(CellValue, "[^A-Za-z0-9_]", "")
                End If
            Next

            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit

        Catch ex As Exception
        End Try

        Return (0)
    End Function
    Public Sub Add_DateFormat()
        Try
            ' An empty gCFDate leaves without building anything.
            If gCFDate.Count = 0 Then Exit Sub
            Dim str As String = Nothing
            For i As Integer = 0 To gCFDate.Count - 1
                ' Each date column adds one Access Format expression aliased back to its own name.
                ' For "InvDate" the text is Format([InvDate],'dd/MMM/yyyy') As [InvDate], followed
                ' by a comma.
                str &= "Format([" & gCFDate.Item(i) & "],'dd/MMM/yyyy') As [" & gCFDate.Item(i) & "],"
            Next
            ' Removing the trailing comma leaves a list that can be dropped straight into a
            ' SELECT.
            str = str.TrimEnd(",")
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' This does the same header cleanup as HarmoniseColumnName but without AutoFit, and it
    ''' restores the application settings afterwards.
    ''' </summary>
    Public Sub Hormonise_ColName()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Dim ColCount As Long
        Dim CellValue As String

        Try
            ColCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

            For a As Long = 0 To ColCount - 1
                CellValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, a + 1).Value

                If CellValue <> Nothing Then
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, a + 1).value = Regex.Replace(CellValue, "[^A-Za-z0-9_]", "")
                End If
            Next
        Catch ex As Exception

        End Try


        ' These lines sit outside the Try, so alerts and screen updating come back on even when
        ' the loop fails.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    Public Shared Sub RemoveSpecialCharFromColumns()

        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        Dim ColCount As Long
        Dim CellValue As String
        Try

            ColCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

            For a As Long = 0 To ColCount - 1
                CellValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, a + 1).Value

                If CellValue <> Nothing Then
                    ' A space is also kept here, so "Sales Amt (%)" becomes "Sales Amt " and keeps
                    ' its trailing space.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, a + 1).value = Regex.Replace(CellValue, "[^A-Za-z0-9_ ]", "")
                End If
            Next

        Catch ex As Exception

        End Try

    End Sub
    Public Shared Sub AddingColumnName()

        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        Dim ColCount As Long
        Dim CellValue As String

        Try
            ColCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

            For a As Long = 0 To ColCount - 1
                CellValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, a + 1).value

                ' The Nothing test also matches "". The ElseIf below catches headers that contain
                ' only whitespace.
                If CellValue = Nothing Then
                    ' Here + binds tighter than &, so the third column (a = 2) gets "Header_3"
                    ' rather than "Header_21".
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, a + 1).value = "Header_" & a + 1
                ElseIf Len(CellValue.Trim) = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, a + 1).value = "Header_" & a + 1

                End If
            Next

            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The two deletions sit in separate Try blocks, so the second table is still cleaned when the
    ''' first delete or connection fails.
    ''' </summary>
    Public Shared Sub Delete_SavedTemplate_SelectedRow()
        Try
            Dim Dtset As New Data.OleDb.OleDbConnection
            Dtset.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
            Dtset.Open()
            Try
                Dim Delete_Query As String = Nothing
                ' OLE DB matches the ? placeholders by position, so the AddWithValue calls below
                ' must stay in the same order; their names are ignored.
                Delete_Query = "Delete * From [" & "ECE_Save_Template" & "] Where [Filepath] = ? And [TableName] = ? And [FunctionName] = ? And [Results] = ? And [SavedTemplate] = ? And [Menu_Name] = ?"
                Using cmd = New OleDbCommand(Delete_Query, Dtset)
                    ' A global that is Nothing is sent as "", so it only matches rows whose field
                    ' holds an empty string.
                    cmd.Parameters.AddWithValue("@Filepath", If(SavedTemplate_UpdateFilePath, ""))
                    cmd.Parameters.AddWithValue("@TableName", If(SavedTemplate_UpdateTblName, ""))
                    cmd.Parameters.AddWithValue("@FunctionName", If(SavedTemplate_UpdateFuncName, ""))
                    cmd.Parameters.AddWithValue("@Results", If(SavedTemplate_UpdateResults, ""))
                    cmd.Parameters.AddWithValue("@SavedTemplate", If(Modify_SavedTemplateName, ""))
                    cmd.Parameters.AddWithValue("@Menu_Name", If(Modify_SavedTemplateFunctionName, ""))
                    cmd.ExecuteNonQuery()
                End Using
            Catch ex As Exception
            End Try
            ' Close runs after the inner Try, so it still happens when the delete throws.
            Dtset.Close()
        Catch ex As Exception
        End Try

        Try
            Dim Dtset As New Data.OleDb.OleDbConnection
            Dtset.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
            Dtset.Open()
            Try
                Dim Delete_Query As String = Nothing
                Delete_Query = "Delete * From [" & "Auto_SaveTemplate" & "] Where [FilePath] = ? And [TblNo] = ? And [Template_FuncName] = ? And [SavedTemplateName] = ?"
                Using cmd = New OleDbCommand(Delete_Query, Dtset)
                    cmd.Parameters.AddWithValue("@FilePath", If(SavedTemplate_UpdateFilePath, ""))
                    ' In this table the table-name global is matched against the TblNo column.
                    cmd.Parameters.AddWithValue("@TblNo", If(SavedTemplate_UpdateTblName, ""))
                    cmd.Parameters.AddWithValue("@Template_FuncName", If(SavedTemplate_UpdateFuncName, ""))
                    cmd.Parameters.AddWithValue("@SavedTemplateName", If(Modify_SavedTemplateName, ""))
                    cmd.ExecuteNonQuery()
                End Using
            Catch ex As Exception
            End Try
            Dtset.Close()
        Catch ex As Exception
        End Try

    End Sub

    Public Shared Sub Add_Filter()
        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
        ' AutoFilter with no arguments applies the filter to the region around A1, and calling it
        ' again removes the filter. This Sub has no Try, so a failure here reaches the caller.
        Globals.ThisAddIn.Application.Selection.AutoFilter()
        Globals.ThisAddIn.Application.Range("A2").Select()
    End Sub

    Public Shared Sub FreezeHeaderRow()
        Try

            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
            With Globals.ThisAddIn.Application.ActiveWindow
                ' The split is set at row 1 and no column before FreezePanes is turned on, so only
                ' the header row stays fixed while scrolling.
                .SplitColumn = 0
                .SplitRow = 1
            End With

            Globals.ThisAddIn.Application.ActiveWindow.FreezePanes = True
        Catch ex As Exception
        End Try
    End Sub

End Class
