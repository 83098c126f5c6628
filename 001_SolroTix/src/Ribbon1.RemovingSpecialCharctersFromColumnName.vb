' Validates the active worksheet and offers to clean it: the sheet name, wholly empty columns,
' header cells that are blank or hold punctuation, and top rows. Each check reads the sheet
' through Globals.ThisAddIn.Application. A Yes answer calls a cleanup routine of the class
' (RemoveEmptyColumns, AddingColumnName, RemoveSpecialCharFromColumns and others), which works on
' the sheet itself or on a copy. Choosing No or Cancel sets the shared CloseForm flag to "True"
' and returns at once. Errors inside the Try blocks are swallowed. When any branch has edited the
' workbook, LoadGlobalVariables runs again at the end. Option Compare Text makes the = and <>
' string tests here case-insensitive.
Option Compare Text

Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Text
Imports Newtonsoft.Json
Imports Microsoft.Office.Interop
Imports WINCER_Tab.CustomTabControl
Imports Microsoft.Office.Interop.Excel
Imports itextsharp.text
Imports itextsharp.text.pdf
Imports Microsoft.Win32
Imports System.Text.RegularExpressions
Imports WINCER_PF

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    'Checking Bad Data=============================================
    Private Sub RemovingSpecialCharctersFromColumnName()
        ' RemoveEmpty becomes "Yes" whenever a branch edits the workbook, and only then does
        ' NextLoops call LoadGlobalVariables.
        Dim RemoveEmpty As String = "No"
        ' If the sheet-name check fails with an error, the error is ignored and validation goes on
        ' to the field and column checks.
        Try
            Dim ActiveSheetName As String
            ActiveSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name

            ' String.Contains is ordinal and ignores Option Compare Text; spaces, underscores and
            ' non-ASCII letters are not in this list, so a name such as "Sales 2024" passes
            ' unchanged.
            If ActiveSheetName.Contains("~") Or ActiveSheetName.Contains("`") Or ActiveSheetName.Contains("!") Or ActiveSheetName.Contains("@") Or ActiveSheetName.Contains("#") Or ActiveSheetName.Contains("$") _
                Or ActiveSheetName.Contains("%") Or ActiveSheetName.Contains("^") Or ActiveSheetName.Contains("&") Or ActiveSheetName.Contains("*") Or ActiveSheetName.Contains("(") Or ActiveSheetName.Contains(")") _
                Or ActiveSheetName.Contains("-") Or ActiveSheetName.Contains("+") Or ActiveSheetName.Contains("=") Or ActiveSheetName.Contains("{") Or ActiveSheetName.Contains("}") Or ActiveSheetName.Contains("\") _
                Or ActiveSheetName.Contains(";") Or ActiveSheetName.Contains(":") Or ActiveSheetName.Contains("'") Or ActiveSheetName.Contains("<") Or ActiveSheetName.Contains(">") Or ActiveSheetName.Contains("/") Or ActiveSheetName.Contains("?") Or _
                   ActiveSheetName.Contains(".") Or ActiveSheetName.Contains(",") Then

                Dim Response As Object
                ' Response is Object, so the DialogResult comparisons are late bound; a YesNo box
                ' can only return Yes or No.
                Response = MessageBox.Show("Selected worksheet is having special characters. Do you want to remove special characters?" & vbNewLine & " Click Yes to remove " & vbNewLine & " Click No to exit", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                If Response = System.Windows.Forms.DialogResult.Yes Then
                    Try
                        ' Alerts are off only for the rename and are turned back on whether or not
                        ' the rename succeeds.
                        Globals.ThisAddIn.Application.DisplayAlerts = False

                        Dim CurrentWorksheetName As String = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet.Name.ToString
                        ' The pattern keeps only ASCII letters, digits and underscores, so spaces
                        ' are removed too: "Q1-Sales 2.0" becomes "Q1Sales20". If the result is
                        ' empty or already used by another sheet, the rename throws and the empty
                        ' Catch keeps the old name.
                        Dim ChangedWorksheetName As String = System.Text.RegularExpressions.Regex.Replace(CurrentWorksheetName, "[^A-Za-z0-9_]", "")

                        Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet.Name = ChangedWorksheetName
                    Catch ex As Exception

                    End Try
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    RemoveEmpty = "Yes"
                    ' The jump to NextLoops skips every column and header check on this run; only
                    ' the globals are reloaded.
                    GoTo NextLoops
                ElseIf Response = System.Windows.Forms.DialogResult.No Then
                    ' CloseForm is a string flag, not a Boolean; this method sets "True" before
                    ' returning when the user picks No or Cancel.
                    CloseForm = "True"
                    Exit Sub
                End If
            End If
        Catch ex As Exception

        End Try

        ' These two exits come before CloseForm is reset and before any progress display, so
        ' CloseForm keeps its earlier value. The checks run on exactly one loaded field named f1
        ' in any case, or on zero loaded rows.
        If (gCFAllFields.Count = 1 AndAlso LCase(gCFAllFields(0).ToString) = "f1") Then
            Exit Sub
        End If

        If gCFTotalRows = 0 Then
            Exit Sub
        End If
        ' From here on CloseForm reads "False" unless a later prompt is declined or cancelled.
        CloseForm = "False"
        processThread.Show("Validating Column Names and Identifying Column Data Types...Please Wait")

        Dim IsEmpty As String = "No"
        Try
            ' UsedRange.Columns.Count gives the highest sheet column index to test. A column
            ' counts as empty when COUNTA over the whole sheet column is zero.
            Dim RangeColumnCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            For DeleteColumn As Integer = RangeColumnCount To 1 Step -1
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(DeleteColumn)) = 0.0# Then
                    IsEmpty = "Yes"
                    ' One empty column is enough. The jump skips the header scan below, because
                    ' both checks lead to the same prompt.
                    GoTo NextLoop
                End If
            Next
        Catch ex As Exception

        End Try

        Try
            Dim RangeColumnCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            For DeleteColumn As Integer = 0 To RangeColumnCount - 1
                ' Row 1 holds the headers. A numeric header arrives converted to text, and an
                ' empty cell or empty string fails the <> Nothing test and is skipped.
                Dim ColName As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, DeleteColumn + 1).Value
                If ColName <> Nothing Then
                    ' This pattern is stricter than the Contains lists. It flags any character
                    ' that is not an ASCII letter, digit, underscore or space, so "Amount (INR)"
                    ' is flagged for its parentheses and a header with an accented letter is
                    ' flagged too.
                    Dim r As New Regex("[^A-Za-z0-9_ ]")
                    Dim isValid = r.IsMatch(ColName)
                    ' IsMatch is True when at least one disallowed character is present, so True
                    ' here marks the header for cleanup.
                    If isValid = "True" Then
                        IsEmpty = "Yes"
                        GoTo NextLoop
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
NextLoop:
        Try
            If IsEmpty = "Yes" Then
                ' The progress display is closed before each prompt and shown again once the
                ' cleanup calls return.
                EndProgressBar()
                Dim Response As Object
                Response = MessageBox.Show("Selected worksheet is having empty columns/rows/special characters. Do you want to remove empty columns/rows/special characters?" & vbNewLine & " Click Yes to remove " & vbNewLine & " Click No to exit", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)

                If Response = System.Windows.Forms.DialogResult.Yes Then
                    ' Columns are removed first, then headers are harmonised, then rows; the
                    ' globals are reloaded only at NextLoops, after every later prompt.
                    RemoveEmptyColumns()
                    HarmoniseColumnName()
                    RemoveEmptyRows()
                    RemoveEmpty = "Yes"
                    processThread.Show("Validating Column Names and Identifying Column Data Types...Please Wait")
                ElseIf Response = System.Windows.Forms.DialogResult.No Then
                    CloseForm = "True"
                    Exit Sub
                End If
            End If
        Catch ex As Exception

        End Try

        ' An Excel error anywhere in this block skips the remaining header checks and goes
        ' straight to NextLoops.
        Try
            Dim IsColName As String = Nothing
            Dim IsSpecialChars As String = "No"
            Dim FullEmpty As String = "No"

            Dim LastColumn As Object
            ' LastColumn is read after the cleanup above and is not read again after the header or
            ' row edits below.
            LastColumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

            'Check if first row doesn't have column names in the selected worksheet...================   
            For i = 1 To LastColumn
                ' This loop leaves IsColName at "FullEmpty" only when every header cell up to
                ' LastColumn is empty. It stops at the first filled cell with "SomeEmpty".
                If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value Is Nothing Then
                    IsColName = "FullEmpty"
                Else
                    IsColName = "SomeEmpty"
                    Exit For
                End If
            Next
            If IsColName = "FullEmpty" Then
                FullEmpty = "Yes"
            Else
                ' FullEmpty means "some header is missing". For the headers [empty, "Name",
                ' "Amt"], the first loop stops at column 2 with "SomeEmpty"; this loop then finds
                ' column 1 empty and sets FullEmpty to "Yes". For ["Name", "Amt"], FullEmpty stays
                ' "No" and no prompt appears.
                For i = 1 To LastColumn
                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value Is Nothing Then
                        FullEmpty = "Yes"
                        IsColName = "SomeEmpty"
                        Exit For
                    End If
                Next
            End If

            If FullEmpty = "Yes" Then
                EndProgressBar()
                Try
                    Dim Response As Object
                    ' The message differs only in wording; both lead to the same three choices.
                    If IsColName = "FullEmpty" Then
                        Response = MessageBox.Show("First row doesn't have column name. Do you want to add column names?" & vbNewLine & " Click Yes to add column names " & vbNewLine & " Click No to Remove Top 'X' Rows" & vbNewLine & " Click Cancel to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                    Else
                        Response = MessageBox.Show("Some of the columns in the first row don't have column name. Do you want to add column names?" & vbNewLine & " Click Yes to add column names " & vbNewLine & " Click No to Remove Top 'X' Rows" & vbNewLine & " Click Cancel to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                    End If

                    If Response = System.Windows.Forms.DialogResult.Yes Then
                        processThread.Show("Adding column names...Please Wait")
                        AddingColumnName()
                        EndProgressBar()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        RemoveEmpty = "Yes"
                    ElseIf Response = System.Windows.Forms.DialogResult.No Then
                        Try
                            Dim InputValue As String = Nothing
                            ' InputBox returns the default "0" if OK is pressed without a change,
                            ' and an empty string on Cancel.
                            InputValue = InputBox("Enter the Top 'X' Rows to Delete.", "Delete Top 'X' Rows", 0)
                            Try
                                ' A non-numeric or empty entry, including Cancel, throws here; the
                                ' same message is shown and the routine exits without deleting rows.
                                If CInt(InputValue) = 0 Then
                                    MessageBox.Show("Please enter top 'x' rows to delete.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    ' This exit leaves CloseForm at "False" and does not touch
                                    ' DisplayAlerts or ScreenUpdating, unlike the Catch path
                                    ' below.
                                    Exit Sub
                                End If
                            Catch ex As Exception
                                MessageBox.Show("Please enter top 'x' rows to delete.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CloseForm = "True"
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Exit Sub
                            End Try

                            ' Alerts and screen updating stay off during the deletion. They are
                            ' turned back on right after it, even if a deletion throws.
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            processThread.Show("Deleting Specified Top 'X' rows...Please Wait")
                            Dim iCntr As Integer = CInt(InputValue)
                            ' Deleting from row X down to row 1 keeps each remaining target row in
                            ' place: for X = 3, rows 3, 2 and then 1 are deleted, which removes
                            ' the original top three rows. A negative entry passes the zero test,
                            ' but the loop then runs zero times.
                            For zcount = iCntr To 1 Step -1
                                Globals.ThisAddIn.Application.ActiveSheet.Rows(zcount).EntireRow.Delete()
                            Next

                        Catch ex As Exception

                        End Try
                        EndProgressBar()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        RemoveEmpty = "Yes"
                    Else
                        ' Cancel, or any other result, ends validation with CloseForm set to
                        ' "True".
                        CloseForm = "True"
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try

            End If

            ' This scan uses the same Contains list as the sheet-name check and skips empty header
            ' cells. A header whose only unusual characters are spaces or non-ASCII letters passes
            ' here.
            For scnt = 1 To LastColumn
                If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, scnt).Value IsNot Nothing Then
                    Dim ColumnName As String
                    ColumnName = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, scnt).Value
                    If ColumnName.Contains("~") Or ColumnName.Contains("`") Or ColumnName.Contains("!") Or ColumnName.Contains("@") Or ColumnName.Contains("#") Or ColumnName.Contains("$") _
                    Or ColumnName.Contains("%") Or ColumnName.Contains("^") Or ColumnName.Contains("&") Or ColumnName.Contains("*") Or ColumnName.Contains("(") Or ColumnName.Contains(")") _
                    Or ColumnName.Contains("-") Or ColumnName.Contains("+") Or ColumnName.Contains("=") Or ColumnName.Contains("{") Or ColumnName.Contains("}") Or ColumnName.Contains("\") _
                    Or ColumnName.Contains(";") Or ColumnName.Contains(":") Or ColumnName.Contains("'") Or ColumnName.Contains("<") Or ColumnName.Contains(">") Or ColumnName.Contains("/") Or ColumnName.Contains("?") Or _
                       ColumnName.Contains(".") Or ColumnName.Contains(",") Then
                        IsSpecialChars = "Yes"
                        Exit For
                    End If
                End If
            Next
            If IsSpecialChars = "Yes" Then
                EndProgressBar()
                Dim Response As Object
                ' Yes cleans the headers on this sheet, No cleans them on a copy, and Cancel
                ' stops.
                Response = MessageBox.Show("Some of the columns has special characters. These need to be removed for performing eCAAT functions. " & vbNewLine & " Click Yes (Same Worksheet) to continue " & vbNewLine & " Click No to Create Copy of Worksheet and continue " & vbNewLine & " Click Cancel to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                If Response = System.Windows.Forms.DialogResult.Yes Then
                    processThread.Show("Removing special characters from column names...Please Wait")
                    RemoveSpecialCharFromColumns()
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    RemoveEmpty = "Yes"
                ElseIf Response = System.Windows.Forms.DialogResult.No Then
                    processThread.Show("Removing special characters from column names...Please Wait")
                    Dim ActCopySheetName As String
                    Try
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        ActCopySheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
                        Globals.ThisAddIn.Application.Sheets(ActCopySheetName).Select()
                        ' Copying after the active sheet makes the new copy the active sheet. The
                        ' rename below therefore targets the copy, and the copy is still active
                        ' when RemoveSpecialCharFromColumns runs.
                        Globals.ThisAddIn.Application.Sheets(ActCopySheetName).Copy(After:=Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet)
                        ' If "Ext_" plus the name is already taken or exceeds Excel's 31-character
                        ' limit, the copy keeps the name Excel gave it, with characters other than
                        ' letters, digits and underscores removed.
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Name = "Ext_" & ActCopySheetName
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.ActiveSheet.Name = System.Text.RegularExpressions.Regex.Replace(Globals.ThisAddIn.Application.ActiveSheet.Name.ToString, "[^A-Za-z0-9_]", "")
                        End Try
                    Catch ex As Exception
                        ' A failed copy leaves the original active: stop rather than clean the sheet
                        ' the user chose to keep.
                        If ActCopySheetName Is Nothing OrElse Globals.ThisAddIn.Application.ActiveSheet.Name = ActCopySheetName Then
                            EndProgressBar()
                            CloseForm = "True"
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            MessageBox.Show("Unable to create a copy of the worksheet.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    End Try

                    RemoveSpecialCharFromColumns()
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    RemoveEmpty = "Yes"
                Else
                    ' Cancel leaves the headers as they are and ends validation.
                    CloseForm = "True"
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
            End If
        Catch ex As Exception

        End Try

NextLoops:
        Try
            ' This label is reached either in normal flow or by the jump from the sheet-rename
            ' branch; LoadGlobalVariables runs only if the workbook was edited.
            If RemoveEmpty = "Yes" Then
                LoadGlobalVariables()
            End If
        Catch ex As Exception

        End Try
        ' The progress display is closed on every path that reaches this line, even when a branch
        ' has already closed it.
        EndProgressBar()
    End Sub
End Class
