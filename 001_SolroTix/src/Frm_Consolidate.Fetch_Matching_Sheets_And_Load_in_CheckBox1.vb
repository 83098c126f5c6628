' Finds the sheets in the active workbook whose row-1 headers match the primary header list,
' records each match in several form-level lists and the checked list box, then copies all matches
' as one group into Workbooks(Cp) after sheet AVSheet and saves. Control runs in two phases. The
' first is a loop over the sheet names in Cbo_SecondaryFile: it reads each sheet's headers into
' Mul_SecFileFldOrder and tests them against Mul_PriFileFldOrder. The second is a copy step driven
' by the count of Ary_Mul_AppendFile. Mul_PriFileFldOrder must be filled before the call, and the
' append lists are added to but never cleared here. Every failure is caught and dropped without a
' message, so a sheet that cannot be read is skipped.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop.Excel

Imports SolroTix.prjGlobal
Partial Public Class Frm_Consolidate
    Inherits System.Windows.Forms.Form




    ''' <summary>
    ''' Reads only form state and the open workbooks, and returns nothing. Its results are the names
    ''' appended to Ary_Mul_AppendFile, Mul_AppendTBlList, Ary_Mul_AppendFile_Del and
    ''' Chlb_MB_SecSht, the refilled Mul_lstSelFlds, and the sheets copied into Workbooks(Cp).
    ''' Because the append lists are not reset first, calling it twice without clearing them
    ''' elsewhere adds every match a second time. The second call then copies a larger group, with
    ''' each sheet named twice.
    ''' </summary>
    Private Sub Fetch_Matching_Sheets_And_Load_in_CheckBox1()
        ' The outer catch swallows any exception that escapes the inner handlers, so the method
        ' simply stops early and the caller gets no sign that it did.
        Try
            ' Each combo entry is used as a worksheet name. Application.Worksheets resolves names
            ' against the active workbook, so this test only sees sheets of whichever workbook is
            ' active when the method runs.
            For i = 0 To Cbo_SecondaryFile.Items.Count - 1
                ' Reset for every candidate sheet, so the headers compared below belong to this
                ' sheet alone and not to the one tested before it.
                Mul_SecFileFldOrder.Clear()
                ' This handler wraps one sheet's whole test. If the name is not a worksheet in the
                ' active workbook, the lookup throws and the catch skips to the next combo entry.
                ' The outer loop keeps going, so one bad name does not stop the rest.
                Try
                    ' Reads row 1 only, one cell for each column of the used range. Example: a
                    ' used range in columns C to H reads Cells(1, 3) through Cells(1, 8).
                    For idx = Globals.ThisAddIn.Application.Worksheets(Cbo_SecondaryFile.Items(i).ToString).UsedRange.Column To Globals.ThisAddIn.Application.Worksheets(Cbo_SecondaryFile.Items(i).ToString).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets(Cbo_SecondaryFile.Items(i).ToString).UsedRange.Columns.Count - 1 Step 1
                        ' Empty header cells return Nothing and are left out, so gaps do not count
                        ' toward the header total. Example: A1 = "Id", B1 empty, C1 = "Name" gives
                        ' the list {"Id", "Name"} with a count of 2.
                        If Globals.ThisAddIn.Application.Worksheets(Cbo_SecondaryFile.Items(i).ToString).Cells(1, idx).value IsNot Nothing Then
                            ' Headers are stored left to right in column order. That order is
                            ' reused later when Mul_lstSelFlds is rebuilt, but it plays no part in
                            ' the match itself.
                            Mul_SecFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_SecondaryFile.Items(i).ToString).Cells(1, idx).value)
                        End If
                    Next

                    ' An exception raised inside this check is swallowed here and does not skip
                    ' the sheet. Control falls through to the count test as though every header
                    ' had been found. One such case is a Nothing entry in Mul_PriFileFldOrder,
                    ' whose ToString throws.
                    Try
                        ' Mul_PriFileFldOrder is read but never written in this method, so it must
                        ' already hold the primary headers. When it is empty this loop does
                        ' nothing. A sheet then matches only if it has no non-empty header cells
                        ' at all, since the counts must both be zero.
                        For s As Integer = 0 To Mul_PriFileFldOrder.Count - 1
                            ' Contains compares by value equality, so string headers must match
                            ' exactly, including case and any spaces. "Id" does not match "ID",
                            ' and "Name " does not match "Name".
                            If Mul_SecFileFldOrder.Contains(Mul_PriFileFldOrder(s).ToString) = True Then
                            Else
                                ' The jump leaves both Try blocks and lands on the label just
                                ' before Next. The rest of the primary headers go untested, none
                                ' of the lists or controls are touched for this sheet, and the
                                ' loop moves to the next combo entry.
                                GoTo NextSheet
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    ' Together with the check above, this makes the match rule: every primary
                    ' header must appear and the totals must be equal. With primary {Id, Name,
                    ' Qty}, sheet {Qty, Id, Name} matches because order is ignored. Sheet {Id,
                    ' Name, Qty, Note} fails on count, 3 against 4. Sheet {Id, Name} fails at Qty.
                    ' With duplicates, primary {Id, Id, Name} and sheet {Id, Name, Qty} still
                    ' match, since each primary header is found and the counts are both 3.
                    If Mul_PriFileFldOrder.Count = Mul_SecFileFldOrder.Count Then
                        ' This list is the one the copy step reads. Its order, the order in which
                        ' combo entries matched, becomes the order of the copied sheets in the
                        ' destination.
                        Ary_Mul_AppendFile.Add(Cbo_SecondaryFile.Items(i).ToString)
                        ' The same name is stored with "$" appended. That is the form the Excel
                        ' OLE DB providers use for a worksheet table name: sheet "Sales" becomes
                        ' "Sales$".
                        Mul_AppendTBlList.Add(Cbo_SecondaryFile.Items(i).ToString & "$")
                        ' The four additions on these lines run together for every match. As long
                        ' as the lists start out aligned, position k in each of them refers to the
                        ' same sheet.
                        Ary_Mul_AppendFile_Del.Add(Cbo_SecondaryFile.Items(i).ToString)
                        ' The checked list box gets one entry for each matching sheet, added
                        ' unchecked, in the same order as Ary_Mul_AppendFile.
                        Chlb_MB_SecSht.Items.Add(Cbo_SecondaryFile.Items(i).ToString)
                        ' Cleared and refilled on every match. After the loop the box shows the
                        ' headers of the last matching sheet in combo order. If no sheet matched,
                        ' it keeps whatever it held before the call.
                        Mul_lstSelFlds.Items.Clear()
                        ' The headers are copied in the sheet's own column order, which can differ
                        ' from the primary order even though the sheet matched.
                        For sdi = 0 To Mul_SecFileFldOrder.Count - 1
                            ' ToString turns each stored header value into the text shown in the
                            ' box, so a numeric header appears as its text form.
                            Mul_lstSelFlds.Items.Add(Mul_SecFileFldOrder(sdi).ToString)
                        Next
                    End If
                Catch ex As Exception
                End Try
' Reached either by falling out of the body or by the jump above. Either way it only ends the
' iteration, and the next pass clears Mul_SecFileFldOrder again.
NextSheet:
            Next

            ' The copy phase has its own handler. A failure in select, copy or save is swallowed
            ' here, and the matches already recorded in the lists and the checked list box stay in
            ' place.
            Try
                ' This i is a separate variable from the For counter above, whose scope ended with
                ' that loop. It holds the number of sheets to copy.
                Dim i As Integer = 0

                ' The count includes any names left in Ary_Mul_AppendFile from earlier calls, not
                ' just the matches found in this run.
                i = Ary_Mul_AppendFile.Count
                ' Every branch does the same three steps: select the group, activate its first
                ' sheet, and copy the group after AVSheet in workbook Cp. Each branch lists
                ' indexes 0 to count minus 1, so the array names every match exactly once. Any
                ' branch that copied is then saved.
                Select Case i
                    ' A single match still goes through a one-element String array, so the lone
                    ' sheet follows the same select, activate and copy steps as larger groups.
                    Case 1
                        ' Selecting by an array of names groups those sheets in the active
                        ' workbook. If any name is not a sheet there, this throws, and the catch
                        ' at the end of the block skips both the copy and the save.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0))}).Select()

                        ' Application.Sheets resolves against the active workbook, the same one
                        ' ActiveWorkbook.Sheets uses on the lines around it. Activating the first
                        ' name makes it the active sheet inside the group.
                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        ' Copy places the copies directly after the target sheet in array order.
                        ' Names Jan and Feb with target X give X, Jan, Feb. Excel gives a copy
                        ' whose name already exists in the destination a number in parentheses, so
                        ' "Jan" may arrive as "Jan (2)".
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0))}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    ' Trace for two matches: Ary_Mul_AppendFile = {"North", "South"} selects both
                    ' sheets, activates North, and copies both. The destination then reads
                    ' AVSheet, North, South.
                    Case 2
                        ' Only the first element goes through CStr. The other names are stored
                        ' into the String array as the list returns them, with Visual Basic
                        ' converting them where needed.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1)}).Select()

                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        ' The array is built again for Copy instead of reusing the selection, so
                        ' the group copied depends on the names alone and not on what Select left
                        ' selected.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    ' The branches differ only in how many leading names go into the array. Adding
                    ' a branch for a larger count means repeating these three calls with one more
                    ' index in both arrays.
                    Case 3
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2)}).Select()

                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    ' For four matches, the copies land after AVSheet in the order of indexes 0 to
                    ' 3 of Ary_Mul_AppendFile.
                    Case 4
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3)}).Select()

                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 5
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4)}).Select()

                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 6
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5)}).Select()

                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 7
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6)}).Select()

                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 8
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7)}).Select()

                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    ' The middle branches behave just like the small ones: the group size equals
                    ' i, and the same array is passed to Select and to Copy.
                    Case 9
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8)}).Select()

                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 10
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9)}).Select()

                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 11
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10)}).Select()

                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 12
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11)}).Select()

                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 13
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12)}).Select()

                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 14
                        ' Select and Copy receive arrays with the same names in the same order.
                        ' Changing one branch's array without the other would select one group and
                        ' copy another.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13)}).Select()

                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 15
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14)}).Select()

                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 16
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15)}).Select()

                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 17
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16)}).Select()

                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 18
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17)}).Select()

                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 19
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18)}).Select()

                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 20
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19)}).Select()

                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 21
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20)}).Select()

                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 22
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21)}).Select()

                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 23
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22)}).Select()

                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 24
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22), Ary_Mul_AppendFile(23)}).Select()

                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22), Ary_Mul_AppendFile(23)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    ' A long group still goes out in a single Copy call, so every matching sheet
                    ' arrives in one step, not sheet by sheet.
                    Case 25
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22), Ary_Mul_AppendFile(23), Ary_Mul_AppendFile(24)}).Select()

                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22), Ary_Mul_AppendFile(23), Ary_Mul_AppendFile(24)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 26
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22), Ary_Mul_AppendFile(23), Ary_Mul_AppendFile(24), Ary_Mul_AppendFile(25)}).Select()

                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22), Ary_Mul_AppendFile(23), Ary_Mul_AppendFile(24), Ary_Mul_AppendFile(25)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 27
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22), Ary_Mul_AppendFile(23), Ary_Mul_AppendFile(24), Ary_Mul_AppendFile(25), Ary_Mul_AppendFile(26)}).Select()

                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22), Ary_Mul_AppendFile(23), Ary_Mul_AppendFile(24), Ary_Mul_AppendFile(25), Ary_Mul_AppendFile(26)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 28
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22), Ary_Mul_AppendFile(23), Ary_Mul_AppendFile(24), Ary_Mul_AppendFile(25), Ary_Mul_AppendFile(26), Ary_Mul_AppendFile(27)}).Select()

                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22), Ary_Mul_AppendFile(23), Ary_Mul_AppendFile(24), Ary_Mul_AppendFile(25), Ary_Mul_AppendFile(26), Ary_Mul_AppendFile(27)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 29
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22), Ary_Mul_AppendFile(23), Ary_Mul_AppendFile(24), Ary_Mul_AppendFile(25), Ary_Mul_AppendFile(26), Ary_Mul_AppendFile(27), Ary_Mul_AppendFile(28)}).Select()

                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22), Ary_Mul_AppendFile(23), Ary_Mul_AppendFile(24), Ary_Mul_AppendFile(25), Ary_Mul_AppendFile(26), Ary_Mul_AppendFile(27), Ary_Mul_AppendFile(28)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    ' 30 is the largest group handled. With 31 or more names no branch runs,
                    ' nothing is copied, and the save guard below also fails, so this block leaves
                    ' every workbook unchanged.
                    Case 30
                        ' Thirty names are selected in one array. Every one must exist in the
                        ' active workbook, or the whole group fails and nothing is copied.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22), Ary_Mul_AppendFile(23), Ary_Mul_AppendFile(24), Ary_Mul_AppendFile(25), Ary_Mul_AppendFile(26), Ary_Mul_AppendFile(27), Ary_Mul_AppendFile(28), Ary_Mul_AppendFile(29)}).Select()

                        Globals.ThisAddIn.Application.Sheets(Ary_Mul_AppendFile(0)).Activate()
                        ' The last branch ends the copy step. Control then reaches the guarded
                        ' save, which only runs when i is between 1 and 30, the same range these
                        ' branches cover.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(Ary_Mul_AppendFile(0)), Ary_Mul_AppendFile(1), Ary_Mul_AppendFile(2), Ary_Mul_AppendFile(3), Ary_Mul_AppendFile(4), Ary_Mul_AppendFile(5), Ary_Mul_AppendFile(6), Ary_Mul_AppendFile(7), Ary_Mul_AppendFile(8), Ary_Mul_AppendFile(9), Ary_Mul_AppendFile(10), Ary_Mul_AppendFile(11), Ary_Mul_AppendFile(12), Ary_Mul_AppendFile(13), Ary_Mul_AppendFile(14), Ary_Mul_AppendFile(15), Ary_Mul_AppendFile(16), Ary_Mul_AppendFile(17), Ary_Mul_AppendFile(18), Ary_Mul_AppendFile(19), Ary_Mul_AppendFile(20), Ary_Mul_AppendFile(21), Ary_Mul_AppendFile(22), Ary_Mul_AppendFile(23), Ary_Mul_AppendFile(24), Ary_Mul_AppendFile(25), Ary_Mul_AppendFile(26), Ary_Mul_AppendFile(27), Ary_Mul_AppendFile(28), Ary_Mul_AppendFile(29)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                End Select
                ' Any group of 1 to 30 sheets is saved. The workbook saved is whichever one is
                ' active after the copy.
                If i > 0 And i <= 30 Then
                    ' The save runs only after one of the branches above has finished its copy
                    ' without throwing. A failed copy jumps straight to the catch and skips it.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                End If
            Catch ex As Exception
            End Try


        Catch ex As Exception
        End Try
    End Sub

End Class
