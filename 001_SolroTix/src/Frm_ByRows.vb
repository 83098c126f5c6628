' Searches the records for rows in which every space-separated word of the entered text appears,
' case-insensitively, in at least one field of gCFOrderFields, and shows the matches in a
' FrmNavigate dialog. Btn_Ok_Click builds the SELECT text from the field list and tabname, stores
' it in gREQryStr, and copies the gRe* settings into the audit-log variables. It then reads the
' result rows from cDs once FrmResultsEarlyBinding returns True. Option Compare Text makes the
' string comparisons in this file case-insensitive.
Option Compare Text

Imports SolroTix.ExtensionMethods

Public Class Frm_ByRows

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click

        ' Close does not end the handler, so the statements below still run and restore Excel's
        ' alert and screen-updating flags.
        Me.Close()
        ' enable alerts and screen updating

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    Private Sub Btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click
        If Txt_FindValue.Text = "" Then
            MessageBox.Show("Please enter value to find", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim Find_For As String = Trim(Txt_FindValue.Text)

        ' An entry made only of spaces trims to an empty string, which VB treats as equal to
        ' Nothing, so the handler stops without a message.
        If Find_For = Nothing Then Exit Sub

        Try

            Dim ds As New DataSet
            Dim oCmd As New OleDb.OleDbCommand
            Dim qryStr As String
            Dim oDa As New OleDb.OleDbDataAdapter
            Dim aDs As New DataSet
            Try


                Dim SCruit As String = Nothing
                Dim STwo As String = Nothing


                ' Builds the column list as ",[F1],[F2]..." and then strips the leading comma;
                ' SCruit starts as Nothing, which concatenation treats as an empty string.
                For i As Integer = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                    SCruit = SCruit & ",[" & GlobalVariable1.gCFOrderFields(i) & "]"
                Next i

                SCruit = SCruit.TrimStart(",")

                Dim arr_find As String()

                ' Each space-separated word becomes one parenthesised group, and the groups are
                ' joined with AND, so a row must match every word.
                arr_find = Find_For.Split(" ")

                For x As Integer = 0 To arr_find.Count - 1
                    Dim Find_str As String = Nothing
                    ' The word is lowercased to match the lcase() applied to each field. A single
                    ' quote is doubled so it stays inside the SQL literal, and [, % and _ are
                    ' wrapped in brackets so LIKE treats them as plain characters; for example a_b
                    ' becomes a[_]b.
                    Find_str = LCase(arr_find(x).ToString).Replace("'", "''").Replace("[", "[[]").Replace("%", "[%]").Replace("_", "[_]")

                    STwo = STwo & "("

                    ' Within a group each field is tested with like '%word%' and the tests are
                    ' joined with OR, so the word may appear anywhere in any field.
                    For k As Integer = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                        STwo = STwo & "lcase([" & GlobalVariable1.gCFOrderFields(k) & "]) like '%" & Find_str & "%' or "
                    Next k

                    ' Trimming spaces, then r, then o removes the final " or " left by the loop.
                    STwo = STwo.TrimEnd(" ")
                    STwo = STwo.TrimEnd("r")
                    STwo = STwo.TrimEnd("o")

                    STwo = STwo & ") and "
                Next x

                ' The same trimming removes the last " and ", so for the words ab and cd over
                ' fields A and B the condition is (lcase([A]) like '%ab%' or lcase([B]) like
                ' '%ab%') and (lcase([A]) like '%cd%' or lcase([B]) like '%cd%').
                STwo = STwo.TrimEnd(" ")
                STwo = STwo.TrimEnd("d")
                STwo = STwo.TrimEnd("n")
                STwo = STwo.TrimEnd("a")

                qryStr = "SELECT " & SCruit & " from [" & tabname & "] where " & STwo & ""
                Global.SolroTix.GlobalVariable1.GFName = "SmartSearchByRows"

                ' The query is only stored here and nothing in this handler executes it; the
                ' result rows are read from cDs once FrmResultsEarlyBinding returns True.
                gREQryStr = qryStr
                Try
                    Dim Obj As New FrmNavigate

                    ' progress bar start
                    GlobalVariable1.STartProgressBar()
                    ' The audit-log variables are cleared first and then filled from GFName and
                    ' the current gRe* values, so AddToAuditLog later records this search.
                    EmptyAuditLogVariables()
                    ALgRechkFunc = GFName
                    ALgRetypofFunc = GFName

                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgReIncrVal = gReIncrVal
                    ALgRePeriodType = gRePeriodType

                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReActualcond = gReActualcond
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReintFld = gReintFld


                    With Obj


                        ' A False result shows WINCER_Err_Msg, and an empty first table shows a
                        ' no-records message; both paths stop the progress bar before leaving so
                        ' it is not left running.
                        If FrmResultsEarlyBinding() = True Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                GlobalVariable1.EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                        Else
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ' progress bar end
                            GlobalVariable1.EndProgressBar()

                            Exit Sub
                        End If

                        GlobalVariable1.EndProgressBar()
                        ' update audit log info
                        GlobalVariable1.AddToAuditLog(cDs.Tables(0).Rows.Count)

                        ' Double buffering is switched on for the results grid before the dialog
                        ' opens, and the form is disposed once ShowDialog returns.
                        .DataGridView1.DoubleBuffered(True)

                        .ShowDialog()
                        .Dispose()

                    End With
                Catch ex As Exception
                    ' Any error while preparing or showing the results ends the progress bar and
                    ' shows the general message rather than the exception text.
                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' progress bar end
                    Call GlobalVariable1.EndProgressBar()

                    Exit Sub
                End Try


            Catch ex As Exception
                ' Errors raised while building the query are shown in full; the outer handler
                ' ignores any error that reaches it.
                MsgBox(ex.ToString)
            End Try

        Catch ex As Exception

        End Try

    End Sub

End Class
