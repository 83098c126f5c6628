' Handles the OK click of the list-to-delete form. It reads the field type (date, character or
' numeric), the key field, the values or weekdays to match and the output mode (Details or
' Summary), and turns them into one Access SQL text stored in gREQryStr. In Summary mode each grid
' row adds aggregate columns, and a separate total query per row supplies the denominators for its
' percentage columns. Before the query is built, empty cells in the key column of the active sheet
' are filled with a space; after FrmNavigate's LoadClassify and ExportToExcel produce the result
' sheet, that column is found again and the spaces are emptied. The query and its parts are then
' copied into the ALg audit globals. Option Compare Text makes every string = test here ignore
' case, so a list entry typed "blanks" counts as a Blanks entry.
Option Compare Text

Imports excel = Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports SolroTix.ExtensionMethods

Partial Public Class Frm_ListToDelete
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole action in a fixed order: the optional early hand-off, the template and
    ''' ListToDelete side calls, validation, SQL building, the audit copy and the result export.
    ''' Each validation failure shows a message or an ErrorProvider mark and leaves through Exit
    ''' Sub, so nothing after it runs and gREQryStr is not set.
    ''' </summary>
    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        ' The sheet name is kept because ExportToExcel leaves another sheet active. The export
        ' step needs this name to come back here and reverse the space fill in the key column.
        ActiveSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
        ' When this text flag is "True", eLambda_ListToDelete_Function handles the click and
        ' nothing else in this method runs. That includes validation, the sheet edits and the
        ' query building.
        If eLambda_Status = "True" Then
            eLambda_ListToDelete_Function()
            Exit Sub
        End If
        ' The template step is best effort. Any exception is swallowed, so a failed template
        ' delete never blocks the query.
        Try
            If SavedTemplate_UpdateStatus = "True" Then
                ' The modified flag is set before the delete call runs, so it stays "True" even
                ' when Delete_SavedTemplate_SelectedRow throws.
                SavedTemplate_ModifiedStatus = "True"
                Call Delete_SavedTemplate_SelectedRow()
            End If
        Catch ex11 As Exception

        End Try
        ' Pre-fill step: this finds the key field's header in row 1 and fills that column's empty
        ' cells with a single space. The opposite replace in the export step undoes it on the same
        ' column.
        Try
            Dim strSelColumn As String = Nothing

            ' If the matching combo has no selection, SelectedItem is Nothing and ToString throws.
            ' The Catch below then only selects A1, and the method goes on to its own validation,
            ' which reports the missing field.
            If Me.Rb_DateType.Checked Then
                strSelColumn = Me.Cbo_DateField.SelectedItem.ToString
            ElseIf Me.Rb_CharacterType.Checked Then
                strSelColumn = Me.Cbo_CharacterField.SelectedItem.ToString
            ElseIf Me.Rb_NumericType.Checked Then
                strSelColumn = Me.Cbo_NumericField.SelectedItem.ToString
            End If

            Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select()
            ' Find searches only the selected row 1 and matches the whole cell value without
            ' regard to case. When no header matches, Find returns Nothing and the chained Select
            ' throws, which skips the replace and lands in the Catch.
            Globals.ThisAddIn.Application.Selection.Find(What:=strSelColumn & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=excel.XlFindLookIn.xlValues, LookAt:=excel.XlLookAt.xlWhole, SearchOrder:=excel.XlSearchOrder.xlByRows, SearchDirection:=excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()

            Dim NewADDR As String = Nothing
            ' Excel returns the found cell's address in absolute form. It goes through
            ' REMOVEALPHA, and the result is used on both sides of a Columns range, so it has to
            ' come out as one column reference.
            NewADDR = Globals.ThisAddIn.Application.Selection.Address

            NewADDR = REMOVEALPHA(NewADDR)

            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & NewADDR & ":" + NewADDR + "").Select()

            ' An empty What with xlWhole targets empty cells in the selected column and puts one
            ' space in each.
            Globals.ThisAddIn.Application.Selection.Replace(What:="", Replacement:=" ", LookAt:=excel.XlLookAt.xlWhole, SearchOrder:=excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)

            ' A1 is selected on both the success path and the Catch path, so the sheet is never
            ' left with a whole column selected.
            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
        Catch ex1 As Exception

            Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
        End Try

        Try
            ' Exceptions from ListToDelete are swallowed, so the query building below runs whether
            ' it succeeds or not.
            Call ListToDelete()
        Catch ex_SaveTemplate As Exception
        End Try

        ' This clears marks left by an earlier click before new validation can set them. gReSecFld
        ' and gRePeriodType are only ever extended with & below, so whatever they hold when the
        ' row loops start becomes part of the SQL.
        ErrorProvider1.Clear()
        EmptyGlobalVariables()

        ' count is the number of list entries equal to "Blanks". Any value of 1 or more adds an IS
        ' NULL test on the key field to the Details queries and to the date-list Summary query.
        Dim count As Integer = 0
        ' gReMinVal1 and gReMaxVal1 hold the mode and type labels. gReMaxVal1 is later copied into
        ' gReMaxVal and from there into ALgReMaxVal.
        If Me.Rb_Details.Checked Then
            gReMinVal1 = "Details"
        ElseIf Me.Rb_Summary.Checked Then
            gReMinVal1 = "Summary"
        End If

        If Me.Rb_DateType.Checked Then
            gReMaxVal1 = "Date"
        ElseIf Me.Rb_CharacterType.Checked Then
            gReMaxVal1 = "Character"
        ElseIf Me.Rb_NumericType.Checked Then
            gReMaxVal1 = "Numeric"
        End If

        Try

            Try
                ' This collects the checked Select Fields entries in list order. The Details
                ' queries use them as the output column list, so checked fields A and C give
                ' "[A],[C]".
                gRESelFld_ToDis = New ArrayList()

                For x21 As Integer = 0 To Me.Lst_SelInputFld.Items.Count - 1
                    If Me.Lst_SelInputFld.GetItemChecked(x21) Then
                        gRESelFld_ToDis.Add(Me.Lst_SelInputFld.Items(x21).ToString())
                    End If
                Next


                ' With no field checked, the click stops after a message; the form is shown again
                ' and the Excel cursor is reset. Exit Sub leaves the whole method even though it
                ' sits inside the inner Try.
                If gRESelFld_ToDis.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Show()
                    Globals.ThisAddIn.Application.Cursor = excel.XlMousePointer.xlDefault
                    Exit Sub
                End If
            Catch ex11 As Exception
            End Try

            ' This label travels into gReRngFrom and then ALgReRngFrom in the audit copy.
            List_To_Delete = "List_Find"

            Dim strSelect As String = Nothing

            If Me.Rb_DateType.Checked Then
                ' gReMinVal marks the date branch and is copied into ALgReMinVal at the end.
                gReMinVal = "DateType"

                ' Checked day names are added here in Monday-to-Sunday order. Only the weekday
                ' Details query reads them.
                Dim strSelArray As New ArrayList()

                ' A missing key field marks the combo and ends the method. In Summary mode, at
                ' least one entry in lstSelFlds must also be checked.
                If Me.Cbo_DateField.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(Me.Cbo_DateField, "Select Date Field")
                    Exit Sub
                Else
                    If Me.Rb_Summary.Checked = True Then
                        If lstSelFlds.CheckedItems.Count = 0 Then
                            ErrorProvider1.SetError(lstSelFlds, "Select a Numeric Field")
                            Me.DialogResult = DialogResult.None
                            Globals.ThisAddIn.Application.Cursor = excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If

                    ' gReFirstFld is the key field in brackets, so Doc Date becomes [Doc Date]. It
                    ' is pasted as is into SELECT, WHERE and GROUP BY clauses, and the brackets
                    ' keep names with spaces intact.
                    gReFirstFld = "[" & Cbo_DateField.SelectedItem & "]"
                End If

                'Values for Date Field
                Dim msAccessDoubleQuoteDateTime As String = Nothing

                If Me.Rb_DateListOfDates.Checked Then
                    ' List-of-dates mode needs at least one entry in ListBox1, either a date or
                    ' Blanks.
                    If ListBox1.Items.Count = 0 Then
                        System.Windows.Forms.MessageBox.Show("Please Provide the dates.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.DialogResult = DialogResult.None
                        Globals.ThisAddIn.Application.Cursor = excel.XlMousePointer.xlDefault
                        Exit Sub
                    End If

                    ' Each entry other than Blanks becomes " CDATE('text'),", with any apostrophe
                    ' doubled so the text stays one literal. Entries X and Y give " CDATE('X'),
                    ' CDATE('Y')" once the trailing comma is trimmed. Blanks entries only raise
                    ' count.
                    For i As Integer = 0 To ListBox1.Items.Count - 1
                        If ListBox1.Items(i).ToString = "Blanks" Then
                            count = count + 1
                        Else
                            If Server_Connection.Svr_sCAAT_Active = False Then
                                msAccessDoubleQuoteDateTime = msAccessDoubleQuoteDateTime & " CDATE('" & ListBox1.Items(i).ToString.Replace("'", "''") & "'),"
                            End If
                        End If
                    Next
                    ' If every listed entry is "Blanks", the string is still Nothing here, so Null
                    ' stands in for the list and only the IS NULL test can match.
                    If msAccessDoubleQuoteDateTime Is Nothing Then
                        msAccessDoubleQuoteDateTime = "Null"
                    Else
                        msAccessDoubleQuoteDateTime = msAccessDoubleQuoteDateTime.TrimEnd(","c)
                    End If
                ElseIf Me.Rb_DateHolidayList.Checked Then
                    ' Weekday mode needs at least one of the seven day boxes checked.
                    If Me.Chk_Date_Monday.Checked = False And Me.Chk_Date_Tuesday.Checked = False And Me.Chk_Date_Wednesday.Checked = False And Me.Chk_Date_Thursday.Checked = False And Me.Chk_Date_Friday.Checked = False And Me.Chk_Date_Saturday.Checked = False And Me.Chk_Date_Sunday.Checked = False Then
                        System.Windows.Forms.MessageBox.Show("Please Select the Day to Perform.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.DialogResult = DialogResult.None
                        Globals.ThisAddIn.Application.Cursor = excel.XlMousePointer.xlDefault
                        Exit Sub
                    Else
                        If Server_Connection.Svr_sCAAT_Active = False Then
                            ' Each checked day adds "weekday(key)=n or " using Access numbering,
                            ' Sunday=1 to Saturday=7, and adds its name to strSelArray.
                            If Me.Chk_Date_Monday.Checked = True Then
                                msAccessDoubleQuoteDateTime = msAccessDoubleQuoteDateTime + "weekday(" & gReFirstFld & ")=2 or "

                                strSelArray.Add("Monday")
                            End If

                            If Me.Chk_Date_Tuesday.Checked = True Then
                                msAccessDoubleQuoteDateTime = msAccessDoubleQuoteDateTime + "weekday(" & gReFirstFld & ")=3 or "

                                strSelArray.Add("Tuesday")
                            End If

                            If Me.Chk_Date_Wednesday.Checked = True Then
                                msAccessDoubleQuoteDateTime = msAccessDoubleQuoteDateTime + "weekday(" & gReFirstFld & ")=4 or "

                                strSelArray.Add("Wednesday")
                            End If

                            If Me.Chk_Date_Thursday.Checked = True Then
                                msAccessDoubleQuoteDateTime = msAccessDoubleQuoteDateTime + "weekday(" & gReFirstFld & ")=5 or "

                                strSelArray.Add("Thursday")
                            End If

                            If Me.Chk_Date_Friday.Checked = True Then
                                msAccessDoubleQuoteDateTime = msAccessDoubleQuoteDateTime + "weekday(" & gReFirstFld & ")=6 or "

                                strSelArray.Add("Friday")
                            End If

                            If Me.Chk_Date_Saturday.Checked = True Then
                                msAccessDoubleQuoteDateTime = msAccessDoubleQuoteDateTime + "weekday(" & gReFirstFld & ")=7 or "

                                strSelArray.Add("Saturday")
                            End If

                            If Me.Chk_Date_Sunday.Checked = True Then
                                msAccessDoubleQuoteDateTime = msAccessDoubleQuoteDateTime + "weekday(" & gReFirstFld & ")=1 or "

                                strSelArray.Add("Sunday")
                            End If
                        End If

                        ' These three trims drop the last " or ". Trace: "...=2 or weekday([K])=6
                        ' or " loses the space, then "r", then "o", leaving "...=6 " with one
                        ' trailing space, which is harmless in SQL. Each TrimEnd removes only its
                        ' own character, so the digit before " or " stops the trimming.
                        msAccessDoubleQuoteDateTime = msAccessDoubleQuoteDateTime.TrimEnd(" "c)
                        msAccessDoubleQuoteDateTime = msAccessDoubleQuoteDateTime.TrimEnd("r"c)
                        msAccessDoubleQuoteDateTime = msAccessDoubleQuoteDateTime.TrimEnd("o"c)
                    End If
                End If

                'Iterate through the datagridview to get all fields of Summary by fields and its functions
                For Each row As DataGridViewRow In DataGridView1.Rows
                    ' Each filled grid row names one numeric field in column 0. Checkbox columns 1
                    ' to 5 switch on Sum, Avg, Max, Min and Count for that field. The grid's blank
                    ' new-row placeholder is skipped.
                    If Not row.IsNewRow Then
                        ' gReSecFld lists every summarised field, such as "[Amount],[Qty]" once
                        ' trimmed. The date-list Summary query selects exactly these from its
                        ' inner query, so the outer aggregates can reach them.
                        gReSecFld = gReSecFld & "[" & row.Cells(0).Value & "],"
                        Dim sValue As String = Nothing
                        ' sValue is the alias suffix, with surrounding brackets and a leading
                        ' apostrophe stripped. For example, "[Amount]" gives Sum_Amount and
                        ' PercentageOfAmount.
                        sValue = CStr(row.Cells(0).Value)
                        sValue = sValue.TrimStart("["c)
                        sValue = sValue.TrimEnd("]"c)
                        sValue = sValue.TrimStart("'"c)

                        Dim strResult As Object
                        Dim CntResult As String = Nothing
                        Dim strSelect_Copy As String = Nothing

                        If Server_Connection.Svr_sCAAT_Active = False Then
                            Dim objConnection As OleDbConnection = Nothing
                            Try
                                ' The total query sums the field and counts rows over the whole
                                ' table, filtered only by gReActualcond. It ignores the listed
                                ' values, so its results act as the whole-table denominators for
                                ' the percentage columns.
                                strResult = "select sum([" + row.Cells(0).Value + "]),count(*) from [" + tabname & "] " & gReActualcond & ""

                                ' gREeCAATDemo picks a fixed local Access database. Otherwise the
                                ' ACE provider opens GlobalVariable1.s as an Excel 12.0 workbook
                                ' with HDR=YES, so the sheet's first row supplies the column names
                                ' used in the brackets.
                                If gREeCAATDemo Then
                                    objConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                Else
                                    objConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                End If

                                objConnection.Open()
                                Dim objCommand As OleDbCommand = New OleDbCommand(CStr(strResult), objConnection)
                                objCommand.CommandType = CommandType.Text
                                Dim dr As OleDbDataReader = objCommand.ExecuteReader()

                                ' The aggregate query returns one row. The sum is formatted with
                                ' InvariantCulture so the SQL always gets a dot decimal; 1234.5
                                ' stays "1234.5" even under a comma-decimal locale. A Null sum
                                ' makes CDbl throw, and the empty Catch then leaves both values
                                ' Nothing.
                                While dr.Read
                                    CntResult = CDbl(dr(0)).ToString(Globalization.CultureInfo.InvariantCulture)
                                    strSelect_Copy = CStr(dr(1))
                                End While
                                dr.Close()
                            Catch ex As Exception
                            Finally
                                ' The connection is disposed in Finally whether the total query
                                ' succeeded or failed.
                                If objConnection IsNot Nothing Then objConnection.Dispose()
                            End Try
                        End If

                        If Server_Connection.Svr_sCAAT_Active = False Then
                            If row.Cells(1).Value = True Then
                                ' CDbl(Nothing) gives 0, so a failed or Null total also takes the
                                ' first branch, and a zero total never becomes a divisor.
                                ' Otherwise the percentage is the group's sum over the total,
                                ' times 100: a group summing 250 of a 1000 total gives 25.
                                If CDbl(CntResult) = 0 Or CntResult = "0" Then
                                    gRePeriodType = gRePeriodType + "(Sum([" & row.Cells(0).Value & "])) As [Sum_" + sValue + "],'' As [PercentageOf" + sValue + "],"
                                Else
                                    gRePeriodType = gRePeriodType + "(Sum([" & row.Cells(0).Value & "])) As [Sum_" + sValue + "],((Sum([" & row.Cells(0).Value & "]))/" + CntResult + ")*100 As [PercentageOf" + sValue + "],"
                                End If
                            End If
                            If row.Cells(2).Value = True Then
                                ' Avg, Max and Min each add one aliased column, such as
                                ' (Avg([Amount])) As [Avg_Amount]. Every fragment ends in a comma,
                                ' which is trimmed after the loop.
                                gRePeriodType = gRePeriodType + "(Avg([" & row.Cells(0).Value & "])) As [Avg_" + sValue + "],"
                            End If
                            If row.Cells(3).Value = True Then
                                gRePeriodType = gRePeriodType + "(Max([" & row.Cells(0).Value & "])) As [Max_" + sValue + "],"
                            End If
                            If row.Cells(4).Value = True Then
                                gRePeriodType = gRePeriodType + "(Min([" & row.Cells(0).Value & "])) As [Min_" + sValue + "],"
                            End If
                            If row.Cells(5).Value = True Then
                                ' IsNull returns True or False and never Null. Count therefore
                                ' counts every row in the group, blanks included. The percentage
                                ' is that count over all rows from 221. For example, 30 of 120
                                ' rows gives 25.
                                ' Without a row count the percentage column is left empty.
                                If String.IsNullOrEmpty(strSelect_Copy) Then
                                    gRePeriodType = gRePeriodType + "(Count(isnull([" & row.Cells(0).Value & "]))) As [Count_" + sValue + "],'' As [PercentageOfCount_" + sValue + "],"
                                Else
                                    gRePeriodType = gRePeriodType + "(Count(isnull([" & row.Cells(0).Value & "]))) As [Count_" + sValue + "], ((Count(isnull([" & row.Cells(0).Value & "])))/" + strSelect_Copy + ")*100 As [PercentageOfCount_" + sValue + "],"
                                End If
                            End If
                        End If
                    End If
                Next row

                Try
                    ' This drops the trailing comma. If no row added anything, the string is
                    ' Nothing or empty, Substring throws, and the empty Catch leaves the value as
                    ' it was.
                    gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
                Catch ex As Exception
                End Try

                Try
                    gRePeriodType = gRePeriodType.Substring(0, gRePeriodType.Length - 1)
                Catch ex As Exception

                End Try

                ' Query text is built only while Svr_sCAAT_Active is False. Otherwise strSelect
                ' stays Nothing, and that is what gREQryStr receives.
                If Server_Connection.Svr_sCAAT_Active = False Then
                    If Rb_DateListOfDates.Checked Then
                        ' gReIncrVal labels the grouping, Day here or WeekDay below, for the audit
                        ' copy.
                        gReIncrVal = "Day"

                        If Rb_Summary.Checked Then

                            ' The two Summary queries differ only in the trailing IS NULL test,
                            ' which is added when a Blanks entry was listed.
                            If count >= 1 Then

                                ' The outer query groups by day number and turns it back into a
                                ' date. The Null group from blank key values gets a text label
                                ' made of the two Chr(34) characters instead of a date.
                                strSelect = "SELECT iif(x.MonthOffset is Null,"
                                strSelect = strSelect + Chr(34)
                                strSelect = strSelect + Chr(34)
                                strSelect = strSelect + ",dateadd('y',x.MonthOffset,0)) as [Day], " + gRePeriodType
                                strSelect = strSelect + " FROM ( "
                                ' The inner query uses datediff with the 'y' interval, which
                                ' counts days from day zero, so all values on one calendar day
                                ' share a MonthOffset. dateadd('y', n, 0) in the outer query adds
                                ' those n days back to day zero.
                                strSelect = strSelect + " SELECT datediff('y',0, "
                                strSelect = strSelect + gReFirstFld
                                strSelect = strSelect + ") as MonthOffset, "
                                strSelect = strSelect + gReSecFld
                                strSelect = strSelect + " "
                                strSelect = strSelect + " FROM [" & tabname & "] where " & gReFirstFld & " in (" + msAccessDoubleQuoteDateTime + ") or " & gReFirstFld & " IS NULL"
                                strSelect = strSelect + ") x "
                                strSelect = strSelect + " GROUP BY MonthOffset ORDER BY MonthOffset "
                            Else

                                strSelect = "SELECT iif(x.MonthOffset is Null,"
                                strSelect = strSelect + Chr(34)
                                strSelect = strSelect + Chr(34)
                                strSelect = strSelect + ",dateadd('y',x.MonthOffset,0)) as [Day], " + gRePeriodType
                                strSelect = strSelect + " FROM ( "
                                strSelect = strSelect + " SELECT datediff('y',0, "
                                strSelect = strSelect + gReFirstFld
                                strSelect = strSelect + ") as MonthOffset, "
                                strSelect = strSelect + gReSecFld
                                strSelect = strSelect + " "
                                strSelect = strSelect + " FROM [" & tabname & "] where " & gReFirstFld & " in (" + msAccessDoubleQuoteDateTime + ")"
                                strSelect = strSelect + ") x "
                                strSelect = strSelect + " GROUP BY MonthOffset ORDER BY MonthOffset "
                            End If
                        ElseIf Rb_Details.Checked Then
                            ' Details reuses gRePeriodType as a plain column list and throws away
                            ' the aggregate fragments built above. This column list is what
                            ' reaches ALgRePeriodType.
                            gRePeriodType = Nothing

                            For x As Integer = 0 To gRESelFld_ToDis.Count - 1
                                gRePeriodType = gRePeriodType & "[" & gRESelFld_ToDis(x).ToString() & "],"
                            Next

                            gRePeriodType = gRePeriodType.TrimEnd(","c)

                            ' Example: fields A and B, key [K] and one entry X give "Select
                            ' [A],[B] from [tab] where [K] in ( CDATE('X'))". The " or [K] IS
                            ' NULL" part is added when count is at least 1.
                            strSelect = "Select " & gRePeriodType & " from [" & tabname & "] where " & gReFirstFld & " in (" & msAccessDoubleQuoteDateTime & ")"
                            If count >= 1 Then strSelect = strSelect & " or " & gReFirstFld & " IS NULL"
                        End If
                    ElseIf Rb_DateHolidayList.Checked Then
                        gReIncrVal = "WeekDay"
                        If Rb_Summary.Checked Then
                            ' Summary by weekday groups on the weekday number, and Switch turns it
                            ' into a day name in the Day column. The WHERE part is the
                            ' "weekday(...)=n or ..." text built from the checked boxes.
                            strSelect = "select Switch((weekday(" + gReFirstFld + "))=1,'Sunday',(weekday(" + gReFirstFld + "))=2,'Monday',(weekday(" + gReFirstFld + "))=3,'Tuesday',(weekday(" + gReFirstFld + "))=4,'Wednesday',(weekday(" + gReFirstFld + "))=5,'Thursday',(weekday(" + gReFirstFld + "))=6,'Friday',(weekday(" + gReFirstFld + "))=7,'Saturday') as [Day]," + gRePeriodType + " from [" & tabname & "] where " & msAccessDoubleQuoteDateTime & "  group by (weekday(" + gReFirstFld + ")) "
                        ElseIf Rb_Details.Checked Then
                            gRePeriodType = Nothing

                            For x As Integer = 0 To gRESelFld_ToDis.Count - 1
                                gRePeriodType = gRePeriodType & "[" & gRESelFld_ToDis(x).ToString() & "],"
                            Next

                            gRePeriodType = gRePeriodType.TrimEnd(","c)
                            ' Details replaces the condition with one built from strSelArray,
                            ' comparing the Switch day name with each chosen name. Monday and
                            ' Friday give "Switch(...) = 'Monday' Or Switch(...) = 'Friday'".
                            msAccessDoubleQuoteDateTime = Nothing

                            For d As Integer = 0 To strSelArray.Count - 1
                                msAccessDoubleQuoteDateTime = msAccessDoubleQuoteDateTime + "Switch((weekday(" + gReFirstFld + "))=1,'Sunday',(weekday(" + gReFirstFld + "))=2,'Monday',(weekday(" + gReFirstFld + "))=3,'Tuesday',(weekday(" + gReFirstFld + "))=4,'Wednesday',(weekday(" + gReFirstFld + "))=5,'Thursday',(weekday(" + gReFirstFld + "))=6,'Friday',(weekday(" + gReFirstFld + "))=7,'Saturday') = '" + strSelArray(d).ToString + "' Or "
                            Next

                            msAccessDoubleQuoteDateTime = msAccessDoubleQuoteDateTime.TrimEnd(" "c) 'spaces
                            msAccessDoubleQuoteDateTime = msAccessDoubleQuoteDateTime.TrimEnd("r"c) ' 1 r
                            msAccessDoubleQuoteDateTime = msAccessDoubleQuoteDateTime.TrimEnd("O"c) ' 1 o
                            msAccessDoubleQuoteDateTime = msAccessDoubleQuoteDateTime.TrimEnd(" "c)

                            ' The Details weekday query returns only the checked output fields,
                            ' with no grouping.
                            strSelect = "Select " & gRePeriodType & " from [" & tabname & "] where " & msAccessDoubleQuoteDateTime & ""
                        End If
                    End If
                End If
            ElseIf Me.Rb_CharacterType.Checked Then
                ' The character branch follows the date branch's layout. Values come from
                ' ListBox2, and Rb_EntireMatch or Rb_CellContains chooses between an IN list and
                ' LIKE tests.
                Dim msAccessDoubleQuoteText As String = Nothing
                If Me.Cbo_CharacterField.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(Me.Cbo_CharacterField, "Select Date Field")
                    Exit Sub
                Else
                    If Me.Rb_Summary.Checked = True Then
                        ' In Summary mode, at least one entry in lstCharSelFlds must be checked
                        ' before any query is built.
                        If lstCharSelFlds.CheckedItems.Count = 0 Then
                            ErrorProvider1.SetError(lstCharSelFlds, "Select a Numeric Field")
                            Me.DialogResult = DialogResult.None
                            Globals.ThisAddIn.Application.Cursor = excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If

                    gReFirstFld = "[" & Cbo_CharacterField.SelectedItem & "]"
                End If

                ' The character branch needs at least one value or Blanks entry in ListBox2.
                If ListBox2.Items.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("Please Provide the Values to Find.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.DialogResult = DialogResult.None
                    Globals.ThisAddIn.Application.Cursor = excel.XlMousePointer.xlDefault
                    Exit Sub
                Else
                    ' If an option is selected in the Values to Find listbox
                    For i As Integer = 0 To ListBox2.Items.Count - 1
                        If ListBox2.Items(i).ToString = "Blanks" Then
                            count = count + 1
                        Else

                            If Rb_EntireMatch.Checked Then
                                ' Entire match turns each value into " ('text'),", with
                                ' apostrophes doubled, so it's becomes ('it''s'). The values end
                                ' up as a list such as In ( ('a'), ('b')).
                                msAccessDoubleQuoteText = msAccessDoubleQuoteText & " ('" & ListBox2.Items(i).ToString.Replace("'", "''") & "'),"
                            ElseIf Rb_CellContains.Checked Then
                                ' Cell contains turns each value into "[K] Like ('%text%') OR ".
                                ' The % wildcard the ACE OLE DB provider uses matches any run of
                                ' characters, so ab matches any cell containing ab.
                                msAccessDoubleQuoteText = msAccessDoubleQuoteText & gReFirstFld & " Like ('%" & ListBox2.Items(i).ToString.Replace("'", "''") & "%') OR "
                            End If
                        End If
                    Next
                    ' When every entry was Blanks, the word Null stands in. In cell-contains mode
                    ' the WHERE is then just Null, which no row meets, so only a Details query's
                    ' added IS NULL test returns rows.
                    If msAccessDoubleQuoteText Is Nothing Then msAccessDoubleQuoteText = "Null"

                    If Rb_EntireMatch.Checked Then
                        msAccessDoubleQuoteText = msAccessDoubleQuoteText.TrimEnd(","c)

                    ElseIf Rb_CellContains.Checked Then
                        ' These trims drop the trailing " OR ": space, R, O, then the space before
                        ' it. TrimEnd compares characters exactly and ignores Option Compare Text,
                        ' so the upper case here must match the upper-case " OR " that is
                        ' appended.
                        msAccessDoubleQuoteText = msAccessDoubleQuoteText.TrimEnd(" "c)
                        msAccessDoubleQuoteText = msAccessDoubleQuoteText.TrimEnd("R"c)
                        msAccessDoubleQuoteText = msAccessDoubleQuoteText.TrimEnd("O"c)
                        msAccessDoubleQuoteText = msAccessDoubleQuoteText.TrimEnd(" "c)
                    End If
                End If

                ' msAccessSelectedFlds is the Details output list, such as "[A],[B]". It is never
                ' empty here, because the earlier check exits when no field is checked.
                Dim msAccessSelectedFlds As String = Nothing
                For r As Integer = 0 To gRESelFld_ToDis.Count - 1
                    msAccessSelectedFlds = msAccessSelectedFlds & "[" & gRESelFld_ToDis(r).ToString() & "],"
                Next

                msAccessSelectedFlds = msAccessSelectedFlds.TrimEnd(","c)

                If Rb_Summary.Checked = True Then

                    'Iterate through the datagridview to get all fields of Summary by fields and its functions
                    For Each row As DataGridViewRow In DataGridView2.Rows

                        ' This builds the same aggregate fragments as the date branch, reading
                        ' DataGridView2 and getting its totals from the same kind of total query.
                        If Not row.IsNewRow Then
                            gReSecFld = gReSecFld & "[" & row.Cells(0).Value & "],"

                            Dim sValue As String = Nothing
                            sValue = CStr(row.Cells(0).Value)
                            sValue = sValue.TrimStart("["c)
                            sValue = sValue.TrimEnd("]"c)
                            sValue = sValue.TrimStart("'"c)

                            Dim strResult As Object
                            Dim CntResult As String = Nothing
                            Dim strSelect_Copy As String = Nothing
                            Dim objConnection As OleDbConnection = Nothing

                            ' Here the Try wraps the server test. With the flag True the
                            ' connection stays Nothing and Finally has nothing to dispose.
                            Try
                                If Server_Connection.Svr_sCAAT_Active = False Then
                                    strResult = "select sum([" + row.Cells(0).Value + "]),count(*) from [" + tabname & "] " & gReActualcond & ""
                                    If gREeCAATDemo Then
                                        objConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                    Else
                                        objConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                    End If

                                    objConnection.Open()
                                    Dim objCommand As OleDbCommand = New OleDbCommand(CStr(strResult), objConnection)
                                    objCommand.CommandType = CommandType.Text
                                    Dim dr As OleDbDataReader = objCommand.ExecuteReader()

                                    While dr.Read
                                        CntResult = CDbl(dr(0)).ToString(Globalization.CultureInfo.InvariantCulture)
                                        strSelect_Copy = CStr(dr(1))
                                    End While
                                    dr.Close()
                                End If
                            Catch ex As Exception
                            Finally
                                If objConnection IsNot Nothing Then objConnection.Dispose()
                            End Try

                            If Server_Connection.Svr_sCAAT_Active = False Then
                                If row.Cells(1).Value = True Then
                                    If CDbl(CntResult) = 0 Or CntResult = "0" Then
                                        gRePeriodType = gRePeriodType + "(Sum([" & row.Cells(0).Value & "])) As [Sum_" + sValue + "],'' As [PercentageOf" + sValue + "],"
                                    Else
                                        gRePeriodType = gRePeriodType + "(Sum([" & row.Cells(0).Value & "])) As [Sum_" + sValue + "],((Sum([" & row.Cells(0).Value & "]))/" + CntResult + ")*100 As [PercentageOf" + sValue + "],"
                                    End If
                                End If

                                If row.Cells(2).Value = True Then
                                    gRePeriodType = gRePeriodType + "(Avg([" & row.Cells(0).Value & "])) As [Avg_" + sValue + "],"
                                End If

                                If row.Cells(3).Value = True Then
                                    gRePeriodType = gRePeriodType + "(Max([" & row.Cells(0).Value & "])) As [Max_" + sValue + "],"
                                End If

                                If row.Cells(4).Value = True Then
                                    gRePeriodType = gRePeriodType + "(Min([" & row.Cells(0).Value & "])) As [Min_" + sValue + "],"
                                End If

                                If row.Cells(5).Value = True Then
                                    If String.IsNullOrEmpty(strSelect_Copy) Then
                                        gRePeriodType = gRePeriodType & "(Count(isnull([" & row.Cells(0).Value & "]))) As [Count_" + sValue + "],'' As [PercentageOfCount_" + sValue + "],"
                                    Else
                                        gRePeriodType = gRePeriodType & "(Count(isnull([" & row.Cells(0).Value & "]))) As [Count_" + sValue + "], ((Count(isnull([" & row.Cells(0).Value & "])))/" + strSelect_Copy + ")*100 As [PercentageOfCount_" + sValue + "],"
                                    End If
                                End If
                            End If
                        End If
                    Next row

                    ' There is no local Try here. With no usable grid row, Substring throws and
                    ' the outer Catch shows the exception text instead of running a query.
                    gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
                    gRePeriodType = gRePeriodType.Substring(0, gRePeriodType.Length - 1)

                    If Server_Connection.Svr_sCAAT_Active = False Then
                        If Me.Rb_EntireMatch.Checked Then
                            ' Summary lists and groups by the key field, as in "SELECT
                            ' [K],(Sum([Amount])) As [Sum_Amount] from [tab] where [K] In ( ('a'))
                            ' group by [K]".
                            strSelect = " SELECT " & gReFirstFld & "," & gRePeriodType & " from [" & tabname & "] where " & gReFirstFld & " In (" + msAccessDoubleQuoteText + ") group by " & gReFirstFld & " "

                        ElseIf Me.Rb_CellContains.Checked = True Then
                            strSelect = " SELECT " & gReFirstFld & "," & gRePeriodType & " from [" & tabname & "] where " & msAccessDoubleQuoteText & " group by " & gReFirstFld & " "
                        End If
                    End If
                ElseIf Rb_Details.Checked Then
                    If Server_Connection.Svr_sCAAT_Active = False Then
                        ' Details OR-s in the key's IS NULL test when a Blanks entry was listed.
                        ' The Summary queries here have no such test, so blank keys never appear
                        ' in them.
                        If count >= 1 Then
                            If Me.Rb_EntireMatch.Checked Then
                                strSelect = " SELECT " & msAccessSelectedFlds & " from [" & tabname & "] where " & gReFirstFld & " In (" + msAccessDoubleQuoteText + ") or " & gReFirstFld & " IS NULL"
                            ElseIf Me.Rb_CellContains.Checked = True Then
                                strSelect = " SELECT " & msAccessSelectedFlds & " from [" & tabname & "] where " & msAccessDoubleQuoteText & " Or " & gReFirstFld & " IS NULL"
                            End If
                        Else
                            If Me.Rb_EntireMatch.Checked Then
                                strSelect = " SELECT " & msAccessSelectedFlds + " from [" & tabname & "] where " & gReFirstFld & " In (" + msAccessDoubleQuoteText + ")"
                            ElseIf Me.Rb_CellContains.Checked = True Then
                                strSelect = " SELECT " & msAccessSelectedFlds + " from [" & tabname & "] where " + msAccessDoubleQuoteText + ""
                            End If
                        End If
                    End If
                End If
            ElseIf Me.Rb_NumericType.Checked Then
                ' The numeric branch mirrors the character branch, using ListBox3, DataGridView3
                ' and the Rb_EntireMatch1 and Rb_CellContains1 options.
                Dim msAccessDoubleQuoteText As String = Nothing
                If Me.Cbo_NumericField.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(Me.Cbo_NumericField, "Select Numeric Field")
                    Exit Sub
                Else
                    If Me.Rb_Summary.Checked = True Then
                        If lstNumSelFlds.CheckedItems.Count = 0 Then
                            ErrorProvider1.SetError(lstNumSelFlds, "Select a Numeric Field")
                            Me.DialogResult = DialogResult.None
                            Globals.ThisAddIn.Application.Cursor = excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If

                    gReFirstFld = "[" & Cbo_NumericField.SelectedItem & "]"
                End If

                If ListBox3.Items.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("Please Provide the Numeric Values to Find.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.DialogResult = DialogResult.None
                    Globals.ThisAddIn.Application.Cursor = excel.XlMousePointer.xlDefault
                    Exit Sub
                Else
                    ' If an option is selected in the Values to Find listbox
                    For i As Integer = 0 To ListBox3.Items.Count - 1
                        If ListBox3.Items(i).ToString = "Blanks" Then
                            count = count + 1
                        Else

                            If Rb_EntireMatch1.Checked Then
                                ' Entire match puts the numbers in unquoted, so entries 5 and 7.5
                                ' give " (5), (7.5)". Cell contains uses the same %value% LIKE
                                ' test as the text branch.
                                msAccessDoubleQuoteText = msAccessDoubleQuoteText & " (" & ListBox3.Items(i).ToString & "),"
                            ElseIf Rb_CellContains1.Checked Then
                                msAccessDoubleQuoteText = msAccessDoubleQuoteText & gReFirstFld & " Like ('%" & ListBox3.Items(i).ToString.Replace("'", "''") & "%') OR "
                            End If
                        End If
                    Next
                    If msAccessDoubleQuoteText Is Nothing Then msAccessDoubleQuoteText = "Null"

                    If Rb_EntireMatch1.Checked Then
                        msAccessDoubleQuoteText = msAccessDoubleQuoteText.TrimEnd(","c)

                    ElseIf Rb_CellContains1.Checked Then
                        msAccessDoubleQuoteText = msAccessDoubleQuoteText.TrimEnd(" "c)
                        msAccessDoubleQuoteText = msAccessDoubleQuoteText.TrimEnd("R"c)
                        msAccessDoubleQuoteText = msAccessDoubleQuoteText.TrimEnd("O"c)
                        msAccessDoubleQuoteText = msAccessDoubleQuoteText.TrimEnd(" "c)
                    End If
                End If

                Dim msAccessSelectedFlds As String = Nothing
                For z As Integer = 0 To gRESelFld_ToDis.Count - 1
                    msAccessSelectedFlds = msAccessSelectedFlds & "[" & gRESelFld_ToDis(z).ToString() & "],"
                Next

                msAccessSelectedFlds = msAccessSelectedFlds.TrimEnd(","c)

                If Rb_Summary.Checked Then

                    ' This builds the same per-row aggregates and whole-table totals as the other
                    ' branches, reading DataGridView3.
                    For Each row As DataGridViewRow In DataGridView3.Rows
                        If Not row.IsNewRow Then
                            gReSecFld = gReSecFld & "[" & row.Cells(0).Value & "],"

                            Dim sValue As String = Nothing
                            sValue = CStr(row.Cells(0).Value)
                            sValue = sValue.TrimStart("["c)
                            sValue = sValue.TrimEnd("]"c)
                            sValue = sValue.TrimStart("'"c)

                            Dim strResult As Object
                            Dim CntResult As String = Nothing
                            Dim strSelect_Copy As String = Nothing
                            Dim objConnection As OleDbConnection = Nothing

                            ' As in the character branch, the server test sits inside the Try, so
                            ' Finally only disposes a connection that was actually created.
                            Try
                                If Server_Connection.Svr_sCAAT_Active = False Then
                                    strResult = "select sum([" + row.Cells(0).Value + "]),count(*) from [" + tabname & "] " & gReActualcond & ""
                                    If gREeCAATDemo Then
                                        objConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                    Else
                                        objConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                    End If

                                    objConnection.Open()
                                    Dim objCommand As OleDbCommand = New OleDbCommand(CStr(strResult), objConnection)
                                    objCommand.CommandType = CommandType.Text
                                    Dim dr As OleDbDataReader = objCommand.ExecuteReader()

                                    While dr.Read
                                        CntResult = CDbl(dr(0)).ToString(Globalization.CultureInfo.InvariantCulture)
                                        strSelect_Copy = CStr(dr(1))
                                    End While
                                    dr.Close()
                                End If
                            Catch ex As Exception
                            Finally
                                If objConnection IsNot Nothing Then objConnection.Dispose()
                            End Try

                            If Server_Connection.Svr_sCAAT_Active = False Then
                                If row.Cells(1).Value = True Then
                                    If CDbl(CntResult) = 0 Or CntResult = "0" Then
                                        gRePeriodType = gRePeriodType + "(Sum([" & row.Cells(0).Value & "])) As [Sum_" + sValue + "],'' As [PercentageOf" + sValue + "],"
                                    Else
                                        gRePeriodType = gRePeriodType + "(Sum([" & row.Cells(0).Value & "])) As [Sum_" + sValue + "],((Sum([" & row.Cells(0).Value & "]))/" + CntResult + ")*100 As [PercentageOf" + sValue + "],"
                                    End If
                                End If

                                If row.Cells(2).Value = True Then
                                    gRePeriodType = gRePeriodType + "(Avg([" & row.Cells(0).Value & "])) As [Avg_" + sValue + "],"
                                End If

                                If row.Cells(3).Value = True Then
                                    gRePeriodType = gRePeriodType + "(Max([" & row.Cells(0).Value & "])) As [Max_" + sValue + "],"
                                End If

                                If row.Cells(4).Value = True Then
                                    gRePeriodType = gRePeriodType + "(Min([" & row.Cells(0).Value & "])) As [Min_" + sValue + "],"
                                End If

                                If row.Cells(5).Value = True Then
                                    If String.IsNullOrEmpty(strSelect_Copy) Then
                                        gRePeriodType = gRePeriodType & "(Count(isnull([" & row.Cells(0).Value & "]))) As [Count_" + sValue + "],'' As [PercentageOfCount_" + sValue + "],"
                                    Else
                                        gRePeriodType = gRePeriodType & "(Count(isnull([" & row.Cells(0).Value & "]))) As [Count_" + sValue + "], ((Count(isnull([" & row.Cells(0).Value & "])))/" + strSelect_Copy + ")*100 As [PercentageOfCount_" + sValue + "],"
                                    End If
                                End If
                            End If
                        End If
                    Next row

                    ' The trailing commas are dropped without a local Try. An empty grid raises an
                    ' exception here, which the outer Catch reports.
                    gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
                    gRePeriodType = gRePeriodType.Substring(0, gRePeriodType.Length - 1)

                    If Server_Connection.Svr_sCAAT_Active = False Then
                        If Rb_EntireMatch1.Checked Then
                            ' Numeric Summary groups by the key field, with the same layout as the
                            ' character Summary queries.
                            strSelect = " SELECT " & gReFirstFld & "," & gRePeriodType & " from [" & tabname & "] where " & gReFirstFld & " In (" + msAccessDoubleQuoteText + ") group by " & gReFirstFld & " "
                        ElseIf Rb_CellContains1.Checked = True Then
                            strSelect = " SELECT " & gReFirstFld & "," & gRePeriodType & " from [" & tabname & "] where " & msAccessDoubleQuoteText & " group by " & gReFirstFld & " "
                        End If
                    End If
                ElseIf Rb_Details.Checked = True Then
                    If Server_Connection.Svr_sCAAT_Active = False Then
                        ' Numeric Details adds the key's "is NULL" test when count is at least 1,
                        ' as the other Details queries do.
                        If count >= 1 Then
                            If Rb_EntireMatch1.Checked Then
                                strSelect = " SELECT " & msAccessSelectedFlds & " from [" & tabname & "] where " & gReFirstFld & " In (" + msAccessDoubleQuoteText + ") or " & gReFirstFld & " is NULL"
                            ElseIf Rb_CellContains1.Checked = True Then
                                strSelect = " SELECT " & msAccessSelectedFlds & " from [" & tabname & "] where " & msAccessDoubleQuoteText & " Or " & gReFirstFld & " is NULL"
                            End If
                        Else
                            If Rb_EntireMatch1.Checked Then
                                strSelect = " SELECT " & msAccessSelectedFlds & " from [" & tabname & "] where " & gReFirstFld & " In (" + msAccessDoubleQuoteText + ")"
                            ElseIf Rb_CellContains1.Checked = True Then
                                strSelect = " SELECT " + msAccessSelectedFlds + " from [" + tabname + "] where " + msAccessDoubleQuoteText + ""
                            End If
                        End If
                    End If
                End If
            End If
            ' gREQryStr gets the built query. It is Nothing when the server flag is True.
            gREQryStr = strSelect
            ' GFName names this function for ALgRechkFunc and ALgRetypofFunc.
            GFName = "ListToDelete"
            Me.Close()
            ' gReintFld is a copy of the query with every ' doubled, so "in ('a')" becomes "in
            ' (''a'')". That lets the whole text sit inside one single-quoted literal, and
            ' ALgReintFld keeps this doubled form.
            gReintFld = gREQryStr
            gReintFld = gReintFld.Replace("'", "''")
            gReMaxVal = gReMaxVal1
            ' EmptyAuditLogVariables runs first, then each ALg variable is set from its gRe
            ' counterpart. ALgReCondtoDisp, ALgReActualcond and ALgReRngTo copy values this method
            ' never sets.
            EmptyAuditLogVariables()
            gReRngFrom = List_To_Delete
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
            ' Both flags are compared as text; the grid is emptied only for "Yes" on the first and
            ' anything other than "Yes" on the second.
            If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                Empty_Gridview_on_page_Load()
            End If

            ' reload is a new FrmNavigate, and its LoadClassify and ExportToExcel build the
            ' output. STartProgressBar is matched by an EndProgressBar call on every exit path
            ' below.
            WINCER_PF.processThread.Show("Extracting data...Please wait...")
            Dim reload As New FrmNavigate
            STartProgressBar()
            With reload
                If Not Server_Connection.Svr_sCAAT_Active Then
                    ' FrmResultsEarlyBinding reports success as a Boolean, and on success the
                    ' results are in cDs. An empty first table ends the method with a message
                    ' before any sheet is changed.
                    If FrmResultsEarlyBinding() Then

                        If (cDs.Tables(0).Rows.Count = 0) Then
                            EndProgressBar()
                            System.Windows.Forms.MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub

                        End If

                        ' These are switched off for LoadClassify and ExportToExcel and restored
                        ' at 742. An exception in between goes to the outer Catch, which also
                        ' restores them and shows the message.
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        .LoadClassify()
                        'This Module Add data into New worksheet 
                        .ExportToExcel()

                        ' The result sheet's name is kept so the code can come back to it after
                        ' visiting the source sheet.
                        Sht2Activate = Globals.ThisAddIn.Application.ActiveSheet.Name

                        Try
                            ' Back on the original sheet, the header lookup is repeated and the
                            ' column's single-space cells are emptied again. Any failure in
                            ' switching sheets is swallowed.
                            Globals.ThisAddIn.Application.Sheets(ActiveSheetName & "").Select()

                            Try
                                Dim strSelColumn As String = Nothing

                                ' The radio and combo states are read again, because the earlier
                                ' strSelColumn was declared inside the first Try and is out of
                                ' scope here.
                                If Me.Rb_DateType.Checked Then
                                    strSelColumn = Me.Cbo_DateField.SelectedItem.ToString
                                ElseIf Me.Rb_CharacterType.Checked Then
                                    strSelColumn = Me.Cbo_CharacterField.SelectedItem.ToString
                                ElseIf Me.Rb_NumericType.Checked Then
                                    strSelColumn = Me.Cbo_NumericField.SelectedItem.ToString
                                End If

                                Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select()
                                Globals.ThisAddIn.Application.Selection.Find(What:=strSelColumn & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=excel.XlFindLookIn.xlValues, LookAt:=excel.XlLookAt.xlWhole, SearchOrder:=excel.XlSearchOrder.xlByRows, SearchDirection:=excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()

                                Dim NewADDR As String = Nothing
                                NewADDR = Globals.ThisAddIn.Application.Selection.Address

                                NewADDR = REMOVEALPHA(NewADDR)

                                Globals.ThisAddIn.Application.ActiveSheet.Columns("" & NewADDR & ":" + NewADDR + "").Select()

                                ' This reverses the pre-fill: What is one space with xlWhole, so
                                ' only cells holding exactly one space are emptied.
                                Globals.ThisAddIn.Application.Selection.Replace(What:=" ", Replacement:="", LookAt:=excel.XlLookAt.xlWhole, SearchOrder:=excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                                Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                            Catch ex1 As Exception
                                Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                            End Try
                            ' Reselecting the result sheet leaves it active for the user once the
                            ' method ends.
                            Globals.ThisAddIn.Application.Sheets(Sht2Activate & "").Select()
                        Catch ex As Exception
                        End Try
                        ' The progress bar is closed, then alerts and screen updating are switched
                        ' back on.
                        EndProgressBar()

                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True

                    Else
                        ' A False result from FrmResultsEarlyBinding shows WINCER_Err_Msg and ends
                        ' the method without touching the sheets.
                        System.Windows.Forms.MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar()
                        Exit Sub
                    End If
                Else
                    ' With the server flag True, no local query is run. Only the progress bar is
                    ' ended and reload's DataGridView1 gets DoubleBuffered(True).
                    EndProgressBar()
                    .DataGridView1.DoubleBuffered(True)
                End If
            End With

        Catch ex As Exception
            ' Any failure after validation ends here, including failures inside LoadClassify and
            ' ExportToExcel. The display flags and cursor are restored, the progress bar is ended
            ' and the exception text is shown.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.Cursor = excel.XlMousePointer.xlDefault
            EndProgressBar()
            System.Windows.Forms.MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

End Class
