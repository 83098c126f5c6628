' Lists the cells of the active Excel worksheet that meet a chosen condition and lets the user
' jump to any of them. FindAllValues rebuilds the grid and scans the used range from row 2 down.
' It tests each cell's displayed text against the condition, and each match adds a grid row with
' the row-1 header of its column, its address and its text. A click on a grid row reads that
' address back and selects the range through the add-in's Application object. The address in grid
' column 1 is the only state the two paths share, so clicks do nothing useful until FindAllValues
' has filled the grid.
Option Compare Text
Imports Microsoft.Office.Interop
Imports System.Windows.Forms.DataVisualization.Charting
Public Class Frm_ConditionalSelectResult
    Private Sub Frm_ConditionalSelectResult_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' Selects in Excel the cell whose address sits in the clicked row's second grid column ("Cell
    ''' Address"), which FindAllValues fills with strings such as "$C$5". Any failure is ignored and
    ''' nothing is selected. This covers a row whose address cell is empty, where Value is Nothing
    ''' and ToString throws.
    ''' </summary>
    Private Sub DGV_ConditionalSelectResult_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_ConditionalSelectResult.CellClick
        Try
            Dim r1 As Integer = DGV_ConditionalSelectResult.CurrentCell.RowIndex
            ' Column index 1 must stay the address column; if FindAllValues changes its column
            ' order, this lookup has to change with it.
            Dim SheetCell As String = DGV_ConditionalSelectResult.Rows(r1).Cells(1).Value.ToString
            ' Application.Range with an unqualified address resolves against the active sheet. The
            ' selection lands correctly only while the sheet that was searched is still active.
            Globals.ThisAddIn.Application.Range(SheetCell).Select()
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Rebuilds the result grid for one search. Only DisplayOptions "cell" with SelectOptions
    ''' "Worksheet" produces output. Any other value leaves the grid with no columns and no rows.
    ''' Condtion picks one of the text or numeric tests below. Val1 is the operand for every test,
    ''' and Val2 is read only as the upper bound of "between" and "not between". The outer and
    ''' middle Try blocks discard every exception, so a failed search shows whatever rows were added
    ''' before the failure.
    ''' </summary>
    Public Sub FindAllValues(ByVal SelectOptions As String, ByVal DisplayOptions As String, ByVal Condtion As String, ByVal Val1 As String, ByVal Val2 As String)
        Try
            ' Clearing the columns also empties the rows, so each call starts from a blank grid
            ' instead of adding to the previous results.
            DGV_ConditionalSelectResult.Columns.Clear()
            Dim CellVal1, CellVal2, sCellAddress As String
            CellVal1 = Val1
            CellVal2 = Val2
            Try
                If DisplayOptions = "cell" Then
                    ' Grid layout is fixed at three columns. Index 0 holds the header text of the
                    ' matched cell's column and is hidden. Index 1 holds the absolute address that
                    ' the CellClick handler reads back. Index 2 holds the cell's displayed text.
                    DGV_ConditionalSelectResult.ColumnCount = 3
                    DGV_ConditionalSelectResult.Columns(0).Name = "Column"
                    DGV_ConditionalSelectResult.Columns(1).Name = "Cell Address"
                    DGV_ConditionalSelectResult.Columns(2).Name = "Cell Value"
                    DGV_ConditionalSelectResult.Columns(0).Visible = False
                    If SelectOptions = "Worksheet" Then
                        ' These are the last column and row of the used range. The loops below index
                        ' the sheet from row 2 and column 1 up to these positions.
                        Dim AvailColumns As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1
                        ' Worked example: if UsedRange starts at C2 and spans 4 columns and 9
                        ' rows, AvailColumns = 3 + 4 - 1 = 6 (column F) and AvailRows = 2 + 9 - 1
                        ' = 10. The loops then visit rows 2 to 10 and columns A to F, including
                        ' columns left of the used range.
                        Dim AvailRows As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
                        Dim row As Integer
                        ' Starting at row 2 keeps row 1 out of the results; that row is instead
                        ' read as the header row for each match.
                        For row = 2 To AvailRows
                            Dim col As Long
                            For col = 1 To AvailColumns
                                ' Reset for every cell so that an address from an earlier match
                                ' never carries over into a later iteration.
                                sCellAddress = Nothing
                                Try
                                    Try
                                        If Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col) Is DBNull.Value Then
                                            Exit For
                                        End If
                                        ' Conditions are matched against fixed lowercase labels,
                                        ' but Option Compare Text makes these string comparisons
                                        ' ignore case. A label that matches none of them adds no
                                        ' rows for any cell.
                                        If Condtion = "between" Then
                                            ' Uses the cell's Text property, the value as
                                            ' displayed, and converts it with CDbl. Text that
                                            ' cannot be converted throws, and the inner Catch
                                            ' skips that cell. Both bounds are inclusive. With
                                            ' Val1 = 10 and Val2 = 20, cells showing 10, 15 and 20
                                            ' match, and 9.5 does not.
                                            If CDbl(Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text.ToString) >= CDbl(CellVal1) And CDbl(Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text.ToString) <= CDbl(CellVal2) Then
                                                ' Address returns the absolute form, for example
                                                ' "$C$5".
                                                sCellAddress = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).address
                                                ' Splitting "$C$5" on "$" gives "", "C" and "5".
                                                ' Index 1 is therefore the column letters and index
                                                ' 2 the row number, which the next lines rely on.
                                                Dim tempStr() As String = sCellAddress.Split("$")
                                                Dim row1 As String = tempStr(2)
                                                Dim col1 As String = Nothing
                                                ' row1 is a string, so this compares it with 1
                                                ' through Visual Basic's implicit numeric
                                                ' conversion. Exit Try leaves the inner Try and
                                                ' moves on to the next column without adding a row.
                                                If row1 = 1 Then
                                                    Exit Try
                                                Else
                                                    ' Cells accepts column letters as its second
                                                    ' argument, so this reads row 1 of the same column
                                                    ' ("C" in the example), which is taken as that
                                                    ' column's header. It goes through
                                                    ' Application.Cells, which refers to the active
                                                    ' sheet.
                                                    col1 = Globals.ThisAddIn.Application.Cells(1, tempStr(1)).text
                                                    Dim arr(2) As String
                                                    arr(0) = col1
                                                    arr(1) = sCellAddress
                                                    arr(2) = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text
                                                    ' The array's order must match the three grid
                                                    ' columns set up above: header, address, then
                                                    ' displayed text.
                                                    DGV_ConditionalSelectResult.Rows.Add(arr)
                                                End If

                                            End If
                                        ElseIf Condtion = "not between" Then
                                            ' Like "between", this compares numbers converted with
                                            ' CDbl, so non-numeric text is skipped. A cell matches
                                            ' when its value falls outside the
                                            ' Val1 to Val2 range.
                                            If (CDbl(Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text.ToString) < CDbl(CellVal1)) Or (CDbl(Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text.ToString) > CDbl(CellVal2)) Then
                                                ' With Val1 = 10 and Val2 = 20, a cell showing 5 or
                                                ' 25 matches, while 10 and 20 do not, because the
                                                ' bounds count as inside.
                                                sCellAddress = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).address
                                                Dim tempStr() As String = sCellAddress.Split("$")
                                                Dim row1 As String = tempStr(2)
                                                Dim col1 As String = Nothing
                                                If row1 = 1 Then
                                                    Exit Try
                                                Else
                                                    col1 = Globals.ThisAddIn.Application.Cells(1, tempStr(1)).text
                                                    Dim arr(2) As String
                                                    arr(0) = col1
                                                    arr(1) = sCellAddress
                                                    arr(2) = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text
                                                    DGV_ConditionalSelectResult.Rows.Add(arr)
                                                End If
                                            End If
                                        ElseIf Condtion = "equal to" Then
                                            ' Under Option Compare Text, "=" already ignores case;
                                            ' LCase on both sides gives the same result. The whole
                                            ' displayed text must equal Val1, so "Apple" matches
                                            ' "apple" but "Apples" does not.
                                            If LCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text.ToString) = LCase(CellVal1) Then
                                                sCellAddress = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).address
                                                Dim tempStr() As String = sCellAddress.Split("$")
                                                Dim row1 As String = tempStr(2)
                                                Dim col1 As String = Nothing
                                                If row1 = 1 Then
                                                    Exit Try
                                                Else
                                                    col1 = Globals.ThisAddIn.Application.Cells(1, tempStr(1)).text
                                                    Dim arr(2) As String
                                                    arr(0) = col1
                                                    arr(1) = sCellAddress
                                                    arr(2) = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text
                                                    DGV_ConditionalSelectResult.Rows.Add(arr)
                                                End If
                                            End If
                                        ElseIf Condtion = "not equal to" Then
                                            ' Every visited cell whose text differs from Val1 is
                                            ' listed. This includes blank cells inside the scanned
                                            ' area, whose Text is an empty string.
                                            If LCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text.ToString) <> LCase(CellVal1) Then
                                                sCellAddress = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).address
                                                Dim tempStr() As String = sCellAddress.Split("$")
                                                Dim row1 As String = tempStr(2)
                                                Dim col1 As String = Nothing
                                                If row1 = 1 Then
                                                    Exit Try
                                                Else
                                                    col1 = Globals.ThisAddIn.Application.Cells(1, tempStr(1)).text
                                                    Dim arr(2) As String
                                                    arr(0) = col1
                                                    arr(1) = sCellAddress
                                                    arr(2) = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text
                                                    DGV_ConditionalSelectResult.Rows.Add(arr)
                                                End If
                                            End If
                                        ElseIf Condtion = "greater than" Then
                                            ' Compares as strings, not numbers, so the order is
                                            ' text order, character by character under Option
                                            ' Compare Text. For example "banana" is greater than
                                            ' "apple", and a cell showing "b" is greater than Val1
                                            ' "a".
                                            If LCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text.ToString) > LCase(CellVal1) Then
                                                sCellAddress = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).address
                                                Dim tempStr() As String = sCellAddress.Split("$")
                                                Dim row1 As String = tempStr(2)
                                                Dim col1 As String = Nothing
                                                If row1 = 1 Then
                                                    Exit Try
                                                Else
                                                    col1 = Globals.ThisAddIn.Application.Cells(1, tempStr(1)).text
                                                    Dim arr(2) As String
                                                    arr(0) = col1
                                                    arr(1) = sCellAddress
                                                    arr(2) = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text
                                                    DGV_ConditionalSelectResult.Rows.Add(arr)
                                                End If

                                            End If
                                        ElseIf Condtion = "less than" Then
                                            ' Same text ordering as "greater than" with the test
                                            ' reversed: a cell matches when its displayed text
                                            ' sorts before Val1.
                                            If LCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text.ToString) < LCase(CellVal1) Then
                                                sCellAddress = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).address
                                                Dim tempStr() As String = sCellAddress.Split("$")
                                                Dim row1 As String = tempStr(2)
                                                Dim col1 As String = Nothing
                                                If row1 = 1 Then
                                                    Exit Try
                                                Else
                                                    col1 = Globals.ThisAddIn.Application.Cells(1, tempStr(1)).text
                                                    Dim arr(2) As String
                                                    arr(0) = col1
                                                    arr(1) = sCellAddress
                                                    arr(2) = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text
                                                    DGV_ConditionalSelectResult.Rows.Add(arr)
                                                End If
                                            End If
                                        ElseIf Condtion = "greater than or equal to" Then
                                            ' Written as "not less than", so in text order a cell
                                            ' matches when its text sorts after Val1 or equals it.
                                            If Not LCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text.ToString) < LCase(CellVal1) Then
                                                sCellAddress = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).address
                                                Dim tempStr() As String = sCellAddress.Split("$")
                                                Dim row1 As String = tempStr(2)
                                                Dim col1 As String = Nothing
                                                If row1 = 1 Then
                                                    Exit Try
                                                Else
                                                    col1 = Globals.ThisAddIn.Application.Cells(1, tempStr(1)).text
                                                    Dim arr(2) As String
                                                    arr(0) = col1
                                                    arr(1) = sCellAddress
                                                    arr(2) = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text
                                                    DGV_ConditionalSelectResult.Rows.Add(arr)
                                                End If
                                            End If
                                        ElseIf Condtion = "less than or equal to" Then
                                            ' Written as "not greater than", so a cell matches
                                            ' when its text sorts before Val1 or equals it in text
                                            ' order.
                                            If Not LCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text.ToString) > LCase(CellVal1) Then
                                                sCellAddress = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).address
                                                Dim tempStr() As String = sCellAddress.Split("$")
                                                Dim row1 As String = tempStr(2)
                                                Dim col1 As String = Nothing
                                                If row1 = 1 Then
                                                    Exit Try
                                                Else
                                                    col1 = Globals.ThisAddIn.Application.Cells(1, tempStr(1)).text
                                                    Dim arr(2) As String
                                                    arr(0) = col1
                                                    arr(1) = sCellAddress
                                                    arr(2) = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text
                                                    DGV_ConditionalSelectResult.Rows.Add(arr)
                                                End If
                                            End If
                                        ElseIf Condtion = "begin with" Then
                                            Dim valTrue As Integer = 1
                                            ' InStr searches from position 1 and returns the
                                            ' 1-based position of Val1 within the cell text. A
                                            ' result of exactly 1 means the text starts with Val1.
                                            ' With Val1 "ab", "abc" returns 1 and matches, while
                                            ' "cab" returns 2 and does not.
                                            If InStr(valTrue, LCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text.ToString), LCase(CellVal1)) = 1 Then
                                                sCellAddress = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).address
                                                Dim tempStr() As String = sCellAddress.Split("$")
                                                Dim row1 As String = tempStr(2)
                                                Dim col1 As String = Nothing
                                                If row1 = 1 Then
                                                    Exit Try
                                                Else
                                                    col1 = Globals.ThisAddIn.Application.Cells(1, tempStr(1)).text
                                                    Dim arr(2) As String
                                                    arr(0) = col1
                                                    arr(1) = sCellAddress
                                                    arr(2) = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text
                                                    DGV_ConditionalSelectResult.Rows.Add(arr)
                                                End If
                                            End If
                                        ElseIf Condtion = "does not begin with" Then
                                            Dim valTrue As Integer = 1
                                            ' The negation of "begin with": a cell matches when
                                            ' Val1 is absent (InStr returns 0) or first appears
                                            ' later than position 1.
                                            If Not InStr(valTrue, LCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text.ToString), LCase(CellVal1)) = 1 Then
                                                sCellAddress = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).address
                                                Dim tempStr() As String = sCellAddress.Split("$")
                                                Dim row1 As String = tempStr(2)
                                                Dim col1 As String = Nothing
                                                If row1 = 1 Then
                                                    Exit Try
                                                Else
                                                    col1 = Globals.ThisAddIn.Application.Cells(1, tempStr(1)).text
                                                    Dim arr(2) As String
                                                    arr(0) = col1
                                                    arr(1) = sCellAddress
                                                    arr(2) = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text
                                                    DGV_ConditionalSelectResult.Rows.Add(arr)
                                                End If
                                            End If
                                        ElseIf Condtion = "end with" Then
                                            ' Like with the pattern "*" followed by Val1 matches
                                            ' any text ending in Val1. Characters in Val1 that
                                            ' Like treats as pattern symbols, such as ?, # or [,
                                            ' are read as pattern syntax and not as literal
                                            ' characters.
                                            If LCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text.ToString) Like "*" & LCase(CellVal1) Then
                                                sCellAddress = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).address
                                                Dim tempStr() As String = sCellAddress.Split("$")
                                                Dim row1 As String = tempStr(2)
                                                Dim col1 As String = Nothing
                                                If row1 = 1 Then
                                                    Exit Try
                                                Else
                                                    col1 = Globals.ThisAddIn.Application.Cells(1, tempStr(1)).text
                                                    Dim arr(2) As String
                                                    arr(0) = col1
                                                    arr(1) = sCellAddress
                                                    arr(2) = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text
                                                    DGV_ConditionalSelectResult.Rows.Add(arr)
                                                End If
                                            End If
                                        ElseIf Condtion = "does not end with" Then
                                            ' The negation of "end with", using the same Like
                                            ' pattern, so the same pattern-symbol rule applies to
                                            ' Val1.
                                            If Not LCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text.ToString) Like "*" & LCase(CellVal1) Then
                                                sCellAddress = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).address
                                                Dim tempStr() As String = sCellAddress.Split("$")
                                                Dim row1 As String = tempStr(2)
                                                Dim col1 As String = Nothing
                                                If row1 = 1 Then
                                                    Exit Try
                                                Else
                                                    col1 = Globals.ThisAddIn.Application.Cells(1, tempStr(1)).text
                                                    Dim arr(2) As String
                                                    arr(0) = col1
                                                    arr(1) = sCellAddress
                                                    arr(2) = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text
                                                    DGV_ConditionalSelectResult.Rows.Add(arr)
                                                End If
                                            End If
                                        ElseIf Condtion = "contain" Then
                                            ' String.Contains is a .NET method and is not governed
                                            ' by Option Compare Text; it compares ordinally.
                                            ' Lowercasing both sides with LCase is what makes this
                                            ' test case-insensitive. With Val1 "Net", a cell
                                            ' showing "dotnet" matches.
                                            If LCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text.ToString).Contains(LCase(CellVal1)) Then
                                                sCellAddress = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).address
                                                Dim tempStr() As String = sCellAddress.Split("$")
                                                Dim row1 As String = tempStr(2)
                                                Dim col1 As String = Nothing
                                                If row1 = 1 Then
                                                    Exit Try
                                                Else
                                                    col1 = Globals.ThisAddIn.Application.Cells(1, tempStr(1)).text
                                                    Dim arr(2) As String
                                                    arr(0) = col1
                                                    arr(1) = sCellAddress
                                                    arr(2) = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text
                                                    DGV_ConditionalSelectResult.Rows.Add(arr)
                                                End If
                                            End If
                                        ElseIf Condtion = "does not contain" Then
                                            ' Negation of "contain": cells whose lowercased text
                                            ' does not include the lowercased Val1 are listed.
                                            ' Blank cells in the scanned area fall into this
                                            ' group.
                                            If Not LCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text.ToString).Contains(LCase(CellVal1)) Then
                                                sCellAddress = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).address
                                                Dim tempStr() As String = sCellAddress.Split("$")
                                                Dim row1 As String = tempStr(2)
                                                Dim col1 As String = Nothing
                                                If row1 = 1 Then
                                                    Exit Try
                                                Else
                                                    col1 = Globals.ThisAddIn.Application.Cells(1, tempStr(1)).text
                                                    Dim arr(2) As String
                                                    arr(0) = col1
                                                    arr(1) = sCellAddress
                                                    arr(2) = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, col).text
                                                    DGV_ConditionalSelectResult.Rows.Add(arr)
                                                End If
                                            End If
                                        End If
                                    Catch ex1 As Exception
                                    End Try
                                Catch ex2 As Exception
                                    ' When an exception reaches this handler,
                                    ' GlobalVariable1.EndPrb is called and the whole search ends
                                    ' with Exit Sub. Rows already added remain in the grid.
                                    GlobalVariable1.EndPrb()
                                    Exit Sub
                                End Try
                            Next
                        Next
                    End If
                End If
            Catch
            End Try
        Catch ex As Exception
        End Try
    End Sub

End Class
