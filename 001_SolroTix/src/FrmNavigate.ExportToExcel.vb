' Exports the current result table to a new worksheet in the active workbook, shaped as a
' formatted report. ExportToExcel reads the shared GlobalVariable1 state: cDs.Tables(0) holds the
' data and GFName selects the sheet-name key and the formatting branches. It binds the table to
' DataGridView1 and adds a worksheet, which becomes the active sheet. It then names that sheet
' through ListOfSheetNames and records the name in AryClassifyFld and AryClassifyDel. Headers are
' written into row 1 and the data is pasted from the grid through the clipboard, followed by
' alignment and number styles. Finally the form closes and EnableDisableMenuAfterExcelView runs,
' so cDs and GFName must be set before the call. Option Compare Text makes every = and <> string
' test in the file case-insensitive, but not String.Contains.
Option Compare Text
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports System.Math
Imports System.Threading
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Security.Cryptography
Imports SolroTix.ExtensionMethods
Partial Public Class FrmNavigate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every cell-level Excel call below works on Application.ActiveSheet, which is the sheet added
    ''' further down. The method therefore relies on nothing changing the active sheet between that
    ''' Add and the end of the method.
    ''' </summary>
    Public Sub ExportToExcel()

        ' With alerts and screen updating off, the many Select calls below run without dialogs or
        ' repainting. This method does not turn either setting back on, including on the early
        ' exit for an empty grid.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            ' Any exception from NumericSettings is swallowed, so the export goes ahead whether or
            ' not that call succeeds.
            Call NumericSettings(2, False)
        Catch ex As Exception

        End Try

        ' Only these function names bind cDs.Tables(0) to the grid here. For any other GFName the
        ' grid keeps the data source it already has, and the row check below tests that data.
        ' Because Or does not short-circuit, every comparison is evaluated, and Option Compare
        ' Text makes each one case-insensitive.
        If GlobalVariable1.GFName = "JoinAndCompute2Files" Or GlobalVariable1.GFName = "JoinAndComputeMultipleFiles" Or GlobalVariable1.GFName = "TrendLine" Or GlobalVariable1.GFName = "Aging_TwoFld" Or GlobalVariable1.GFName = "SDate" Or GlobalVariable1.GFName = "SCharacter" Or GlobalVariable1.GFName = "SNumeric" Or GlobalVariable1.GFName = "TopLastRecord" Or GlobalVariable1.GFName = "ABCD Analysis Two" Or GlobalVariable1.GFName = "ABCD Analysis Single" Or GlobalVariable1.GFName = "ABC Analysis Sum" Or GlobalVariable1.GFName = "ABC Analysis" Or GlobalVariable1.GFName = "Pareto Analysis Two" Or GlobalVariable1.GFName = "Pareto Analysis" Or GlobalVariable1.GFName = "Aging" Or GlobalVariable1.GFName = "MIS" Or GlobalVariable1.GFName = "Classify" Or GlobalVariable1.GFName = "Outliers" Or GlobalVariable1.GFName = "MVF" Or GlobalVariable1.GFName = "RSF" Or GlobalVariable1.GFName = "CharacterAnalysis" Or GlobalVariable1.GFName = "ExceptionReport" Or GlobalVariable1.GFName = "NumberAnalysis" Or GlobalVariable1.GFName = "FindAllFromFields" Or GlobalVariable1.GFName = "SmartSearchByRows" Or GlobalVariable1.GFName = "ValidateDate" Or GlobalVariable1.GFName = "Extract Email ID" Or GlobalVariable1.GFName = "Validate Email ID" Or GlobalVariable1.GFName = "Validate Domain" Then


            ' An empty result table is not bound, so the grid keeps its previous rows. The
            ' RowCount test below then decides whether the export stops.
            If GlobalVariable1.cDs.Tables(0).Rows.Count <> 0 Then
                ' DoubleBuffered comes from the imported SolroTix.ExtensionMethods module and is
                ' applied to the grid before the new source is bound.
                DataGridView1.DoubleBuffered(True)
                Try
                    DataGridView1.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                Catch ex As Exception
                    ' Col is late-bound here, so fillweight is resolved at run time. With a weight
                    ' of 1 per column, 700 columns add up to 700 rather than 70000, which lets the
                    ' retry bind.
                    For Each Col In DataGridView1.Columns
                        Col.fillweight = 1
                    Next
                    ' The retry sits outside any Try, so a second binding failure propagates to
                    ' the caller.
                    DataGridView1.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                End Try

            End If
        End If
        ' i indexes grid rows and J indexes columns. J is reused by the header loop, the data loop
        ' and the Double-column loop.
        Dim i As Integer
        Dim J As Integer

        ' The export stops here before any worksheet is added, so an empty result never leaves a
        ' blank sheet behind.
        If DataGridView1.RowCount = 0 Then
            ' A TrendLine run with no rows exits without a message. Every other function shows the
            ' information box first.
            If GlobalVariable1.GFName = "TrendLine" Then

            Else
                MessageBox.Show("No Records meet the set Criteria", "obriVo", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Exit Sub

        End If

        Dim ws As Object
        ' Worksheets.Add takes (Before, After), and only After is given. For GSTRMatching the
        ' sheet goes after the last sheet, whose index is the application's active-workbook sheet
        ' count. For every other function it goes directly after the current active sheet. In both
        ' cases Excel makes the new sheet active.
        If GlobalVariable1.GFName = "GSTRMatching" Then
            ws = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.Sheets.Count))
        Else
            ws = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
        End If

        ' Each branch builds a lookup key s, passes it to ListOfSheetNames, renames the active
        ' sheet to the result and adds that name to both AryClassifyFld and AryClassifyDel. A
        ' failure at any step leaves Excel's default sheet name and skips the list updates. Some
        ' branches have their own Try and the rest fall into the outer Try, and in either case the
        ' export continues.
        Try
            ' The first matching ElseIf wins, so ValidateDate is handled here with gReIncrVal as
            ' its key. That value is converted to String implicitly.
            If GlobalVariable1.GFName = "ValidateDate" Then
                Dim s As String
                ' gReIncrVal is assigned to a String here, so the key depends on how that shared
                ' value converts to text.
                s = GlobalVariable1.gReIncrVal
                Dim SheetName As String
                Try
                    SheetName = GlobalVariable1.ListOfSheetNames(s)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    GlobalVariable1.AryClassifyFld.Add(SheetName)
                    GlobalVariable1.AryClassifyDel.Add(SheetName)
                Catch
                End Try

            ElseIf GlobalVariable1.GFName = "CharacterAnalysis" Then
                Dim s As String
                s = "CharAnalysis_Sampling"
                Dim SheetName As String
                Try
                    SheetName = GlobalVariable1.ListOfSheetNames(s)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    GlobalVariable1.AryClassifyFld.Add(SheetName)
                    GlobalVariable1.AryClassifyDel.Add(SheetName)
                Catch
                End Try

            ElseIf GlobalVariable1.GFName = "ExceptionReport" Then
                Dim s As String
                s = "Exceptions_Sampling"
                Dim SheetName As String
                Try
                    SheetName = GlobalVariable1.ListOfSheetNames(s)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    GlobalVariable1.AryClassifyFld.Add(SheetName)
                    GlobalVariable1.AryClassifyDel.Add(SheetName)
                Catch
                End Try

            ElseIf GlobalVariable1.GFName = "NumberAnalysis" Then
                Dim s As String
                s = "NumAnalysis_Sampling"
                Dim SheetName As String
                Try
                    SheetName = GlobalVariable1.ListOfSheetNames(s)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    GlobalVariable1.AryClassifyFld.Add(SheetName)
                    GlobalVariable1.AryClassifyDel.Add(SheetName)
                Catch
                End Try

            ElseIf GlobalVariable1.GFName = "FindAllFromFields" Then
                Dim s As String
                s = "FindAllFromFields_Sampling"
                Dim SheetName As String
                Try
                    SheetName = GlobalVariable1.ListOfSheetNames(s)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    GlobalVariable1.AryClassifyFld.Add(SheetName)
                    GlobalVariable1.AryClassifyDel.Add(SheetName)
                Catch
                End Try

            ElseIf GlobalVariable1.GFName = "SmartSearchByRows" Then
                Dim s As String
                s = "SmartSearchByRows_Sampling"
                Dim SheetName As String
                Try
                    SheetName = GlobalVariable1.ListOfSheetNames(s)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    GlobalVariable1.AryClassifyFld.Add(SheetName)
                    GlobalVariable1.AryClassifyDel.Add(SheetName)
                Catch
                End Try
            ElseIf GlobalVariable1.GFName = "Outliers" Then
                ' Outliers picks between two keys depending on whether TrendLineStatus is set, so
                ' the same function can produce two differently named sheets.
                If GlobalVariable1.TrendLineStatus Then
                    Dim s As String
                    s = "ExtractedData_Outliers"
                    Dim SheetName As String
                    Try
                        SheetName = GlobalVariable1.ListOfSheetNames(s)
                        Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                        GlobalVariable1.AryClassifyFld.Add(SheetName)
                        GlobalVariable1.AryClassifyDel.Add(SheetName)
                    Catch
                    End Try
                Else
                    Dim s As String
                    s = "Outliers_Details"
                    Dim SheetName As String
                    Try
                        SheetName = GlobalVariable1.ListOfSheetNames(s)
                        Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                        GlobalVariable1.AryClassifyFld.Add(SheetName)
                        GlobalVariable1.AryClassifyDel.Add(SheetName)
                    Catch
                    End Try
                End If

            ElseIf GlobalVariable1.GFName = "RSF" Then
                Dim s As String
                s = "ExtractedData_RSF"
                Dim SheetName As String
                Try
                    SheetName = GlobalVariable1.ListOfSheetNames(s)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    GlobalVariable1.AryClassifyFld.Add(SheetName)
                    GlobalVariable1.AryClassifyDel.Add(SheetName)
                Catch
                End Try

            ElseIf GlobalVariable1.GFName = "MVF" Then
                Dim s As String
                s = "ExtractedData_MVF"
                Dim SheetName As String
                Try
                    SheetName = GlobalVariable1.ListOfSheetNames(s)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    GlobalVariable1.AryClassifyFld.Add(SheetName)
                    GlobalVariable1.AryClassifyDel.Add(SheetName)
                Catch
                End Try

            ElseIf GlobalVariable1.GFName = "Classify" Then
                Dim s As String
                ' Classify adds MultipleClassifyShtName to its prefix, which keeps the key
                ' distinct across repeated classify runs that use different names.
                s = "Ext_Classify_" & GlobalVariable1.MultipleClassifyShtName
                Dim SheetName As String
                Try
                    SheetName = GlobalVariable1.ListOfSheetNames(s)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    GlobalVariable1.AryClassifyFld.Add(SheetName)
                    GlobalVariable1.AryClassifyDel.Add(SheetName)
                Catch
                End Try


            ElseIf GlobalVariable1.GFName = "MIS" Then
                Dim s As String
                s = "ExtractedData_MIS"
                Dim SheetName As String
                Try
                    SheetName = GlobalVariable1.ListOfSheetNames(s)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    GlobalVariable1.AryClassifyFld.Add(SheetName)
                    GlobalVariable1.AryClassifyDel.Add(SheetName)
                Catch
                End Try

            ElseIf GlobalVariable1.GFName = "Aging" Then
                Dim s As String
                s = "ExtractedData_Aging"
                Dim SheetName As String
                Try
                    SheetName = GlobalVariable1.ListOfSheetNames(s)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    GlobalVariable1.AryClassifyFld.Add(SheetName)
                    GlobalVariable1.AryClassifyDel.Add(SheetName)
                Catch
                End Try

            ElseIf GlobalVariable1.GFName = "Pareto Analysis" Then
                Dim s As String
                ' These analysis branches take their key from the result table's own name. A table
                ' named Sales, for example, gives the key ExtractedData_Sales, so the key changes
                ' with cDs and not with GFName.
                s = "ExtractedData_" & GlobalVariable1.cDs.Tables(0).TableName
                Dim SheetName As String
                Try
                    SheetName = GlobalVariable1.ListOfSheetNames(s)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    GlobalVariable1.AryClassifyFld.Add(SheetName)
                    GlobalVariable1.AryClassifyDel.Add(SheetName)
                Catch
                End Try

            ElseIf GlobalVariable1.GFName = "Pareto Analysis Two" Then
                Dim s As String
                s = "ExtractedData_" & GlobalVariable1.cDs.Tables(0).TableName
                Dim SheetName As String
                Try
                    SheetName = GlobalVariable1.ListOfSheetNames(s)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    GlobalVariable1.AryClassifyFld.Add(SheetName)
                    GlobalVariable1.AryClassifyDel.Add(SheetName)
                Catch
                End Try

            ElseIf GlobalVariable1.GFName = "ABC Analysis Sum" Then
                Dim s As String
                s = "ExtractedData_" & GlobalVariable1.cDs.Tables(0).TableName
                Dim SheetName As String
                Try
                    SheetName = GlobalVariable1.ListOfSheetNames(s)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    GlobalVariable1.AryClassifyFld.Add(SheetName)
                    GlobalVariable1.AryClassifyDel.Add(SheetName)
                Catch
                End Try

            ElseIf GlobalVariable1.GFName = "ABC Analysis" Then
                Dim s As String
                s = "ExtractedData_" & GlobalVariable1.cDs.Tables(0).TableName
                Dim SheetName As String
                Try
                    SheetName = GlobalVariable1.ListOfSheetNames(s)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    GlobalVariable1.AryClassifyFld.Add(SheetName)
                    GlobalVariable1.AryClassifyDel.Add(SheetName)
                Catch
                End Try

            ElseIf GlobalVariable1.GFName = "ABCD Analysis Two" Then
                Dim s As String
                s = "ExtractedData_" & GlobalVariable1.cDs.Tables(0).TableName
                Dim SheetName As String
                Try
                    SheetName = GlobalVariable1.ListOfSheetNames(s)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    GlobalVariable1.AryClassifyFld.Add(SheetName)
                    GlobalVariable1.AryClassifyDel.Add(SheetName)
                Catch
                End Try

            ElseIf GlobalVariable1.GFName = "ABCD Analysis Single" Then
                Dim s As String
                s = "ExtractedData_" & GlobalVariable1.cDs.Tables(0).TableName
                Dim SheetName As String
                Try
                    SheetName = GlobalVariable1.ListOfSheetNames(s)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    GlobalVariable1.AryClassifyFld.Add(SheetName)
                    GlobalVariable1.AryClassifyDel.Add(SheetName)
                Catch
                End Try

            ElseIf GlobalVariable1.GFName = "TopLastRecord" Then
                Dim s As String
                ' Here the key is built from the function name itself, for example
                ' ExtractedData_SNumeric. It is the same for every run of that function.
                s = "ExtractedData_" & GlobalVariable1.GFName
                Dim SheetName As String
                Try
                    SheetName = GlobalVariable1.ListOfSheetNames(s)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    GlobalVariable1.AryClassifyFld.Add(SheetName)
                    GlobalVariable1.AryClassifyDel.Add(SheetName)
                Catch
                End Try

            ElseIf GlobalVariable1.GFName = "SNumeric" Then
                Dim s As String
                s = "ExtractedData_" & GlobalVariable1.GFName
                Dim SheetName As String
                Try
                    SheetName = GlobalVariable1.ListOfSheetNames(s)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    GlobalVariable1.AryClassifyFld.Add(SheetName)
                    GlobalVariable1.AryClassifyDel.Add(SheetName)
                Catch ex As Exception

                End Try

            ElseIf GlobalVariable1.GFName = "SCharacter" Then
                Dim s As String
                s = "ExtractedData_" & GlobalVariable1.GFName
                Dim SheetName As String
                Try
                    SheetName = GlobalVariable1.ListOfSheetNames(s)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    GlobalVariable1.AryClassifyFld.Add(SheetName)
                    GlobalVariable1.AryClassifyDel.Add(SheetName)
                Catch ex As Exception

                End Try

            ElseIf GlobalVariable1.GFName = "SDate" Then
                Dim s As String
                s = "ExtractedData_" & GlobalVariable1.GFName
                Dim SheetName As String
                Try
                    SheetName = GlobalVariable1.ListOfSheetNames(s)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    GlobalVariable1.AryClassifyFld.Add(SheetName)
                    GlobalVariable1.AryClassifyDel.Add(SheetName)
                Catch ex As Exception

                End Try

            ElseIf GlobalVariable1.GFName = "Aging_TwoFld" Then
                Dim s As String
                s = "ExtractedData_" & GlobalVariable1.GFName
                Dim SheetName As String
                Try
                    SheetName = GlobalVariable1.ListOfSheetNames(s)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    GlobalVariable1.AryClassifyFld.Add(SheetName)
                    GlobalVariable1.AryClassifyDel.Add(SheetName)
                Catch ex As Exception

                End Try

            ElseIf GlobalVariable1.GFName = "TrendLine" Then

                Dim s As String
                ' TrendLine uses one fixed key, so each TrendLine export asks ListOfSheetNames for
                ' the same name.
                s = "Extracted_Range"
                Dim SheetName As String
                Try
                    SheetName = GlobalVariable1.ListOfSheetNames(s)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    GlobalVariable1.AryClassifyFld.Add(SheetName)
                    GlobalVariable1.AryClassifyDel.Add(SheetName)
                Catch ex As Exception

                End Try


            ElseIf GlobalVariable1.GFName = "ValidateDate" Then
                Dim s As String
                s = "ValidateDate"
                Dim SheetName As String
                Try
                    SheetName = GlobalVariable1.ListOfSheetNames(s)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    GlobalVariable1.AryClassifyFld.Add(SheetName)
                    GlobalVariable1.AryClassifyDel.Add(SheetName)
                Catch ex As Exception

                End Try

            ElseIf GlobalVariable1.GFName = "ValidateTotals" Then
                Dim s As String
                s = "ValidateTotals"
                Dim SheetName As String
                Try
                    SheetName = GlobalVariable1.ListOfSheetNames(s)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    GlobalVariable1.AryClassifyFld.Add(SheetName)
                    GlobalVariable1.AryClassifyDel.Add(SheetName)
                Catch ex As Exception

                End Try

            ElseIf GlobalVariable1.GFName = "ValidateDuplicates" Then
                Dim s As String
                s = "ValidateDuplicates"
                Dim SheetName As String
                Try
                    SheetName = GlobalVariable1.ListOfSheetNames(s)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    GlobalVariable1.AryClassifyFld.Add(SheetName)
                    GlobalVariable1.AryClassifyDel.Add(SheetName)
                Catch ex As Exception

                End Try

            ElseIf GlobalVariable1.GFName = "SplitColumn" Then
                Dim s As String
                s = "SplitColumn"
                Dim SheetName As String
                Try
                    SheetName = GlobalVariable1.ListOfSheetNames(s)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    GlobalVariable1.AryClassifyFld.Add(SheetName)
                    GlobalVariable1.AryClassifyDel.Add(SheetName)
                Catch ex As Exception

                End Try

            ElseIf GlobalVariable1.GFName = "ListToDelete" Then
                ' List_Delete and List_Find select the two possible keys. Any other List_To_Delete
                ' value leaves s as Nothing when it reaches the lookup.
                Dim s As String = Nothing
                If GlobalVariable1.List_To_Delete = "List_Delete" Then
                    s = "List_After_Deletion"
                ElseIf GlobalVariable1.List_To_Delete = "List_Find" Then
                    s = "List_Deleted"
                End If

                Dim SheetName As String
                ' This branch and the ones after it, up to QuickSummarise, have no inner Try. A
                ' failed lookup or rename therefore jumps straight to the outer Catch and skips
                ' the list additions.
                SheetName = GlobalVariable1.ListOfSheetNames(s)
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                GlobalVariable1.AryClassifyFld.Add(SheetName)
                GlobalVariable1.AryClassifyDel.Add(SheetName)

                'GSTR_Matching
            ElseIf GlobalVariable1.GFName = "GSTRMatching" Then
                Dim s As String = Nothing
                ' GSTRMatching, Quick Join and the comparison and join functions all take their
                ' key from ShtName, which other code sets before this method runs.
                s = GlobalVariable1.ShtName
                Dim SheetName As String
                SheetName = GlobalVariable1.ListOfSheetNames(s)
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                GlobalVariable1.AryClassifyFld.Add(SheetName)
                GlobalVariable1.AryClassifyDel.Add(SheetName)
            ElseIf GlobalVariable1.GFName = "Quick Join" Then
                Dim s As String
                s = GlobalVariable1.ShtName
                Dim SheetName As String
                SheetName = GlobalVariable1.ListOfSheetNames(s)
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                GlobalVariable1.AryClassifyFld.Add(SheetName)
                GlobalVariable1.AryClassifyDel.Add(SheetName)
            ElseIf GlobalVariable1.GFName = "CompareNColumn" Then
                Dim s As String
                s = GlobalVariable1.ShtName
                Dim SheetName As String
                SheetName = GlobalVariable1.ListOfSheetNames(s)
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                GlobalVariable1.AryClassifyFld.Add(SheetName)
                GlobalVariable1.AryClassifyDel.Add(SheetName)
                ' The final sheet name is copied into CompareNColumn_Sts. Other code can read it
                ' from that shared state after this export.
                GlobalVariable1.CompareNColumn_Sts = SheetName
            ElseIf GlobalVariable1.GFName = "JoinSheets" Then
                Dim s As String
                s = GlobalVariable1.ShtName
                Dim SheetName As String
                SheetName = GlobalVariable1.ListOfSheetNames(s)
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                GlobalVariable1.CompareNColumn_Sts = SheetName
                GlobalVariable1.AryClassifyFld.Add(SheetName)
                GlobalVariable1.AryClassifyDel.Add(SheetName)
            ElseIf GlobalVariable1.GFName = "3_WayMatching_Sec" Then
                Dim s As String
                s = GlobalVariable1.ShtName
                Dim SheetName As String
                SheetName = GlobalVariable1.ListOfSheetNames(s)
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                GlobalVariable1.CompareNColumn_Sts = SheetName
                GlobalVariable1.AryClassifyFld.Add(SheetName)
                GlobalVariable1.AryClassifyDel.Add(SheetName)
            ElseIf GlobalVariable1.GFName = "3_WayMatching_Thd" Then
                Dim s As String
                s = GlobalVariable1.ShtName
                Dim SheetName As String
                SheetName = GlobalVariable1.ListOfSheetNames(s)
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                ' This branch stores the name in CompareNColumn_SecSheetName instead of
                ' CompareNColumn_Sts.
                GlobalVariable1.CompareNColumn_SecSheetName = SheetName
                GlobalVariable1.AryClassifyFld.Add(SheetName)
                GlobalVariable1.AryClassifyDel.Add(SheetName)
            ElseIf GlobalVariable1.GFName = "CompareNColumn_Multiple_Sec" Then
                Dim s As String
                s = GlobalVariable1.ShtName
                Dim SheetName As String
                SheetName = GlobalVariable1.ListOfSheetNames(s)
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                GlobalVariable1.CompareNColumn_SecSheetName = SheetName
                GlobalVariable1.AryClassifyFld.Add(SheetName)
                GlobalVariable1.AryClassifyDel.Add(SheetName)
            ElseIf GlobalVariable1.GFName = "CompareNColumn_Multiple_Thd" Then
                Dim s As String
                s = GlobalVariable1.ShtName
                Dim SheetName As String
                SheetName = GlobalVariable1.ListOfSheetNames(s)
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                GlobalVariable1.CompareNColumn_SecSheetName = SheetName
                GlobalVariable1.AryClassifyFld.Add(SheetName)
                GlobalVariable1.AryClassifyDel.Add(SheetName)
            ElseIf GlobalVariable1.GFName = "CompareNColumn_Multiple_Sec" Then
                Dim s As String
                s = GlobalVariable1.ShtName
                Dim SheetName As String
                SheetName = GlobalVariable1.ListOfSheetNames(s)
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                GlobalVariable1.CompareNColumn_Sts = SheetName
                GlobalVariable1.AryClassifyFld.Add(SheetName)
                GlobalVariable1.AryClassifyDel.Add(SheetName)
            ElseIf GlobalVariable1.GFName = "CompareNColumn_Multiple_Thd" Then
                Dim s As String
                s = GlobalVariable1.ShtName
                Dim SheetName As String
                SheetName = GlobalVariable1.ListOfSheetNames(s)
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                GlobalVariable1.CompareNColumn_SecSheetName = SheetName
                GlobalVariable1.AryClassifyFld.Add(SheetName)
                GlobalVariable1.AryClassifyDel.Add(SheetName)
            ElseIf GlobalVariable1.GFName = "CompareNColumn_Multiple_Fourth" Then
                Dim s As String
                s = GlobalVariable1.ShtName
                Dim SheetName As String
                SheetName = GlobalVariable1.ListOfSheetNames(s)
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                ' The Fourth stage stores its sheet name in CompareNColumn_ThdSheetName, the third
                ' of the shared comparison-name fields.
                GlobalVariable1.CompareNColumn_ThdSheetName = SheetName
                GlobalVariable1.AryClassifyFld.Add(SheetName)
                GlobalVariable1.AryClassifyDel.Add(SheetName)
            ElseIf GlobalVariable1.GFName = "Validate Email ID" Then
                Dim s As String
                ' Both email branches take their key from EmailIds_SheetName, so the validated
                ' list and the domain check name their sheets from the same shared value.
                s = GlobalVariable1.EmailIds_SheetName
                Dim SheetName As String
                SheetName = GlobalVariable1.ListOfSheetNames(s)
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                GlobalVariable1.AryClassifyFld.Add(SheetName)
                GlobalVariable1.AryClassifyDel.Add(SheetName)
            ElseIf GlobalVariable1.GFName = "Validate Domain" Then
                Dim s As String
                s = GlobalVariable1.EmailIds_SheetName
                Dim SheetName As String
                SheetName = GlobalVariable1.ListOfSheetNames(s)
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                GlobalVariable1.AryClassifyFld.Add(SheetName)
                GlobalVariable1.AryClassifyDel.Add(SheetName)
            ElseIf GlobalVariable1.GFName = "SampleFunction" Then
                Dim s As String
                s = GlobalVariable1.SampleFunction_ShtName
                Dim SheetName As String
                SheetName = GlobalVariable1.ListOfSheetNames(s)
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                GlobalVariable1.AryClassifyFld.Add(SheetName)
                GlobalVariable1.AryClassifyDel.Add(SheetName)
            ElseIf GlobalVariable1.GFName = "IdentifyDuplicates_QuickSummarise" Then
                Dim s As String = "Unique_GroupBy"
                Dim SheetName As String
                SheetName = GlobalVariable1.ListOfSheetNames(s)
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                GlobalVariable1.AryClassifyFld.Add(SheetName)
                GlobalVariable1.AryClassifyDel.Add(SheetName)
            ElseIf GlobalVariable1.GFName = "AppendFiles" Then
                Dim s As String = "AppendFiles"
                Dim SheetName As String
                SheetName = GlobalVariable1.ListOfSheetNames(s)
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                GlobalVariable1.AryClassifyFld.Add(SheetName)
                GlobalVariable1.AryClassifyDel.Add(SheetName)
            ElseIf GlobalVariable1.GFName = "QuickSummarise" Then
                ' QuickSummarise builds its key from MultipleClassifyShtName with its own prefix,
                ' the same way Classify does.
                Dim s As String = "Ext_QckSum_" & GlobalVariable1.MultipleClassifyShtName
                Dim SheetName As String
                Try
                    SheetName = GlobalVariable1.ListOfSheetNames(s)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    GlobalVariable1.AryClassifyFld.Add(SheetName)
                    GlobalVariable1.AryClassifyDel.Add(SheetName)
                Catch
                End Try

            Else
                Dim s As String = Nothing
                ' In the fallback, a List_To_Delete of CashBank_Summary overrides the function
                ' name. Otherwise GFName itself is the key.
                If GlobalVariable1.List_To_Delete = "CashBank_Summary" Then
                    s = "CashBank_Summary"
                Else
                    s = GlobalVariable1.GFName
                End If
                Dim SheetName As String
                Try
                    SheetName = GlobalVariable1.ListOfSheetNames(s)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    GlobalVariable1.AryClassifyFld.Add(SheetName)
                    GlobalVariable1.AryClassifyDel.Add(SheetName)
                Catch
                End Try
            End If
        Catch ex As Exception

        End Try

        ' r collects the names of Double-typed columns. The loop after the formatting uses them to
        ' right-align those columns and apply the Comma style.
        Dim r As New ArrayList


        For J = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
            ' Excel cells are 1-based, so table column J goes into row 1, column J+1. For example,
            ' J = 0 writes the first column name into A1.
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, J + 1) = GlobalVariable1.cDs.Tables(0).Columns(J).ToString
            ' For these four functions, any column whose name contains Date (case-sensitive) is
            ' set to text format "@" before data arrives. This keeps the pasted dates as text. The
            ' block further down converts them back for three of these functions but not for
            ' TrendLine.
            If GlobalVariable1.GFName = "CharacterAnalysis" Or GlobalVariable1.GFName = "ExceptionReport" Or GlobalVariable1.GFName = "NumberAnalysis" Or GlobalVariable1.GFName = "TrendLine" Then
                If GlobalVariable1.cDs.Tables(0).Columns(J).ToString.Contains("Date") Then
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, J + 1).Entirecolumn.select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "@"
                End If
            End If
            Dim s As String
            ' DataType.Name gives the short CLR type name, so only System.Double columns match.
            ' Decimal, Single and integer columns are not added to r.
            s = GlobalVariable1.cDs.Tables(0).Columns(J).DataType.Name.ToString
            If s = "Double" Then
                r.Add(GlobalVariable1.cDs.Tables(0).Columns(J).ToString)

            End If

        Next

        ' For these three functions the cell-by-cell loop is skipped, and the data reaches the
        ' sheet only through the clipboard paste below.
        If GlobalVariable1.GFName = "CashBank_Duplicates" Or GlobalVariable1.GFName = "Quick Join" Or GlobalVariable1.GFName = "DupIdentification" Then

        Else

            ' Data starts at row 2 because row 1 holds the headers. Grid row i goes to sheet row i
            ' + 2.
            For i = 0 To DataGridView1.Rows.Count - 1
                Dim Str As String
                Str = Nothing
                For J = 0 To DataGridView1.Columns.Count - 1

                    Try
                        Str = DataGridView1.Rows(i).Cells(J).Value.ToString
                        Str = Str.Replace(vbCr, "")
                        ' Text containing a dot is parsed with CDec and reformatted with the n
                        ' format, which adds group separators and two decimals in the current
                        ' culture. Under en-US, for example, 1234.5 becomes 1,234.50. The
                        ' formatted text is also written back into the grid cell, so the clipboard
                        ' copy below carries it too.
                        If Str.Contains(".") Then
                            Dim Str1 As Decimal
                            Str1 = CDec(Str)
                            DataGridView1.Rows(i).Cells(J).Value = String.Format("{0:n}", Str1)

                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, J + 1) = DataGridView1.Rows(i).Cells(J).Value
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, J + 1) = DataGridView1.Rows(i).Cells(J).Value
                        End If

                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, J + 1) = DataGridView1.Rows(i).Cells(J).Value
                    End Try

                Next
            Next
        End If


        Dim rag As Object
        rag = Globals.ThisAddIn.Application.ActiveSheet
        ' Missing.Value is passed as the omitted second argument of Range, so Range("A1", missing)
        ' refers to A1 alone.
        Dim missing As Object = System.Reflection.Missing.Value
        ' xlRange and rag are both late-bound references to the new active sheet. The Range,
        ' Select and Paste calls below go through xlRange.
        Dim xlRange = rag

        xlRange.Range("A1", missing).EntireRow.Font.Bold = True

        ' SelectAll, together with EnableWithoutHeaderText, makes GetClipboardContent return only
        ' the data cells, because the headers are already in row 1.
        DataGridView1.SelectAll()

        DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

        ''''' COPY START
        Dim os As String
        ' The UnicodeText form of the grid selection separates columns with tabs and rows with
        ' line breaks.
        os = TryCast(DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
        ' Removing every carriage return leaves bare line feeds between rows. It also strips any
        ' carriage returns inside cell text before the paste.
        os = os.Replace(vbCr, "")


        Dim th1 As Thread
        th1 = Nothing
        Try
            ' Clipboard access needs a single-threaded apartment. If the call fails on the current
            ' thread, it is repeated on a new STA thread, and Join blocks until that thread has
            ' finished setting the text.
            System.Windows.Forms.Clipboard.SetText(os, TextDataFormat.UnicodeText)
        Catch ex As Exception
            th1 = New Thread(Sub() System.Windows.Forms.Clipboard.SetText(os, TextDataFormat.UnicodeText))
            th1.SetApartmentState(ApartmentState.STA)
            th1.Start()
            th1.Join()
        End Try


        ' The target runs from A2 to the column given by ConvertToLetter of the grid's column
        ' count, on row RowCount + 1. With 10 grid rows, for example, the last row is 11, because
        ' row 1 holds the headers.
        xlRange.Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & DataGridView1.RowCount + 1, missing).Select()

        ' Worksheet.Paste with no destination pastes the clipboard text into the current
        ' selection, which is the block selected above. The pasted text replaces anything the
        ' cell-by-cell loop wrote into the same cells.
        xlRange.Paste()

        ''''' COPY END

        Try
            ' Clearing the clipboard uses the same STA fallback. A new thread is started only when
            ' the earlier helper thread is absent or has already ended.
            System.Windows.Forms.Clipboard.Clear()
        Catch ex As Exception
            If th1 Is Nothing OrElse Not th1.IsAlive Then
                th1 = New System.Threading.Thread(New Threading.ThreadStart(Sub()
                                                                                System.Windows.Forms.Clipboard.Clear()
                                                                            End Sub))
                th1.SetApartmentState(ApartmentState.STA)
                th1.Start()
                th1.Join()
            End If
        End Try

        xlRange = Nothing
        ' releaseObject1 receives rag after xlRange has been set to Nothing. Both variables
        ' referred to the same sheet object.
        releaseObject1(rag)

        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        ' Columns are auto-fitted once here and again after the header formatting, so the widths
        ' reflect the centred, bold header row.
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        ' Selecting row 2 before setting FreezePanes freezes everything above it, which keeps the
        ' header row visible while scrolling.
        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()

        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

        ' For each Double column, the header cell is found in row 1 by an exact, case-insensitive
        ' whole-cell match and selected. Its address goes through REMOVEALPHA and is joined with
        ' 2, and that cell's entire column is selected and right-aligned. If Find returns Nothing,
        ' the chained Select throws and the Catch skips that column.
        For J = 0 To r.Count - 1
            Dim col As String
            col = r(J).ToString
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select()
                With Globals.ThisAddIn.Application.Selection
                    .Find(What:=col & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlValues, LookAt:= _
                        Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, _
                        MatchCase:=False, SearchFormat:=False).Select()
                    Dim Add As String
                    Add = Globals.ThisAddIn.Application.Selection.Address
                    Add = REMOVEALPHA(Add)
                    Globals.ThisAddIn.Application.ActiveSheet.Range(Add & "2").Select()
                    Globals.ThisAddIn.Application.Selection.EntireColumn.Select()
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                End With

                ' String.Contains is ordinal and case-sensitive regardless of Option Compare Text,
                ' so each casing is tested separately. Amount gets the Comma style, while
                ' InvoiceNo, Note and Annotation all match a test and keep their existing format.
                If col.Contains("No") Then
                Else
                    If col.Contains("Number") Then
                    Else
                        If col.Contains("number") Then
                        Else
                            If col.Contains("no") Then
                            Else

                                ' The Comma style is applied to the column selection left by the
                                ' Find step above, and the selection then moves back to A1.
                                Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception

            End Try
        Next

        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

        ' This pass turns the text-formatted Date columns of the three analysis functions back
        ' into dates. It checks header cells from column 50 down to column 1, so any Date column
        ' beyond column 50 is not converted.
        If GlobalVariable1.GFName = "CharacterAnalysis" Or GlobalVariable1.GFName = "ExceptionReport" Or GlobalVariable1.GFName = "NumberAnalysis" Then
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Dim col As String
                col = Nothing

                Dim Ab1 As Integer = 50
                Do
                    With Globals.ThisAddIn.Application

                        ' An empty header cell yields Nothing. The Contains call on it then
                        ' throws, and the inner Catch moves on to the next column.
                        col = .ActiveSheet.Cells(1, Ab1).Value
                        Try
                            If col.Contains("Date") Then
                                .ActiveSheet.Cells(1, Ab1).Select()
                                Dim Add As Object
                                Add = .Selection.Address
                                .ActiveSheet.Range("" & Add & "").Select()
                                ' End(xlDown) from the header stops at the last cell before the
                                ' first blank. Dates below a gap in the column are left as text.
                                .ActiveSheet.Range(.Selection, .Selection.[End](Excel.XlDirection.xlDown)).Select()
                                ' TextToColumns writes back in place, with tab as the only
                                ' delimiter, so each cell stays in one column. FieldInfo {1, 4}
                                ' parses column 1 as xlDMYFormat, so a value like 03/04/2020 is
                                ' read with day 3 and month 4.
                                .Selection.TextToColumns(Destination:=.ActiveSheet.Range("" & Add & ""), DataType:=Excel.XlTextParsingType.xlDelimited, _
                                    TextQualifier:=Excel.XlTextQualifier.xlTextQualifierDoubleQuote, _
                                    ConsecutiveDelimiter:=False, Tab:=True, Semicolon:=False, _
                                    Comma:=False, Space:=False, Other:=False, _
                                    FieldInfo:=New Integer() {1, 4}, TrailingMinusNumbers:=True)
                                .Cells(1, 1).Select()

                            End If
                        Catch ex As Exception
                        End Try

                    End With
                    Ab1 -= 1
                Loop While Ab1 >= 1

                Globals.ThisAddIn.Application.Cells(1, 1).Select()
            Catch ex As Exception

            End Try
        End If

        ' For every function, a header containing Perc or %_ (case-sensitive) gets the Comma style
        ' on its entire column, and so does one containing Sum. The scan checks columns 50 down to
        ' 1, and errors from blank headers are swallowed for each column.
        Try

            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Dim col As String
            col = Nothing

            Dim Ab1 As Integer = 50
            Do
                With Globals.ThisAddIn.Application
                    col = .ActiveSheet.Cells(1, Ab1).Value


                    Try
                        If col.Contains("Perc") Or col.Contains("%_") Then
                            .ActiveSheet.Cells(1, Ab1).Select()
                            Dim Add As Object
                            Add = .Selection.Address
                            ' REMOVEALPHA is applied to the header cell's address, and the result
                            ' is used as the Columns index to select the whole column.
                            Add = REMOVEALPHA(Add)
                            .ActiveSheet.Columns("" & Add & "").EntireColumn.Select()
                            .Selection.Style = "Comma"
                        ElseIf col.Contains("Sum") Then
                            .ActiveSheet.Cells(1, Ab1).Select()
                            Dim Add As Object
                            Add = .Selection.Address
                            Add = REMOVEALPHA(Add)
                            .ActiveSheet.Columns("" & Add & "").EntireColumn.Select()
                            .Selection.Style = "Comma"
                        End If
                    Catch ex As Exception

                    End Try

                End With
                Ab1 -= 1
            Loop While Ab1 >= 1

            Globals.ThisAddIn.Application.Cells(1, 1).Select()
        Catch ex As Exception

        End Try

        Try
            If GlobalVariable1.GFName = "Classify" Then
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False


                ' OnlyPercentage is compared as the text False. Because of Option Compare Text,
                ' FALSE or false also match.
                If GlobalVariable1.OnlyPercentage = "False" Then
                    Dim col As String
                    col = Nothing

                    ' Columns are scanned from 20 down to 1. Deleting a column shifts only the
                    ' columns to its right, which have already been visited, so no unvisited
                    ' column is skipped. Columns beyond 20 are never checked.
                    Dim Ab1 As Integer = 20
                    Do
                        col = Nothing
                        With Globals.ThisAddIn.Application

                            col = .ActiveSheet.Cells(1, Ab1).Value
                            ' Under Option Compare Text, comparing with Nothing is also true for
                            ' an empty string, so a blank header is skipped without a Contains
                            ' call.
                            If col = Nothing Then
                            Else
                                ' When OnlyPercentage is the text False, headers containing %_ or
                                ' PercentageOf have their whole column removed.
                                If col.Contains("%_") Then


                                    .ActiveSheet.Columns(Ab1).Select()
                                    .Selection.Delete()

                                ElseIf col.Contains("PercentageOf") Then
                                    .ActiveSheet.Columns(Ab1).Select()
                                    .Selection.Delete()
                                End If
                            End If

                        End With
                        Ab1 -= 1
                    Loop While Ab1 >= 1
                End If


                ' In the same way, when OnlyCount is the text False, every CountOf column among
                ' the first 20 is deleted.
                If GlobalVariable1.OnlyCount = "False" Then
                    Dim col As String
                    col = Nothing

                    Dim Ab1 As Integer = 20
                    Do
                        col = Nothing
                        With Globals.ThisAddIn.Application

                            col = .ActiveSheet.Cells(1, Ab1).Value
                            If col = Nothing Then
                            Else
                                If col.Contains("CountOf") Then
                                    .ActiveSheet.Columns(Ab1).Select()
                                    .Selection.Delete()
                                End If
                            End If
                        End With
                        Ab1 -= 1
                    Loop While Ab1 >= 1
                End If

            End If
            Globals.ThisAddIn.Application.Cells(1, 1).Select()
        Catch ex As Exception

        End Try

        ' The form is closed before EnableDisableMenuAfterExcelView runs, after the new sheet has
        ' been filled and formatted.
        Me.Close()
        Call EnableDisableMenuAfterExcelView()

        ' For TrendLine runs, whether marked by the flag or by the function name, alerts and
        ' screen updating are set off again once the form has closed and the menu update has run.
        If GlobalVariable1.TrendLineStatus Or GlobalVariable1.GFName = "TrendLine" Then
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False

        End If


    End Sub


End Class
