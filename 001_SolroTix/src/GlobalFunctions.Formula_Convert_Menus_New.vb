' Menu commands that change the active Excel workbook: replacing formulas with their values,
' wrapping a column's cells in a typed formula, opening an HTML form, and setting number formats
' (zero padding, "0", "@", "m/d/yyyy"). Every command except the HTML one first saves a copy of
' the workbook into a per-user UndoFiles folder and stores its name and path in the shared
' UndoFileName and UndoFileLocation fields. It then asks the user to confirm and applies the
' change to the active sheet or the selection. Most paths end with a call to
' eCAAT_UpdateMostUsedFunctions under a fixed label. Errors are swallowed without a message, and
' where screen updating or alerts were turned off, they are turned back on.
Option Compare Text
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports PRISAREX_PF
Partial Public Class GlobalFunctions
    Public Shared Sub Mnu_FormulaToValues_Click_new()
        ' Both shared undo fields are cleared first, so a path from an earlier command is not left
        ' behind; if the backup step throws partway, they keep only what was set before the
        ' failure, for instance UndoFileName set while UndoFileLocation stays Nothing.
        UndoFileLocation = Nothing
        UndoFileName = Nothing
        Try
            Dim UndoFileDirectory As String = Nothing

            UndoFileDirectory = "C:\ProgramData\PRISAREX\eCAAT\" & System.Environment.UserName & "\UndoFiles"
            UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            ' The pattern matches only the last dot, so "Sales.Q1.xlsx" splits into "Sales.Q1" and
            ' "xlsx"; a name with no dot gives a single element, strFname(1) then throws, and no
            ' backup is made.
            Dim strFname() = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            ' The part before the last dot gets "_undo" plus date and time parts, and the text
            ' after that dot is used as the extension. This keeps backups from separate runs
            ' apart.
            strFname(0) = strFname(0) & "_undo" & Date.Now.ToString("yyyyMMdd") & "_" & Date.Now.Hour & "_" & Date.Now.Minute & "_" & Date.Now.Second
            ' Any file of that exact name is removed first; File.Delete does not throw when the
            ' file is absent. Every error in this block is swallowed, so the conversion still runs
            ' without a backup.
            System.IO.File.Delete(UndoFileDirectory & "\" & strFname(0) & "." & strFname(1))
            UndoFileLocation = UndoFileDirectory + "\" + strFname(0) + "." + strFname(1) + ""
            ' SaveCopyAs writes the copy while the open workbook keeps its own name and path, so
            ' the user goes on editing the original.
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
        Catch ex As Exception
        End Try
        Try
            If MessageBox.Show("This function converts the formula value to normal values. " + ControlChars.CrLf + " Undo Options is not possible. Do you want to continue?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                ' Screen updating and alerts stay off only for the copy and paste; they are turned
                ' back on both after it and in the Catch.
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                ' Copying the used range and pasting only values onto the same range replaces each
                ' formula on the active sheet with its current result, e.g. =A1*2 showing 10
                ' becomes the constant 10; other sheets are untouched.
                With Globals.ThisAddIn.Application.ActiveSheet.UsedRange
                    .Copy()
                    .PasteSpecial(Excel.XlPasteType.xlPasteValues)
                End With
                ' Ends copy mode so the copied range is no longer marked.
                Globals.ThisAddIn.Application.CutCopyMode = False
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
            End If
        Catch wx As Exception
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End Try
        ' Usage is recorded whether the user answered Yes or No, and even after an error.
        eCAAT_UpdateMostUsedFunctions("Formula To Values")
    End Sub
    Public Shared Sub Mnu_ApplyFormulaToCells_Click_new()
        UndoFileLocation = Nothing
        UndoFileName = Nothing
        Try
            Dim UndoFileDirectory As String = Nothing
            UndoFileDirectory = "C:\ProgramData\PRISAREX\eCAAT\" & System.Environment.UserName & "\UndoFiles"
            UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Dim strFname() = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            strFname(0) = strFname(0) & "_undo" & Date.Now.ToString("yyyyMMdd") & "_" & Date.Now.Hour & "_" & Date.Now.Minute & "_" & Date.Now.Second
            System.IO.File.Delete(UndoFileDirectory & "\" & strFname(0) & "." & strFname(1))
            UndoFileLocation = UndoFileDirectory + "\" + strFname(0) + "." + strFname(1) + ""
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
        Catch ex As Exception
        End Try
        Try
            ' Screen updating is off from here, so each exit below turns it back on before
            ' leaving.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Try
                If MessageBox.Show("This Function apply the formula to Selected Cells. ", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information).Equals(DialogResult.Yes) Then
                    Dim str As String = Nothing
                    ' InputBox returns an empty string on Cancel and returns the sample text when
                    ' the user accepts it unchanged; both cases below end the method without
                    ' changing cells or recording usage.
                    str = InputBox("Enter your formula:", "Apply Formula to Cell", "Type your formula like " + Chr(34) + "/2 or *2 or +2 " + Chr(34))
                    If str = "" Then
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Exit Sub
                    ElseIf str = "Type your formula like " + Chr(34) + "/2 or *2 or +2 " + Chr(34) Then
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show("Specify the formula Value.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    ' After this call, each exit path, including the inner Catch, calls EndPrb to
                    ' pair with StartPrB.
                    Call GlobalVariable1.StartPrB()
                    Dim Totalrows, TotalColumns As Integer
                    Dim Address1 As String
                    Dim FrRow, ToRow, FormulaRow, FormulaColumn As Integer
                    Totalrows = Globals.ThisAddIn.Application.Selection.Rows.Count
                    TotalColumns = Globals.ThisAddIn.Application.Selection.Columns.Count
                    FormulaColumn = Globals.ThisAddIn.Application.ActiveCell.Column

                    ' 1048576 is the worksheet row limit, so a whole-column selection is cut down
                    ' to the used range's last row. For a whole column, the loop below runs from
                    ' row 1 to Totalrows.
                    If Totalrows = 1048576 Then
                        ' The last used row is the first used row plus the used row count minus
                        ' one, e.g. a used range starting at row 3 with 10 rows ends at row 12.
                        Totalrows = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
                    End If

                    FormulaRow = Globals.ThisAddIn.Application.ActiveCell.Row

                    If TotalColumns > 1 Then
                        Call GlobalVariable1.EndPrb()
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show("Select Single column to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    ' Dollar signs are stripped, and only the first area of a multi-area selection
                    ' is kept, e.g. $B$2:$B$5,$B$8 becomes B2:B5.
                    Address1 = Globals.ThisAddIn.Application.Selection.Address
                    Address1 = Address1.Replace("$", "")
                    If Address1.Contains(",") Then
                        Dim CellArray = Address1.Split(",")
                        Address1 = CellArray(0)
                    End If
                    ' Splitting on the colon gives one part for a single cell (B2) and two for a
                    ' range; ToRow comes from the last part, so a single cell gives FrRow = ToRow.
                    Dim StringArray = Address1.Split(":")
                    Dim Array1() = StringArray(0).ToCharArray
                    Dim StrRange As String = Nothing
                    Dim i As Integer
                    ' The non-digit characters of the first part are the column letters, e.g. B
                    ' from B2 or AB from AB12.
                    For i = 0 To Array1.Length - 1
                        If IsNumeric(Array1(i)) = False Then
                            StrRange += Array1(i)
                        End If
                    Next
                    ' A whole-column address such as B:B leaves nothing once the letters are
                    ' removed, so the rows come from Totalrows; otherwise the leftover digits
                    ' convert to Integer, e.g. B2:B10 gives rows 2 to 10.
                    If StringArray(0).Replace(StrRange, "") = "" Then
                        FrRow = 1
                        ToRow = Totalrows
                    Else
                        FrRow = StringArray(0).Replace(StrRange, "")
                        ToRow = StringArray(StringArray.Length - 1).Replace(StrRange, "")
                    End If
                    Dim FailedRows As Integer = 0
                    FormulaColumn = Globals.ThisAddIn.Application.ActiveCell.Column
                    ' Rows are read and written one cell at a time in the active cell's column,
                    ' which lies in the single-column selection.
                    For i = FrRow To ToRow
                        ' If Excel rejects a row's formula, this Catch counts that row and the loop
                        ' moves on.
                        Try
                            Dim FormulaCellValue As String = "="
                            ' The cell's value, not its formula, is wrapped: a cell showing 50
                            ' with /2 typed becomes =50/2 and shows 25, and a cell whose formula
                            ' =A1*3 showed 30 becomes =30/2, no longer tied to A1.
                            Dim Returnval = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, FormulaColumn).value
                            FormulaCellValue = FormulaCellValue & Returnval & str & ""
                            Dim Returnval1 = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, FormulaColumn)
                            Returnval1.Formula = FormulaCellValue
                            Returnval1 = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, FormulaColumn)
                            ' Selecting each cell as it is written leaves the last row's cell
                            ' selected at the end.
                            Returnval1.select()
                        Catch ez As Exception
                            FailedRows += 1
                        End Try
                    Next
                    Call GlobalVariable1.EndPrb()
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    ' The closing message depends only on how many rows the Catch above counted.
                    If FailedRows = 0 Then
                        MessageBox.Show("Formula applied successfully.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("Formula could not be applied to " & FailedRows & " cell(s).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If
                ' Reached on both Yes and No answers but skipped by the early Exit Sub paths.
                Call eCAAT_UpdateMostUsedFunctions("Apply Formula To Cells")
            Catch exp As Exception
                ' An error outside the row loop restores screen updating and ends the progress
                ' display; the outer Catch then swallows anything left.
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Call GlobalVariable1.EndPrb()
            End Try
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub Mnu_HTMLTable_Click_new()
        Try
            ' No backup is taken for this command; the form runs modally, and usage is recorded
            ' only after it closes without error.
            Dim objfrmHTMLFunctions1 As Frm_HtmlScraper = New Frm_HtmlScraper
            objfrmHTMLFunctions1.ShowDialog()
            Call eCAAT_UpdateMostUsedFunctions("HTML To Table")
        Catch ex As Exception
        End Try
        ' Screen updating and alerts are set back to True whether the form closed normally or
        ' threw.
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub
    Public Shared Sub Mnu_FillWithLeadingZeros_Click_new()
        UndoFileLocation = Nothing
        UndoFileName = Nothing
        Try
            Dim UndoFileDirectory As String = Nothing
            UndoFileDirectory = "C:\ProgramData\PRISAREX\eCAAT\" & System.Environment.UserName & "\UndoFiles"
            UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Dim strFname() = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            strFname(0) = strFname(0) & "_undo" & Date.Now.ToString("yyyyMMdd") & "_" & Date.Now.Hour & "_" & Date.Now.Minute & "_" & Date.Now.Second
            System.IO.File.Delete(UndoFileDirectory & "\" & strFname(0) & "." & strFname(1))
            UndoFileLocation = UndoFileDirectory + "\" + strFname(0) + "." + strFname(1) + ""
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
        Catch ex As Exception
        End Try

        Try
            If MessageBox.Show("This Function fill the leading Zero(s) in Selected Numeric Range." + vbCrLf + " Undo Operations is not Possible. Do you want to continue?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information).Equals(DialogResult.Yes) Then
                Dim n As Integer = 0
                Dim str As String = Nothing
                ' The typed text converts implicitly to Integer, so Cancel (empty) or non-numeric
                ' text throws, is swallowed by the Catch, and skips recording usage.
                n = InputBox("Enter the length of Zero value.", "Fill with leading Zero(s)", 0)
                ' The format is n zeros, e.g. 5 gives 00000, so 42 shows as 00042; for n of 0 or
                ' less, the loop does not run and str stays Nothing.
                For i As Integer = 1 To n
                    str += "0"
                Next

                ' Only the display format of the selection changes; stored values stay as they
                ' are.
                Globals.ThisAddIn.Application.Selection.NumberFormat = str
            End If
            ' Usage is recorded whether the user answered Yes or No.
            Call eCAAT_UpdateMostUsedFunctions("Fill With Leading Zero(s)")
        Catch exception As Exception
        End Try
    End Sub
    Public Shared Sub Mnu_ConvertNumeric_Click_new()
        UndoFileLocation = Nothing
        UndoFileName = Nothing
        Try
            Dim UndoFileDirectory As String = Nothing
            UndoFileDirectory = "C:\ProgramData\PRISAREX\eCAAT\" & System.Environment.UserName & "\UndoFiles"
            UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Dim strFname() = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            ' Unlike the commands above, this backup name has no timestamp, e.g. Sales.xlsx
            ' becomes Sales_undo.xlsx, so each run deletes and replaces the previous backup of the
            ' same workbook.
            strFname(0) = strFname(0) & "_undo"
            System.IO.File.Delete(UndoFileDirectory & "\" & strFname(0) & "." & strFname(1))
            UndoFileLocation = UndoFileDirectory + "\" + strFname(0) + "." + strFname(1) + ""
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
        Catch ex As Exception
        End Try
        Try
            If MessageBox.Show("This Function Converts the selected cells of a column to Number Format.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information).Equals(DialogResult.Yes) Then
                Dim addres As String = Globals.ThisAddIn.Application.Selection.address
                ' In VB string comparison Nothing equals the empty string, so this branch catches
                ' both a missing and an empty address.
                If addres = Nothing Then
                    ' The Yes or No answer here is not read; the method leaves without setting a
                    ' format or recording usage.
                    MessageBox.Show("Select the cells to convert to number format", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    ' Reselects the same address on the active sheet before setting the format on
                    ' the selection.
                    Globals.ThisAddIn.Application.ActiveSheet.range(addres).Select()
                    ' Format 0 shows numbers with no decimals, so 3.7 displays as 4 while the
                    ' stored value stays 3.7.
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                End If
            End If

            Call eCAAT_UpdateMostUsedFunctions("To Numeric")
        Catch exception As Exception

        End Try
    End Sub
    Public Shared Sub Mnu_ConvertCharacter_Click_new()
        UndoFileLocation = Nothing
        UndoFileName = Nothing
        Try
            Dim UndoFileDirectory As String = Nothing
            UndoFileDirectory = "C:\ProgramData\PRISAREX\eCAAT\" & System.Environment.UserName & "\UndoFiles"
            UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Dim strFname() = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            strFname(0) = strFname(0) & "_undo"
            System.IO.File.Delete(UndoFileDirectory & "\" & strFname(0) & "." & strFname(1))
            UndoFileLocation = UndoFileDirectory + "\" + strFname(0) + "." + strFname(1) + ""
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
        Catch ex As Exception
        End Try
        Try
            Dim Res As DialogResult = MessageBox.Show("This Function Converts the selected cells of a column to Text Format.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            ' The address is read before the answer is checked, so an error reading it ends the
            ' method through the Catch even when the user chose No.
            Dim addres As String = Globals.ThisAddIn.Application.Selection.address
            If Res.Equals(DialogResult.Yes) Then
                If addres = Nothing Then
                    MessageBox.Show("Select the cells to convert to Text format", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Globals.ThisAddIn.Application.ActiveSheet.range(addres).Select()
                    ' @ is the text format, so entries typed into these cells afterwards are kept
                    ' as text.
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "@"
                End If
            End If
            Call eCAAT_UpdateMostUsedFunctions("To Character")
        Catch exception As Exception
        End Try
    End Sub
    Public Shared Sub Mnu_ConvertDate_Click_new()
        UndoFileLocation = Nothing
        UndoFileName = Nothing
        Try
            Dim UndoFileDirectory As String = Nothing
            UndoFileDirectory = "C:\ProgramData\PRISAREX\eCAAT\" & System.Environment.UserName & "\UndoFiles"
            UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Dim strFname() = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            strFname(0) = strFname(0) & "_undo"

            System.IO.File.Delete(UndoFileDirectory & "\" & strFname(0) & "." & strFname(1))
            UndoFileLocation = UndoFileDirectory + "\" + strFname(0) + "." + strFname(1) + ""
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
        Catch ex As Exception
        End Try
        Try
            If MessageBox.Show("This Function Converts the selected cells of a column to Date Format.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information).Equals(DialogResult.Yes) Then
                Dim addres As String = Globals.ThisAddIn.Application.Selection.address
                If addres = Nothing Then
                    MessageBox.Show("Select the cells to convert to Date format", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Globals.ThisAddIn.Application.ActiveSheet.range(addres).Select()
                    ' Cell values are shown as month/day/year; only the display format changes,
                    ' not the stored values.
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
                End If
            End If
            ' Skipped only when the empty-address branch exits early or an error occurs.
            Call eCAAT_UpdateMostUsedFunctions("To Date")

        Catch exception As Exception
        End Try
    End Sub
End Class
