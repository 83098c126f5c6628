' Handles the navigation grid's display and saving it to delimited text. Scrolling widens columns
' to fit the cells now shown, the status label reports row counts, and two menu items switch the
' filter extender between And and Or. Save As reads a file name and extension that FrmSaveAs
' leaves in GlobalVariable1. It then passes the first table of GlobalVariable1.cDs to ExportCSV,
' which relies on HasNextExportColumn to place delimiters around the skipped sc_no column.
Option Compare Text

Partial Public Class FrmNavigate
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles DataGridView1.Scroll
        ' Auto-sizing is turned off so the widths set below are kept. Columns only grow: a width
        ' of 80 with a preferred width of 120 becomes 120, while a preferred width of 60 leaves it
        ' at 80.
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        For Each dgc As DataGridViewColumn In DataGridView1.Columns
            If dgc.GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, True) > dgc.Width Then
                dgc.Width = dgc.GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, True)
            End If
        Next
    End Sub
    Private Sub UpDateMyStatus()
        Try
            DataGridFilterExtender1.FilterTextVisible = False
            ' Shows the grid's row count against TotalRec, for example "25/100 Records", followed
            ' by the condition text. Any exception here is swallowed, so a status failure never
            ' interrupts the caller.
            lblRecords.Text = CStr(DataGridView1.RowCount) & "/" & CStr(TotalRec) & " Records     Condition : " & GlobalVariable1.gReCondtoDisp & ""
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Mnu_AndOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_AndOptions.Click
        DataGridFilterExtender1.Operator = GridViewExtensions.LogicalOperators.And
    End Sub

    Private Sub Mnu_OROptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_OROptions.Click
        DataGridFilterExtender1.Operator = GridViewExtensions.LogicalOperators.Or
    End Sub

    Private Sub MenuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSaveAs.Click
        ' Dropping TopMost lets the modal dialog appear above this form rather than behind it.
        Me.TopMost = False
        Dim FrmSA As FrmSaveAs
        FrmSA = New FrmSaveAs
        FrmSA.ShowDialog()
        Dim FileName, FileExt As String
        ' These globals are filled by the dialog, so they are only read after ShowDialog returns.
        FileName = GlobalVariable1.SavaAsFilename
        FileExt = GlobalVariable1.SaveAsFileExt
        ' Cancel leaves no file name: nothing is written and no message is shown.
        If FileName = Nothing Then Exit Sub
        ' The extension check ignores case. "txt" gives a tab delimiter and any other extension
        ' gives a comma. DataView.Table returns the source table, so every row is exported, not
        ' just those a view shows.
        If LCase(FileExt) = "txt" Then
            Try
                ExportCSV(GlobalVariable1.cDs.Tables(0).AsDataView.Table, GlobalVariable1.SavaAsFilename, vbTab)
                MessageBox.Show("File Saved Successfully", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Catch ex As Exception
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else

            Try
                ExportCSV(GlobalVariable1.cDs.Tables(0).AsDataView.Table, GlobalVariable1.SavaAsFilename, ",")
                MessageBox.Show("File Saved Successfully", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Catch ex As Exception
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Creating the StreamWriter from a path overwrites any existing file at Location.
    ''' </summary>
    Public Sub ExportCSV(ByVal Table As System.Data.DataTable, ByVal Location As String, Optional ByVal Delemeter As String = ",")

        ' Column headers go on the first line. The "sc_no" column is left out, matched in any
        ' letter case. A delimiter is written only when another exported column follows.
        Using Writer As System.IO.StreamWriter = New System.IO.StreamWriter(Location)
            For Each column As System.Data.DataColumn In Table.Columns
                If LCase(column.ColumnName) <> "sc_no" Then
                    Writer.Write(column.ColumnName.ToString())
                    If HasNextExportColumn(Table, column.Ordinal) Then Writer.Write(Delemeter)
                End If
            Next column
            Writer.WriteLine()

            For Each row As DataRow In Table.Rows
                For Each column As System.Data.DataColumn In Table.Columns
                    If LCase(column.ColumnName) <> "sc_no" Then
                        ' DateTime values are written as day, full month name and year, and are
                        ' never quoted. DBNull values fall to the ToString branch and come out
                        ' empty.
                        If row(column).GetType Is GetType(System.DateTime) Then
                            Writer.Write(CDate(row(column)).ToString("dd MMMM yyyy"))
                        Else
                            Dim RowData As String = row(column).ToString()
                            ' Values containing a carriage return, the delimiter or a double quote
                            ' are wrapped in double quotes, with inner quotes doubled. Other values
                            ' are written as they are.
                            If RowData.Contains(vbCr) OrElse RowData.Contains(Delemeter) OrElse RowData.Contains(Chr(34)) Then
                                Writer.Write(Chr(34) & RowData.Replace(Chr(34), Chr(34) & Chr(34)) & Chr(34))
                            Else
                                Writer.Write(row(column).ToString())
                            End If

                        End If
                        ' Dates and text alike get the delimiter only when a later exported column
                        ' exists, so lines end without a trailing delimiter.
                        If HasNextExportColumn(Table, column.Ordinal) Then Writer.Write(Delemeter)
                    End If
                Next column
                Writer.WriteLine()
            Next row
            Writer.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Scans only the columns after Ordinal. For columns A, B, sc_no, ordinal 1 sees only sc_no and
    ''' returns False. For the last column the loop has no iterations and also returns False.
    ''' </summary>
    Friend Shared Function HasNextExportColumn(ByVal Table As System.Data.DataTable, ByVal Ordinal As Integer) As Boolean
        For i As Integer = Ordinal + 1 To Table.Columns.Count - 1
            If LCase(Table.Columns(i).ColumnName) <> "sc_no" Then Return True
        Next
        Return False
    End Function

End Class
