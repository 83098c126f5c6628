' Writes recordset results into the active Excel worksheet and builds SQL text for a two-table
' comparison query. T_NewSheet fills a sheet from row 1, T_NewSheet1 appends a block below the
' used range, and both switch on the shared GFName: in Consolidate mode data shifts one column
' right and column A gets Append_WS_Name. AuthorisationCheck returns SQL chosen by the operator in
' gReintFld and sets GFName to "AuthenticationCheck", so later sheet writes take the
' non-Consolidate path. Option Compare Text makes the string comparisons, including the GFName
' tests, case-insensitive.
Option Compare Text
Imports Microsoft.Office.Interop
Imports WINCER_PF.WINCER_PF
Partial Public Class GlobalVariable1
    Public Shared Function T_NewSheet(ByVal recordset) 'Function to add new sheet depending on recordset
        Dim i, cols As Integer
        Dim varnam As String
        Dim NewRows As Integer
        Dim ValueWS As String

        Try
            ValueWS = ""
            ValueWS = "WorkSheetName"
            ' Every write here targets ActiveSheet, so the intended sheet must be active before
            ' the call.
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            cols = recordset.Fields.Count
            ' Column A is reserved for the sheet name, so for i from 2 to cols+1 the field index
            ' is i-2; with 3 fields, columns B, C, D get fields 0, 1, 2.
            If GFName = "Consolidate" Then
                NewRows = recordset.recordcount
                For i = 1 To cols + 1
                    If i = 1 Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value = ValueWS
                    Else

                        varnam = recordset.Fields(i - 2).Name
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value = varnam
                    End If
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).font.bold = True
                Next i
                ' The major version is the text before the first dot of Application.Version, so
                ' "16.0" gives 16; only versions above 8 get data pasted, otherwise the sheet
                ' keeps just its header row.
                If Val(Mid(Globals.ThisAddIn.Application.Version, 1, InStr(1, Globals.ThisAddIn.Application.Version, ".", vbTextCompare) - 1)) > 8 Then
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(2, 2).CopyFromRecordset(recordset)
                    ' Rows 2 to NewRows+1 match the rows the paste filled from row 2; a record
                    ' count of zero or less writes no labels.
                    For i = 1 To NewRows
                        Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).value = Append_WS_Name
                    Next i
                Else
                End If
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Else
                For i = 1 To cols
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value = recordset.Fields(i - 1).Name
                Next i
                If Val(Mid(Globals.ThisAddIn.Application.Version, 1, InStr(1, Globals.ThisAddIn.Application.Version, ".", vbTextCompare) - 1)) > 8 Then
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(2, 1).CopyFromRecordset(recordset)
                Else
                End If
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            End If
        Catch ex As Exception
            ' Throw without an argument keeps the original stack trace, and 0 is returned only on
            ' success.
            Throw
        End Try
        T_NewSheet = 0
    End Function
    Public Shared Function T_NewSheet1(ByVal recordset) 'Function to add new sheet depending on recordset only for consolidate query
        Dim i, cols, NewRows As Integer
        Dim Rows As Object
        ' New blocks start directly below this count, so a 5-row used range puts the next block at
        ' row 6.
        Rows = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count()
        cols = recordset.Fields.Count
        NewRows = recordset.recordcount
        ' Consolidate blocks carry no header row and line up only under the header T_NewSheet
        ' wrote with the same field order; with Rows 5 and 3 records, data fills B6 onward and
        ' A6:A8 get Append_WS_Name.
        If GFName = "Consolidate" Then
            If Val(Mid(Globals.ThisAddIn.Application.Version, 1, InStr(1, Globals.ThisAddIn.Application.Version, ".", vbTextCompare) - 1)) > 8 Then
                Globals.ThisAddIn.Application.ActiveSheet.Cells((Rows + 1), 2).CopyFromRecordset(recordset)
                ' Colour index 17 in column A marks the first row of each appended block.
                Globals.ThisAddIn.Application.ActiveSheet.cells((Rows + 1), 1).Interior.ColorIndex = 17
                For i = 1 To NewRows
                    Globals.ThisAddIn.Application.ActiveSheet.cells((Rows + i), 1).value = Append_WS_Name
                Next i
            Else
            End If
        Else
            ' Outside Consolidate each block repeats its field names at row Rows+1, with data one
            ' row lower.
            For i = 1 To cols
                Globals.ThisAddIn.Application.ActiveSheet.Cells((Rows + 1), i).Value = recordset.Fields(i - 1).Name
            Next i
            If Val(Mid(Globals.ThisAddIn.Application.Version, 1, InStr(1, Globals.ThisAddIn.Application.Version, ".", vbTextCompare) - 1)) > 8 Then
                Globals.ThisAddIn.Application.ActiveSheet.Cells((Rows + 2), 1).CopyFromRecordset(recordset)
                Globals.ThisAddIn.Application.ActiveSheet.cells((Rows + 1), 1).Interior.ColorIndex = 17
            Else
            End If
        End If
        T_NewSheet1 = 0
    End Function
    Public Shared Function AuthorisationCheck() As String
        Dim strSQL As String = Nothing
        ' An operator not listed leaves strSQL as Nothing, which is what gets returned.
        Select Case gReintFld
            ' = and <> build identical text: a distinct cross join filtered only by gRePeriodType,
            ' with no difference column.
            Case "="
                Dim sub_str As String = Replace(gReIncrVal, ",sf." & gReSecFld & " as Sec_" & gReSecFld, Nothing, 1, -1, vbTextCompare)
                strSQL = "select distinct pf.*,sf.* from [" & tabname & "] pf,[" & setabname & "] sf where " & gRePeriodType & " "
            Case ">"
                ' Comparing a String with = Nothing is true for both Nothing and an empty string,
                ' so an empty first field also skips the difference column.
                If gReFirstFld = Nothing Then
                    strSQL = "Select distinct pf.*,sf.* FROM [" & tabname & "] pf , [" & setabname & "] sf where " & gRePeriodType
                Else
                    ' Fields Amt and Limit give [Amt_Is_More_Than_Limit_By] = pf.[Amt]-sf.[Limit],
                    ' positive when pf exceeds sf.
                    strSQL = "Select distinct pf.*,sf.*,pf.[" & gReFirstFld & "]-sf.[" & gReSecFld & "] AS [" & gReFirstFld & "_Is_More_Than_" & gReSecFld & "_By] FROM [" & tabname & "] pf , [" & setabname & "] sf where " & gRePeriodType
                End If
            Case ">="
                If gReFirstFld = Nothing Then
                    ' From >= on, the select list is gReIncrVal instead of pf.*,sf.*, and DISTINCT
                    ' is not applied.
                    strSQL = "Select " & gReIncrVal & " FROM [" & tabname & "] pf ,[" & setabname & "] sf Where " & gRePeriodType
                Else
                    strSQL = "Select " & gReIncrVal & ",pf.[" & gReFirstFld & "]-sf.[" & gReSecFld & "] AS [" & gReFirstFld & "_Is_MoreOrEQ_Than_" & gReSecFld & "_By] FROM [" & tabname & "] pf ,[" & setabname & "] sf Where " & gRePeriodType
                End If
            Case "<"
                If gReFirstFld = Nothing Then
                    strSQL = "Select " & gReIncrVal & " FROM [" & tabname & "] pf ,[" & setabname & "] sf Where " & gRePeriodType
                Else
                    ' For < and <= the subtraction is reversed, second minus first, so the column
                    ' is positive when pf falls below sf.
                    strSQL = "Select " & gReIncrVal & ",sf.[" & gReSecFld & "]-pf.[" & gReFirstFld & "] AS [" & gReFirstFld & "_Is_Less_Than_" & gReSecFld & "_By]  FROM [" & tabname & "] pf ,[" & setabname & "] sf Where " & gRePeriodType
                End If
            Case "<="
                If gReFirstFld = Nothing Then
                    strSQL = "Select " & gReIncrVal & " FROM [" & tabname & "] pf ,[" & setabname & "] sf Where " & gRePeriodType
                Else
                    strSQL = "Select " & gReIncrVal & ",sf.[" & gReSecFld & "]-pf.[" & gReFirstFld & "] AS [" & gReFirstFld & "_Is_LessOrEq_Than_" & gReSecFld & "_By] FROM [" & tabname & "] pf ,[" & setabname & "] sf Where " & gRePeriodType
                End If
            Case "<>"
                Dim sub_str As String = Replace(gReIncrVal, ",sf." & gReSecFld & " as Sec_" & gReSecFld, Nothing, 1, -1, vbTextCompare)
                strSQL = "select distinct pf.*,sf.* from [" & tabname & "] pf,[" & setabname & "] sf where " & gRePeriodType & " "
        End Select
        ' Set after every branch, this ends any Consolidate mode, so the sheet writers use their
        ' plain layout for this query's results.
        GFName = "AuthenticationCheck"
        Return strSQL
    End Function


End Class
