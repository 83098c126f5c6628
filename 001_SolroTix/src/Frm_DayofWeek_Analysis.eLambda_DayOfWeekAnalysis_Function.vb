Option Compare Text

Imports Microsoft.Office.Tools.Ribbon
Imports System.Data.SqlClient
Imports System.Math
Imports System.Drawing
Imports System.Array
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports Excel = Microsoft.Office.Interop.Excel
Imports WINCER_PF
Imports Microsoft.VisualBasic.Logging


Partial Public Class Frm_DayofWeek_Analysis
    Inherits System.Windows.Forms.Form

#Region "eLambda_DayOfWeekAnalysis_Function"

    Private Sub eLambda_DayOfWeekAnalysis_Function()


        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        If Chk_Statistics.Checked = True Then
            DayWeekStatistics = "True"
        ElseIf Chk_Statistics.Checked = False Then
            DayWeekStatistics = "False"
        End If

        If Rb_ExcelSheet.Checked = True Then
            If ExcelSheetLoc_NewWB = "New_WB" Then
                If ExcelSheetLoc_WBLocation = Nothing Then
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT",
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                ElseIf ExcelSheetLoc_WBName = Nothing Then
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
            End If
        End If


        Try
            If cboMISDate.SelectedItem.ToString = "None" Then
                MessageBox.Show("Please select fields to Perform Day of Week Analysis.", "eCAAT",
                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Show()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        EmptyGlobalVariables()
        Dim WorkBook As String = Nothing

        WorkBook = Globals.ThisAddIn.Application.ActiveWorkbook.Name


        ActiveSheet = Globals.ThisAddIn.Application.ActiveSheet.Name

        AryBenfordFld.Add(ActiveSheet)

        gReActualcond = Nothing
        If Trim(txtCondition.Text) <> Nothing Then
            gReActualcond = " WHERE " & Trim(txtCondition.Text)
        End If
        If OptRange.Checked = True Then
            gReActualcond = If(gReActualcond = Nothing, " WHERE ", gReActualcond & " AND ") & " sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
        End If
        gReFirstFld = ""
        gReSecFld = ""
        gRePeriodType = ""
        gReIncrVal = ""
        gReCondtoDisp = ""
        gLowerBound.Clear()
        gUpperBound.Clear()

        Try

            If lstSelFlds.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select a field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.DialogResult = Windows.Forms.DialogResult.None
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            End If

            gReFirstFld = "[" & cboMISDate.SelectedItem & "]"


            gReRngFrom = txtFrom.Text
            gReRngTo = txtTo.Text

            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = Trim(txtCondition.Text)

            If Chk_DayofWeek.Checked = True Then
                gReIncrVal = "WeekDay"

                For j As Integer = 0 To lstGrpSelFlds.Items.Count - 1

                    If lstGrpSelFlds.GetItemChecked(j) Then
                        If Me.cboMISDate.SelectedItem.ToString = lstGrpSelFlds.Items(j) Then
                            MessageBox.Show("Cannot Group By Field " & cboMISDate.SelectedItem & "", "eCAAT",
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Exit Sub
                        End If

                    End If
                Next

                If (OptAll.Checked = True And Trim(txtCondition.Text) = Nothing) Then
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing

                ElseIf (OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing) Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text)
                ElseIf (OptRange.Checked = True And Trim(txtCondition.Text) = Nothing) Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text & ""
                ElseIf (OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing) Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text & ""

                End If

                Call AddGroupByFieldsPost(lstGrpSelFlds)

                If gReGroupBy = Nothing Then
                    gReGroupCmd = Nothing
                    gReComma = Nothing
                Else
                    gReGroupCmd = "Group By"
                    gReComma = ","
                End If

                Try
                    gReGroupBy = gReGroupBy.Trim()
                    gReGroupBy = gReGroupBy.TrimEnd(",")
                Catch ex As Exception
                End Try

                Try
                    If Rb_ResultForm.Checked = True Then
                        Result_Form = "ResultForm"
                    ElseIf Rb_ExcelSheet.Checked = True Then
                        Result_Form = "ExcelSheet"

                        If ExcelSheetLoc_NewWB = "Old_WB" Then
                            WB_Status = "Existing"
                            WB_Location = ""
                            WB_Name = ""
                        ElseIf ExcelSheetLoc_NewWB = "New_WB" Then
                            WB_Status = "New"
                            WB_Location = ExcelSheetLoc_WBLocation
                            WB_Name = ExcelSheetLoc_WBName

                        End If

                    End If
                Catch ex As Exception

                End Try

                EmptyAuditLogVariables()

                ALgReFirstFld = gReFirstFld
                ALgReIncrVal = gReIncrVal
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond

                ALgRechkFunc = "Day Of Week Analysis"
                ALgReActualFuncName = "Day Of Week Analysis"

                '--------------------Field To be Displayed
                Try
                    gRESelFld_ToDis = New ArrayList
                    For jj As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(jj) = True Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items.Item(jj).ToString)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Application.DoEvents()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                Me.Close()

                Dim chkfunc As String = "Day Of Week Analysis"
                GFName = chkfunc

                For cl1 As Integer = 0 To eLambda_WorkbookNames.Count - 1
                    Dim exWorkbookName = eLambda_WorkbookNames(cl1).ToString

                    Try
                        Globals.ThisAddIn.Application.Windows(If(exWorkbookName, "")).Activate()
                    Catch ex As Exception
                        Continue For
                    End Try

                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                    Dim exWorksheetNameList As New ArrayList
                    Try
                        For Each xlWst_Name In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                            exWorksheetNameList.Add(xlWst_Name.Name)
                        Next
                    Catch ex As Exception
                    End Try

                    For cl As Integer = 0 To eLambda_WorksheetNames.Count - 1

                        Dim exWorksheetName As String = eLambda_WorksheetNames(cl).ToString
                        'Check sheet name is valid
                        If exWorksheetNameList.Contains(exWorksheetName) = False Then
                            GoTo LineNextWorksheet
                        End If

                        WINCER_PF.processThread.Show("Loading """ & exWorksheetName & """ Results...Please Wait")

                        tabname = exWorksheetName + "$"
                        gReSecFld = ""
                        gRePeriodType = ""
                        For Each row As DataGridViewRow In DataGridView1.Rows

                            If Not row.IsNewRow Then

                                gReSecFld = gReSecFld & "[" & row.Cells(0).Value & "],"

                                Dim _sreplace As String = row.Cells(0).Value
                                _sreplace = _sreplace.TrimStart("[")
                                _sreplace = _sreplace.TrimEnd("]")
                                _sreplace = _sreplace.TrimStart("'")

                                Dim AmountMIS As String = Nothing
                                Dim countMIS As String = Nothing

                                If Server_Connection.Svr_sCAAT_Active = False Then

                                    Try

                                        Dim strsec As String = "select sum([" + row.Cells(0).Value + "]),count(*) from [" + tabname & "] " & gReActualcond & ""
                                        Dim oledbConnection As OleDb.OleDbConnection
                                        If gREeCAATDemo = True Then
                                            oledbConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                        Else
                                            oledbConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                        End If
                                        Using oledbConnection
                                            oledbConnection.Open()
                                            Dim oledbcommand As OleDbCommand = New OleDbCommand(strsec, oledbConnection)
                                            oledbcommand.CommandType = CommandType.Text
                                            Using oreader As OleDbDataReader = oledbcommand.ExecuteReader()

                                                While oreader.Read()
                                                    countMIS = oreader(1)
                                                    AmountMIS = oreader(0)
                                                End While

                                                oreader.Close()
                                            End Using
                                        End Using

                                    Catch ex As Exception
                                        AmountMIS = If(AmountMIS, "Null")
                                        countMIS = If(countMIS, "Null")
                                    End Try

                                End If


                                If row.Cells(1).Value = True Then
                                    gRePeriodType = gRePeriodType & "(Count(isnull([" & row.Cells(0).Value & "]))) As [Count_" & _sreplace & "], ((Count(isnull([" & row.Cells(0).Value & "])))/" & countMIS & ")*100 As [PercentageOfCount_" & _sreplace & "],"
                                End If
                                If row.Cells(2).Value = True Then
                                    gRePeriodType = gRePeriodType & "(Sum([" & row.Cells(0).Value & "])) As [Sum_" & _sreplace & "],((Sum([" & row.Cells(0).Value & "]))/" & AmountMIS & ")*100 As [PercentageOf" & _sreplace & "],"
                                End If
                                If row.Cells(3).Value = True Then
                                    gRePeriodType = gRePeriodType & "(Avg([" & row.Cells(0).Value & "])) As [Avg_" & _sreplace & "],"
                                End If
                                If row.Cells(4).Value = True Then
                                    gRePeriodType = gRePeriodType & "(Max([" & row.Cells(0).Value & "])) As [Max_" & _sreplace & "],"
                                End If
                                If row.Cells(5).Value = True Then
                                    gRePeriodType = gRePeriodType & "(Min([" & row.Cells(0).Value & "])) As [Min_" & _sreplace & "],"
                                End If


                            End If
                        Next

                        gReSecFld = gReSecFld.Substring(0, gReSecFld.Length() - 1)
                        If gRePeriodType.Length() > 0 Then gRePeriodType = gRePeriodType.Substring(0, gRePeriodType.Length() - 1)
                        ALgReSecFld = gReSecFld
                        ALgRePeriodType = gRePeriodType
                        Dim DayofWeek_Analysis_Result As New Frm_DayofWeek_Analysis_Result

                        If Result_Form = "ResultForm" Then
                            DayofWeek_Analysis_Result.ShowDialog()
                            GoTo LineNextWorksheet
                        ElseIf Result_Form = "ExcelSheet" Then
                            Call STartProgressBar()

                            DayofWeek_Analysis_Result.Load_Event_Code()

                            WorkBook = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                            '------------------READ CONDITION
                            AryClassifyFld.Clear()
                            AryClassifyDel.Clear()

                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ScreenUpdating = False

                            DayofWeek_Analysis_Result.ExportToExcel()

                            Try

                                If WB_Status = "New" Then
                                    Dim WB_Location_New As String = WB_Location
                                    Dim WB_Name_New As String = exWorksheetName & "_" & (cl1 + 1) & "_" & WB_Name

                                    Dim iCopy As Integer = 0
                                    iCopy = AryClassifyFld.Count

                                    Select Case iCopy
                                        Case Is = 1
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()

                                        Case Is = 2
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()


                                        Case Is = 3
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Copy()

                                        Case Is = 4
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Copy()

                                        Case Is = 5
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Copy()

                                        Case Is = 6
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Copy()


                                        Case Is = 7
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Copy()

                                        Case Is = 8
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Copy()

                                        Case Is = 9
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Copy()

                                        Case Is = 10
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Copy()

                                        Case Is = 11
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Copy()

                                        Case Is = 12
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Copy()

                                        Case Is = 13
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Copy()

                                        Case Is = 14
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Copy()

                                        Case Is = 15
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Copy()

                                        Case Is > 15
                                            Dim allSheets(AryClassifyFld.Count - 1) As String
                                            For ia As Integer = 0 To AryClassifyFld.Count - 1
                                                allSheets(ia) = AryClassifyFld(ia).ToString
                                            Next
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(allSheets).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(allSheets).Copy()

                                        Case Else
                                            Exit Try

                                    End Select

                                    ChDir(WB_Location_New)
                                    CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel._Workbook).SaveAs(Filename:=WB_Location_New &
                                     WB_Name_New, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook)

                                    Globals.ThisAddIn.Application.Workbooks(WorkBook).Activate()


                                    For ckl As Integer = 0 To AryClassifyDel.Count - 1
                                        Dim Str_tabdel As String = Nothing
                                        Str_tabdel = AryClassifyDel(ckl).ToString
                                        Globals.ThisAddIn.Application.DisplayAlerts = False

                                        Globals.ThisAddIn.Application.Sheets(Str_tabdel).Delete()

                                    Next

                                End If

                            Catch ex As Exception
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End Try

                        End If

LineNextWorksheet:
                        Call EndProgressBar()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Next

                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                Next
            End If

        Catch ex As Exception
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Call EndProgressBar()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Exit Sub

        End Try
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Me.Close()
        Call EndProgressBar()

    End Sub

#End Region

End Class
