' Loads the rows of the ReRunMst table from the audit connection into LogDataSet when the form
' opens, optionally filtered by the shared MyCondition text, and lets a radio button choose one of
' four regroupings of those rows. Each regrouping takes the distinct values of one column from
' GroupBy and walks every source row once per distinct value. A matching row is joined into the
' pipe-separated CurRow, split by FillVariables into the mgRe fields, and copied into that view's
' display table bound to dgv_ViewAuditLog. The export button writes the display table of the
' checked view into a new Excel worksheet and then closes the form. Option Compare Text makes the
' string = tests between group values and row values below case-insensitive.
Option Compare Text
#Region "Imports Section"
Imports System
Imports System.Data
Imports System.Linq
Imports System.Windows.Forms
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Core
Imports System.Type
Imports System.Object
Imports System.Math
Imports itextsharp.text.html
Imports itextsharp.text.pdf
Imports itextsharp.text
Imports Microsoft.Win32.TaskScheduler
Imports GridViewExtensions
Imports System.ComponentModel
Imports System.Data.OleDb
#End Region
Public Class Frm_ViewAuditLog
    Dim LogDataSet As DataSet
    ''' <summary>
    ''' Optional WHERE-clause text, shared by all instances; it must be set before the form loads,
    ''' because FirstGetTheRerunData reads it only from the Load handler.
    ''' </summary>
    Public Shared MyCondition As String
    ''' <summary>
    ''' Pipe-joined values of the source row being copied; each Perform method writes it and
    ''' FillVariables reads it straight after, so the two calls must stay paired.
    ''' </summary>
    Dim CurRow As String
    Dim mgReTblNo As String
    Dim mgReReviewNo As String
    Dim mgReTskno As String
    Dim mgRechkFunc As String
    Dim mgRetypofFunc As String
    Dim mgReFirstFld As String
    Dim mgReSecFld As String
    Dim mgReMinVal As String
    Dim mgReMaxVal As String
    Dim mgReIncrVal As String
    Dim mgRePeriodType As String
    Dim mgReCondtoDisp As String
    Dim mgReActualcond As String
    Dim mgReRngFrom As String
    Dim mgReRngTo As String
    Dim mgReGroupBy As String
    Dim mgReGroupByQry As String
    Dim mgReResultType As String
    Dim mgReTblName As String
    Dim mgReActualTblName As String
    Dim mgReActualFuncName As String
    Dim mgReTaskDate As String
    Dim mgReintFld As String
    Dim mgReCtrlDesc As String
    ''' <summary>
    ''' The four display tables live at form level so that the click handler can rebind the last one
    ''' built, and the export button can read whichever view was shown.
    ''' </summary>
    Dim Adat As DataTable = New DataTable
    Dim Date_dat As DataTable = New DataTable
    Dim Wdat As DataTable = New DataTable
    Dim Fdat As DataTable = New DataTable
    Private Sub Frm_ViewAuditLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FirstGetTheRerunData()
    End Sub
    Public Sub FirstGetTheRerunData()
        Dim sSQL As String
        Dim dbConnection As OleDbConnection
        Dim cmd_Rank As OleDbCommand
        Dim dasdd As New OleDbDataAdapter
        Dim dssdd As New DataSet
        sSQL = GlobalVariable1.GetConnectionStringAudit
        Dim SQLstring_Rank As String
        ' Comparing a String to Nothing with = is also true for an empty string, so both unset and
        ' "" give the unfiltered query.
        If MyCondition = Nothing Then
            SQLstring_Rank = "Select [TblNo] " _
           & ",[ReviewNo] " _
           & ",[TaskNo]" _
           & ",[chkFunc]" _
           & ",[typofFunc]" _
           & ",[FirstFld]" _
           & ",[SecFld]" _
           & ",[MinVal]" _
           & ",[MaxVal]" _
           & ",[IncrVal]" _
           & ",[PeriodType]" _
           & ",[CondtoDisp]" _
           & ",[Actualcond]" _
           & ",[RngFrom]" _
           & ",[RngTo]" _
           & ",[ResultType]" _
           & ",[TblName]" _
           & ",[ActualTblName]" _
           & ",[ActualFuncName]" _
           & ",[GroupBy]" _
           & ",[intFld]" _
           & ",[Taskdate]" _
           & ",format(taskdate,'dd/mm/yyyy') as MyDate FROM [ReRunMst] Order By [Taskdate] Desc"
        Else
            ' MyCondition is spliced into the WHERE text as given; any SQL Server style convert of
            ' taskdate inside it is swapped for the same format expression that produces MyDate,
            ' so date conditions compare against the same text. Both branches keep the column
            ' order that FillVariables and the Perform methods index by position: ReviewNo 1,
            ' chkFunc 3, ActualTblName 17, Taskdate 21, MyDate 22.
            SQLstring_Rank = "Select [TblNo] " _
         & ",[ReviewNo] " _
         & ",[TaskNo]" _
         & ",[chkFunc]" _
         & ",[typofFunc]" _
         & ",[FirstFld]" _
         & ",[SecFld]" _
         & ",[MinVal]" _
         & ",[MaxVal]" _
         & ",[IncrVal]" _
         & ",[PeriodType]" _
         & ",[CondtoDisp]" _
         & ",[Actualcond]" _
         & ",[RngFrom]" _
         & ",[RngTo]" _
         & ",[ResultType]" _
         & ",[TblName]" _
         & ",[ActualTblName]" _
         & ",[ActualFuncName]" _
         & ",[GroupBy]" _
         & ",[intFld]" _
         & ",[Taskdate]" _
         & ",format(taskdate,'dd/mm/yyyy') as MyDate FROM [ReRunMst] Where " & Replace(MyCondition, "convert(varchar,taskdate,106)", "format(taskdate,'dd/mm/yyyy')")

            SQLstring_Rank += " Order By [Taskdate] Desc"
        End If

        ' The connection is created outside the Try, so a bad connection string raises straight to
        ' the Load handler rather than reaching the message box below.
        dbConnection = New OleDbConnection(sSQL)
        Try

            dbConnection.Open()
            cmd_Rank = New OleDbCommand(SQLstring_Rank, dbConnection)
            dasdd.SelectCommand = cmd_Rank
            dasdd.Fill(dssdd)
            dasdd.Dispose()
            cmd_Rank.Dispose()
            dbConnection.Close()
            Dim TotalRows As Integer
            TotalRows = dssdd.Tables(0).Rows.Count - 1
            Dim i As Integer
            For i = 0 To TotalRows
            Next i
            LogDataSet = New DataSet
            ' On success LogDataSet holds the filled set. If anything fails it keeps its earlier
            ' value, which is Nothing on first load, so later regroupings throw and fall into the
            ' click handler's Catch.
            LogDataSet = dssdd
            Dim svdat As DataTable = New DataTable
            Return
        Catch ex As Exception
            If cmd_Rank IsNot Nothing Then cmd_Rank.Dispose()
            dasdd.Dispose()
            dbConnection.Close()
            MsgBox("Can not open connection ! ")
        End Try
    End Sub
    ''' <summary>
    ''' One handler serves the Click event of all four radio buttons and rebuilds only the checked
    ''' view. If a Perform method throws, its display table has already been cleared and partly
    ''' refilled, and that partial table is what gets bound.
    ''' </summary>
    Private Sub RadioDayWise_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioDayWise.Click, RadioAuditWise.Click, _
    RadioFunctionWise.Click, RadioFileWise.Click

        If RadioAuditWise.Checked = True Then
            Try
                PerformAuditWise()
            Catch ex As Exception
                dgv_ViewAuditLog.DataSource = Adat
            End Try

        ElseIf RadioDayWise.Checked = True Then
            Try
                PerformDateWise()
            Catch ex As Exception
                dgv_ViewAuditLog.DataSource = Date_dat
            End Try

        ElseIf RadioFileWise.Checked = True Then
            Try
                PerformWorksheetWise()
            Catch ex As Exception
                dgv_ViewAuditLog.DataSource = Wdat
            End Try

        ElseIf RadioFunctionWise.Checked = True Then
            Try
                PerformFUnctionWise()
            Catch ex As Exception
                dgv_ViewAuditLog.DataSource = Fdat
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Returns one row per distinct value of i_sGroupByColumn plus a Count column. Count counts the
    ''' non-null values of i_sAggregateColumn in the rows whose group value equals it. The Perform
    ''' methods read only column 0 of the result.
    ''' </summary>
    Public Function GroupBy(ByVal i_sGroupByColumn As String, ByVal i_sAggregateColumn As String, ByVal i_dSourceTable As DataTable) As DataTable

        Dim dv As New DataView(i_dSourceTable)

        'getting distinct values for group column 
        Dim dtGroup As DataTable = dv.ToTable(True, New String() {i_sGroupByColumn})

        'adding column for the row count 
        dtGroup.Columns.Add("Count", GetType(Integer))

        'looping thru distinct values for the group, counting 
        Dim dr As DataRow
        For Each dr In dtGroup.Rows
            ' Single quotes in the value are doubled for the filter expression; for example, a
            ' value O'Brien gives the filter ReviewNo = 'O''Brien'.
            dr("Count") = i_dSourceTable.Compute("Count(" & i_sAggregateColumn & ")", (i_sGroupByColumn & " = '" & Replace(dr(i_sGroupByColumn).ToString(), "'", "''") & "'"))
        Next

        'returning grouped/counted result 
        Return dtGroup
    End Function
    ''' <summary>
    ''' Splits CurRow back into fields by the positions of the SELECT list. A field value that
    ''' contains "|" shifts every later field. Because the callers' TrimEnd removes all trailing
    ''' pipes, a row whose last columns (Taskdate, MyDate) are empty yields fewer parts, and
    ''' ElementAt(21) then throws.
    ''' </summary>
    Private Sub FillVariables()
        Dim Sa() As String = CurRow.Split("|"c)
        mgReTblNo = Sa.ElementAt(0)
        mgReReviewNo = Sa.ElementAt(1)
        mgReTskno = Sa.ElementAt(2)
        mgRechkFunc = Sa.ElementAt(3)
        mgRetypofFunc = Sa.ElementAt(4)
        mgReFirstFld = Sa.ElementAt(5)
        mgReSecFld = Sa.ElementAt(6)
        mgReMinVal = Sa.ElementAt(7)
        mgReMaxVal = Sa.ElementAt(8)
        mgReIncrVal = Sa.ElementAt(9)
        mgRePeriodType = Sa.ElementAt(10)
        mgReCondtoDisp = Sa.ElementAt(11)
        mgReActualcond = Sa.ElementAt(12)
        mgReRngFrom = Sa.ElementAt(13)
        mgReRngTo = Sa.ElementAt(14)
        mgReResultType = Sa.ElementAt(15)
        mgReTblName = Sa.ElementAt(16)
        mgReActualTblName = Sa.ElementAt(17)
        mgReActualFuncName = Sa.ElementAt(18)
        mgReTaskDate = Sa.ElementAt(21)
        mgReintFld = Sa.ElementAt(20)
        mgReGroupBy = Sa.ElementAt(19)
        ' The GroupBy value is also published to GlobalVariable1.gReGroupBy, so other code sees
        ' the value of the last row copied.
        GlobalVariable1.gReGroupBy = Sa.ElementAt(19)
    End Sub
    Sub PerformAuditWise()
        Adat.Clear()
        Adat.Columns.Clear()
        ' The filter extender is detached while the columns are removed and re-added, and it is
        ' attached again only after the new table is bound.
        DataGridFilterExtender1.DataGridView = Nothing
        Dim Sdat As DataTable = New DataTable
        Sdat = LogDataSet.Tables(0)
        Dim distict As DataTable = New DataTable
        ' The work is one pass over every source row per distinct ReviewNo, so a row is copied
        ' once, under the first distinct value it equals.
        distict = Me.GroupBy("ReviewNo", "TaskNo", Sdat)
        Dim R As Integer
        Dim k As Integer
        Dim C As Integer
        Dim ActualFormula As String
        Adat.Columns.Add("WorkBook Name")
        Adat.Columns.Add("Worksheet Name")
        Adat.Columns.Add("Function")
        Adat.Columns.Add("Task date")
        Adat.Columns.Add("Parameter 1")
        Adat.Columns.Add("Parameter 2")
        Adat.Columns.Add("Parameter 3")
        Adat.Columns.Add("Parameter 4")
        Adat.Columns.Add("Parameter 5")
        Adat.Columns.Add("Parameter 6")
        Adat.Columns.Add("Parameter 7")
        Adat.Columns.Add("Parameter 8")
        Adat.Columns.Add("Parameter 9")
        Adat.Columns.Add("Parameter 10")
        For R = 0 To distict.Rows.Count - 1
            Dim ActiveNBk As String = distict.Rows(R).Item(0).ToString()
            For k = 0 To Sdat.Rows.Count - 1
                Dim CurNBk As String = Sdat.Rows(k).Item(1).ToString()
                ActualFormula = Sdat.Rows(k).Item(3).ToString()
                If CurNBk = ActiveNBk Then
                    ActualFormula = Sdat.Rows(k).Item(3).ToString()
                    If CurNBk = ActiveNBk Then
                        CurRow = Nothing
                        For C = 0 To Sdat.Columns.Count - 1
                            CurRow = CurRow + Sdat.Rows(k).Item(C).ToString() + "|"
                        Next
                        CurRow = CurRow.TrimEnd("|"c)
                        FillVariables()
                        Dim prntrec As String = Nothing
                        For C = 0 To Sdat.Columns.Count - 1
                            prntrec = prntrec + Sdat.Rows(k).Item(C).ToString() + ","
                        Next
                        ' Output columns are ReviewNo, ActualTblName, chkFunc and TaskDate.
                        ' Parameters 1 to 10 are FirstFld, SecFld, GroupBy, MinVal, MaxVal,
                        ' CondtoDisp, RngFrom, RngTo, IncrVal and PeriodType. The Date, Worksheet
                        ' and Function views keep the same parameter order.
                        Adat.Rows.Add(mgReReviewNo, mgReActualTblName, ActualFormula, mgReTaskDate, mgReFirstFld, mgReSecFld, _
                                      mgReGroupBy, mgReMinVal, mgReMaxVal, mgReCondtoDisp, mgReRngFrom, mgReRngTo, _
                                      mgReIncrVal, mgRePeriodType)
                    End If
                End If

            Next k
        Next R
        dgv_ViewAuditLog.DataSource = Adat
        DataGridFilterExtender1.DataGridView = dgv_ViewAuditLog
        ' Columns added by name alone are String columns, so this sorts the task date text in
        ' descending order rather than date values.
        dgv_ViewAuditLog.Sort(dgv_ViewAuditLog.Columns(3), System.ComponentModel.ListSortDirection.Descending)
    End Sub
    Sub PerformDateWise()
        Date_dat.Clear()
        Date_dat.Columns.Clear()
        DataGridFilterExtender1.DataGridView = Nothing
        Dim Sdat As DataTable = New DataTable
        Sdat = LogDataSet.Tables(0)
        Dim distict As DataTable = New DataTable
        ' MyDate is the dd/mm/yyyy text built in the query, so rows are grouped per calendar day.
        ' Passing it as the counted column only affects the Count column, which is not read here.
        distict = Me.GroupBy("MyDate", "MyDate", Sdat)
        Dim R As Integer
        Dim k As Integer
        Dim C As Integer
        Dim ActualFormula As String
        Date_dat.Columns.Add("Date")
        Date_dat.Columns.Add("Worksheet Name")
        Date_dat.Columns.Add("Function")
        Date_dat.Columns.Add("Task date")
        Date_dat.Columns.Add("Parameter 1")
        Date_dat.Columns.Add("Parameter 2")
        Date_dat.Columns.Add("Parameter 3")
        Date_dat.Columns.Add("Parameter 4")
        Date_dat.Columns.Add("Parameter 5")
        Date_dat.Columns.Add("Parameter 6")
        Date_dat.Columns.Add("Parameter 7")
        Date_dat.Columns.Add("Parameter 8")
        Date_dat.Columns.Add("Parameter 9")
        Date_dat.Columns.Add("Parameter 10")
        For R = 0 To distict.Rows.Count - 1
            Dim ActiveNBk As String = distict.Rows(R).Item(0).ToString()
            For k = 0 To Sdat.Rows.Count - 1
                Dim CurNBk As String = Sdat.Rows(k).Item(22).ToString()
                ActualFormula = Sdat.Rows(k).Item(3).ToString()
                If CurNBk = ActiveNBk Then
                    If CurNBk = ActiveNBk Then
                        CurRow = Nothing
                        For C = 0 To Sdat.Columns.Count - 1
                            CurRow = CurRow + Sdat.Rows(k).Item(C).ToString() + "|"
                        Next
                        CurRow = CurRow.TrimEnd("|"c)
                        FillVariables()
                        Dim prntrec As String = Nothing
                        For C = 0 To Sdat.Columns.Count - 1
                            prntrec = prntrec + Sdat.Rows(k).Item(C).ToString() + ","
                        Next
                        ' The first column shows the day text of the group, taken from ActiveNBk
                        ' rather than from a parsed field.
                        Date_dat.Rows.Add(ActiveNBk, mgReActualTblName, ActualFormula, mgReTaskDate, mgReFirstFld, mgReSecFld, _
                                            mgReGroupBy, mgReMinVal, mgReMaxVal, mgReCondtoDisp, mgReRngFrom, mgReRngTo, _
                                            mgReIncrVal, mgRePeriodType)
                    End If
                End If

            Next k
        Next R
        dgv_ViewAuditLog.DataSource = Date_dat
        DataGridFilterExtender1.DataGridView = dgv_ViewAuditLog
        ' Keeps the Date column in the first display position after rebinding.
        dgv_ViewAuditLog.Columns(0).DisplayIndex = 0
        dgv_ViewAuditLog.Sort(dgv_ViewAuditLog.Columns(3), System.ComponentModel.ListSortDirection.Descending)

    End Sub
    Sub PerformWorksheetWise()
        Wdat.Clear()
        Wdat.Columns.Clear()
        DataGridFilterExtender1.DataGridView = Nothing
        Dim Sdat As DataTable = New DataTable
        Sdat = LogDataSet.Tables(0)
        Dim distict As DataTable = New DataTable
        ' Rows are grouped by ActualTblName at source index 17, but the first output column below
        ' is filled from TblName at index 16.
        distict = Me.GroupBy("ActualTblName", "TblNo", Sdat)
        Dim R As Integer
        Dim k As Integer
        Dim C As Integer
        Dim ActualFormula As String
        Wdat.Columns.Add("Worksheet Name")
        Wdat.Columns.Add("Function")
        Wdat.Columns.Add("Task date")
        Wdat.Columns.Add("Parameter 1")
        Wdat.Columns.Add("Parameter 2")
        Wdat.Columns.Add("Parameter 3")
        Wdat.Columns.Add("Parameter 4")
        Wdat.Columns.Add("Parameter 5")
        Wdat.Columns.Add("Parameter 6")
        Wdat.Columns.Add("Parameter 7")
        Wdat.Columns.Add("Parameter 8")
        Wdat.Columns.Add("Parameter 9")
        Wdat.Columns.Add("Parameter 10")
        For R = 0 To distict.Rows.Count - 1
            Dim ActiveNBk As String = distict.Rows(R).Item(0).ToString()
            For k = 0 To Sdat.Rows.Count - 1
                Dim CurNBk As String = Sdat.Rows(k).Item(17).ToString()
                ActualFormula = Sdat.Rows(k).Item(3).ToString()
                If CurNBk = ActiveNBk Then
                    CurRow = Nothing
                    For C = 0 To Sdat.Columns.Count - 1
                        CurRow = CurRow + Sdat.Rows(k).Item(C).ToString() + "|"
                    Next
                    CurRow = CurRow.TrimEnd("|"c)
                    FillVariables()
                    Dim prntrec As String = Nothing
                    For C = 0 To Sdat.Columns.Count - 1
                        prntrec = prntrec + Sdat.Rows(k).Item(C).ToString() + ","
                    Next
                    ' This view has no separate worksheet column besides the first, so it has 13
                    ' columns, and Task date sits at index 2 for the sort below.
                    Wdat.Rows.Add(mgReTblName, ActualFormula, mgReTaskDate, mgReFirstFld, mgReSecFld, _
                                            mgReGroupBy, mgReMinVal, mgReMaxVal, mgReCondtoDisp, mgReRngFrom, mgReRngTo, _
                                            mgReIncrVal, mgRePeriodType)
                End If

            Next k
        Next R
        dgv_ViewAuditLog.DataSource = Wdat
        DataGridFilterExtender1.DataGridView = dgv_ViewAuditLog
        dgv_ViewAuditLog.Sort(dgv_ViewAuditLog.Columns(2), System.ComponentModel.ListSortDirection.Descending)
    End Sub
    Sub PerformFUnctionWise()
        Fdat.Clear()
        Fdat.Columns.Clear()
        DataGridFilterExtender1.DataGridView = Nothing
        Dim Sdat As DataTable = New DataTable
        Sdat = LogDataSet.Tables(0)
        Dim distict As DataTable = New DataTable
        ' The names differ in case from the SELECT list (chkFunc, TaskNo). ADO.NET column lookup
        ' by name is case-insensitive when no exact match exists, so these still resolve.
        distict = Me.GroupBy("ChkFunc", "taskno", Sdat)
        Dim R As Integer
        Dim k As Integer
        Dim C As Integer
        Fdat.Columns.Add("Function")
        Fdat.Columns.Add("Worksheet Name")
        Fdat.Columns.Add("Task date")
        Fdat.Columns.Add("Parameter 1")
        Fdat.Columns.Add("Parameter 2")
        Fdat.Columns.Add("Parameter 3")
        Fdat.Columns.Add("Parameter 4")
        Fdat.Columns.Add("Parameter 5")
        Fdat.Columns.Add("Parameter 6")
        Fdat.Columns.Add("Parameter 7")
        Fdat.Columns.Add("Parameter 8")
        Fdat.Columns.Add("Parameter 9")
        Fdat.Columns.Add("Parameter 10")
        For R = 0 To distict.Rows.Count - 1
            Dim ActiveNBk As String = distict.Rows(R).Item(0).ToString()
            For k = 0 To Sdat.Rows.Count - 1
                ' The match is made directly against chkFunc at source index 3, and the group
                ' value itself is written as the Function column.
                If ActiveNBk = Sdat.Rows(k).Item(3).ToString() Then
                    CurRow = Nothing
                    For C = 0 To Sdat.Columns.Count - 1
                        CurRow = CurRow + Sdat.Rows(k).Item(C).ToString() + "|"
                    Next
                    CurRow = CurRow.TrimEnd("|"c)
                    FillVariables()
                    Dim prntrec As String = Nothing
                    For C = 0 To Sdat.Columns.Count - 1
                        prntrec = prntrec + Sdat.Rows(k).Item(C).ToString() + ","
                    Next
                    Fdat.Rows.Add(ActiveNBk, mgReActualTblName, mgReTaskDate, mgReFirstFld, mgReSecFld, _
                                            mgReGroupBy, mgReMinVal, mgReMaxVal, mgReCondtoDisp, mgReRngFrom, mgReRngTo, _
                                            mgReIncrVal, mgRePeriodType)
                End If

            Next k
        Next R
        dgv_ViewAuditLog.DataSource = Fdat
        DataGridFilterExtender1.DataGridView = dgv_ViewAuditLog
        dgv_ViewAuditLog.Sort(dgv_ViewAuditLog.Columns(2), System.ComponentModel.ListSortDirection.Descending)
    End Sub
    Private Sub dgv_ViewAuditLog_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgv_ViewAuditLog.CellPainting
        ' This runs on every cell paint, so the extender's filter text stays hidden even after the
        ' Perform methods re-attach it.
        DataGridFilterExtender1.FilterTextVisible = False
    End Sub
    Private Sub btn_Export_Click(sender As System.Object, e As System.EventArgs) Handles btn_Export.Click
        Try
            WINCER_PF.processThread.Show("Exporting Results...Please Wait")
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' The new sheet is placed after the last sheet of the active workbook and becomes the
            ' ActiveSheet that all later writes use.
            Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count))
            Dim dt1 As New DataTable
            If RadioAuditWise.Checked = True Then
                Try
                    ' If the name cannot be set, for example because a sheet with it already
                    ' exists, the current second (0 to 59) is appended, giving a name like
                    ' Day_Wise37. If that name also fails, the outer Catch ends the export.
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "Audit_Wise"
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "Audit_Wise" & Now.Second
                End Try
                dt1 = Adat
            ElseIf RadioDayWise.Checked = True Then
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "Day_Wise"
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "Day_Wise" & Now.Second
                End Try
                dt1 = Date_dat
            ElseIf RadioFunctionWise.Checked = True Then
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "Function_Wise"
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "Function_Wise" & Now.Second
                End Try
                dt1 = Fdat
            ElseIf RadioFileWise.Checked = True Then
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "File_Wise"
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "File_Wise" & Now.Second
                End Try
                dt1 = Wdat
            End If

            ' c is the 1-based Excel column and r counts data rows. Row 1 holds the bold headers,
            ' so data row r is written to sheet row r + 1.
            Dim c = 0
            Dim r = 0

            Try

                'Header Row
                For Each col As DataColumn In dt1.Columns
                    c = c + 1
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, c) = col.ColumnName
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, c).Font.Bold = True
                Next

                'Table Rows
                For Each row As DataRow In dt1.Rows
                    r = r + 1
                    c = 0
                    For Each col As DataColumn In dt1.Columns
                        c = c + 1
                        ' Cells are written one at a time from the display table. If no radio
                        ' button is checked, dt1 is the new empty table, and only a blank named
                        ' sheet results.
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(r + 1, c) = row(col.ColumnName)
                    Next
                Next

                'Auto fit all columns
                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()

                'Focus on the first cell
                Globals.ThisAddIn.Application.ActiveSheet.Range("A1:A1").Select()

            Catch ex As Exception
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
                GlobalVariable1.EndPrb()
                MsgBox("Export could not be completed ! " & ex.Message)
                Me.Close()
            End Try
            ' Screen updating and alerts are restored on every path, and the form closes after any
            ' export attempt, whether it succeeded or failed.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            GlobalVariable1.EndPrb()
            Me.Close()
        Catch ex As Exception
            ' A failure before the writes, such as in adding or naming the sheet, restores Excel
            ' and closes the form without showing a message.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            GlobalVariable1.EndPrb()
            Me.Close()
            Exit Sub
        End Try
    End Sub
End Class
