' Once a secondary worksheet is chosen on the join form, this code fills the form's
' secondary-field lists. The active handler opens the workbook at xDirect & ActiveSheetName,
' copies the chosen sheet into workbook Cp after GlobalVariable1.AVSheet, and records the copy's
' name in CopiedSheet and GlobalVariable1.ShtNo. It then reads the copy's header row through Excel
' interop and its column names through the OLE DB schema of the file in GlobalVariable1.s. When
' both give the same count, the header text wins. The older method does the same against a sheet
' named in cboJoinSecFiles, without copying.
Option Compare Text

Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Data.OleDb

Partial Public Class FrmJoinFiles
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Only the header cells fill the lists here; the OLE DB tables schema is fetched but not used
    ''' for them. Validation1 receives the sheet's used row count.
    ''' </summary>
    Private Sub cboJoinSecFiles_SelectedIndexChanged_Old(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim arrTempFld As New ArrayList
        '//Populate Active sheet Fields in AIO
        Try
            Dim LC, LR
            ' UsedRange's column count bounds the scan, and blank header cells are skipped, so
            ' with headers in A, B and D the loop visits 4 columns and keeps 3 names.
            LC = Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).UsedRange.Columns.Count

            Validation1 = Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).UsedRange.Rows.Count
            For LR = 1 To LC
                If Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).Cells(1, LR).value IsNot Nothing Then
                    arrTempFld.Add(Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).Cells(1, LR).value)
                End If
            Next
        Catch ex As Exception
        End Try

        Dim arrFlds As ArrayList
        Dim objcnx As OleDbConnection
        Dim dttables, dtfields As DataTable
        Dim i As Int32
        Try
            '//Secondary File''
            arrFlds = New ArrayList
            lstJoinSecFlds.Items.Clear()
            cboAccuSec.Items.Clear()
            lstAccuSecFlds.Items.Clear()
            objcnx = New OleDbConnection
            dttables = New DataTable
            dtfields = New DataTable
            ' HDR=YES makes the provider treat the first row as column names; the file read is
            ' GlobalVariable1.s, whatever workbook the sheet list came from.
            objcnx = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            objcnx.Open()
            dttables = objcnx.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object(2) {})

            GlobalVariable1.setabname = cboJoinSecFiles.SelectedItem
            ' OLE DB names an Excel worksheet table with a trailing $ and needs quotes when the
            ' name has a space: "Sheet1" becomes Sheet1$, "Sales Data" becomes 'Sales Data$'.
            If GlobalVariable1.setabname.Contains(" ") Then
                GlobalVariable1.setabname = "'" + GlobalVariable1.setabname + "$'"
            Else
                GlobalVariable1.setabname = GlobalVariable1.setabname + "$"
            End If

            'Display fields in the selected table
            Dim LC1, LR1
            LC1 = Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).UsedRange.Columns.Count

            For LR1 = 1 To LC1
                If Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).Cells(1, LR1).value IsNot Nothing Then
                    lstJoinSecFlds.Items.Add(Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).Cells(1, LR1).value)
                    lstAccuSecFlds.Items.Add(Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).Cells(1, LR1).value)
                    arrFlds.Add(Globals.ThisAddIn.Application.Worksheets(cboJoinSecFiles.SelectedItem.ToString).Cells(1, LR1).value)
                End If
            Next

            ' TrimEnd strips only trailing $ characters, so Sheet1$ shows as Sheet1 but 'Sales
            ' Data$' ends in a quote and is shown unchanged.
            cboAccuSec.Items.Add(GlobalVariable1.setabname.TrimEnd("$"))
            cboAccuSec.SelectedIndex = 0

            objcnx.Close()
            buttonOK.Enabled = True

            ' Both lists are rebuilt from arrTempFld as text via ToString only when the two counts
            ' agree.
            If arrFlds.Count = arrTempFld.Count Then
                lstJoinSecFlds.Items.Clear()
                lstAccuSecFlds.Items.Clear()
                For i = 0 To arrTempFld.Count - 1
                    lstJoinSecFlds.Items.Add(arrTempFld(i).ToString)
                    lstAccuSecFlds.Items.Add(arrTempFld(i).ToString)
                Next
            End If
            chk_SelectAllSecondaryFields.Checked = True
            chk_SelectAllPrimaryFields.Checked = True
            '//Select All AIO fields
            For I = 0 To lstAccuPriFlds.Items.Count - 1
                lstAccuPriFlds.SetSelected(I, True)
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Cbo_SecFile_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cbo_SecFile.SelectedIndexChanged
        Try
            ' Under Option Compare Text this test ignores case. Choosing the placeholder skips the
            ' copy, but the steps below still run with whatever CopiedSheet already holds.
            If Cbo_SecFile.SelectedItem.ToString = "-Please select worksheet-" Then
            Else
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False

                Globals.ThisAddIn.Application.Workbooks.Open(xDirect & ActiveSheetName)

                Dim ws5 As String = Nothing
                Try

                    ws5 = Cbo_SecFile.SelectedItem.ToString
                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(ws5).Select()
                    Globals.ThisAddIn.Application.Sheets(ws5).Activate()

                    ' The copy lands right after GlobalVariable1.AVSheet in workbook Cp and
                    ' becomes Excel's active sheet, which is why its name is read from ActiveSheet
                    ' afterwards; Excel may rename it, for example with a "(2)" suffix, if Cp
                    ' already has that name.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(ws5).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(GlobalVariable1.AVSheet))
                Finally
                    ' The workbook is closed by the same name it was opened under, once the copy
                    ' is done or has failed.
                    Globals.ThisAddIn.Application.Workbooks(ActiveSheetName).Close()
                End Try
                CopiedSheet = Globals.ThisAddIn.Application.ActiveSheet.Name
                GlobalVariable1.ShtNo.Add(CopiedSheet)
            End If
        Catch ex As Exception
            ' After a failed open or copy, CopiedSheet is Nothing, so Worksheets(CopiedSheet)
            ' below throws into its empty Catch, and setabname.Contains throws before buttonOK is
            ' re-enabled, leaving OK disabled.
            CopiedSheet = Nothing
            buttonOK.Enabled = False
        End Try

        Dim arrTempFld As New ArrayList
        '//Populate Active sheet Fields in AIO
        Try
            Dim LC, LR
            LC = Globals.ThisAddIn.Application.Worksheets(CopiedSheet).UsedRange.Columns.Count
            For LR = 1 To LC
                If Globals.ThisAddIn.Application.Worksheets(CopiedSheet).Cells(1, LR).value IsNot Nothing Then
                    arrTempFld.Add(Globals.ThisAddIn.Application.Worksheets(CopiedSheet).Cells(1, LR).value)
                End If
            Next
        Catch ex As Exception
        End Try


        Dim arrFlds As ArrayList
        Dim objcnx As OleDbConnection
        Dim dttables, dtfields As DataTable
        Dim i As Int32
        Dim j As Int32
        Try
            '//Secondary File''
            arrFlds = New ArrayList
            lst_SecFld.Items.Clear()
            cboAccuSec.Items.Clear()
            lstAccuSecFlds.Items.Clear()
            objcnx = New OleDbConnection
            dttables = New DataTable
            dtfields = New DataTable
            objcnx = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            objcnx.Open()
            ' An all-empty restriction array returns every table the provider sees in the file.
            dttables = objcnx.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object(2) {})

            GlobalVariable1.setabname = CopiedSheet
            If GlobalVariable1.setabname.Contains(" ") Then
                GlobalVariable1.setabname = "'" + GlobalVariable1.setabname + "$'"
            Else
                GlobalVariable1.setabname = GlobalVariable1.setabname + "$"
            End If

            ' The third restriction filters by table name, giving one row per column of the copied
            ' sheet with its COLUMN_NAME and DATA_TYPE.
            dtfields = objcnx.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, GlobalVariable1.setabname, Nothing})
            cboAccuSec.Items.Add(GlobalVariable1.setabname.TrimEnd("$"))
            cboAccuSec.SelectedIndex = 0

            For j = 0 To dtfields.Rows.Count - 1
                ' i is still 0 here, so this test looks at the first schema table's type for every
                ' column.
                If dttables.Rows(i)("TABLE_TYPE").ToString = "TABLE" Then
                    ' Every listed group adds the name to the same three places; a DATA_TYPE
                    ' outside all groups drops the column, which makes arrFlds shorter than the
                    ' header list.
                    Select Case dtfields.Rows(j)("DATA_TYPE")
                        Case 130, 201, 129, 202
                            lst_SecFld.Items.Add(dtfields.Rows(j)("COLUMN_NAME").ToString)
                            lstAccuSecFlds.Items.Add(dtfields.Rows(j)("COLUMN_NAME").ToString)
                            arrFlds.Add(dtfields.Rows(j)("COLUMN_NAME").ToString)
                        Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                            lst_SecFld.Items.Add(dtfields.Rows(j)("COLUMN_NAME").ToString)
                            lstAccuSecFlds.Items.Add(dtfields.Rows(j)("COLUMN_NAME").ToString)
                            arrFlds.Add(dtfields.Rows(j)("COLUMN_NAME").ToString)
                        Case 7, 133, 135, 131
                            lst_SecFld.Items.Add(dtfields.Rows(j)("COLUMN_NAME").ToString)
                            lstAccuSecFlds.Items.Add(dtfields.Rows(j)("COLUMN_NAME").ToString)
                            arrFlds.Add(dtfields.Rows(j)("COLUMN_NAME").ToString)
                        Case 6
                            lst_SecFld.Items.Add(dtfields.Rows(j)("COLUMN_NAME").ToString)
                            lstAccuSecFlds.Items.Add(dtfields.Rows(j)("COLUMN_NAME").ToString)
                            arrFlds.Add(dtfields.Rows(j)("COLUMN_NAME").ToString)
                    End Select
                End If
            Next
            objcnx.Close()
            buttonOK.Enabled = True

            ' On a count mismatch the provider's column names stay in the lists instead of the
            ' header cell text.
            If arrFlds.Count = arrTempFld.Count Then
                lst_SecFld.Items.Clear()
                lstAccuSecFlds.Items.Clear()
                For i = 0 To arrTempFld.Count - 1
                    lst_SecFld.Items.Add(arrTempFld(i).ToString)
                    lstAccuSecFlds.Items.Add(arrTempFld(i).ToString)
                Next
            End If

            ' Setting the box to False first makes the later True a real change, so CheckedChanged
            ' fires even if it was already checked.
            Try
                chk_SelectAllSecondaryFields.Checked = False
            Catch ex As Exception
            End Try

            Try
                chk_SelectAllSecondaryFields.Checked = True
            Catch ex As Exception
            End Try
            chk_SelectAllPrimaryFields.Checked = True
            '//Select All AIO fields
            For I = 0 To lstAccuPriFlds.Items.Count - 1
                lstAccuPriFlds.SetSelected(I, True)
            Next
        Catch ex As Exception
        Finally
            ' The connection is closed on every path; objcnx is Nothing only if the failure came
            ' before it was created, and closing an already closed OleDbConnection has no effect.
            If objcnx IsNot Nothing Then objcnx.Close()
        End Try
    End Sub

End Class
