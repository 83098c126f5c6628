' Builds drill-down data that compares a primary and a secondary sheet read through OLE DB, finds
' the data type of a chosen column in either sheet, and counts the distinct values in a secondary
' column. The methods share class-level state: the workbook path s, the table names tabname and
' setabname, the gRe field and select-list strings, DrillDataSet and cDs, and the PriRel and
' SecRel name and type lists. loadAllFromBoth reads setabname, and RelSecFlds sets it from the
' secondary combo box. Option Compare Text makes every string comparison with = and Select Case
' ignore case, which the column lookups and mode checks depend on.
Option Compare Text
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports System.Drawing.SystemIcons
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Word
Imports System.Drawing.Printing
Imports System
Imports System.Collections
Imports System.Runtime.Serialization.Formatters.Binary
Imports WINCER_PF.myModules

Partial Public Class Frm_CompareNColumn
    Inherits System.Windows.Forms.Form

    '********* Procedure to load all data to the drill data set *********
    Private Sub loadAllFromBoth()
        'Procedure to load all the data from both sheets
        Dim CmdString As New ArrayList
        '***** WARNING the order of these Command strings is important *****
        Dim gReIncrVal1 As String = Replace(gReIncrVal, ",sf." & gReSecFld & " as s_" & gReSecFld, "")
        ' Matched rows are the pairs whose primary key equals the secondary key.
        CmdString.Add("select distinct " & AddSQLQuotes(gReIncrVal1) & " from [" & tabname & "] pf, [" & setabname & "] sf where pf." & gReFirstFld & "  = sf." & gReSecFld & "")
        ' Primary rows with no matching secondary key. The outer query crosses pf with sf, so each
        ' unmatched row appears once per secondary row, and DISTINCT collapses these repeats.
        CmdString.Add("SELECT DISTINCT " & AddSQLQuotes(gReMinVal) & ", " & gReMaxVal1 & " FROM [" & tabname & "] pf, [" & setabname & "] sf " & " WHERE NOT EXISTS( " & "SELECT * FROM [" & setabname & "] sf " & "WHERE pf." & gReFirstFld & " = sf." & gReSecFld & ")")
        ' The mirror case: secondary rows whose key has no match in the primary sheet.
        CmdString.Add("SELECT distinct " & gReMinVal1 & "," & AddSQLQuotes(gReMaxVal) & "  from [" & tabname & "] as [pf],[" & setabname & "] as [sf] WHERE NOT EXISTS( " & "SELECT * FROM [" & tabname & "] pf " & "WHERE sf." & gReSecFld & " = pf." & gReFirstFld & ")")
        Dim TestCon As String
        TestCon = Nothing
        ' Removes rows left by an earlier call, while tables and columns added by earlier merges
        ' stay in place.
        DrillDataSet.Clear()
        Dim test As Integer = 0
        Dim oleCmd As OleDb.OleDbCommand = Nothing
        Dim AdpTables As OleDb.OleDbDataAdapter = Nothing
        Dim dsTable As New DataSet
        Dim oleConn As OleDb.OleDbConnection
        ' These three modes always read the workbook in s. The other modes read Prisarex.mdb when
        ' the demo flag is set or for the listed tools, and the workbook otherwise.
        If (GFName = "JoinSheets") Or (GFName = "RelationShipBuilder") Or (GFName = "AuthenticationCheck") Then
            oleConn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
        Else
            If GREeCAATDemo = True Then
                oleConn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;" & "Data Source=C:\ProgramData\PRISAREX\eCAAT\" & "Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                If (GFName = "NumGaps") Or (GFName = "DateGaps") Or (GFName = "Periodicity") Or (GFName = "CharGaps") Or (GFName = "RandomSampling") Or (GFName = "DateDifference") Or (GFName = "CompareFiles") Then
                    oleConn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;" & "Data Source=C:\ProgramData\PRISAREX\eCAAT\" & "Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    oleConn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
                End If
            End If
        End If
        ' One connection serves all three queries and is closed after the loop.
        oleConn.Open()
        For i = 0 To CmdString.Count - 1
            ' Each query has its own Try, so a failing query is skipped without notice and the
            ' others still run. DrillDataSet can then hold only some of the three result sets.
            Try
                dsTable = New DataSet
                oleCmd = New OleDb.OleDbCommand(CStr(CmdString.Item(i)), oleConn)
                oleCmd.CommandType = CommandType.Text
                ' Allows each query up to 300 seconds.
                oleCmd.CommandTimeout = 300
                AssignParameters(oleCmd, Nothing)
                AdpTables = New OleDb.OleDbDataAdapter(oleCmd)
                AdpTables.Fill(dsTable)
                oleCmd.Cancel()
                If IsNothing(DrillDataSet) Then
                    DrillDataSet = dsTable
                Else
                    ' Every Fill names its table "Table", so Merge adds the rows to the same table
                    ' in query order: matched rows, then primary-only, then secondary-only.
                    ' Columns that the earlier queries lacked are added.
                    DrillDataSet.Merge(dsTable)
                End If
            Catch ex As Exception
            End Try
        Next
        oleConn.Close()
        '*************** this collects a data set for the TOOL TIP *******************
        cDs = DrillDataSet
        '*************** this collects a data set for the TOOL TIP *******************
    End Sub
    '********* This procedure loads Excel Sheet 1 with data *********
    Private Sub Load_Excel_Sheet1()
        Dim FRM As New FrmNavigate()
        Dim Frm1 As FrmNavigate = FRM
        If FRM.DataGridView1.RowCount = 0 Then
            ' The second positional argument of Worksheets.Add is After, so the new sheet goes
            ' after the active sheet and then becomes the active sheet.
            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
            Dim wbName = ShtName
            ' Renaming fails if the name is invalid or already taken. The Catch then keeps the
            ' default name Excel gave the sheet, and ShtNo and ShtNoDel receive the name only when
            ' the rename succeeds.
            Try
                SheetFileName = wbName
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetFileName
                ShtNo.Add(SheetFileName)
                ShtNoDel.Add(SheetFileName)
            Catch ex As Exception
                SheetFileName = Globals.ThisAddIn.Application.ActiveSheet.Name
            End Try
            ' Writes a bold placeholder message in A1 of the new sheet, so the output sheet is not
            ' left blank.
            Globals.ThisAddIn.Application.Sheets(SheetFileName).Select()
            Globals.ThisAddIn.Application.Range("A1").Select()
            Globals.ThisAddIn.Application.Selection.Font.Bold = True
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "No Record Found"
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33 'Excel Option Chosen from the UINAme
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.Cells(1, 1).Select()
        Else
        End If
        ' Closes this form and releases the navigation form that was created only to read its grid
        ' row count.
        Me.Close()
        Frm1.Hide()
        Frm1.Dispose()
        Frm1 = Nothing
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Returns the category ("text", "Number", "Date" or "Currency") of column SelCol in the
    ''' secondary sheet. It returns Nothing if the column is not found, if its type is not listed,
    ''' or if any step throws.
    ''' </summary>
    Private Function RelSecFlds(ByVal SelCol As String) As String
        Dim FType As String = Nothing
        Dim FName As String = Nothing
        Dim flrpt As String
        Dim oleConn As OleDb.OleDbConnection = Nothing
        Dim rsgt As Integer
        Dim dtblTables As DataTable
        Dim dtblCol As DataTable
        Dim FrmJoin As FrmJoinFiles
        Dim cntr As Object, i As Integer
        Try
            setabname = Nothing
            setabname = CStr(Me.cboJoinSecFiles.SelectedItem)
            ' Builds the sheet's table name the way the Excel provider lists it. For example,
            ' "Sheet 2" becomes "'Sheet 2$'", and a numeric name such as "15" becomes "15$" and
            ' then "'15$'".
            If setabname.Contains(" ") Then
                setabname = "'" & setabname & "$'"
            Else
                setabname = setabname & "$"
            End If
            flrpt = CStr(cboJoinSecFiles.SelectedItem)
            If IsNumeric(flrpt) = True Then
                setabname = "'" & setabname & "'"
            End If
            oleConn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
            oleConn.Open()
            ' The schema rows are filtered by table name, so dtblCol holds only this sheet's
            ' columns. rsgt is never assigned, so the check below always reads the first table
            ' row.
            dtblTables = oleConn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, setabname})
            dtblCol = oleConn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
            FrmJoin = New FrmJoinFiles
            SecRelName.Clear()
            SecRelType.Clear()
            For i = 0 To dtblCol.Rows.Count - 1
                If dtblTables.Rows.Item(rsgt).Item("TABLE_TYPE").ToString = "TABLE" Then
                    ' DATA_TYPE holds OLE DB type codes. Select Case takes the first matching
                    ' Case, so code 131, which is listed under both Number and Date, is always
                    ' classed as Number.
                    Select Case dtblCol.Rows.Item(i).Item("DATA_TYPE")
                        Case 130, 201, 129, 202
                            ' Names and types are added in step, so the same index pairs a column
                            ' with its type. They are cleared above on each call, so only this
                            ' sheet's columns are matched.
                            SecRelName.Add(dtblCol.Rows.Item(i).Item("COLUMN_NAME").ToString)
                            SecRelType.Add("text")
                        Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                            SecRelName.Add(dtblCol.Rows.Item(i).Item("COLUMN_NAME").ToString)
                            SecRelType.Add("Number")
                        Case 7, 133, 135, 131
                            SecRelName.Add(dtblCol.Rows.Item(i).Item("COLUMN_NAME").ToString)
                            SecRelType.Add("Date")
                        Case 6
                            SecRelName.Add(dtblCol.Rows.Item(i).Item("COLUMN_NAME").ToString)
                            SecRelType.Add("Currency")
                    End Select
                End If
            Next
            ' Names are compared case-insensitively, and the first match wins.
            For cntr = 0 To SecRelName.Count - 1
                If SecRelName.Item(cntr) = SelCol Then
                    FName = SecRelName.Item(cntr)
                    FType = SecRelType.Item(cntr)
                    Exit For
                End If
            Next
            oleConn.Close()
        Catch ex As Exception
        Finally
            ' Closing a connection that is already closed does nothing, so this close after the
            ' normal close does no harm.
            If oleConn IsNot Nothing Then oleConn.Close()
        End Try
        Return FType
    End Function
    ''' <summary>
    ''' Does the same lookup as RelSecFlds but on tabname, which is used as given. PriRelName and
    ''' PriRelType are not cleared, so each call appends the sheet's columns again, and the lookup
    ''' keeps returning the first entry added.
    ''' </summary>
    Private Function RelPriFlds(ByVal SelCol As String) As String
        Dim FType As String = Nothing
        Dim FName As String = Nothing
        Dim oleConn As OleDb.OleDbConnection = Nothing
        Dim rsgt As Integer
        Dim dtblTables As DataTable
        Dim dtblCol As DataTable
        Dim FrmJoin As FrmJoinFiles
        Dim cntr As Object, i As Integer
        Try
            oleConn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
            oleConn.Open()
            dtblTables = oleConn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, tabname})
            dtblCol = oleConn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
            FrmJoin = New FrmJoinFiles
            For i = 0 To dtblCol.Rows.Count - 1
                If dtblTables.Rows.Item(rsgt).Item("TABLE_TYPE").ToString = "TABLE" Then
                    Select Case dtblCol.Rows.Item(i).Item("DATA_TYPE")
                        Case 130, 201, 129, 202
                            PriRelName.Add(dtblCol.Rows.Item(i).Item("COLUMN_NAME").ToString)
                            PriRelType.Add("text")
                        Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                            PriRelName.Add(dtblCol.Rows.Item(i).Item("COLUMN_NAME").ToString)
                            PriRelType.Add("Number")
                        Case 7, 133, 135, 131
                            PriRelName.Add(dtblCol.Rows.Item(i).Item("COLUMN_NAME").ToString)
                            PriRelType.Add("Date")
                        Case 6
                            PriRelName.Add(dtblCol.Rows.Item(i).Item("COLUMN_NAME").ToString)
                            PriRelType.Add("Currency")
                    End Select
                End If
            Next
            For cntr = 0 To PriRelName.Count - 1
                If PriRelName.Item(cntr) = SelCol Then
                    FName = PriRelName.Item(cntr)
                    FType = PriRelType.Item(cntr)
                    Exit For
                End If
            Next
            oleConn.Close()
        Catch ex As Exception
        Finally
            If oleConn IsNot Nothing Then oleConn.Close()
        End Try
        Return FType
    End Function
    ''' <summary>
    ''' Hands back its argument unchanged, except that the four known type names are returned in
    ''' their standard case. Because of Option Compare Text, "NUMBER" returns "Number" and "TEXT"
    ''' returns "text". With no As clause, the function returns Object.
    ''' </summary>
    Private Function TyrpReturn(ByVal ttypeName As String)
        Select Case ttypeName
            Case "Number"
                Return "Number"
            Case "Currency"
                Return "Currency"
            Case "text"
                Return "text"
            Case "Date"
                Return "Date"
            Case Else
                Return ttypeName
        End Select
    End Function
    ''' <summary>
    ''' Decrements the COM reference count of obj. Setting obj to Nothing clears only this ByVal
    ''' copy, and GC.Collect in Finally runs whether the release succeeds or fails.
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
    ''' Counts the distinct values of the selected secondary column and stores the count as a string
    ''' in Validation.
    ''' </summary>
    Private Sub FillStatistics()
        Dim oleDbCon1 As OleDb.OleDbConnection
        ' In demo mode the same sheet-style query is sent to the database file instead of the
        ' workbook.
        If GREeCAATDemo = True Then
            oleDbCon1 = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;" & "Data Source=C:\ProgramData\PRISAREX\eCAAT\" & "Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            oleDbCon1 = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        oleDbCon1.Open()
        Try
        Dim strSQL As String = Nothing
        Dim cmd As New OleDb.OleDbCommand
        ' The table name is built here directly as [name$], without the quoting that RelSecFlds
        ' applies.
        strSQL = "SELECT Count(*) As N" & " From (SELECT DISTINCT([" & lstJoinSecFlds.SelectedItem & "])" & " From [" & cboJoinSecFiles.SelectedItem.ToString & "$])"
        cmd = New OleDb.OleDbCommand(strSQL, oleDbCon1)
        Dim rdr1 As OleDb.OleDbDataReader = cmd.ExecuteReader()
        ' A count query returns a single row, so Validation receives that one value.
        While rdr1.Read
            Validation = rdr1(0).ToString
        End While
        rdr1.Close()
        cmd.Cancel()
        Finally
            ' The connection is opened before Try, so this Finally closes it even when the query
            ' throws.
            oleDbCon1.Close()
        End Try
    End Sub

End Class
