' Lets the user choose a primary worksheet and its matching worksheets for a link analysis, then
' builds join-condition text from a chosen key field. Choosing the primary sheet reads its header
' row through the Excel add-in and its column types through an ACE OLE DB schema query. These fill
' shared global field lists by type, then load the matching sheets into a checked list and check
' them all. Clicking the equal button appends per-sheet comparison fragments for the selected
' field to the shared strings AItem, AItem1, LA_GrThreeFiles and LA_GrThreeFiles1, which are
' concatenated across clicks and never reset here. The sheet step must come first, since it fills
' the field list the button reads. When Svr_sCAAT_Active is True, the worksheet reads, schema
' query and sheet matching are skipped.
Option Compare Text
Imports System.Data.OleDb
Imports System.Data
Imports System.Management
Imports Microsoft.Office.Interop
Partial Public Class Frm_LinkAnalysis_SelectFiles
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds every list that depends on the primary sheet, refilling it from the sheet now
    ''' selected. At the end, an information message is shown when fewer than three matching sheets
    ''' were loaded. Any exception is shown as an error, and the connection is closed in Finally.
    ''' </summary>
    Private Sub cboAppendPrimaryFile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAppendPrimaryFile.SelectedIndexChanged
        Dim sConnection As OleDbConnection = Nothing
        Try
            PriFileFldOrder.Clear()
            Call GlobalVariable1.EmptyGlobalVariables()
            gCFNum.Clear()
            gCFDate.Clear()
            gCFMoney.Clear()
            gCFStr.Clear()
            gCFAllFields.Clear()
            ' The header read has its own Try with an empty Catch, so an interop failure leaves
            ' PriFileFldOrder empty and the method goes on to the OLE DB step.
            Try
                If Svr_sCAAT_Active = False Then
                    Dim lastRow, lastColumn As Object
                    ' The last used column is the used range's first column plus its column count
                    ' minus one. For example, a range starting at column 2 with 4 columns gives 5,
                    ' so the loop reads row 1, columns 1 to 5.
                    lastColumn = Globals.ThisAddIn.Application.Worksheets(cboAppendPrimaryFile.SelectedItem.ToString).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets(cboAppendPrimaryFile.SelectedItem.ToString).UsedRange.Columns.Count - 1

                    For columns As Object = 1 To lastColumn
                        ' Empty header cells are skipped, so PriFileFldOrder holds the non-empty
                        ' row-1 values in left-to-right sheet order.
                        If Globals.ThisAddIn.Application.Worksheets(cboAppendPrimaryFile.SelectedItem.ToString).Cells(1, columns).value IsNot Nothing Then
                            PriFileFldOrder.Add(Globals.ThisAddIn.Application.Worksheets(cboAppendPrimaryFile.SelectedItem.ToString).Cells(1, columns).value)
                        End If
                    Next
                End If

                Catch ex As Exception
            End Try

            lstRelationAppendFiles.Items.Clear()
            PriLst.Clear()
            Seclst.Clear()

            If Svr_sCAAT_Active = False Then
                sConnection = New OleDbConnection
                Dim dt As New DataTable
                Dim dt1 As New DataTable              ' Here, I will keep Particular sheet's Column names.
                Dim dt3 As New DataTable

                ' HDR=YES makes the provider treat row 1 as column names, matching the header row
                ' read above; the workbook path comes from s.
                sConnection = New OleDbConnection _
                        ("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                sConnection.Open()

                tabname = cboAppendPrimaryFile.SelectedItem.ToString
                ' The provider names sheets with a trailing $. Names with a space, a leading digit
                ' or special character, or punctuation anywhere are wrapped in single quotes. For
                ' example, "Sales Data" becomes 'Sales Data$' and "Sheet1" becomes Sheet1$.
                If tabname.Contains(" ") Then ' sheet name contains white spaces
                    tabname = "'" & tabname & "$'"
                ElseIf tabname.StartsWith("0") Or tabname.StartsWith("1") Or tabname.StartsWith("2") Or tabname.StartsWith("3") Or tabname.StartsWith("4") Or tabname.StartsWith("5") Or tabname.StartsWith("6") Or tabname.StartsWith("7") Or tabname.StartsWith("8") Or tabname.StartsWith("9") Then ' starts with numeric value
                    tabname = "'" & tabname & "$'"
                ElseIf tabname.StartsWith("@") Or tabname.StartsWith("!") Or tabname.StartsWith("#") Or tabname.StartsWith("$") Or tabname.StartsWith("%") Or tabname.StartsWith("^") Or tabname.StartsWith("&") Or tabname.StartsWith("*") Or tabname.StartsWith("`") Then ' starts with Special character
                    tabname = "'" & tabname & "$'"
                ElseIf tabname.Contains("-") Or tabname.Contains(".") Or tabname.Contains(",") Or tabname.Contains("@") Or tabname.Contains("!") Or tabname.Contains("#") Or tabname.Contains("$") Or tabname.Contains("%") Or tabname.Contains("^") Or tabname.Contains("&") Or tabname.Contains("*") Or tabname.Contains("`") Then ' contains hyphen in between Name
                    tabname = "'" & tabname & "$'"
                Else
                    tabname += "$"
                End If

                ' With all restrictions Nothing, every table entry in the workbook is returned; it
                ' serves only as the TABLE_TYPE lookup below.
                dt = sConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})

                ' The third restriction is TABLE_NAME, so only the selected sheet's columns come
                ' back, and only if tabname matches the provider's name for the sheet exactly.
                dt1 = sConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
                Dim cntt = dt1.Rows.Count
                Dim i As Integer
                For i = 0 To dt1.Rows.Count - 1
                    ' Single quotes are doubled so a quoted name such as 'Sales Data$' stays a
                    ' valid string literal inside the Select filter.
                    If dt.Select("TABLE_NAME = '" & dt1.Rows(i)("TABLE_NAME").ToString.Replace("'", "''") & "' AND TABLE_TYPE = 'TABLE'").Length > 0 Then  ' This If condition is used to restrict Aceess Tables
                        Dim CMDataType = dt1.Rows(i)("DATA_TYPE")
                        ' Each column goes into PriLst, gCFAllFields and one type list. The
                        ' branches are tested in order, so a type matched earlier never reaches a
                        ' later branch. Types in no branch, such as Boolean, are left out of every
                        ' list.
                        If (CMDataType = OleDbType.WChar) OrElse (CMDataType = OleDbType.LongVarChar) OrElse (CMDataType = OleDbType.Char) OrElse (CMDataType = OleDbType.VarWChar) Then
                            PriLst.Add(dt1.Rows(i)("COLUMN_NAME").ToString)
                            gCFStr.Add(dt1.Rows(i)("COLUMN_NAME").ToString)
                            gCFAllFields.Add(dt1.Rows(i)("COLUMN_NAME").ToString)
                        ElseIf (CMDataType = OleDbType.Integer) OrElse (CMDataType = OleDbType.Single) OrElse (CMDataType = OleDbType.SmallInt) OrElse (CMDataType = OleDbType.Decimal) OrElse (CMDataType = OleDbType.Double) OrElse (CMDataType = OleDbType.Numeric) OrElse (CMDataType = OleDbType.TinyInt) OrElse (CMDataType = OleDbType.UnsignedBigInt) OrElse (CMDataType = OleDbType.UnsignedInt) OrElse (CMDataType = OleDbType.UnsignedSmallInt) OrElse (CMDataType = OleDbType.UnsignedTinyInt) OrElse (CMDataType = OleDbType.BigInt) Then ' Integer DT Column
                            PriLst.Add(dt1.Rows(i)("COLUMN_NAME").ToString)
                            gCFNum.Add(dt1.Rows(i)("COLUMN_NAME").ToString)
                            gCFAllFields.Add(dt1.Rows(i)("COLUMN_NAME").ToString)
                        ElseIf (CMDataType = OleDbType.Date) OrElse (CMDataType = OleDbType.DBDate) OrElse (CMDataType = OleDbType.DBTimeStamp) OrElse (CMDataType = OleDbType.Numeric) Then ' Date DT Column
                            PriLst.Add(dt1.Rows(i)("COLUMN_NAME").ToString)
                            gCFDate.Add(dt1.Rows(i)("COLUMN_NAME").ToString)
                            gCFAllFields.Add(dt1.Rows(i)("COLUMN_NAME").ToString)
                        ElseIf (CMDataType = OleDbType.Currency) Then ' Money DT Column
                            PriLst.Add(dt1.Rows(i)("COLUMN_NAME").ToString)
                            gCFMoney.Add(dt1.Rows(i)("COLUMN_NAME").ToString)
                            gCFAllFields.Add(dt1.Rows(i)("COLUMN_NAME").ToString)
                        End If
                    End If
                Next

                sConnection.Close()
            End If

            ' The list box is filled from the header order read through the add-in, not from the
            ' OLE DB columns, so it stays empty when that read failed.
            For PriFile As Integer = 0 To PriFileFldOrder.Count - 1
                lstRelationAppendFiles.Items.Add(PriFileFldOrder(PriFile))
            Next

            If Svr_sCAAT_Active = False Then
                Fetch_Matching_Sheets_And_Load_in_CheckBox()
            End If
            ' Setting Checked raises CheckedChanged only when the value actually changes, so
            ' SelectAll does not run again if the box was already checked.
            Chk_select_All.Checked = True

            If ChkLB_AppendFiles.Items.Count = 0 Then
                MessageBox.Show("No Matching files available to Link", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            ElseIf ChkLB_AppendFiles.Items.Count = 1 Then
                MessageBox.Show("Matched tables are >2, So you can use Two Files option.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            ElseIf ChkLB_AppendFiles.Items.Count = 2 Then
                MessageBox.Show("Matched tables are >3, So you can use Three Files option.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            End If

        Catch ex1 As Exception
            MessageBox.Show(ex1.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            ' Close can be called on an already closed connection without error, so this also
            ' covers the exception path.
            If sConnection IsNot Nothing Then sConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Scans all items rather than the clicked one, so setabname ends as the last checked sheet
    ''' name with $ appended. With nothing checked it keeps its earlier value. When Svr_sCAAT_Active
    ''' is True, a checked item sets it to Nothing.
    ''' </summary>
    Private Sub ChkLB_AppendFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ChkLB_AppendFiles.SelectedIndexChanged
        For Item As Integer = 0 To ChkLB_AppendFiles.Items.Count - 1
            Dim itemstr As String = Nothing
            If Svr_sCAAT_Active = False Then
                itemstr = ChkLB_AppendFiles.Items(Item).ToString & "$"
            End If

            If ChkLB_AppendFiles.GetItemChecked(Item) Then
                setabname = itemstr
            End If
        Next
    End Sub

    ''' <summary>
    ''' Also runs when the box is set in code after a primary sheet is chosen.
    ''' </summary>
    Private Sub Chk_select_All_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_select_All.CheckedChanged
        If Chk_select_All.Checked = True Then
            SelectAll(ChkLB_AppendFiles)
        ElseIf Chk_select_All.Checked = False Then
            UnSelectAll(ChkLB_AppendFiles)
        End If
    End Sub

    ''' <summary>
    ''' The selected entry of lstRelationAppendFiles is the key field for every checked sheet. The
    ''' primary sheet is aliased pf, and checked sheet n (zero-based) is aliased s_(n+1).
    ''' </summary>
    Private Sub Btn_Equal_LAT_Click(sender As Object, e As EventArgs) Handles Btn_Equal_LAT.Click
        ' A field already matched is not added again.
        If CStr(AItem & "").Contains("pf.[" & lstRelationAppendFiles.SelectedItem & "] = s_1.[" & lstRelationAppendFiles.SelectedItem & "] AND ") Then Exit Sub
        ' The list shows AItem as a single entry, so it is cleared and re-added with the whole
        ' accumulated condition.
        lstJoinMatchingFlds.Items.Clear()

        For Item As Integer = 0 To ChkLB_AppendFiles.CheckedItems.Count - 1
            Dim itemstr As String = Nothing
            If Svr_sCAAT_Active = False Then
                itemstr = ChkLB_AppendFiles.CheckedItems(Item).ToString & "$"
            End If

            ' In VB, & binds looser than +, so Item + 1 is added first and Item 0 gives s_1. Each
            ' checked sheet adds "[field] Not In (Select [field] From [sheet$] s_n) AND ", so
            ' every fragment ends with AND.
            AItem1 = AItem1 & "[" & lstRelationAppendFiles.SelectedItem & "] Not In (" & "Select [" & lstRelationAppendFiles.SelectedItem & "] From " & "[" & itemstr & "] s_" & Item + 1 & ") AND "
        Next

        For Item As Integer = 0 To ChkLB_AppendFiles.CheckedItems.Count - 1

            ' With field ID and two checked sheets, AItem gains "pf.[ID] = s_1.[ID] AND pf.[ID] =
            ' s_2.[ID] AND ".
            AItem = AItem & "pf." & "[" & lstRelationAppendFiles.SelectedItem & "] = s_" & Item + 1 & "." & "[" & lstRelationAppendFiles.SelectedItem & "]" & " AND "

            ' Check_Click2 is raised inside the loop, so only the first checked sheet on the first
            ' click takes this branch. For example, with ID, two sheets and Check_Click2 = 0,
            ' LA_GrThreeFiles gets "pf.[ID] = s_1.[ID] AND pf.[ID] <> s_2.[ID] AND ", and
            ' LA_GrThreeFiles1 gets the same with the operators swapped.
            If Check_Click2 = 0 Then
                LA_GrThreeFiles = LA_GrThreeFiles & "pf." & "[" & lstRelationAppendFiles.SelectedItem & "] = s_" & Item + 1 & "." & "[" & lstRelationAppendFiles.SelectedItem & "]" & " AND "
                LA_GrThreeFiles1 = LA_GrThreeFiles1 & "pf." & "[" & lstRelationAppendFiles.SelectedItem & "] <> s_" & Item + 1 & "." & "[" & lstRelationAppendFiles.SelectedItem & "]" & " AND "
                Check_Click2 += 1
            Else
                LA_GrThreeFiles = LA_GrThreeFiles & "pf." & "[" & lstRelationAppendFiles.SelectedItem & "] <> s_" & Item + 1 & "." & "[" & lstRelationAppendFiles.SelectedItem & "]" & " AND "
                LA_GrThreeFiles1 = LA_GrThreeFiles1 & "pf." & "[" & lstRelationAppendFiles.SelectedItem & "] = s_" & Item + 1 & "." & "[" & lstRelationAppendFiles.SelectedItem & "]" & " AND "
            End If
        Next

        ' AItem is not reset here, so this entry also holds the conditions from every earlier
        ' click.
        lstJoinMatchingFlds.Items.Add(AItem)
        Exit Sub
    End Sub


End Class
