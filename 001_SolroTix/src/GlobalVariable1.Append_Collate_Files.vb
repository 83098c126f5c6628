' Builds a new worksheet that gathers rows from several sheets or tables, each read as an ADODB
' recordset through a Jet query. Option Compare Text makes every string "=" below
' case-insensitive, including the sheet-name skips and the Rowwise and GFName tests. Each entry
' point queries a primary table first and stops with a message if nothing comes back. Otherwise it
' adds and names a sheet, then loops over a shared list of secondary tables, re-querying each with
' gReActualcond appended. Append_WS_Name is set before each writer call, and every entry point
' returns the last SQL it built.
Option Compare Text

Imports System
Imports System.Security.Cryptography
Imports System.Windows
Imports ADODB
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports SolroTix.DatabaseConnection
Imports System.Drawing
Imports SolroTix.EditFileNameForm
Imports SolroTix.GlobalVariable
Imports SolroTix.GlobalVariable.FileAttributes
Imports SolroTix.Constants
Imports SolroTix.Translation_Functions
Imports System.Net.Http.Headers
Imports System.Net.Http
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports System.Data.OleDb

Partial Public Class GlobalVariable1

#Region "Append files"

    Public Shared Function Con_AppendFiles()
        Dim rst As ADODB.Recordset
        Dim sSQL As String
        ' The active sheet's name becomes the primary table. It is wrapped as [name$] below, the
        ' Jet form for addressing a worksheet.
        tabname = Globals.ThisAddIn.Application.ActiveSheet.Name


        sSQL = "SELECT * FROM [" & tabname & "$]"
        GFName = "AppendFiles"
        rst = GetContentFromDB123Jet(s, sSQL)

        ' An ADODB recordset with both BOF and EOF true has no rows, so no sheet is added and the
        ' returned SQL is the primary query.
        If rst.BOF And rst.EOF Then
            MessageBox.Show("No Records met the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else

            ' The new sheet goes after objWorkBook.Sheets(AVSheet) and becomes the active sheet
            ' that the naming and writer calls below act on.
            Dim addedSheet = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

            Dim GWbk As String
            ' The current millisecond (0 to 999) is appended to the name. If renaming fails, the
            ' exception is swallowed and the sheet keeps its default name.
            GWbk = GFName & "_" & DateTime.Now.Millisecond()
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = GWbk
            Catch ex As Exception

            End Try

            ' The primary recordset is passed to NewSheet, and each later recordset to NewSheet1.
            Append_WS_Name = tabname.Trim("$"c)
            NewSheet(rst)

            Dim AppendAryCount As Integer = MulAryLstShtName.Count - 1

            For Qr As Integer = 0 To AppendAryCount

                Dim Append_SecSheet As String = Nothing
                Append_SecSheet = MulAryLstShtName.Item(Qr).ToString()

                ' The primary sheet is skipped so its rows are not added twice. Under Option
                ' Compare Text, "Data" and "DATA" count as equal here.
                If tabname = Append_SecSheet Then
                    Continue For
                End If
                ' Only these secondary queries carry gReActualcond; the primary query above has no
                ' condition.
                sSQL = "SELECT * FROM [" & Append_SecSheet & "$] " & gReActualcond & ""

                rst = GetContentFromDB123Jet(s, sSQL)

                ' Strips a trailing "$" from the list entry, so "Sales$" is written as "Sales".
                Append_WS_Name = MulAryLstShtName.Item(Qr).Trim("$")

                NewSheet1(rst)

            Next
        End If
        Return sSQL
    End Function

    Public Shared Function AppendFiles1() As String

        Dim irsTB As Object
        Dim sSQL As String

        ' tabname is placed inside the brackets as given, and only the gReSecFld columns are
        ' selected. The primary query reads the active workbook's FullName, while the loop below
        ' reads s.
        sSQL = "select " & gReSecFld & " FROM [" & tabname & "]"
        GFName = "AppendFiles"
        irsTB = GetContentFromDB123Jet(Globals.ThisAddIn.Application.ActiveWorkbook.FullName, sSQL)

        If irsTB.BOF And irsTB.EOF Then
            MessageBox.Show("No Records met the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else

            ' Passing the sheet as the second argument of Worksheets.Add places the new sheet
            ' after Sheets(PriName).
            Dim addedSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(PriName))
            Dim GWbk As String
            GWbk = GFName & CountValue(GFName)
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = GWbk
            Catch ex As Exception
                ' If the CountValue-based name is rejected, the current second (0 to 59) is
                ' appended and the rename is tried once more, outside the Try.
                Globals.ThisAddIn.Application.ActiveSheet.Name = GWbk & "_" & DateTime.Now.Second()
            End Try

            Append_WS_Name = tabname.Trim("$"c)
            NewSheet(irsTB)

            Dim AppendAryCount As Integer = AppendSecTblList.Count - 1

            ' This loop does not compare entries with tabname, so every entry of AppendSecTblList
            ' is queried and written.
            For Qr As Integer = 0 To AppendAryCount
                sSQL = "select " & gReSecFld & " FROM [" & AppendSecTblList.Item(Qr).ToString() & "] " & gReActualcond & ""

                irsTB = GetContentFromDB123Jet(s, sSQL)

                Append_WS_Name = AppendSecTblList.Item(Qr).Trim("$")

                NewSheet1(irsTB)

            Next
        End If
        Return sSQL
    End Function

    Public Shared Function Multi_TB_AppendFiles() As String


        Dim irsTB As Object
        Dim sSQL As String
        Dim fTB As String = Nothing

        sSQL = "select " & gReSecFld & " FROM [" & tabname & "]"
        ' The primary table name is kept in fTB so the loop can skip it.
        fTB = tabname
        GFName = "AppendFiles"

        irsTB = GetContentFromDB123Jet(Globals.ThisAddIn.Application.ActiveWorkbook.FullName, sSQL)

        If irsTB.BOF And irsTB.EOF Then
            MessageBox.Show("No Records met the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else

            ' The new sheet is added after the last sheet, at index Sheets.Count.
            Dim addedSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.Sheets.Count))


            Dim GWbk As String
            GWbk = GFName & CountValue(GFName)


            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = GWbk
            Catch ex As Exception
                Globals.ThisAddIn.Application.ActiveSheet.Name = GWbk & "_" & DateTime.Now.Second()
            End Try

            Append_WS_Name = tabname.Trim("$"c)

            NewSheet(irsTB)


            Dim AppendAryCount As Integer = AppendSecTblList.Count - 1

            For Qr As Integer = 0 To AppendAryCount

                ' An entry equal to the primary table, compared case-insensitively, is skipped to
                ' avoid appending it twice.
                If AppendSecTblList.Item(Qr).ToString = fTB Then
                    Continue For
                End If
                sSQL = "select " & gReSecFld & " FROM [" & AppendSecTblList.Item(Qr).ToString() & "] " & gReActualcond & ""

                irsTB = GetContentFromDB123Jet(s, sSQL)

                Append_WS_Name = AppendSecTblList.Item(Qr).Trim("$")

                NewSheet1(irsTB)

            Next
        End If
        Return sSQL
    End Function

    Public Shared Function TB_AppendFiles() As String

        Dim irsTB As ADODB.Recordset
        Dim sSQL As String

        sSQL = "select " & gReSecFld & " FROM [" & tabname & "]"
        GFName = "AppendFiles"

        ' Both the primary and secondary queries read TB_FilePath through the _TB variant of the
        ' query helper.
        irsTB = GetContentFromDB123Jet_TB(TB_FilePath, sSQL)

        If irsTB.BOF And irsTB.EOF Then
            MessageBox.Show("No Records met the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else


            Dim addedSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.Sheets.Count))
            Dim GWbk As String
            GWbk = GFName & CountValue(GFName)
            Try

                Globals.ThisAddIn.Application.ActiveSheet.Name = GWbk
            Catch ex As Exception

            End Try
            Append_WS_Name = tabname.Trim("$"c)
            NewSheet(irsTB)

            Dim AppendAryCount As Integer = AppendSecTblList.Count - 1


            For Qr As Integer = 0 To AppendAryCount
                Dim sec_AppendTB As String = Nothing
                sec_AppendTB = AppendSecTblList.Item(Qr).ToString()

                ' This skip compares the raw entry, with any "$", against tabname before the name
                ' is normalised.
                If sec_AppendTB = tabname Then
                    Continue For
                End If
                ' The name is normalised so it can be matched against TB_ShtName. For example,
                ' "Trial_Bal-2$" becomes "Trial Bal 2". Entries not found in TB_ShtName are
                ' skipped silently.
                sec_AppendTB = sec_AppendTB.Trim("$"c)

                sec_AppendTB = sec_AppendTB.Replace("-", " ")

                sec_AppendTB = sec_AppendTB.Replace("_", " ")


                If TB_ShtName.Contains(sec_AppendTB) Then

                    ' The query still uses the unmodified entry from AppendSecTblList; the
                    ' normalised form is used only for the match.
                    sSQL = "select " & gReSecFld & " FROM [" & AppendSecTblList.Item(Qr).ToString() & "] " & gReActualcond & ""

                    irsTB = GetContentFromDB123Jet_TB(TB_FilePath, sSQL)

                    Append_WS_Name = AppendSecTblList.Item(Qr).Trim("$")

                    NewSheet1(irsTB)
                End If
            Next
        End If
        Return sSQL
    End Function
    Public Shared Function Collate() As String
        Dim irsTB As ADODB.Recordset
        Dim sSQL As String

        sSQL = "select " & gReSecFld & " FROM [" & tabname & "]"
        GFName = "Collate"
        ' Here the primary recordset is used only for the empty check. No NewSheet call follows,
        ' so every row on the new sheet comes from the loop.
        irsTB = GetContentFromDB123Jet(s, sSQL)

        If irsTB.BOF And irsTB.EOF Then
            MessageBox.Show("No Records met the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else


            Dim newSheet = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
            Dim GWbk As String
            GWbk = GFName & CountValue(GFName)
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = GWbk
            Catch ex As Exception

            End Try

            Append_WS_Name = tabname.Trim("$"c)

            Dim AppendAryCount As Integer = AppendSecTblList.Count - 1
            ' The loop has no skip, so an entry equal to tabname is collated like any other.
            For Qr As Integer = 0 To AppendAryCount
                sSQL = "select " & gReSecFld & " FROM [" & AppendSecTblList.Item(Qr).ToString() & "] " & gReActualcond & ""
                irsTB = GetContentFromDB123Jet(s, sSQL)
                Append_WS_Name = AppendSecTblList.Item(Qr).Trim("$")
                Collate_NewSheet1(irsTB)
            Next
        End If
        Return sSQL
    End Function


    ''' <summary>
    ''' Appends one recordset beside or below the current used range of the active sheet and labels
    ''' the block with Append_WS_Name. It returns 0, or -1 if any step throws. A Rowwise value other
    ''' than Yes or No writes nothing and still returns 0.
    ''' </summary>
    Public Shared Function Collate_NewSheet1(recordset As Object) As Object
        Try
            If Rowwise = "Yes" Then
                ' This gives the last used row. For a used range starting at row 1 with 5 rows, 1
                ' + 5 - 1 = 5, so data goes to row 6.
                Dim lastRecord As Object = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
                Dim NumberOfFields As Integer = recordset.Fields.Count
                Dim intTotalNumberOfRecord As Integer = recordset.recordcount

                If GFName = "Collate" Then
                    ' Takes the major version before the first "." of Application.Version, so
                    ' "16.0" yields 16. The copy happens only when that number is above 8.
                    If Val(Mid(Globals.ThisAddIn.Application.Version, 1, InStr(1, Globals.ThisAddIn.Application.Version, ".", vbTextCompare) - 1)) > 8.0 Then
                        ' Data starts in column 2 because column 1 of the first pasted row
                        ' receives the source label. Only that one cell is labelled, not every
                        ' row.
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(lastRecord + 1, 2).CopyFromRecordset(recordset)
                        Globals.ThisAddIn.Application.ActiveSheet.cells(lastRecord + 1, 1).value = Append_WS_Name
                    End If

                End If

                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            ElseIf Rowwise = "No" Then
                ' Column-wise mode finds the last used column instead. A range starting at column
                ' 1 with 3 columns gives 3, so the block starts in column 4.
                Dim lastRecord As Object = Globals.ThisAddIn.Application.ActiveSheet.usedrange.column + Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count - 1
                Dim NumberOfFields As Integer = recordset.Fields.Count
                Dim intTotalNumberOfRecord As Integer = recordset.recordcount

                If GFName = "Collate" Then
                    If Val(Mid(Globals.ThisAddIn.Application.Version, 1, InStr(1, Globals.ThisAddIn.Application.Version, ".", vbTextCompare) - 1)) > 8.0 Then
                        ' Data starts at row 2 because row 1 of the new column holds the label.
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(2, lastRecord + 1).CopyFromRecordset(recordset)
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, lastRecord + 1).value = Append_WS_Name
                    End If

                End If

                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            End If

            Return (0)
        Catch ex As Exception
            Return (-1)
        End Try
    End Function

#End Region

End Class
