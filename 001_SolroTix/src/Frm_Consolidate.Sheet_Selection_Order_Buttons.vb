' Lists, validates and orders the worksheets to be appended onto a primary sheet. When the primary
' sheet changes, each candidate sheet is opened through an ACE OLE DB connection on the workbook
' path in s, and its column names are compared with gCFAllFields. Only sheets that match are
' listed in Chlb_SecondarySheet. Clicking an entry repeats the check for that one sheet and
' unchecks it on a mismatch. The four button handlers reorder Chlb_SecondarySheet by inserting a
' copy and removing the original, leaving the moved entry checked and selected. Option Compare
' Text makes every = string comparison below case-insensitive, including the field-name matching.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class Frm_Consolidate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves the selected sheet one place up by copying the entry above it to just below it and
    ''' then removing the entry above.
    ''' </summary>
    Private Sub Btn_Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            ' The top test compares values, so a lower entry with the same text as the first one
            ' is also treated as already at the top. With nothing selected, Sidx becomes -1 and
            ' the index lookups throw, which the empty Catch swallows.
            If Chlb_SecondarySheet.SelectedItem = Chlb_SecondarySheet.Items(0) Then
            Else
                Dim Sidx As Integer = Chlb_SecondarySheet.SelectedIndex
                ' Trace with [A,B,C] and C selected (Sidx 2): Insert(3, B) gives [A,B,C,B], and
                ' RemoveAt(1) gives [A,C,B]. C now sits at index 1, which is checked and selected.
                Chlb_SecondarySheet.Items.Insert(Sidx + 1, Chlb_SecondarySheet.Items(Sidx - 1))

                Chlb_SecondarySheet.Items.RemoveAt(Sidx - 1)
                Chlb_SecondarySheet.SetItemChecked(Sidx - 1, True)
                Chlb_SecondarySheet.SelectedIndex = Sidx - 1
            End If

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Moves the selected sheet one place down by copying the entry below it into the selected slot
    ''' and removing the old copy two places on.
    ''' </summary>
    Private Sub Btn_Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            Dim Ucount As Integer

            Ucount = Chlb_SecondarySheet.Items.Count - 1

            If Chlb_SecondarySheet.SelectedItem = Chlb_SecondarySheet.Items(Ucount) Then
            Else
                Dim Sidx As Integer = Chlb_SecondarySheet.SelectedIndex
                ' Trace with [A,B,C] and A selected (Sidx 0): Insert(0, B) gives [B,A,B,C], and
                ' RemoveAt(2) gives [B,A,C]. A is then at index 1.
                Chlb_SecondarySheet.Items.Insert(Sidx, Chlb_SecondarySheet.Items(Sidx + 1))
                Chlb_SecondarySheet.Items.RemoveAt(Sidx + 2)

                Chlb_SecondarySheet.SetItemChecked(Sidx + 1, True)
                Chlb_SecondarySheet.SelectedIndex = Sidx + 1
            End If

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Moves the selected sheet to the top of the list.
    ''' </summary>
    Private Sub Btn_FullUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            If Chlb_SecondarySheet.SelectedItem = Chlb_SecondarySheet.Items(0) Then
            Else
                ' The item to copy is read before the insert. RemoveAt then takes whatever index
                ' SelectedIndex reports once the new first entry exists.
                Chlb_SecondarySheet.Items.Insert(0, Chlb_SecondarySheet.Items(Chlb_SecondarySheet.SelectedIndex))
                Chlb_SecondarySheet.Items.RemoveAt(Chlb_SecondarySheet.SelectedIndex)

                Chlb_SecondarySheet.SetItemChecked(0, True)
                Chlb_SecondarySheet.SelectedIndex = 0
            End If

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Moves the selected sheet to the bottom of the list.
    ''' </summary>
    Private Sub Btn_FullDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            Dim Ucount As Integer
            Ucount = Chlb_SecondarySheet.Items.Count - 1

            If Chlb_SecondarySheet.SelectedItem = Chlb_SecondarySheet.Items(Ucount) Then
            Else
                ' Trace with [A,B,C] and A selected: Insert(3, A) gives [A,B,C,A], and RemoveAt(0)
                ' gives [B,C,A]. The moved entry lands at Ucount, which is 2. Because the insert
                ' comes after the original, the original's index is unchanged when it is removed.
                Chlb_SecondarySheet.Items.Insert(Ucount + 1, Chlb_SecondarySheet.Items(Chlb_SecondarySheet.SelectedIndex))
                Chlb_SecondarySheet.Items.RemoveAt(Chlb_SecondarySheet.SelectedIndex)

                Chlb_SecondarySheet.SetItemChecked(Ucount, True)
                Chlb_SecondarySheet.SelectedIndex = Ucount
            End If

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds Chlb_SecondarySheet from the names in cboAppendSecondaryFile. A sheet is kept only
    ''' when its column count equals that of tabname and its sorted column names equal the sorted
    ''' gCFAllFields. After a sheet is kept, lstSelFlds shows that sheet's header row in sheet
    ''' order.
    ''' </summary>
    Private Sub Cbo_PrimarySheet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_PrimarySheet.SelectedIndexChanged

        AppendTBlList.Clear()
        Chlb_SecondarySheet.Items.Clear()
        Dim i As Integer

        Try
            ' s is only filled from the active workbook when empty, so a path set earlier is kept.
            If s = Nothing Then
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
            End If
        Catch ex As Exception
        End Try

        Try
            For k As Integer = 0 To cboAppendSecondaryFile.Items.Count - 1

                SecFileFldOrder.Clear()
                Dim SecDs As New OleDbConnection

                Try

                    ' Header names are read through Excel interop from row 1 of the used range,
                    ' skipping empty cells, so SecFileFldOrder keeps the sheet's left-to-right
                    ' column order.
                    Dim ColCnt = Globals.ThisAddIn.Application.Worksheets((cboAppendSecondaryFile.Items(k).ToString)).UsedRange.Columns.Count

                    For CS As Integer = 1 To ColCnt

                        If Globals.ThisAddIn.Application.Worksheets((cboAppendSecondaryFile.Items(k).ToString)).Cells(1, CS).value Is Nothing Then Continue For

                        SecFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets((cboAppendSecondaryFile.Items(k).ToString)).Cells(1, CS).value)
                    Next

                    lstSelFlds.Items.Clear()
                    PriLst.Clear()
                    Seclst.Clear()

                    Dim SecTable As New DataTable
                    Dim SecTable1 As New DataTable
                    Dim SecTable2 As New DataTable

                    ' HDR=YES makes the provider treat row 1 as column names, which is what the
                    ' COLUMN_NAME values compared below rely on.
                    SecDs = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    SecDs.Open()

                    SecTable = SecDs.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object(2) {})

                    setabname = cboAppendSecondaryFile.Items(k).ToString

                    ' Builds the provider's table name for the sheet. Names with a space, a
                    ' leading digit or symbol, or any listed punctuation are wrapped in quotes.
                    ' For example, "Sales 2020" becomes 'Sales 2020$', while "Data" becomes Data$.
                    If setabname.Contains(" ") Then
                        setabname = "'" & setabname & "$'"
                    ElseIf setabname.StartsWith("0") Or setabname.StartsWith("1") Or setabname.StartsWith("2") Or setabname.StartsWith("3") Or setabname.StartsWith("4") Or setabname.StartsWith("5") Or setabname.StartsWith("6") Or setabname.StartsWith("7") Or setabname.StartsWith("8") Or setabname.StartsWith("9") Then
                        setabname = "'" & setabname & "$'"
                    ElseIf setabname.StartsWith("@") Or setabname.StartsWith("!") Or setabname.StartsWith("#") Or setabname.StartsWith("$") Or setabname.StartsWith("%") Or setabname.StartsWith("^") Or setabname.StartsWith("&") Or setabname.StartsWith("*") Or setabname.StartsWith("`") Then
                        setabname = "'" & setabname & "$'"
                    ElseIf setabname.Contains("-") Or setabname.Contains(".") Or setabname.Contains(",") Or setabname.Contains("@") Or setabname.Contains("!") Or setabname.Contains("#") Or setabname.Contains("$") Or setabname.Contains("%") Or setabname.Contains("^") Or setabname.Contains("&") Or setabname.Contains("*") Or setabname.Contains("`") Then
                        setabname = "'" & setabname & "$'"
                    Else
                        setabname = setabname & "$"

                    End If

                    SecTable1 = SecDs.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})

                    Dim SecTblCol As Integer = SecTable1.Rows.Count

                    ' The column count of the sheet named by tabname is the size the candidate
                    ' sheet must match.
                    SecTable2 = SecDs.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
                    Dim PriTblCol As Integer = SecTable2.Rows.Count

                    If PriTblCol = SecTblCol Then
                        ' Read all sheet in Append Entity File
                        For j = 0 To SecTable1.Rows.Count - 1
                            ' Read column information for each column
                            If SecTable.Rows(i)("TABLE_TYPE").ToString = "TABLE" Then
                                ' Every listed DATA_TYPE group adds the column name to Seclst, so
                                ' these lists only decide which codes count. Columns with any
                                ' other code are dropped, which leaves Seclst shorter than the
                                ' sheet.
                                Dim fieldType = SecTable1.Rows(j)("DATA_TYPE")
                                ' Text Values
                                If fieldType = 130 _
                                OrElse fieldType = 201 _
                                OrElse fieldType = 129 _
                                OrElse fieldType = 202 Then

                                    Seclst.Add(SecTable1.Rows(j)("COLUMN_NAME").ToString)

                                ElseIf fieldType = 3 _
                                OrElse fieldType = 4 _
                                OrElse fieldType = 2 _
                                OrElse fieldType = 14 _
                                OrElse fieldType = 5 _
                                OrElse fieldType = 131 _
                                OrElse fieldType = 16 _
                                OrElse fieldType = 21 _
                                OrElse fieldType = 19 _
                                OrElse fieldType = 18 _
                                OrElse fieldType = 17 _
                                OrElse fieldType = 20 Then
                                    Seclst.Add(SecTable1.Rows(j)("COLUMN_NAME").ToString)
                                ElseIf fieldType = 7 _
                                OrElse fieldType = 133 _
                                OrElse fieldType = 135 _
                                OrElse fieldType = 131 Then
                                    Seclst.Add(SecTable1.Rows(j)("COLUMN_NAME").ToString)
                                ElseIf fieldType = 6 Then
                                    Seclst.Add(SecTable1.Rows(j)("COLUMN_NAME").ToString)
                                    ' Only type 6 columns are also recorded in AppField, and only
                                    ' in this handler.
                                    AppField.Add(SecTable1.Rows(j)("COLUMN_NAME").ToString)
                                End If
                            End If
                        Next

                        Try
                            ' PriLst is rebuilt from gCFAllFields for each candidate sheet,
                            ' because both lists are cleared at the top of the loop.
                            For k1 As Integer = 0 To gCFAllFields.Count - 1
                                PriLst.Add(gCFAllFields(k1))
                            Next
                        Catch ex As Exception
                        End Try

                        PriLst.Sort()
                        Seclst.Sort()

                        ' Both lists are sorted, so they match only as equal sets of names. If
                        ' Seclst is shorter than PriLst, Seclst(p) throws, and the outer Catch
                        ' skips the sheet. lstSelFlds is filled with Seclst once p reaches the
                        ' value of the last entry. A mismatch clears it and stops.
                        For p = 0 To PriLst.Count - 1
                            If PriLst(p) = Seclst(p) Then
                                If PriLst(p) = PriLst(PriLst.Count - 1) And PriLst(PriLst.Count - 1) = Seclst(Seclst.Count - 1) Then
                                    lstSelFlds.Items.Clear()
                                    For q = 0 To Seclst.Count - 1
                                        lstSelFlds.Items.Add(Seclst(q))
                                    Next
                                End If
                            Else
                                lstSelFlds.Items.Clear()
                                Exit For
                            End If
                        Next

                        ' An equal count means the name comparison completed. If both lists are
                        ' empty, the count is 0 on each side, so the sheet is still added.
                        If lstSelFlds.Items.Count = PriLst.Count Then

                            Chlb_SecondarySheet.Items.Add(cboAppendSecondaryFile.Items(k).ToString)
                            lstSelFlds.Items.Clear()
                            For m = 0 To SecFileFldOrder.Count - 1
                                lstSelFlds.Items.Add(SecFileFldOrder(m).ToString)
                            Next
                        End If

                        ' Names already gathered in AppendTBlList show a message instead of being
                        ' added twice.
                        If AppendTBlList.Contains(setabname) Then
                            MessageBox.Show("Selected file has already been selected", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            AppendTBlList.Add(setabname)
                        End If

                        SecDs.Close()

                    Else
                        Continue For
                    End If


                Catch ex As Exception
                    ' Any failure on one sheet, such as a missing worksheet or a schema error,
                    ' skips only that sheet. The Finally block still closes its connection.
                    Continue For
                Finally
                    SecDs.Close()
                End Try
            Next

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Revalidates the single sheet just clicked in either list. The expected field count is
    ''' gCFAllFields.Count, and on any mismatch the item is unchecked.
    ''' </summary>
    Private Sub Chlb_SecondarySheet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chlb_AllSecondarySheet.Click, Chlb_SecondarySheet.Click
        PriLst.Clear()
        Seclst.Clear()

        Dim SecDs As New OleDbConnection
        Dim SecTable As New DataTable
        Dim SecTable1 As New DataTable
        Dim SecTable2 As New DataTable
        Dim Secondary As New DataTable

        Dim i As Integer
        Dim VR As Boolean = True

        For k As Integer = 0 To gCFAllFields.Count - 1
            PriLst.Add(gCFAllFields(k))
        Next

        Dim AB As Integer = 0


        If Rb_ActiveWorkbook.Checked = True Then
            ' With nothing selected, the handler returns before any connection is opened.
            If Chlb_SecondarySheet.SelectedItem Is Nothing Then Exit Sub
            SecDs = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            SecDs.Open()

            SecTable = SecDs.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object(2) {})

            setabname = Chlb_SecondarySheet.SelectedItem
        ElseIf Rb_AllWorkbook.Checked = True Then

            AB = Chlb_AllSecondarySheet.SelectedIndex
            ' Items in the all-workbooks list hold a workbook and a sheet joined by ":". Index 1
            ' is the sheet name, and the workbook path comes from WB_FullName at the same list
            ' position. For example, "Book1.xlsx:Sheet1" yields Sheet1.
            Dim ABSpitArray() As String = Chlb_AllSecondarySheet.SelectedItem.ToString.Split(":")
            SecDs = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + WB_FullName(AB) + ";Extended Properties=""Excel 12.0;HDR=YES;""")
            SecDs.Open()

            SecTable = SecDs.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object(2) {})

            setabname = ABSpitArray(1)

        End If

        ' This uses the same quoting rules as the primary-sheet handler, so both handlers look up
        ' the same table name for a given sheet.
        If setabname.Contains(" ") Then
            setabname = "'" & setabname & "$'"
        ElseIf setabname.StartsWith("0") Or setabname.StartsWith("1") Or setabname.StartsWith("2") Or setabname.StartsWith("3") Or setabname.StartsWith("4") Or setabname.StartsWith("5") Or setabname.StartsWith("6") Or setabname.StartsWith("7") Or setabname.StartsWith("8") Or setabname.StartsWith("9") Then
            setabname = "'" & setabname & "$'"
        ElseIf setabname.StartsWith("@") Or setabname.StartsWith("!") Or setabname.StartsWith("#") Or setabname.StartsWith("$") Or setabname.StartsWith("%") Or setabname.StartsWith("^") Or setabname.StartsWith("&") Or setabname.StartsWith("*") Or setabname.StartsWith("`") Then
            setabname = "'" & setabname & "$'"
        ElseIf setabname.Contains("-") Or setabname.Contains(".") Or setabname.Contains(",") Or setabname.Contains("@") Or setabname.Contains("!") Or setabname.Contains("#") Or setabname.Contains("$") Or setabname.Contains("%") Or setabname.Contains("^") Or setabname.Contains("&") Or setabname.Contains("*") Or setabname.Contains("`") Then
            setabname = "'" & setabname & "$'"
        Else
            setabname = setabname & "$"

        End If

        SecTable1 = SecDs.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})

        Dim SecTblCol As Integer = SecTable1.Rows.Count
        ' The count check here uses gCFAllFields rather than the columns of tabname.
        Dim PriTblCol As Integer = gCFAllFields.Count

        If PriTblCol = SecTblCol Then
            ' Read all sheet in Append Entity File
            For j = 0 To SecTable1.Rows.Count - 1
                ' Read column information for each column
                If SecTable.Rows(i)("TABLE_TYPE").ToString = "TABLE" Then
                    Dim fieldType = SecTable1.Rows(j)("DATA_TYPE")
                    ' Text Values
                    If fieldType = 130 _
                    OrElse fieldType = 201 _
                    OrElse fieldType = 129 _
                    OrElse fieldType = 202 Then

                        Seclst.Add(SecTable1.Rows(j)("COLUMN_NAME").ToString)

                    ElseIf fieldType = 3 _
                    OrElse fieldType = 4 _
                    OrElse fieldType = 2 _
                    OrElse fieldType = 14 _
                    OrElse fieldType = 5 _
                    OrElse fieldType = 131 _
                    OrElse fieldType = 16 _
                    OrElse fieldType = 21 _
                    OrElse fieldType = 19 _
                    OrElse fieldType = 18 _
                    OrElse fieldType = 17 _
                    OrElse fieldType = 20 Then
                        Seclst.Add(SecTable1.Rows(j)("COLUMN_NAME").ToString)
                    ElseIf fieldType = 7 _
                    OrElse fieldType = 133 _
                    OrElse fieldType = 135 _
                    OrElse fieldType = 131 Then
                        Seclst.Add(SecTable1.Rows(j)("COLUMN_NAME").ToString)
                    ElseIf fieldType = 6 Then
                        Seclst.Add(SecTable1.Rows(j)("COLUMN_NAME").ToString)
                    End If
                End If
            Next

            PriLst.Sort()
            Seclst.Sort()

            For p = 0 To PriLst.Count - 1
                ' The p < Seclst.Count guard turns a shorter Seclst, caused by skipped type codes,
                ' into the name-mismatch message instead of an exception.
                If p < Seclst.Count AndAlso PriLst(p) = Seclst(p) Then
                Else
                    MessageBox.Show("Number of Fields are Matched, But Field Names are Not Matched", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

                    SecDs.Close()
                    VR = False
                    ' The jump skips the Close below, because the connection was already closed
                    ' just above.
                    GoTo lableskip
                End If
            Next

        Else
            MessageBox.Show("Number of Fields are Not Matched, Please Select Valid Sheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            SecDs.Close()

            VR = False

        End If

        SecDs.Close()
lableskip:

        ' VR is False after either mismatch. The item at the current selected index of whichever
        ' list is active is then unchecked, so an invalid sheet cannot stay chosen.
        If VR = False Then
            If Rb_ActiveWorkbook.Checked = True Then
                Chlb_SecondarySheet.SetItemChecked(Chlb_SecondarySheet.SelectedIndex, False)
            ElseIf Rb_AllWorkbook.Checked = True Then
                Chlb_AllSecondarySheet.SetItemChecked(Chlb_AllSecondarySheet.SelectedIndex, False)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Releases a COM object and then forces a garbage collection in Finally. The collection runs
    ''' whether or not the release succeeded, and a failed release is swallowed.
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
