Option Compare Text

Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.Interaction

Partial Public Class FrmASKeyField
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds a growth-factor column: row 2 gets 1 and each later row gets the ratio of its total
    ''' to the previous row's total.
    ''' </summary>
    Private Sub Add_GrowthFactor()

        Dim AddtionalColName As String = Nothing
        Dim ToatlColAddr As Integer = 0
        Dim LastColPosition As Integer = 0
        ' Both counts come from UsedRange, so ToatlColAddr is the last data row only when the used
        ' range starts at row 1.
        ToatlColAddr = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        LastColPosition = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
        Dim LastColumnNo As Integer = 0
        ' Turns the total column's position into a column offset from the new column at
        ' LastColPosition + 1. Example: with 5 used columns and the total in column 3, the offset
        ' is 3 - 6 = -3. The loop runs right to left, so the leftmost match is the last one
        ' assigned. If no header matches, the offset stays 0.
        For RowCount = LastColPosition To 1 Step -1
            Dim IntVal As Integer = LastColPosition + 1
            Dim LastColTotStr As String = "Total_" + SelectedNumericFld + ""
            If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, RowCount).Value = LastColTotStr Then
                LastColumnNo = RowCount - IntVal
            End If
        Next
        Try
            ' The header name comes from CheckListOfFieldName. Any failure here is swallowed,
            ' which leaves AddtionalColName as Nothing for the Find below.
            AddtionalColName = GlobalVariable1.CheckListOfFieldName("GrowthFactor")
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastColPosition + 1).Value = AddtionalColName
        Catch ex As Exception
        End Try
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        ' Row 1 is searched for the new header by exact, case-insensitive match so that its cell
        ' becomes the selection.
        Globals.ThisAddIn.Application.Selection.Find(What:=AddtionalColName & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt _
            :=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:= _
            XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
        Dim addedfield_growthfactor_address As String
        addedfield_growthfactor_address = Globals.ThisAddIn.Application.Selection.Address
        ' The REMOVEALPHA result is used from here on as the column part of A1 references, with
        ' row numbers joined to it.
        addedfield_growthfactor_address = GlobalVariable1.REMOVEALPHA(addedfield_growthfactor_address)
        Globals.ThisAddIn.Application.Range(addedfield_growthfactor_address + "2").Select()
        Globals.ThisAddIn.Application.Columns(addedfield_growthfactor_address + ":" + addedfield_growthfactor_address + "").EntireColumn.AutoFit()
        With Globals.ThisAddIn.Application.Selection
            .Style = "Comma"
            .HorizontalAlignment = XlHAlign.xlHAlignRight
            .VerticalAlignment = XlVAlign.xlVAlignTop
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = XlReadingOrder.xlContext
            .MergeCells = False
        End With
        ' Row 2 has no previous row to compare with, so its factor is set to the neutral value 1.
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "1"
        Globals.ThisAddIn.Application.Range(addedfield_growthfactor_address + "3").Select()
        ' The relative R1C1 formula reads the total column in this row and the row above. Example:
        ' 200 above and 250 here gives 1 + 50/200 = 1.25.
        Dim GFformula As String = "=1+(RC[" & LastColumnNo & "]" + "-R[-1]C[" & LastColumnNo & "])/R[-1]C[" & LastColumnNo & "]"
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = GFformula
        Globals.ThisAddIn.Application.Range(addedfield_growthfactor_address + "3").Select()
        Try
            ' Copies the row 3 formula down to the last used row. Errors are ignored, for example
            ' when the sheet has fewer than three used rows.
            Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range(addedfield_growthfactor_address + "3" & ":" & addedfield_growthfactor_address + "" & ToatlColAddr & ""))
        Catch ex As Exception

        End Try
        Globals.ThisAddIn.Application.Range(addedfield_growthfactor_address + "3" & ":" & addedfield_growthfactor_address + "" & ToatlColAddr & "").Select()
        Globals.ThisAddIn.Application.Range(addedfield_growthfactor_address + "1").Select()
        ' Selects from the header down to the last contiguous filled cell, then copies and pastes
        ' values onto it. This freezes the results so they no longer depend on the source column.
        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()
        Globals.ThisAddIn.Application.Selection.Copy()
        Globals.ThisAddIn.Application.Range(addedfield_growthfactor_address + "1").Select()
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:= _
           False, Transpose:=False)
        Globals.ThisAddIn.Application.Application.CutCopyMode = False
        Globals.ThisAddIn.Application.Columns(addedfield_growthfactor_address + ":" + addedfield_growthfactor_address & "").Select()
        Globals.ThisAddIn.Application.Selection.Style = "Comma"
        Globals.ThisAddIn.Application.Range("A2").Select()
        ' Keeps the column letters in a form-level field for other code of this class.
        ' Add_ChangeFactor does not set this field.
        GFAddr = addedfield_growthfactor_address
        Exit Sub
    End Sub

    ''' <summary>
    ''' Same steps as Add_GrowthFactor, but it writes a percentage change: row 2 gets 0 and each
    ''' later row gets the percent change from the previous row's total.
    ''' </summary>
    Private Sub Add_ChangeFactor()

        Dim AddtionalColName As String = Nothing
        Dim ToatlColAddr As Integer = 0
        Dim LastColPosition As Integer = 0
        ToatlColAddr = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        LastColPosition = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
        Dim LastColumnNo As Integer = 0

        For RowCount = LastColPosition To 1 Step -1
            Dim IntVal As Integer = LastColPosition + 1
            Dim LastColTotStr As String = "Total_" + SelectedNumericFld + ""
            If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, RowCount).Value = LastColTotStr Then
                LastColumnNo = RowCount - IntVal
            End If
        Next
        Try
            ' The header differs from the growth-factor column, so both columns can be added to
            ' the same sheet.
            AddtionalColName = GlobalVariable1.CheckListOfFieldName("GrowthRate%")
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastColPosition + 1).Value = AddtionalColName
        Catch ex As Exception
        End Try
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        Globals.ThisAddIn.Application.Selection.Find(What:=AddtionalColName & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt _
            :=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:= _
            XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
        Dim addedfield_growthfactor_address As String
        addedfield_growthfactor_address = Globals.ThisAddIn.Application.Selection.Address
        addedfield_growthfactor_address = GlobalVariable1.REMOVEALPHA(addedfield_growthfactor_address)
        Globals.ThisAddIn.Application.Range(addedfield_growthfactor_address + "2").Select()
        Globals.ThisAddIn.Application.Columns(addedfield_growthfactor_address + ":" + addedfield_growthfactor_address + "").EntireColumn.AutoFit()
        With Globals.ThisAddIn.Application.Selection
            .Style = "Comma"
            .HorizontalAlignment = XlHAlign.xlHAlignRight
            .VerticalAlignment = XlVAlign.xlVAlignTop
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = XlReadingOrder.xlContext
            .MergeCells = False
        End With
        ' The first data row has no earlier value, so its change is 0 percent.
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "0"
        Globals.ThisAddIn.Application.Range(addedfield_growthfactor_address + "3").Select()
        ' Example: 200 in the row above and 250 in this row gives (250 - 200) * 100 / 200 = 25.
        Dim GFformula As String = "=(RC[" & LastColumnNo & "]" + "-R[-1]C[" & LastColumnNo & "])*100/R[-1]C[" & LastColumnNo & "]"
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = GFformula
        Globals.ThisAddIn.Application.Range(addedfield_growthfactor_address + "3").Select()
        Try
            Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range(addedfield_growthfactor_address + "3" & ":" & addedfield_growthfactor_address + "" & ToatlColAddr & ""))
        Catch ex As Exception

        End Try
        Globals.ThisAddIn.Application.Range(addedfield_growthfactor_address + "3" & ":" & addedfield_growthfactor_address + "" & ToatlColAddr & "").Select()
        Globals.ThisAddIn.Application.Range(addedfield_growthfactor_address + "1").Select()
        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()
        Globals.ThisAddIn.Application.Selection.Copy()
        Globals.ThisAddIn.Application.Range(addedfield_growthfactor_address + "1").Select()
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=XlPasteSpecialOperation.xlPasteSpecialOperationNone, SkipBlanks:= _
           False, Transpose:=False)
        Globals.ThisAddIn.Application.Application.CutCopyMode = False
        Globals.ThisAddIn.Application.Columns(addedfield_growthfactor_address + ":" + addedfield_growthfactor_address & "").Select()
        Globals.ThisAddIn.Application.Selection.Style = "Comma"
        Globals.ThisAddIn.Application.Range("A2").Select()
        Exit Sub

    End Sub
    Private Sub GroupByValidation()
        Dim dtNullGroup As System.Data.DataTable = New System.Data.DataTable()
        Dim GroupValuecnt = 0
        Dim distinctvaltable = New System.Data.DataTable
        Dim Cn As OleDbConnection
        ' In demo mode the query runs against the Access file at a fixed path. Otherwise it runs
        ' against the workbook in GlobalVariable1.s, whose first row supplies the column names
        ' (HDR=YES).
        If GlobalVariable1.gREeCAATDemo = True Then
            Cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            Cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        ' Open happens before the Try, so the Finally only closes a connection that opened
        ' successfully.
        Cn.Open()
        Try

        Dim Cmd As OleDbCommand = New OleDbCommand
        Dim Dr As OleDbDataReader
        Dim GroupVal As String = Nothing


        ' Each pass overwrites GroupVal, so only the last checked field is queried.
        For i As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1 Step 1
            GroupVal = lstGrpSelFlds.CheckedItems(i).ToString
        Next

        ' Results are not added to earlier ones, because the shared list is emptied first.
        GroupVal_Array.Clear()

        Dim strsql_SumTot As String
        Dim ReCustom_strsql As String = Nothing
        strsql_SumTot = Nothing

        ' Both branches select the distinct values of the field and differ only in parentheses.
        ' gReActualcond is appended as-is, so it must be a complete clause or empty.
        If GlobalVariable1.gCFDate.Contains(GlobalVariable1.gReMinVal) Then
            ReCustom_strsql = "Select distinct [" & GroupVal & "] from [" & GlobalVariable1.tabname & "] " & GlobalVariable1.gReActualcond & " "
        Else
            ReCustom_strsql = "Select distinct ([" & GroupVal & "]) from [" & GlobalVariable1.tabname & "] " & GlobalVariable1.gReActualcond & " "
        End If

        Cmd = New OleDbCommand(ReCustom_strsql, Cn)
        Dr = Cmd.ExecuteReader()
        While (Dr.Read = True)
            Dim Group_Val_str As String
            If Dr.Item(0) Is DBNull.Value Then
                ' Null values are kept as the text of two single quotes rather than skipped, so
                ' every distinct value, null included, has an entry.
                GroupVal_Array.Add("''")
            Else
                Group_Val_str = Dr.Item(0).ToString
                GroupVal_Array.Add(Group_Val_str)
            End If
        End While
        Dr.Close()
        Finally
            ' Closing here frees the connection even when the query or the read throws.
            Cn.Close()
        End Try
    End Sub

End Class
