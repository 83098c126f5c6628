' Holds the event handlers and logging for a back-dated entries form in an Excel add-in, and the
' code that copies a late-bound recordset onto the active worksheet. AddToNewSheet writes the
' field names as a bold header row, then copies the records below it. The primary and date field
' pickers tick the matching field in Lst_SelInputFld and turn chk_DispGaps off and on so the gap
' field picker follows the primary field. Empty_Gridview_on_page_Load resets the shared template
' state and rebuilds the columns of temp_Insert_Template_Datatable. That must happen before
' Insert_Functionlog_To_Database runs, because the insert reads each row's columns by name. Option
' Compare Text makes the string comparisons here, such as the placeholder check, case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.IO
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports SolroTix.RegularExpressions
Imports PRISAREX_GRD

Partial Public Class Frm_BackDatedTrans
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns 0 on every path, including when an exception is swallowed by the empty Catch. So the
    ''' return value never tells the caller whether anything was copied.
    ''' </summary>
    Public Shared Function AddToNewSheet(ByVal recordset)

        Try
            '---Copy the active recordset into the active worksheet
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

            'Get the number of columns in the recordset and name each column according to the field names from the recordset
            Dim numfields As Integer
            Dim x As Integer, rowcount As Integer
            numfields = recordset.Fields.Count

            ' Skipped for an empty recordset, where BOF and EOF are both true. Otherwise moving to
            ' the last record and back lets RecordCount cover every row, and leaves the cursor on
            ' the first record for the copy.
            If Not (recordset.BOF And recordset.EOF) Then
                recordset.MoveLast()
                recordset.MoveFirst()
            End If
            ' Fields are zero-based and worksheet columns one-based, so field 0 lands in column A
            ' of row 1.
            For x = 1 To numfields
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, x).Value = recordset.Fields(x - 1).Name
            Next

            With Globals.ThisAddIn.Application.ActiveSheet.Rows(1).Font
                .Bold = True
            End With

            ' Takes the major version from the text before the first dot: "16.0" has its dot at
            ' position 3, so Mid returns "16", and 16 > 8 allows the copy. If the version had no
            ' dot, the length passed to Mid would be -1 and the Catch would end the method.
            If Val(Mid(Globals.ThisAddIn.Application.Version, 1, InStr(1, Globals.ThisAddIn.Application.Version, ".", vbTextCompare) - 1)) > 8 Then
                Globals.ThisAddIn.Application.ActiveSheet.Cells(2, 1).CopyFromRecordset(recordset)
            Else
                'CopyFromRecordset function not operational in MS2003 covert to using .Value method
            End If

            rowcount = recordset.RecordCount

            If recordset.RecordCount > 0 Then
                ' The target range is sized from the count and the field count. For example, 5
                ' records and 3 fields give A2:C6.
                Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.ActiveSheet.Cells(2, 1), Globals.ThisAddIn.Application.ActiveSheet.Cells(rowcount + 1, numfields)).CopyFromRecordset(recordset)
            ElseIf recordset.BOF And recordset.EOF Then
                ' Only an empty recordset reaches here; it returns before the columns are
                ' autofitted.
                MessageBox.Show("No Records met the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return 0
            End If
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
        Catch ex As Exception
        End Try

        Return 0

    End Function

    ''' <summary>
    ''' Resetting SavedTemplate_ModifiedStatus before Close keeps the template's checkbox events
    ''' from reading the form as modified, as chk_SumWithGrp_CheckedChanged does. After the close,
    ''' the Excel alerts and screen updating are turned back on.
    ''' </summary>
    Private Sub btn_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles btn_Cancel.Click
        'without these lines, all the variables are correctly assigned with existing values, but chk event becomes change...(9/12/2019)
        'refer chk_SumWithGrp_CheckedChanged()
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()

        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub chk_DispGaps_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_DispGaps.CheckedChanged
        If chk_DispGaps.Checked = True Then
            lbl_SelectGapField.Visible = True
            cb_SelectGapField.Visible = True
            Dim pfield As String = ""
            ' While the placeholder entry is selected, pfield stays empty, so the gap field combo
            ' is given an empty selection instead of the placeholder text.
            If Not cb_SelectPrimaryField.SelectedItem = "-----------Select Primary Field-----------" Then
                pfield = cb_SelectPrimaryField.SelectedItem.ToString
            End If
            cb_SelectGapField.SelectedItem = pfield
        Else
            lbl_SelectGapField.Visible = False
            cb_SelectGapField.Visible = False
        End If
    End Sub

    Private Sub cb_SelectPrimaryField_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_SelectPrimaryField.SelectedIndexChanged
        Try
            '---When user selects a ID field then the select all / unselect all can be done
            Dim i As Integer = 0
            ' If the chosen field is not in the list, IndexOf gives -1 and SetItemChecked throws.
            ' The empty Catch absorbs this, as it does a missing selection.
            i = Lst_SelInputFld.Items.IndexOf(cb_SelectPrimaryField.SelectedItem.ToString())
            Lst_SelInputFld.SetItemChecked(i, True)
            '--For Periodwise Gap Analysis Report
            If chk_DispGaps.Checked = True Then
                ' Turning the box off and then on fires chk_DispGaps_CheckedChanged twice, so the
                ' gap field combo is reset to the current primary field.
                chk_DispGaps.Checked = False
                chk_DispGaps.Checked = True
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub cb_SelectDateField_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_SelectDateField.SelectedIndexChanged
        Try
            '---When user selects a ID field then the select all / unselect all can be done
            Dim i As Integer = 0
            i = Lst_SelInputFld.Items.IndexOf(cb_SelectDateField.SelectedItem.ToString())
            Lst_SelInputFld.SetItemChecked(i, True)
            '--For Periodwise Gap Analysis Report
            If chk_DispGaps.Checked = True Then
                ' Same re-sync as for the primary field. The gap field is still taken from the
                ' primary field combo, not from the date field.
                chk_DispGaps.Checked = False
                chk_DispGaps.Checked = True
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Chk_LstSelFldSelAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked Then
            ' The ElseIf covers every unchecked state, so each change either ticks or clears the
            ' whole list.
            SelectAll(Lst_SelInputFld)
        ElseIf Chk_LstSelFldSelAll.Checked = False Then
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub

    Private Sub btn_Help_Click(sender As System.Object, e As System.EventArgs) Handles btn_Help.Click
        ' The help file and topic page depend on eCAAT_BI_SelectState.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Bach_Dates_Entries.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "BackDatesEntries.html")
        End If
    End Sub

    '-------------------------Inserting log file to database
    Private Sub Insert_Functionlog_To_Database(ByVal Workbookpath As String)
        Dim Tempn As String = Nothing
        Tempn = "Back_Dated_Entires"
        Dim valut As Integer
        Dim dt As DateTime
        ' Every pending row is first stamped with the fixed name, type and heading, so the detail
        ' rows match the header row inserted below.
        For valut = 0 To temp_Insert_Template_Datatable.Rows.Count - 1
            temp_Insert_Template_Datatable.Rows(valut).Item("Template Name") = Tempn
            temp_Insert_Template_Datatable.Rows(valut).Item("Template_Type") = "By Menu"
            temp_Insert_Template_Datatable.Rows(valut).Item("Template_Heading") = "Analyse"
        Next

        dt = Now.Date
        Dim MyConnection As OleDbConnection
        Dim DataReader As OleDbDataReader
        MyConnection = New OleDbConnection()
        MyConnection.ConnectionString = ("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        ' Opened before the Try, so a failed open leaves nothing for the Finally to close.
        MyConnection.Open()
        Try
        Dim StrSql As String = Nothing

        StrSql = Nothing
        ' Only the workbook path is a positional parameter; a Nothing path is stored as an empty
        ' string. The other values are literals, with today's date as MM/dd/yyyy and Test_Type 1.
        StrSql = "Insert Into [Template_Creation] ([Template_Name],[Template_Type],[Template_Heading],[Performed_Date],[File_Info],[Enterprise_Info],[Index_Sheet],[Test_Type],[Result_WorkBook_Path],[Result_WorkBook_Open_Status]) values ('" & Tempn & "','" & "By Menu" & "','" & "Analyse" & "','" & dt.ToString("MM/dd/yyyy") & "',0,0,0,1,?,1)"

        Using cmd = New OleDbCommand(StrSql)
            Using da = New OleDbDataAdapter()
                cmd.Connection = MyConnection
                cmd.Parameters.AddWithValue("?", If(Workbookpath, ""))
                cmd.ExecuteNonQuery()
            End Using
        End Using

        StrSql = Nothing

        ' Looks up the highest Temp_ID among header rows with the same name, type, heading,
        ' today's date and Test_Type. This is taken as the row just inserted, and every detail row
        ' below links to it. If no row is read, Temp_ID keeps its earlier value.
        StrSql = "Select max(Temp_ID) from [Template_Creation] where [Template_Name] = '" & Tempn & "' and [Template_Type] = '" & "By Menu" & "' and [Template_Heading] = '" & "Analyse" & "' and [Performed_Date] = cdate('" & dt.ToString("MM/dd/yyyy") & "') and [Test_Type] = '1' "

        Dim cmd9 As OleDbCommand = New OleDbCommand(StrSql)
        Try
            cmd9.Connection = MyConnection
            DataReader = cmd9.ExecuteReader()
            While DataReader.Read = True
                Temp_ID = DataReader.Item(0)
            End While
            DataReader.Close()
        Finally
            If cmd9 IsNot Nothing Then
                DirectCast(cmd9, IDisposable).Dispose()
            End If
        End Try

        ' OleDb binds "?" markers by position, not by name. This order must match the column list
        ' below: the first 22 names fill the markers before TaskDate, and the last 11 fill the
        ' markers after it.
        Dim paramFields() As String = {"Template Name", "FilePath", "TblNo", "ReviewNo", "TaskNo", "chkFunc", "typofFunc", "FirstFld", "SecFld", "MinVal", "MaxVal", "IncrVal", "PeriodType", "CondtoDisp", "Actualcond", "RngFrom", "RngTo", "ResultType", "TblName", "ActualTblName", "ActualFuncName", "GroupBy", "intFld", "gTopSummaryChk", "gRESelFld_ToDis", "gLowerBound", "gUpperBound", "Template_FuncName", "Template_Type", "Template_Heading", "T_ID", "AID", "Test_ID"}

        For valut = 0 To temp_Insert_Template_Datatable.Rows.Count - 1
            StrSql = Nothing
            ' Temp_ID and TaskDate are written into the SQL text itself. TaskDate becomes an
            ' invariant-culture #MM/dd/yyyy HH:mm:ss# literal, or Null when the cell is DBNull.
            StrSql = "INSERT INTO [Template_ReRunMst] " _
                    & "([Temp_ID],[TemplateName],[FilePath],[TblNo] " _
                    & " ,[ReviewNo] " _
                    & " ,[TaskNo],[chkFunc],[typofFunc],[FirstFld],[SecFld],[MinVal],[MaxVal],[IncrVal],[PeriodType],[CondtoDisp],[Actualcond]," _
                    & "[RngFrom],[RngTo],[ResultType],[TblName],[ActualTblName],[ActualFuncName],[GroupBy],[TaskDate],[intFld],[gTopSummaryChk]," _
                    & "[gRESelFld_ToDis],[gLowerBound],[gUpperBound],[Template_FuncName],[Template_Type],[Template_Heading],[T_ID],[AID],[Test_ID]) " _
                    & "VALUES    (" _
                    & Temp_ID & "," _
                    & "?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?," _
                    & If(IsDBNull(temp_Insert_Template_Datatable.Rows(valut).Item("TaskDate")), "Null", "#" & CDate(temp_Insert_Template_Datatable.Rows(valut).Item("TaskDate")).ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#") & "," _
                    & "?,?,?,?,?,?,?,?,?,?,?" & ")"

            Using cmd = New OleDbCommand(StrSql)
                Using da = New OleDbDataAdapter()
                    cmd.Connection = MyConnection
                    For Each fieldName As String In paramFields
                        ' Every value is sent as a string; DBNull.ToString gives an empty string.
                        cmd.Parameters.AddWithValue("?", temp_Insert_Template_Datatable.Rows(valut).Item(fieldName).ToString)
                    Next
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        Next
        Finally
            ' Runs after any failure in the inserts or the lookup, closing the reader and
            ' releasing the connection.
            If DataReader IsNot Nothing Then DataReader.Close()
            MyConnection.Close()
        End Try

    End Sub

    Private Sub Empty_Gridview_on_page_Load()
        Try

            ' Clears the shared sheet list, the IDs and the template variables so that nothing
            ' from an earlier run reaches the next log write.
            temp_sheetnames.Clear()
            T_ID = Nothing
            AID = Nothing
            Test_ID = Nothing
            Temp_ID = 0

            Empty_Template_Variables()

            ' The columns are rebuilt as well as the rows, so the table always has exactly the
            ' names Insert_Functionlog_To_Database reads. TaskDate is the only DateTime column;
            ' all others are strings.
            temp_Insert_Template_Datatable.Rows.Clear()
            temp_Insert_Template_Datatable.Columns.Clear()

            temp_Insert_Template_Datatable.Columns.AddRange(New DataColumn() {New DataColumn("Template Name", GetType(String)), New DataColumn("FilePath", GetType(String)), New DataColumn("ActualTblName", GetType(String)), New DataColumn("Template_FuncName", GetType(String)), New DataColumn("ResultType", GetType(String)), New DataColumn("TaskDate", GetType(DateTime)), New DataColumn("TblNo", GetType(String)), New DataColumn("ReviewNo", GetType(String)), New DataColumn("TaskNo", GetType(String)), New DataColumn("chkFunc", GetType(String)), New DataColumn("typofFunc", GetType(String)), New DataColumn("FirstFld", GetType(String)), New DataColumn("SecFld", GetType(String)), New DataColumn("MinVal", GetType(String)), New DataColumn("MaxVal", GetType(String)), New DataColumn("IncrVal", GetType(String)), New DataColumn("PeriodType", GetType(String)), New DataColumn("CondtoDisp", GetType(String)), New DataColumn("Actualcond", GetType(String)), New DataColumn("RngFrom", GetType(String)), New DataColumn("RngTo", GetType(String)), New DataColumn("TblName", GetType(String)), New DataColumn("ActualFuncName", GetType(String)), New DataColumn("GroupBy", GetType(String)), New DataColumn("intFld", GetType(String)), New DataColumn("gTopSummaryChk", GetType(String)), New DataColumn("gRESelFld_ToDis", GetType(String)), New DataColumn("gLowerBound", GetType(String)), New DataColumn("gUpperBound", GetType(String)), New DataColumn("Template_Type", GetType(String)), New DataColumn("Template_Heading", GetType(String)), New DataColumn("T_ID", GetType(String)), New DataColumn("AID", GetType(String)), New DataColumn("Test_ID", GetType(String))})
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Frm_BackDatedTrans_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Stores the name of the workbook that was active when the form opened in the shared Cp.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        If GlobalVariable1.eLambda_Status = "True" Then
        End If
        ' Both branches set the same QuickTip title.
        If GlobalVariable1.eCAAT_BI_SelectState = True Then
            GlobalVariable1.QuickTip = "Back Dates Entries"
        Else
            GlobalVariable1.QuickTip = "Back Dates Entries"
        End If

    End Sub

    Private Sub Btn_QuickTip_Click(sender As System.Object, e As System.EventArgs) Handles Btn_QuickTip.Click
        ' The tip dialog is modal and is disposed as soon as it closes.
        Using objQuickTip As New Frm_TipOftheDay
            objQuickTip.ShowDialog()
        End Using
    End Sub

End Class
