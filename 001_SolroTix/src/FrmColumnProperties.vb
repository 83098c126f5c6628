' Lets the user pick columns of the active sheet's data and shows, per column, its type, total row
' count, non-blank count, blank count and distinct-value count, read from a SQL Server table when
' Svr_sCAAT_Active is set and otherwise from the workbook through the ACE OLE DB provider. The
' form's Load event fills the checklist and checks every item. Btn_LoadDetails_Click then gathers
' the checked names, gives each a type from the global field lists, and calls GetField_Count to
' append counts to the OrderCol_* lists, which the grid reads back by shared index.
' Btn_Excelview_Click copies the grid to a new worksheet. Option Compare Text makes string "=" and
' Select Case comparisons in this file case-insensitive.
Option Compare Text
Imports System.Data.OleDb
Imports System.Math
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop.Excel
Public Class FrmColumnProperties
    ''' <summary>
    ''' Holds the positions of checked items in Clb_Fields, not their names; Btn_LoadDetails_Click
    ''' rebuilds it on each run.
    ''' </summary>
    Public SelFields_ColPro As New ArrayList
    Public SecRelType As String
    Public SecRelName As String
    ''' <summary>
    ''' Declared without a type, so these fields are Object-typed and hold ArrayLists. CompPriFlds
    ''' only appends to them, so repeated calls add the same columns again and its lookup returns
    ''' the first match.
    ''' </summary>
    Public PriColType = New ArrayList
    Public PriColName = New ArrayList
    Public c As Long, r As Long
    Public max_col As Long

    ''' <summary>
    ''' Parallel lists filled by Btn_LoadDetails_Click and GetField_Count: entry K of each list
    ''' belongs to the same column. GetField_Count only appends, so all of them must be reset before
    ''' it runs.
    ''' </summary>
    Private OrderCol_Name As New ArrayList
    Private OrderCol_DataType As New ArrayList
    Private OrderCol_ToTCell As New ArrayList
    Private OrderCol_ValidCell As New ArrayList
    Private OrderCol_BlankCell As New ArrayList
    Private OrderCol_UniqueCell As New ArrayList
    ''' <summary>
    ''' Fills the field checklist when the form opens. Both branches of the Svr_sCAAT_Active test
    ''' run the same steps, and QuickTip gets the same text whichever mode flag is set.
    ''' </summary>
    Private Sub FrmColumnProperties_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If GlobalVariable1.eCAAT_Pro_SelectState = True Then
            QuickTip = "Column Properties"
        ElseIf GlobalVariable1.eCAAT_BI_SelectState = True Then
            QuickTip = "Column Properties"
        ElseIf GlobalVariable1.eCAAT_TS_SelectState = True Then
            QuickTip = "Column Properties"
        ElseIf GlobalVariable1.SCAAT_SelectState = True Then
            QuickTip = "Column Properties"
        Else
            QuickTip = "Column Properties"
        End If


        If Svr_sCAAT_Active = True Then
            STartProgressBar()
            Try
                ' Column count of the active sheet's used range, compared with the global field
                ' list to decide which list supplies the checklist order.
                Dim AllTotalFieldCount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
                OrderCol_Name = New ArrayList
                ' When gCFAllFields covers every used column, the order in gCFOrderFields is
                ' shown; otherwise gCFAllFields is listed as it stands. For example, 8 used
                ' columns and 8 fields select gCFOrderFields.
                If gCFAllFields.Count = AllTotalFieldCount Then
                    For ir = 0 To gCFOrderFields.Count - 1
                        Clb_Fields.Items.Insert(ir, gCFOrderFields(ir).ToString)
                        ' The 1 converts to True, so every listed field starts checked, matching
                        ' the Select All box set just after the loop.
                        Clb_Fields.SetItemChecked(ir, 1)
                    Next
                    Chk_SelectAll.Checked = True
                Else
                    For ir = 0 To gCFAllFields.Count - 1
                        Clb_Fields.Items.Insert(ir, gCFAllFields(ir).ToString)
                        Clb_Fields.SetItemChecked(ir, 1)
                    Next
                    Chk_SelectAll.Checked = True
                End If
            Catch ex As Exception
                ' A failure is reported, and the list may stay partly filled. EndProgressBar also
                ' runs again after the Try.
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            EndProgressBar()
        ElseIf Svr_sCAAT_Active = False Then
            STartProgressBar()
            Try
                Dim AllTotalFieldCount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
                OrderCol_Name = New ArrayList
                If gCFAllFields.Count = AllTotalFieldCount Then
                    For ir = 0 To gCFOrderFields.Count - 1
                        Clb_Fields.Items.Insert(ir, gCFOrderFields(ir).ToString)
                        Clb_Fields.SetItemChecked(ir, 1)
                    Next
                    Chk_SelectAll.Checked = True
                Else
                    For ir = 0 To gCFAllFields.Count - 1
                        Clb_Fields.Items.Insert(ir, gCFAllFields(ir).ToString)
                        Clb_Fields.SetItemChecked(ir, 1)
                    Next
                    Chk_SelectAll.Checked = True
                End If

            Catch ex As Exception
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            EndProgressBar()
        End If

    End Sub
    ''' <summary>
    ''' Builds a column-name-to-type table for tabname from the workbook's OLE DB schema and returns
    ''' the type label of SelCol. It returns Nothing when SelCol is not found. The connection is
    ''' opened and closed inside the call.
    ''' </summary>
    Private Function CompPriFlds(SelCol As String) As String
        ' These locals share the names of the public fields, so the fields are not set by this
        ' function.
        Dim SecRelName As String = Nothing
        Dim SecRelType As String = Nothing

        Dim cnn1 As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        cnn1.Open()
        ' The first schema table lists every table in the workbook with its TABLE_TYPE; an empty
        ' restriction array returns all of them.
        Dim Na As DataTable = cnn1.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object(2) {})
        ' The second schema table lists columns, restricted by the third restriction slot to
        ' tables named tabname.
        Dim Nc As DataTable = cnn1.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})

        For i As Integer = 0 To Nc.Rows.Count - 1

            ' A column is kept only if its table appears in Na with TABLE_TYPE 'TABLE'. Single
            ' quotes in the name are doubled so the DataTable.Select filter string stays well
            ' formed.
            If Na.Select("TABLE_NAME = '" & Nc.Rows(i)("TABLE_NAME").ToString.Replace("'", "''") & "' AND TABLE_TYPE = 'TABLE'").Length > 0 Then

                Dim dt = Nc.Rows(i)("DATA_TYPE")
                ' The code's own DATA_TYPE lists sort each column into Character, Number, Date or
                ' Currency. The first branch whose list contains the value decides the label, and
                ' a value in no list leaves the column out.
                If dt = 130 OrElse dt = 201 OrElse dt = 129 OrElse dt = 202 Then
                    PriColName.Add(Nc.Rows(i)("COLUMN_NAME").ToString)
                    PriColType.Add("Character")
                ElseIf dt = 3 OrElse dt = 4 OrElse dt = 2 OrElse dt = 14 OrElse dt = 5 OrElse dt = 131 OrElse dt = 16 OrElse dt = 21 OrElse dt = 19 OrElse dt = 18 OrElse dt = 17 OrElse dt = 20 Then
                    PriColName.Add(Nc.Rows(i)("COLUMN_NAME").ToString)
                    PriColType.Add("Number")
                ElseIf dt = 7 OrElse dt = 133 OrElse dt = 135 OrElse dt = 131 Then
                    PriColName.Add(Nc.Rows(i)("COLUMN_NAME").ToString)
                    PriColType.Add("Date")
                ElseIf dt = 6 Then
                    PriColName.Add(Nc.Rows(i)("COLUMN_NAME").ToString)
                    PriColType.Add("Currency")
                End If
            End If
        Next


        ' Under Option Compare Text this match ignores case, so a SelCol of "AMOUNT" finds a
        ' column named "Amount".
        For j = 0 To PriColName.Count - 1
            If PriColName(j) = SelCol Then
                SecRelName = PriColName(j)
                SecRelType = PriColType(j)
                Exit For
            End If
        Next
        cnn1.Close()
        Return SecRelType
    End Function
    ''' <summary>
    ''' Normalises a type name: "text" becomes "Character" and the other three labels return
    ''' unchanged. Because of Option Compare Text, "TEXT" also maps to "Character", while any other
    ''' name, such as "Memo", passes through as given.
    ''' </summary>
    Private Function TyrpReturn(ttypeName As String)
        Select Case ttypeName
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
    ''' <summary>
    ''' For each name in OrderCol_Name, runs one count query and one distinct query and appends the
    ''' results to the ToTCell, ValidCell, BlankCell and UniqueCell lists in the same order. One
    ''' connection stays open for the whole loop.
    ''' </summary>
    Private Sub GetField_Count()
        If Svr_sCAAT_Active = True Then
            Dim rRdr As SqlDataReader
            Dim Sql_string As String = Nothing

            Dim cnndgvtotcell As New SqlConnection(Svr_ConnectionString)
            Using cnndgvtotcell
                cnndgvtotcell.Open()
                For ik = 0 To OrderCol_Name.Count - 1
                    ' A "]" inside a name is doubled so the name stays inside its brackets: a
                    ' column a]b becomes [a]]b].
                    Dim SelCol As String = Replace(CStr(OrderCol_Name(ik)), "]", "]]")
                    '=================================Column Record Count Code=====================Start===============================================
                    Sql_string = Nothing

                    ' isnull(col,1) replaces nulls, so the first Count counts every row, the
                    ' second counts non-null values, and their difference counts blanks. With 10
                    ' rows and 3 nulls the results are 10, 7 and 3.
                    Sql_string = "SELECT Count(isnull([" & SelCol & "],1)),count([" & SelCol & "]),Count(isnull([" & SelCol & "],1))-(count([" & SelCol & "])) FROM [" & Svr_gReTblNo & "]"
                    Using cmd As New SqlCommand(Sql_string)
                        With cmd
                            .Connection = cnndgvtotcell
                            ' An aggregate query without GROUP BY returns exactly one row, so each
                            ' column adds one entry to each list and the lists stay aligned with
                            ' OrderCol_Name.
                            rRdr = .ExecuteReader
                            While rRdr.Read
                                OrderCol_ToTCell.Add(rRdr.Item(0))
                                OrderCol_ValidCell.Add(rRdr.Item(1))
                                OrderCol_BlankCell.Add(rRdr.Item(2))
                            End While
                            rRdr.Close()
                            .Cancel()
                        End With
                    End Using
                    '=================================Column Record Count Code=====================End=================================================
                    '=================================Unique Count Code=====================Start===============================================
                    Sql_string = Nothing
                    ' SQL Server requires an alias on a derived table, and the table name itself
                    ' is reused as that alias. DISTINCT keeps one row for null, so values A, A, B
                    ' and null give a count of 3.
                    Sql_string = "SELECT Count(*) AS N FROM (SELECT DISTINCT [" & SelCol & "] FROM [" & Svr_gReTblNo & "])" & Svr_gReTblNo & ""

                    Using cmd As New SqlCommand(Sql_string)
                        With cmd
                            .Connection = cnndgvtotcell
                            rRdr = .ExecuteReader
                            While rRdr.Read
                                OrderCol_UniqueCell.Add(rRdr.Item(0))
                            End While
                            rRdr.Close()
                            .Cancel()
                        End With
                    End Using
                    '=================================Unique Count Code=====================End=================================================

                Next
                cnndgvtotcell.Close()
            End Using
        ElseIf Svr_sCAAT_Active = False Then
            ' Workbook branch: the sheet is queried as table tabname through the ACE provider,
            ' with the header row supplying column names (HDR=YES).
            Dim cnn As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            Dim Cmd As OleDbCommand
            Dim rRdr As OleDbDataReader
            Dim Sql_string As String = Nothing
            Try
                cnn.Open()
                For i = 0 To OrderCol_Name.Count - 1
                    Dim SelCol As String = Replace(CStr(OrderCol_Name(i)), "]", "]]")
                    '=================================Column Record Count Code=====================Start===============================================

                    Sql_string = "SELECT Count(isnull([" & SelCol & "])),count([" & SelCol & "]),Count(isnull([" & SelCol & "]))-(count([" & SelCol & "])) FROM [" & tabname & "]"
                    ' In Access SQL, IsNull(col) returns a Boolean that is never null, so the
                    ' first Count counts every row. The three values then mean total, non-blank
                    ' and blank, as in the server branch.
                    Cmd = New OleDbCommand(Sql_string, cnn)
                    rRdr = Cmd.ExecuteReader
                    While rRdr.Read
                        OrderCol_ToTCell.Add(rRdr.Item(0))
                        OrderCol_ValidCell.Add(rRdr.Item(1))
                        OrderCol_BlankCell.Add(rRdr.Item(2))
                    End While
                    rRdr.Close()
                    Cmd.Cancel()
                    '=================================Column Record Count Code=====================End=================================================
                    '=================================Unique Count Code=====================Start===============================================
                    Sql_string = "SELECT Count(*) AS N FROM (SELECT DISTINCT [" & SelCol & "] FROM [" & tabname & "])"
                    ' The Access form of the distinct count. Like the server query, it counts a
                    ' null value once.
                    Cmd = New OleDbCommand(Sql_string, cnn)
                    rRdr = Cmd.ExecuteReader
                    While rRdr.Read
                        OrderCol_UniqueCell.Add(rRdr.Item(0))
                    End While
                    rRdr.Close()
                    Cmd.Cancel()
                    '=================================Unique Count Code=====================End=================================================

                Next
                cnn.Close()
            Catch ex As Exception
                ' After a failure the remaining columns get no entries, so the count lists can end
                ' up shorter than OrderCol_Name, and the error is shown in a message box.
                cnn.Close()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Counts the rows where selcol is null in the current table. The server branch queries tabname
    ''' through Svr_ConnectionString, and the workbook branch queries the sheet.
    ''' </summary>
    Private Function ColBlankCount(selcol As String) As String
        Dim BlankCount As Integer
        If Svr_sCAAT_Active = True Then
            ' Counting the wrapped value rather than the column makes the null rows counted; Count
            ' of the bare column would be 0 under this WHERE clause.
            Dim selectsql = " SELECT " & "(Count(isnull([" & Replace(selcol, "]", "]]") & "],0)))" & " FROM [" & tabname & "] where [" & Replace(selcol, "]", "]]") & "] is null"
            Dim cs = Svr_ConnectionString
            Dim Conn As New SqlConnection()
            Conn.ConnectionString = cs
            Conn.Open()
            Dim Cmd As New SqlCommand(selectsql, Conn)
            Cmd.CommandType = CommandType.Text
            Dim rRdr = Cmd.ExecuteReader()
            While rRdr.Read()
                BlankCount = rRdr(0)
            End While

            rRdr.Close()
            Conn.Close()
        ElseIf Svr_sCAAT_Active = False Then
            Dim cnn As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            Dim Cmd As OleDbCommand
            Dim rRdr As OleDbDataReader
            Dim Sql_string As String = Nothing
            Try
                cnn.Open()
                ' Count(IsNull(col)) counts every row that passes the "is null" filter, because
                ' the Boolean it counts is never null.
                Sql_string = " SELECT " & "(Count(isnull([" & Replace(selcol, "]", "]]") & "])))" & " FROM [" & GlobalVariable1.tabname & "] where [" & Replace(selcol, "]", "]]") & "] is null"
                Cmd = New OleDbCommand(Sql_string, cnn)
                rRdr = Cmd.ExecuteReader
                While rRdr.Read
                    BlankCount = rRdr.Item(0)
                End While
                rRdr.Close()
                Cmd.Cancel()
                cnn.Close()
            Catch ex As Exception
                ' On failure the connection is closed without a message and the count stays at its
                ' default of 0.
                cnn.Close()
            End Try
        End If
        ' The Integer count is converted to the String return type, so 5 is returned as "5".
        Return BlankCount
    End Function
    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        Me.Close()
        ' Forces a collection after closing so the form's resources are reclaimed at once.
        System.GC.Collect()
    End Sub

    Private Sub btn_Help_Click(sender As Object, e As EventArgs) Handles btn_Help.Click

        ' Server mode takes precedence; otherwise the help file follows the first set product flag
        ' in the order BI, TS, Pro, then the default file. Every branch opens the same topic.
        If Server_Connection.Svr_sCAAT_Active = True Then
            Help.ShowHelp(Me, GlobalVariable1.sCAAT_gReHelpFile, HelpNavigator.Topic, "ColumnProperites.html")
        ElseIf Server_Connection.Svr_sCAAT_Active = False Then
            If GlobalVariable1.eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_BI, HelpNavigator.Topic, "ColumnProperites.html")
            ElseIf GlobalVariable1.eCAAT_TS_SelectState = True Then
                Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_TS, HelpNavigator.Topic, "ColumnProperites.html")
            ElseIf GlobalVariable1.eCAAT_Pro_SelectState = True Then
                Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_eCPro, HelpNavigator.Topic, "ColumnProperites.html")
            Else
                Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "ColumnProperites.html")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the grid for the checked fields. It resets the per-column lists, assigns types,
    ''' gathers counts through GetField_Count, and writes one row per field.
    ''' </summary>
    Private Sub Btn_LoadDetails_Click(sender As Object, e As EventArgs) Handles Btn_LoadDetails.Click
        ' The grid's seven columns are hidden while rows are filled and shown again at the end,
        ' whether or not the fill succeeded.
        Dgv_ColProperties.Columns(0).Visible = False
        Dgv_ColProperties.Columns(1).Visible = False
        Dgv_ColProperties.Columns(2).Visible = False
        Dgv_ColProperties.Columns(3).Visible = False
        Dgv_ColProperties.Columns(4).Visible = False
        Dgv_ColProperties.Columns(5).Visible = False
        Dgv_ColProperties.Columns(6).Visible = False
        Try
            StartPrB()
            Dgv_ColProperties.Rows.Clear()
            ' Every list is recreated here because GetField_Count and the loops below only append.
            SelFields_ColPro = New ArrayList
            OrderCol_Name = New ArrayList
            OrderCol_DataType = New ArrayList
            OrderCol_ToTCell = New ArrayList
            OrderCol_ValidCell = New ArrayList
            OrderCol_BlankCell = New ArrayList
            OrderCol_UniqueCell = New ArrayList
            For ir = 0 To Clb_Fields.Items.Count - 1
                If Clb_Fields.GetItemChecked(ir) Then
                    ' The item index is stored, and the next loop reads the name back from
                    ' Clb_Fields at that index.
                    SelFields_ColPro.Add(ir)
                End If
            Next
            For i = 0 To SelFields_ColPro.Count - 1
                ' The checked positions are used as indexes into Clb_Fields, so the field
                ' names come from the list the user actually checked.
                Dim FldName As String = Clb_Fields.Items(CInt(SelFields_ColPro(i))).ToString
                OrderCol_Name.Add(FldName)
                ' The global type lists are checked in the order Number, Currency, Date,
                ' Character. A field in none of them adds no type entry, so OrderCol_DataType can
                ' be shorter than OrderCol_Name.
                If gCFNum.Contains(FldName) Then
                    OrderCol_DataType.Add("Number")
                ElseIf gCFMoney.Contains(FldName) Then
                    OrderCol_DataType.Add("Currency")
                ElseIf gCFDate.Contains(FldName) Then
                    OrderCol_DataType.Add("Date")
                ElseIf gCFStr.Contains(FldName) Then
                    OrderCol_DataType.Add("Character")
                End If
            Next

            ' Fills the four count lists in OrderCol_Name order, so index K below refers to the
            ' same field in every list.
            GetField_Count()
            For K = 0 To OrderCol_Name.Count - 1
                Dgv_ColProperties.Rows.Add()
                ' The first cell holds a 1-based serial number.
                Dgv_ColProperties.Rows(K).Cells(0).Value = K + 1
                ' This Try catches an index error when OrderCol_DataType is shorter than
                ' OrderCol_Name; the row keeps its other cells.
                Try
                    Dgv_ColProperties.Rows(K).Cells(1).Value = OrderCol_Name(K).ToString
                    Dgv_ColProperties.Rows(K).Cells(2).Value = OrderCol_DataType(K).ToString
                Catch ex As Exception

                End Try
                ' If GetField_Count stopped early, these reads run past the end of the lists. The
                ' outer Catch then ends the loop and leaves the rows already written.
                Dgv_ColProperties.Rows(K).Cells(3).Value = OrderCol_ToTCell(K)
                Dgv_ColProperties.Rows(K).Cells(4).Value = OrderCol_ValidCell(K)
                Dgv_ColProperties.Rows(K).Cells(5).Value = OrderCol_BlankCell(K)
                Dgv_ColProperties.Rows(K).Cells(6).Value = OrderCol_UniqueCell(K)
            Next
            Dgv_ColProperties.Columns(0).Selected = False
            EndPrb()
        Catch ex As Exception
            ' On any failure in the fill, the small progress indicator is closed before the
            ' columns are shown again.
            EndPrb()
        End Try
        ' Runs on both paths, after StartPrB/EndPrb, to close the other progress display as well.
        EndProgressBar()
        Dgv_ColProperties.Columns(0).Visible = True
        Dgv_ColProperties.Columns(1).Visible = True
        Dgv_ColProperties.Columns(2).Visible = True
        Dgv_ColProperties.Columns(3).Visible = True
        Dgv_ColProperties.Columns(4).Visible = True
        Dgv_ColProperties.Columns(5).Visible = True
        Dgv_ColProperties.Columns(6).Visible = True
        Try
            ' Columns 3 to 6 hold counts and are right-aligned; failures while styling are
            ' ignored.
            Dgv_ColProperties.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Dgv_ColProperties.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Dgv_ColProperties.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Dgv_ColProperties.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Click fires after the box's check state has changed, so the new state decides whether every
    ''' item is checked or cleared.
    ''' </summary>
    Private Sub Chk_SelectAll_Click(sender As Object, e As EventArgs) Handles Chk_SelectAll.Click

        If Chk_SelectAll.Checked = True Then
            For i = 0 To Clb_Fields.Items.Count - 1
                Clb_Fields.SetItemChecked(i, True)
            Next
        Else
            For i = 0 To Clb_Fields.Items.Count - 1
                Clb_Fields.SetItemChecked(i, False)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Copies the grid to a new worksheet and formats it, then closes the form. Excel alerts and
    ''' screen updating are off during the copy and are switched back on at the end.
    ''' </summary>
    Private Sub Btn_Excelview_Click(sender As Object, e As EventArgs) Handles Btn_Excelview.Click
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        STartProgressBar()
        ' In workbook mode the sheet name from AVSheet forms part of the new sheet's name.
        Dim DBxlsh As String = GlobalVariable1.AVSheet
        ' An empty grid produces only a message; the form still closes below.
        If Dgv_ColProperties.RowCount = 0 Then
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            EndProgressBar()
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Try
                ' The new sheet is placed after the AVSheet sheet of objWorkBook. If that fails, a
                ' sheet is added to the active workbook, where Excel puts it before the active
                ' sheet. Either way the new sheet becomes the active one.
                Dim sheetBefore = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
            Catch ex As Exception
                Dim sheetBefore = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()
            End Try
            Dim Sh_Name As String = Nothing
            If Server_Connection.Svr_sCAAT_Active = True Then
                Sh_Name = "Column_Properties_" & Svr_gReTblNo
            ElseIf Server_Connection.Svr_sCAAT_Active = False Then
                ' TrimEnd removes trailing "$" characters, so "Sales$" gives
                ' "Column_Properties_Sales".
                Sh_Name = "Column_Properties_" & DBxlsh.TrimEnd("$")
            End If
            Try
                ' ListOfSheetNames turns the wanted name into the name given to the sheet; if that
                ' call or the rename throws, the fixed name below is used.
                Dim TrimDgv_Vertical As String = GlobalVariable1.ListOfSheetNames(Sh_Name)
                Globals.ThisAddIn.Application.ActiveSheet.Name = TrimDgv_Vertical
            Catch ex As Exception
                Dim validsheet = "Column_Properties"

                Globals.ThisAddIn.Application.ActiveSheet.Name = validsheet
            End Try

            ' Row 1 receives the grid's header texts, and grid row i is written to sheet row i +
            ' 2, with column j in sheet column j + 1.
            For i As Integer = 0 To Dgv_ColProperties.RowCount - 1
                For j = 0 To Dgv_ColProperties.ColumnCount - 1
                    For k As Integer = 1 To Dgv_ColProperties.Columns.Count
                        Globals.ThisAddIn.Application.Cells(1, k) = Dgv_ColProperties.Columns(k - 1).HeaderText
                        Globals.ThisAddIn.Application.Cells(i + 2, j + 1) = Convert.ToString(Dgv_ColProperties(j, i).Value)
                    Next
                Next
            Next
            ' Colours the sheet tab, then autofits the columns to the copied text.
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignRight
            ' The used range is right-aligned and column A, the serial numbers, is left-aligned.
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft

            Try
                Globals.ThisAddIn.Application.Range("A1").Select()
                ' Replaces the header text written into A1 by the copy loop.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "SINo"
                ' Columns B and C hold the field name and type and are left-aligned.
                Globals.ThisAddIn.Application.Columns("B:C").Select
                With Globals.ThisAddIn.Application.Selection
                    .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlLeft
                    .WrapText = False
                    .Orientation = 0
                    .AddIndent = False
                    .IndentLevel = 0
                    .ShrinkToFit = False
                    .ReadingOrder = Microsoft.Office.Interop.Excel.Constants.xlContext
                    .MergeCells = False
                End With

                ' Columns D to G are the four count columns of the grid.
                Globals.ThisAddIn.Application.Columns("D:G").Select
                With Globals.ThisAddIn.Application.Selection
                    .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBoth
                    .WrapText = False
                    .Orientation = 0
                    .AddIndent = False
                    .IndentLevel = 0
                    .ShrinkToFit = False
                    .ReadingOrder = Microsoft.Office.Interop.Excel.Constants.xlContext
                    .MergeCells = False
                End With

                ' The header row A1:G1 spans the seven grid columns and is made bold, centred and
                ' filled with a solid colour.
                Globals.ThisAddIn.Application.Range("A1:G1").Select()
                Globals.ThisAddIn.Application.Selection.Font.Bold = True
                With Globals.ThisAddIn.Application.Selection
                    .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                    .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlTop
                    .WrapText = False
                    .Orientation = 0
                    .AddIndent = False
                    .IndentLevel = 0
                    .ShrinkToFit = False
                    .ReadingOrder = Microsoft.Office.Interop.Excel.Constants.xlContext
                    .MergeCells = False
                End With

                With Globals.ThisAddIn.Application.Selection.Interior
                    .Pattern = Microsoft.Office.Interop.Excel.Constants.xlBoth
                    .PatternColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                    .Color = 65535
                    .TintAndShade = 0
                    .PatternTintAndShade = 0
                End With
                Globals.ThisAddIn.Application.Cells.Select()
                Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
                ' Leaves A1 selected. Any formatting error in this block is ignored, so the data
                ' already copied stays on the sheet.
                Globals.ThisAddIn.Application.Range("A1").Select()
            Catch ex As Exception
            End Try
        End If

        ' The form closes after the export, whether or not the grid had rows.
        EndProgressBar()
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Shows the tip dialog modally; Using disposes it once it closes.
        Using rtt As New Frm_TipOftheDay
            rtt.ShowDialog()
        End Using
    End Sub

End Class
