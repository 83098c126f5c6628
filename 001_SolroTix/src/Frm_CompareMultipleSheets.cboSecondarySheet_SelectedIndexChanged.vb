' Handles the secondary-sheet choice and the Cancel and Help buttons of the multiple-sheet
' comparison form. When a sheet is picked in manual mode, the columns already checked are first
' turned into a comma list and SQL select fragments, which are appended to shared arrays. Then the
' sheet's row-1 headers are read through Excel, and its column schema is read through an ACE OLE
' DB connection on the workbook file. Numeric and currency columns refill the manual checklist,
' which is put back into sheet order when both column lists agree in count. The adjusted sheet
' name is left in GlobalVariable1.setabname in the form the schema query needs.
Option Compare Text

Imports System.IO
Imports System.Data.OleDb

Partial Public Class Frm_CompareMultipleSheets
    Inherits System.Windows.Forms.Form

    Private Sub cboSecondarySheet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSecondarySheet.SelectedIndexChanged
        '' Below piece of code is to see and change the sheet name in case it is an numeric

        '' Following arraylist gets the field name which is selected but not chosen the PRIMARY BO
        Try
            If Rb_Manual.Checked Then

                With Me.CheckedListBox2
                    ' With nothing checked, Exit Try skips building the totals fragments and
                    ' leaves Cond1 to Cond3 and the shared arrays untouched.
                    If .CheckedItems.Count = 0 Then
                        Exit Try
                    End If
                End With

                Cond1 = Nothing
                Cond2 = Nothing
                Cond3 = Nothing
                Dim CheckedSecItems As New ArrayList
                Dim k As Integer
                Dim m As Integer
                Dim n As Integer
                Dim y As Integer
                ' Collect the checked column names in list order, e.g. checked Qty and Amount give
                ' CheckedSecItems = {Qty, Amount}.
                For k = 0 To CheckedListBox2.Items.Count - 1  ''CBO_BO
                    If (CheckedListBox2.GetItemChecked(k)) Then
                        CheckedSecItems.Add(CheckedListBox2.Items.Item(k).ToString)
                    End If
                Next

                For m = 0 To CheckedSecItems.Count - 1
                    Cond1 = Cond1 & CheckedSecItems(m).ToString & ","
                Next
                ' For {Qty, Amount}, Cond1 becomes "Qty,Amount" once the trailing comma is
                ' trimmed, and the same string goes to both Ary_gQryTotal2 and Ary_TotCond.
                Cond1 = Cond1.TrimEnd(",")
                Ary_gQryTotal2.Add(Cond1)
                Ary_TotCond.Add(Cond1)
                For y = 0 To CheckedSecItems.Count - 1
                    ' Each name yields one select item, e.g. Qty adds B.[Sec_Total_Qty] as
                    ' [Total_Qty] to Cond2 and a zero placeholder, 0 as [Sec_Total_Qty], to Cond3.
                    Cond2 = Cond2 & "B.[Sec_Total_" & CheckedSecItems(y) & "] as [Total_" & CheckedSecItems(y).ToString & "],"
                    Cond3 = Cond3 & "0 as [Sec_Total_" & CheckedSecItems(y).ToString & "],"

                Next
                Cond2 = Cond2.TrimEnd(",")
                Cond3 = Cond3.TrimEnd(",")
                ' Each selection change appends one more entry to these arrays; nothing in this
                ' method clears them.
                Ary_TotalQry2.Add(Cond2)
                Ary_TotalQryZero.Add(Cond3)

            End If
        Catch ex As Exception

        End Try


        ''----Secondary File-------
        SecFileFldOrder = New ArrayList
        ' Both lists are rebuilt on each selection: SecFileFldOrder holds the worksheet's header
        ' text in column order, and SecLstFld holds the column names found in the OLE DB schema.
        SecLstFld = New ArrayList


        Try
            ' Headers come from row 1 across the used range, and blank header cells are skipped,
            ' so the list can be shorter than the column count. An interop failure is swallowed
            ' and leaves the list as far as it got.
            Dim NoOfCols1 As Object = Globals.ThisAddIn.Application.Worksheets(cboSecondarySheet.SelectedItem.ToString).UsedRange.Columns.Count
            For ColumnNo As Object = 1 To NoOfCols1
                If Globals.ThisAddIn.Application.Worksheets(cboSecondarySheet.SelectedItem.ToString).Cells(1, ColumnNo).value IsNot Nothing Then

                    SecFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets(cboSecondarySheet.SelectedItem.ToString).Cells(1, ColumnNo).value)
                End If
            Next
        Catch ex As Exception
        End Try
        Dim Conn As New OleDbConnection
        Try

            '' open the Excel file
            GlobalVariable1.s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

            ' In manual mode the checklist is emptied here, after its checked items were captured
            ' above, so it can be refilled from the newly chosen sheet.
            If Rb_Auto.Checked Then
            ElseIf Rb_Manual.Checked Then

                Me.CheckedListBox2.Items.Clear()

            End If
            '''================
            Dim objtable1 As New DataTable
            Dim objtable2 As New DataTable
            Dim i As Integer
            ' The provider opens the workbook file at ActiveWorkbook.FullName, and HDR=YES makes
            ' row 1 supply the column names.
            Conn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

            Conn.Open()

            objtable1 = Conn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object(2) {})

            Try

                Dim FirstCharacter1 As String = Nothing

                Dim GetSheetName1 As String = CStr(Me.cboSecondarySheet.SelectedItem)

                ' A wholly numeric name such as 2021 is kept as is and quoted below. A name that
                ' only starts with a digit, such as 1Sales, brings up the rename prompt.
                If (IsNumeric(GetSheetName1) = True) Then
                    GlobalVariable1.setabname = CStr(Me.cboSecondarySheet.SelectedItem)
                Else
                    FirstCharacter1 = Me.cboSecondarySheet.SelectedItem.Substring(0, 1)


                    If FirstCharacter1 = "0" Or FirstCharacter1 = "1" Or FirstCharacter1 = "2" Or FirstCharacter1 = "3" Or FirstCharacter1 = "4" Or FirstCharacter1 = "5" Or FirstCharacter1 = "6" Or FirstCharacter1 = "7" Or FirstCharacter1 = "8" Or FirstCharacter1 = "9" Then
                        Dim DRes1 As DialogResult
                        DRes1 = MessageBox.Show("Secondary sheet name having first character as numeric, So Rename the selected sheet name with ""_"". " + vbCrLf + " Click ""Yes"" to rename worksheet." + vbCrLf + " Click ""No"" to exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)

                        ' Yes renames the sheet to _1Sales, returns to the primary sheet, saves
                        ' the workbook and closes the form, and the Finally block still closes the
                        ' connection. No leaves the form open, with the manual checklist already
                        ' cleared.
                        If DRes1 = DialogResult.Yes Then
                            GlobalVariable1.setabname = "_" & CStr(Me.cboSecondarySheet.SelectedItem)
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Me.cboSecondarySheet.SelectedItem).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Me.cboSecondarySheet.SelectedItem).Name = GlobalVariable1.setabname
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Me.cboPrimarySheet.SelectedItem).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            Me.Close()
                            Exit Sub
                        ElseIf DRes1 = DialogResult.No Then
                            Exit Sub
                        End If
                    Else
                        GlobalVariable1.setabname = CStr(Me.cboSecondarySheet.SelectedItem)
                    End If
                End If
            Catch ex As Exception

            End Try


            ' Names with a space, hyphen or dot, and numeric names, are wrapped in quotes, e.g. My
            ' Data becomes 'My Data$' and 2021 becomes '2021$'. A plain name such as Data becomes
            ' Data$.
            If GlobalVariable1.setabname.Contains(" ") Or GlobalVariable1.setabname.Contains("-") Or GlobalVariable1.setabname.Contains(".") Then
                GlobalVariable1.setabname = "'" & GlobalVariable1.setabname & "$" & "'"
            ElseIf IsNumeric(GlobalVariable1.setabname) = True Then
                GlobalVariable1.setabname = "'" & GlobalVariable1.setabname & "$" & "'"
            Else
                GlobalVariable1.setabname = GlobalVariable1.setabname + "$"
            End If

            ' The third restriction element is the table name, so the columns schema returns only
            ' this sheet's columns.
            objtable2 = Conn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, GlobalVariable1.setabname, Nothing})

            For j As Integer = 0 To objtable2.Rows.Count - 1

                If objtable1.Rows(i)("TABLE_TYPE").ToString = "TABLE" Then
                    ' DATA_TYPE holds OLE DB type codes. The numeric codes and 6 (currency) are
                    ' offered in the manual checklist and recorded in SecLstFld. The text codes
                    ' 130, 201, 129 and 202 and the date codes 7, 133 and 135 are only recorded.
                    ' Because 131 is matched by the first Case, it never reaches the last one.
                    Select Case objtable2.Rows(j)("DATA_TYPE")


                        Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                            If Rb_Auto.Checked Then
                            ElseIf Rb_Manual.Checked Then

                                Me.CheckedListBox2.Items.Add(objtable2.Rows(j)("COLUMN_NAME").ToString)
                            End If

                            SecLstFld.Add(objtable2.Rows(j)("COLUMN_NAME").ToString)
                        Case 6

                            If Rb_Auto.Checked Then
                            ElseIf Rb_Manual.Checked Then

                                Me.CheckedListBox2.Items.Add(objtable2.Rows(j)("COLUMN_NAME").ToString)
                            End If

                            SecLstFld.Add(objtable2.Rows(j)("COLUMN_NAME").ToString)

                        Case 130, 201, 129, 202
                            SecLstFld.Add(objtable2.Rows(j)("COLUMN_NAME").ToString)

                        Case 7, 133, 135, 131


                            SecLstFld.Add(objtable2.Rows(j)("COLUMN_NAME").ToString)

                    End Select
                End If
            Next
            Conn.Close()
            ' Reordering happens only when the schema and the header row give the same number of
            ' columns. A skipped blank header makes the counts differ, and the checklist then
            ' keeps schema order.
            If SecLstFld.Count = SecFileFldOrder.Count Then
                ' numFlds snapshots the checklist before it is cleared. Only those names are
                ' re-added, in header order, so text and date headers stay out.
                Dim numFlds As New ArrayList(Me.CheckedListBox2.Items)

                If Rb_Auto.Checked Then
                ElseIf Rb_Manual.Checked Then

                    Me.CheckedListBox2.Items.Clear()
                End If

                For y As Integer = 0 To SecFileFldOrder.Count - 1
                    If Rb_Auto.Checked Then
                    ElseIf Rb_Manual.Checked Then

                        If numFlds.Contains(SecFileFldOrder(y).ToString) Then Me.CheckedListBox2.Items.Add(SecFileFldOrder(y).ToString)
                    End If

                Next
            End If

        Catch ex As Exception
            ' Errors from opening the workbook or reading its schema are shown to the user.
            ' Finally closes the connection on every path, including the early Exit Sub calls.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Conn.Close()
        End Try
    End Sub
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        ' Cancel marks the template as unmodified, then restores Excel's alerts and screen
        ' updating after closing the form.
        GlobalVariable1.SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click


        ' The BI flag is tested first, so it wins if both edition flags are set. BI and the
        ' default case open the same topic from different help files.
        If GlobalVariable1.eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_BI, HelpNavigator.Topic, "ComparitiveByMultipleFiles.html")
        ElseIf GlobalVariable1.eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_eCPro, HelpNavigator.Topic, "Compare_Files.html")
        Else
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "ComparitiveByMultipleFiles.html")
        End If

    End Sub
End Class
