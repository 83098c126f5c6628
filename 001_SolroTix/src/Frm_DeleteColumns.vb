' Removes user-chosen columns, either from a copy of the active Excel sheet or, in server mode, by
' building a new SQL Server table that keeps only the unchecked columns. Load fills the checklist
' from gCFOrderFields and shows the table-name box or the workbook-destination group, depending on
' Svr_sCAAT_Active. Btn_Ok_Click branches on the same flag. The Excel path copies the sheet,
' deletes matching columns from right to left and can move the copy into a newly saved workbook.
' The server path checks INFORMATION_SCHEMA for the new name, then runs SELECT INTO. Option
' Compare Text makes the file's VB string comparisons, such as the blank table-name check, ignore
' case.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Drawing.Color

Public Class Frm_DeleteColumns
    ''' <summary>
    ''' Name of the sheet that was active when Ok was clicked; the copy is named from it.
    ''' </summary>
    Dim Act_ShtName As String = Nothing
    ''' <summary>
    ''' Comma-joined checked headers, rebuilt on each Ok click.
    ''' </summary>
    Dim SelectedColumns As String = Nothing
    ''' <summary>
    ''' Name the copied sheet actually has after renaming, used to find it again when moving it to a
    ''' new workbook.
    ''' </summary>
    Dim ShtName As String = Nothing

    Private Sub Frm_DeleteColumns_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every branch sets the same text, so the product flags do not change QuickTip here.
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Delete Columns"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Delete Columns"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Delete Columns"
        ElseIf SCAAT_SelectState = True Then
            QuickTip = "Delete Columns"
        Else
            QuickTip = "Delete Columns"
        End If
        Chlb_SelectColumns.Items.Clear()
        ' Items keep the order of gCFOrderFields; in server mode their text is used directly as
        ' column names of Svr_gReTblNo.
        For I = 0 To gCFOrderFields.Count - 1
            Chlb_SelectColumns.Items.Add(gCFOrderFields(I))
        Next

        ' Server mode asks only for a table name; otherwise the user chooses the active or a new
        ' workbook.
        If Svr_sCAAT_Active = True Then
            GroupBox2.Visible = False
            Label1.Visible = True
            txt_tblName.Visible = True

        ElseIf Svr_sCAAT_Active = False Then
            GroupBox2.Visible = True
            Label1.Visible = False
            txt_tblName.Visible = False
        End If
    End Sub
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        If Svr_sCAAT_Active = True Then
            Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "DeleteColumns.html")
        ElseIf Svr_sCAAT_Active = False Then
            If eCAAT_Pro_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "DeleteColumns.html")
            ElseIf eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "DeleteColumns.html")
            ElseIf eCAAT_TS_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "DeleteColumns.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "DeleteColumns.html")
            End If
        End If
    End Sub
    Private Sub Btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click
        ' Alerts and screen updating are switched off for both paths and switched back on at the
        ' end of each, including after the Excel path's catch.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        If Svr_sCAAT_Active = True Then  'sCAAT Server End

            sCAAT_Ok_Button_Click_Event() 'Call Ok button Event sub process
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True

        Else

            STartProgressBar()
            Dim ColumnIndex As Object
            Dim CopySht As Object = Nothing
            ' Reset so a second click does not append to the previous list. Checking "Amount" and
            ' "Date" gives ",Amount,Date", which the trim below turns into "Amount,Date"; with
            ' nothing checked, If() turns Nothing into an empty string.
            SelectedColumns = Nothing

            For iCount = 0 To Chlb_SelectColumns.CheckedItems.Count - 1
                SelectedColumns = SelectedColumns & ("," & Chlb_SelectColumns.CheckedItems.Item(iCount).ToString)
            Next

            SelectedColumns = If(SelectedColumns, String.Empty).TrimStart(",")

            Try
                Act_ShtName = Globals.ThisAddIn.Application.ActiveSheet.Name
                Globals.ThisAddIn.Application.Sheets(Act_ShtName).Select()

                ' Excel places the copy right after the source and activates it, so every later
                ' ActiveSheet reference means the copy. Renaming fails if an "Extract_" sheet of
                ' that name already exists or the name passes Excel's 31-character limit, and the
                ' catch then removes the copy.
                Globals.ThisAddIn.Application.Sheets(Act_ShtName).Copy(After:=Globals.ThisAddIn.Application.Worksheets(Act_ShtName))
                CopySht = Globals.ThisAddIn.Application.ActiveSheet
                Globals.ThisAddIn.Application.ActiveSheet.Name = "Extract_" & Act_ShtName
                ShtName = Globals.ThisAddIn.Application.ActiveSheet.Name


                ' Walks from the last used column back to column 1 so a deletion never shifts a
                ' column still to be visited. A used range starting at column 2 with 4 columns
                ' gives 2 + 4 - 1 = 5, so the loop visits 5 down to 1.
                For ColumnIndex = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1 To 1 Step -1
                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColumnIndex).value Is Nothing Then
                    Else
                        Dim R As String = Nothing
                        R = CStr(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColumnIndex).value)

                        ' A column is deleted when its header text exactly matches one of the
                        ' checked columns. Columns with blank headers are skipped by the test
                        ' above and always kept.
                        If Chlb_SelectColumns.CheckedItems.Contains(R) Then
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(ColumnIndex).Select()
                            Globals.ThisAddIn.Application.Selection.Delete()
                        End If
                    End If
                Next ColumnIndex
                ' Cleared once all deletions succeed, so a later failure while moving or saving
                ' leaves the finished copy in place instead of deleting it.
                CopySht = Nothing

                ' Move with no arguments puts the sheet into a new workbook that becomes active,
                ' and SaveAs writes that workbook as path\name.xlsx.
                If Rb_New_Workbook.Checked = True Then
                    Globals.ThisAddIn.Application.Sheets(ShtName).Select()
                    Globals.ThisAddIn.Application.Sheets(ShtName).Move()
                    ChDir(Txt_Workbook_Path.Text)
                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Txt_Workbook_Path.Text & "\" & Txt_Workbook_Name.Text & ".xlsx", Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook, , , , False)
                End If

                ' In the new-workbook case this saves that new workbook again; otherwise it saves
                ' the source workbook with the added Extract sheet.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Globals.ThisAddIn.Application.Cells(1, 1).select()

                Me.Close()
                Call EndProgressBar()

            Catch ex As Exception
                Call EndProgressBar()
                ' A copy left half done by the failure is removed, so only the source sheet stays.
                If CopySht IsNot Nothing Then CopySht.Delete()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            Call EndProgressBar()

            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End If
    End Sub
    ''' <summary>
    ''' Restores the Excel settings before closing, in case Ok left them off.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Me.Close()
    End Sub
    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(Chlb_SelectColumns)
        Else
            UnSelectAll(Chlb_SelectColumns)
        End If
    End Sub
    ''' <summary>
    ''' Both radio buttons raise CheckedChanged, so each handler applies the same rule: the path,
    ''' name and browse controls show only for the new-workbook option.
    ''' </summary>
    Private Sub Rb_New_Workbook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_New_Workbook.CheckedChanged
        Try
            If Rb_New_Workbook.Checked = True Then
                Txt_Workbook_Path.Visible = True
                Txt_Workbook_Name.Visible = True
                Btn_Browse.Visible = True
                Lbl_Workbook_Name.Visible = True
            ElseIf Rb_Active_Workbook.Checked = True Then
                Txt_Workbook_Path.Visible = False
                Txt_Workbook_Name.Visible = False
                Btn_Browse.Visible = False
                Lbl_Workbook_Name.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Rb_Active_Workbook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Active_Workbook.CheckedChanged
        Try
            If Rb_Active_Workbook.Checked = True Then
                Txt_Workbook_Path.Visible = False
                Txt_Workbook_Name.Visible = False
                Btn_Browse.Visible = False
                Lbl_Workbook_Name.Visible = False
            ElseIf Rb_New_Workbook.Checked = True Then
                Txt_Workbook_Path.Visible = True
                Txt_Workbook_Name.Visible = True
                Btn_Browse.Visible = True
                Lbl_Workbook_Name.Visible = True
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Btn_Browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Browse.Click
        If Me.FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            Txt_Workbook_Path.Text = FolderBrowserDialog1.SelectedPath()
        End If
    End Sub
    Private Sub sCAAT_Ok_Button_Click_Event()
        Try

            ' A blank or all-space name keeps the form open. Exit Sub skips the Me.Close at the
            ' end, and DialogResult None stops the dialog from closing.
            If Trim(txt_tblName.Text.ToString) = Nothing Then
                MessageBox.Show("Please provide a valid Table name", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                txt_tblName.Focus()
                Me.DialogResult = DialogResult.None
                Exit Sub
            End If

            Dim Is_tblExists As Boolean = False

            ' One open connection serves both the existence check and the SELECT INTO.
            Using con As New SqlConnection(Svr_ConnectionString)
                con.Open()

                Using com As New SqlCommand()
                    ' Parameterised lookup; any returned row, in any schema, counts as the name
                    ' being taken.
                    com.CommandText = "Select * from INFORMATION_SCHEMA.TABLES where TABLE_NAME = @TableName"
                    com.Parameters.AddWithValue("@TableName", txt_tblName.Text)
                    com.Connection = con
                    Dim dr As SqlDataReader
                    dr = com.ExecuteReader()

                    While dr.Read()
                        Is_tblExists = True
                    End While
                    dr.Close()
                    com.Cancel()
                End Using

                If Is_tblExists = True Then
                    MessageBox.Show("Table Name already Exist.Give some other Name.", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Return exits before the Me.Close below, so the form stays open for another
                    ' name.
                    Return

                ElseIf Is_tblExists = False Then
                    Dim ColmList As String = Nothing
                    Try

                        ' Keeps the unchecked columns, bracketing each name and doubling "]".
                        ' Unchecked "Net]Amt" and "Qty" become "[Net]]Amt],[Qty]". When every
                        ' column is checked, ColmList stays Nothing, so TrimEnd throws and the
                        ' empty catch swallows it. The statement then has no column list, SQL
                        ' Server rejects it, and the outer catch shows the message.
                        For i As Integer = 0 To Chlb_SelectColumns.Items.Count - 1
                            If Not Chlb_SelectColumns.GetItemChecked(i) Then
                                ColmList += String.Concat("[", Chlb_SelectColumns.Items(i).ToString.Replace("]", "]]"), "]", ",")
                            End If
                        Next
                        ColmList = ColmList.TrimEnd(",")

                    Catch ex As Exception
                    End Try
                    Using CMD As New SqlCommand()
                        ' SELECT INTO creates the named table with only the listed columns and
                        ' copies every row of Svr_gReTblNo into it; "]" in the new name is doubled
                        ' so the name stays inside its brackets.
                        CMD.CommandText = "Select " & ColmList & " into [" & txt_tblName.Text.Replace("]", "]]") & "] from [" & Svr_gReTblNo & "] "
                        CMD.Connection = con
                        CMD.ExecuteNonQuery()
                        CMD.Cancel()
                    End Using

                End If
                con.Close()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Runs after a successful copy or after an error message; only the two validation exits
        ' above keep the form open.
        Me.Close()
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Opens the tip window modally, so this form waits until it is closed.
        Dim obj0 As New Frm_TipOftheDay : obj0.ShowDialog()
    End Sub

End Class
