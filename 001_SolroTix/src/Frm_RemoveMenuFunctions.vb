' Cleans the text of chosen columns on Excel's active sheet, and separately deletes blank rows and
' columns. Each Remove_ wrapper looks up every header name in gCFOrderFields in row 1. It selects
' that column from row 2 down to the used row count and then calls the matching cleaner. The
' cleaners read only Excel's current Selection, so the Select must come before the call. Each
' cleaner walks the selection by relative row and column, leaves the first row alone when the
' selection starts in row 1, and rewrites each cell in place. Option Compare Text makes the string
' comparisons below case-insensitive.
Option Compare Text
Imports Microsoft.Office.Core.MsoTriState
Imports Microsoft.Office.Interop

''' <summary>
''' None of the methods take parameters or return values. The active sheet, Excel's Selection and
''' the gCFOrderFields list are their whole input, and their output is the changed cells.
''' </summary>
Public Class Frm_RemoveMenuFunctions
    ''' <summary>
    ''' Cleans every listed column with RemoveNonAlphabeticCharacter. For a header found at B1 and
    ''' 40 used rows, the range built is B2:B40, which is then selected so the cleaner sees only
    ''' data cells.
    ''' </summary>
    Public Sub Remove_NonAlphaCharacters()


        ' Taken once, before the loop. It is a count of used rows, so it equals the last used row
        ' only when the used range starts in row 1.
        Dim lastcell As Integer
        lastcell = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        Dim lastcolumn As Integer
        lastcolumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

        ' The cleaners catch their own errors, so only a failure in the lookup steps here reaches
        ' this Catch. That ends the pass for all remaining fields, and control still reaches the
        ' AutoFit and A1 steps below.
        Try
            ' Each name is handled on its own, so a name listed twice has its column cleaned
            ' twice.
            For k As Integer = 0 To gCFOrderFields.Count - 1

                Dim FoundNonBlankFieldValue As String
                FoundNonBlankFieldValue = Nothing
                ' ToString gives the header text to search for, and the If in the Find call turns
                ' a Nothing into an empty search string.
                FoundNonBlankFieldValue = gCFOrderFields(k).ToString()

                Dim colm As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                Dim strAddress As String = Nothing
                ' Selecting row 1 limits Find to the header row and makes the row's first cell
                ' active. The search therefore starts after A1, wraps round and checks A1 last.
                Globals.ThisAddIn.Application.Rows("1:1").Select()
                ' The match is on the whole cell text, ignores case and searches formulas rather
                ' than displayed values. A header must therefore equal the field name exactly
                ' apart from case, and if it appears twice the first match after A1 wins.
                Dim foundHeader As Object = Globals.ThisAddIn.Application.Selection.Find(What:=If(FoundNonBlankFieldValue Is Nothing, "", FoundNonBlankFieldValue), After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False)
                ' When no header matches, Find returns Nothing and that field is skipped, so the
                ' loop goes on with the next field.
                If foundHeader Is Nothing Then Continue For
                ' Selecting the match makes Selection.Address return its address in absolute form,
                ' such as $B$1.
                foundHeader.Select()
                strAddress = Globals.ThisAddIn.Application.Selection.Address
                ' The result is joined with row numbers on the next line to build a range, so the
                ' code relies on it being just the column part of the address.
                strAddress = REMOVEALPHA(strAddress)

                ' This Select is what points the cleaner at the column. The range starts at row 2,
                ' so the active cell's row is 2 and the cleaner's header-skip branch is not taken.
                Globals.ThisAddIn.Application.Range(strAddress & "2" & ":" & strAddress & "" & lastcell).Select()
                RemoveNonAlphabeticCharacter()


            Next
        Catch ex As Exception

        End Try

        ' Runs whether or not the loop finished. It widens every column to fit the cleaned text,
        ' then leaves the cursor on A1.
        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
        Globals.ThisAddIn.Application.Range("A1").Select()
    End Sub
    ''' <summary>
    ''' Same lookup and range building as Remove_NonAlphaCharacters, but each found column goes
    ''' through RemoveNonNumricCharacter.
    ''' </summary>
    Public Sub Remove_NonNumericCharacters()


        Dim lastcell As Integer
        lastcell = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        Dim lastcolumn As Integer
        lastcolumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

        Try

            For k As Integer = 0 To gCFOrderFields.Count - 1

                Dim FoundNonBlankFieldValue As String
                FoundNonBlankFieldValue = Nothing
                FoundNonBlankFieldValue = gCFOrderFields(k).ToString()
                Dim colm As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                Dim strAddress As String = Nothing
                Globals.ThisAddIn.Application.Rows("1:1").Select()
                Dim foundHeader As Object = Globals.ThisAddIn.Application.Selection.Find(What:=If(FoundNonBlankFieldValue Is Nothing, "", FoundNonBlankFieldValue), After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False)
                ' Missing headers are skipped here as well, so a field absent from the sheet never
                ' stops the others.
                If foundHeader Is Nothing Then Continue For
                foundHeader.Select()
                strAddress = Globals.ThisAddIn.Application.Selection.Address
                strAddress = REMOVEALPHA(strAddress)

                ' With 100 used rows and a header at D1, this selects D2:D100.
                Globals.ThisAddIn.Application.Range(strAddress & "2" & ":" & strAddress & "" & lastcell).Select()
                RemoveNonNumricCharacter()

            Next
        Catch ex As Exception

        End Try

        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
        Globals.ThisAddIn.Application.Range("A1").Select()
    End Sub
    ''' <summary>
    ''' Same flow, calling RemoveNonAlphaNumericCharacter for each found column.
    ''' </summary>
    Public Sub Remove_NonAlphaNumericCharacters()
        Dim lastcell As Integer
        lastcell = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        Dim lastcolumn As Integer
        lastcolumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

        Try

            For k As Integer = 0 To gCFOrderFields.Count - 1

                Dim FoundNonBlankFieldValue As String
                FoundNonBlankFieldValue = Nothing
                FoundNonBlankFieldValue = gCFOrderFields(k).ToString()
                Dim colm As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                Dim strAddress As String = Nothing
                Globals.ThisAddIn.Application.Rows("1:1").Select()
                Dim foundHeader As Object = Globals.ThisAddIn.Application.Selection.Find(What:=If(FoundNonBlankFieldValue Is Nothing, "", FoundNonBlankFieldValue), After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False)
                If foundHeader Is Nothing Then Continue For
                foundHeader.Select()
                strAddress = Globals.ThisAddIn.Application.Selection.Address
                strAddress = REMOVEALPHA(strAddress)

                Globals.ThisAddIn.Application.Range(strAddress & "2" & ":" & strAddress & "" & lastcell).Select()
                RemoveNonAlphaNumericCharacter()

            Next
        Catch ex As Exception

        End Try

        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
        Globals.ThisAddIn.Application.Range("A1").Select()
    End Sub
    ''' <summary>
    ''' Same flow with RemoveMultipleSpaces. That cleaner writes its result back without the
    ''' apostrophe prefix that the character cleaners add.
    ''' </summary>
    Public Sub Remove_MultipleSpaces()
        Dim lastcell As Integer
        lastcell = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        Dim lastcolumn As Integer
        lastcolumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

        Try

            For k As Integer = 0 To gCFOrderFields.Count - 1

                Dim FoundNonBlankFieldValue As String
                FoundNonBlankFieldValue = Nothing
                FoundNonBlankFieldValue = gCFOrderFields(k).ToString()
                Dim colm As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                Dim strAddress As String = Nothing
                Globals.ThisAddIn.Application.Rows("1:1").Select()
                Dim foundHeader As Object = Globals.ThisAddIn.Application.Selection.Find(What:=If(FoundNonBlankFieldValue Is Nothing, "", FoundNonBlankFieldValue), After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False)
                If foundHeader Is Nothing Then Continue For
                foundHeader.Select()
                strAddress = Globals.ThisAddIn.Application.Selection.Address
                strAddress = REMOVEALPHA(strAddress)

                Globals.ThisAddIn.Application.Range(strAddress & "2" & ":" & strAddress & "" & lastcell).Select()
                RemoveMultipleSpaces()

            Next
        Catch ex As Exception

        End Try

        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
        Globals.ThisAddIn.Application.Range("A1").Select()
    End Sub
    ''' <summary>
    ''' Same flow with RemoveAllSpaces, which also writes without an apostrophe.
    ''' </summary>
    Public Sub Remove_AllSpaces()
        Dim lastcell As Integer
        lastcell = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        Dim lastcolumn As Integer
        lastcolumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

        Try

            For k As Integer = 0 To gCFOrderFields.Count - 1

                Dim FoundNonBlankFieldValue As String
                FoundNonBlankFieldValue = Nothing
                FoundNonBlankFieldValue = gCFOrderFields(k).ToString()
                Dim colm As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                Dim strAddress As String = Nothing
                Globals.ThisAddIn.Application.Rows("1:1").Select()
                Dim foundHeader As Object = Globals.ThisAddIn.Application.Selection.Find(What:=If(FoundNonBlankFieldValue Is Nothing, "", FoundNonBlankFieldValue), After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False)
                If foundHeader Is Nothing Then Continue For
                foundHeader.Select()
                strAddress = Globals.ThisAddIn.Application.Selection.Address
                strAddress = REMOVEALPHA(strAddress)

                Globals.ThisAddIn.Application.Range(strAddress & "2" & ":" & strAddress & "" & lastcell).Select()
                RemoveAllSpaces()

            Next
        Catch ex As Exception

        End Try

        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
        Globals.ThisAddIn.Application.Range("A1").Select()

    End Sub
    ''' <summary>
    ''' Same flow with RemoveLeadingSpaces. In that cleaner one failing cell ends its whole pass,
    ''' but the error is caught there, so this loop still moves on to the next field.
    ''' </summary>
    Public Sub Remove_LeadingSpaces()
        Dim lastcell As Integer
        lastcell = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        Dim lastcolumn As Integer
        lastcolumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
        Try

            For k As Integer = 0 To gCFOrderFields.Count - 1

                Dim FoundNonBlankFieldValue As String
                FoundNonBlankFieldValue = Nothing
                FoundNonBlankFieldValue = gCFOrderFields(k).ToString()

                Dim colm As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                Dim strAddress As String = Nothing
                Globals.ThisAddIn.Application.Rows("1:1").Select()
                Dim foundHeader As Object = Globals.ThisAddIn.Application.Selection.Find(What:=If(FoundNonBlankFieldValue Is Nothing, "", FoundNonBlankFieldValue), After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False)
                If foundHeader Is Nothing Then Continue For
                foundHeader.Select()
                strAddress = Globals.ThisAddIn.Application.Selection.Address
                strAddress = REMOVEALPHA(strAddress)

                Globals.ThisAddIn.Application.Range(strAddress & "2" & ":" & strAddress & "" & lastcell).Select()
                RemoveLeadingSpaces()

            Next
        Catch ex As Exception

        End Try

        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
        Globals.ThisAddIn.Application.Range("A1").Select()
    End Sub
    ''' <summary>
    ''' Same flow with RemoveTrailingSpaces.
    ''' </summary>
    Public Sub Remove_TrailingSpaces()
        Dim lastcell As Integer
        lastcell = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        Dim lastcolumn As Integer
        lastcolumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count


        Try

            For k As Integer = 0 To gCFOrderFields.Count - 1

                Dim FoundNonBlankFieldValue As String
                FoundNonBlankFieldValue = Nothing
                FoundNonBlankFieldValue = gCFOrderFields(k).ToString()

                Dim colm As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                Dim strAddress As String = Nothing
                Globals.ThisAddIn.Application.Rows("1:1").Select()
                Dim foundHeader As Object = Globals.ThisAddIn.Application.Selection.Find(What:=If(FoundNonBlankFieldValue Is Nothing, "", FoundNonBlankFieldValue), After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False)
                If foundHeader Is Nothing Then Continue For
                foundHeader.Select()
                strAddress = Globals.ThisAddIn.Application.Selection.Address
                strAddress = REMOVEALPHA(strAddress)

                Globals.ThisAddIn.Application.Range(strAddress & "2" & ":" & strAddress & "" & lastcell).Select()
                RemoveTrailingSpaces()

            Next
        Catch ex As Exception

        End Try

        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
        Globals.ThisAddIn.Application.Range("A1").Select()
    End Sub
    ''' <summary>
    ''' Same flow with RemoveLeadingTrailingSpaces.
    ''' </summary>
    Public Sub Remove_LeadingTrailingSpaces()
        Dim lastcell As Integer
        lastcell = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        Dim lastcolumn As Integer
        lastcolumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

        Try

            For k As Integer = 0 To gCFOrderFields.Count - 1

                Dim FoundNonBlankFieldValue As String
                FoundNonBlankFieldValue = Nothing
                FoundNonBlankFieldValue = gCFOrderFields(k).ToString()

                Dim colm As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                Dim strAddress As String = Nothing
                Globals.ThisAddIn.Application.Rows("1:1").Select()
                Dim foundHeader As Object = Globals.ThisAddIn.Application.Selection.Find(What:=If(FoundNonBlankFieldValue Is Nothing, "", FoundNonBlankFieldValue), After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False)
                If foundHeader Is Nothing Then Continue For
                foundHeader.Select()
                strAddress = Globals.ThisAddIn.Application.Selection.Address
                strAddress = REMOVEALPHA(strAddress)

                Globals.ThisAddIn.Application.Range(strAddress & "2" & ":" & strAddress & "" & lastcell).Select()
                RemoveLeadingTrailingSpaces()

            Next
        Catch ex As Exception

        End Try

        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
        Globals.ThisAddIn.Application.Range("A1").Select()
    End Sub
    ''' <summary>
    ''' Rewrites each cell of the Selection through REMOVEALPHA and stores the result behind a
    ''' leading apostrophe so Excel keeps it as text. A result that looks like a number, such as
    ''' 007, therefore stays as typed.
    ''' </summary>
    Public Sub RemoveNonAlphabeticCharacter()
        Try
            ' Row and column counts of the Selection. They serve as relative bounds for Cells(r,
            ' c), which Excel resolves from the Selection's top-left cell.
            Dim lastRow As Integer = Globals.ThisAddIn.Application.Selection.Rows.Count
            Dim lastCol As Integer = Globals.ThisAddIn.Application.Selection.Columns.Count

            Dim x As Long
            x = Globals.ThisAddIn.Application.ActiveCell.Column

            ' 1048576 is the number of rows in a worksheet. This catches a whole-column selection
            ' and limits the walk to the used range's last row instead of every row.
            If lastRow = 1048576 Then
                ' Last used row as an absolute number. It serves as a relative count here, which
                ' lines up when the selection starts in row 1, as a whole-column selection does.
                lastRow = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            End If

            ' After a Select the active cell is the Selection's first cell, so y is the first row,
            ' and y = 1 marks a header row to skip.
            Dim y As Integer = Globals.ThisAddIn.Application.ActiveCell.Row

            ' Trace with y = 1 and three columns. At r = 1, c = 1 the counter is raised to 2 and
            ' cell (2,1) is cleaned. Then c = 2 and 3 see r = 2 and take the Else branch, and Next
            ' moves r to 3. Row 1 is never touched and row 2 is done once.
            For r = 1 To lastRow
                For c = 1 To lastCol
                    If r = 1 And y = 1 Then
                        r = r + 1
                        With Globals.ThisAddIn.Application.Selection.Cells(r, c)
                            Try

                                ' The per-cell Try means a cell whose cleaning throws is left as
                                ' it was and the walk goes on.
                                Globals.ThisAddIn.Application.Selection.Cells(r, c).value = "'" & REMOVEALPHA(Globals.ThisAddIn.Application.Selection.Cells(r, c).value)
                            Catch ex As Exception

                            End Try
                        End With
                    Else
                        With Globals.ThisAddIn.Application.Selection.Cells(r, c)
                            Try

                                Globals.ThisAddIn.Application.Selection.Cells(r, c).value = "'" & REMOVEALPHA(Globals.ThisAddIn.Application.Selection.Cells(r, c).value)
                            Catch ex As Exception

                            End Try
                        End With
                    End If
                Next

            Next
        Catch ex As Exception
            ' Unlike the other cleaners, a failure here also calls EndPrb before leaving.
            EndPrb()
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Each cell gets two writes. First comes the REMOVENUMERIC result behind an apostrophe, then
    ''' the cell is read back and passed through REMOVESpace. The read-back Value does not include
    ''' the apostrophe, and the second write adds none.
    ''' </summary>
    Public Sub RemoveNonNumricCharacter()
        Try
            Dim lastRow As Integer = Globals.ThisAddIn.Application.Selection.Rows.Count
            Dim lastCol As Integer = Globals.ThisAddIn.Application.Selection.Columns.Count
            Dim x As Long

            x = Globals.ThisAddIn.Application.ActiveCell.Column

            If lastRow = 1048576 Then
                lastRow = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            End If

            ' As in the other cleaners, y is 1 only when the selection starts in row 1, and the
            ' wrappers always start at row 2.
            Dim y As Integer = Globals.ThisAddIn.Application.ActiveCell.Row

            For r = 1 To lastRow
                For c = 1 To lastCol
                    If r = 1 And y = 1 Then
                        r = r + 1
                        With Globals.ThisAddIn.Application.Selection.Cells(r, c)
                            Try

                                Globals.ThisAddIn.Application.Selection.Cells(r, c).value = "'" & REMOVENUMERIC(Globals.ThisAddIn.Application.Selection.Cells(r, c).value)
                                ' Must follow the first write, since it works on what that write
                                ' stored.
                                Globals.ThisAddIn.Application.Selection.Cells(r, c).value = REMOVESpace(Globals.ThisAddIn.Application.Selection.Cells(r, c).value)

                            Catch ex As Exception

                            End Try
                        End With

                    Else
                        With Globals.ThisAddIn.Application.Selection.Cells(r, c)
                            Try


                                Globals.ThisAddIn.Application.Selection.Cells(r, c).value = "'" & REMOVENUMERIC(Globals.ThisAddIn.Application.Selection.Cells(r, c).value)
                                Globals.ThisAddIn.Application.Selection.Cells(r, c).value = REMOVESpace(Globals.ThisAddIn.Application.Selection.Cells(r, c).value)
                            Catch ex As Exception

                            End Try
                        End With

                    End If
                Next

            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The cell value goes through ToString. An empty cell, whose Value is Nothing, therefore
    ''' throws and is skipped by the per-cell Catch instead of being written as a lone apostrophe.
    ''' </summary>
    Public Sub RemoveNonAlphaNumericCharacter()
        Try


            Dim lastRow As Integer = Globals.ThisAddIn.Application.Selection.Rows.Count
            Dim lastCol As Integer = Globals.ThisAddIn.Application.Selection.Columns.Count
            Dim x As Long
            x = Globals.ThisAddIn.Application.ActiveCell.Column

            If lastRow = 1048576 Then
                lastRow = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            End If

            Dim y As Integer = Globals.ThisAddIn.Application.ActiveCell.Row

            For r = 1 To lastRow
                For c = 1 To lastCol
                    If r = 1 And y = 1 Then
                        r = r + 1
                        With Globals.ThisAddIn.Application.Selection.Cells(r, c)
                            Try
                                Dim strType As String = Globals.ThisAddIn.Application.Selection.cells(r, c).GetType().ToString()

                                ' ToString turns a number into its text form before
                                ' REMOVEALPHANUMERIC sees it, and the apostrophe keeps the result
                                ' as text.
                                Globals.ThisAddIn.Application.Selection.Cells(r, c).value = "'" & REMOVEALPHANUMERIC(Globals.ThisAddIn.Application.Selection.Cells(r, c).value.ToString)
                            Catch ex As Exception
                            End Try
                        End With
                    Else
                        With Globals.ThisAddIn.Application.Selection.Cells(r, c)
                            Try
                                Dim strVarType As String = VarType(Globals.ThisAddIn.Application.Selection.cells(r, c).value)

                                Globals.ThisAddIn.Application.Selection.Cells(r, c).value = "'" & REMOVEALPHANUMERIC(Globals.ThisAddIn.Application.Selection.Cells(r, c).value.ToString)
                            Catch ex As Exception
                            End Try
                        End With
                    End If
                Next

            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Collapses every run of spaces to one space. Leading and trailing runs are kept as a single
    ''' space, not removed, so "a   b  c " becomes "a b c ".
    ''' </summary>
    Public Sub RemoveMultipleSpaces()
        Try
            Dim lastRow As Integer = Globals.ThisAddIn.Application.Selection.Rows.Count
            Dim lastCol As Integer = Globals.ThisAddIn.Application.Selection.Columns.Count
            Dim x As Long

            x = Globals.ThisAddIn.Application.ActiveCell.Column

            If lastRow = 1048576 Then
                lastRow = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            End If

            Dim y As Integer = Globals.ThisAddIn.Application.ActiveCell.Row


            For r = 1 To lastRow
                For c = 1 To lastCol
                    If r = 1 And y = 1 Then
                        r = r + 1
                        With Globals.ThisAddIn.Application.Selection.Cells(r, c)

                            Try
                                Dim strChars As Char()
                                ' Late binding converts a text value to a Char array. A number
                                ' fails this conversion and an empty cell fails the Count below,
                                ' so the Catch leaves either one unchanged.
                                strChars = Globals.ThisAddIn.Application.Selection.Cells(r, c).value
                                ' intCounter stays 0 until a space is kept and goes back to 0 at
                                ' the next non-space, so only the first space of each run is
                                ' appended. For "x  y": x is kept, the first space is kept and the
                                ' counter becomes 1, the second space is dropped, and y is kept
                                ' with the counter reset, giving "x y".
                                Dim intCounter As Integer = 0
                                Dim strFinal As String = Nothing
                                For i As Integer = 0 To strChars.Count - 1
                                    If strChars(i) = " " Then
                                        If intCounter = 0 Then
                                            strFinal &= strChars(i)
                                            intCounter += 1
                                        End If
                                    Else
                                        strFinal &= strChars(i)
                                        intCounter = 0
                                    End If
                                Next
                                strChars = Nothing
                                ' Written back without an apostrophe. Cell text of length zero
                                ' leaves strFinal as Nothing, so that cell ends up cleared.
                                Globals.ThisAddIn.Application.Selection.Cells(r, c).value = strFinal
                            Catch ex As Exception
                            End Try
                        End With

                    Else
                        ' Same collapse as the branch above, applied to the rows after the first.
                        With Globals.ThisAddIn.Application.Selection.Cells(r, c)

                            Try
                                Dim strChars As Char()
                                strChars = Globals.ThisAddIn.Application.Selection.Cells(r, c).value
                                Dim intCounter As Integer = 0
                                Dim strFinal As String = Nothing
                                For i As Integer = 0 To strChars.Count - 1
                                    If strChars(i) = " " Then
                                        If intCounter = 0 Then
                                            strFinal &= strChars(i)
                                            intCounter += 1
                                        End If
                                    Else
                                        strFinal &= strChars(i)
                                        intCounter = 0
                                    End If
                                Next
                                strChars = Nothing
                                Globals.ThisAddIn.Application.Selection.Cells(r, c).value = strFinal
                            Catch ex As Exception
                            End Try
                        End With

                    End If
                Next
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Passes each cell through REMOVESpace and writes the result as it comes back, with no
    ''' apostrophe. A cell that throws is skipped.
    ''' </summary>
    Public Sub RemoveAllSpaces()
        Try


            Dim lastRow As Integer = Globals.ThisAddIn.Application.Selection.Rows.Count
            Dim lastCol As Integer = Globals.ThisAddIn.Application.Selection.Columns.Count

            Dim x As Long

            x = Globals.ThisAddIn.Application.ActiveCell.Column

            If lastRow = 1048576 Then
                lastRow = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            End If

            Dim y As Integer = Globals.ThisAddIn.Application.ActiveCell.Row

            For r = 1 To lastRow
                For c = 1 To lastCol
                    If r = 1 And y = 1 Then
                        r = r + 1

                        With Globals.ThisAddIn.Application.Selection.Cells(r, c)
                            Try
                                Globals.ThisAddIn.Application.Selection.Cells(r, c).value = REMOVESpace(Globals.ThisAddIn.Application.Selection.Cells(r, c).value)
                            Catch ex As Exception
                            End Try
                        End With

                    Else
                        With Globals.ThisAddIn.Application.Selection.Cells(r, c)

                            Try
                                Globals.ThisAddIn.Application.Selection.Cells(r, c).value = REMOVESpace(Globals.ThisAddIn.Application.Selection.Cells(r, c).value)
                            Catch ex As Exception

                            End Try
                        End With

                    End If
                Next
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Strips spaces first, then any other leading white space such as tabs, since TrimStart with
    ''' no arguments removes all white-space characters. There is no per-cell Try, so a value that
    ''' cannot become a String ends the whole pass at the outer Catch and later cells stay
    ''' unchanged.
    ''' </summary>
    Public Sub RemoveLeadingSpaces()
        Try
            ' FirstRow holds the number of rows to walk, not a row index.
            Dim FirstRow As Integer = Globals.ThisAddIn.Application.Selection.Rows.Count
            Dim lastCol As Integer = Globals.ThisAddIn.Application.Selection.Columns.Count
            If FirstRow = 1048576 Then
                FirstRow = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            End If
            Dim y As Integer = Globals.ThisAddIn.Application.ActiveCell.Row
            For r = 1 To FirstRow
                For c = 1 To lastCol
                    If r = 1 And y = 1 Then
                        r = r + 1

                        With Globals.ThisAddIn.Application.Selection.Cells(r, c)
                            Dim myString As String
                            ' Late binding turns a number into its text form before trimming.
                            myString = Globals.ThisAddIn.Application.Selection.Cells(r, c).Value
                            ' Under VB string rules Nothing equals the empty string, so empty
                            ' cells and cells holding empty text are both left alone.
                            If myString = Nothing Then
                            Else
                                myString = myString.TrimStart(New Char() {" "c})
                                myString = myString.TrimStart()
                                Globals.ThisAddIn.Application.Selection.Cells(r, c).Value = myString
                            End If
                        End With

                    Else
                        With Globals.ThisAddIn.Application.Selection.Cells(r, c)
                            Dim myString As String
                            myString = Globals.ThisAddIn.Application.Selection.Cells(r, c).Value
                            If myString = Nothing Then
                            Else
                                myString = myString.TrimStart(New Char() {" "c})
                                myString = myString.TrimStart()
                                Globals.ThisAddIn.Application.Selection.Cells(r, c).Value = myString
                            End If
                        End With
                    End If
                Next
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mirror of RemoveLeadingSpaces for the end of the text: spaces first, then any trailing white
    ''' space, so "ab" followed by a space, a tab and a space becomes "ab".
    ''' </summary>
    Public Sub RemoveTrailingSpaces()
        Try


            Dim lastRow As Integer = Globals.ThisAddIn.Application.Selection.Rows.Count
            Dim lastCol As Integer = Globals.ThisAddIn.Application.Selection.Columns.Count
            If lastRow = 1048576 Then
                lastRow = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            End If
            Dim r As Integer
            Dim c As Integer


            Dim Y As Integer

            For r = 1 To lastRow
                For c = 1 To lastCol
                    If r = 1 And Y = 1 Then
                        r = r + 1

                        With Globals.ThisAddIn.Application.Selection.Cells(r, c)

                            Dim myString As String
                            myString = Globals.ThisAddIn.Application.Selection.Cells(r, c).Value


                            If myString = Nothing Then
                            Else
                                ' The cell is rewritten only when it held non-empty text. With no
                                ' per-cell Try, a conversion failure stops the rest of the
                                ' selection.
                                myString = myString.TrimEnd(New Char() {" "c})

                                myString = myString.TrimEnd()

                                Globals.ThisAddIn.Application.Selection.Cells(r, c).Value = myString
                            End If
                        End With
                    Else
                        With Globals.ThisAddIn.Application.Selection.Cells(r, c)

                            Dim myString As String

                            myString = Globals.ThisAddIn.Application.Selection.Cells(r, c).Value


                            If myString = Nothing Then
                            Else
                                myString = myString.TrimEnd(New Char() {" "c})

                                myString = myString.TrimEnd()

                                Globals.ThisAddIn.Application.Selection.Cells(r, c).Value = myString
                            End If
                        End With
                    End If
                Next
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Trims both ends: spaces at each end first, then Trim removes any white space left on either
    ''' side. A value of a space, a tab, "ab" and two spaces becomes "ab".
    ''' </summary>
    Public Sub RemoveLeadingTrailingSpaces()
        Try


            Dim lastRow As Integer = Globals.ThisAddIn.Application.Selection.Rows.Count
            Dim lastCol As Integer = Globals.ThisAddIn.Application.Selection.Columns.Count
            If lastRow = 1048576 Then
                lastRow = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            End If
            ' y is 1 only when the selection starts at row 1, as it does for a whole-column
            ' selection, and then row 1 is left out.
            Dim y As Integer = Globals.ThisAddIn.Application.ActiveCell.Row

            For r = 1 To lastRow
                For c = 1 To lastCol
                    If r = 1 And y = 1 Then
                        r = r + 1
                        With Globals.ThisAddIn.Application.Selection.Cells(r, c)
                            Dim myString As String
                            myString = Globals.ThisAddIn.Application.Selection.Cells(r, c).Value
                            If myString = Nothing Then
                            Else
                                myString = myString.TrimStart(New Char() {" "c})
                                myString = myString.TrimEnd(New Char() {" "c})
                                myString = myString.Trim()
                                Globals.ThisAddIn.Application.Selection.Cells(r, c).Value = myString
                            End If
                        End With
                    Else
                        With Globals.ThisAddIn.Application.Selection.Cells(r, c)
                            Dim myString As String
                            myString = Globals.ThisAddIn.Application.Selection.Cells(r, c).Value
                            If myString = Nothing Then
                            Else
                                myString = myString.TrimStart(New Char() {" "c})
                                myString = myString.TrimEnd(New Char() {" "c})
                                myString = myString.Trim()
                                Globals.ThisAddIn.Application.Selection.Cells(r, c).Value = myString
                            End If
                        End With
                    End If
                Next
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation, deletes blank rows and columns in the used area, then saves the
    ''' workbook. Rows and columns are walked from the last one back to 1 so a deletion only shifts
    ''' cells already visited.
    ''' </summary>
    Public Sub Remove_EmptyBlankRowsAndColumns()
        ' REMOVES EMPTY BLANK ROWS AND COLUMNS AS IT IS NOT REMOVED BY EXCEL SHORTCUTS.
        ' IT REMOVES THE RECORDS THOUGH ALL CELLS EMPTY....

        Try

            ' The first progress routine starts before the question. On No, the form closes and
            ' DisplayAlerts and ScreenUpdating are set to True before returning.
            StartPrB()
            ' Both counts come from UsedRange and give the last used row and column, so the whole
            ' used range is checked even when it does not start at A1.
            Dim RowCount As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
            Dim ColumnCount As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1
            Dim i As Long, col As Long
            Dim Data As String
            ' R holds the DialogResult. With Yes and No buttons only those two values come back.
            Dim R As Object = MessageBox.Show("In this worksheet, you have " & RowCount & " rows. Do you want to check and delete the empty rows. " & vbCrLf & _
                           " Click ""Yes"" to delete rows." & vbCrLf & " Click ""No"" to exit function.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)

            ' The empty Yes branch lets the method continue past the If into the deletions.
            If R = System.Windows.Forms.DialogResult.Yes Then

            ElseIf R = System.Windows.Forms.DialogResult.No Then
                Me.Close()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            End If

            ' The second progress routine starts only after the user chose Yes.
            STartProgressBar()

            ' Counts down from RowCount. With RowCount 10, deleting row 7 moves rows 8 to 10 up,
            ' and those have already been checked, so none is missed.
            For i = RowCount To 1 Step -1
                ' CountA counts non-empty cells across the full sheet row, so 0 means the row
                ' holds nothing at all.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.rows(i)) = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(i).EntireRow.Delete()
                End If

                ' This check runs for the same index right after the first one. When row i was
                ' just deleted, it reads the row that moved up into position i.
                Data = Nothing
                ' Late binding turns column A's value into text. An empty cell gives Nothing,
                ' which equals "" under VB string rules, so the check below passes over it.
                Data = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, 1).Value
                If Data <> "" Then
                    ' A row whose only non-empty cell is in column A is deleted too. Rows that
                    ' also have data in other columns are kept.
                    If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.rows(i)) = 1 Then
                        Globals.ThisAddIn.Application.ActiveSheet.Rows(i).EntireRow.Delete()
                    End If

                End If
            Next

            ' Columns are handled after all rows, from the last used column back to column 1, with
            ' the same CountA tests.
            For col = ColumnCount To 1 Step -1
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(col)) = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(col).EntireColumn.Delete()
                Else
                    If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(col)) = 1 Then
                        ' Excel returns Nothing for an empty cell, so a column is deleted only when
                        ' its one non-empty cell is the header, a column holding only its header.
                        If Not Globals.ThisAddIn.Application.ActiveSheet.cells(1, col).value Is Nothing Then
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(col).EntireColumn.Delete()
                        End If

                    End If
                End If
            Next
            ' Alerts are off only around the Save so no prompt interrupts it, and they are turned
            ' on again right after.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Globals.ThisAddIn.Application.DisplayAlerts = True

            ' Reached only when every step succeeded. The Catch below also calls EndPrb but skips
            ' the Save, so a failure leaves the deletions unsaved.
            EndPrb()

            Exit Sub

        Catch ex As Exception
            EndPrb()
            Exit Sub
        End Try
    End Sub
End Class
