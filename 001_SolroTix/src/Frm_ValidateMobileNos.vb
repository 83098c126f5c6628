' Checks mobile numbers in a chosen column of the active Excel worksheet and writes a status for
' each row into a new column placed after the used range. Load fills the picker with numeric or
' money fields from gCFOrderFields. OK maps the chosen name to its 1-based position, reads that
' sheet column, strips optional prefixes and labels each data row. When extraction is ticked, a
' second column holds the cleaned number, the sheet is filtered to Valid rows, those rows are
' copied to a new sheet, and both helper columns are deleted from the source. The class fields
' carry column positions and the source sheet name from the validation loop into the extraction
' block, so that loop must run first.
Option Compare Text
Imports Microsoft.Office.Tools
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms
Imports System.Data.OleDb
Public Class Frm_ValidateMobileNos
    Dim Cp As String = Nothing
    ''' <summary>
    ''' 1-based sheet column of the chosen field, taken from its index in gCFOrderFields, so that
    ''' list's order is assumed to match the sheet's columns from A onward.
    ''' </summary>
    Dim FldPos As Integer = 0
    ''' <summary>
    ''' These two counts are used as the last row and last column, which holds only when the used
    ''' range starts at A1; the helper columns go at LastCol_Position + 1 and + 2.
    ''' </summary>
    Dim TotUsed_Rows As Integer = 0
    Dim LastCol_Position As Integer = 0
    Dim ChkColName As String = Nothing
    ''' <summary>
    ''' Being a field, this keeps the last cleaned number from one row to the next rather than
    ''' resetting per row.
    ''' </summary>
    Dim Ext_MobileNo As String = Nothing
    ''' <summary>
    ''' Source sheet name, recorded after validation so the extraction step can return to it after a
    ''' new sheet becomes active.
    ''' </summary>
    Dim ActShtName As String = Nothing
    Private Sub Frm_ValidateMobileNos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If eCAAT_Pro_SelectState Then
            QuickTip = "Validate Mobile Nos."
        Else
            QuickTip = "Validate Mobile Nos."
        End If

        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        ' Index 0 is a placeholder that OK rejects; a field listed in both gCFNum and gCFMoney is
        ' added twice.
        Cbo_GSTINField.Items.Clear()
        Cbo_GSTINField.Items.Add("--Please Select Column Name--")
        For s As Integer = 0 To gCFOrderFields.Count - 1
            If gCFNum.Contains(gCFOrderFields(s).ToString) Then
                Cbo_GSTINField.Items.Add(gCFOrderFields(s).ToString)
            End If
            If gCFMoney.Contains(gCFOrderFields(s).ToString) Then
                Cbo_GSTINField.Items.Add(gCFOrderFields(s).ToString)
            End If
        Next
        Cbo_GSTINField.SelectedIndex = 0
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        If Cbo_GSTINField.SelectedIndex <= 0 Then
            MessageBox.Show("Please Select Column Name", "Validate Mobile Nos.", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Alerts and screen updates stay off until this handler returns, and are turned back on
        ' before it does.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        WINCER_PF.processThread.Show("Validating Mobile Numbers...Please Wait")
        Try
            ' If no name matches, FldPos keeps whatever value it already had.
            For k As Integer = 0 To gCFOrderFields.Count - 1
                If gCFOrderFields(k) = Cbo_GSTINField.SelectedItem.ToString() Then
                    FldPos = k + 1
                    Exit For
                End If
            Next
            TotUsed_Rows = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            LastCol_Position = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
            Try
                ' Failures here are swallowed, leaving ChkColName and the header cell unset.
                ChkColName = CheckListOfFieldName("MobileNo_Validation")
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastCol_Position + 1).Value = ChkColName
                gReSecFld = ChkColName
            Catch ex As Exception

            End Try
            Try
                If Chk_ExtractValidNos.Checked = True Then
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastCol_Position + 2).Value = "Ext_" + Cbo_GSTINField.SelectedItem.ToString()
                End If
            Catch ex As Exception

            End Try
            Try
                ' Row 1 holds headers, so data starts at row 2.
                For Rnum As Integer = 2 To TotUsed_Rows
                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(Rnum, FldPos).Value Is System.DBNull.Value Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(Rnum, LastCol_Position + 1).Value = "Invalid"
                    Else
                        Dim orgStr As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(Rnum, FldPos).Value
                        ' In VB a string equals Nothing when it is empty, so blank cells also land
                        ' here as Invalid.
                        If orgStr = Nothing Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(Rnum, LastCol_Position + 1).Value = "Invalid"
                        Else
                            ' IsNumeric accepts a leading plus sign, so "+919876543210" passes;
                            ' non-numeric rows jump to the next row and skip the extract write
                            ' below.
                            If IsNumeric(orgStr) = False Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(Rnum, LastCol_Position + 1).Value = "Invalid Format"
                                Continue For
                            Else
                                Dim ModStr As String = orgStr.Trim()
                                'Check Ignore 0
                                Try
                                    ' TrimStart strips every leading zero, so "009876543210"
                                    ' becomes "9876543210".
                                    If Chk_IgnoreZero.Checked = True Then
                                        Dim str As String = ModStr.Substring(0, 1)
                                        If str = "0" Then
                                            ModStr = ModStr.TrimStart("0")
                                        End If
                                    End If
                                Catch ex As Exception

                                End Try
                                'Check Ignore +91
                                Try
                                    If Chk_IgnorePlus91.Checked = True Then
                                        ' Example: "+919876543210" loses "+", then the leading
                                        ' "9", then the "1", leaving "9876543210". A string
                                        ' shorter than three characters makes Substring throw, and
                                        ' the catch leaves ModStr unchanged.
                                        Dim str As String = ModStr.Substring(0, 3)
                                        If str = "+91" Then
                                            ModStr = ModStr.TrimStart("+")
                                            ModStr = ModStr.TrimStart("9")
                                            ModStr = ModStr.TrimStart("1")
                                        End If
                                    End If
                                Catch ex As Exception

                                End Try
                                'Check Ignore 91
                                Try
                                    If Chk_Ignore91.Checked = True Then
                                        ' The length guard keeps a ten-digit number that happens
                                        ' to start with 91: "919876543210" (12 digits) becomes
                                        ' "9876543210", while "9198765432" is left alone. This
                                        ' runs after the zero and +91 steps, so their output feeds
                                        ' it.
                                        Dim str As String = ModStr.Substring(0, 2)
                                        If str = "91" AndAlso ModStr.Length > 10 Then
                                            ModStr = ModStr.TrimStart("9")
                                            ModStr = ModStr.TrimStart("1")
                                        End If
                                    End If
                                Catch ex As Exception

                                End Try
                                'Remove Spaces From String
                                ModStr = ModStr.Trim()
                                ' A value such as "000" with zero-stripping on ends up empty and
                                ' is marked Invalid.
                                If ModStr = Nothing Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(Rnum, LastCol_Position + 1).Value = "Invalid"
                                Else
                                    Dim strLen As Integer = Len(ModStr)
                                    ' Valid means exactly ten characters with a first digit of 6,
                                    ' 7, 8 or 9.
                                    If strLen = 10 Then
                                        Dim str As String = ModStr.Substring(0, 1)
                                        If str = "6" Or str = "7" Or str = "8" Or str = "9" Then
                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(Rnum, LastCol_Position + 1).Value = "Valid"
                                        Else
                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(Rnum, LastCol_Position + 1).Value = "Invalid FirstDigit"
                                            Continue For
                                        End If
                                    Else
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(Rnum, LastCol_Position + 1).Value = "Invalid Length"
                                        Continue For
                                    End If
                                    Ext_MobileNo = ModStr
                                End If
                            End If
                        End If
                    End If
                    ' Rows that left through Continue For never reach this write.
                    If Chk_ExtractValidNos.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(Rnum, LastCol_Position + 2).Value = Ext_MobileNo
                    End If
                Next
            Catch ex As Exception
                ' A failure inside the loop ends the handler here with settings restored, leaving
                ' the form open.
                EndProgressBar()
                MessageBox.Show(ex.Message, "Validate Mobile Nos.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            End Try
            ' Copies the formatting of the last original header onto the new status header.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastCol_Position).Select()
            Globals.ThisAddIn.Application.Selection.Copy()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastCol_Position + 1).Select()
            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteFormats, Operation:=Microsoft.Office.Interop.Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
            Globals.ThisAddIn.Application.CutCopyMode = False
            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
            ActShtName = Globals.ThisAddIn.Application.ActiveSheet.Name
        Catch ex As Exception
            EndProgressBar()
        End Try

        Try
            ' Extraction reorders the helper columns, filters to Valid rows, copies them to a new
            ' sheet and then removes the helpers from the source.
            If Chk_ExtractValidNos.Checked = True Then
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastCol_Position + 2).EntireColumn.Select()
                Globals.ThisAddIn.Application.Selection.Cut()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastCol_Position + 1).EntireColumn.Select()
                ' Cutting column +2 and inserting it at +1 swaps the pair: with LastCol_Position
                ' 10, the extract column moves from L to K and the status column from K to L.
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight)
                Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                ' Re-applies header formatting, now to the extract header sitting at +1.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastCol_Position).Select()
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastCol_Position + 1).Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteFormats, Operation:=Microsoft.Office.Interop.Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                Globals.ThisAddIn.Application.CutCopyMode = False
                Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                Dim lRow As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select()
                ' Finds the status header in row 1 by its exact text, wherever the swap left it.
                Globals.ThisAddIn.Application.Selection.Find(What:=ChkColName & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                Dim Cel_Add As String
                Cel_Add = Globals.ThisAddIn.Application.Selection.Address
                ' The result is used below as the column-letter part of cell addresses.
                Cel_Add = REMOVEALPHA(Cel_Add)
                Globals.ThisAddIn.Application.ActiveSheet.Range(Cel_Add & "1").Select()
                Globals.ThisAddIn.Application.Selection.AutoFilter()
                Dim ColB As Integer = LastCol_Position + 2
                ' Filter field numbers count from column A, so ColB points at the status column
                ' after the swap, column 12 in the example above.
                Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$" & Cel_Add & "$" & lRow & "").AutoFilter(Field:=ColB, Criteria1:="Valid")
                Try
                    Dim ShName As String = ""
                    Try
                        ' Only visible cells are copied, so the new sheet gets the header plus the
                        ' Valid rows.
                        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.SpecialCells(XlCellType.xlCellTypeVisible).Copy()
                        Dim Act_Sh As String = Globals.ThisAddIn.Application.ActiveSheet.Name
                        ShName = Act_Sh.Replace("$", "")
                        ShName = "Ext_" & ShName
                        Try
                            Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
                            Globals.ThisAddIn.Application.ActiveSheet.Paste()
                            Try
                                ' If Excel refuses the name, for example because a sheet already
                                ' has it, the current second is appended to make it different.
                                Globals.ThisAddIn.Application.ActiveSheet.Name = ShName
                            Catch Exx As Exception
                                Globals.ThisAddIn.Application.ActiveSheet.Name = ShName & "_" & Date.Now.Second.ToString
                            End Try
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                        Catch ex As Exception
                            ' On failure ShName takes the current sheet's name so the later Select
                            ' still has a sheet to go to.
                            ShName = Globals.ThisAddIn.Application.ActiveSheet.Name
                            MessageBox.Show(ex.Message, "Validate Mobile Nos.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Catch ex As Exception

                    End Try
                    Globals.ThisAddIn.Application.Sheets(ActShtName).Select()
                    ' The higher column is deleted first so that column +1 is still in place for
                    ' the second delete.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastCol_Position + 2).EntireColumn.Delete()
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastCol_Position + 1).EntireColumn.Delete()
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                    ' The workbook ends on the extracted sheet.
                    Globals.ThisAddIn.Application.Sheets(ShName).Select()
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try

        ' The normal path closes the form and then restores the settings turned off at the start.
        EndProgressBar()
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        ' Cancel restores the same settings, so closing from either button leaves Excel with
        ' alerts and screen updates on.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        ' The edition flag picks both the help file and the topic page.
        If eCAAT_Pro_SelectState Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "ValidateMobileNumbers.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "MobileNumbers.html")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' The tip form is shown modally and disposed by Using when it closes.
        Using Quick As New Frm_TipOftheDay
            Quick.ShowDialog()
        End Using
    End Sub
End Class
