' Runs inside an Excel add-in form that lets the user pick and order sheets to append.
' Fetch_Matching_Sheets_And_Load_in_CheckBox2 takes each secondary sheet name and reads its row-1
' headers through the Excel object model. It also reads the sheet's column schema through an ACE
' OLE DB connection to the workbook path in s. Each sheet whose sorted column names equal the
' primary fields is listed in Chlb_WorkshtList, and shared lists that other form code reads are
' filled along the way. EmpRow deletes blank rows and saves, and the button handlers reorder
' ChkLB_AppendFiles and Chlb_WorkshtList. Option Compare Text makes string comparisons with =
' case-insensitive.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class Frm_AppendFiles
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any error escapes only as far as the empty Catch blocks, so a failing sheet is silently left
    ''' out and a failure outside the loop ends the whole pass.
    ''' </summary>
    Private Sub Fetch_Matching_Sheets_And_Load_in_CheckBox2()
        Dim n As Integer
        Try

            Dim ChkCnt = Cbo_SecondaryFile.Items.Count - 1
            For cnt As Integer = 0 To ChkCnt
                ' Cleared for each sheet so the list holds only the headers of the sheet being
                ' checked.
                Mul_SecFileFldOrder.Clear()

                Dim connection1 As New OleDbConnection
                Try
                    ' This is the index of the last used column. For example, a used range
                    ' starting at column 3 with 4 columns gives 3 + 4 - 1 = 6, so columns 1 to 6
                    ' of row 1 are read.
                    Dim ColCOunt1 As Object = Globals.ThisAddIn.Application.Worksheets.Item(Cbo_SecondaryFile.Items.Item(cnt).ToString).UsedRange.Columns.Count + Globals.ThisAddIn.Application.Worksheets.Item(Cbo_SecondaryFile.Items.Item(cnt).ToString).UsedRange.Column - 1

                    For i As Object = 1 To ColCOunt1
                        ' Blank header cells are skipped, so the list keeps the non-blank headers
                        ' in their left-to-right order.
                        If Globals.ThisAddIn.Application.Worksheets.Item(Cbo_SecondaryFile.Items.Item(cnt).ToString).Cells(1, i).value Is Nothing Then
                        Else
                            'Make list of matching columns..
                            Mul_SecFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets.Item(Cbo_SecondaryFile.Items.Item(cnt).ToString).Cells(1, i).value)

                        End If
                    Next
                    Mul_lstSelFlds.Items.Clear()
                    Mul_PriLst.Clear()
                    Mul_Seclst.Clear()

                    Dim dtCol As New DataTable
                    Dim ColTbl1 As New DataTable
                    Dim ColTbl2 As New DataTable

                    ' HDR=YES makes OLE DB treat row 1 as column names, so the schema column names
                    ' match the headers read above.
                    connection1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    connection1.Open()
                    dtCol = connection1.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})

                    ' OLE DB addresses a sheet as its name plus "$", quoted when the name has a
                    ' space, starts with a digit or a listed symbol, or contains listed
                    ' punctuation. For example "Data" becomes Data$ and "Sales 2020" becomes
                    ' 'Sales 2020$'.
                    setabname = Cbo_SecondaryFile.Items.Item(cnt).ToString
                    If (setabname.Contains(" ")) Then
                        setabname = "'" + setabname + "$'"
                    ElseIf (setabname.StartsWith("0") Or setabname.StartsWith("1") Or setabname.StartsWith("2") Or setabname.StartsWith("3") Or setabname.StartsWith("4") Or setabname.StartsWith("5") Or setabname.StartsWith("6") Or setabname.StartsWith("7") Or setabname.StartsWith("8") Or setabname.StartsWith("9")) Then
                        setabname = "'" + setabname + "$'"
                    ElseIf (setabname.StartsWith("@") Or setabname.StartsWith("!") Or setabname.StartsWith("#") Or setabname.StartsWith("$") Or setabname.StartsWith("%") Or setabname.StartsWith("^") Or setabname.StartsWith("&") Or setabname.StartsWith("*") Or setabname.StartsWith("`")) Then
                        setabname = "'" + setabname + "$'"
                    ElseIf (setabname.Contains("-") Or setabname.Contains(".") Or setabname.Contains(",") Or setabname.Contains("@") Or setabname.Contains("!") Or setabname.Contains("#") Or setabname.Contains("$") Or setabname.Contains("%") Or setabname.Contains("^") Or setabname.Contains("&") Or setabname.Contains("*") Or setabname.Contains("`")) Then
                        setabname = "'" + setabname + "$'"
                    Else
                        setabname = setabname + "$"
                    End If
                    ' The third restriction value filters the column schema to this one sheet.
                    ColTbl1 = connection1.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
                    Dim TotColTbl1 As Integer = ColTbl1.Rows.Count
                    ' Compares against the primary table's column count. A sheet with a different
                    ' count is skipped and never reaches Chlb_WorkshtList, Mul_AppendTBlList or
                    ' AryValidation.
                    ColTbl2 = connection1.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
                    Dim TotColTbl2 As Integer = ColTbl2.Rows.Count
                    If TotColTbl2 = TotColTbl1 Then

                        For prlst = 0 To Lst_PrimaryFlds.Items.Count - 1

                            Mul_PriLst.Add(Lst_PrimaryFlds.Items(prlst))
                        Next

                        For i = 0 To ColTbl1.Rows.Count - 1

                            ' The same row n of the tables schema is tested for every column.
                            If dtCol.Rows(n)("TABLE_TYPE").ToString = "TABLE" Then


                                ' Only columns whose DATA_TYPE appears in these cases reach
                                ' Mul_Seclst. A column of any other type is dropped, which can
                                ' make the name comparison below fail.
                                Select Case ColTbl1.Rows(i)("DATA_TYPE")

                                    Case OleDbType.WChar, OleDbType.LongVarChar, OleDbType.Char, OleDbType.VarWChar
                                        Mul_Seclst.Add(ColTbl1.Rows(i)("COLUMN_NAME").ToString())

                                    Case 3, 4, OleDbType.SmallInt, OleDbType.Decimal, OleDbType.Double, OleDbType.Numeric, OleDbType.TinyInt, OleDbType.UnsignedBigInt, OleDbType.UnsignedInt, OleDbType.UnsignedSmallInt, OleDbType.UnsignedTinyInt, OleDbType.BigInt
                                        Mul_Seclst.Add(ColTbl1.Rows(i)("COLUMN_NAME").ToString())

                                    Case OleDbType.Date, OleDbType.DBDate, OleDbType.DBTimeStamp, OleDbType.Numeric
                                        Mul_Seclst.Add(ColTbl1.Rows(i)("COLUMN_NAME").ToString())

                                    ' Currency columns are also recorded in AppField, and AppField
                                    ' is never cleared here.
                                    Case OleDbType.Currency
                                        Mul_Seclst.Add(ColTbl1.Rows(i)("COLUMN_NAME").ToString())
                                        AppField.Add(ColTbl1.Rows(i)("COLUMN_NAME").ToString())

                                End Select
                            End If
                        Next

                        ' Sorting both lists makes the match independent of column order. For
                        ' example, primary {B, A} and secondary {A, B} both become {A, B}.
                        Mul_PriLst.Sort()

                        Mul_Seclst.Sort()

                        For matc = 0 To (Mul_PriLst.Count - 1)
                            ' Any pair that differs jumps to Line1 and the sheet is not listed. If
                            ' Mul_Seclst is shorter than Mul_PriLst, indexing past its end throws
                            ' and the inner Catch drops the sheet.
                            If Mul_PriLst(matc) = Mul_Seclst(matc) Then
                                ' The selection list is filled only at the element that equals the
                                ' last primary name, and only when both last names agree.
                                If (Mul_PriLst(matc) = Mul_PriLst(Mul_PriLst.Count - 1)) And (Mul_PriLst(Mul_PriLst.Count - 1) = Mul_Seclst(Mul_Seclst.Count - 1)) Then
                                    Mul_lstSelFlds.Items.Clear()
                                    For MatcSec = 0 To Mul_Seclst.Count - 1
                                        Mul_lstSelFlds.Items.Add(Mul_Seclst(MatcSec))
                                    Next
                                End If
                            Else : GoTo Line1
                            End If
                        Next

                        ' A matching count confirms the sheet, and its sorted names are then
                        ' replaced by the headers in their original sheet order.
                        If Mul_lstSelFlds.Items.Count = Mul_PriLst.Count Then
                            Chlb_WorkshtList.Items.Add(Cbo_SecondaryFile.Items.Item(cnt).ToString)
                            Mul_lstSelFlds.Items.Clear()
                            For MatcSec3rd = 0 To Mul_SecFileFldOrder.Count - 1
                                Mul_lstSelFlds.Items.Add(Mul_SecFileFldOrder.Item(MatcSec3rd).ToString())
                            Next
                        End If
                        ' A sheet already in Mul_AppendTBlList triggers only a message and is not
                        ' added twice. AryValidation receives the name in both cases.
                        If (Mul_AppendTBlList.Contains(setabname)) Then
                            MessageBox.Show("Selected file has already been selected", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            Mul_AppendTBlList.Add(setabname)
                        End If

                        AryValidation.Add(setabname)
                        connection1.Close()
                    End If
' A failed comparison lands here and falls through to Finally, which closes the connection.
Line1:
                Catch ex As Exception
                Finally
                    connection1.Close()
                End Try
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Removes every fully empty row of the active sheet, then saves the workbook while a progress
    ''' indicator runs.
    ''' </summary>
    Private Sub EmpRow()
        Try
            Dim Row As Long
            StartPrB()
            ' This is the last used row. For example, a used range starting at row 2 with 10 rows
            ' gives 2 + 10 - 1 = 11.
            Row = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.Count - 1
            ' Walking upward means a deletion shifts only rows already checked, so no empty row is
            ' skipped.
            For I = Row To 1 Step -1
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.rows(I)) = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.rows(I).entirerow.delete
                End If
            Next

            ' Alerts are off during the save, and both the success path and the Catch turn them
            ' back on and end the progress indicator.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            EndPrb()
        Catch ex As Exception
            Globals.ThisAddIn.Application.DisplayAlerts = True
            EndPrb()
        End Try
    End Sub


#Region "Button Events but Up"


    ''' <summary>
    ''' Swaps the selected entry with the one above it. An empty list or no selection makes an index
    ''' call throw, and the empty Catch absorbs it.
    ''' </summary>
    Private Sub Btn_Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Up.Click
        Try
            If ChkLB_AppendFiles.SelectedItem = ChkLB_AppendFiles.Items(0) Then
                Exit Sub
            End If

            Dim intIndex As Integer = ChkLB_AppendFiles.SelectedIndex
            ' For example, with the selection at 2, the entry at 1 is copied into index 3 and the
            ' original at 1 is removed, so the selected entry ends at 1.
            ChkLB_AppendFiles.Items.Insert(ChkLB_AppendFiles.SelectedIndex + 1, ChkLB_AppendFiles.Items(ChkLB_AppendFiles.SelectedIndex - 1))
            ChkLB_AppendFiles.Items.RemoveAt(ChkLB_AppendFiles.SelectedIndex - 1)

            ' The displaced neighbour is a newly inserted entry and loses its check mark, so it is
            ' checked again at the old index.
            ChkLB_AppendFiles.SetItemChecked(intIndex, True)

            ChkLB_AppendFiles.SelectedIndex = intIndex - 1

        Catch ex As Exception
        End Try
    End Sub
    Private Sub Btn_Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Down.Click
        Try
            Dim intLastIndex As Integer = ChkLB_AppendFiles.Items.Count - 1
            If ChkLB_AppendFiles.SelectedItem = ChkLB_AppendFiles.Items(intLastIndex) Then
                Exit Sub
            End If

            Dim intIndex As Integer = ChkLB_AppendFiles.SelectedIndex
            ' For example, with the selection at 2, the entry at 3 is copied into index 2, pushing
            ' the selection to 3. The original neighbour, now at 4 (intIndex + 2), is then
            ' removed.
            ChkLB_AppendFiles.Items.Insert(ChkLB_AppendFiles.SelectedIndex, _
                ChkLB_AppendFiles.Items(ChkLB_AppendFiles.SelectedIndex + 1))
            ChkLB_AppendFiles.Items.RemoveAt(intIndex + 2)

            ' Re-checks the copied neighbour that now occupies the old index.
            ChkLB_AppendFiles.SetItemChecked(intIndex, True)

            ChkLB_AppendFiles.SelectedIndex = intIndex + 1

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_FullUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_FullUp.Click
        Try
            If ChkLB_AppendFiles.SelectedItem = ChkLB_AppendFiles.Items(0) Then
                Exit Sub
            End If

            ' Removing at SelectedIndex right after inserting at 0 relies on the selection having
            ' moved down one place with the insert, so the original entry is what gets removed.
            ChkLB_AppendFiles.Items.Insert(0, ChkLB_AppendFiles.Items(ChkLB_AppendFiles.SelectedIndex))
            ChkLB_AppendFiles.Items.RemoveAt(ChkLB_AppendFiles.SelectedIndex)

            ' The moved entry is a new copy, so it is checked explicitly at the top.
            ChkLB_AppendFiles.SetItemChecked(0, True)
            ChkLB_AppendFiles.SelectedIndex = 0

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_FullDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_FullDown.Click
        Try
            Dim intLastIndex As Integer = ChkLB_AppendFiles.Items.Count - 1
            If ChkLB_AppendFiles.SelectedItem = ChkLB_AppendFiles.Items(intLastIndex) Then
                Exit Sub
            End If

            ' The copy is appended after the last entry, so removing the original leaves the copy
            ' at intLastIndex.
            ChkLB_AppendFiles.Items.Insert(intLastIndex + 1, _
                ChkLB_AppendFiles.Items(ChkLB_AppendFiles.SelectedIndex))
            ChkLB_AppendFiles.Items.RemoveAt(ChkLB_AppendFiles.SelectedIndex)

            ChkLB_AppendFiles.SetItemChecked(intLastIndex, True)

            ChkLB_AppendFiles.SelectedIndex = intLastIndex

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Another Button Click"
    ''' <summary>
    ''' Does the same move-to-top as Btn_FullUp_Click, but on Chlb_WorkshtList.
    ''' </summary>
    Private Sub Btn_FullUp1_Click(sender As Object, e As EventArgs) Handles Btn_FullUp1.Click
        Try
            If Chlb_WorkshtList.SelectedItem = Chlb_WorkshtList.Items(0) Then
                Exit Sub
            End If

            Chlb_WorkshtList.Items.Insert(0, Chlb_WorkshtList.Items(Chlb_WorkshtList.SelectedIndex))
            Chlb_WorkshtList.Items.RemoveAt(Chlb_WorkshtList.SelectedIndex)

            Chlb_WorkshtList.SetItemChecked(0, True)
            Chlb_WorkshtList.SelectedIndex = 0

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Does the same one-step move up as Btn_Up_Click, with the same index arithmetic, on
    ''' Chlb_WorkshtList.
    ''' </summary>
    Private Sub Btn_Up1_Click(sender As Object, e As EventArgs) Handles Btn_Up1.Click
        Try
            If Chlb_WorkshtList.SelectedItem = Chlb_WorkshtList.Items(0) Then
                Exit Sub
            End If

            Dim intIndex As Integer = Chlb_WorkshtList.SelectedIndex
            Chlb_WorkshtList.Items.Insert(Chlb_WorkshtList.SelectedIndex + 1, Chlb_WorkshtList.Items(Chlb_WorkshtList.SelectedIndex - 1))
            Chlb_WorkshtList.Items.RemoveAt(Chlb_WorkshtList.SelectedIndex - 1)

            Chlb_WorkshtList.SetItemChecked(intIndex, True)

            Chlb_WorkshtList.SelectedIndex = intIndex - 1

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Does the same one-step move down as Btn_Down_Click. The original neighbour sits two places
    ''' past the old index after the insert.
    ''' </summary>
    Private Sub Btn_Down1_Click(sender As Object, e As EventArgs) Handles Btn_Down1.Click
        Try
            Dim intLastIndex As Integer = Chlb_WorkshtList.Items.Count - 1
            If Chlb_WorkshtList.SelectedItem = Chlb_WorkshtList.Items(intLastIndex) Then
                Exit Sub
            End If
            Dim intIndex As Integer = Chlb_WorkshtList.SelectedIndex
            Chlb_WorkshtList.Items.Insert(Chlb_WorkshtList.SelectedIndex, Chlb_WorkshtList.Items(Chlb_WorkshtList.SelectedIndex + 1))
            Chlb_WorkshtList.Items.RemoveAt(intIndex + 2)

            Chlb_WorkshtList.SetItemChecked(intIndex, True)
            Chlb_WorkshtList.SelectedIndex = intIndex + 1

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected sheet to the bottom, checking and selecting the copy at the last index.
    ''' </summary>
    Private Sub Btn_FullDown1_Click(sender As Object, e As EventArgs) Handles Btn_FullDown1.Click
        Try

            Dim intLastIndex As Integer = Chlb_WorkshtList.Items.Count - 1

            If Chlb_WorkshtList.SelectedItem = Chlb_WorkshtList.Items(intLastIndex) Then
                Exit Sub
            End If

            Chlb_WorkshtList.Items.Insert(intLastIndex + 1, _
                Chlb_WorkshtList.Items(Chlb_WorkshtList.SelectedIndex))
            Chlb_WorkshtList.Items.RemoveAt(Chlb_WorkshtList.SelectedIndex)

            Chlb_WorkshtList.SetItemChecked(intLastIndex, True)

            Chlb_WorkshtList.SelectedIndex = intLastIndex


        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
