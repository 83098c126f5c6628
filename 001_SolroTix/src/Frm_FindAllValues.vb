' Searches the active Excel worksheet for the text typed in tb_FindValue and lists each hit's
' column header, cell address and displayed text in dgv_Find. The match is either on the whole
' cell or on part of it, and case is ignored. Selecting a grid row moves the Excel selection to
' that cell. View Details is enabled only after a Find returns rows; it builds a SQL SELECT over
' the fields in gCFOrderFields against the table named in tabname, fills the audit-log variables
' and shows the result in FrmNavigate. Option Compare Text makes every string comparison with = in
' this file case-insensitive.
Option Compare Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Excel
Imports System.Data.OleDb
Imports Microsoft.Office.Tools.Excel.Extensions
Imports SolroTix.ExtensionMethods
Public Class Frm_FindAllValues
    ''' <summary>
    ''' The grid has three columns: the header name, the address and the cell text. Column 0 is
    ''' hidden but still filled, and the other handlers read the address from index 1. Any error
    ''' while setting up the grid is swallowed.
    ''' </summary>
    Private Sub Frm_FindAllValues_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        QuickTip = "FindAllValue"
        Try
            dgv_Find.ColumnCount = 3
            dgv_Find.Columns(0).Name = "Column"
            dgv_Find.Columns(1).Name = "Cell Address"
            dgv_Find.Columns(2).Name = "Cell Value"

            dgv_Find.Columns(0).Visible = False
            btn_ViewDetails.Enabled = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Clears the grid, then walks every cell from row 2 to the last used row and column, testing
    ''' each cell's displayed text, not its value, against the search text.
    ''' </summary>
    Sub FindAllValues()
        Dim liMaxRow As Integer
        Dim liMaxCol As Long
        Dim liThisCol As Long = 0
        Dim liThisRow As Integer = 0
        Dim strsearch As Object
        dgv_Find.Rows.Clear()
        strsearch = tb_FindValue.Text

        Try


            ' For example, a UsedRange that starts at column 2 and spans 4 columns gives liMaxCol
            ' = 2 + 4 - 1 = 5.
            liMaxCol = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1
            liMaxRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1



            ' In demo mode the scan never goes past row 5000, however large the sheet is.
            If gREeCAATDemo = True Then
                If liMaxRow > 5000 Then
                    liMaxRow = 5000
                End If
            End If
            ' The scan starts at row 2 because row 1 holds the column headers. The UsedRange start
            ' plus its count gives the last row and column index.
            For liThisRow = 2 To liMaxRow
                For liThisCol = 1 To liMaxCol
                    Dim strCellText As String = Nothing
                    Try
                        Try


                            ' Ending the column loop here moves the scan straight on to the next
                            ' row.
                            If Globals.ThisAddIn.Application.ActiveSheet.Cells(liThisRow, liThisCol) Is DBNull.Value Then

                                Exit For

                            Else
                                If Rb_EntireContents.Checked = True Then

                                    ' Both sides are lowercased, so this is a case-insensitive
                                    ' test for equality with the whole displayed text.
                                    If LCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(liThisRow, liThisCol).text.ToString) = LCase(strsearch) Then

                                        strCellText = Globals.ThisAddIn.Application.ActiveSheet.Cells(liThisRow, liThisCol).address
                                        ' An absolute address such as "$C$7" splits into {"", "C",
                                        ' "7"}, so index 1 is the column letter and index 2 is the
                                        ' row number.
                                        Dim liRowtonum() As String = strCellText.Split(CChar("$"))
                                        Dim lisRow As String = liRowtonum(2)
                                        Dim lisColHdr As String = Nothing
                                        If CDbl(lisRow) = 1 Then
                                            Continue For
                                        Else
                                            ' The header is taken from row 1 of the match's
                                            ' column, looked up by its letter.
                                            lisColHdr = Globals.ThisAddIn.Application.Cells(1, liRowtonum(1)).text
                                            Dim row As String() = New String() {lisColHdr, strCellText, Globals.ThisAddIn.Application.ActiveSheet.Cells(liThisRow, liThisCol).text}

                                            dgv_Find.Rows.Add(row)
                                        End If
                                    End If
                                ElseIf Rb_Contains.Checked = True Then
                                    ' Unlike the branch above, this accepts the search text
                                    ' anywhere inside the lowercased cell text.
                                    If LCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(liThisRow, liThisCol).text.ToString).Contains(LCase(strsearch)) Then
                                        strCellText = Globals.ThisAddIn.Application.ActiveSheet.Cells(liThisRow, liThisCol).address
                                        Dim liRowtonum() As String = strCellText.Split(CChar("$"))
                                        Dim lisRow As String = liRowtonum(2)
                                        Dim lisColHdr As String = Nothing
                                        If CDbl(lisRow) = 1 Then
                                            Continue For
                                        Else
                                            lisColHdr = Globals.ThisAddIn.Application.Cells(1, liRowtonum(1)).text
                                            Dim row As String() = New String() {lisColHdr, strCellText, Globals.ThisAddIn.Application.ActiveSheet.Cells(liThisRow, liThisCol).text}
                                            dgv_Find.Rows.Add(row)
                                        End If

                                    End If
                                End If

                            End If


                        Catch ex As Exception
                            ' If reading one cell throws, the rest of that row is skipped and the
                            ' scan goes on with the next row.
                            Exit For
                        End Try
                    Catch ex As Exception
                        ' Any error not handled inside stops the whole search, ends the progress
                        ' bar and tells the user.
                        EndPrb()
                        MessageBox.Show("Could not complete Find", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End Try

                Next

            Next
        Catch ex As Exception
            EndPrb()
            MessageBox.Show("Could not complete Find", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End Try


    End Sub


    Private Sub dgv_Find_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv_Find.CellClick
        Try
            ' Column 1 holds the address written by FindAllValues. A click on an empty grid or a
            ' header throws here, and that is ignored.
            Dim lirow As Integer = dgv_Find.CurrentCell.RowIndex
            Dim strCell As String = dgv_Find.Rows(lirow).Cells(1).Value.ToString()
            Globals.ThisAddIn.Application.Range(strCell).Select()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click

        Me.Close()
    End Sub

    Private Sub tb_FindValue_TextChanged(sender As Object, e As EventArgs) Handles tb_FindValue.TextChanged

    End Sub
    ''' <summary>
    ''' The dialog closes at the end, whatever the query's outcome. The two Exit Sub paths, for no
    ''' records and for a failed binding, leave it open.
    ''' </summary>
    Private Sub btn_Export_Click(sender As Object, e As EventArgs) Handles btn_ViewDetails.Click
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

        Dim liThisCol As Integer
        Dim acdDataSet As New DataSet
        Dim acdCommand As New OleDbCommand
        Dim acdAdapter As New OleDbDataAdapter
        Dim Sqlst As String
        Dim sqlstStr = New DataSet


        Try
            Dim strfields As String = Nothing
            Dim strCondtoDisp As String
            Dim strCondtoDispTemp As String = Nothing
            Dim stringtofind As String = Nothing


            ' Single quotes are doubled so the text stays inside the SQL literal, and [, % and _
            ' are bracketed so they match themselves, not as wildcards. The text is lowercased to
            ' match the lcase() applied to each field.
            stringtofind = LCase(tb_FindValue.Text.ToString).Replace("[", "[[]").Replace("%", "[%]").Replace("_", "[_]").Replace("'", "''")
            If Rb_Contains.Checked Then


                ' Each field is added to the select list and gets its own lcase(...) like '%text%'
                ' test, joined with or, so a row matches when any field contains the text.
                For liThisCol = 0 To gCFOrderFields.Count - 1
                    strfields = strfields & ",[" & gCFOrderFields.Item(liThisCol) & "]"
                    strCondtoDispTemp = strCondtoDispTemp & " lcase([" & gCFOrderFields.Item(liThisCol) & "]) like '%" & stringtofind & "%' or "
                Next
                strfields = strfields.TrimStart(",")

            ElseIf Rb_EntireContents.Checked Then


                ' Same as the contains branch, but the pattern has no % around it, so the whole
                ' field must equal the text apart from case.
                For liThisCol = 0 To gCFOrderFields.Count - 1
                    strfields = strfields & ",[" & gCFOrderFields.Item(liThisCol) & "]"
                    strCondtoDispTemp = strCondtoDispTemp & " lcase([" & gCFOrderFields.Item(liThisCol) & "]) like '" & stringtofind & "' or "
                Next
                strfields = strfields.TrimStart(",")

            End If

            ' For fields A and B with the text x, the built string ends "lcase([B]) like '%x%' or
            ' ". Trimming the space, then "r", then "o" removes the final or. If the string is
            ' still Nothing, for example with no fields, the call throws and the outer handler
            ' shows the error.
            strCondtoDisp = strCondtoDispTemp.TrimEnd(" ")
            strCondtoDisp = strCondtoDisp.TrimEnd("r")
            strCondtoDisp = strCondtoDisp.TrimEnd("o")


            ' Field and table names go inside square brackets, so names with spaces still parse.
            Sqlst = "SELECT " & strfields & " from [" & tabname & "] where " & strCondtoDisp & ""
            Try


                GFName = "FindAllValues"

                ' Write into audit log details about this process

                gREQryStr = Sqlst
                EmptyAuditLogVariables()
                ALgRechkFunc = GFName
                ALgRetypofFunc = GFName
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgReMinVal = gReMinVal
                ALgReMaxVal = gReMaxVal
                ALgReIncrVal = gReIncrVal

                ALgRePeriodType = gRePeriodType

                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo

                ALgReintFld = gReintFld


                Dim frmResult As FrmNavigate = New FrmNavigate

                STartProgressBar()
                With frmResult

                    ' When FrmResultsEarlyBinding returns True, the row count is read from cDs's
                    ' first table. An empty result stops here, before the audit log is written. A
                    ' False result shows WINCER_Err_Msg instead.
                    If FrmResultsEarlyBinding() = True Then

                        If cDs.Tables(0).Rows.Count = 0 Then


                            EndProgressBar()

                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If

                    Else
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar()
                        Exit Sub

                    End If
                    EndProgressBar()
                    ' The audit log records the number of rows returned, and only when that number
                    ' is greater than zero.
                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                    frmResult.DataGridView1.DoubleBuffered(True)


                    ' ShowDialog blocks until the user closes the results form, which is then
                    ' disposed.
                    .ShowDialog()
                    .Dispose()
                End With


            Catch ex As Exception
                EndProgressBar()
                MessageBox.Show("Could not complete View Details", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        Me.Close()
    End Sub


    Private Sub Btn_Find_Click(sender As Object, e As EventArgs) Handles Btn_Find.Click
        ErrorProvider1.Clear()
        ' Under Option Compare Text an empty text box equals Nothing, so an empty search is
        ' refused with an error marker rather than run.
        If tb_FindValue.Text = Nothing Then
            ErrorProvider1.SetError(tb_FindValue, "Please enter the find value")
            Exit Sub
        End If
        StartPrB()

        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

        Try


            If Len(tb_FindValue.Text) >= 1 Then
                dgv_Find.Enabled = False
                FindAllValues()
                btn_ViewDetails.Enabled = True
                dgv_Find.Enabled = True
            Else

                dgv_Find.Rows.Clear()
                btn_ViewDetails.Enabled = False

            End If
            ' View Details stays enabled only when the search produced at least one row, so it
            ' never opens on an empty result.
            If dgv_Find.Rows.Count = 0 Then
                btn_ViewDetails.Enabled = False
            Else
                btn_ViewDetails.Enabled = True
            End If

            EndPrb()
        Catch ex As Exception
            EndPrb()
        End Try


        EndPrb()
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
    End Sub

    Private Sub btn_Help_Click(sender As Object, e As EventArgs) Handles btn_Help.Click
        ' Local help is shown only when Svr_sCAAT_Active is False. The BI help file wins over TS,
        ' and the default file is used when neither is selected.
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "FindAllValues.html")
            ElseIf eCAAT_TS_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "FindAllValues.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "FindAllValues.html")
            End If
        End If


    End Sub

    ''' <summary>
    ''' Handling both KeyDown and KeyUp lets arrow-key moves select the newly current cell once the
    ''' grid has updated CurrentCell. As with a click, errors are ignored.
    ''' </summary>
    Private Sub dgv_Find_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv_Find.KeyDown, dgv_Find.KeyUp
        Try
            Dim lirow As Integer = dgv_Find.CurrentCell.RowIndex
            Dim strCell As String = dgv_Find.Rows(lirow).Cells(1).Value.ToString()
            Globals.ThisAddIn.Application.Range(strCell).Select()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using frm As New Frm_TipOftheDay
            frm.ShowDialog()
        End Using
    End Sub
End Class
