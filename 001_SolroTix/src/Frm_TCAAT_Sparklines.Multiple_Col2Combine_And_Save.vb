' Option Compare Text makes this file's string tests and InStr ignore case. The code turns pairs
' of columns in a selected block, on a copy of the active sheet, into combined columns and then
' saves the workbook. Multiple_Col2Combine copies and renames the sheet and checks that the
' selection has an even number of columns. For each pair it sets the shared fields debitCol1 and
' creditCol1 from the headers, then calls Combine_Multiple_Column. Btn_Save_Click saves the
' workbook to a chosen folder and name, shows the analysis controls and calls LoadColumn, which
' removes empty columns and fills the combo boxes.
Option Compare Text

Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports System.IO
Imports System.Data

Partial Public Class Frm_TCAAT_Sparklines
    Inherits System.Windows.Forms.Form

    Private Sub Multiple_Col2Combine()

        Dim FileUploedName, sheetname As String
        FileUploedName = Nothing

        sheetname = Globals.ThisAddIn.Application.ActiveSheet.Name
        ' Copy with after: places the duplicate just after the source and makes it the active
        ' sheet, so every later ActiveSheet call in this method works on the copy.
        Globals.ThisAddIn.Application.Sheets(sheetname).Copy(after:=Globals.ThisAddIn.Application.Sheets(sheetname))

        ' Renaming fails when "Ext_" plus the name passes Excel's 31-character limit or the name
        ' is already taken, so a fixed name is used instead, with a number added if it is taken.
        Try
            FileUploedName = "Ext_" & sheetname
            Globals.ThisAddIn.Application.ActiveSheet.Name = FileUploedName

        Catch ex As Exception
            FileUploedName = "ExtractedSheet"
            Dim n As Integer = 1
            Do While SheetExists(FileUploedName)
                n += 1
                FileUploedName = "ExtractedSheet" & n
            Loop
            Globals.ThisAddIn.Application.ActiveSheet.Name = FileUploedName
        End Try


        Dim selec_rng As String
        selec_rng = ""
        selec_rng = txt_selectRange.Text
        Dim rng As Microsoft.Office.Interop.Excel.Range
        ' The address is taken exactly as typed, e.g. "B2:E20"; an address Excel cannot parse
        ' throws from this call.
        rng = Globals.ThisAddIn.Application.ActiveSheet.Range(selec_rng)

        Dim columnCount As Integer = rng.Columns.Count()

        Dim i As Integer = 0
        Dim R As Integer = columnCount Mod 2
        ' TotColCnt is the pair count and the loop bound below; for 4 columns it is 2. It is set
        ' before the odd-count check, so an odd selection leaves it at the halved value when the
        ' method exits.
        TotColCnt = columnCount / 2
        If R = 0 Then
        Else
            System.Windows.Forms.MessageBox.Show("Selected range columns are not even number.", "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim XcolumnReplace, YcolumnReplace As String
        XcolumnReplace = Nothing
        YcolumnReplace = Nothing
        Try
            ' REMOVEALPHA drops row numbers and dollar signs, so "$B$2:$E$20" becomes "B:E". The
            ' Columns call near the end needs this letters-only form.
            selec_rng = REMOVEALPHA(selec_rng)
            Dim ColumnLocation() As String = selec_rng.Split(":")
            XcolumnReplace = ColumnLocation(0)
            YcolumnReplace = XcolumnReplace
        Catch ex As Exception

        End Try


        ' Each step moves two columns from the first selected column.
        ' For example, "B:E" gives the pairs B/C and D/E, with headers read from row 1.
        Dim startCol As Integer = rng.Column
        For i = 1 To TotColCnt
            debitCol1 = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, startCol + 2 * (i - 1)).Value
            creditCol1 = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, startCol + 2 * (i - 1) + 1).Value

            ' Combine_Multiple_Column takes its input through the debitCol1 and creditCol1 fields,
            ' so both must be assigned before each call.
            Combine_Multiple_Column()

        Next
        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()

        ' Alerts are switched off so the column delete does not stop for a prompt; this method
        ' does not turn them back on.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        ' Deletes the source columns of the selection, e.g. B:E, from the copied sheet.
        Globals.ThisAddIn.Application.Columns(selec_rng & "").Delete()

        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Globals.ThisAddIn.Application.Range("A1").Select()
    End Sub
    ''' <summary>
    ''' Keeps only letters, colons and spaces, in their order, and drops every other character.
    ''' InStr returns the position found, and any nonzero value counts as true. For example,
    ''' "A1:D10" gives "A:D", and an empty input returns Nothing.
    ''' </summary>
    Public Shared Function REMOVEALPHA(ByVal text As String) As String
        Dim nonAlphabet As String = Nothing

        Dim lowerCaseLetters As String = "abcdefghijklmnopqrstuvwxyz: "

        Dim FirstLttr As Integer = Len(text)
        For i = 1 To FirstLttr
            If InStr(lowerCaseLetters, LCase(Mid(text, i, 1))) Then
                nonAlphabet = nonAlphabet & Mid(text, i, 1)
            End If
        Next i

        Return nonAlphabet
    End Function
    ''' <summary>
    ''' Deletes each column, in positions 1 up to the used range's column count, where CountA is 0.
    ''' Walking right to left keeps unchecked columns from shifting when one is removed. Any Excel
    ''' error ends the pass with no message.
    ''' </summary>
    Private Sub TL_DeleteColumn()

        Dim lngIndex As Long

        Try
            Dim ColumnSize As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns().Count()
            For lngIndex = ColumnSize To 1 Step -1
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(lngIndex)) = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(lngIndex).EntireColumn.Delete()
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Deletes columns whose only non-empty cell is the row 1 header: CountA must be exactly 1 and
    ''' cell (1, column) must hold a value. It uses the same right-to-left order as TL_DeleteColumn.
    ''' </summary>
    Private Sub TL_BlankColumn()

        Dim lngIndex As Long

        '-----Blank Column----'
        Try
            Dim ColumnSize As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns().Count()
            For lngIndex = ColumnSize To 1 Step -1
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(lngIndex)) = 1 Then
                    If Not Globals.ThisAddIn.Application.ActiveSheet.cells(1, lngIndex).value() Is Nothing Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(lngIndex).EntireColumn.Delete()
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Checking this box also checks Chk_Count_Occurrence; unchecking it leaves the other box as it
    ''' is.
    ''' </summary>
    Private Sub Chk_Variances_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Variances.CheckedChanged

        If Chk_Variances.Checked = True Then
            Chk_Count_Occurrence.Checked = True

        End If


    End Sub

    Private Sub Btn_SelectPath_Click(sender As Object, e As EventArgs) Handles Btn_SelectPath.Click

        Try
            If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Txt_ExistingLocation.Text = FolderBrowserDialog1.SelectedPath


            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_Save_Click(sender As Object, e As EventArgs) Handles Btn_Save.Click

        If (Txt_ExistingLocation.Text = "") Or (Txt_TempName.Text = "") Then

            System.Windows.Forms.MessageBox.Show("Please enter file path and workbook name", "TCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
        Else

            STartProgressBar()

            Dim FolderPath, FileTName As String
            FolderPath = Nothing
            FileTName = Nothing


            FolderPath = Txt_ExistingLocation.Text & "\"
            FileTName = Txt_TempName.Text & ".xlsx"

            ' ChDir makes the chosen folder the current directory; SaveAs below already gets the
            ' full path.
            ChDir(FolderPath)

            Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(FolderPath & FileTName,
                         FileFormat:=Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook)


            ' These lines run only after SaveAs returns. Greying out the location group stops the
            ' location from being changed again.
            GroupBox1.Visible = True
            GroupBox3.Visible = True
            Label1.Visible = True
            cb_BaseColumn.Visible = True
            rb_PriAscending.Visible = True
            rb_PriDescending.Visible = True
            Grb_SelectLocation.Enabled = False
            LoadColumn()

            EndProgressBar()
        End If
    End Sub

    Private Sub LoadColumn()
        ' The loops below read the gCFStr, gCFNum and gCFMoney lists after this call.
        LoadGlobalVariables()
        '' Trend analysis comoBox
        Try
            Globals.ThisAddIn.Application.ActiveWindow.FreezePanes = False
            ' Freeze panes are cleared and fully empty columns deleted before the combo boxes are
            ' filled.
            TL_DeleteColumn()

            Try
                cb_BaseColumn.Items.Clear()
            Catch ex As Exception
            End Try
            For C = 0 To gCFStr.Count - 1
                cb_BaseColumn.Items.Add(gCFStr(C))
            Next
            ' If gCFStr is empty, this throws, and the outer Catch also skips the default trend
            ' and result values.
            cb_BaseColumn.SelectedIndex = 0
            txt_TrendCondtion.Text = 0

            txt_Resultcondition.Text = "25"
        Catch ex As Exception
        End Try
        Try
            cmb_CreditColumn.Items.Clear()
            cmb_DebitColumn.Items.Clear()
            Try
                ' Numeric columns come before money columns, and both boxes get the same items, so
                ' index 0 is the same column in each. If both lists are empty, SelectedIndex = 0
                ' throws and the boxes stay empty.
                For C = 0 To gCFNum.Count - 1
                    cmb_CreditColumn.Items.Add(gCFNum(C))
                    cmb_DebitColumn.Items.Add(gCFNum(C))
                Next
                For C = 0 To gCFMoney.Count - 1
                    cmb_CreditColumn.Items.Add(gCFMoney(C))
                    cmb_DebitColumn.Items.Add(gCFMoney(C))
                Next

                cmb_CreditColumn.SelectedIndex = 0
                cmb_DebitColumn.SelectedIndex = 0

            Catch ex As Exception
            End Try


        Catch ex As Exception

        End Try
    End Sub
End Class
