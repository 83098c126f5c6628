' Scans each sheet name in Cbo_SecondaryFile, reads that sheet's row-1 headers into
' Mul_SecFileFldOrder, and accepts the sheet only when every entry of Mul_PriFileFldOrder is among
' those headers and both lists have the same count. An accepted name is appended to
' Ary_Mul_AppendFile, Mul_AppendTBlList (with a trailing "$"), Ary_Mul_AppendFile_Del,
' Ary_CopiedSheets and the Chlb_WorkshtList checklist, and Mul_lstSelFlds is refilled with that
' sheet's headers. After the scan, every name in Ary_CopiedSheets is selected as one group in the
' active workbook and copied in a single call to sit after sheet AVSheet of workbook Cp.
' Mul_PriFileFldOrder is read but never filled here, so it has to hold the primary header names
' before this runs. Failures while reading a sheet or copying the group are caught and dropped, so
' a sheet that cannot be read is simply left out.
Option Explicit On

Partial Public Class Frm_AppendFiles
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing. Its whole result is the state it leaves in the
    ''' form's lists and controls, plus the sheet copies made in workbook Cp. It reads
    ''' Mul_PriFileFldOrder, Cbo_SecondaryFile, setabname, Cp and AVSheet as they stand when it is
    ''' called.
    ''' </summary>
    Private Sub Fetch_Matching_Sheets_And_Load_in_CheckBox1()
        ' This outer handler ends the method silently on any error not caught by the inner
        ' handlers. An example is a failure while reading Cbo_SecondaryFile.Items or while
        ' clearing AryValidation.
        Try
            ' Only AryValidation, Mul_SecFileFldOrder and Mul_lstSelFlds are cleared by this
            ' method. The four name lists and the checklist keep their earlier entries and only
            ' grow, so calling it twice lists a matching sheet twice.
            AryValidation.Clear()
            ' Each combo item's ToString is used as a worksheet name in the active workbook. With
            ' zero items the loop is skipped, but the copy stage below still runs on whatever
            ' Ary_CopiedSheets already holds.
            For g = 0 To Cbo_SecondaryFile.Items.Count - 1


                ' This list is reset for every sheet so headers from the previous sheet cannot
                ' take part in this sheet's comparison. After the loop it holds the headers of the
                ' last sheet whose row 1 was read, whether or not that sheet was accepted.
                Mul_SecFileFldOrder.Clear()
                ' Any error for this sheet, such as a name with no matching worksheet in the
                ' active workbook, lands in the empty Catch. It skips the rest of this sheet,
                ' including AryValidation.Add, and the loop moves on to the next item.
                Try
                    ' The column count comes from UsedRange, and the loop below reads from
                    ' column 1 up to the last used column. For a blank sheet UsedRange is A1 alone, so one
                    ' cell is read and the header list stays empty.
                    Dim shtcount = Globals.ThisAddIn.Application.Worksheets(Cbo_SecondaryFile.Items(g).ToString).UsedRange.Columns.Count
                    ' The upper bound is computed once when the loop starts. Worked case:
                    ' UsedRange C1:E10 gives Columns.Count 3 and Column 3, so the bound is 3 + 3 -
                    ' 1 = 5 and columns A to E are read. A and B lie before the used range, so
                    ' they are read but hold nothing in row 1. Only row 1 is read even when
                    ' UsedRange starts lower: B3:D9 gives a bound of 3 + 2 - 1 = 4, so A1 to D1
                    ' are read.
                    For hd = 1 To shtcount + Globals.ThisAddIn.Application.Worksheets(Cbo_SecondaryFile.Items(g).ToString).UsedRange.Column - 1
                        ' Empty cells return Nothing and are skipped, which closes gaps. With text
                        ' in A1 and C1 and B1 blank, the list gets two entries, so a list position
                        ' does not map back to a column number.
                        If Globals.ThisAddIn.Application.Worksheets(Cbo_SecondaryFile.Items(g).ToString).Cells(1, hd).value IsNot Nothing Then
                            ' The raw cell value is stored, number or text, in left-to-right
                            ' column order. That order is the one later copied into
                            ' Mul_lstSelFlds.
                            Mul_SecFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets(Cbo_SecondaryFile.Items(g).ToString).Cells(1, hd).value)
                        End If
                    Next

                    ' An exception inside this loop, for example a Nothing entry in
                    ' Mul_PriFileFldOrder failing on ToString, ends the containment check early.
                    ' Execution then drops to the count test below as if the check had passed.
                    Try
                        ' Walks the primary headers in order and stops at the first one not found.
                        ' With an empty primary list the check does nothing, and only a sheet with
                        ' no row-1 headers then passes the count test.
                        For r = 0 To Mul_PriFileFldOrder.Count - 1
                            ' The primary entry is turned into its string form before the lookup.
                            ' Contains then compares that string against the values stored from
                            ' this sheet's row 1.
                            Dim orgnchlname As String = Mul_PriFileFldOrder(r).ToString
                            ' A found header moves on to the next primary entry. Only a missing
                            ' one falls through to the GoTo on the following line.
                            If Mul_SecFileFldOrder.Contains(orgnchlname) Then Continue For
                            ' One missing header jumps straight to the label before Next. This
                            ' bypasses the list updates and AryValidation.Add and moves to the
                            ' next sheet; VB allows a GoTo to leave a Try block.
                            GoTo GoToNextIteration
                        Next
                    Catch ex As Exception

                    End Try

                    ' Containment is tested one way only, and this count test completes the match.
                    ' Example: primary [Name, Qty] against sheet [Qty, Name] passes both tests, so
                    ' column order does not matter. Sheet [Name, Qty, Price] passes the
                    ' containment check but fails 2 = 3 and is not listed. With duplicates,
                    ' primary [A, A, B] against sheet [A, B, C] passes both tests.
                    If Mul_PriFileFldOrder.Count = Mul_SecFileFldOrder.Count Then  ' Load명, Item Set 같아야 List Up
                        ' The five additions happen together and in this order for each accepted
                        ' sheet. If the lists held equal counts before the call, an index in one
                        ' refers to the same sheet in the others.
                        Ary_Mul_AppendFile.Add(Cbo_SecondaryFile.Items(g).ToString)
                        ' This is the only list that stores a suffixed name: Sheet2 is stored as
                        ' Sheet2$, while the other lists get the plain name.
                        Mul_AppendTBlList.Add(Cbo_SecondaryFile.Items(g).ToString & "$")
                        Ary_Mul_AppendFile_Del.Add(Cbo_SecondaryFile.Items(g).ToString)
                        ' Ary_CopiedSheets is the list the copy stage after the loop reads. Adding
                        ' a name here is what makes the sheet get copied into workbook Cp.
                        Ary_CopiedSheets.Add(Cbo_SecondaryFile.Items(g).ToString)
                        ' CheckedListBox.Items.Add puts the sheet name in the checklist unchecked,
                        ' after any entries left from earlier calls.
                        Chlb_WorkshtList.Items.Add(Cbo_SecondaryFile.Items(g).ToString)

                        ' The field list is cleared only inside the accepted branch. After the
                        ' loop it therefore shows the headers of the last sheet accepted in this
                        ' run, and if none was accepted it keeps whatever it held before.
                        Mul_lstSelFlds.Items.Clear()
                        ' Each stored header is converted with ToString in the same left-to-right
                        ' order read from row 1, so a numeric header appears as its string form.
                        For tt = 0 To Mul_SecFileFldOrder.Count - 1
                            Mul_lstSelFlds.Items.Add(Mul_SecFileFldOrder(tt).ToString)
                        Next
                    End If

                    ' Reached by every sheet whose row 1 was read and whose containment check did
                    ' not jump away, whether or not the count test matched. This method never
                    ' assigns setabname.
                    AryValidation.Add(setabname)
                Catch ex As Exception

                End Try
' The label sits just before Next, so the GoTo above still advances g and rejects only the current
' sheet.
GoToNextIteration:
            Next

            ' Any failure in the copy stage is swallowed here. Examples are Cp not naming an open
            ' workbook, AVSheet missing from it, or a listed name not present in the active
            ' workbook. The lists built above are left as they are even if the copy fails.
            Try
                ' Counts 1 through 30 are written out one by one, and larger counts share the last
                ' case. With 0 names no case matches, and nothing is selected or copied, with no error raised. This method
                ' adds to Ary_CopiedSheets but never clears it, so the count includes whatever the
                ' list held before this call. Each case passes every entry of Ary_CopiedSheets as
                ' one array in list order, and only the array length differs between cases.
                Select Case Ary_CopiedSheets.Count
                    ' Traced case: with Ary_CopiedSheets = [Sheet2], Sheet2 alone is selected,
                    ' made active, and copied to sit right after AVSheet in workbook Cp.
                    Case 1
                        ' Passing an array of names to Sheets returns them as one group, and
                        ' Select groups them in the active workbook. Every name must exist there,
                        ' or the call throws and the copy is skipped.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CopiedSheets(0)}).Select()
                        ' This makes the first listed sheet the active one. Application.Sheets
                        ' refers to the active workbook, the same one that ActiveWorkbook names on
                        ' the lines around it.
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        ' A single Copy call on the grouped sheets places all of them after
                        ' AVSheet in workbook Cp, instead of copying each sheet by a separate
                        ' call.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CopiedSheets(0)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    ' Traced case: [Sheet2, Sheet3] are selected together, Sheet2 is made active,
                    ' and both are copied after AVSheet in one call.
                    Case 2
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CopiedSheets(0), Ary_CopiedSheets(1)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CopiedSheets(0), Ary_CopiedSheets(1)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    ' Ary_CopiedSheets is not cleared, so a count of 3 can also come from earlier
                    ' entries. One name kept from a previous call plus two accepted now reaches
                    ' this case.
                    Case 3
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 4
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2), Ary_CopiedSheets(3)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2), Ary_CopiedSheets(3)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    ' The highest index read here is 4, the fifth name. Each fixed case reads
                    ' exactly indexes 0 to count - 1, so no index is read past the end of the
                    ' list.
                    Case 5
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2), Ary_CopiedSheets(3), Ary_CopiedSheets(4)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2), Ary_CopiedSheets(3), Ary_CopiedSheets(4)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 6
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2), Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2), Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 7
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2), Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5), Ary_CopiedSheets(6)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2), Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5), Ary_CopiedSheets(6)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 8
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2), Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5), Ary_CopiedSheets(6), Ary_CopiedSheets(7)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2), Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5), Ary_CopiedSheets(6), Ary_CopiedSheets(7)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 9
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2), Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5), Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2), Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5), Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    ' Ten names take this case. The group and the active sheet are formed exactly
                    ' as in the smaller cases.
                    Case 10
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2), Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5), Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8), Ary_CopiedSheets(9)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2), Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5), Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8), Ary_CopiedSheets(9)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 11
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2), Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5), Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8), Ary_CopiedSheets(9), Ary_CopiedSheets(10)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2), Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5), Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8), Ary_CopiedSheets(9), Ary_CopiedSheets(10)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 12
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2), Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5), Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8), Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2), Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5), Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8), Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    ' From here to Case 30 the array literal is split over several lines. Only the
                    ' layout changes; the three calls per case are the same as in the one-line
                    ' cases.
                    Case 13

                        ' The thirteen names, indexes 0 to 12, are selected as one group in the
                        ' active workbook.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12)}).Select()
                        ' Even in the larger groups, the sheet made active is always the first
                        ' entry of Ary_CopiedSheets.
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    ' Fourteen names take this case, with index 13 as the last one read.
                    Case 14
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))

                    Case 15
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))

                    ' Sixteen names take this case. Index 15 is the last one placed in both the
                    ' selected array and the copied array.
                    Case 16
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 17
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15),
            Ary_CopiedSheets(16)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15),
            Ary_CopiedSheets(16)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    ' Eighteen names take this case. As in every case, the copy is sent to the
                    ' sheet named AVSheet of workbook Cp.
                    Case 18
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15),
            Ary_CopiedSheets(16), Ary_CopiedSheets(17)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15),
            Ary_CopiedSheets(16), Ary_CopiedSheets(17)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 19
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15),
            Ary_CopiedSheets(16), Ary_CopiedSheets(17), Ary_CopiedSheets(18)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15),
            Ary_CopiedSheets(16), Ary_CopiedSheets(17), Ary_CopiedSheets(18)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    ' Twenty names take this case. The same list, in the same order, is used for
                    ' Select and for Copy.
                    Case 20
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15),
            Ary_CopiedSheets(16), Ary_CopiedSheets(17), Ary_CopiedSheets(18), Ary_CopiedSheets(19)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15),
            Ary_CopiedSheets(16), Ary_CopiedSheets(17), Ary_CopiedSheets(18), Ary_CopiedSheets(19)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 21
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15),
            Ary_CopiedSheets(16), Ary_CopiedSheets(17), Ary_CopiedSheets(18), Ary_CopiedSheets(19),
            Ary_CopiedSheets(20)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15),
            Ary_CopiedSheets(16), Ary_CopiedSheets(17), Ary_CopiedSheets(18), Ary_CopiedSheets(19),
            Ary_CopiedSheets(20)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    ' Twenty-two names take this case, with index 21 as the last one read.
                    Case 22
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15),
            Ary_CopiedSheets(16), Ary_CopiedSheets(17), Ary_CopiedSheets(18), Ary_CopiedSheets(19),
            Ary_CopiedSheets(20), Ary_CopiedSheets(21)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15),
            Ary_CopiedSheets(16), Ary_CopiedSheets(17), Ary_CopiedSheets(18), Ary_CopiedSheets(19),
            Ary_CopiedSheets(20), Ary_CopiedSheets(21)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 23
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15),
            Ary_CopiedSheets(16), Ary_CopiedSheets(17), Ary_CopiedSheets(18), Ary_CopiedSheets(19),
            Ary_CopiedSheets(20), Ary_CopiedSheets(21), Ary_CopiedSheets(22)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15),
            Ary_CopiedSheets(16), Ary_CopiedSheets(17), Ary_CopiedSheets(18), Ary_CopiedSheets(19),
            Ary_CopiedSheets(20), Ary_CopiedSheets(21), Ary_CopiedSheets(22)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    ' Twenty-four names take this case. A list this long can build up over several
                    ' calls, since entries from earlier runs are kept.
                    Case 24
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15),
            Ary_CopiedSheets(16), Ary_CopiedSheets(17), Ary_CopiedSheets(18), Ary_CopiedSheets(19),
            Ary_CopiedSheets(20), Ary_CopiedSheets(21), Ary_CopiedSheets(22), Ary_CopiedSheets(23)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15),
            Ary_CopiedSheets(16), Ary_CopiedSheets(17), Ary_CopiedSheets(18), Ary_CopiedSheets(19),
            Ary_CopiedSheets(20), Ary_CopiedSheets(21), Ary_CopiedSheets(22), Ary_CopiedSheets(23)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 25
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15),
            Ary_CopiedSheets(16), Ary_CopiedSheets(17), Ary_CopiedSheets(18), Ary_CopiedSheets(19),
            Ary_CopiedSheets(20), Ary_CopiedSheets(21), Ary_CopiedSheets(22), Ary_CopiedSheets(23),
            Ary_CopiedSheets(24)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15),
            Ary_CopiedSheets(16), Ary_CopiedSheets(17), Ary_CopiedSheets(18), Ary_CopiedSheets(19),
            Ary_CopiedSheets(20), Ary_CopiedSheets(21), Ary_CopiedSheets(22), Ary_CopiedSheets(23),
            Ary_CopiedSheets(24)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    ' Twenty-six names take this case. The list is read in the order sheets were
                    ' accepted, which follows the combo order within each run.
                    Case 26
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15),
            Ary_CopiedSheets(16), Ary_CopiedSheets(17), Ary_CopiedSheets(18), Ary_CopiedSheets(19),
            Ary_CopiedSheets(20), Ary_CopiedSheets(21), Ary_CopiedSheets(22), Ary_CopiedSheets(23),
            Ary_CopiedSheets(24), Ary_CopiedSheets(25)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15),
            Ary_CopiedSheets(16), Ary_CopiedSheets(17), Ary_CopiedSheets(18), Ary_CopiedSheets(19),
            Ary_CopiedSheets(20), Ary_CopiedSheets(21), Ary_CopiedSheets(22), Ary_CopiedSheets(23),
            Ary_CopiedSheets(24), Ary_CopiedSheets(25)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 27
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15),
            Ary_CopiedSheets(16), Ary_CopiedSheets(17), Ary_CopiedSheets(18), Ary_CopiedSheets(19),
            Ary_CopiedSheets(20), Ary_CopiedSheets(21), Ary_CopiedSheets(22), Ary_CopiedSheets(23),
            Ary_CopiedSheets(24), Ary_CopiedSheets(25), Ary_CopiedSheets(26)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15),
            Ary_CopiedSheets(16), Ary_CopiedSheets(17), Ary_CopiedSheets(18), Ary_CopiedSheets(19),
            Ary_CopiedSheets(20), Ary_CopiedSheets(21), Ary_CopiedSheets(22), Ary_CopiedSheets(23),
            Ary_CopiedSheets(24), Ary_CopiedSheets(25), Ary_CopiedSheets(26)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    ' Twenty-eight names take this case, with index 27 as the last one read.
                    Case 28
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15),
            Ary_CopiedSheets(16), Ary_CopiedSheets(17), Ary_CopiedSheets(18), Ary_CopiedSheets(19),
            Ary_CopiedSheets(20), Ary_CopiedSheets(21), Ary_CopiedSheets(22), Ary_CopiedSheets(23),
            Ary_CopiedSheets(24), Ary_CopiedSheets(25), Ary_CopiedSheets(26), Ary_CopiedSheets(27)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15),
            Ary_CopiedSheets(16), Ary_CopiedSheets(17), Ary_CopiedSheets(18), Ary_CopiedSheets(19),
            Ary_CopiedSheets(20), Ary_CopiedSheets(21), Ary_CopiedSheets(22), Ary_CopiedSheets(23),
            Ary_CopiedSheets(24), Ary_CopiedSheets(25), Ary_CopiedSheets(26), Ary_CopiedSheets(27)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    Case 29
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15),
            Ary_CopiedSheets(16), Ary_CopiedSheets(17), Ary_CopiedSheets(18), Ary_CopiedSheets(19),
            Ary_CopiedSheets(20), Ary_CopiedSheets(21), Ary_CopiedSheets(22), Ary_CopiedSheets(23),
            Ary_CopiedSheets(24), Ary_CopiedSheets(25), Ary_CopiedSheets(26), Ary_CopiedSheets(27),
            Ary_CopiedSheets(28)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15),
            Ary_CopiedSheets(16), Ary_CopiedSheets(17), Ary_CopiedSheets(18), Ary_CopiedSheets(19),
            Ary_CopiedSheets(20), Ary_CopiedSheets(21), Ary_CopiedSheets(22), Ary_CopiedSheets(23),
            Ary_CopiedSheets(24), Ary_CopiedSheets(25), Ary_CopiedSheets(26), Ary_CopiedSheets(27),
            Ary_CopiedSheets(28)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    ' Thirty names take this last fixed case. Index 29 is the thirtieth name, and
                    ' any longer list goes to the general case below.
                    Case 30
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15),
            Ary_CopiedSheets(16), Ary_CopiedSheets(17), Ary_CopiedSheets(18), Ary_CopiedSheets(19),
            Ary_CopiedSheets(20), Ary_CopiedSheets(21), Ary_CopiedSheets(22), Ary_CopiedSheets(23),
            Ary_CopiedSheets(24), Ary_CopiedSheets(25), Ary_CopiedSheets(26), Ary_CopiedSheets(27),
            Ary_CopiedSheets(28), Ary_CopiedSheets(29)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {
            Ary_CopiedSheets(0), Ary_CopiedSheets(1), Ary_CopiedSheets(2),
            Ary_CopiedSheets(3), Ary_CopiedSheets(4), Ary_CopiedSheets(5),
            Ary_CopiedSheets(6), Ary_CopiedSheets(7), Ary_CopiedSheets(8),
            Ary_CopiedSheets(9), Ary_CopiedSheets(10), Ary_CopiedSheets(11),
            Ary_CopiedSheets(12), Ary_CopiedSheets(13), Ary_CopiedSheets(14), Ary_CopiedSheets(15),
            Ary_CopiedSheets(16), Ary_CopiedSheets(17), Ary_CopiedSheets(18), Ary_CopiedSheets(19),
            Ary_CopiedSheets(20), Ary_CopiedSheets(21), Ary_CopiedSheets(22), Ary_CopiedSheets(23),
            Ary_CopiedSheets(24), Ary_CopiedSheets(25), Ary_CopiedSheets(26), Ary_CopiedSheets(27),
            Ary_CopiedSheets(28), Ary_CopiedSheets(29)}).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                    ' The general case does the same select, activate and copy steps. It builds
                    ' the name array in a loop instead of writing each index out.
                    Case Is > 30
                        ' A VB array declared with upper bound Count - 1 has Count slots. For 31
                        ' names the indexes run from 0 to 30, so every entry fits.
                        Dim shtNames(Ary_CopiedSheets.Count - 1) As String
                        ' The names are copied in list order and converted with ToString, so the
                        ' array matches what the fixed cases would build by hand.
                        For n = 0 To Ary_CopiedSheets.Count - 1
                            shtNames(n) = Ary_CopiedSheets(n).ToString
                        Next
                        ' The whole array is passed to Sheets, giving one group selection exactly
                        ' like the fixed cases.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(shtNames).Select()
                        ' The first list entry is made active here too, keeping this case the same
                        ' as the fixed ones.
                        Globals.ThisAddIn.Application.Sheets(Ary_CopiedSheets(0)).Activate()
                        ' One call copies the whole group after AVSheet in workbook Cp. A failure
                        ' here falls to the copy stage's empty Catch.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(shtNames).Copy(After:=Globals.ThisAddIn.Application.Workbooks(Cp).Worksheets(AVSheet))
                End Select
            Catch ex As Exception
            End Try
        Catch ex As Exception

        End Try


    End Sub
End Class
