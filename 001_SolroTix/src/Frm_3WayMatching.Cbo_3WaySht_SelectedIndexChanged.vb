' Handles two events of the three-way matching form. Choosing a worksheet in the third-sheet combo
' reads that sheet's header row and fills Lst_3WayFld, Lst_SF_3_ThdFld and AryThirdFldList. It
' also sets ThdFld, ThdTable and Validation3 for later use. For another workbook, the sheet is
' first copied into workbook Cp. Clicking the equals button adds a "pf.[x] = sf.[y] AND " clause
' to the running AItem text when both fields' types match. Option Compare Text makes the string
' equality checks here ignore case.
Option Compare Text

Imports Microsoft.Office.Interop
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports System.Math

Partial Public Class Frm_3WayMatching
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Picking the placeholder item exits before anything is cleared, so the previously loaded
    ''' field lists stay as they were.
    ''' </summary>
    Private Sub Cbo_3WaySht_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_3WaySht.SelectedIndexChanged
        Try
            If Rb_FromActiveWorkbook.Checked = True Then
                Try
                    If Cbo_3WaySht.SelectedItem.ToString = "--Please select worksheet--" Then
                        Exit Sub
                    Else
                        Lst_3WayFld.Items.Clear()
                        Lst_SF_3_ThdFld.Items.Clear()

                        ThdFld = Cbo_3WaySht.SelectedItem.ToString
                        ThdTable = ThdFld
                        AryThirdFldList.Clear()
                        Try
                            ' col3 is the index of the last used column, not a count. For example,
                            ' a used range that starts at column 3 and spans 4 columns gives
                            ' 3+4-1=6, so row 1 is scanned from column 1 to column 6.
                            Dim col3 As Object = Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).UsedRange.Columns.Count - 1
                            ' Validation3 takes the used range's row count, which includes the
                            ' header row.
                            Validation3 = Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).UsedRange.Rows.Count
                            For k3 = 1 To col3
                                ' Only non-empty header cells are added. Each one goes to all
                                ' three lists, so the lists stay aligned position by position.
                                If Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).Cells(1, k3).value Is Nothing = False Then
                                    Lst_3WayFld.Items.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).Cells(1, k3).value)
                                    Lst_SF_3_ThdFld.Items.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).Cells(1, k3).value)
                                    AryThirdFldList.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).Cells(1, k3).value)
                                End If
                            Next
                        Catch ex As Exception

                        End Try

                    End If
                Catch ex As Exception

                End Try

            ElseIf Rb_FromAnotherWorkBook.Checked = True Then
                Dim ThdSht As String = Nothing
                Try
                    If Cbo_3WaySht.SelectedItem.ToString = "--Please select worksheet--" Then
                        Exit Sub
                    Else
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        Dim ShtName As String = Nothing

                        ' When ActiveSheetName equals Cp, that workbook is only activated.
                        ' Otherwise the file at xDirect & ActiveSheetName is opened, the chosen
                        ' sheet is copied after AVSheet in Cp, and the source workbook is closed.
                        If ActiveSheetName = Cp Then
                            Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                        Else
                            Globals.ThisAddIn.Application.Workbooks.Open(xDirect & ActiveSheetName)
                            ShtName = Cbo_3WaySht.SelectedItem.ToString
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(ShtName).Select()
                            Globals.ThisAddIn.Application.Sheets(ShtName).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(ShtName).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                            Globals.ThisAddIn.Application.Workbooks(ActiveSheetName).Close()
                        End If

                        ' After a copy the new sheet is the active one, so its name is read back
                        ' here. Excel may give it a different name from the source sheet.
                        CopiedSheet = Globals.ThisAddIn.Application.ActiveSheet.Name
                        ' ShtNo keeps a record of each sheet name taken from the active sheet
                        ' here.
                        ShtNo.Add(CopiedSheet)
                        ' ThdSht is set only on the copy branch, because ShtName stays Nothing
                        ' when Cp is simply activated.
                        If ShtName IsNot Nothing Then ThdSht = CopiedSheet
                    End If
                Catch ex As Exception

                End Try

                ' This block runs even if the open or copy step failed. In that case ThdSht is
                ' still Nothing and the selected sheet name is used as it is.
                Try
                    Lst_3WayFld.Items.Clear()
                    Lst_SF_3_ThdFld.Items.Clear()

                    ThdFld = Cbo_3WaySht.SelectedItem.ToString
                    If ThdSht IsNot Nothing Then ThdFld = ThdSht
                    ThdTable = ThdFld
                    AryThirdFldList.Clear()
                    Try
                        Dim col3 As Object = Globals.ThisAddIn.Application.Worksheets(ThdFld).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets(ThdFld).UsedRange.Columns.Count - 1
                        Validation3 = Globals.ThisAddIn.Application.Worksheets(ThdFld).UsedRange.Rows.Count
                        For k3 = 1 To col3
                            If Globals.ThisAddIn.Application.Worksheets(ThdFld).Cells(1, k3).value Is Nothing = False Then
                                Lst_3WayFld.Items.Add(Globals.ThisAddIn.Application.Worksheets(ThdFld).Cells(1, k3).value)
                                Lst_SF_3_ThdFld.Items.Add(Globals.ThisAddIn.Application.Worksheets(ThdFld).Cells(1, k3).value)
                                AryThirdFldList.Add(Globals.ThisAddIn.Application.Worksheets(ThdFld).Cells(1, k3).value)
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                Catch ex As Exception

                End Try
            End If

            'Autocheck all fields in AP table
            If Lst_SF_3_ThdFld_SelectAll.Checked = True Then
                ' Unchecking first means the next line always changes the checkbox state. Its
                ' change handler therefore fires even when it was already checked, so the newly
                ' loaded fields get selected.
                Lst_SF_3_ThdFld_SelectAll.Checked = False
            End If
            Lst_SF_3_ThdFld_SelectAll.Checked = True
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Btn_Equal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Equal.Click
        ' Both selected fields are looked up in their type dictionaries. TyrpReturn then converts
        ' each result before the two are compared.
        Dim SecDT = RelSecFlds(Lst_SecFld.SelectedItem)
        Dim PrimDT = RelPriFlds(Lst_PriFld.SelectedItem)

        SecDT = TyrpReturn(SecDT)
        PrimDT = TyrpReturn(PrimDT)

        ' Every selected primary field is appended to ArySample on each click, including clicks
        ' that end in a duplicate exit or a type mismatch.
        For Each item In Lst_PriFld.SelectedItems
            ArySample.Add(item)
        Next

        If PrimDT = SecDT Then
            ' A clause that AItem already contains is not added a second time.
            If InStr(AItem, "pf.[" & Lst_PriFld.SelectedItem & "] = " & "sf.[" & Lst_SecFld.SelectedItem & "] AND ") > 0 Then
                Exit Sub
            End If
            AItem = AItem & "pf.[" & Lst_PriFld.SelectedItem & "] = " & "sf.[" & Lst_SecFld.SelectedItem & "] AND "
            ' The whole accumulated AItem string is compared with each existing list entry.
            For i = 0 To Lst_Condition.Items.Count - 1
                Try
                    If AItem = Lst_Condition.Items.Item(i) Then
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try

            Next
            ' The list always ends up with one entry holding the full AItem. For example, after
            ' two clicks it reads "pf.[A] = sf.[B] AND pf.[C] = sf.[D] AND ".
            Lst_Condition.Items.Clear()
            Lst_Condition.Items.Add(AItem)
            Exit Sub
        Else
            MessageBox.Show("Selected fields Data type mismatch", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            ' Setting DialogResult to None keeps the form open after the mismatch message.
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
    End Sub
End Class
