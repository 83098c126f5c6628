''' <summary>
''' Displays Beneish M-Score inputs and results held in three grids and copies them into a new Excel
''' worksheet through the add-in's application object. Loading the form fills a two-column glossary
''' table of ratio abbreviations, and the export later writes it beside the input parameters, so the
''' glossary has rows only after Load has run. Hovering over the ratio and model labels shows their
''' full names or model equations as tooltips. The export stacks its sections down the sheet,
''' re-reading the used row count after each one to find where the next begins. It ends with notes
''' on the two model equations and the -2.22 cutoff.
''' </summary>
Public Class Frm_BeneishMScore_result
    Private Sub Btn_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Close.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Filled by AddGlossary on Load and read by the export, which writes each row's cells in
    ''' column order; it lives as long as the form.
    ''' </summary>
    Dim Glossary As New DataTable
    ''' <summary>
    ''' Adds two columns, then one abbreviation and expansion row per term. Any exception is
    ''' swallowed, so a failure leaves the table partly filled and the export writes whatever rows
    ''' exist.
    ''' </summary>
    Protected Sub AddGlossary()

        Try
            ' Both columns are given an empty name, and DataTable then assigns its own distinct
            ' default names; the export reads cells through col.ColumnName, so each column needs a
            ' name of its own.
            Glossary.Columns.Add("")
            Glossary.Columns.Add("")
            Glossary.Rows.Add(New String() {"SGA", "Selling, General and Administrative Expenses"})
            Glossary.Rows.Add(New String() {"CA", "Current Assets"})
            Glossary.Rows.Add(New String() {"DSRI", "Days Sales in Receivables Index"})
            Glossary.Rows.Add(New String() {"GMI", "Gross Margin Index"})
            Glossary.Rows.Add(New String() {"AQI", "Asset Quality Index"})
            Glossary.Rows.Add(New String() {"SGI", "Sales Growth Index"})
            Glossary.Rows.Add(New String() {"DEPI", "Depreciation Index"})
            Glossary.Rows.Add(New String() {"SGAI", "Sales, General and Administrative Expenses Index"})
            Glossary.Rows.Add(New String() {"LVGI", "Leverage Index"})
            Glossary.Rows.Add(New String() {"TATA", "Total Accruals to Total Assets"})
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Each hover handler shows the long name for its abbreviation; these strings repeat the
    ''' glossary text, so a wording change has to be made in both places.
    ''' </summary>
    Private Sub lbl_DSRI_Label_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_DSRI_Label.MouseHover
        ToolTip1.Show("Days Sales in Receivables Index", lbl_DSRI_Label)
    End Sub

    Private Sub Lbl_GMI_Label_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Lbl_GMI_Label.MouseHover
        ToolTip1.Show("Gross Margin Index", Lbl_GMI_Label)
    End Sub

    Private Sub lbl_AQI_Label_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_AQI_Label.MouseHover
        ToolTip1.Show("Asset Quality Index", lbl_AQI_Label)
    End Sub

    Private Sub lbl_SGI_Label_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_SGI_Label.MouseHover
        ToolTip1.Show("Sales Growth Index", lbl_SGI_Label)
    End Sub

    Private Sub lbl_DEPI_LAbel_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_DEPI_LAbel.MouseHover
        ToolTip1.Show("Depreciation Index", lbl_DEPI_LAbel)
    End Sub

    Private Sub lbl_SGAI_Label_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_SGAI_Label.MouseHover
        ToolTip1.Show("Sales, General and Administrative Expenses Index", lbl_SGAI_Label)
    End Sub

    Private Sub lbl_TATA_LAbel_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_TATA_LAbel.MouseHover
        ToolTip1.Show("Total Accruals to Total Assets", lbl_TATA_LAbel)
    End Sub

    Private Sub lbl_LVGI_LAbel_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_LVGI_LAbel.MouseHover
        ToolTip1.Show("Leverage Index", lbl_LVGI_LAbel)
    End Sub

    Private Sub Lbl_5Var_Label_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Lbl_5Var_Label.MouseHover
        ' This equation text is a literal copy of the one written into the exported notes, and
        ' nothing in this class evaluates it, so the two copies must be kept in step by hand.
        ToolTip1.Show("5 variable Model equation, M  = -6.065+ .823 DSRI + .906 GMI + .593 AQI + .717 SGI + .107 DEPI", Lbl_5Var_Label)
    End Sub

    Private Sub lbl_8Var_label_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_8Var_label.MouseHover
        ToolTip1.Show("8 variable model equation, M  = -4.84 + .920 DSRI + .528 GMI + .404 AQI + .892 SGI + .115 DEPI -.172 SGAI  + 4.679 Accrual to TA  - .327 Leverage", lbl_8Var_label)
    End Sub

    ''' <summary>
    ''' Writes the title, PARAMETERS from DGV_Input with the glossary to its right, DERIVED
    ''' VARIABLES from Dgv_Results, M-SCORE from dgv_SecondResults, and notes onto a new last sheet.
    ''' Only row values are copied, not column headers. On success it closes the form; on failure it
    ''' restores Excel settings and reports the message, and a sheet already added stays in the
    ''' workbook.
    ''' </summary>
    Private Sub Btn_Export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Export.Click
        Dim RESULTName As String = Nothing
        Dim RESULTName1 As String = Nothing

        Dim Wsheet_Name_Count As Integer = 1
        Dim Used_Row_Count As Integer = 1
        Dim Row_count As Integer
        Dim Border_End_Count As Integer

        Try

            ' Paired with EndPrb, which both the success path and the Catch call.
            Call GlobalVariable1.StartPrB()

            ' Screen updating and alerts stay off until the success path or the Catch restores
            ' them below.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False

            ' Passing the current last sheet as the After argument appends the new sheet at the
            ' end; it becomes the active sheet, which every later write targets through
            ' ActiveSheet.
            Globals.ThisAddIn.Application.Sheets.Add(Reflection.Missing.Value, Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count), Reflection.Missing.Value, Reflection.Missing.Value)

            Try
                ' Excel rejects a name already used in the workbook, which sends control to the
                ' numbered fallback.
                Globals.ThisAddIn.Application.ActiveSheet.Name = "Beneish_M_Score_Result"

            Catch ex As Exception

                ' The fallback adds a number starting at the current second and raised until the
                ' name is unused, for example "Beneish_M_Score_Result37".
                Dim n As Integer = Now.Second
                Do While SheetExists("Beneish_M_Score_Result" & n)
                    n += 1
                Loop
                Globals.ThisAddIn.Application.ActiveSheet.Name = "Beneish_M_Score_Result" & n
            End Try
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()

            'Formatting the Worksheet...

            Globals.ThisAddIn.Application.ActiveSheet.Cells.Interior.ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            ' Filling A1 makes the used range start at row 1, so its row count equals the last
            ' used row number, which the section positioning below relies on.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Value = "Beneish M-Score"
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Font.Bold = True
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Font.Size = 16


            ' With only A1 filled this is 1, so the PARAMETERS header lands on row 3, leaving row
            ' 2 blank.
            Wsheet_Name_Count = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Row_count = 1
            Border_End_Count = 1


            'Inserting the PARAMETERS !!

            Row_count = Wsheet_Name_Count + 2
            Globals.ThisAddIn.Application.ActiveSheet.Cells(Wsheet_Name_Count + 2, 1).Value = "PARAMETERS"
            Globals.ThisAddIn.Application.ActiveSheet.Cells(Wsheet_Name_Count + 2, 1).Font.Bold = True

            ' Now 3, the header row. row_ starts at 2 and is raised before each write at row_ + 1,
            ' so the first data row goes to row 4; a table with five rows fills rows 4 to 8.
            Used_Row_Count = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

            ' DGV_Input.DataSource must already hold a DataTable. Any other value makes DirectCast
            ' throw, and the outer Catch then ends the export and shows the error.
            Dim tbl1 As DataTable = DirectCast(DGV_Input.DataSource, DataTable)
            ' co keeps its last value after the loops, which is the input table's column count, or
            ' 0 when the table has no rows; the glossary position depends on it.
            Dim co As Integer = 0
            Dim row_ As Integer = Used_Row_Count - 1
            For Each r As DataRow In tbl1.Rows
                row_ = row_ + 1
                co = 0
                For Each col As DataColumn In tbl1.Columns
                    co = co + 1
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(row_ + 1, co) = r.Item(col.ColumnName)
                Next
            Next

            '_______________________________________________________________________________________________________________________<<<<<
            'Dividing the FIRST ROW COLUMN into ' PARAMETES , M-SCORE AND NOTES SECTION' with BORDER AROUND.................<<<<<<<<<
            '_______________________________________________________________________________________________________________________<<<<<


            Dim Col_Count As Integer = 1
            Col_Count = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

            ' With a three-column input (co = 3) the header goes to column 6, F, and the two
            ' glossary columns fill F and G, the range boxed below; another column count shifts
            ' the glossary away from that border.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(Wsheet_Name_Count + 2, co + 3).Value = "GLOSSARY"
            Globals.ThisAddIn.Application.ActiveSheet.Cells(Wsheet_Name_Count + 2, co + 3).Font.Bold = True
            Dim Tbl_ As DataTable = Glossary
            Dim Col_2_ As Integer = co + 2
            ' Same base row as the parameter rows, so the ten glossary rows sit beside the
            ' parameters, starting on row 4.
            Dim Row_2_ As Integer = Used_Row_Count - 1
            For Each r As DataRow In Tbl_.Rows
                Row_2_ = Row_2_ + 1
                Col_2_ = co + 2
                For Each col As DataColumn In Tbl_.Columns
                    Col_2_ = Col_2_ + 1
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(Row_2_ + 1, Col_2_) = r.Item(col.ColumnName)
                Next
            Next
            ' The count now reaches the last row of whichever block is taller, parameters or
            ' glossary, so both borders end on the same row and the next section starts below
            ' both.
            Wsheet_Name_Count = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Border_End_Count = Wsheet_Name_Count

            ' Row_count still holds the PARAMETERS header row, so each box spans from the header
            ' down to the last used row.
            Globals.ThisAddIn.Application.ActiveSheet.Range("A" & Row_count & ":" & "C" & Border_End_Count).BorderAround(ColorIndex:=0, Weight:=Microsoft.Office.Interop.Excel.XlBorderWeight.xlThick)

            Globals.ThisAddIn.Application.ActiveSheet.Range("F" & Row_count & ":" & "G" & Border_End_Count).BorderAround(ColorIndex:=0, Weight:=Microsoft.Office.Interop.Excel.XlBorderWeight.xlThick)


            '__________________________________________________________________________________________
            'DERIVED VARIABLES
            '__________________________________________________________________________________________

            Row_count = Wsheet_Name_Count + 2
            ' Same positioning as PARAMETERS: the header goes two rows below the last used row,
            ' with its data starting one row under the header.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(Wsheet_Name_Count + 2, 1).Value = "DERIVED VARIABLES"
            Globals.ThisAddIn.Application.ActiveSheet.Cells(Wsheet_Name_Count + 2, 1).Font.Bold = True
            Used_Row_Count = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

            Dim tbl1_ As DataTable = DirectCast(Dgv_Results.DataSource, DataTable)
            Dim co_ As Integer = 0
            Dim row_1 As Integer = Used_Row_Count - 1
            For Each r As DataRow In tbl1_.Rows
                row_1 = row_1 + 1
                co_ = 0
                For Each col As DataColumn In tbl1_.Columns
                    co_ = co_ + 1
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(row_1 + 1, co_) = r.Item(col.ColumnName)
                Next
            Next
            Wsheet_Name_Count = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Border_End_Count = Wsheet_Name_Count

            Globals.ThisAddIn.Application.ActiveSheet.Range("A" & Row_count & ":" & "C" & Border_End_Count).BorderAround(ColorIndex:=0, Weight:=Microsoft.Office.Interop.Excel.XlBorderWeight.xlThick)

            Row_count = Wsheet_Name_Count + 2
            Globals.ThisAddIn.Application.ActiveSheet.Cells(Wsheet_Name_Count + 2, 1).Value = "M-SCORE"
            Globals.ThisAddIn.Application.ActiveSheet.Cells(Wsheet_Name_Count + 2, 1).Font.Bold = True

            Used_Row_Count = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

            Dim tbl1_1 As DataTable = DirectCast(dgv_SecondResults.DataSource, DataTable)
            Dim co_1 As Integer = 0
            Dim row_3_ As Integer = Used_Row_Count - 1
            For Each r As DataRow In tbl1_1.Rows
                row_3_ = row_3_ + 1
                co_1 = 0
                For Each col As DataColumn In tbl1_1.Columns
                    co_1 = co_1 + 1
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(row_3_ + 1, co_1) = r.Item(col.ColumnName)
                Next
            Next

            Wsheet_Name_Count = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Border_End_Count = Wsheet_Name_Count

            ' The M-SCORE box covers only columns A and B.
            Globals.ThisAddIn.Application.ActiveSheet.Range("A" & Row_count & ":" & "B" & Border_End_Count).BorderAround(ColorIndex:=0, Weight:=Microsoft.Office.Interop.Excel.XlBorderWeight.xlThick)


            ' AutoFit runs before the notes are written, so the long equation strings below do not
            ' widen columns A or B.
            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()

            '_______________________________________________________________________________________________________________________________________________________________________________________________
            'Exporting the NOTES WITH FORMULA seciton
            '________________________________________________________________________________________________________________________________________________________________________________________________

            Globals.ThisAddIn.Application.ActiveSheet.Cells(Border_End_Count + 1, 1) = "if M > -2.22, firm is likely to be a manipulator"
            ' Border_End_Count is the last M-SCORE row, so the cutoff sentence sits directly under
            ' the box and row +2 stays blank. The Notes block fills the next three rows, with
            ' labels in column A and equations in column B.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(Border_End_Count + 3, 1) = "Notes"
            Globals.ThisAddIn.Application.ActiveSheet.Cells(Border_End_Count + 4, 1) = "5 variable equation"
            Globals.ThisAddIn.Application.ActiveSheet.Cells(Border_End_Count + 5, 1) = "8 variable equation"
            Globals.ThisAddIn.Application.ActiveSheet.Cells(Border_End_Count + 4, 2) = "M  = -6.065+ .823 DSRI + .906 GMI + .593 AQI + .717 SGI + .107 DEPI"
            Globals.ThisAddIn.Application.ActiveSheet.Cells(Border_End_Count + 5, 2) = "M  = -4.84 + .920 DSRI + .528 GMI + .404 AQI + .892 SGI + .115 DEPI -.172 SGAI  + 4.679 Accrual to TA  - .327 Leverage"


            ' Leaves a single cell selected instead of the whole-sheet selection made earlier.
            Globals.ThisAddIn.Application.ActiveSheet.Range("A1:A1").Select()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True

            Call GlobalVariable1.EndPrb()

            System.Windows.Forms.MessageBox.Show("Results Exported", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' Closing happens only on success; the Catch leaves the form open.
            Me.Close()

        Catch ex As Exception
            ' Mirrors the success path's restore so Excel is not left with screen updating and
            ' alerts off. A retry adds another sheet, and the name fallback then picks a numbered
            ' name if the earlier attempt's sheet kept the plain one.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Call GlobalVariable1.EndPrb()
            System.Windows.Forms.MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Btn_Selectpath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Selectpath.Click
        Dim Result As DialogResult = FolderBrowserDialog1.ShowDialog()
        ' Only OK copies the chosen folder; Cancel leaves the text box unchanged.
        If (Result = DialogResult.OK) Then
            Txt_ExistingLocation.Text = FolderBrowserDialog1.SelectedPath
        End If

    End Sub

    Private Sub Frm_BeneishMScore_result_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load runs once per form instance, so the glossary columns are added once; calling
        ' AddGlossary again on the same table would add further columns and repeat every row.
        AddGlossary()


    End Sub
End Class
