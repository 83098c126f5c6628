' Form code for a three-way matching dialog in an Excel add-in. Cancel closes the form and turns
' Excel alerts and screen updating back on. Help opens a topic from one of three help files,
' chosen by global state. Choosing a secondary worksheet refills the third-sheet combo and reads
' that sheet's header row into two field lists and a shared field array. In multiple-workbook
' mode, the chosen sheet is first copied from another workbook into the workbook named by Cp,
' after AVSheet. Each stage sits in its own Try with an empty Catch, so a failing stage is skipped
' and later stages still run.
Option Compare Text
#Region "Imports"
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop

#End Region
Partial Public Class Frm_3WayMatching
    Inherits System.Windows.Forms.Form

#Region "Declaration"
    ''' <summary>
    ''' Prefixed to ActiveSheetName to build the path of the workbook opened in multiple-workbook
    ''' mode.
    ''' </summary>
    Dim xDirect As Object

#End Region
#Region "All Button Event"
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
        ' Undoes the settings the multiple-workbook branch switches off; no other code in this
        ' class turns them back on.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' BI state is tested before Pro, so BI's help file wins if both flags are true.
        If GlobalVariable1.eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ThreeWayMatching.html")
        ElseIf GlobalVariable1.eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "ThreeWayMatching.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ThreeWayMatching.html")

        End If
    End Sub
#End Region
#Region "Combo Box Event"
    Private Sub Cbo_SecSht_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_SecSht.SelectedIndexChanged
        Try
            If (Rb_FromActiveWorkbook.Checked = True) Then
                Try
                    ' Option Compare Text makes this placeholder test case-insensitive.
                    If Cbo_SecSht.SelectedItem.ToString = "--Please select worksheet--" Then Exit Sub
                    Cbo_3WaySht.Items.Clear() : Cbo_3WaySht.Items.Add("--Please select worksheet--")
                    SecFld = Cbo_SecSht.SelectedItem.ToString
                    GlobalVariable1.SecTable = SecFld : lst1.Clear() : MySource1.Clear()
                    For Col As Integer = 0 To GlobalVariable1.AvailableSheets.Count - 1
                        Dim getsheet As String = CType(GlobalVariable1.AvailableSheets(Col), String)
                        ' A name such as 'Sales$' becomes Sales, so combo items match the plain
                        ' worksheet names used later.
                        getsheet = getsheet.Replace("$", "") : getsheet = getsheet.Replace("'", "")
                        Cbo_3WaySht.Items.Add(getsheet) : lst1.Add(getsheet)
                    Next
                    'auto complete worksheet
                    Cbo_3WaySht.Items.Remove(GlobalVariable1.AVSheet)
                    ' Keeps the primary and secondary sheets out of the choices, but lst1 still
                    ' holds them, so auto-complete can still suggest them.
                    Cbo_3WaySht.Items.Remove(SecFld)
                    Try
                        ' MySource1 was cleared above, so repeated selections do not pile up
                        ' duplicate suggestions.
                        MySource1.AddRange(lst1.ToArray)
                        'MySource1 is the custom source for the combobox
                        Cbo_3WaySht.AutoCompleteCustomSource = MySource1
                        Cbo_3WaySht.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                        Cbo_3WaySht.AutoCompleteSource = AutoCompleteSource.CustomSource
                    Catch ex As Exception

                    End Try
                Catch ex As Exception
                End Try

                ' Runs even if the block above failed, which leaves the combo on the placeholder.
                Cbo_3WaySht.SelectedIndex = 0


                'get columns name if tick from active workbook
                Try
                    Dim Value3 As String = Nothing
                    Lst_SecFld.Items.Clear()
                    Lst_SF_3_SecFld.Items.Clear()
                    Value3 = Cbo_SecSht.SelectedItem.ToString
                    ArySecondaryFldList.Clear()
                    Try
                        Dim col3, i3 As Object
                        ' Last used column: for a used range of C1:F10 this is 3+4-1=6, so columns
                        ' 1 to 6 of row 1 are scanned and empty A and B are skipped. Validation2
                        ' gets 10, the used-range row count including the header.
                        col3 = Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).UsedRange.Columns.Count - 1
                        Validation2 = Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).UsedRange.Rows.Count
                        For i3 = 1 To col3
                            ' Blank header cells are skipped in all three collections, so their
                            ' positions stay aligned.
                            If Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).cells(1, i3).value Is Nothing Then
                            Else
                                Lst_SecFld.Items.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).cells(1, i3).value)
                                Lst_SF_3_SecFld.Items.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).cells(1, i3).value)
                                ArySecondaryFldList.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).cells(1, i3).value)
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                Catch ex As Exception

                End Try
                'end get field
            ElseIf (Rb_FromMultipleWorkBook.Checked = True) Then
                Dim SecSht As String = Nothing
                Try
                    If Cbo_SecSht.SelectedItem.ToString = "--Please select worksheet--" Then Exit Sub
                    ' Stays off after this handler ends; only cmdCancel restores it.
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Dim SelSheet As String = Nothing
                    ' When the source is Cp itself, nothing is copied and SelSheet stays Nothing,
                    ' so SecFld later falls back to the combo text.
                    If ActiveSheetName = Cp Then
                        Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                    Else
                        Globals.ThisAddIn.Application.Workbooks.Open(xDirect & ActiveSheetName)
                        SelSheet = Cbo_SecSht.SelectedItem.ToString
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SelSheet).Select()
                        Globals.ThisAddIn.Application.Sheets(SelSheet).Activate()
                        ' Excel activates the new copy, which is why ActiveSheet.Name below gives
                        ' the copy's name. That name can differ from SelSheet if the name already
                        ' exists in Cp.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SelSheet).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                        Globals.ThisAddIn.Application.Workbooks(ActiveSheetName).Close()
                    End If
                    ' In the Cp branch this records whichever sheet of Cp is active, not
                    ' necessarily the selected one.
                    CopiedSheet = Globals.ThisAddIn.Application.ActiveSheet.Name
                    GlobalVariable1.ShtNo.Add(CopiedSheet)
                    If SelSheet IsNot Nothing Then SecSht = CopiedSheet


                Catch ex As Exception

                End Try
                Try
                    Dim Value3 As String = Nothing
                    Lst_SecFld.Items.Clear()
                    Lst_SF_3_SecFld.Items.Clear()
                    Value3 = Cbo_SecSht.SelectedItem.ToString
                    SecFld = Cbo_SecSht.SelectedItem.ToString
                    ' Redirects the header read to the copied sheet in Cp, because the source
                    ' workbook has been closed.
                    If SecSht IsNot Nothing Then SecFld = SecSht
                    GlobalVariable1.SecTable = SecFld
                    ArySecondaryFldList.Clear()
                    Try
                        Dim col3, i3 As Object
                        col3 = Globals.ThisAddIn.Application.Worksheets(SecFld).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets(SecFld).UsedRange.Columns.Count - 1
                        Validation2 = Globals.ThisAddIn.Application.Worksheets(SecFld).UsedRange.Rows.Count
                        For i3 = 1 To col3
                            If Globals.ThisAddIn.Application.Worksheets(SecFld).cells(1, i3).value Is Nothing Then
                            Else
                                Lst_SecFld.Items.Add(Globals.ThisAddIn.Application.Worksheets(SecFld).cells(1, i3).value)
                                Lst_SF_3_SecFld.Items.Add(Globals.ThisAddIn.Application.Worksheets(SecFld).cells(1, i3).value)
                                ArySecondaryFldList.Add(Globals.ThisAddIn.Application.Worksheets(SecFld).cells(1, i3).value)
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                Catch ex As Exception
                End Try
            End If
            ' Setting Checked to its current value raises no CheckedChanged, so it is cleared
            ' first to force the select-all handling over the new field list.
            If Lst_SF_3_SecFld_SelectAll.Checked = True Then : Lst_SF_3_SecFld_SelectAll.Checked = False : End If
            Lst_SF_3_SecFld_SelectAll.Checked = True
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
