' Builds a combined Remarks4Conditions column in the active Excel sheet from a run of condition
' columns, then tidies its text. Concatenate finds the row-1 header containing Remarks4Conditions1
' and inserts a new column to its left. It fills that column with a formula joining the FldName
' cells to its right with " AND " separators, freezes the results as values and deletes the source
' columns. It stores the new column in Addr3 and the row count in RowCount, class fields that
' RemoveLeading_Spaces and Remove_Unwanted_Char read, so Concatenate must run before either of
' them. Option Compare Text makes the string comparisons below case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports Microsoft.Office.Interop


Partial Public Class Frm_Add_Remarks
    Inherits System.Windows.Forms.Form

    Private Sub Concatenate()

        Globals.ThisAddIn.Application.DisplayAlerts = False

        ' RowCount counts the rows of the used range, and rows 2 to RowCount are treated as data
        ' from here on, so it matches the last data row when the used range begins at row 1.
        RowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

        Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select()

        ' A partial match means any row-1 header containing Remarks4Conditions1 is found; if there
        ' is none, Find returns Nothing and the Select call raises an exception, as this method
        ' has no handler.
        Globals.ThisAddIn.Application.Selection.Find(What:="Remarks4Conditions1", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()

        Addr = Globals.ThisAddIn.Application.Selection.Address

        Addr1 = GlobalVariable1.REMOVEALPHA(Addr)

        Globals.ThisAddIn.Application.Columns(Addr1 & ":" & Addr1 & "").Select()

        ' Inserting at the found column moves it and everything to its right one place right, so
        ' the new empty column sits directly left of Remarks4Conditions1 and the condition columns
        ' start at offset 1 from it.
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

        ' After the insert the selection is the whole new column, with an address like $E:$E; the
        ' part before the colon becomes Addr3, the column used by every later step and by the
        ' other two methods.
        Addr1 = Globals.ThisAddIn.Application.Selection.Address
        Dim Splt() As String = Addr1.Split(":"c)
        Addr2 = Splt(0)

        Addr3 = GlobalVariable1.REMOVEALPHA(Addr2)

        Globals.ThisAddIn.Application.Range(Addr3 & "1").Select()

        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Remarks4Conditions"

        Globals.ThisAddIn.Application.Range(Addr3 & "2").Select()

        ' Each condition yields nothing when blank, or " AND " followed by its value. For example, with
        ' FldName 2, "A" and a blank give " AND A", and RemoveLeading_Spaces then leaves "A".
        If FldName = 1 Then
            ' RC[n] is relative to the formula's own cell, so RC[1] is the Remarks4Conditions1
            ' column; FldName sets how many columns are joined, and a value outside 1 to 8 writes
            ' no formula and leaves row 2 empty.
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=CONCATENATE(IF(ISBLANK(RC[1]),"""","" AND ""),RC[1])"
        ElseIf FldName = 2 Then
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=CONCATENATE(IF(ISBLANK(RC[1]),"""","" AND ""),RC[1],IF(ISBLANK(RC[2]),"""","" AND ""),RC[2])"
        ElseIf FldName = 3 Then
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=CONCATENATE(IF(ISBLANK(RC[1]),"""","" AND ""),RC[1],IF(ISBLANK(RC[2]),"""","" AND ""),RC[2],IF(ISBLANK(RC[3]),"""","" AND ""),RC[3])"
        ElseIf FldName = 4 Then
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=CONCATENATE(IF(ISBLANK(RC[1]),"""","" AND ""),RC[1],IF(ISBLANK(RC[2]),"""","" AND ""),RC[2],IF(ISBLANK(RC[3]),"""","" AND ""),RC[3],IF(ISBLANK(RC[4]),"""","" AND ""),RC[4])"
        ElseIf FldName = 5 Then
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=CONCATENATE(IF(ISBLANK(RC[1]),"""","" AND ""),RC[1],IF(ISBLANK(RC[2]),"""","" AND ""),RC[2],IF(ISBLANK(RC[3]),"""","" AND ""),RC[3],IF(ISBLANK(RC[4]),"""","" AND ""),RC[4],IF(ISBLANK(RC[5]),"""","" AND ""),RC[5])"
        ElseIf FldName = 6 Then
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=CONCATENATE(IF(ISBLANK(RC[1]),"""","" AND ""),RC[1],IF(ISBLANK(RC[2]),"""","" AND ""),RC[2],IF(ISBLANK(RC[3]),"""","" AND ""),RC[3],IF(ISBLANK(RC[4]),"""","" AND ""),RC[4],IF(ISBLANK(RC[5]),"""","" AND ""),RC[5],IF(ISBLANK(RC[6]),"""","" AND ""),RC[6])"
        ElseIf FldName = 7 Then
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=CONCATENATE(IF(ISBLANK(RC[1]),"""","" AND ""),RC[1],IF(ISBLANK(RC[2]),"""","" AND ""),RC[2],IF(ISBLANK(RC[3]),"""","" AND ""),RC[3],IF(ISBLANK(RC[4]),"""","" AND ""),RC[4],IF(ISBLANK(RC[5]),"""","" AND ""),RC[5],IF(ISBLANK(RC[6]),"""","" AND ""),RC[6],IF(ISBLANK(RC[7]),"""","" AND ""),RC[7])"
        ElseIf FldName = 8 Then
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=CONCATENATE(IF(ISBLANK(RC[1]),"""","" AND ""),RC[1],IF(ISBLANK(RC[2]),"""","" AND ""),RC[2],IF(ISBLANK(RC[3]),"""","" AND ""),RC[3],IF(ISBLANK(RC[4]),"""","" AND ""),RC[4],IF(ISBLANK(RC[5]),"""","" AND ""),RC[5],IF(ISBLANK(RC[6]),"""","" AND ""),RC[6],IF(ISBLANK(RC[7]),"""","" AND ""),RC[7],IF(ISBLANK(RC[8]),"""","" AND ""),RC[8])"
        End If

        ' With RowCount 2 or less, the row-2 formula already covers every data row, so AutoFill is
        ' skipped; with RowCount 10 it copies the formula to rows 2 to 10, the relative references
        ' following each row.
        If RowCount > 2 Then
            Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range(Addr3 & "2:" & Addr3 & RowCount & ""))
        End If

        Globals.ThisAddIn.Application.Range(Addr3 & "2:" & Addr3 & RowCount & "").Select()
        Globals.ThisAddIn.Application.Columns(Addr3 & ":" & Addr3 & "").EntireColumn.AutoFit()
        Globals.ThisAddIn.Application.Columns(Addr3 & ":" & Addr3 & "").Select()
        ' Pasting values over the column replaces the formulas with their text before the source
        ' columns are deleted; deleting first would turn the RC references into #REF! errors.
        Globals.ThisAddIn.Application.Selection.Copy()
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)

        Globals.ThisAddIn.Application.CutCopyMode = CType(False, XlCutCopyMode)

        Globals.ThisAddIn.Application.Cells(1, 1).Select()

        Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select()
        ' The new header Remarks4Conditions is shorter than the search text, so this search lands
        ' on the first source column and not on the new one.
        Globals.ThisAddIn.Application.Selection.Find(What:="Remarks4Conditions1", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
        ' Extending right stops at the first empty header cell, so the deleted block runs from
        ' Remarks4Conditions1 through the contiguous filled headers after it, which need not be
        ' exactly FldName columns.
        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlToRight)).Select()
        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()
        Globals.ThisAddIn.Application.Selection.EntireColumn.Delete()
        Globals.ThisAddIn.Application.Cells(1, 1).Select()

    End Sub


    ''' <summary>
    ''' Strips one leading " AND " from each cell of the Addr3 column in rows 2 to RowCount and
    ''' keeps the separators between values, so " AND B AND C" becomes "B AND C"; under Option
    ''' Compare Text " and " matches too.
    ''' </summary>
    Private Sub RemoveLeading_Spaces()
        Try

            Globals.ThisAddIn.Application.Range(Addr3 & "2:" & Addr3 & RowCount & "").Select()

            Dim numCol As Integer

            Dim Row As Integer

            Dim Col As Integer

            Dim rCount As Integer

            Dim SRow As Integer

            Dim CellVal As String

            Dim CelVal As String

            rCount = Globals.ThisAddIn.Application.Selection.Rows.Count

            numCol = Globals.ThisAddIn.Application.Selection.Columns.Count

            ' A selection of 1048576 rows is a whole worksheet column, in which case only as many
            ' rows as the used range holds are walked.
            If rCount = 1048576 Then
                rCount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            End If

            SRow = Globals.ThisAddIn.Application.ActiveCell.Row

            For Row = 1 To rCount

                For Col = 1 To numCol

                    ' When the selection starts at row 1, Row is advanced before the first read so
                    ' the header is skipped; the selection made above starts at row 2, so every
                    ' cell goes through the Else branch.
                    If Row = 1 And SRow = 1 Then

                        Row = Row + 1

                        With Globals.ThisAddIn.Application.Selection.Cells(Row, Col)

                            CellVal = Globals.ThisAddIn.Application.Selection.Cells(Row, Col).Value

                            ' An empty cell yields Nothing, which compares equal to vbNullString,
                            ' so blank rows are left unchanged.
                            If CellVal = vbNullString Then

                            Else

                                CelVal = CellVal.Substring(0, 5)

                                If CelVal = " AND " Then

                                    CellVal = CellVal.Remove(0, 5)

                                    Globals.ThisAddIn.Application.Selection.Cells(Row, Col).Value = CellVal

                                Else

                                    Globals.ThisAddIn.Application.Selection.Cells(Row, Col).Value = CellVal

                                End If

                            End If

                        End With

                    Else

                        With Globals.ThisAddIn.Application.Selection.Cells(Row, Col)

                            CellVal = Globals.ThisAddIn.Application.Selection.Cells(Row, Col).Value

                            If CellVal = vbNullString Then

                            Else

                                ' A non-empty value shorter than five characters makes Substring
                                ' throw; the empty Catch then ends the whole loop, and the rows
                                ' after that cell stay as they were.
                                CelVal = CellVal.Substring(0, 5)

                                If CelVal = " AND " Then

                                    CellVal = CellVal.Remove(0, 5)

                                    Globals.ThisAddIn.Application.Selection.Cells(Row, Col).Value = CellVal

                                Else

                                    Globals.ThisAddIn.Application.Selection.Cells(Row, Col).Value = CellVal

                                End If

                            End If

                        End With

                    End If

                Next

            Next

            Globals.ThisAddIn.Application.Cells(1, 1).Select()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' In the Addr3 data rows, cells whose whole content is TRUE become empty and cells whose whole
    ''' content is FALSE become " AND "; xlWhole leaves cells that only contain these words
    ''' untouched, and MatchCase False ignores letter case.
    ''' </summary>
    Private Sub Remove_Unwanted_Char()

        Globals.ThisAddIn.Application.DisplayAlerts = False

        Globals.ThisAddIn.Application.Range(Addr3 & "2:" & Addr3 & RowCount & "").Select()

        Try

            Globals.ThisAddIn.Application.Selection.Replace(What:="TRUE", Replacement:="", LookAt:=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)

        Catch ex As Exception

        End Try

        ' Each Replace has its own Try, so an exception in the first still lets this second
        ' replacement run.
        Try

            Globals.ThisAddIn.Application.Selection.Replace(What:="FALSE", Replacement:=" AND ", LookAt:=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)

        Catch ex As Exception

        End Try

    End Sub

End Class
