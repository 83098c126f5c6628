' Classifies the columns of an Excel sheet read through OLE DB into the type names text, Number,
' Date and Currency, and provides select-all toggles, COM release, join-condition building and an
' empty-result worksheet for the link analysis form. Option Compare Text makes every string
' equality and Select Case comparison in this file case-insensitive. That covers the column-name
' lookup, the TABLE_TYPE test, the selected-field match and the type-name cases. RelPriFlds fills
' the shared PriRelName and PriRelType lists in step, so the same index in each describes one
' column.
Option Compare Text

Imports System.Management
Imports System.Data
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Runtime.InteropServices
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop

Partial Public Class Frm_LinkAnalysis
    Inherits System.Windows.Forms.Form

    ''...Function to get datatype
    Private Function RelPriFlds(SelCol As String) As String
        RelPriFlds = Nothing
        Dim DataType As String = Nothing
        Try
            ' HDR=YES makes the ACE provider treat the first sheet row as column names, so
            ' COLUMN_NAME values are header texts. The workbook path comes from GlobalVariable1.s.
            Dim con As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
            con.Open()
            Dim TblUserShee As DataTable = con.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            ' The fourth-position restriction limits the column schema to the sheet or table named
            ' in GlobalVariable1.tabname.
            Dim TblUserHead As DataTable = con.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, GlobalVariable1.tabname, Nothing})
            Dim JoinForm As New FrmJoinFiles
            For i As Integer = 0 To TblUserHead.Rows.Count - 1
                Dim w As Integer = 0
                If TblUserShee.Rows(w)("TABLE_TYPE").ToString = "TABLE" Then

                    ' DATA_TYPE is an OLE DB type code. The lists below are tried in order (text,
                    ' number, date, currency), and Continue For stops at the first hit. Code 131
                    ' appears in both the number and date lists, so it always ends up as "Number".
                    ' Codes in no list add nothing to either list.
                    Dim mDataType = TblUserHead.Rows(i)("DATA_TYPE")
                    Dim DateCheck As Boolean = If(mDataType = 130 OrElse mDataType = 201 OrElse mDataType = 129 OrElse mDataType = 202, True, False)
                    If DateCheck Then
                        ' Names and types are appended in pairs, so PriRelName(i) and
                        ' PriRelType(i) stay aligned. The function appends without clearing, so
                        ' each call adds another copy of every column.
                        PriRelName.Add(TblUserHead.Rows(i)("COLUMN_NAME").ToString)
                        PriRelType.Add("text")
                        Continue For
                    End If
                    ' number (:  3 = adInteger
                    ' number (:  4 = adSingle
                    ' number (:  2 = adSmallInt
                    ' number (:  14 = adDecimal
                    ' number (:  5 = adDouble
                    ' number (: 131 = adNumeric
                    DateCheck = If(mDataType = 3 OrElse mDataType = 4 OrElse mDataType = 2 OrElse mDataType = 14 OrElse mDataType = 5 OrElse mDataType = 131 OrElse
                   mDataType = 16 OrElse mDataType = 21 OrElse mDataType = 19 OrElse mDataType = 18 OrElse mDataType = 17 OrElse mDataType = 20, True, False)
                    If DateCheck Then
                        PriRelName.Add(TblUserHead.Rows(i)("COLUMN_NAME").ToString)
                        PriRelType.Add("Number")
                        Continue For
                    End If
                    DateCheck = If(mDataType = 7 OrElse mDataType = 133 OrElse mDataType = 135 OrElse mDataType = 131, True, False)
                    If DateCheck Then
                        PriRelName.Add(TblUserHead.Rows(i)("COLUMN_NAME").ToString)
                        PriRelType.Add("Date")
                        Continue For
                    End If
                    DateCheck = If(mDataType = 6, True, False)
                    If DateCheck Then
                        PriRelName.Add(TblUserHead.Rows(i)("COLUMN_NAME").ToString)
                        PriRelType.Add("Currency")
                        Continue For
                    End If
                End If
            Next
            ' The lookup takes the first name equal to SelCol, ignoring case. For example,
            ' "amount" matches a stored "Amount". If nothing matches or any step throws, DataType
            ' stays Nothing and that is returned.
            For i As Object = 0 To PriRelName.Count - 1
                If PriRelName(i) = SelCol Then
                    SelCol = PriRelName(i)
                    DataType = PriRelType(i)
                    Exit For
                End If
            Next
            con.Close()
        Catch ex As Exception
        End Try
        Return DataType
    End Function

    Private Function TyrpReturn(ttypeName As String)
        ' Each case returns its own input, so this only normalises casing through Option Compare
        ' Text. "NUMBER" returns "Number", "TEXT" returns "text" and "date" returns "Date". Any
        ' other name comes back unchanged.
        Select Case ttypeName
            Case "Number"
                Return "Number"
            Case "Currency"
                Return "Currency"
            Case "text"
                Return "text"
            Case "Date"
                Return "Date"
            Case Else
                Return ttypeName
        End Select
    End Function

    ''...Function to clear all objects from activeworksheet after usage
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            ' ReleaseComObject drops this wrapper's hold on the COM object. Because obj is ByVal,
            ' setting it to Nothing clears only the local copy, not the caller's variable.
            Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            ' Being in Finally, the collection runs whether or not the release threw.
            GC.Collect()
        End Try
    End Sub

    ''...Select all click function for Lst_SF_2_PriFld
    Private Sub Chk_SF_2_PriFld_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SF_2_PriFld_SelectAll.CheckedChanged
        ' The checkbox state drives the whole list. Checking selects every item and unchecking
        ' clears every selection, so individual picks made before unchecking are lost.
        If Chk_SF_2_PriFld_SelectAll.Checked = True Then
            SelectAll(Lst_SF_2_PriFld)
        Else
            UnSelectAll(Lst_SF_2_PriFld)
        End If
    End Sub

    ''...Select all click function for Lst_SF_2_SecFld
    Private Sub Chk_SF_2_SecFld_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SF_2_SecFld_SelectAll.CheckedChanged
        If Chk_SF_2_SecFld_SelectAll.Checked = True Then
            SelectAll(Lst_SF_2_SecFld)
        Else
            UnSelectAll(Lst_SF_2_SecFld)
        End If
    End Sub

    ''...Select all click function for Lst_SF_3_PriFld
    Private Sub Lst_SF_3_PriFld_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Lst_SF_3_PriFld_SelectAll.CheckedChanged
        If Lst_SF_3_PriFld_SelectAll.Checked = True Then
            SelectAll(Lst_SF_3_PriFld)
        Else
            UnSelectAll(Lst_SF_3_PriFld)
        End If
    End Sub

    ''...Select all click function for Lst_SF_3_SecFld
    Private Sub Lst_SF_3_SecFld_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Lst_SF_3_SecFld_SelectAll.CheckedChanged
        If Lst_SF_3_SecFld_SelectAll.Checked = True Then
            SelectAll(Lst_SF_3_SecFld)
        Else
            UnSelectAll(Lst_SF_3_SecFld)
        End If
    End Sub

    ''...Select all click function for Lst_SF_3_ThdFld
    Private Sub Lst_SF_3_ThdFld_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Lst_SF_3_ThdFld_SelectAll.CheckedChanged
        If Lst_SF_3_ThdFld_SelectAll.Checked = True Then
            SelectAll(Lst_SF_3_ThdFld)
        Else
            UnSelectAll(Lst_SF_3_ThdFld)
        End If
    End Sub
    Private Sub Chk_PartiallyMatched_Click(sender As Object, e As EventArgs)
        Try
            '...partially matching
            If Chk_PartiallyMatched.Checked = True Then
                ' The seven AItem globals and the matching-field list are reset before a new
                ' condition is recorded.
                GlobalVariable1.AItem = Nothing
                GlobalVariable1.AItem1 = Nothing
                GlobalVariable1.AItem2 = Nothing
                GlobalVariable1.AItem3 = Nothing
                GlobalVariable1.AItem4 = Nothing
                GlobalVariable1.AItem5 = Nothing
                GlobalVariable1.AItem6 = Nothing
                lstJoinMatchingFlds.Items.Clear()
                Try
                    ' The two selected field names must be equal, ignoring case. Otherwise a
                    ' message is shown and the sub exits before anything is added to
                    ' lstJoinMatchingFlds.
                    If Auto_lstJoinPriFlds.SelectedItem = Auto_lstJoinSecFlds.SelectedItem Then
                        ' Check_Click decides which string gets equality. On its first pass (0),
                        ' LA_TwoFiles gets "pf.[Name] = sf.[Name] AND " and LA_TwoFiles1 gets the
                        ' <> form. Once it is non-zero, the two swap. Every fragment ends in " AND
                        ' " so another condition can be appended.
                        If Check_Click = 0 Then
                            GlobalVariable1.LA_TwoFiles &= "pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] = sf.[" & Auto_lstJoinSecFlds.SelectedItem & "] AND "
                            GlobalVariable1.LA_TwoFiles1 &= "pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] <> sf.[" & Auto_lstJoinSecFlds.SelectedItem & "] AND "
                            Check_Click = Check_Click + 1
                        Else
                            GlobalVariable1.LA_TwoFiles &= "pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] <> sf.[" & Auto_lstJoinSecFlds.SelectedItem & "] AND "
                            GlobalVariable1.LA_TwoFiles1 &= "pf.[" & Auto_lstJoinPriFlds.SelectedItem & "] = sf.[" & Auto_lstJoinSecFlds.SelectedItem & "] AND "
                        End If
                    Else
                        MessageBox.Show("Selected column not matched, Please select matched column and perform this.")
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
                lstJoinMatchingFlds.Items.Add(AItem)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Load_to_Excel_Sheet_Emp()
        Dim d1 As New FrmNavigate

        With d1

            ' d1 is a freshly constructed form, and its grid row count alone decides whether the
            ' placeholder sheet is written.
            If d1.DataGridView1.RowCount = 0 Then

                ' Passing the last sheet as the After argument places the new worksheet at the end
                ' of the active workbook, and it becomes the active sheet.
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.Sheets.Count))
                Dim TitleNm As String = ShtName
                Dim RepTitle As String = Nothing

                Try
                    ' The display title is looked up in ListOfSheetNames by ShtName. A failed
                    ' lookup or rename is swallowed, leaving RepTitle as Nothing.
                    RepTitle = GlobalVariable1.ListOfSheetNames(TitleNm)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = RepTitle
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.Sheets(RepTitle).Select()
                Globals.ThisAddIn.Application.Range("A1").Select()
                Globals.ThisAddIn.Application.Selection.Font.Bold = True
                ' Cell A1 of the new sheet gets a bold "No Record Found" so an empty result still
                ' produces a visible sheet.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "No Record Found"
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.Cells(1, 1).Select()
            End If

            ' This form is closed, and the temporary FrmNavigate is hidden and disposed, whether
            ' or not the sheet was added.
            Me.Close()
            .Hide()
            .Dispose()
        End With

        Me.Cursor = Cursors.Default
    End Sub
End Class
