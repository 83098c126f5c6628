' Builds one filtered extract from a worksheet read through the ACE OLE DB provider. For each
' index of the parallel Ary_SelectedFld arrays it runs one SELECT whose WHERE clause ANDs equality
' tests on the checked common fields (one to ten of them), and it merges every result into one
' DataSet. The first merged table goes to a FrmNavigate instance, which either shows it in a
' dialog or, through LoadClassify and ExportToExcel, writes it to the active Excel sheet. On the
' sheet path the sheets named in AryClassifyFld may be copied to a new saved workbook, the sheets
' named in AryClassifyDel deleted from workbook Cp, and the header row aligned and filtered.
' Option Compare Text makes every string = comparison here ignore case, including the
' repeated-condition check and the "New_WB" test.
Option Compare Text

Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_FilterAndExtractVch
    Inherits System.Windows.Forms.Form

#Region "FilterAndExtract More Then 40 Conditions"
    ''' <summary>
    ''' Runs one query per selected combination of key values, merges the matches, then shows them
    ''' in a grid or writes them to a worksheet, which can be copied to a new workbook. A failed query
    ''' ends the whole method with a message; other errors may end a step through empty Catch blocks.
    ''' </summary>
    Private Sub FilterAndExtractForMoreThen40Conditions()
        ' The inner Try at the next statements covers all the real work and shows its own message.
        ' This outer Catch, which only stops the progress bar, is reached only when the inner
        ' Catch handler itself raises.
        Try
            ' Holds the WHERE condition of the current loop pass. Each branch below rebuilds it
            ' for every index before comparing it with the condition of the previous pass.
            Dim strCmd As String = Nothing
            Try
                ' HDR=YES makes the first sheet row supply the column names, so the bracketed
                ' names in the field list and in the conditions must match header text. The
                ' connection is never opened here: each Fill opens a closed connection and closes
                ' it again, and Using disposes it on every exit, including Exit Sub and a thrown
                ' error.
                Using ACXCon As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    ' ACXcmd and ACXAdp are replaced on every query pass. ACXDst lives for the
                    ' whole method and gathers the rows of every query through Merge.
                    Dim ACXcmd As New OleDbCommand
                    Dim ACXAdp As OleDbDataAdapter
                    Dim ACXDst As New DataSet
                    Dim SelectedFieldToExtract As String = Nothing
                    Try
                        'to Get Selected fields from final table
                        For z = 0 To gCFOrderFields.count - 1
                            ' Example: gCFOrderFields holding Date and Amount gives
                            ' "[Date],[Amount]," before the trim. If the list is empty the string
                            ' stays Nothing, TrimEnd raises, the empty Catch swallows that, and
                            ' the queries are built with no field list.
                            SelectedFieldToExtract &= "[" & gCFOrderFields.Item(z).ToString & "],"
                        Next
                        ' Removes only the trailing comma left by the loop. Names are wrapped in
                        ' brackets as they stand, with no other change.
                        SelectedFieldToExtract = SelectedFieldToExtract.TrimEnd(CChar(","))
                    Catch ex As Exception

                    End Try
                    Try
                        ' The ten slots hold the names of the checked fields in checked order. A
                        ' branch for N checked items fills and uses only the first N slots.
                        Dim Common_Fld1_Val As String = Nothing
                        Dim Common_Fld2_Val As String = Nothing
                        Dim Common_Fld3_Val As String = Nothing
                        Dim Common_Fld4_Val As String = Nothing
                        Dim Common_Fld5_Val As String = Nothing
                        Dim Common_Fld6_Val As String = Nothing
                        Dim Common_Fld7_Val As String = Nothing
                        Dim Common_Fld8_Val As String = Nothing
                        Dim Common_Fld9_Val As String = Nothing
                        Dim Common_Fld10_Val As String = Nothing
                        ' Starts empty so that, when no branch runs, strCmd holds no condition
                        ' from an earlier call.
                        strCmd = ""

                        ' One branch per checked count from 1 to 10. With zero or more than ten
                        ' checked items no branch runs, no query is made, and ACXDst gets no
                        ' table.
                        If Chlb_SelectCommonFlds.CheckedItems.Count = 1 Then
                            ' CheckedItems follows list order, so the first checked field is
                            ' paired with Ary_SelectedFld1, the second with Ary_SelectedFld2, and
                            ' so on.
                            Common_Fld1_Val = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            Try
                                Dim Pre_Condition As String = Nothing
                                ' The loop count comes from Ary_SelectedFld1 only. In the branches
                                ' with more fields, every other array is read at the same Dr, so
                                ' each must be at least as long, or the index error ends the whole
                                ' run through the Throw.
                                For Dr = 0 To Ary_SelectedFld1.Count - 1
                                    ' The value is inserted as its ToString text and no quotes are
                                    ' added. Any quoting a text or date value needs must already
                                    ' be inside the array element. Example: field Party with
                                    ' element 'ABC' gives ([Party] = 'ABC').
                                    strCmd = "([" & Common_Fld1_Val & "] = " & Ary_SelectedFld1(Dr).ToString() & ")"
                                    ' Skips a query only when the condition matches the one just
                                    ' run. With values A, A, B this runs two queries. With A, B, A
                                    ' it runs three, and Merge appends rows because the filled
                                    ' table has no primary key, so the rows for A are added twice.
                                    If strCmd = Pre_Condition Then
                                        Continue For
                                    End If
                                    ' A fresh DataSet per query makes Fill produce a table named
                                    ' "Table" each time. Merge adds that table to ACXDst on the
                                    ' first pass and appends its rows to the same-named table
                                    ' afterwards.
                                    Dim ACXDst1 As New DataSet
                                    ' Example: fields "[Date],[Amount]", ActShtName Data and
                                    ' condition ([Party] = 'ABC') give Select [Date],[Amount] From
                                    ' [Data$] Where ([Party] = 'ABC'). The "$" suffix makes the
                                    ' provider read the worksheet of that name.
                                    Dim SelectedFields As String = "Select " & SelectedFieldToExtract & " From [" & ActShtName & "$] Where " & strCmd & "" & ""
                                    ACXcmd = New OleDbCommand(SelectedFields, ACXCon)
                                    ACXAdp = New OleDbDataAdapter(ACXcmd)
                                    ACXAdp.Fill(ACXDst1)
                                    ACXcmd.Cancel()
                                    ACXDst.Merge(ACXDst1)
                                    ' This is reached only after a successful Fill. If any query
                                    ' raises, the Catch below ends the whole loop and passes the
                                    ' error on, so rows merged from earlier queries are not shown.
                                    Pre_Condition = strCmd
                                Next
                            Catch ex As Exception
                                ' Rethrows with the original stack. The error passes the Throw of
                                ' the enclosing Try and ends in the Catch at the method's end,
                                ' which shows ex.Message.
                                Throw
                            End Try
                        ElseIf Chlb_SelectCommonFlds.CheckedItems.Count = 2 Then
                            Common_Fld1_Val = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            Common_Fld2_Val = Chlb_SelectCommonFlds.CheckedItems(1).ToString
                            Try
                                Dim Pre_Condition As String = Nothing
                                ' Same steps as the one-field branch. Element Dr of the first two
                                ' arrays forms one pair, and both tests must hold for a row to
                                ' match.
                                For Dr = 0 To Ary_SelectedFld1.Count - 1
                                    ' Example: fields A and B with elements 1 and 2 give ([A] = 1
                                    ' And [B] = 2). The order of the tests follows the checked
                                    ' order.
                                    strCmd = "([" & Common_Fld1_Val & "] = " & Ary_SelectedFld1(Dr).ToString() & " And [" & Common_Fld2_Val & "] = " & Ary_SelectedFld2(Dr).ToString() & ")"
                                    ' The whole AND string is compared, so a new query runs when
                                    ' any one of the paired values differs from the previous
                                    ' index.
                                    If strCmd = Pre_Condition Then
                                        Continue For
                                    End If
                                    Dim ACXDst2 As New DataSet
                                    Dim SelectedFields As String = "Select " & SelectedFieldToExtract & " From [" & ActShtName & "$] Where " & strCmd & "" & ""
                                    ACXcmd = New OleDbCommand(SelectedFields, ACXCon)
                                    ACXAdp = New OleDbDataAdapter(ACXcmd)
                                    ACXAdp.Fill(ACXDst2)
                                    ACXcmd.Cancel()
                                    ACXDst.Merge(ACXDst2)
                                    Pre_Condition = strCmd
                                Next

                            Catch ex As Exception
                                Throw
                            End Try
                        ElseIf Chlb_SelectCommonFlds.CheckedItems.Count = 3 Then
                            Common_Fld1_Val = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            Common_Fld2_Val = Chlb_SelectCommonFlds.CheckedItems(1).ToString
                            Common_Fld3_Val = Chlb_SelectCommonFlds.CheckedItems(2).ToString
                            Try
                                Dim Pre_Condition As String = Nothing
                                For Dr = 0 To Ary_SelectedFld1.Count - 1
                                    ' Three tests joined with And. Ary_SelectedFld1 to
                                    ' Ary_SelectedFld3 are read at the same index and must stay
                                    ' aligned row by row.
                                    strCmd = "([" & Common_Fld1_Val & "] = " & Ary_SelectedFld1(Dr).ToString() & " And [" & Common_Fld2_Val & "] = " & Ary_SelectedFld2(Dr).ToString() & " And [" & Common_Fld3_Val & "] = " & Ary_SelectedFld3(Dr).ToString() & ")"
                                    If strCmd = Pre_Condition Then
                                        Continue For
                                    End If
                                    Dim ACXDst3 As New DataSet
                                    Dim SelectedFields As String = "Select " & SelectedFieldToExtract & " From [" & ActShtName & "$] Where " & strCmd & "" & ""
                                    ACXcmd = New OleDbCommand(SelectedFields, ACXCon)
                                    ACXAdp = New OleDbDataAdapter(ACXcmd)
                                    ACXAdp.Fill(ACXDst3)
                                    ACXcmd.Cancel()
                                    ACXDst.Merge(ACXDst3)
                                    Pre_Condition = strCmd
                                Next

                            Catch ex As Exception
                                Throw
                            End Try
                        ElseIf Chlb_SelectCommonFlds.CheckedItems.Count = 4 Then
                            Common_Fld1_Val = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            Common_Fld2_Val = Chlb_SelectCommonFlds.CheckedItems(1).ToString
                            Common_Fld3_Val = Chlb_SelectCommonFlds.CheckedItems(2).ToString
                            Common_Fld4_Val = Chlb_SelectCommonFlds.CheckedItems(3).ToString
                            Try
                                Dim Pre_Condition As String = Nothing
                                For Dr = 0 To Ary_SelectedFld1.Count - 1
                                    ' Four tests per condition. The string grows by one " And
                                    ' [field] = value" part for each extra checked field.
                                    strCmd = "([" & Common_Fld1_Val & "] = " & Ary_SelectedFld1(Dr).ToString() & " And [" & Common_Fld2_Val & "] = " & Ary_SelectedFld2(Dr).ToString() & " And [" & Common_Fld3_Val & "] = " & Ary_SelectedFld3(Dr).ToString() & " And [" & Common_Fld4_Val & "] = " & Ary_SelectedFld4(Dr).ToString() & ")"
                                    If strCmd = Pre_Condition Then
                                        Continue For
                                    End If
                                    Dim ACXDst4 As New DataSet
                                    Dim SelectedFields As String = "Select " & SelectedFieldToExtract & " From [" & ActShtName & "$] Where " & strCmd & "" & ""
                                    ACXcmd = New OleDbCommand(SelectedFields, ACXCon)
                                    ACXAdp = New OleDbDataAdapter(ACXcmd)
                                    ACXAdp.Fill(ACXDst4)
                                    ACXcmd.Cancel()
                                    ACXDst.Merge(ACXDst4)
                                    Pre_Condition = strCmd
                                Next

                            Catch ex As Exception
                                Throw
                            End Try
                        ElseIf Chlb_SelectCommonFlds.CheckedItems.Count = 5 Then
                            Common_Fld1_Val = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            Common_Fld2_Val = Chlb_SelectCommonFlds.CheckedItems(1).ToString
                            Common_Fld3_Val = Chlb_SelectCommonFlds.CheckedItems(2).ToString
                            Common_Fld4_Val = Chlb_SelectCommonFlds.CheckedItems(3).ToString
                            Common_Fld5_Val = Chlb_SelectCommonFlds.CheckedItems(4).ToString
                            Try
                                Dim Pre_Condition As String = Nothing
                                For Dr = 0 To Ary_SelectedFld1.Count - 1
                                    ' Five tests per condition, built in the same pattern from the
                                    ' first five arrays at index Dr.
                                    strCmd = "([" & Common_Fld1_Val & "] = " & Ary_SelectedFld1(Dr).ToString() & " And [" & Common_Fld2_Val & "] = " & Ary_SelectedFld2(Dr).ToString() & " And [" & Common_Fld3_Val & "] = " & Ary_SelectedFld3(Dr).ToString() & " And [" & Common_Fld4_Val & "] = " & Ary_SelectedFld4(Dr).ToString() & " And [" & Common_Fld5_Val & "] = " & Ary_SelectedFld5(Dr).ToString() & ")"
                                    If strCmd = Pre_Condition Then
                                        Continue For
                                    End If
                                    Dim ACXDst5 As New DataSet
                                    Dim SelectedFields As String = "Select " & SelectedFieldToExtract & " From [" & ActShtName & "$] Where " & strCmd & "" & ""
                                    ACXcmd = New OleDbCommand(SelectedFields, ACXCon)
                                    ACXAdp = New OleDbDataAdapter(ACXcmd)
                                    ACXAdp.Fill(ACXDst5)
                                    ACXcmd.Cancel()
                                    ACXDst.Merge(ACXDst5)
                                    Pre_Condition = strCmd
                                Next

                            Catch ex As Exception
                                Throw
                            End Try
                        ElseIf Chlb_SelectCommonFlds.CheckedItems.Count = 6 Then
                            Common_Fld1_Val = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            Common_Fld2_Val = Chlb_SelectCommonFlds.CheckedItems(1).ToString
                            Common_Fld3_Val = Chlb_SelectCommonFlds.CheckedItems(2).ToString
                            Common_Fld4_Val = Chlb_SelectCommonFlds.CheckedItems(3).ToString
                            Common_Fld5_Val = Chlb_SelectCommonFlds.CheckedItems(4).ToString
                            Common_Fld6_Val = Chlb_SelectCommonFlds.CheckedItems(5).ToString
                            Try
                                Dim Pre_Condition As String = Nothing
                                For Dr = 0 To Ary_SelectedFld1.Count - 1
                                    ' Six tests. Only the DataSet variable name differs from the
                                    ' branches above; the query and merge steps are the same.
                                    strCmd = "([" & Common_Fld1_Val & "] = " & Ary_SelectedFld1(Dr).ToString() & " And [" & Common_Fld2_Val & "] = " & Ary_SelectedFld2(Dr).ToString() & " And [" & Common_Fld3_Val & "] = " & Ary_SelectedFld3(Dr).ToString() & " And [" & Common_Fld4_Val & "] = " & Ary_SelectedFld4(Dr).ToString() & " And [" & Common_Fld5_Val & "] = " & Ary_SelectedFld5(Dr).ToString() & " And [" & Common_Fld6_Val & "] = " & Ary_SelectedFld6(Dr).ToString() & ")"
                                    If strCmd = Pre_Condition Then
                                        Continue For
                                    End If
                                    Dim AXDst6 As New DataSet
                                    Dim SelectedFields As String = "Select " & SelectedFieldToExtract & " From [" & ActShtName & "$] Where " & strCmd & "" & ""
                                    ACXcmd = New OleDbCommand(SelectedFields, ACXCon)
                                    ACXAdp = New OleDbDataAdapter(ACXcmd)
                                    ACXAdp.Fill(AXDst6)
                                    ACXcmd.Cancel()
                                    ACXDst.Merge(AXDst6)
                                    Pre_Condition = strCmd
                                Next

                            Catch ex As Exception
                                Throw
                            End Try
                        ElseIf Chlb_SelectCommonFlds.CheckedItems.Count = 7 Then
                            Common_Fld1_Val = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            Common_Fld2_Val = Chlb_SelectCommonFlds.CheckedItems(1).ToString
                            Common_Fld3_Val = Chlb_SelectCommonFlds.CheckedItems(2).ToString
                            Common_Fld4_Val = Chlb_SelectCommonFlds.CheckedItems(3).ToString
                            Common_Fld5_Val = Chlb_SelectCommonFlds.CheckedItems(4).ToString
                            Common_Fld6_Val = Chlb_SelectCommonFlds.CheckedItems(5).ToString
                            Common_Fld7_Val = Chlb_SelectCommonFlds.CheckedItems(6).ToString
                            Try
                                Dim Pre_Condition As String = Nothing
                                For Dr = 0 To Ary_SelectedFld1.Count - 1
                                    ' Seven tests per condition. A row must match all seven paired
                                    ' values to be returned by this query.
                                    strCmd = "([" & Common_Fld1_Val & "] = " & Ary_SelectedFld1(Dr).ToString() & " And [" & Common_Fld2_Val & "] = " & Ary_SelectedFld2(Dr).ToString() & " And [" & Common_Fld3_Val & "] = " & Ary_SelectedFld3(Dr).ToString() & " And [" & Common_Fld4_Val & "] = " & Ary_SelectedFld4(Dr).ToString() & " And [" & Common_Fld5_Val & "] = " & Ary_SelectedFld5(Dr).ToString() & " And [" & Common_Fld6_Val & "] = " & Ary_SelectedFld6(Dr).ToString() & " And [" & Common_Fld7_Val & "] = " & Ary_SelectedFld7(Dr).ToString() & ")"
                                    If strCmd = Pre_Condition Then
                                        Continue For
                                    End If
                                    Dim AXDst7 As New DataSet
                                    Dim SelectedFields As String = "Select " & SelectedFieldToExtract & " From [" & ActShtName & "$] Where " & strCmd & "" & ""
                                    ACXcmd = New OleDbCommand(SelectedFields, ACXCon)
                                    ACXAdp = New OleDbDataAdapter(ACXcmd)
                                    ACXAdp.Fill(AXDst7)
                                    ACXcmd.Cancel()
                                    ACXDst.Merge(AXDst7)
                                    Pre_Condition = strCmd
                                Next

                            Catch ex As Exception
                                Throw
                            End Try
                        ElseIf Chlb_SelectCommonFlds.CheckedItems.Count = 8 Then
                            Common_Fld1_Val = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            Common_Fld2_Val = Chlb_SelectCommonFlds.CheckedItems(1).ToString
                            Common_Fld3_Val = Chlb_SelectCommonFlds.CheckedItems(2).ToString
                            Common_Fld4_Val = Chlb_SelectCommonFlds.CheckedItems(3).ToString
                            Common_Fld5_Val = Chlb_SelectCommonFlds.CheckedItems(4).ToString
                            Common_Fld6_Val = Chlb_SelectCommonFlds.CheckedItems(5).ToString
                            Common_Fld7_Val = Chlb_SelectCommonFlds.CheckedItems(6).ToString
                            Common_Fld8_Val = Chlb_SelectCommonFlds.CheckedItems(7).ToString
                            Try
                                Dim Pre_Condition As String = Nothing
                                For Dr = 0 To Ary_SelectedFld1.Count - 1
                                    ' Eight tests per condition. Adjacent indexes with identical
                                    ' values in all eight arrays share one query.
                                    strCmd = "([" & Common_Fld1_Val & "] = " & Ary_SelectedFld1(Dr).ToString() & " And [" & Common_Fld2_Val & "] = " & Ary_SelectedFld2(Dr).ToString() & " And [" & Common_Fld3_Val & "] = " & Ary_SelectedFld3(Dr).ToString() & " And [" & Common_Fld4_Val & "] = " & Ary_SelectedFld4(Dr).ToString() & " And [" & Common_Fld5_Val & "] = " & Ary_SelectedFld5(Dr).ToString() & " And [" & Common_Fld6_Val & "] = " & Ary_SelectedFld6(Dr).ToString() & " And [" & Common_Fld7_Val & "] = " & Ary_SelectedFld7(Dr).ToString() & " And [" & Common_Fld8_Val & "] = " & Ary_SelectedFld8(Dr).ToString() & ")"
                                    If strCmd = Pre_Condition Then
                                        Continue For
                                    End If
                                    Dim AXDst8 As New DataSet
                                    Dim SelectedFields As String = "Select " & SelectedFieldToExtract & " From [" & ActShtName & "$] Where " & strCmd & "" & ""
                                    ACXcmd = New OleDbCommand(SelectedFields, ACXCon)
                                    ACXAdp = New OleDbDataAdapter(ACXcmd)
                                    ACXAdp.Fill(AXDst8)
                                    ACXcmd.Cancel()
                                    ACXDst.Merge(AXDst8)
                                    Pre_Condition = strCmd
                                Next

                            Catch ex As Exception
                                Throw
                            End Try
                        ElseIf Chlb_SelectCommonFlds.CheckedItems.Count = 9 Then
                            Common_Fld1_Val = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            Common_Fld2_Val = Chlb_SelectCommonFlds.CheckedItems(1).ToString
                            Common_Fld3_Val = Chlb_SelectCommonFlds.CheckedItems(2).ToString
                            Common_Fld4_Val = Chlb_SelectCommonFlds.CheckedItems(3).ToString
                            Common_Fld5_Val = Chlb_SelectCommonFlds.CheckedItems(4).ToString
                            Common_Fld6_Val = Chlb_SelectCommonFlds.CheckedItems(5).ToString
                            Common_Fld7_Val = Chlb_SelectCommonFlds.CheckedItems(6).ToString
                            Common_Fld8_Val = Chlb_SelectCommonFlds.CheckedItems(7).ToString
                            Common_Fld9_Val = Chlb_SelectCommonFlds.CheckedItems(8).ToString
                            Try
                                Dim Pre_Condition As String = Nothing
                                For Dr = 0 To Ary_SelectedFld1.Count - 1
                                    ' Nine tests per condition, read from Ary_SelectedFld1 to
                                    ' Ary_SelectedFld9 at the same index.
                                    strCmd = "([" & Common_Fld1_Val & "] = " & Ary_SelectedFld1(Dr).ToString() & " And [" & Common_Fld2_Val & "] = " & Ary_SelectedFld2(Dr).ToString() & " And [" & Common_Fld3_Val & "] = " & Ary_SelectedFld3(Dr).ToString() & " And [" & Common_Fld4_Val & "] = " & Ary_SelectedFld4(Dr).ToString() & " And [" & Common_Fld5_Val & "] = " & Ary_SelectedFld5(Dr).ToString() & " And [" & Common_Fld6_Val & "] = " & Ary_SelectedFld6(Dr).ToString() & " And [" & Common_Fld7_Val & "] = " & Ary_SelectedFld7(Dr).ToString() & " And [" & Common_Fld8_Val & "] = " & Ary_SelectedFld8(Dr).ToString() & " And [" & Common_Fld9_Val & "] = " & Ary_SelectedFld9(Dr).ToString() & ")"
                                    If strCmd = Pre_Condition Then
                                        Continue For
                                    End If
                                    Dim AXDst9 As New DataSet
                                    Dim SelectedFields As String = "Select " & SelectedFieldToExtract & " From [" & ActShtName & "$] Where " & strCmd & "" & ""
                                    ACXcmd = New OleDbCommand(SelectedFields, ACXCon)
                                    ACXAdp = New OleDbDataAdapter(ACXcmd)
                                    ACXAdp.Fill(AXDst9)
                                    ACXcmd.Cancel()
                                    ACXDst.Merge(AXDst9)
                                    Pre_Condition = strCmd
                                Next

                            Catch ex As Exception
                                Throw
                            End Try
                        ElseIf Chlb_SelectCommonFlds.CheckedItems.Count = 10 Then
                            Common_Fld1_Val = Chlb_SelectCommonFlds.CheckedItems(0).ToString
                            Common_Fld2_Val = Chlb_SelectCommonFlds.CheckedItems(1).ToString
                            Common_Fld3_Val = Chlb_SelectCommonFlds.CheckedItems(2).ToString
                            Common_Fld4_Val = Chlb_SelectCommonFlds.CheckedItems(3).ToString
                            Common_Fld5_Val = Chlb_SelectCommonFlds.CheckedItems(4).ToString
                            Common_Fld6_Val = Chlb_SelectCommonFlds.CheckedItems(5).ToString
                            Common_Fld7_Val = Chlb_SelectCommonFlds.CheckedItems(6).ToString
                            Common_Fld8_Val = Chlb_SelectCommonFlds.CheckedItems(7).ToString
                            Common_Fld9_Val = Chlb_SelectCommonFlds.CheckedItems(8).ToString
                            Common_Fld10_Val = Chlb_SelectCommonFlds.CheckedItems(9).ToString
                            Try
                                Dim Pre_Condition As String = Nothing
                                For Dr = 0 To Ary_SelectedFld1.Count - 1
                                    ' Ten tests, the most any branch builds. An eleventh checked
                                    ' field has no branch.
                                    strCmd = "([" & Common_Fld1_Val & "] = " & Ary_SelectedFld1(Dr).ToString() & " And [" & Common_Fld2_Val & "] = " & Ary_SelectedFld2(Dr).ToString() & " And [" & Common_Fld3_Val & "] = " & Ary_SelectedFld3(Dr).ToString() & " And [" & Common_Fld4_Val & "] = " & Ary_SelectedFld4(Dr).ToString() & " And [" & Common_Fld5_Val & "] = " & Ary_SelectedFld5(Dr).ToString() & " And [" & Common_Fld6_Val & "] = " & Ary_SelectedFld6(Dr).ToString() & " And [" & Common_Fld7_Val & "] = " & Ary_SelectedFld7(Dr).ToString() & " And [" & Common_Fld8_Val & "] = " & Ary_SelectedFld8(Dr).ToString() & " And [" & Common_Fld9_Val & "] = " & Ary_SelectedFld9(Dr).ToString() & " And [" & Common_Fld10_Val & "] = " & Ary_SelectedFld10(Dr).ToString() & ")"
                                    If strCmd = Pre_Condition Then
                                        Continue For
                                    End If
                                    Dim AXDst10 As New DataSet
                                    Dim SelectedFields As String = "Select " & SelectedFieldToExtract & " From [" & ActShtName & "$] Where " & strCmd & "" & ""
                                    ACXcmd = New OleDbCommand(SelectedFields, ACXCon)
                                    ACXAdp = New OleDbDataAdapter(ACXcmd)
                                    ACXAdp.Fill(AXDst10)
                                    ACXcmd.Cancel()
                                    ACXDst.Merge(AXDst10)
                                    Pre_Condition = strCmd
                                Next

                            Catch ex As Exception
                                Throw
                            End Try
                        End If
                    Catch ex As Exception
                        Throw
                    End Try

                    ' The result form is created before the row check. The no-records path, the
                    ' dialog path and the sheet path each call Dispose on it.
                    Dim Filter_Grp As New FrmNavigate
                    With Filter_Grp
                        ' cDs is a field kept outside this method. Its old tables are cleared
                        ' before it is pointed at the merged DataSet, so later code that uses cDs
                        ' sees only this run's result.
                        cDs.Tables.Clear()
                        cDs = ACXDst
                        ' When no query filled a table, Tables(0) raises and the Catch at the end
                        ' ends the method with its message, so the "No Records" message is not shown.
                        If cDs.Tables(0).Rows.Count <> 0 Then
                            ' The grid gets a source only when there are rows, so an empty result
                            ' leaves it with no rows and triggers the check that follows.
                            .DataGridView1.DataSource = cDs.Tables(0)
                        End If
                        If .DataGridView1.RowCount = 0 Then
                            ' Ends progress through EndPrb, tells the user, frees the unshown
                            ' form, and leaves. Using still closes the connection.
                            EndPrb()
                            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            .Dispose()
                            Exit Sub
                        End If

                        If Rb_ResultForm.Checked = True Then
                            EndProgressBar()
                            ExtensionMethods.DoubleBuffered(Filter_Grp.DataGridView1, True)
                            ' Blocks until the user closes the dialog. The form is disposed right
                            ' after.
                            .ShowDialog()
                            .Dispose()
                        ElseIf Rb_ExcelSheet.Checked = True Then
                            ' LoadClassify runs before ExportToExcel. The renaming below acts on
                            ' whichever sheet is active once the export returns.
                            .LoadClassify()
                            .ExportToExcel()
                            Try
                                ' Excel refuses a name another sheet in the workbook already uses.
                                ' The Catch then adds Now.Millisecond (0 to 999), e.g.
                                ' FilterAndExtract_437. If that name is taken too, the error goes
                                ' to the Catch at the method's end.
                                Globals.ThisAddIn.Application.ActiveSheet.Name = "FilterAndExtract"
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.ActiveSheet.Name = "FilterAndExtract_" & Now.Millisecond
                            End Try
                            Try
                                ' Matches "New_WB" in any letter case because of Option Compare
                                ' Text. Any other value keeps the result in the current workbook
                                ' and skips both the copy and the deletion.
                                If ExcelSheetLoc_NewWB = "New_WB" Then
                                    Dim strLocation As String = ExcelSheetLoc_WBLocation
                                    NewFileName = ExcelSheetLoc_WBName
                                    Dim NewCount As Integer = 0
                                    ' Only one or two classify sheets are handled. Any other count
                                    ' copies no sheet.
                                    NewCount = AryClassifyFld.Count
                                    Select Case NewCount
                                        Case = 1
                                            ' Selecting by a name array groups the sheets. Copy
                                            ' with no Before or After argument puts them into a
                                            ' new workbook and makes it active, so the SaveAs
                                            ' below writes that new workbook.
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                        Case = 2
                                            'Fld4 is optional so there are some case where we have only one classify Field. so then also u need to consider that condition
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                    End Select

                                    ' The SaveAs path joins strLocation and NewFileName with
                                    ' nothing between them, so strLocation has to end with a
                                    ' separator: "Out\" and "Result.xlsx" give "Out\Result.xlsx".
                                    ChDir(strLocation)
                                    ' Saves as an .xlsx workbook. The skipped arguments are
                                    ' password, write password and read-only advice, and the
                                    ' sixth, False, turns off the backup copy.
                                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs((strLocation & NewFileName), Excel.XlFileFormat.xlOpenXMLWorkbook, , , , False)
                                End If
                            Catch ex As Exception
                                ' Reports the copy or save error, then jumps past the sheet
                                ' deletion. The formatting and filter after the label still run on
                                ' whatever sheet is active.
                                EndProgressBar()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                GoTo SkipDelete
                            End Try
                            'Delete Unwanted Sheets
                            Try
                                If ExcelSheetLoc_NewWB = "New_WB" Then
                                    ' Switches back to workbook Cp to delete the listed sheets
                                    ' there. A name that is not found raises, and the empty Catch
                                    ' stops the remaining deletions without a message.
                                    Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                    For i = 0 To AryClassifyDel.Count - 1
                                        Dim DelRangeFld As String = Nothing
                                        DelRangeFld = AryClassifyDel(i).ToString
                                        ' Turns off Excel's confirmation prompt so Delete runs
                                        ' without asking. cmdOK_Click, which turned prompts off
                                        ' for the whole run, turns them back on at its end.
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.Sheets(DelRangeFld).Delete()
                                    Next
                                    ' Reactivates the new workbook by name so the formatting after
                                    ' the label acts on its active sheet.
                                    Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                End If
                            Catch ex As Exception

                            End Try
' Reached both after the deletion step and by the GoTo from the save failure.
SkipDelete:
                            '****Start for Alignment for Common Macros (Select Range)******
                            Try
                                Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                                ' End(xlToRight) extends the selection from A1 across the run of
                                ' filled cells. Example: headers in A1 to F1 with G1 empty select
                                ' A1:F1.
                                Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlToRight)).Select()
                                With Globals.ThisAddIn.Application.Selection
                                    .HorizontalAlignment = Excel.Constants.xlCenter
                                    .VerticalAlignment = Excel.Constants.xlCenter
                                    .WrapText = False
                                    ' Orientation 0 keeps the header text horizontal.
                                    .Orientation = 0
                                    .AddIndent = False
                                    .IndentLevel = 0
                                    .ShrinkToFit = False
                                    .ReadingOrder = Excel.Constants.xlContext
                                    .MergeCells = False
                                End With
                                '****End for Alignment Macros*****

                                Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                                ' AutoFilter with no arguments switches the filter on for the
                                ' region around A1. On a sheet that already has a filter it
                                ' switches the filter off.
                                Globals.ThisAddIn.Application.Selection.AutoFilter()
                            Catch ex As Exception

                            End Try
                            ' Frees the form once the sheet work is done. A failure in the
                            ' formatting is swallowed, so this line still runs.
                            .Dispose()
                        End If


                    End With
                End Using
            Catch ex As Exception
                ' Every rethrown query error ends here. The rows merged so far are dropped, and
                ' the user sees only ex.Message.
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Catch ex As Exception
            ' Only stops the progress bar, with no message, for an error raised inside the handler
            ' above.
            EndProgressBar()
        End Try
    End Sub
#End Region

End Class
