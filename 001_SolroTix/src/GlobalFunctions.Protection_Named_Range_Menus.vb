' Menu handlers for an Excel add-in that act on the active sheet, workbook and selection. They
' find the Nth match of a value in a column, create or list workbook names, clear scroll limits,
' lock or unlock the workbook and trim trailing whitespace from cells. Several handlers only open
' a dialog. The two protection handlers share one form and differ only in the
' GlobalVariable1.ProtectOptions value they set before showing it. Option Compare Text makes every
' string "=" here case-insensitive, so a search for "abc" also counts cells holding "ABC".
Option Compare Text

Imports System.Security.Cryptography
Imports Microsoft.Office.Interop.Excel
Imports System.Math
Imports WINCER_PF

Partial Public Class GlobalFunctions

    ''' <summary>
    ''' Asks for a value and an occurrence number, then counts matching cells down the active cell's
    ''' column and selects the whole row where the count reaches that number. For example, if "x"
    ''' sits in rows 3, 7 and 9 and 2 is entered, the count reaches 2 at row 7 and that row is
    ''' selected. If 5 is entered, the scan ends with a count of 3 and that count is reported.
    ''' </summary>
    Shared Sub Mnu_FindTheNthOccurance_Click()
        Try
            Dim i As Long
            Dim j As Long
            Dim n As Long
            j = Globals.ThisAddIn.Application.ActiveCell.Column
            ' The scan covers rows 1 through the used range's last row in the active cell's
            ' column.
            n = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1

            Dim Value_to_Find As String = Nothing
            ' InputBox returns an empty string both for a blank entry and for Cancel, so either
            ' one ends the command here.
            Value_to_Find = InputBox("Enter the value to find?", "eCAAT", "")
            If Value_to_Find = "" Then
                MessageBox.Show("You must enter a value to find.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If Value_to_Find = "" Then
                Exit Sub
            End If
            If Value_to_Find = Nothing Then Exit Sub
            Dim OccuranceValue As String

' Target of the GoTo below: text that is not numeric shows a warning and loops back to ask again,
' while blank input or Cancel still exits.
AA:         OccuranceValue = Nothing
            OccuranceValue = InputBox("Enter the Number of Occurance to find?", "eCAAT", "")
            If OccuranceValue = "" Then
                MessageBox.Show("You must enter a value to find.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If OccuranceValue = "" Then
                Exit Sub
            End If

            If Not IsNumeric(OccuranceValue) Then
                MessageBox.Show("Occurence Value should be Numeric!", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                GoTo AA
            End If

            If OccuranceValue = Nothing Then
                Dim result As DialogResult = MessageBox.Show("Do you want to enter an occurance to find", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                If result.Equals(DialogResult.Yes) Then
                    Dim Number_of_Occurrences As String
                    Number_of_Occurrences = InputBox("Specify Occurance to find", , "")
                    Dim k As Integer
                    For i = 1 To n
                        If CStr(Globals.ThisAddIn.Application.ActiveSheet.Cells(i, j).value) = Value_to_Find Then k = k + 1
                        If k = CDbl(Number_of_Occurrences) Then
                            Globals.ThisAddIn.Application.Cells(i, j).Entirerow.select()
                            Exit For
                        End If
                    Next
                    If k = 0 Then
                        MessageBox.Show(Value_to_Find + " Does not available in the Specified Column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    ElseIf CDbl(Number_of_Occurrences) > k Then
                        MessageBox.Show(" Given Value " & Value_to_Find & " is available in Only :- " & k & " Places. " & vbCrLf & " So You Cannot to find is " & Number_of_Occurrences & "th Occurance", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                ElseIf result.Equals(DialogResult.No) Then
                    Exit Sub
                End If
                Exit Sub
            End If
            Dim K1 As Integer
            ' K1 only grows on a matching cell, so the first row where it equals the requested
            ' occurrence is the Nth match. Exit For stops the scan there.
            For i = 1 To n
                If CStr(Globals.ThisAddIn.Application.ActiveSheet.Cells(i, j).value) = Value_to_Find Then K1 = K1 + 1
                If K1 = CDbl(OccuranceValue) Then

                    Globals.ThisAddIn.Application.Cells(i, j).Entirerow.select()
                    Exit For
                End If
            Next
            ' When the loop runs to n without stopping, K1 holds the total number of matches. A
            ' requested occurrence above that total explains why nothing was selected.
            If K1 = 0 Then
                MessageBox.Show(Value_to_Find + " Does not available in the Specified Column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf CDbl(OccuranceValue) > K1 Then
                MessageBox.Show(" Given Value " & Value_to_Find & " is available in Only :- " & K1 & " Places. " & vbCrLf & " So You Cannot to find is " & OccuranceValue & "th Occurance", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            ' Any COM or conversion error in the steps above, such as from CDbl, ends up here with
            ' a generic message.
            MessageBox.Show("Please check your input", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Yes names the current selection. No gathers every name in the active workbook into the list
    ''' of Frm_SelectCustomNames and shows it modally. Cancel falls through and does nothing.
    ''' </summary>
    Shared Sub Mnu_CreateCustomFunctionsUsingName_Click()
        Try
            Dim result As DialogResult
            result = MessageBox.Show("Click Yes to Create Names and No to Insert or Delete Name.", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
            If result.Equals(DialogResult.Yes) Then
                Dim CustomName As String
                CustomName = InputBox("Define Name", "", "")
                ' In VB string comparison, Nothing equals "", so a blank entry or Cancel stops
                ' here before Names.Add is reached.
                If CustomName = Nothing Then
                    MessageBox.Show("Provide a name for the selected cell", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' Offset(0, 0) is the selection itself, so the new name refers to the selected
                ' cells. An invalid name throws and is reported by the Catch.
                Globals.ThisAddIn.Application.Names.Add(CustomName, Globals.ThisAddIn.Application.ActiveSheet.range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.Offset(0, 0)))
            ElseIf result.Equals(DialogResult.No) Then
                Dim ListCustomNames As New ArrayList
                Dim objFrmCustomNames As New Frm_SelectCustomNames
                Dim iPos As Integer
                ' Workbook.Names is indexed from 1, so the loop runs from 1 to Count.
                For iPos = 1 To Globals.ThisAddIn.Application.ActiveWorkbook.Names.Count
                    ListCustomNames.Add(Globals.ThisAddIn.Application.ActiveWorkbook.Names.Item(iPos).Name)
                Next
                Dim Pos As Integer
                For Pos = 0 To ListCustomNames.Count - 1
                    objFrmCustomNames.lst_CustomName.Items.Add(ListCustomNames(Pos))
                Next

                ' With no names in the workbook, the form is never shown.
                If objFrmCustomNames.lst_CustomName.Items.Count < 1 Then
                    MessageBox.Show("No Custom Names is available in the active sheet", GlobalVariable1.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    objFrmCustomNames.ShowDialog()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Sets ProtectOptions to 0 before ShowDialog. The unprotect handler below opens the same form
    ''' with 1, so this value must be assigned before the form is shown.
    ''' </summary>
    Shared Sub Mnu_PreventUsersByPerformingCertainActions_Click()
        Dim objFrmProtextOption As New Frm_ProtectUserPerformingActions
        GlobalVariable1.ProtectOptions = 0
        objFrmProtextOption.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same form as the protect handler, but with ProtectOptions set to 1.
    ''' </summary>
    Shared Sub Mnu_UnProtectSheet_Click_1()
        Dim objFrmProtextOption As New Frm_ProtectUserPerformingActions
        GlobalVariable1.ProtectOptions = 1
        objFrmProtextOption.ShowDialog()
    End Sub

    Shared Sub Mnu_CreateNamedRanges_Click()
        Dim objFrmCreateMames As New Frm_CreateNameRanges
        objFrmCreateMames.ShowDialog()
    End Sub

    ''' <summary>
    ''' Checks that the workbook has at least one name before opening the identify form. If the
    ''' names cannot be read, the empty Catch swallows the error and the form is still shown.
    ''' </summary>
    Shared Sub Mnu_IdentifyNamedRanges_Click()
        Try
            Dim ListOfNames As New ArrayList
            Dim iCount As Object
            ' ActiveWorkbook.Names holds both workbook-level and sheet-scoped names.
            For iCount = 1 To Globals.ThisAddIn.Application.ActiveWorkbook.Names.Count
                ListOfNames.Add(Globals.ThisAddIn.Application.ActiveWorkbook.Names.Item(iCount).Name)
            Next
            If ListOfNames.Count = 0 Then
                MessageBox.Show("No Named ranges are present in the active workbook", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        ' Reached after a successful check and also after an exception in the Try.
        Dim ObjIdentifyRange As New Frm_IdentifyNameRange
        ObjIdentifyRange.ShowDialog()
    End Sub

    ''' <summary>
    ''' Any error while creating or showing the scrolling dialog is swallowed without a message.
    ''' </summary>
    Shared Sub Mnu_ApplyRangeOfScrolling_Click()
        Try
            Dim ObjScrolling As New Frm_LimitScrolling
            ObjScrolling.ShowDialog()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' An empty ScrollArea lets the sheet scroll freely again. Every column and row of the sheet is
    ''' also unhidden, including ones hidden by other means. Errors are ignored.
    ''' </summary>
    Shared Sub Mnu_RemoveRangeOfScrolling_Click()
        Try
            Globals.ThisAddIn.Application.ActiveSheet.scrollarea = ""
            Globals.ThisAddIn.Application.ActiveSheet.columns.hidden = False
            Globals.ThisAddIn.Application.ActiveSheet.rows.hidden = False
        Catch ex As Exception

        End Try
    End Sub

    Shared Sub Mnu_ProtectWorkbook_Click()
        ' Goes through the _Workbook interface of the active workbook. The unprotect handler below
        ' passes the same password argument, so the two stay paired.
        DirectCast(Globals.ThisAddIn.Application.ActiveWorkbook, Microsoft.Office.Interop.Excel._Workbook).Protect("")
    End Sub

    Shared Sub Mnu_UnProtectWorkbook_Click()
        DirectCast(Globals.ThisAddIn.Application.ActiveWorkbook, Microsoft.Office.Interop.Excel._Workbook).Unprotect("")
    End Sub

    ''' <summary>
    ''' Walks every cell of the selection and strips trailing whitespace from non-empty cells that
    ''' hold no formula. Cells(i, j) on the Selection counts from its top-left corner, so for B2:C3,
    ''' Cells(1, 1) is B2. Screen updating is turned off for the loop and turned back on after the
    ''' Try block, so it is restored whether or not an error occurs.
    ''' </summary>
    Shared Sub Mnu_RemoveTrailigSpaces_Click()
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Dim iPos As Integer
        Try
            ' The progress indicator is started here and closed by EndPrb on both the success path
            ' and the error path.
            GlobalVariable1.StartPrB()
            Dim TempString As String
            Dim RowCount As Integer = Globals.ThisAddIn.Application.Selection.Rows.Count
            Dim ColCount As Integer = Globals.ThisAddIn.Application.Selection.Columns.Count
            ' 1048576 is the row count of a whole worksheet column, so a full-column selection is
            ' cut down to the used range's last row instead of walking every row.
            If RowCount = 1048576 Then
                RowCount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            End If
            Dim i, j As Integer
            For i = 1 To RowCount
                For j = 1 To ColCount
                    If i = 1 And iPos = 1 Then
                        i = i + 1
                        Dim A2 = Globals.ThisAddIn.Application.Selection.Cells(i, j)
                        TempString = Globals.ThisAddIn.Application.Selection.Cells(i, j).Value
                        If TempString = Nothing OrElse CBool(A2.HasFormula) Then Continue For

                        'To remove all exterior spaces at the end of string
                        TempString = TempString.TrimEnd(New Char() {" "})

                        'To remove all unnecessary spaces at the end of string
                        TempString = TempString.TrimEnd()

                        'Now set the new string
                        Globals.ThisAddIn.Application.Selection.Cells(i, j).Value = TempString
                        A2 = Nothing
                    Else
                        ' The first TrimEnd removes only spaces. The second then removes any other
                        ' trailing whitespace, such as tabs and line breaks. For example, "abc \t
                        ' " becomes "abc" and "  abc" keeps its leading spaces.
                        Dim A3 = Globals.ThisAddIn.Application.Selection.Cells(i, j)
                        TempString = Globals.ThisAddIn.Application.Selection.Cells(i, j).Value
                        ' Empty cells compare equal to Nothing and are left untouched, as are formula cells.
                        If TempString = Nothing OrElse CBool(A3.HasFormula) Then Continue For

                        'To remove all exterior spaces at the end of string

                        TempString = TempString.TrimEnd(New Char() {" "})
                        'To remove all unnecessary spaces at the end of string
                        TempString = TempString.TrimEnd()
                        'Now set the new string
                        Globals.ThisAddIn.Application.Selection.Cells(i, j).Value = TempString

                        ' Clears the local reference to the COM cell before the next iteration.
                        A3 = Nothing
                    End If
                Next
            Next
            GlobalVariable1.EndPrb()

        Catch ex As Exception
            GlobalVariable1.EndPrb()
            ' The first error stops the whole pass. Cells already trimmed keep their new values
            ' and the error text is shown.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        ' This line sits outside the Try, so it runs after the Catch as well and the sheet never
        ' stays frozen.
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

End Class
