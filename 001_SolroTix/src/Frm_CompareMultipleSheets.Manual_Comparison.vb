Option Compare Text

Imports System.IO
Imports System.Data.Odbc 'IMP FOR ASSIGNING DAATSET TO DATAGRID
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports WINCER_PF
Imports SolroTix.ExtensionMethods
Imports WINCER_GRD 'FOR GRPBY DROPDOWNLIST BOX
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Color
Imports System.Security.Permissions
Imports WINCER_Tab
Imports WINCER_Tab.CustomTabControl
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Public Class Frm_CompareMultipleSheets
    Inherits Form

    Private Sub Manual_Comparison()
        Final_Manual_ShtList.Clear()
        Try
            'MERGING PRIMARY AND SECONDARY MANUAL SHEET NAME
            For j As Integer = 0 To Manual_CondPriSheets.Count - 1
                Dim PriVal As String = Nothing
                PriVal = Manual_CondPriSheets(j).ToString
                If Final_Manual_ShtList.Contains(PriVal) Then
                    'Current Value is already there... Skip 
                Else
                    Final_Manual_ShtList.Add(PriVal)
                End If
            Next
            For j As Integer = 0 To Manual_CondSecSheets.Count - 1
                Dim SecVal As String = Nothing
                SecVal = Manual_CondSecSheets(j).ToString
                If Final_Manual_ShtList.Contains(SecVal) Then
                    'Current Value is already there... Skip 
                Else
                    Final_Manual_ShtList.Add(SecVal)
                End If
            Next
        Catch ex As Exception

        End Try


        Try
            Dim PriShtName As String = Nothing
            Dim SecShtName As String = Nothing
            Dim AryPriNumFldNames As New ArrayList
            Dim SECAryPriNumFldNames As New ArrayList
            Dim CountPri_NumFlds As Integer = 0
            Dim CountPri_NumFldsSec As Integer = 0
            If Opt_Both.Checked = True Then
                'Collecting Grpby fld list from primary sheet
                For T As Integer = 0 To CheckedListBox1.Items.Count - 1
                    If CheckedListBox1.GetItemChecked(T) Then
                        AryPriNumFldNames.Add(CheckedListBox1.Items(T).ToString)
                        CountPri_NumFlds = CountPri_NumFlds + 1
                    End If
                Next
                If CountPri_NumFlds = 0 Then
                    Tab_Main.SelectedIndex = 0
                    MessageBox.Show("Select a numeric field to total in the Primary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                'Collecting Grpby fld list from secondary sheet
                For T As Integer = 0 To CheckedListBox2.Items.Count - 1
                    If CheckedListBox2.GetItemChecked(T) Then
                        SECAryPriNumFldNames.Add(CheckedListBox2.Items(T).ToString)
                        CountPri_NumFldsSec = CountPri_NumFldsSec + 1
                    End If
                Next
                If CountPri_NumFldsSec = 0 Then
                    Tab_Main.SelectedIndex = 0
                    MessageBox.Show("Select a numeric field to total in the Secondary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                'CHECK FOR NUMERIC FIELD COUNT IN PRIMARY AND SECONDARY SHEET MUST BE EQUAL
                If Not CountPri_NumFlds = CountPri_NumFldsSec Then
                    Tab_Main.SelectedIndex = 0
                    MessageBox.Show("Selected numeric fields under Primary file and Secondary file are not the same.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            Try
                If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                ElseIf OptAll.Checked = True And Not Trim(txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text)
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & " " & "sc_no" & " BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                ElseIf OptRange.Checked = True And Not Trim(txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND " & " " & "sc_no" & " BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                End If
                If Not gReActualcond = Nothing Then
                    gReActualcond = gReActualcond.Replace("[", "")
                    gReActualcond = gReActualcond.Replace("]", "")

                    Dim fldNames As New List(Of String)
                    For Str As Integer = 0 To gCFAllFields.Count - 1
                        If gReActualcond.Contains(CStr(gCFAllFields(Str))) = True Then
                            fldNames.Add(System.Text.RegularExpressions.Regex.Escape(gCFAllFields(Str)))
                        End If
                    Next
                    If fldNames.Count > 0 Then
                        fldNames.Sort(Function(x, y) y.Length.CompareTo(x.Length))
                        gReActualcond = System.Text.RegularExpressions.Regex.Replace(gReActualcond, "(?<!\w)(" & String.Join("|", fldNames) & ")(?!\w)(?=(?:[^']*'[^']*')*[^']*$)", "A.[$1] ")
                    End If
                    If LCase(gReActualcond).Contains("sc_no") Then
                        gReActualcond = gReActualcond.Replace("sc_no", "A" & "." & "[sc_no]")
                    End If
                End If
            Catch ex As Exception

            End Try
            STartProgressBar()
            Try
                Dim REqry As String = Nothing
                Dim REQryString As String = Nothing
                Dim SecReQryCount As String = Nothing
                Dim REQryCount As String = Nothing
                Dim GrpByFld As String = CboGroupBy.SelectedItem.ToString
                'CREATE A CONNECTION TO LOAD DATA TO -EXCEL SHEET
                Dim objXlconn As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Dim objXlcmd As OleDbCommand = Nothing
                Dim objxlAdapter As OleDbDataAdapter = Nothing
                objXlconn.Open()
                Try
                For i As Integer = 0 To Final_Manual_ShtList.Count - 1
                    Dim STrshtName As String = Nothing
                    STrshtName = Final_Manual_ShtList.Item(i).ToString
                    REQryString = " A." & "[" & GrpByFld & "] as [" & GrpByFld & "]" & ", count(A." & "[" & GrpByFld & "]" & ") as [Count_" & GrpByFld & "],"
                    '---- Get the numeric fields selected under primary file
                    For fld As Integer = 0 To AryPriNumFldNames.Count - 1
                        'Creating Numeric fields as primary file format
                        If AryPriNumFldNames(fld).ToString = SECAryPriNumFldNames(fld).ToString Then
                            REQryString = REQryString & "Sum(A." & "[" & AryPriNumFldNames(fld) & "]" & ") as [Total_" & AryPriNumFldNames(fld).ToString & "],"
                        Else
                            REQryString = REQryString & "Sum(A." & "[" & AryPriNumFldNames(fld) & "]" & ") as [Total_" & AryPriNumFldNames(fld).ToString & "]," & "Sum(A." & "[" & SECAryPriNumFldNames(fld) & "]" & ") as [Total_" & SECAryPriNumFldNames(fld).ToString & "],"
                        End If
                    Next
                    REQryString = REQryString.TrimEnd(CChar(","))
                    'MAKE A TABLE AND THE EXCEL SHEET NAMES AS TABLE NAME
                    If gReGroupBy = Nothing Then
                        REqry = "Select " & REQryString & " into [" & ";database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[" & STrshtName & _
                        "] from " & "[" & STrshtName & "$] A" & " " & gReActualcond & " group by A." & "[" & GrpByFld & "]"
                    Else
                        REqry = "Select " & REQryString & ",[A].[" & gReGroupBy & "]" & " as " & "[" & gReGroupBy & "]" & " into [" & ";database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[" & STrshtName & _
                        "] from " & "[" & STrshtName & "$] A" & " " & gReActualcond & " group by A." & "[" & GrpByFld & "]" & ",[A].[" & gReGroupBy & "]"
                    End If
                    DropIfExists(STrshtName)
                    'TO CREATE A TABLE AND INSERT THE DATA TO TABLE FROM EXCEL SHEET
                    objXlcmd = New OleDbCommand(REqry, objXlconn)
                    objXlcmd.ExecuteNonQuery()
                    objXlcmd.Cancel()
                Next
                Finally
                    objXlconn.Dispose()
                End Try

                Dim REQryString5 As String = Nothing
                Dim REQryString6 As String = Nothing
                Dim REQryString7 As String = Nothing
                Dim REQrystring8 As String = Nothing
                Dim qry As String = Nothing
                Dim sumqry As String = Nothing
                Dim sumqry1 As String = Nothing
                Try
                    For prifl As Integer = 0 To AryPriNumFldNames.Count - 1
                        REQryString5 = REQryString5 & "[Total_" & AryPriNumFldNames(prifl) & "]" & ","
                        sumqry1 = sumqry1 & "0" & ","
                    Next
                    If Not REQryString5 Is Nothing Then
                        qry = REQryString5.TrimEnd(CChar(","))
                        sumqry = sumqry1.TrimEnd(CChar(","))
                    End If
                    Count_Qry5 = Nothing
                    Ary_CalcPercentage.Clear()
                    For secfl As Integer = 0 To SECAryPriNumFldNames.Count - 1
                        REQryString6 = REQryString6 & "[Total_" & SECAryPriNumFldNames(secfl) & "]" & ","
                        REQrystring8 = REQrystring8 & "0" & ","
                        Count_Qry5 = Count_Qry5 & "([" & CStr(secfl + 2) & "].[Total_" & SECAryPriNumFldNames(secfl) & "]" & "-" & "[" & CStr(secfl + 1) & "].[Total_" & SECAryPriNumFldNames(secfl) & "]) as [Diff_" & CStr(secfl + 2) & "_" & CStr(secfl + 1) & "_" & SECAryPriNumFldNames(secfl) & "]" & ","
                        Ary_CalcPercentage.Add("[Diff_" & CStr(secfl + 2) & "_" & CStr(secfl + 1) & "_" & SECAryPriNumFldNames(secfl) & "]")
                    Next
                    REQryString6 = REQryString6.TrimEnd(CChar(","))
                    REQrystring8 = REQrystring8.TrimEnd(CChar(","))
                    Count_Qry5 = Count_Qry5.TrimEnd(CChar(","))
                Catch ex As Exception
                    EndProgressBar()
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End Try
                Dim REQryStrfr_Common As String = Nothing
                Dim REQryStrfr_Pri As String = Nothing
                Dim REQryStrfr_Sec As String = Nothing
                Try
                    For f As Integer = 0 To lstDifferenceFlds.Items.Count - 1
                        Dim Value As String = lstDifferenceFlds.Items(f).ToString
                        Dim fields() As String = Value.Split(New String() {"--->"}, StringSplitOptions.None)
                        Dim Priname As String = "[#1]." & "[Total_" & fields(0).ToString & "]"
                        Dim Secname As String = "[#2]." & "[Total_" & fields(1).ToString & "]"
                        REQryStrfr_Common = REQryStrfr_Common & "(" & Secname & "-" & Priname & ")" & " as " & "[" & "Diff_" & "Pri_Sec_" & fields(0).ToString & "]" & ", (" & Secname & "-" & Priname & ")/100.00 as [PercentageOfDiff_" & "Pri_Sec_" & fields(0).ToString & "],"
                        REQryStrfr_Pri = REQryStrfr_Pri & "(" & Priname & "-" & "0" & ")" & " as " & "[" & "Diff_" & "Pri_Sec_" & fields(0).ToString & "]" & ", (" & Priname & "-" & "0" & ")/100.00 as [PercentageOfDiff_" & "Pri_Sec_" & fields(0).ToString & "],"
                        REQryStrfr_Sec = REQryStrfr_Sec & "(" & Secname & "-" & "0" & ")" & " as " & "[" & "Diff_" & "Pri_Sec_" & fields(0).ToString & "]" & ", (" & Secname & "-" & "0" & ")/100.00 as [PercentageOfDiff_" & "Pri_Sec_" & fields(0).ToString & "],"
                    Next
                    REQryStrfr_Common = REQryStrfr_Common.TrimEnd(CChar(","))
                    REQryStrfr_Pri = REQryStrfr_Pri.TrimEnd(CChar(","))
                    REQryStrfr_Sec = REQryStrfr_Sec.TrimEnd(CChar(","))
                    If Not REQryStrfr_Common Is Nothing Then
                        REQryStrfr_Common = "," & REQryStrfr_Common
                        REQryStrfr_Pri = "," & REQryStrfr_Pri
                        REQryStrfr_Sec = "," & REQryStrfr_Sec
                    End If
                    Chk_DiffStatus = REQryStrfr_Common
                Catch ex As Exception

                End Try

                gREQryStr = Nothing
                If gReGroupBy = Nothing Then
                    For Cond As Integer = 0 To Manual_Condition.Count - 1
                        Dim ConditionText As String = Nothing
                        ConditionText = Manual_Condition.Item(Cond).ToString
                        Dim Condition() As String = ConditionText.Split("="c)
                        Dim TblP As String = Trim((Condition(0).ToString))
                        Dim TblS As String = Trim((Condition(1).ToString))
                        gREQryStr = gREQryStr & "SELECT " & "[" & (Cond + 1) & "].[" & GrpByFld & "] as [" & GrpByFld & "]" & "," & "[" & (Cond + 1) & "].[Count_" & GrpByFld & "]" & " as [Count_" & GrpByFld & "_" & (Cond + 1) & "]" & "," & "[" & (Cond + 2) & "].[Count_" & GrpByFld & "]" & " as [Count_" & GrpByFld & "_" & (Cond + 2) & "]" & ", ([Count_" & GrpByFld & "_" & (Cond + 1) & "]-[Count_" & GrpByFld & "_" & (Cond + 2) & "]) as [Difference_Count], " & "[" & (Cond + 1) & "]." & qry & _
                                " as " & "[Total_" & AryPriNumFldNames(0).ToString & "_" & (Cond + 1) & "], [" & (Cond + 2) & "]." & REQryString6 & " as " & "[Total_" & SECAryPriNumFldNames(0).ToString & "_" & (Cond + 2) & "]" & REQryStrfr_Common & "," & "'Comp_" & TblP & "_" & TblS & "' As Comment" & " from " & "[" & TblP & "]" & " as " & "[" & (Cond + 1) & "]" & "," & "[" & TblS & "]" & " as " & "[" & (Cond + 2) & "]" & " where " & "[" & (Cond + 1) & "].[" & GrpByFld & "]=[" & (Cond + 2) & "]." & "[" & GrpByFld & "]" & _
                                " " & " Union All SELECT " & "[" & (Cond + 1) & "].[" & GrpByFld & "] as [" & GrpByFld & "]" & "," & "[" & (Cond + 1) & "].[Count_" & GrpByFld & "]" & " as [Count_" & GrpByFld & "_" & (Cond + 1) & "]" & ",0 as [Count_" & GrpByFld & "_" & (Cond + 2) & "]" & ", ([Count_" & GrpByFld & "_" & (Cond + 1) & "]-[Count_" & GrpByFld & "_" & (Cond + 2) & "]) as [Difference_Count], " _
                                & "[" & (Cond + 1) & "]." & qry & " as " & "[Total_" & AryPriNumFldNames(0).ToString & "_" & (Cond + 1) & "], " & REQrystring8 & " as " & "[Total_" & SECAryPriNumFldNames(0).ToString & "_" & (Cond + 2) & "]" & REQryStrfr_Pri & "," & "'Comp_" & TblP & "_" & TblS & "' As Comment" & " from " & "[" & TblP & "]" & " as " & "[" & (Cond + 1) & "]" & " WHERE NOT EXISTS (Select " & "[" & GrpByFld & "] from " _
                                & "[" & TblS & "]" & " as " & "[" & (Cond + 2) & "]" & " where " & "[" & (Cond + 1) & "].[" & GrpByFld & "]=[" & (Cond + 2) & "]." & "[" & GrpByFld & "]" & ")" & _
                                " Union All SELECT " & "[" & (Cond + 2) & "].[" & GrpByFld & "] as [" & GrpByFld & "]" & ",0 as [Count_" & GrpByFld & "_" & (Cond + 1) & "]" & "," & "[" & (Cond + 2) & "].[Count_" & GrpByFld & "]" & " as [Count_" & GrpByFld & "_" & (Cond + 2) & "]" & ", ([Count_" & GrpByFld & "_" & (Cond + 2) & "]-[Count_" & GrpByFld & "_" & (Cond + 1) & "]) as [Difference_Count], " _
                                & sumqry & " " & " as " & "[Total_" & AryPriNumFldNames(0).ToString & "_" & (Cond + 1) & "], " & "[" & (Cond + 2) & "]." & REQryString6 & " as " & "[Total_" & SECAryPriNumFldNames(0).ToString & "_" & (Cond + 2) & "]" & REQryStrfr_Sec & "," & "'Comp_" & TblP & "_" & TblS & "' As Comment" & " from " & "[" & TblS & "]" & " as " & "[" & (Cond + 2) & "]" & " WHERE NOT EXISTS (Select " & "[" & GrpByFld & "] from " _
                                & "[" & TblP & "]" & " as " & "[" & (Cond + 1) & "]" & " where " & "[" & (Cond + 1) & "].[" & GrpByFld & "]=[" & (Cond + 2) & "]." & "[" & GrpByFld & "]" & ")" & " Union All "
                        gREQryStr = gREQryStr.Replace("[#1]", "[" & (Cond + 1) & "]").Replace("[#2]", "[" & (Cond + 2) & "]")
                    Next
                Else
                    For Cond As Integer = 0 To Manual_Condition.Count - 1
                        Dim ConditionText As String = Nothing
                        ConditionText = Manual_Condition.Item(Cond).ToString
                        Dim Condition() As String = ConditionText.Split("="c)
                        Dim TblP As String = Trim((Condition(0).ToString))
                        Dim TblS As String = Trim((Condition(1).ToString))
                        gREQryStr = gREQryStr & "SELECT " & "[" & (Cond + 1) & "].[" & GrpByFld & "] as [" & GrpByFld & "]" & "," & "[" & (Cond + 1) & "].[Count_" & GrpByFld & "]" & " as [Count_" & GrpByFld & "_" & (Cond + 1) & "]" & "," & "[" & (Cond + 2) & "].[Count_" & GrpByFld & "]" & " as [Count_" & GrpByFld & "_" & (Cond + 2) & "]" & ", ([Count_" & GrpByFld & "_" & (Cond + 1) & "]-[Count_" & GrpByFld & "_" & (Cond + 2) & "]) as [Difference_Count], " & "[" & (Cond + 1) & "]." & qry & _
                                " as " & "[Total_" & AryPriNumFldNames(0).ToString & "_" & (Cond + 1) & "], [" & (Cond + 2) & "]." & REQryString6 & " as " & "[Total_" & SECAryPriNumFldNames(0).ToString & "_" & (Cond + 2) & "]" & REQryStrfr_Common & "," & "[" & (Cond + 1) & "]" & ".[" & gReGroupBy & "]" & "," & "'Comp_" & TblP & "_" & TblS & "' As Comment" & " from " & "[" & TblP & "]" & " as " & "[" & (Cond + 1) & "]" & "," & "[" & TblS & "]" & " as " & "[" & (Cond + 2) & "]" & " where " & "[" & (Cond + 1) & "].[" & GrpByFld & "]=[" & (Cond + 2) & "]." & "[" & GrpByFld & "]" & _
                                " " & " Union All SELECT " & "[" & (Cond + 1) & "].[" & GrpByFld & "] as [" & GrpByFld & "]" & "," & "[" & (Cond + 1) & "].[Count_" & GrpByFld & "]" & " as [Count_" & GrpByFld & "_" & (Cond + 1) & "]" & ",0 as [Count_" & GrpByFld & "_" & (Cond + 2) & "]" & ", ([Count_" & GrpByFld & "_" & (Cond + 1) & "]-[Count_" & GrpByFld & "_" & (Cond + 2) & "]) as [Difference_Count], " _
                                & "[" & (Cond + 1) & "]." & qry & " as " & "[Total_" & AryPriNumFldNames(0).ToString & "_" & (Cond + 1) & "], " & REQrystring8 & " as " & "[Total_" & SECAryPriNumFldNames(0).ToString & "_" & (Cond + 2) & "]" & REQryStrfr_Pri & "," & "[" & (Cond + 1) & "]" & ".[" & gReGroupBy & "]" & "," & "'Comp_" & TblP & "_" & TblS & "' As Comment" & " from " & "[" & TblP & "]" & " as " & "[" & (Cond + 1) & "]" & " WHERE NOT EXISTS (Select " & "[" & GrpByFld & "] from " _
                                & "[" & TblS & "]" & " as " & "[" & (Cond + 2) & "]" & " where " & "[" & (Cond + 1) & "].[" & GrpByFld & "]=[" & (Cond + 2) & "]." & "[" & GrpByFld & "]" & ")" & _
                                " Union All SELECT " & "[" & (Cond + 2) & "].[" & GrpByFld & "] as [" & GrpByFld & "]" & ",0 as [Count_" & GrpByFld & "_" & (Cond + 1) & "]" & "," & "[" & (Cond + 2) & "].[Count_" & GrpByFld & "]" & " as [Count_" & GrpByFld & "_" & (Cond + 2) & "]" & ", ([Count_" & GrpByFld & "_" & (Cond + 2) & "]-[Count_" & GrpByFld & "_" & (Cond + 1) & "]) as [Difference_Count], " _
                                & sumqry & " " & " as " & "[Total_" & AryPriNumFldNames(0).ToString & "_" & (Cond + 1) & "], " & "[" & (Cond + 2) & "]." & REQryString6 & " as " & "[Total_" & SECAryPriNumFldNames(0).ToString & "_" & (Cond + 2) & "]" & REQryStrfr_Sec & "," & "[" & (Cond + 2) & "]" & ".[" & gReGroupBy & "]" & "," & "'Comp_" & TblP & "_" & TblS & "' As Comment" & " from " & "[" & TblS & "]" & " as " & "[" & (Cond + 2) & "]" & " WHERE NOT EXISTS (Select " & "[" & GrpByFld & "] from " _
                                & "[" & TblP & "]" & " as " & "[" & (Cond + 1) & "]" & " where " & "[" & (Cond + 1) & "].[" & GrpByFld & "]=[" & (Cond + 2) & "]." & "[" & GrpByFld & "]" & ")" & " Union All "
                        gREQryStr = gREQryStr.Replace("[#1]", "[" & (Cond + 1) & "]").Replace("[#2]", "[" & (Cond + 2) & "]")

                    Next
                End If

                gREQryStr = gREQryStr.TrimEnd(CChar(" "))
                gREQryStr = gREQryStr.TrimEnd(CChar("l"))
                gREQryStr = gREQryStr.TrimEnd(CChar("l"))
                gREQryStr = gREQryStr.TrimEnd(CChar("A"))
                gREQryStr = gREQryStr.TrimEnd(CChar(" "))
                gREQryStr = gREQryStr.TrimEnd(CChar("n"))
                gREQryStr = gREQryStr.TrimEnd(CChar("o"))
                gREQryStr = gREQryStr.TrimEnd(CChar("i"))
                gREQryStr = gREQryStr.TrimEnd(CChar("n"))
                gREQryStr = gREQryStr.TrimEnd(CChar("U"))
                gREQryStr = gREQryStr.TrimEnd(CChar(" "))
                gReFirstFld = Nothing

                gReFirstFld = "[" & GrpByFld & "]"
                SecShtName = Manual_CondSecSheets(0).ToString
                gReSecFld = SecShtName & "$"
                gReIncrVal = Nothing
                Try
                    For secfile As Integer = 0 To SecFileFldOrder.Count - 1
                        gReIncrVal = gReIncrVal & "[" & SecFileFldOrder(secfile).ToString & "]" & ","
                    Next
                    gReIncrVal = gReIncrVal.TrimEnd(CChar(","))
                Catch ex As Exception

                End Try

                EmptyAuditLogVariables()
                ALgRechkFunc = GFName
                ALgRetypofFunc = GFName
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgReMinVal = gReMinVal
                ALgReMaxVal = gReMaxVal
                ALgReIncrVal = gReIncrVal
                ALgRePeriodType = setabname

                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReintFld = gReintFld

                Try
                    GFName = "CompareMultipleFiles"
                    If eCTemp = "Yes" Then
                        temp_GFunName = "Relate- Compare Files"
                        ALgReMinVal = REqry.Replace("'", "''")
                        ALgReMaxVal = If(SecReQryCount, "").Replace("'", "''")

                        gReintFld = gREQryStr.Replace("'", "''")
                        AddTo_TemplateLog(1)
                    Else

                        Dim Frm_Nav As New FrmNavigate()
                        STartProgressBar()
                        Dim IsbindSuccess As Boolean
                        With Frm_Nav
                            IsbindSuccess = FrmResultsEarlyBinding()
                            If IsbindSuccess Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    Load_to_EmptyExcelSheet()
                                Else
                                    Load_to_Excel_Sheet()
                                End If
                            Else
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar()
                                Exit Sub
                            End If
                            AddToAuditLog(cDs.Tables(0).Rows.Count)
                            Frm_Nav.DataGridView1.DoubleBuffered(True)
                        End With
                    End If
                Catch ex As Exception
                    EndProgressBar()
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try

            Catch ex As Exception
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

        Catch ex As Exception

        End Try
    End Sub
End Class
