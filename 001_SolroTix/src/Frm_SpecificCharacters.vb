' Strips chosen punctuation, symbols, spaces or a typed substring from the data cells of named
' columns on the active Excel sheet. For each header text in gRESelFld_ToDis, the code finds the
' header cell and selects its whole column. It then cuts the loop to the used range and walks the
' cells below the header. Btn_OK_Click reads each cell into CellValue, and SelectedOptions applies
' the checked removals one after another through RemoveSpecificChar.
' Remove_All_Specific_Characters runs the same walk but hands each cell to AllOptions, which
' applies a fixed list. The counters i and j and the text in ActiveCellValue are form fields, so
' the removal methods write back to Selection.Cells(i, j) and only make sense inside that walk;
' Option Compare Text makes the = tests case-insensitive, but Contains and Replace still match
' exactly.
Option Compare Text
Imports Microsoft.Office.Interop.Excel

Public Class Frm_SpecificCharacters

    ''' <summary>
    ''' Form-level loop counters: i is the row and j the column within the selected column.
    ''' RemoveSpecificChar and AllOptions read them to know which cell to write back.
    ''' </summary>
    Dim i, j As Integer
    Dim intRows As Integer
    Dim intCols As Integer
    ''' <summary>
    ''' Holds the current cell's text in the Btn_OK_Click path. SelectedOptions copies it into
    ''' ActiveCellValue before any removal.
    ''' </summary>
    Dim CellValue As String = ""
    Dim R_Char As String = ""
    Dim R_Symbol As Char = Nothing
    Dim R_Number As Integer = Nothing
    Dim rowrange As Integer = 0
    ''' <summary>
    ''' Row of the active cell once the column is selected. Together with i, it picks the row-1
    ''' branch in the cell loops.
    ''' </summary>
    Dim sel_Rowindex As Integer = 0

    Private Sub Frm_SpecificCharacters_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Validates the choices first. Then, for each listed header, it finds the column and strips
    ''' the checked characters from each non-empty cell beneath it.
    ''' </summary>
    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        EmptyGlobalVariables1()
        ' A checked Others box whose text is blank or only spaces is rejected before any cell is
        ' touched.
        If Chk_Others.Checked = True Then
            If Trim(Txt_Others.Text) = "" Then
                MessageBox.Show("Please enter text to remove", "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                Exit Sub
            End If
        End If
        ' Select All is not part of this test; it only counts through the boxes it sets. When none
        ' of the 34 symbol boxes, Space or Others is checked, nothing runs.
        If Not Chk_S1.Checked And Not Chk_S2.Checked And Not Chk_S3.Checked And Not Chk_S4.Checked And Not Chk_S5.Checked And Not Chk_S6.Checked And Not Chk_S7.Checked And Not Chk_S8.Checked And Not Chk_S9.Checked And Not Chk_S10.Checked And Not Chk_S11.Checked And Not Chk_S12.Checked And Not Chk_S13.Checked And Not Chk_S14.Checked And Not Chk_S15.Checked And Not Chk_S16.Checked And Not Chk_S17.Checked And Not Chk_S18.Checked And Not Chk_S19.Checked And Not Chk_S20.Checked And Not Chk_S21.Checked And Not Chk_S22.Checked And Not Chk_S23.Checked And Not Chk_S24.Checked And Not Chk_S25.Checked And Not Chk_S26.Checked And Not Chk_S27.Checked And Not Chk_S28.Checked And Not Chk_S29.Checked And Not Chk_S30.Checked And Not Chk_S31.Checked And Not Chk_S32.Checked And Not Chk_S33.Checked And Not Chk_S34.Checked And Not Chk_Space.Checked And Not Chk_Others.Checked Then
            MessageBox.Show("Please select atleast one character to perform this function", "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Started once before the field loop, while EndPrb is called inside the loop and again
        ' after it.
        STartProgressBar()

        ' Each entry's string is a header text to look up. Fields are handled in list order, and a
        ' header that cannot be found does not stop the others.
        For k As Integer = 0 To gRESelFld_ToDis.Count - 1 Step 1

            RemoveFldName = gRESelFld_ToDis(k).ToString
            Dim SelectedAddress, Selected_Column_Letter_only As String
            SelectedAddress = Nothing
            Selected_Column_Letter_only = Nothing
            Dim HeaderRow As Integer = 0
            Try
                ' Search runs by rows from after the active cell and matches the whole cell, so
                ' the first cell equal to the name wins. If nothing matches, Select fails and
                ' this field is skipped.
                Globals.ThisAddIn.Application.Cells.Find(What:=RemoveFldName, After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlWhole, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                ' The found cell's address and row are kept; HeaderRow makes the data walk start
                ' one row below the header.
                SelectedAddress = Globals.ThisAddIn.Application.Selection.Address
                HeaderRow = Globals.ThisAddIn.Application.ActiveCell.Row
                ' The result of REMOVEALPHA is used as both ends of a column range such as R:R, so
                ' the next Select takes the entire column holding the header.
                Selected_Column_Letter_only = REMOVEALPHA(SelectedAddress)
                Globals.ThisAddIn.Application.Columns(Selected_Column_Letter_only & ":" & Selected_Column_Letter_only).Select()
            Catch ex As Exception
                Continue For
            End Try
            ' For a single selected column intCols is 1, so the inner loop visits one cell per
            ' row.
            intCols = Globals.ThisAddIn.Application.Selection.Columns.Count
            intRows = Globals.ThisAddIn.Application.Selection.Rows.Count
            ' Last row of the used range is its first row plus its row count minus one. For
            ' example, a used range starting at row 3 with 498 rows ends at 3 + 498 - 1 = 500.
            rowrange = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            ' A whole selected column reports 1048576 rows, the sheet's row limit. The loop is cut
            ' to the used range's last row, e.g. 500 rows instead of 1048576.
            Dim IsFullColumn As Boolean = (intRows = 1048576)
            If IsFullColumn = True Then
                intRows = rowrange
            End If

            sel_Rowindex = Globals.ThisAddIn.Application.ActiveCell.Row

            ' The walk starts one row below the header and ends at intRows, which after trimming
            ' is the used range's last row. If the header sits on that last row, the loop body
            ' does not run.
            For i = HeaderRow + 1 To intRows
                For j = 1 To intCols

                    ' When both the active cell and i are on row 1, i is moved to row 2 before the
                    ' cell is read, so row 1 is not read as data. Changing i here also moves the
                    ' For loop, which continues from the new value.
                    If sel_Rowindex = 1 And i = 1 Then
                        i = i + 1
                        With Globals.ThisAddIn.Application.Selection.Cells(i, j)
                            Try
                                ' The cell value arrives as Object and is turned into a string. A
                                ' value that cannot be turned into one raises an error, and the
                                ' empty Catch leaves that cell unchanged.
                                CellValue = Globals.ThisAddIn.Application.Selection.Cells(i, j).value
                                ' An empty cell reads as Nothing, which equals the empty string
                                ' under VB comparison. Blank cells are therefore skipped before
                                ' SelectedOptions calls Contains on the value.
                                If CellValue = Nothing Then
                                Else
                                    SelectedOptions()
                                End If
                            Catch ex As Exception

                            End Try
                        End With

                    Else
                        With Globals.ThisAddIn.Application.Selection.Cells(i, j)
                            Try
                                CellValue = Globals.ThisAddIn.Application.Selection.Cells(i, j).value
                                If CellValue = Nothing Then
                                Else
                                    SelectedOptions()
                                End If
                            Catch ex As Exception

                            End Try
                        End With
                    End If
                Next j
            Next i
            ' These run at the end of every field's pass, not only the last one; the outer loop
            ' still goes on to the next header.
            Me.Close()
            EndPrb()
            ' Putting the active cell back at A1 makes the next header's Find search onward by
            ' rows from after A1, instead of from the cell found last.
            Globals.ThisAddIn.Application.Cells(1, 1).Select()
        Next

        ' Also reached when every header was skipped or the list is empty, so the form is closed
        ' and EndPrb is called in those cases too.
        Me.Close()
        EndPrb()

    End Sub

    ''' <summary>
    ''' Closes the form without touching the sheet.
    ''' </summary>
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub
    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click

    End Sub


#Region "Check box Select all"
    ''' <summary>
    ''' Copies the Select All state onto all 34 symbol boxes, Space and Others. Setting Chk_Others
    ''' also raises Chk_Others_CheckedChanged, so Txt_Others is shown or hidden along with it.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll.CheckedChanged
        Try
            If Chk_SelectAll.Checked Then
                Chk_S1.Checked = True
                Chk_S2.Checked = True
                Chk_S3.Checked = True
                Chk_S4.Checked = True
                Chk_S5.Checked = True
                Chk_S6.Checked = True
                Chk_S7.Checked = True
                Chk_S8.Checked = True
                Chk_S9.Checked = True
                Chk_S10.Checked = True
                Chk_S11.Checked = True
                Chk_S12.Checked = True
                Chk_S13.Checked = True
                Chk_S14.Checked = True
                Chk_S15.Checked = True
                Chk_S16.Checked = True
                Chk_S17.Checked = True
                Chk_S18.Checked = True
                Chk_S19.Checked = True
                Chk_S20.Checked = True
                Chk_S21.Checked = True
                Chk_S22.Checked = True
                Chk_S23.Checked = True
                Chk_S24.Checked = True
                Chk_S25.Checked = True
                Chk_S26.Checked = True
                Chk_S27.Checked = True
                Chk_S28.Checked = True
                Chk_S29.Checked = True
                Chk_S30.Checked = True
                Chk_S31.Checked = True
                Chk_S32.Checked = True
                Chk_S33.Checked = True
                Chk_S34.Checked = True
                Chk_Space.Checked = True
                Chk_Others.Checked = True

            ElseIf Chk_SelectAll.Checked = False Then
                Chk_S1.Checked = False
                Chk_S2.Checked = False
                Chk_S3.Checked = False
                Chk_S4.Checked = False
                Chk_S5.Checked = False
                Chk_S6.Checked = False
                Chk_S7.Checked = False
                Chk_S8.Checked = False
                Chk_S9.Checked = False
                Chk_S10.Checked = False
                Chk_S11.Checked = False
                Chk_S12.Checked = False
                Chk_S13.Checked = False
                Chk_S14.Checked = False
                Chk_S15.Checked = False
                Chk_S16.Checked = False
                Chk_S17.Checked = False
                Chk_S18.Checked = False
                Chk_S19.Checked = False
                Chk_S20.Checked = False
                Chk_S21.Checked = False
                Chk_S22.Checked = False
                Chk_S23.Checked = False
                Chk_S24.Checked = False
                Chk_S25.Checked = False
                Chk_S26.Checked = False
                Chk_S27.Checked = False
                Chk_S28.Checked = False
                Chk_S29.Checked = False
                Chk_S30.Checked = False
                Chk_S31.Checked = False
                Chk_S32.Checked = False
                Chk_S33.Checked = False
                Chk_S34.Checked = False
                Chk_Space.Checked = False
                Chk_Others.Checked = False
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Shows the free-text box only while Others is checked, so its text is asked for only when
    ''' SelectedOptions will use it.
    ''' </summary>
    Private Sub Chk_Others_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Others.CheckedChanged
        If Chk_Others.Checked = True Then
            Txt_Others.Visible = True
        ElseIf Chk_Others.Checked = False Then
            Txt_Others.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Text being cleaned for the cell at (i, j). Each removal step reads it, replaces within it
    ''' and writes it back, so later removals work on the result of earlier ones.
    ''' </summary>
    Dim ActiveCellValue As String = Nothing
    ''' <summary>
    ''' Runs the same header search and column walk as Btn_OK_Click but ignores the check boxes,
    ''' passing each non-empty cell to AllOptions. It validates no choices, and the form is closed
    ''' once, after all fields are processed.
    ''' </summary>
    Sub Remove_All_Specific_Characters()
        EmptyGlobalVariables1()
        STartProgressBar()
        For k As Integer = 0 To gRESelFld_ToDis.Count - 1 Step 1
            RemoveFldName = gRESelFld_ToDis(k).ToString
            Dim SelectedAddress, Selected_Column_Letter_only As String
            SelectedAddress = Nothing
            Selected_Column_Letter_only = Nothing
            Dim HeaderRow As Integer = 0
            Try
                ' Whole-cell, row-by-row match, as in Btn_OK_Click. A header that is not found is
                ' skipped.
                Globals.ThisAddIn.Application.Cells.Find(What:=RemoveFldName, After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=XlLookAt.xlWhole, LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                SelectedAddress = Globals.ThisAddIn.Application.Selection.Address
                HeaderRow = Globals.ThisAddIn.Application.ActiveCell.Row
                Selected_Column_Letter_only = REMOVEALPHA(SelectedAddress)
                Globals.ThisAddIn.Application.Columns(Selected_Column_Letter_only & ":" & Selected_Column_Letter_only).Select()
            Catch ex As Exception
                Continue For
            End Try

            intCols = Globals.ThisAddIn.Application.Selection.Columns.Count
            intRows = Globals.ThisAddIn.Application.Selection.Rows.Count
            rowrange = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            ' 1048576 is the row count of a full column. It is replaced by the used range's last
            ' row so the loop stops at the data.
            Dim IsFullColumn As Boolean = (intRows = 1048576)
            If IsFullColumn = True Then
                intRows = rowrange
            End If

            sel_Rowindex = Globals.ThisAddIn.Application.ActiveCell.Row

            ' This Try encloses the whole walk of one column. An error that escapes the per-cell
            ' Try ends that column early, but the next header is still handled.
            Try
                For i = HeaderRow + 1 To intRows
                    For j = 1 To intCols
                        If sel_Rowindex = 1 And i = 1 Then
                            i = i + 1
                            With Globals.ThisAddIn.Application.Selection.Cells(i, j)
                                Try
                                    ' Written straight into ActiveCellValue, since AllOptions
                                    ' reads that field rather than CellValue.
                                    ActiveCellValue = Globals.ThisAddIn.Application.Selection.Cells(i, j).value
                                    If ActiveCellValue = Nothing Then
                                    Else
                                        AllOptions()
                                    End If
                                Catch ex As Exception

                                End Try
                            End With
                        Else
                            With Globals.ThisAddIn.Application.Selection.Cells(i, j)
                                Try
                                    ActiveCellValue = Globals.ThisAddIn.Application.Selection.Cells(i, j).value
                                    If ActiveCellValue = Nothing Then
                                    Else
                                        AllOptions()
                                    End If
                                Catch ex As Exception

                                End Try
                            End With
                        End If  'Condn1
                    Next j
                Next i
            Catch ex As Exception
            End Try
            ' Puts the active cell back at A1, so the next Find starts searching after A1.
            Globals.ThisAddIn.Application.Cells(1, 1).Select()
        Next
        ' Closing the form and EndProgressBar happen once, after the last field, unlike the
        ' per-field calls in Btn_OK_Click.
        Me.Close()
        EndProgressBar()
    End Sub
    ''' <summary>
    ''' Applies each checked removal in a fixed order: Space, then symbols S1 to S34 in box order,
    ''' then the Others text. Each RemoveSpecificChar call works on what the previous one left. For
    ''' example, with Space and S10 checked, "A-B C" becomes "A-BC" and then "ABC", and the cell is
    ''' written after each step that changed it.
    ''' </summary>
    Private Sub SelectedOptions()
        Dim RemoveSplChar As String = Nothing
        ' Must run before any removal, so RemoveSpecificChar starts from this cell's text and not
        ' from the previous cell's result.
        ActiveCellValue = CellValue
        If Chk_Space.Checked = True Then
            RemoveSplChar = " "
            RemoveSpecificChar(RemoveSplChar)
        End If
        ' Space is handled above this test, so when Space is the only choice this block is passed
        ' over.
        If Chk_S1.Checked = True Or Chk_S2.Checked = True Or Chk_S3.Checked = True Or Chk_S4.Checked = True Or Chk_S5.Checked = True Or Chk_S6.Checked = True Or Chk_S7.Checked = True Or Chk_S8.Checked = True Or Chk_S9.Checked = True Or Chk_S10.Checked = True Or Chk_S11.Checked = True Or Chk_S12.Checked = True Or Chk_S13.Checked = True Or Chk_S14.Checked = True Or Chk_S15.Checked = True Or Chk_S16.Checked = True Or Chk_S17.Checked = True Or Chk_S18.Checked = True Or Chk_S19.Checked = True Or Chk_S20.Checked = True Or Chk_S21.Checked = True Or Chk_S22.Checked = True Or Chk_S23.Checked = True Or Chk_S24.Checked = True Or Chk_S25.Checked = True Or Chk_S26.Checked = True Or Chk_S27.Checked = True Or Chk_S28.Checked = True Or Chk_S29.Checked = True Or Chk_S30.Checked = True Or Chk_S31.Checked = True Or Chk_S32.Checked = True Or Chk_S33.Checked = True Or Chk_S34.Checked = True Or Chk_Others.Checked = True Then
            If Chk_S1.Checked = True Then
                RemoveSplChar = "!"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S2.Checked = True Then
                RemoveSplChar = "@"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S3.Checked = True Then
                RemoveSplChar = "#"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S4.Checked = True Then
                RemoveSplChar = "$"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S5.Checked = True Then
                RemoveSplChar = "%"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S6.Checked = True Then
                RemoveSplChar = "^"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S7.Checked = True Then
                RemoveSplChar = "*"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S8.Checked = True Then
                RemoveSplChar = "("
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S9.Checked = True Then
                RemoveSplChar = ")"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S10.Checked = True Then
                RemoveSplChar = "-"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S11.Checked = True Then
                RemoveSplChar = "<"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S12.Checked = True Then
                RemoveSplChar = ">"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S13.Checked = True Then
                RemoveSplChar = ":"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S14.Checked = True Then
                RemoveSplChar = ";"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S15.Checked = True Then
                RemoveSplChar = "/"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S16.Checked = True Then
                RemoveSplChar = "'"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S17.Checked = True Then
                RemoveSplChar = "`"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S18.Checked = True Then
                RemoveSplChar = "~"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S19.Checked = True Then
                RemoveSplChar = "Ɵ"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S20.Checked = True Then
                RemoveSplChar = "Ø"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S21.Checked = True Then
                RemoveSplChar = "¤"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S22.Checked = True Then
                RemoveSplChar = "¥"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S23.Checked = True Then
                RemoveSplChar = "¶"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S24.Checked = True Then
                RemoveSplChar = "µ"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S25.Checked = True Then
                RemoveSplChar = "Ψ"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S26.Checked = True Then
                RemoveSplChar = "Ω"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S27.Checked = True Then
                RemoveSplChar = "Π"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S28.Checked = True Then
                RemoveSplChar = "Φ"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S29.Checked = True Then
                RemoveSplChar = "σ"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S30.Checked = True Then
                RemoveSplChar = "£"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S31.Checked = True Then
                RemoveSplChar = "\"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S32.Checked = True Then
                RemoveSplChar = ","
                RemoveSpecificChar(RemoveSplChar)
            End If

            If Chk_S33.Checked = True Then
                RemoveSplChar = "."
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_S34.Checked = True Then
                RemoveSplChar = """"
                RemoveSpecificChar(RemoveSplChar)
            End If
            If Chk_Others.Checked = True Then
                ' The trimmed text is removed as one whole substring wherever it occurs. Entering
                ' ab removes each ab but leaves a lone a or b, and spaces typed around the text
                ' are not part of it.
                RemoveSplChar = Trim(Txt_Others.Text)
                RemoveSpecificChar(RemoveSplChar)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Strips a fixed set from the text in ActiveCellValue: the space plus the 34 symbols of boxes
    ''' S1 to S34, in the same order. The Others text is not part of this list.
    ''' </summary>
    Private Sub AllOptions()

        Dim RemoveSplChars As New ArrayList
        RemoveSplChars.Add(" ")
        RemoveSplChars.Add("!")
        RemoveSplChars.Add("@")
        RemoveSplChars.Add("#")
        RemoveSplChars.Add("$")
        RemoveSplChars.Add("%")
        RemoveSplChars.Add("^")
        RemoveSplChars.Add("*")
        RemoveSplChars.Add("(")
        RemoveSplChars.Add(")")
        RemoveSplChars.Add("-")
        RemoveSplChars.Add("<")
        RemoveSplChars.Add(">")
        RemoveSplChars.Add(":")
        RemoveSplChars.Add(";")
        RemoveSplChars.Add("/")
        RemoveSplChars.Add("'")
        RemoveSplChars.Add("`")
        RemoveSplChars.Add("~")
        RemoveSplChars.Add("Ɵ")
        RemoveSplChars.Add("Ø")
        RemoveSplChars.Add("¤")
        RemoveSplChars.Add("¥")
        RemoveSplChars.Add("¶")
        RemoveSplChars.Add("µ")
        RemoveSplChars.Add("Ψ")
        RemoveSplChars.Add("Ω")
        RemoveSplChars.Add("Π")
        RemoveSplChars.Add("Φ")
        RemoveSplChars.Add("σ")
        RemoveSplChars.Add("£")
        RemoveSplChars.Add("\")
        RemoveSplChars.Add(",")
        RemoveSplChars.Add(".")
        RemoveSplChars.Add("""")


        ' Every entry is tried in turn on the running text, and the cell is rewritten only after a
        ' step that found something to remove.
        Dim LastIndex As Integer = RemoveSplChars.Count - 1
        Dim CharIndex As Integer = 0
        For CharIndex = 0 To LastIndex
            Dim TextToRemove As String = Nothing
            TextToRemove = RemoveSplChars.Item(CharIndex).ToString
            ' Contains and Replace are ordinal .NET string methods, so each symbol is matched
            ' exactly whatever Option Compare Text says.
            Dim IsExist As Boolean = ActiveCellValue.Contains(TextToRemove)
            If IsExist = True Then
                ActiveCellValue = ActiveCellValue.Replace(TextToRemove, "")
                Globals.ThisAddIn.Application.Selection.Cells(i, j).value = ActiveCellValue
            End If
        Next
    End Sub
    ''' <summary>
    ''' Removes every occurrence of the given text from ActiveCellValue and writes the result to
    ''' Selection.Cells(i, j). It depends on the caller's loop having set i and j and selected the
    ''' column. When nothing matches, the cell is not written.
    ''' </summary>
    Private Sub RemoveSpecificChar(ByVal RemoveSplChar As String)
        Dim IsExist As Boolean = ActiveCellValue.Contains(RemoveSplChar)
        If IsExist = True Then
            ActiveCellValue = ActiveCellValue.Replace(RemoveSplChar, "")
            Globals.ThisAddIn.Application.Selection.Cells(i, j).value = ActiveCellValue
        End If
    End Sub

End Class
