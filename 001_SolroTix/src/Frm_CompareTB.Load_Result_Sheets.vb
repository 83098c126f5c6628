' Compares a primary table and a secondary table that are joined on configured key fields, and
' fills the shared DrillDataSet/cDs with the result. loadAllFromBoth builds three queries: rows
' matched in both tables, primary-only rows and secondary-only rows. It runs each one over a
' single OLE DB connection, reaching either the Excel workbook at s or a fixed Access database
' depending on GFName and the demo flag, and merges the results. Load_to_Empty_Sheet appends a
' worksheet named after the chosen comparison option and writes a bold "No Record Found" notice
' when the navigation grid is empty. Option Compare Text makes every GFName and gReintFld
' comparison case-insensitive.
Option Compare Text

Partial Public Class Frm_CompareTB
    Inherits Form

#Region "Load Sub"

    Private Sub loadAllFromBoth()
        Dim Ef As New ArrayList
        Dim gReIncrVal2 As String
        ' The secondary key alias ",sf.K as s_K" is removed from the select list; for example
        ' "pf.Id,sf.Id as s_Id" with gReSecFld "Id" becomes "pf.Id". When that exact text is
        ' absent, the string is unchanged.
        gReIncrVal2 = Replace(gReIncrVal, ",sf." & gReSecFld & " as s_" & gReSecFld, Nothing) 'Added on 16-May-2013

        ' Matched rows come from a cross join filtered on the key equality. DISTINCT collapses the
        ' duplicates that arise when a key matches several rows.
        Ef.Add("select distinct " & AddSQLQuotes(gReIncrVal2) & " from [" & tabname & "] pf, [" & setabname & "] sf where pf." & gReFirstFld & "  = sf." & gReSecFld & "") 'Added on 16-May-2013

        ' Primary-only rows are those with no secondary row whose key equals pf's key. DISTINCT
        ' removes the repeats caused by the outer cross join with sf.
        Ef.Add("SELECT DISTINCT " & AddSQLQuotes(gReMinVal) & ", " & gReMaxVal1 & " FROM [" & tabname & "] pf, [" & setabname & "] sf  WHERE NOT EXISTS( SELECT * FROM [" & setabname & "] sf WHERE pf." & gReFirstFld & " = sf." & gReSecFld & ")")
        ' This mirrors the previous query for secondary rows that have no primary match, using the
        ' gReMinVal1/gReMaxVal column lists.
        Ef.Add("SELECT distinct " & gReMinVal1 & "," & AddSQLQuotes(gReMaxVal) & "  from [" & tabname & "] as [pf],[" & setabname & "] as [sf] WHERE NOT EXISTS( SELECT * FROM [" & tabname & "] pf WHERE sf." & gReSecFld & " = pf." & gReFirstFld & ")")

        Dim cCmd As String = Nothing
        ' The dataset is cleared so rows from an earlier run don't survive, because each query
        ' below is merged into it.
        DrillDataSet.Clear()
        Dim ri As Integer = 0

        Dim cmdExcel As Data.OleDb.OleDbCommand = Nothing
        Dim oleExcelAdapter As Data.OleDb.OleDbDataAdapter = Nothing
        Dim cExcelDs As New System.Data.DataSet
        Dim cnExcel As Data.OleDb.OleDbConnection

        ' These function names read the workbook at s with a header row. Demo mode and the gap,
        ' sampling and compare functions read the fixed Access database. Any other name falls back
        ' to the workbook.
        If (GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck") Then
            cnExcel = New Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        Else
            If gREeCAATDemo = True Then
                cnExcel = New Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;")
            Else
                If (GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "RandomSampling" Or GFName = "DateDifference" Or GFName = "CompareFiles") Then
                    cnExcel = New Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;")
                Else
                    cnExcel = New Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                End If
            End If
        End If

        ' The connection is opened outside the Try, so a failure to open propagates to the caller.
        cnExcel.Open()

        For ri = 0 To Ef.Count - 1

            Try
                ' A fresh DataSet per query makes Merge add only this query's rows.
                cExcelDs = New System.Data.DataSet

                cmdExcel = New Data.OleDb.OleDbCommand(Ef(ri), cnExcel)
                cmdExcel.CommandType = Data.CommandType.Text
                cmdExcel.CommandTimeout = 300
                AssignParameters(cmdExcel, Nothing)
                oleExcelAdapter = New Data.OleDb.OleDbDataAdapter(cmdExcel)
                oleExcelAdapter.Fill(cExcelDs)
                cmdExcel.Cancel()


                ' Fill names each result table "Table", so Merge appends all three result sets
                ' into one table. Its columns are matched by name, and columns missing from
                ' earlier results are added.
                If (IsNothing(DrillDataSet) = True) Then
                    DrillDataSet = cExcelDs
                Else
                    DrillDataSet.Merge(cExcelDs)
                End If


            Catch ex As Exception
                ' A failing query is skipped silently, so the result may hold only some of the
                ' three subsets.
                Continue For
            End Try
        Next
        cnExcel.Close()

        ' cDs receives the same DataSet object that holds the merged rows.
        cDs = DrillDataSet

    End Sub
#End Region

#Region "when we select Load_to_Empty_Sheet Option"
    ''' <summary>
    ''' Creates a placeholder result sheet that shows that the comparison returned nothing, then
    ''' closes the form.
    ''' </summary>
    Private Sub Load_to_Empty_Sheet()

        Dim frmobject As FrmNavigate = New FrmNavigate
        With frmobject
            ' The sheet and notice are created only when the new FrmNavigate grid has no rows;
            ' either way, the forms are closed below.
            If frmobject.DataGridView1.RowCount = 0 Then

                ' Passing the last sheet as the After argument appends the new sheet at the end,
                ' where it becomes the active sheet that is renamed below.
                Dim wks As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(,
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.Sheets.Count), , )
                ' An option text not listed here leaves the sheet with Excel's default name.
                If gReintFld = "Records From Both the Files" Then
                    Try
                        ' If the name is taken, the current millisecond (0–999) is appended,
                        ' giving for example "CW_BothTableMatch_482". If that also fails, the
                        ' sheet keeps its default name.
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "CW_BothTableMatch"
                    Catch ex As Exception
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Name = "CW_BothTableMatch_" & Now.Millisecond
                        Catch ex2 As Exception
                        End Try
                    End Try
                ElseIf gReintFld = "All Primary Files" Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "CW_OnlyPrimary"
                    Catch ex As Exception
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Name = "CW_OnlyPrimary_" & Now.Millisecond
                        Catch ex2 As Exception
                        End Try
                    End Try
                ElseIf gReintFld = "All Secondary Files" Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "CW_OnlySecondary"
                    Catch ex As Exception
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Name = "CW_OnlySecondary_" & Now.Millisecond
                        Catch ex2 As Exception
                        End Try
                    End Try
                ElseIf gReintFld = "All Records in Primary" Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "CW_AllInPrimary"
                    Catch ex As Exception
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Name = "CW_AllInPrimary_" & Now.Millisecond
                        Catch ex2 As Exception
                        End Try
                    End Try
                ElseIf gReintFld = "All Records in Secondary" Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "CW_AllInSecondary"
                    Catch ex As Exception
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Name = "CW_AllInSecondary_" & Now.Millisecond
                        Catch ex2 As Exception
                        End Try
                    End Try
                ElseIf gReintFld = "All Records in Primary/Secondary" Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "CW_AllInPriSec"
                    Catch ex As Exception
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Name = "CW_AllInPriSec_" & Now.Millisecond
                        Catch ex2 As Exception
                        End Try
                    End Try
                End If

                ' The notice goes into A1 of the sheet added above (wks), which is selected
                ' here.
                wks.Select()
                Globals.ThisAddIn.Application.Range("A1").Select()
                Globals.ThisAddIn.Application.Selection.Font.Bold = True
                ' The text is written as a literal value through FormulaR1C1.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "No Record Found"
                ' Autofit widens column A so the notice isn't clipped.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.Cells(1, 1).Select()
            End If
            ' This form is closed, then the helper form is hidden and disposed, and the cursor is
            ' reset.
            Me.Close()
            frmobject.Hide()
            frmobject.Dispose()
            Me.Cursor = Cursors.Default
        End With
    End Sub
#End Region

End Class
