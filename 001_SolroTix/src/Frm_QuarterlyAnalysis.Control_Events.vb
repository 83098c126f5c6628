' Event handlers for the quarterly analysis dialog, which runs inside the Excel add-in reached
' through Globals.ThisAddIn. Checking fields in lstSelFlds rebuilds DataGridView1, with one row of
' default option flags for each checked field. Choosing a date column queries its minimum and
' maximum over OLE DB, either from a fixed Access database in demo mode or from the workbook at
' path s. Cancel closes the form, clears both lists and turns Excel's alerts and screen updating
' back on, while other buttons open helper dialogs for filters, output location and tips.
Imports System.Data.OleDb

Partial Public Class Frm_QuarterlyAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click

        ' The modified status is kept as the text "False", not as a Boolean value.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        lstSelFlds.Items.Clear()
        DataGridView1.Rows.Clear()

        'ENABLE ALERT
        Globals.ThisAddIn.Application.DisplayAlerts = True
        ' Screen updating is restored along with alerts, so Excel redraws once the form is gone.
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        ' Help only opens when Svr_sCAAT_Active is off, and the BI selection state decides which
        ' help file supplies the same Quarterly topic.
        If Svr_sCAAT_Active = False Then
            If GlobalVariable1.eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Quarterly.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Quarterly.html")
            End If
        End If
    End Sub

    Private Sub cboMISDate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMISDate.SelectedIndexChanged
        Try
            If Svr_sCAAT_Active = False Then
                Dim minRange, maxrange As Object
                ' The selected column name and tabname are spliced into the query, so choosing
                ' Sales on table T yields select min([Sales]),max([Sales]) from [T].
                Dim v As Object = "select min([" & sender.text & "]),max([" & sender.text & "]) from [" & tabname & "]"
                Dim cnlocal As OleDb.OleDbConnection
                ' In demo mode the query runs against a fixed Access database; otherwise the
                ' workbook is read with HDR=YES, so its first row supplies the column names.
                If gREeCAATDemo = True Then
                    cnlocal = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    cnlocal = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                End If
                cnlocal.Open()
                Try
                    Dim mycommand As New OleDb.OleDbCommand(CStr(v), cnlocal)
                    mycommand.CommandType = CommandType.Text
                    Dim dr As OleDbDataReader = mycommand.ExecuteReader
                    Try
                        ' The aggregate returns a single row, so the loop keeps the one minimum
                        ' and maximum pair.
                        While dr.Read
                            minRange = dr.Item(CInt(0))
                            maxrange = dr.Item(CInt(1))
                        End While
                    Finally
                        ' The nested Finally blocks close the reader and then the connection, even
                        ' when the query throws.
                        dr.Close()
                    End Try
                    mycommand.Cancel()
                Finally
                    cnlocal.Close()
                End Try
            End If
        Catch ex As Exception

        End Try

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
        ' Under OptAll the bounds are not used, so they are disabled.
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub

    Private Sub OptRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True
        txtTo.Enabled = True
        ' Both bounds are capped at gCFTotalRows and start at the full span, for example 1 to 250
        ' when there are 250 rows.
        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows
    End Sub

    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        Dim FrmX As New FrmAnaliticalFilter
        FrmX.ShowDialog()
        ' The filter dialog returns its result through gSoAPAnalyticalFilter, which is read after
        ' the modal dialog closes.
        txtCondition.Text = gSoAPAnalyticalFilter
        FrmX.Dispose()
    End Sub

    Private Sub lstSelFlds_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSelFlds.SelectedIndexChanged, lstSelFlds.Click, ChkSelectAll.Click
        ' The grid is rebuilt on every change, click or Select All click, so its rows follow the
        ' checked fields in list order.
        DataGridView1.Rows.Clear()
        Dim iRowCount As Integer = 1
        For i As Integer = 0 To lstSelFlds.Items.Count - 1
            If lstSelFlds.GetItemChecked(i) = True Then
                ' Rows.Add returns the index of the new row; columns 1 and 2 default to True and
                ' columns 3 to 5 to False.
                iRowCount = DataGridView1.Rows.Add()
                DataGridView1.Rows(iRowCount).Cells(0).Value = lstSelFlds.Items(i)
                DataGridView1.Rows(iRowCount).Cells(1).Value = True
                DataGridView1.Rows(iRowCount).Cells(2).Value = True
                DataGridView1.Rows(iRowCount).Cells(3).Value = False
                DataGridView1.Rows(iRowCount).Cells(4).Value = False
                DataGridView1.Rows(iRowCount).Cells(5).Value = False
            End If
        Next
    End Sub


    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            ' The collection in Finally runs whether or not the release throws.
            GC.Collect()
        End Try
    End Sub

    Private Sub Rb_ExcelSheet_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        ' CheckedChanged also fires when the option is unchecked, so the location dialog opens
        ' only when it becomes checked.
        If Rb_ExcelSheet.Checked = True Then
            Dim frmApp As New Frm_ExcelSheet_Location
            frmApp.ShowDialog()
            frmApp.Dispose()
        ElseIf Rb_ResultForm.Checked = True Then

        End If
    End Sub


    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using FrmApp As New Frm_TipOftheDay
            FrmApp.ShowDialog()
        End Using
    End Sub


End Class
