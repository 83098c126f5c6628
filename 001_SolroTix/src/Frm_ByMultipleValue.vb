' Searches for several space-separated terms at once, in one of two modes chosen by
' Svr_sCAAT_Active. In the Excel mode it scans the active sheet from row 2 across the used range
' and colors each cell whose text contains a term. In the sCAAT mode it builds a SQL SELECT over
' the fields in GlobalVariable1.gCFOrderFields of table Svr_gReTblNo, stores it in gQrySQL and
' gREQryStr, then has FrmResultsEarlyBinding fill cDs before showing FrmNavigate. StartPrB and
' EndPrb bracket the Excel mode's work. Option Compare Text makes the = string comparisons here
' case-insensitive.
Option Compare Text
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports SolroTix.ExtensionMethods

Public Class Frm_ByMultipleValue

    ''' <summary>
    ''' Hands the whole click to the sCAAT routine when that mode is active; the rest of this method
    ''' only touches the Excel sheet.
    ''' </summary>
    Private Sub Btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click
        If Svr_sCAAT_Active Then
            OK_Button_Click_Event_For_sCAAT()
            Exit Sub
        End If

        If Txt_FindMultipleValue.Text = "" Then
            MessageBox.Show("Please enter value to find", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Try
            Dim rngFilter As Object
            Dim strFindstr As String = Trim(Txt_FindMultipleValue.Text)
            Dim LstRow As Integer
            Dim LstCol As Long
            Dim RwCnt As Integer
            Dim strFullstr() As String
            ' Input made only of spaces passes the empty-text check above, trims to "", and equals
            ' Nothing in a VB string comparison, so it exits silently before the progress bar
            ' starts.
            If strFindstr = Nothing Then
                Exit Sub
            Else
                Dim intMatch As Integer
                Dim intLoopCnt As Integer

                StartPrB()

                intMatch = 0

                ' RemoveEmptyEntries drops gaps from repeated spaces, so "cash  refund" yields
                ' exactly two terms.
                strFullstr = strFindstr.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)

                ' The last used column is the used range's first column plus its width minus one.
                ' A range starting at column 3 with 4 columns gives 6, and the loop still begins
                ' at column 1.
                LstCol = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1
                LstRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
                ' Row 1 is never scanned or highlighted.
                For RwCnt = 2 To LstRow

                    For ColCnt = 1 To LstCol

                        Try

                            ' Every term is tested against the same cell, so a cell matching two
                            ' terms adds 2 to intMatch. The count is of term hits, not of cells.
                            For intLoopCnt = 0 To strFullstr.Count - 1


                                Dim strstr As String = Nothing
                                strstr = strFullstr(intLoopCnt).ToString


                                Dim ActValue As String

                                Dim ActCellValue As Object

                                Try

                                    ActValue = Nothing
                                    ' On an empty cell, .value is Nothing and ToString throws. The
                                    ' catch below then skips the remaining terms for that cell.
                                    ActValue = Globals.ThisAddIn.Application.ActiveSheet.cells(RwCnt, ColCnt).value.ToString
                                    ActCellValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(RwCnt, ColCnt)

                                    If ActCellValue Is DBNull.Value Then GoTo Nextvtr


                                Catch ex As Exception

                                    GoTo Nextvtr
                                End Try
                                rngFilter = Globals.ThisAddIn.Application.ActiveSheet.Cells(RwCnt, ColCnt).value

                                ' Both sides are lowercased because Contains is ordinal and
                                ' ignores Option Compare Text. A cell holding "Refund" matches the
                                ' term "REF".
                                If LCase(rngFilter.ToString).Contains(LCase(strstr)) Then

                                    ' Existing fill colors are overwritten and never restored, so
                                    ' highlights from earlier searches stay on the sheet.
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(RwCnt, ColCnt).Interior.ColorIndex = 40
                                    intMatch = intMatch + 1

                                End If

                            Next
Nextvtr:
                        Catch ex As Exception
                            EndPrb()
                            MessageBox.Show("Could not complete Search", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End Try
                    Next

                Next


                If intMatch = 0 Then
                    EndPrb()
                    MessageBox.Show("No records found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    EndPrb()
                    ' Activates the workbook before the message, so the sheet with the highlights
                    ' is in front.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Activate()
                    MessageBox.Show("All results have been highlighted", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

                Exit Sub

            End If

        Catch ex As Exception
            EndPrb()
            MessageBox.Show("Could not complete Search. Please check your input", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Closing also turns Excel alerts and screen updating back on.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    ''' <summary>
    ''' Builds and runs the SQL version of the search. Each term must appear in at least one field,
    ''' and the terms are combined with AND.
    ''' </summary>
    Private Sub OK_Button_Click_Event_For_sCAAT()

        If Txt_FindMultipleValue.Text = "" Then
            MessageBox.Show("Please enter value to find", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Try
            Dim strFindstr As String = Trim(Txt_FindMultipleValue.Text)
            Dim strFullstr() As String
            If strFindstr = Nothing Then
                Exit Sub
            Else
                Dim intLoopCnt As Integer


                StartPrB()


                Try
                    'Added this variable to hold the array elements
                    Dim SelectValCondToAdd As String = Nothing
                    Dim WhereValCondToAdd As String = Nothing

                    Dim strCnt As Integer


                    For strCnt = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                        ' With fields A and B the loop produces ",[A],[B]". The leading comma is
                        ' then trimmed to give "[A],[B]".
                        SelectValCondToAdd = SelectValCondToAdd & ",[" & GlobalVariable1.gCFOrderFields(strCnt) & "]"
                    Next
                    'trim the initial "," at the beginning of the string as we already have a coma added in the SELECT STATEMENT
                    SelectValCondToAdd = SelectValCondToAdd.TrimStart(",")

                    ' Unlike the Excel path, this split keeps empty entries. Two adjacent spaces
                    ' produce an empty term, which becomes like '%%' and so places no restriction
                    ' on the text.
                    strFullstr = strFindstr.Split(" ")


                    For intLoopCnt = 0 To strFullstr.Count - 1


                        Dim strstr As String = Nothing
                        ' The term is lowercased to match lower() on the column. Single quotes are
                        ' doubled so the term stays inside its SQL string literal, e.g. O'Neil
                        ' becomes o''neil, and [ % _ are put in brackets so they match as themselves.
                        strstr = LCase(strFullstr(intLoopCnt).ToString).Replace("'", "''").Replace("[", "[[]").Replace("%", "[%]").Replace("_", "[_]")

                        WhereValCondToAdd &= "("

                        For strCnt = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                            ' The fields are OR-ed within one term's parenthesis. Term "cash" with
                            ' fields A and B gives "(lower([A]) like '%cash%' or lower([B]) like
                            ' '%cash%' or ".
                            WhereValCondToAdd &= "lower([" & GlobalVariable1.gCFOrderFields(strCnt) & "]) like '%" & strstr & "%' or "
                        Next
                        ' Trimming the space, then every trailing r, then every trailing o removes
                        ' the final "or". Trimming stops at the space that preceded it, giving
                        ' "...'%cash%' ) and ".
                        WhereValCondToAdd = WhereValCondToAdd.TrimEnd(" ")
                        WhereValCondToAdd = WhereValCondToAdd.TrimEnd("r")
                        WhereValCondToAdd = WhereValCondToAdd.TrimEnd("o")
                        WhereValCondToAdd &= ") and "

                    Next

                    ' The same trimming removes the last " and ". For terms cash and refund the
                    ' result is "(…'%cash%' ) and (…'%refund%' ) ".
                    WhereValCondToAdd = WhereValCondToAdd.TrimEnd(" ")
                    WhereValCondToAdd = WhereValCondToAdd.TrimEnd("d")
                    WhereValCondToAdd = WhereValCondToAdd.TrimEnd("n")
                    WhereValCondToAdd = WhereValCondToAdd.TrimEnd("a")

                    gQrySQL = Nothing
                    gQrySQL = "SELECT " & SelectValCondToAdd & " from [" & Svr_gReTblNo & "] where " & WhereValCondToAdd & ""

                    ' GFName and gREQryStr are assigned before FrmResultsEarlyBinding runs, so
                    ' they are already set when the results are loaded.
                    GFName = "SmartSearchByRows"
                    gREQryStr = gQrySQL

                    Try

                        Dim BulkyResults As New FrmNavigate

                        STartProgressBar()

                        With BulkyResults


                            ' A False return means the load failed and only WINCER_Err_Msg is
                            ' shown. On True, the filled cDs.Tables(0) is checked for rows.
                            If Not FrmResultsEarlyBinding() Then

                                MessageBox.Show(WINCER_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar()
                                Exit Sub

                            Else


                                If cDs.Tables(0).Rows.Count = 0 Then

                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                            End If

                            EndProgressBar()
                            ' DoubleBuffered is the extension method imported from
                            ' SolroTix.ExtensionMethods, applied to the results grid before
                            ' display.
                            BulkyResults.DataGridView1.DoubleBuffered(True)
                            ' ShowDialog blocks until the user closes the results. The form is
                            ' then disposed explicitly, because it was created with New rather
                            ' than Using.
                            .ShowDialog()
                            .Dispose()
                        End With
                    Catch ex As Exception
                        MessageBox.Show(WINCER_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar()
                        Exit Sub
                    End Try


                Catch ex As Exception
                    ' Errors while building the query show the full exception text instead of the
                    ' fixed search-failed message.
                    MsgBox(ex.ToString)
                End Try

                EndPrb()


                Exit Sub

            End If

        Catch ex As Exception
            EndPrb()
            MessageBox.Show("Could not complete Search. Please check your input", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try


    End Sub

    Private Sub Mnu_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Help.Click
        If Svr_sCAAT_Active Then
            ' Opens the MultipleValues.html topic from the sCAAT help file, and only when that
            ' mode is active.
            Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "MultipleValues.html")
        ElseIf Not Svr_sCAAT_Active Then
        End If
    End Sub

    ''' <summary>
    ''' QuickTip is set to "Multiple Values" or "MultipleValues" depending on SCAAT_SelectState.
    ''' </summary>
    Private Sub Frm_ByMultipleValue_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If SCAAT_SelectState Then
            QuickTip = "Multiple Values"
        Else
            QuickTip = "MultipleValues"
        End If
    End Sub
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' The Using block disposes the tip dialog as soon as it closes.
        Using NewFrm As New Frm_TipOftheDay()
            NewFrm.ShowDialog()
        End Using
    End Sub

End Class
