' Turns chosen columns of the active worksheet into tables on new worksheets, splitting each
' column's values into rows wherever a blank cell occurs. The load handler fills the checklist
' from gCFOrderFields and records the source sheet name in Cp. The OK handler then copies each
' checked column, either to its own Col_Table_<name> sheet or all of them into one Col_Table
' sheet. After copying, FillColumn labels empty header cells and EmpRow removes blank rows on the
' output sheet. Option Compare Text makes the string comparisons here case-insensitive, including
' the field-name match.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel

Public Class Frm_ColumnToTable

    ''' <summary>
    ''' One-based column number of the field being copied, found from its index in gCFOrderFields.
    ''' If a checked name is not matched, the value from the previous column stays in place.
    ''' </summary>
    Dim FldPos As Integer = 0
    Dim LastCol_Position As Integer = 0
    Dim TotUsed_Rows As Integer = 0
    Dim ChkColName As String = Nothing
    Private Sub Frm_ColumnToTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' All three mode branches set the same tip text.
        If GlobalVariable1.eCAAT_BI_SelectState Then
            QuickTip = "Column To Table"

        ElseIf GlobalVariable1.eCAAT_TS_SelectState Then
            QuickTip = "Column To Table"
        Else
            QuickTip = "Column To Table"

        End If

        Try


            ' With no fields at all, the form closes before the list or Cp are set.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
            End If


            'Populating the Chklstbox from GlobalCollection
            If gCFAllFields.Count = gCFOrderFields.Count Then
                Dim intOne As Integer
                Dim TotItems As Integer = gCFOrderFields.Count - 1
                For intOne = 0 To TotItems
                    Chlb_SelectFlds.Items.Add(gCFOrderFields.Item(intOne))


                Next
            ElseIf gCFOrderFields.Count >= 1 Then
                Dim intTwo As Integer
                Dim TotItems As Integer = gCFOrderFields.Count - 1
                For intTwo = 0 To TotItems
                    Chlb_SelectFlds.Items.Add(gCFOrderFields.Item(intTwo))


                Next
            End If
            ' Cp holds the sheet that was active when the form opened. The copy loops switch back
            ' to it by name to read each cell.
            Cp = Globals.ThisAddIn.Application.ActiveSheet.Name
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Names of the checked fields, cleared and rebuilt on each OK click.
    ''' </summary>
    Dim AryColName As New ArrayList
    Dim SelectFld As New ArrayList
    ''' <summary>
    ''' Cell values are held as text. Comparing a String with Nothing also matches an empty string,
    ''' so empty cells and empty text both count as row breaks.
    ''' </summary>
    Dim CellVal As String = Nothing
    Dim Cp As String = Nothing
    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click

        ' Alerts and screen updating stay off for the run. Each exit path below turns them back
        ' on, including the empty-selection exit.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            If Chlb_SelectFlds.CheckedItems.Count = 0 Then
                ErrorProvider1.SetError(Me.Chlb_SelectFlds, "Please select at least one column to perform this function")
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Exit Sub
            End If

        Catch ex As Exception
        End Try

        STartProgressBar()

        AryColName.Clear()
        Try

            For intOne As Integer = 0 To Chlb_SelectFlds.CheckedItems.Count - 1
                AryColName.Add(Chlb_SelectFlds.CheckedItems.Item(intOne).ToString)
            Next
        Catch ex As Exception
            EndProgressBar()
        End Try

        'To display in Multiple Sheets
        Try
            If Rb_MultipleSheet.Checked = True Then
                Try
                    For intTwo As Integer = 0 To AryColName.Count - 1
                        For intone As Integer = 0 To gCFOrderFields.Count - 1
                            If gCFOrderFields.Item(intone) = AryColName.Item(intTwo).ToString Then
                                FldPos = intone + 1
                                Exit For
                            End If
                        Next
                        ' TotItems is the output row and sideBy the output column. Both restart
                        ' for each column, so every table begins at row 2, column 1, and row 1
                        ' stays free for headers.
                        Dim TotItems As Integer = 2
                        Dim sideBy As Integer = 0
                        Dim Rw_So As Integer = 0
                        Dim Rw_Siblings As Integer = 0

                        Dim NewSheet As Object
                        ' The added sheet becomes the active sheet, which is why the rename below
                        ' goes through ActiveSheet.
                        NewSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
                        Dim ImpSht As String
                        ImpSht = "Col_Table_" & AryColName.Item(intTwo).ToString
                        ' Sheet names must be unique within a workbook. If the name is already
                        ' taken, the rename throws, the added sheet is removed and the column is skipped.
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.name = ImpSht
                        Catch ex As Exception
                            NewSheet.Delete()
                            MessageBox.Show("Could not create sheet " & ImpSht & ": " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Continue For
                        End Try

                        Try
                            Globals.ThisAddIn.Application.Sheets(Cp).Activate()
                            TotUsed_Rows = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                            LastCol_Position = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count
                            ' Reads source rows 2 to TotUsed_Rows + 1, skipping the header row.
                            ' Each non-blank value goes one column to the right, while a blank
                            ' moves output to the next row and resets the column. Example: values
                            ' A, B, blank, C put A and B in row 2, columns 1 and 2, then C in row
                            ' 3, column 1. Consecutive blanks advance several rows, leaving empty
                            ' rows for EmpRow to remove.
                            For intone As Integer = 1 To TotUsed_Rows

                                CellVal = Globals.ThisAddIn.Application.ActiveSheet.Cells(intone + 1, FldPos).Value
                                Globals.ThisAddIn.Application.Sheets(ImpSht).Activate()
                                sideBy = sideBy + 1
                                If CellVal = Nothing Then
                                    Rw_So = Rw_So + 1
                                    Rw_Siblings = Rw_Siblings + 1
                                    sideBy = 0
                                    TotItems = 2 + Rw_So
                                End If
                                If Not CellVal = Nothing Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(TotItems, sideBy) = CellVal
                                End If
                                Globals.ThisAddIn.Application.Sheets(Cp).Activate()
                            Next
                            Me.Close()
                            Globals.ThisAddIn.Application.Sheets(ImpSht).Activate()
                            ' The output sheet must be active here, since FillColumn, EmpRow and
                            ' the formatting below all work on ActiveSheet.
                            FillColumn()
                            EmpRow()

                            ' Row 1 holds the headers that FillColumn has just filled in.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.font.bold = True
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

                            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()

                        Catch ex As Exception
                        End Try
                    Next

                Catch ex As Exception
                End Try

            ElseIf Rb_SingleSheet.Checked = True Then
                Try
                    ''To display in Single Sheet

                    Dim NewSheet As Object
                    NewSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
                    Dim ImpSht As String
                    ImpSht = "Col_Table"

                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = ImpSht
                    Catch ex As Exception
                        NewSheet.Delete()
                        MessageBox.Show("Could not create sheet " & ImpSht & ": " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ' Rethrowing lands in the empty catch further down, so no column is copied
                        ' when the Col_Table name cannot be set.
                        Throw
                    End Try
                    ' These counters are declared outside the column loop, so sideBy and Rw_So
                    ' carry from one column to the next. A blank in a later column sets the row
                    ' from the Rw_So count built up over all earlier columns.
                    Dim TotItems As Integer = 2
                    Dim sideBy As Integer = 0
                    Dim Rw_So As Integer = 0
                    Dim Rw_Siblings As Integer = 0

                    For intTwo As Integer = 0 To AryColName.Count - 1
                        For intone As Integer = 0 To gCFOrderFields.Count - 1
                            If gCFOrderFields.Item(intone) = AryColName.Item(intTwo).ToString Then
                                FldPos = intone + 1
                                Exit For
                            End If
                        Next
                        Try
                            Globals.ThisAddIn.Application.Sheets(ImpSht).Activate()
                            Dim Tp_Lst As String = Nothing
                            ' The output sheet's used row count decides where this column starts.
                            ' An empty new sheet reports one used row, so the first column starts
                            ' at 1 + 0 + 1 = row 2. Tp_Lst holds the count as text and is
                            ' converted back to a number in the addition.
                            Tp_Lst = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count

                            TotItems = Tp_Lst + intTwo + 1
                        Catch ex As Exception
                        End Try
                        Try
                            Globals.ThisAddIn.Application.Sheets(Cp).Activate()

                            TotUsed_Rows = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                            LastCol_Position = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count
                            ' Same row-splitting walk as the multiple-sheet branch, writing into
                            ' the shared Col_Table sheet.
                            For intone As Integer = 1 To TotUsed_Rows

                                CellVal = Globals.ThisAddIn.Application.ActiveSheet.Cells(intone + 1, FldPos).Value
                                Globals.ThisAddIn.Application.Sheets(ImpSht).Activate()
                                sideBy = sideBy + 1
                                If CellVal = Nothing Then
                                    Rw_So = Rw_So + 1
                                    Rw_Siblings = Rw_Siblings + 1
                                    sideBy = 0
                                    TotItems = 2 + Rw_So
                                End If
                                If Not CellVal = Nothing Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(TotItems, sideBy) = CellVal
                                End If
                                Globals.ThisAddIn.Application.Sheets(Cp).Activate()
                            Next
                            Me.Close()

                            Globals.ThisAddIn.Application.Sheets(ImpSht).Activate()
                        Catch ex As Exception
                        End Try
                    Next

                    ' Header labelling, blank-row removal and formatting run once, after every
                    ' selected column has been copied.
                    FillColumn()
                    EmpRow()

                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.font.bold = True
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter


                    Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()

                Catch ex As Exception
                End Try


            End If


        Catch ex As Exception
        End Try


        ' Reached on both branches and after swallowed errors, so the progress bar ends and Excel
        ' settings are restored.
        EndProgressBar()
        Globals.ThisAddIn.Application.ScreenUpdating = True


        Globals.ThisAddIn.Application.DisplayAlerts = True

        Exit Sub
    End Sub


    ''' <summary>
    ''' Restores the Excel settings as well, in case a previous run left them off.
    ''' </summary>
    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click

        Me.Close()

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub


    ''' <summary>
    ''' Picks the help file that matches the current mode flag. The topic page is the same in all
    ''' three cases.
    ''' </summary>
    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        If eCAAT_BI_SelectState Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ColumnToTable.html")
        ElseIf eCAAT_TS_SelectState Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "ColumnToTable.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ColumnToTable.html")
        End If
    End Sub

    ''' <summary>
    ''' Checking or clearing the box passes the whole field list to SelectAll or UnSelectAll.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(Chlb_SelectFlds)

        Else
            UnSelectAll(Chlb_SelectFlds)
        End If


    End Sub
    ''' <summary>
    ''' Gives every header cell in row 1 across the used columns a name. An empty or whitespace-only
    ''' cell becomes Column_ followed by its one-based number, so a blank third header becomes
    ''' Column_3. Existing names are kept. Any error ends the loop silently.
    ''' </summary>
    Private Sub FillColumn()
        Try
            Dim iX As Long
            Dim intTotalcolums As Long

            intTotalcolums = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count

            For iX = 0 To intTotalcolums - 1
                Dim tmpStr As String

                ' An empty cell yields Nothing, which the first test below matches. The second
                ' test catches cells holding only spaces.
                tmpStr = Globals.ThisAddIn.Application.ActiveSheet.cells(1, (iX + 1)).value

                If tmpStr = vbNullString Then
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, (iX + 1)).value = "Column_" & (iX + 1)
                ElseIf Len(tmpStr.Trim) = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, (iX + 1)).value = "Column_" & (iX + 1)
                End If

            Next
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Deletes every row in the active sheet's used range that CountA finds to have no non-empty
    ''' cells. Walking from the last row upward means a deletion only shifts rows that have already
    ''' been checked.
    ''' </summary>
    Private Sub EmpRow()

        Try
            StartPrB()
            Dim iX As Long
            Dim intTotals As Long = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            For iX = intTotals To 1 Step -1
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.rows(iX)) = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.rows(iX).entirerow.delete
                End If
            Next
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.DisplayAlerts = True

            EndPrb()
        Catch ex As Exception
            ' The progress bar is closed even when a row lookup or deletion fails.
            EndPrb()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the tip dialog modally, and Using disposes of it when it closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using objfrm As New Frm_TipOftheDay
            objfrm.ShowDialog()
        End Using
    End Sub
End Class
