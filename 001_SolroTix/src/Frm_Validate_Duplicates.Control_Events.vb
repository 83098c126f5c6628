' Sets up a duplicate-check dialog that runs in one of two modes chosen by Svr_sCAAT_Active:
' server tables reached through SqlClient, or worksheets of the active Excel workbook. Load checks
' that fields exist, then fills the primary and secondary sheet lists and the field lists from
' gCFOrderFields. Choosing a secondary sheet or table rebuilds the shared lists OrderFields and
' NumField from that source's columns. Choosing a primary column then fills the secondary column
' list from one of those lists. Option Compare Text makes every string test here case-insensitive,
' including the name exclusions and the server type names.
Option Compare Text

Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class Frm_Validate_Duplicates
    Inherits System.Windows.Forms.Form

    Private Sub Frm_Validate_Duplicates_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name '  Added 03/12/2016
        If eLambda_Status = "True" Then

        End If

        ' The first flag that is set decides the tip. Only eCAAT_Pro gets "Validate Duplicates";
        ' every other case, including none set, gets "Duplicates".
        If eCAAT_BI_SelectState Then
            QuickTip = "Duplicates"
        ElseIf eCAAT_Pro_SelectState Then
            QuickTip = "Validate Duplicates"
        ElseIf SCAAT_SelectState Then
            QuickTip = "Duplicates"
        Else
            QuickTip = "Duplicates"
        End If

        Try
            Stylize(Me)

            ' Each empty-list check disposes the form and exits before any list is filled. The
            ' message title only names the active mode.
            If gCFAllFields.Count = 0 Then
                If Svr_sCAAT_Active = True Then
                    MessageBox.Show("No fields are available to perform this task", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf Svr_sCAAT_Active = False Then
                    MessageBox.Show("No fields are available to perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                Me.Dispose()
                Application.DoEvents()
                Exit Sub
            End If

            ' Return if no date Fields Are Available
            If gCFDate.Count = 0 Then
                If Svr_sCAAT_Active = True Then
                    MessageBox.Show("No Date fields are available to perform this task", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf Svr_sCAAT_Active = False Then
                    MessageBox.Show("No Date fields are available to perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                '' Return to the main screen  
                Me.Dispose()
                Application.DoEvents()
                Exit Sub
            End If
            ' In server mode the primary entry is the current table, Svr_gReTblNo. Every other
            ' name in Svr_Tablelist becomes a secondary choice.
            If Svr_sCAAT_Active = True Then
                Try
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    ShtName = Svr_gReTblNo
                    cboPrimarySheet.Items.Add(ShtName)
                    cboPrimarySheet.SelectedIndex = 0
                    For Each x In Svr_Tablelist
                        If x.ToString <> ShtName Then
                            cboSecondarySheet.Items.Add(x.ToString)
                        End If
                    Next
                    ' Alerts and screen updating stay off after Load. Btn_Cancel turns them back
                    ' on.
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                Catch ex As Exception
                    ' A failure here only ends the progress bar. Load still goes on to fill the
                    ' field lists below.
                    EndProgressBar()
                End Try
            ElseIf Svr_sCAAT_Active = False Then
                Try
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    ' In workbook mode the active sheet is the primary entry. Every other
                    ' worksheet of the active workbook becomes a secondary choice.
                    ShtName = Globals.ThisAddIn.Application.ActiveSheet.Name
                    cboPrimarySheet.Items.Add(ShtName)
                    cboPrimarySheet.SelectedIndex = 0
                    For Each do1 In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        If do1.name <> ShtName Then
                            cboSecondarySheet.Items.Add(do1.Name)
                        End If
                    Next
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                Catch ex As Exception
                    EndProgressBar()
                End Try
            End If
            lstGrpSelFlds.Items.Clear()
            lstSelFldsToDisplay.Items.Clear()

            ' The same fields go, in the same order, to the primary column list and to both list
            ' boxes, so an index means the same field in all three.
            For i As System.Int32 = 0 To gCFOrderFields.Count - 1
                cb_PriShtCols.Items.Add(gCFOrderFields(i))
                lstGrpSelFlds.Items.Add(gCFOrderFields(i))
                lstSelFldsToDisplay.Items.Add(gCFOrderFields(i))
            Next

            ' Whatever the checkbox held before, the final False-to-True step raises
            ' CheckedChanged. That guarantees SelectAll runs on lstSelFldsToDisplay.
            chk_SelectAllFields.Checked = True
            chk_SelectAllFields.Checked = False
            chk_SelectAllFields.Checked = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, If(Svr_sCAAT_Active, "sCAAT", "eCAAT"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the Excel settings that Load switched off, after closing the form and clearing the
    ''' template-modified flag.
    ''' </summary>
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        SavedTemplate_ModifiedStatus = "False"
        Me.Close() ' Unload the form
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' The handler mirrors the checkbox onto lstSelFldsToDisplay, which holds the fields filled
    ''' during Load.
    ''' </summary>
    Private Sub chk_SelectAllFields_CheckedChanged(sender As Object, e As EventArgs) Handles chk_SelectAllFields.CheckedChanged
        If chk_SelectAllFields.Checked Then
            SelectAll(lstSelFldsToDisplay)
        ElseIf chk_SelectAllFields.Checked = False Then
            UnSelectAll(lstSelFldsToDisplay)
        End If

    End Sub

    ''' <summary>
    ''' Each radio handler acts only when its own button becomes checked. The primary sheet list
    ''' stays visible in both modes; the secondary list and its label show only for multiple sheets.
    ''' </summary>
    Private Sub rb_Singleworksheet_CheckedChanged(sender As Object, e As EventArgs) Handles rb_Singleworksheet.CheckedChanged
        If rb_Singleworksheet.Checked Then
            cboPrimarySheet.Visible = True
            cboSecondarySheet.Visible = False
            lblSecondaryFields.Visible = False
        End If
    End Sub

    Private Sub rb_multipleSheet_CheckedChanged(sender As Object, e As EventArgs) Handles rb_multipleSheet.CheckedChanged
        If rb_multipleSheet.Checked Then
            cboPrimarySheet.Visible = True
            cboSecondarySheet.Visible = True
            lblSecondaryFields.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The shared lists are cleared on every selection, so they only ever describe the newly chosen
    ''' sheet or table. cb_PriShtCols later reads OrderFields in multiple-sheet mode.
    ''' </summary>
    Private Sub cboSecondarySheet_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSecondarySheet.SelectedIndexChanged

        cb_SecShtCols.Items.Clear()

        NumField.Clear()
        OrderFields.Clear()
        Schemadt.Rows.Clear()
        If Svr_sCAAT_Active = True Then
            Try
                Try

                    Dim SqlString As String = Nothing
                    Dim myReader1 As SqlDataReader = Nothing
                    Using mconection = New SqlConnection(Svr_ConnectionString)

                        mconection.Open()

                        SqlString = Nothing

                        ' The catalog and table are passed as parameters rather than joined into
                        ' the SQL text. Every returned column goes to OrderFields.
                        SqlString = "SELECT column_Name,Data_Type FROM INFORMATION_SCHEMA.columns WHERE  TABLE_CATALOG=@catalog and Table_Name = @table"

                        Using scmdtbl6 = New SqlCommand(SqlString)
                            With scmdtbl6
                                .Connection = mconection
                                .Parameters.AddWithValue("@catalog", Svr_Con_Initial_Catalog)
                                .Parameters.AddWithValue("@table", cboSecondarySheet.SelectedItem.ToString)
                                myReader1 = .ExecuteReader
                                'get each column name and data type for ListBox
                                While myReader1.Read
                                    OrderFields.Add(myReader1(0))
                                    ' Only float, int, bigint and money columns count as numeric.
                                    ' For example, a column typed decimal or varchar is added to
                                    ' OrderFields but not to NumField.
                                    If myReader1(1) = "float" Or myReader1(1) = "int" Or myReader1(1) = "bigint" Then
                                        NumField.Add(myReader1(0))
                                    ElseIf myReader1(1) = "money" Then
                                        NumField.Add(myReader1(0))
                                    End If
                                End While
                                myReader1.Close()
                            End With
                        End Using
                        mconection.Close()
                    End Using
                Catch ex As System.Exception
                    MessageBox.Show(ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ' A failed schema query is reported above, and any columns read before the error
                ' are still listed.
                For icnt2 As System.Int32 = 0 To OrderFields.Count - 1
                    cb_SecShtCols.Items.Add(OrderFields(icnt2))
                Next
                ' The False-then-True toggle forces SelectAll to run again on lstSelFldsToDisplay
                ' after the secondary columns are loaded.
                chk_SelectAllFields.Checked = False
                chk_SelectAllFields.Checked = True
            Catch ex As System.Exception
                EndProgressBar()
            End Try
        ElseIf Svr_sCAAT_Active = False Then
            Try
                pathname = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                Try
                    Dim ColumnCount As Object
                    Dim col2 As Object
                    Dim colheader2 As String

                    ' Headers come from row 1, columns 1 to the used-range column count. Blank
                    ' header cells are skipped.
                    RowCount = Globals.ThisAddIn.Application.Worksheets(cboSecondarySheet.SelectedItem.ToString).UsedRange.Rows.Count
                    ColumnCount = Globals.ThisAddIn.Application.Worksheets(cboSecondarySheet.SelectedItem.ToString).UsedRange.Columns.Count
                    For col2 = 1 To ColumnCount
                        If Globals.ThisAddIn.Application.Worksheets(cboSecondarySheet.SelectedItem.ToString).Cells(1, col2).value Is Nothing = False Then
                            colheader2 = Globals.ThisAddIn.Application.Worksheets(cboSecondarySheet.SelectedItem.ToString).Cells(1, col2).value
                            ' A header such as "Amt.Net" is stored as "Amt#Net".
                            colheader2 = colheader2.Replace(".", "#")
                            OrderFields.Add(colheader2)
                        Else
                        End If
                    Next col2
                Catch ex As Exception
                    ' If reading headers fails, OrderFields is emptied and the method exits.
                    ' cb_SecShtCols stays empty and no schema is read.
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    OrderFields.Clear()
                    Exit Sub
                End Try

                ' This reads the workbook file at its saved path through the ACE provider. HDR=YES
                ' makes row 1 the column names.
                oleConn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & pathname & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                oleConn.Open()
                ' The restriction array is catalog, schema, table. A worksheet appears to the
                ' provider as its name followed by "$", quoted when the name contains a space.
                Schemadt = oleConn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, If(cboSecondarySheet.SelectedItem.ToString.Contains(" "), "'" & cboSecondarySheet.SelectedItem.ToString & "$'", cboSecondarySheet.SelectedItem.ToString & "$")})
                ' Numeric columns are found from the provider's DATA_TYPE codes. A column goes to
                ' NumField only if its code is one of those listed or equals 6; any other code
                ' leaves it out of NumField. NumField takes names from the schema, while
                ' OrderFields took them from the row-1 headers.
                For delrow As Integer = 0 To Schemadt.Rows.Count - 1
                    Dim WordCheck As Object
                    Dim ResultCheck As Boolean
                    WordCheck = Schemadt.Rows(delrow).Item("DATA_TYPE")
                    ResultCheck = (WordCheck = 3 Or WordCheck = 4 Or WordCheck = 2 Or WordCheck = 14 Or WordCheck = 5 Or WordCheck = 131 Or WordCheck = 16 _
                                    Or WordCheck = 21 Or WordCheck = 19 Or WordCheck = 18 Or WordCheck = 17) Or WordCheck = 20
                    If ResultCheck = True Then

                        NumField.Add((Schemadt.Rows(delrow).Item("COLUMN_NAME")).ToString)
                    Else
                        ResultCheck = WordCheck = 6
                        If ResultCheck = True Then
                            NumField.Add((Schemadt.Rows(delrow).Item("COLUMN_NAME")).ToString)

                        End If
                    End If

                Next

                oleConn.Close()
                ' The secondary column list is filled from the header names only, not from the
                ' schema rows.
                For icnt2 As System.Int32 = 0 To OrderFields.Count - 1
                    cb_SecShtCols.Items.Add(OrderFields(icnt2))
                Next
                chk_SelectAllFields.Checked = False
                chk_SelectAllFields.Checked = True
            Catch ex As System.Exception
                EndProgressBar()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The secondary column list is rebuilt so it never offers the chosen primary column. In
    ''' single-sheet mode it draws from gCFOrderFields. Otherwise it draws from OrderFields, which
    ''' stays empty until a secondary sheet has been chosen. For example, with primary "Amount" and
    ''' OrderFields {"ID","amount","Date"}, only "ID" and "Date" are added, because the comparison
    ''' ignores case.
    ''' </summary>
    Private Sub cb_PriShtCols_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_PriShtCols.SelectedIndexChanged
        cb_SecShtCols.Items.Clear()
        If rb_Singleworksheet.Checked Then
            For icnt2 As System.Int32 = 0 To gCFOrderFields.Count - 1
                If gCFOrderFields(icnt2) <> cb_PriShtCols.SelectedItem.ToString Then
                    cb_SecShtCols.Items.Add(gCFOrderFields(icnt2))
                End If
            Next
        Else
            For icnt2 As System.Int32 = 0 To OrderFields.Count - 1
                If OrderFields(icnt2) <> cb_PriShtCols.SelectedItem.ToString Then
                    cb_SecShtCols.Items.Add(OrderFields(icnt2))
                End If
            Next
        End If
    End Sub

End Class
