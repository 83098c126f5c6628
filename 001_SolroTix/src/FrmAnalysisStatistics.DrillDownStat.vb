Option Compare Text

Partial Public Class FrmAnalysisStatistics
    Inherits System.Windows.Forms.Form

    Private Sub DataGridViewCharStat_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewCharStat.CellDoubleClick
        Dim rCurRow, cCurCol As Integer
        rCurRow = DataGridViewCharStat.CurrentCell.RowIndex
        cCurCol = DataGridViewCharStat.CurrentCell.ColumnIndex
        Dim gDGVcurrentValue As String = DataGridViewCharStat.Rows(rCurRow).Cells(cCurCol).Value.ToString()
        Dim gStatfld As String = DataGridViewCharStat.Rows(rCurRow).Cells(0).Value.ToString()
        Dim gDrilldwnVar As String = DataGridViewCharStat.Columns(cCurCol).Name.ToString()

        gDrilledDownVar = Nothing

        EmptyGlobalVariables()

        gReFirstFld = "[" & gDrilldwnVar & "]"
        gReTblNo = gCurrentFileNo

        gDrilledDownVar = gStatfld

        If cCurCol = 0 Then Exit Sub
        ExtractSampling = "" ' to ensure no sampling is used against results displayed in row after 3
        Select Case gStatfld
            Case "Starting Value ==>>"
                If gDGVcurrentValue = "0" Then
                    MessageBox.Show("No Records available", "eCAAT", MessageBoxButtons.OK)
                    Exit Sub
                End If
                Me.gDGVcurrentValue = gDGVcurrentValue
                Dim FrmDrillDwn As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then DrillQryString = DrillDownStat(gStatfld)
                FrmDrillDwn.ShowDialog()
                FrmDrillDwn.Dispose()
            Case "Number of Null Values ==>>"
                If gDGVcurrentValue = "0" Then
                    MessageBox.Show("No Records available", "eCAAT", MessageBoxButtons.OK)
                    Exit Sub
                End If
                Me.gDGVcurrentValue = gDGVcurrentValue
                Dim FrmDrillDwn As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then DrillQryString = DrillDownStat(gStatfld)
                FrmDrillDwn.ShowDialog()
                FrmDrillDwn.Dispose()

            Case "Ending Value ==>>"

                If gDGVcurrentValue = "0" Then
                    MessageBox.Show("No Records available", "eCAAT", MessageBoxButtons.OK)
                    Exit Sub
                End If
                Me.gDGVcurrentValue = gDGVcurrentValue
                Dim FrmDrillDwn As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then DrillQryString = DrillDownStat(gStatfld)
                FrmDrillDwn.ShowDialog()
                FrmDrillDwn.Dispose()
            Case "Earliest Date ==>>"
                If gDGVcurrentValue = "0" Then
                    MessageBox.Show("No Records available", "eCAAT", MessageBoxButtons.OK)
                    Exit Sub
                End If
                Me.gDGVcurrentValue = gDGVcurrentValue
                Dim FrmDrillDwn As New FrmDrillDownResult
                If Svr_sCAAT_Active = False Then DrillQryString = DrillDownStat(gStatfld)
                FrmDrillDwn.ShowDialog()
                FrmDrillDwn.Dispose()

            Case Else
                If rCurRow >= 4 Then
                    Dim StatHeaderText As Object = DataGridViewCharStat.Rows(rCurRow).Cells(0).Tag
                    StatHeaderText = StatHeaderText.Substring(StatHeaderText.Length - 1)
                    Dim UpperC As String = LCase(StatHeaderText)
                    Dim LowerC As String = UCase(StatHeaderText)
                    If Svr_sCAAT_Active = False Then DrillQryString = "Select * from [" & tabname & "] WHERE (left(" & gReFirstFld & ",1)='" & EscapeSqlText(UpperC) & "' or left(" & gReFirstFld & ",1)='" & EscapeSqlText(LowerC) & "')  "
                    If gDGVcurrentValue = "0" Then
                        MessageBox.Show("No Records available", "eCAAT", MessageBoxButtons.OK)
                        Exit Sub
                    End If
                    Me.gDGVcurrentValue = gDGVcurrentValue
                    Dim FrmDrillDwn As New FrmDrillDownResult
                    FrmDrillDwn.ShowDialog()
                    FrmDrillDwn.Dispose()
                End If
        End Select


    End Sub

    Private Shared Function EscapeSqlText(value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("'", "''")
    End Function

    Function DrillDownStat(StatDrill As String) As String
        DrillQry = Nothing
        Select Case StatDrill
            Case "Starting Value ==>>"
                DrillQry = "Select * from [" & tabname & "] where " & gReFirstFld & "='" & EscapeSqlText(gDGVcurrentValue) & "'" & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "

            Case "Number of Null Values ==>>"
                DrillQry = "Select * from [" & tabname & "] where " & gReFirstFld & " is null" & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "

            Case "Ending Value ==>>"
                DrillQry = "Select * from [" & tabname & "] where " & gReFirstFld & "='" & EscapeSqlText(gDGVcurrentValue) & "'" & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "

            Case "No. of Negative Records ==>>"
                DrillQry = "Select * from [" & tabname & "] where " & gReFirstFld & "<0" & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "

            Case "No. of Positive Records ==>>"
                DrillQry = "Select * from [" & tabname & "] where " & gReFirstFld & ">0" & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "

            Case "No. of Zero Value Records ==>>"
                DrillQry = "Select * from [" & tabname & "] where " & gReFirstFld & "=0" & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "

            Case "Record No. Of. MAX Value ==>>", "Record No. Of. MIN Value ==>>"
                DrillQry = "Select * from [" & tabname & "] where sc_no in (" & gDGVcurrentValue & ")" & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "

            Case "Maximum Value ==>>"
                DrillQry = "Select * from [" & tabname & "] where " & gReFirstFld & "= " & gDGVcurrentValue & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "
            Case "Minimum Value ==>>"
                DrillQry = "Select * from [" & tabname & "] where " & gReFirstFld & "=" & gDGVcurrentValue & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "

            Case "No. of Null Value Records ==>>"
                DrillQry = "Select * from [" & tabname & "] where " & gReFirstFld & " is null " & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "

            Case "No. of Distinct Records ==>>"
                DrillQry = "SELECT DISTINCT " & gReFirstFld & " From [" & tabname & "] "

            Case "Earliest Date ==>>"
                DrillQry = "Select * from [" & tabname & "] where format(" & gReFirstFld & ",""dd mmm yyyy"")='" & EscapeSqlText(gDGVcurrentValue) & "'" & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "

            Case "January ==>>"
                DrillQry = "Select * from [" & tabname & "] where Month(" & gReFirstFld & ")=" & gDGVcurrentValue & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "
            Case "February ==>>"
                DrillQry = "Select * from [" & tabname & "] where Month(" & gReFirstFld & ")=" & gDGVcurrentValue & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "
            Case "March ==>>"
                DrillQry = "Select * from [" & tabname & "] where Month(" & gReFirstFld & ")=" & gDGVcurrentValue & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "

            Case "April ==>>"
                DrillQry = "Select * from [" & tabname & "] where Month(" & gReFirstFld & ")=" & gDGVcurrentValue & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "
            Case "May ==>>"
                DrillQry = "Select * from [" & tabname & "] where Month(" & gReFirstFld & ")=" & gDGVcurrentValue & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "
            Case "June ==>>"
                DrillQry = "Select * from [" & tabname & "] where Month(" & gReFirstFld & ")=" & gDGVcurrentValue & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "
            Case "July ==>>"
                DrillQry = "Select * from [" & tabname & "] where Month(" & gReFirstFld & ")=" & gDGVcurrentValue & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "

            Case "August ==>>"
                DrillQry = "Select * from [" & tabname & "] where Month(" & gReFirstFld & ")=" & gDGVcurrentValue & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "
            Case "September ==>>"
                DrillQry = "Select * from [" & tabname & "] where Month(" & gReFirstFld & ")=" & gDGVcurrentValue & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "
            Case "October ==>>"
                DrillQry = "Select * from [" & tabname & "] where Month(" & gReFirstFld & ")=" & gDGVcurrentValue & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "
            Case "November ==>>"
                DrillQry = "Select * from [" & tabname & "] where Month(" & gReFirstFld & ")=" & gDGVcurrentValue & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "
            Case "December ==>>"
                DrillQry = "Select * from [" & tabname & "] where Month(" & gReFirstFld & ")=" & gDGVcurrentValue & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "

            Case "Number of Null Value ==>>"
                DrillQry = "Select * from [" & tabname & "] where " & gReFirstFld & " is null" & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "
            Case "Latest Date ==>>"
                DrillQry = "Select * from [" & tabname & "] where format(" & gReFirstFld & ",""dd mmm yyyy"")='" & EscapeSqlText(gDGVcurrentValue) & "'" & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "

            Case "Record Numbers of Earliest Date ==>>"
                DrillQry = "Select * from [" & tabname & "] where sc_no in (" & gDGVcurrentValue & ")" & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "

            Case "Record Numbers of Latest Date ==>>"
                DrillQry = "Select * from [" & tabname & "] where sc_no in (" & gDGVcurrentValue & ")" & Replace(LCase(gReActualcond), "where", " and ", 1, 1) & " "

            Case "Monday ==>>"
                DrillQry = "Select * from [" & tabname & "] where Format(" & gReFirstFld & ",""dddd"")='Monday'"
            Case "Tuesday ==>>"
                DrillQry = "Select * from [" & tabname & "] where Format(" & gReFirstFld & ",""dddd"")='Tuesday'"
            Case "Wednesday ==>>"
                DrillQry = "Select * from [" & tabname & "] where Format(" & gReFirstFld & ",""dddd"")='Wednesday'"
            Case "Thursday ==>>"
                DrillQry = "Select * from [" & tabname & "] where Format(" & gReFirstFld & ",""dddd"")='Thursday'"
            Case "Friday ==>>"
                DrillQry = "Select * from [" & tabname & "] where Format(" & gReFirstFld & ",""dddd"")='Friday'"
            Case "Saturday ==>>"
                DrillQry = "Select * from [" & tabname & "] where Format(" & gReFirstFld & ",""dddd"")='Saturday'"
            Case "Sunday ==>>"
                DrillQry = "Select * from [" & tabname & "] where Format(" & gReFirstFld & ",""dddd"")='Sunday'"

        End Select
        Return DrillQry
    End Function
End Class
