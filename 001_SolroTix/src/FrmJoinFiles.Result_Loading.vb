' Styles the results grid from global option values, builds a combined result set from three join
' queries over two tables, and adds a "No Record Found" worksheet to the active workbook.
' ResultDataGridViewSettings tags each column by value type, and a second pass uses those tags to
' choose alignment and display formats. loadAllFromBoth runs matched, first-unmatched and
' second-unmatched queries over one OLE DB connection, merges the results into DrillDataSet and
' hands them on through cDs. Option Compare Text makes the string comparisons here ignore case, so
' an option value of "left" matches "Left".
Option Compare Text

Imports System
Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.Office.Interop
Imports System.Data
Imports System.Drawing
Imports System.Collections
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Math

Partial Public Class FrmJoinFiles
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The whole body sits in one Try with an empty Catch, so the first exception silently skips
    ''' every remaining setting.
    ''' </summary>
    Public Sub ResultDataGridViewSettings()
        Try
            DataGridView2.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
            Me.DataGridView2.AllowUserToOrderColumns = True

            DataGridView2.SelectionMode = DataGridViewSelectionMode.CellSelect
            DataGridView2.AllowUserToAddRows = False
            DataGridView2.AllowUserToResizeRows = True
            DataGridView2.AllowUserToResizeColumns = True


            DataGridView2.ColumnHeadersDefaultCellStyle.ForeColor = Color.Black
            DataGridView2.ColumnHeadersDefaultCellStyle.BackColor = SystemColors.Control
            DataGridView2.RowHeadersDefaultCellStyle.BackColor = SystemColors.Control
            DataGridView2.RowHeadersDefaultCellStyle.SelectionBackColor = Color.LightSteelBlue
            DataGridView2.DefaultCellStyle.SelectionBackColor = gOptionsMainGrid_SelectionBackColor
            ' This replaces the row header selection colour set two lines above, so only the
            ' results grid back colour takes effect.
            DataGridView2.RowHeadersDefaultCellStyle.SelectionBackColor = gOptionsResultsGrid_BackColor
            DataGridView2.RowHeadersDefaultCellStyle.SelectionForeColor = gOptionsResultsGrid_ForeColor
            DataGridView2.ForeColor = gOptionsResultsGrid_ForeColor

            DataGridView2.Font = gOptionsResultsGrid_Font
            Dim iGridLines As Single
            iGridLines = gOptionsMainGrid_GridLines

            ' iGridLines is a Single, so each string literal is converted to a number before
            ' comparing. Values 0 and 2 give Raised, 1 Single, and anything outside 0 to 10,
            ' including fractions, falls through to Single.
            If iGridLines = "0" Then
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Raised
            ElseIf iGridLines = "1" Then
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Single
            ElseIf iGridLines = "2" Then
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Raised
            ElseIf iGridLines = "3" Then
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Sunken
            ElseIf iGridLines = "4" Then
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.None
            ElseIf iGridLines = "5" Then
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
            ElseIf iGridLines = "6" Then
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.RaisedVertical
            ElseIf iGridLines = "7" Then
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SunkenVertical
            ElseIf iGridLines = "8" Then
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
            ElseIf iGridLines = "9" Then
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.RaisedHorizontal
            ElseIf iGridLines = "10" Then
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SunkenHorizontal
            Else
                DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Single ' Set to the default single border
            End If


            'Assign  tags to column , S -string , c - amount / numeric , D - date
            For Each column As Object In DataGridView2.Columns
                Dim sTyp As String
                ' A column whose ValueType is Nothing gets an empty type name, and so no tag.
                sTyp = If(CType(column, DataGridViewColumn).ValueType Is Nothing, "", CType(column, DataGridViewColumn).ValueType.FullName)
                ' Booleans, bytes and chars count as strings. A type not listed here, such as
                ' System.Object or System.Guid, leaves the column's Tag as it was, so the second
                ' pass gives that column no alignment or format.
                If sTyp = "S" Or sTyp = "System.String" Or sTyp = "System.Boolean" Or sTyp = "System.Byte" Or sTyp = "System.Char" Then
                    column.tag = "S"
                ElseIf sTyp = "N" Or sTyp = "c" Or sTyp = "System.Decimal" Or sTyp = "System.Double" Or sTyp = "System.Int16" Or sTyp = "System.Int32" Or sTyp = "System.Int64" Or sTyp = "System.SByte" Or sTyp = "System.Single" Or sTyp = "System.UInt16" Or sTyp = "System.UInt32" Or sTyp = "System.UInt64" Then
                    column.tag = "c"
                ElseIf sTyp = "D" Or sTyp = "System.DateTime" Or sTyp = "System.TimeSpan" Then
                    column.tag = "D"
                End If
            Next


            ' This second pass depends on the tags set above. Sorting is turned off for every
            ' column whatever its tag.
            For Each column As DataGridViewColumn In DataGridView2.Columns
                column.SortMode = DataGridViewColumnSortMode.NotSortable
                If column.Tag = "N" Or column.Tag = "c" Then
                    ' "16", "32" and "64" are the numeric values of MiddleLeft, MiddleCenter and
                    ' MiddleRight, so an option may hold either the number or the name. Numeric
                    ' columns default to right alignment.
                    If gOptionsMainGrid_Alignment = "16" Or gOptionsMainGrid_Alignment = "Left" Then
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_Alignment = "64" Or gOptionsMainGrid_Alignment = "Right" Then
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Else
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If
                    ' The numeric format option is applied unchanged, so whatever it holds becomes
                    ' the column's .NET format string.
                    DataGridView2.Columns(column.Index).DefaultCellStyle.Format = gOptionsMainGrid_Numeric
                ElseIf column.Tag = "S" Then
                    If gOptionsMainGrid_StringAlignment = "16" Or gOptionsMainGrid_StringAlignment = "Left" Then
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_StringAlignment = "64" Or gOptionsMainGrid_StringAlignment = "Right" Then
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Else
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    End If
                    ' Wrapping lets long text grow the row height instead of being cut off. Users
                    ' can also resize rows.
                    column.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                    Dim iCol = column.Index


                    If gOptionsMainGrid_Case = "Upper Case" Then
                    ElseIf gOptionsMainGrid_Case = "Lower Case" Then
                    End If
                ElseIf column.Tag = "D" Then
                    If gOptionsMainGrid_DateAlignment.ToString = "16" Or gOptionsMainGrid_DateAlignment.ToString = "Left" Then
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_DateAlignment.ToString = "64" Or gOptionsMainGrid_DateAlignment.ToString = "Right" Then
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ElseIf gOptionsMainGrid_DateAlignment.ToString = "32" Or gOptionsMainGrid_DateAlignment.ToString = "Center" Then
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Else
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If
                    ' When no date format option is set, the quoted hyphens in this format are
                    ' written as literal characters between day, month and year.
                    If gOptionsMainGrid_Date = Nothing Then
                        DataGridView2.Columns(column.Index).DefaultCellStyle.Format = "dd'-'MM'-'yyyy"
                    Else
                        DataGridView2.Columns(column.Index).DefaultCellStyle.Format = gOptionsMainGrid_Date
                    End If
                End If
            Next
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Rows from both matched and unmatched queries end up in one DataSet. It reads the table names
    ''' tabname and setabname, the join fields gReFirstFld and gReSecFld, and the select lists from
    ''' shared globals.
    ''' </summary>
    Private Sub loadAllFromBoth()
        Dim SQL As Object, SQL1 As Object, SQL2 As Object, SQL3 As Object, SQL4 As Object, SQL5 As Object
        Dim SQLAr As New ArrayList
        'Load File1 Value
        SQL = Replace(gReIncrVal, ",sf." & gReSecFld & " as " & "Sec_" & gReSecFld, "")
        ' The comma join filtered by the equality in WHERE acts as an inner join, and DISTINCT
        ' removes duplicate matches.
        SQL1 = "select distinct " & SQL & " from [" & tabname & "] pf, [" & setabname & "] sf where pf." & gReFirstFld & "  = sf." & gReSecFld
        SQLAr.Add(SQL1)
        'Load File1 Unmatched / File2 Unatched
        SQL2 = "SELECT DISTINCT " & AddSQLQuotes(gReMinVal) & ", " & gReMaxVal1 & " FROM [" & tabname & "] pf, [" & setabname & "] sf " & " WHERE NOT EXISTS" & "( SELECT * FROM [" & setabname & "] sf WHERE pf." & gReFirstFld & " = sf." & gReSecFld & ")"
        SQLAr.Add(SQL2)
        'Load File2 UnMatched / File 1 Unmatched
        SQL4 = "SELECT distinct " & gReMinVal1 & "," & AddSQLQuotes(gReMaxVal) & "  from [" & tabname & "] as [pf],[" & setabname & "] as [sf] WHERE NOT EXISTS" & "( SELECT * FROM [" & tabname & "] pf WHERE sf." & gReSecFld & " = pf." & gReFirstFld & ")"
        SQLAr.Add(SQL4)

        Dim db As String = Nothing
        ' Clearing removes rows left from an earlier call before the new results are merged in.
        DrillDataSet.Clear()

        Dim Mstr As Integer = 0

        Dim OLEDBCommand As OleDbCommand = Nothing

        Dim OLEDBDataAdapter As OleDbDataAdapter = Nothing


        Dim DrillDtSet As New DataSet

        Dim oleDbConn As OleDbConnection
        ' These form names read the Excel workbook at path s. The demo flag and the listed
        ' analysis names use the fixed Access database. Every other name also reads the workbook.
        ' HDR=YES makes the first sheet row supply the column names.
        If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Then
            oleDbConn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" &
               "Data Source=" & s & ";" & "Extended Properties=" & Chr(34) & "Excel 12.0;" & "HDR=YES;" & Chr(34))
        Else

            If gREeCAATDemo = True Then
                oleDbConn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "RandomSampling" Or GFName = "DateDifference" Or GFName = "CompareFiles" Then
                    oleDbConn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    oleDbConn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" &
                    "Data Source=" & s & ";" & "Extended Properties=" & Chr(34) & "Excel 12.0;" & "HDR=YES;" & Chr(34))
                End If
            End If

        End If
        ' Open is outside any Try, so a connection failure goes up to the caller before any query
        ' runs.
        oleDbConn.Open()

        ' Each query has its own Try with an empty Catch, so a failing query adds no rows and the
        ' loop moves on to the next one.
        For i As Integer = 0 To SQLAr.Count - 1
            Try
                ' A fresh DataSet for each query means Fill creates a new table named "Table"
                ' every time.
                DrillDtSet = New DataSet
                OLEDBCommand = New OleDbCommand(SQLAr(i), oleDbConn)
                OLEDBCommand.CommandType = CommandType.Text
                OLEDBCommand.CommandTimeout = 300
                AssignParameters(OLEDBCommand, Nothing)

                OLEDBDataAdapter = New OleDbDataAdapter(OLEDBCommand)
                OLEDBDataAdapter.Fill(DrillDtSet)

                OLEDBCommand.Cancel()
                If IsNothing(DrillDataSet) = True Then
                    DrillDataSet = DrillDtSet
                Else
                    ' Every fill produces a table named "Table", so Merge appends its rows to the
                    ' same single table. Columns that the previous queries lacked are added to
                    ' that table, and earlier rows hold nulls in them.
                    DrillDataSet.Merge(DrillDtSet)
                End If
            Catch ex As Exception

            Finally
                If OLEDBDataAdapter IsNot Nothing Then OLEDBDataAdapter.Dispose()
                If OLEDBCommand IsNot Nothing Then OLEDBCommand.Dispose()
            End Try

        Next
        oleDbConn.Close()
        ' cDs holds the merged result for use after this method returns.
        cDs = DrillDataSet
    End Sub

    ''' <summary>
    ''' Creates a navigation form only to check its grid. When that grid has no rows, a sheet saying
    ''' "No Record Found" is added. This form is closed either way.
    ''' </summary>
    Private Sub Load_Excel_Sheet1()
        Dim fc As New FrmNavigate


        With fc

            If fc.DataGridView1.RowCount = 0 Then
                ' Adds the new sheet after the active sheet, and Excel makes the new sheet the
                ' active one.
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
                Dim strFl As String = ShtName
                Try

                    ' The new sheet is renamed to ShtName and the name is recorded in ShtNo and
                    ' ShtNoDel. If Excel rejects the name, the Catch keeps the sheet's default
                    ' name so the selection below still finds it.
                    Dim MyTempName As String = strFl
                    SheetFileName = MyTempName
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetFileName
                    ShtNo.Add(SheetFileName)
                    ShtNoDel.Add(SheetFileName)

                Catch ex As Exception
                    SheetFileName = Globals.ThisAddIn.Application.ActiveSheet.Name
                End Try
                Globals.ThisAddIn.Application.Sheets(SheetFileName).Select()
                Globals.ThisAddIn.Application.Range("A1").Select()
                Globals.ThisAddIn.Application.Selection.Font.Bold = True
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "No Record Found"
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.Cells(1, 1).Select()
            End If

            ' The navigation form is hidden and disposed here, having been used only for the row
            ' count check.
            Me.Close()
            fc.Hide()
            fc.Dispose()
            fc = Nothing
            Cursor = Cursors.Default
        End With

    End Sub


End Class
