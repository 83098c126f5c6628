' Event handlers for the monthly analysis dialog: cancelling, help, choosing the date column,
' select-all toggles, the record-range options, the filter dialog and the output choice. The
' handlers share module-level and global state such as GlobalVariable1, gCFTotalRows,
' gSoAPAnalyticalFilter, tabname and s. Checking fields in lstSelFlds drives the main data path,
' because each change rebuilds DataGridView1 with one row of default settings per checked field.
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Partial Public Class Frm_MonthlyAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click

        ' Cancel sets the saved-template flag to the string "False", closes the form, empties the
        ' field list and grid, and turns alerts and screen updating back on in the host Excel
        ' application.
        GlobalVariable1.SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        lstSelFlds.Items.Clear()

        Me.DataGridView1.Rows.Clear()

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        ' Help is shown only when Svr_sCAAT_Active is false. The BI flag is tested first, so if
        ' both BI and Pro flags are set the BI help file is used.
        If Not (Svr_sCAAT_Active) Then
            If GlobalVariable1.eCAAT_BI_SelectState Then
                Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_BI, HelpNavigator.Topic, "MIS_Monthly.html")
            ElseIf GlobalVariable1.eCAAT_Pro_SelectState Then
                Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_eCPro, HelpNavigator.Topic, "MISMonthly.html")
            Else
                Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "MISMonthly.html")
            End If

        End If
    End Sub

    Private Sub cboMISDate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMISDate.SelectedIndexChanged

        Try
            Dim mindate, maxdate As Object
            Dim str As Object
            Dim con As OleDbConnection

            If Not (Svr_sCAAT_Active) Then
                ' The column name comes from the combo's displayed text, wrapped in brackets so
                ' names with spaces work, and the table name comes from tabname.
                str = "select min([" & sender.text & "]),max([" & sender.text & "]) from [" & tabname & "]"

                ' Demo mode reads an Access database; otherwise the workbook at path s is opened
                ' through the ACE provider with HDR=YES, so its first row supplies the column
                ' names.
                If gREeCAATDemo Then
                    con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
                End If

                con.Open()
                Dim dtr As OleDbDataReader = Nothing
                Try
                    Dim cmd As New OleDbCommand(str, con)
                    cmd.CommandType = CommandType.Text
                    dtr = cmd.ExecuteReader
                    ' An aggregate query with no GROUP BY returns a single row, so this loop runs
                    ' once and picks up that row's min and max.
                    Do While dtr.Read()
                        mindate = dtr(0)
                        maxdate = dtr(1)
                    Loop
                    dtr.Close()
                    cmd.Cancel()
                    con.Close()
                Finally
                    ' The Finally closes the reader and connection whether the query succeeded or
                    ' threw. The outer Catch discards any error, so a bad column or file never
                    ' surfaces from this handler.
                    If dtr IsNot Nothing Then dtr.Close()
                    con.Close()
                End Try

            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub ChkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkSelectAll.CheckedChanged
        If Me.ChkSelectAll.Checked = True Then
            Call SelectAll(Me.lstSelFlds)
        Else
            Call UnSelectAll(Me.lstSelFlds)
        End If
    End Sub

    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged

        If Me.Chk_LstSelFldSelAll.Checked = True Then
            Call SelectAll(Me.Lst_SelInputFld)
        Else
            Call UnSelectAll(Me.Lst_SelInputFld)
        End If
    End Sub

    Private Sub OptAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OptAll.CheckedChanged
        ' Choosing all records disables the range boxes.
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub

    Private Sub OptRange_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True
        txtTo.Enabled = True
        ' Both range boxes are capped at gCFTotalRows and default to the full range; with 500
        ' rows, From shows 1 and To shows 500.
        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows
    End Sub

    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        Dim f As New FrmAnaliticalFilter()
        f.ShowDialog()
        ' Once the modal filter dialog returns, the condition box is filled from the global
        ' gSoAPAnalyticalFilter.
        txtCondition.Text = gSoAPAnalyticalFilter
        f.Dispose()
    End Sub

    Private Sub lstSelFlds_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstSelFlds.SelectedIndexChanged, lstSelFlds.Click, ChkSelectAll.Click
        ' The grid is rebuilt from scratch on each list change or click, so any edits made in the
        ' grid are lost. Each checked field gets a row with its name in column 0, columns 1 and 2
        ' ticked, and columns 3 to 5 unticked.
        Me.DataGridView1.Rows.Clear()
        Dim c As Integer = 1
        For i As Integer = 0 To lstSelFlds.Items.Count - 1
            If lstSelFlds.GetItemChecked(i) Then
                ' Rows.Add returns the new row's index, which replaces the starting value of c.
                c = DataGridView1.Rows.Add()

                Me.DataGridView1.Rows(c).Cells(0).Value = lstSelFlds.Items(i)
                Me.DataGridView1.Rows(c).Cells(1).Value = True
                Me.DataGridView1.Rows(c).Cells(2).Value = True
                Me.DataGridView1.Rows(c).Cells(3).Value = False
                Me.DataGridView1.Rows(c).Cells(4).Value = False
                Me.DataGridView1.Rows(c).Cells(5).Value = False
            End If
        Next

    End Sub

    Private Sub releaseObject1(ByVal obj As Object)
        ' Releases the COM wrapper and forces a garbage collection even when the release throws,
        ' because the exception is swallowed.
        Try
            Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    Private Sub Rb_ExcelSheet_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        ' Picking Excel sheet output opens the start-location dialog modally; the result-form
        ' branch does nothing.
        If Me.Rb_ExcelSheet.Checked = True Then
            Dim FrmStrtCell As New Frm_ExcelSheet_Location
            FrmStrtCell.ShowDialog()
            FrmStrtCell.Dispose()
        ElseIf Me.Rb_ResultForm.Checked = True Then
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_QuickTip.Click

        ' Using disposes the tip form after its modal dialog closes.
        Using FrmTip As New Frm_TipOftheDay
            FrmTip.ShowDialog()
        End Using

    End Sub
End Class
