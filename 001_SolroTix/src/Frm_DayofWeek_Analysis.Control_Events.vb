' Event handlers for a day-of-week analysis form running inside an Excel add-in. Checking fields
' in lstSelFlds rebuilds DataGridView1 with one row of default option flags per checked field. The
' date combo queries the minimum and maximum of the chosen column, either from a demo Access
' database or from the workbook file at path s. Other handlers open helper dialogs, toggle the
' record-range spinners and pick a help topic from the product mode flags, and Cancel restores
' Excel's alert and repaint settings on exit.
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Imports WINCER_Tab
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Partial Public Class Frm_DayofWeek_Analysis
    Inherits System.Windows.Forms.Form

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        ' Marks the saved template as unmodified, then clears the field list and grid and turns
        ' Excel alert dialogs and screen repainting back on.
        GlobalVariable1.SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        lstSelFlds.Items.Clear()
        Me.DataGridView1.Rows.Clear()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        ' No help is shown when Svr_sCAAT_Active is True; otherwise the BI flag is tested before
        ' the Pro flag, so the BI help file wins if both are set.
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "DayofWeek.html")
            ElseIf eCAAT_Pro_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "MISDayOfWeek.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "DayofWeek.html")
            End If
        End If
    End Sub

    Private Sub ChkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkSelectAll.CheckedChanged
        If ChkSelectAll.Checked = True Then
            SelectAll(lstSelFlds)
        Else
            UnSelectAll(lstSelFlds)
        End If
    End Sub


    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub

    Private Sub OptAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptAll.CheckedChanged
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub

    Private Sub OptRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True
        txtTo.Enabled = True
        ' Both spinners are capped at gCFTotalRows and the default range spans every row, so 500
        ' rows gives From 1 and To 500.
        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows
    End Sub

    Private Sub CmdFX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        Dim frm As New FrmAnaliticalFilter
        frm.ShowDialog()
        ' The filter dialog leaves its expression in gSoAPAnalyticalFilter, which is read only
        ' after ShowDialog returns.
        txtCondition.Text = gSoAPAnalyticalFilter
        frm.Dispose()
    End Sub

    Private Sub lstSelFlds_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSelFlds.SelectedIndexChanged, lstSelFlds.Click, ChkSelectAll.Click
        ' The grid is rebuilt from scratch on every change, so checking 2 of 5 fields always
        ' yields exactly 2 rows in list order.
        DataGridView1.Rows.Clear()
        Dim lrowIndex As Integer = 1
        Dim lrowCount As Integer = 0

        For lrowCount = 0 To lstSelFlds.Items.Count - 1
            If lstSelFlds.GetItemChecked(lrowCount) = True Then
                ' Rows.Add returns the new row's index, which addresses the cells below; column 0
                ' holds the field name, columns 1 and 2 start True and columns 3 to 5 start False.
                lrowIndex = DataGridView1.Rows.Add()
                DataGridView1.Rows.Item(lrowIndex).Cells(0).Value = lstSelFlds.Items(lrowCount)
                DataGridView1.Rows.Item(lrowIndex).Cells(1).Value = True
                DataGridView1.Rows.Item(lrowIndex).Cells(2).Value = True
                DataGridView1.Rows.Item(lrowIndex).Cells(3).Value = False
                DataGridView1.Rows.Item(lrowIndex).Cells(4).Value = False
                DataGridView1.Rows.Item(lrowIndex).Cells(5).Value = False
            End If
        Next
    End Sub

    Private Sub cboMISDate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMISDate.SelectedIndexChanged
        Try
            Dim ls_SQLString As Object
            Dim ls_Min As Object
            Dim ls_Max As Object
            If Svr_sCAAT_Active = False Then
                ' The column and table names are wrapped in square brackets in the SQL, so a name
                ' containing "]" would end the identifier early and is rejected before any query
                ' runs.
                If InStr(CStr(sender.text), "]") > 0 OrElse InStr(tabname, "]") > 0 Then
                    Exit Sub
                End If

                ls_SQLString = "select min([" & sender.text & "]),max([" & sender.text & "]) from [" & tabname & "]"

                Dim ledb As OleDbConnection
                ' Demo mode reads the bundled Access database, otherwise the workbook at path s is
                ' opened as an Excel source whose first row holds the headers.
                If gREeCAATDemo = True Then
                    ledb = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    ledb = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                End If
                Using ledb
                    ledb.Open()
                    Dim lcmd As New OleDbCommand(ls_SQLString, ledb)
                    lcmd.CommandType = CommandType.Text
                    Using LdbRdr As OleDbDataReader = lcmd.ExecuteReader
                        ' The aggregate query returns a single row, so the loop leaves that row's
                        ' minimum and maximum in ls_Min and ls_Max.
                        While LdbRdr.Read
                            ls_Min = LdbRdr.Item(0)
                            ls_Max = LdbRdr.Item(1)
                        End While
                        LdbRdr.Close()
                    End Using
                    lcmd.Cancel()
                    ledb.Close()
                End Using
            End If
        Catch EX As Exception

        End Try
    End Sub
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            ' Releases the COM reference to the Excel object, and the Finally block forces a
            ' garbage collection whether or not the release succeeded.
            Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    Private Sub Rb_ExcelSheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        ' CheckedChanged fires on both checking and unchecking, so the sheet location dialog opens
        ' only when the option becomes checked.
        If Rb_ExcelSheet.Checked = True Then
            Dim frm As New Frm_ExcelSheet_Location
            frm.ShowDialog()
            frm.Dispose()
        ElseIf Rb_ResultForm.Checked = True Then
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' The Using block disposes the tip form once its modal dialog closes.
        Using lobjfrm_DataSampling As New Frm_TipOftheDay
            lobjfrm_DataSampling.ShowDialog()
        End Using

    End Sub

End Class
