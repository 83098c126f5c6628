' Combines continuation lines in one column of an Excel sheet into the row where each record
' starts, working on a copy of the active sheet so the original is left as it was.
' MergeMultipleCells reads a header cell, an end row and two column headers from the form's
' controls, and finds both columns by their header text in the header row. It writes a helper
' formula in a new column to the right of the used range, fills it down and freezes it to values.
' It then cuts those values back over the merge column and deletes the helper column. Option
' Compare Text makes the header comparison in the column scan case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_ImportTextFilesWithFormatting
    Inherits System.Windows.Forms.Form

#Region "MERGEMULTIPLECELLS"
    ''' <summary>
    ''' Later steps read ActiveSheet, ActiveCell and Selection, so the Select calls decide which
    ''' sheet and cells those references mean, and the order of steps matters.
    ''' </summary>
    Protected Sub MergeMultipleCells()

        Globals.ThisAddIn.Application.ScreenUpdating = False


        Dim mg_r As Integer = 0
        Dim end_r As Integer = 0
        Dim destSheet2 As String = ""
        Dim lastcol As Integer = 0
        Dim lastrow As Long

        Dim interiorcolor4merge As String = Nothing


#Region "MAKE DUPLICATE WORKSHEET COPY"

        Dim copyent As String = ""
        Dim orgn As String = ""
        orgn = Globals.ThisAddIn.Application.ActiveSheet.Name

        Globals.ThisAddIn.Application.Worksheets(Globals.ThisAddIn.Application.ActiveSheet.Name).Copy(After:=Globals.ThisAddIn.Application.Worksheets(Globals.ThisAddIn.Application.ActiveSheet.Name))

        Try

            copyent = orgn & "_Copy"
            Globals.ThisAddIn.Application.ActiveSheet.Name = copyent

        Catch ex As Exception
            ' Renaming to orgn_Copy fails when a sheet of that name exists, so the current second
            ' is appended instead.
            copyent = orgn & "_Copy_" & Now.Second
            Globals.ThisAddIn.Application.ActiveSheet.Name = copyent

        End Try

        destSheet2 = Globals.ThisAddIn.Application.ActiveSheet.Name

        Globals.ThisAddIn.Application.Worksheets(destSheet2).Select()

        lastcol = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
        lastrow = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count

#End Region


#Region "SURFACE"

        Dim str_mg_c As String = ""
        Dim addr As String = ""
        Dim mg_c As Integer = 0
        Dim colval1 As String = ""


#Region "SURFACE_MERGE_AND_BASE_COL"
#Region "MERGECOL_SURFACING"


        str_mg_c = Me.cb_Mergecolumn.SelectedItem.ToString()
        interiorcolor4merge = str_mg_c

        Try

            ' If an address text is not a valid range, the error is swallowed, and any of mg_c,
            ' mg_r and end_r not yet set stays 0.
            mg_c = Globals.ThisAddIn.Application.ActiveSheet.Range(Me.txt_CellAddress.Text).Column

            mg_r = Globals.ThisAddIn.Application.ActiveSheet.Range(Me.txt_CellAddress.Text).Row

            end_r = Globals.ThisAddIn.Application.ActiveSheet.Range(Me.txt_EndRow.Text).Row

        Catch ex As Exception

        End Try


        Dim iColY As Integer = 0
        Dim cnt_t As Object

        Try

            ' Scans each column up to the last used one in the header row. When several headers
            ' match, the rightmost wins, and if none matches, iColY stays 0.
            For cnt_t = 1 To Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1

                If CStr(Globals.ThisAddIn.Application.ActiveSheet.Cells(mg_r, cnt_t).Value) = str_mg_c Then

                    iColY = cnt_t

                End If

            Next

        Catch ex As Exception

        End Try

#End Region


#Region "BASECOL_SURFACING"
        Dim str_baecolheadercell As String = Nothing
        Dim rg As Excel.Range

        With Globals.ThisAddIn.Application.Worksheets(destSheet2).Select
            ' The range spans the merge column from the header row to the end row. Selecting it
            ' makes its header cell the ActiveCell read below.
            rg = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(mg_r, iColY), Globals.ThisAddIn.Application.Cells(end_r, iColY))
        End With

        rg.Select()

        Dim ColumnLtr As String = Nothing
        ColumnLtr = Globals.ThisAddIn.Application.ActiveCell.NumberFormat

        addr = Globals.ThisAddIn.Application.ActiveCell.Address
        ' "$AB$2" split on "$" gives "", "AB", "2"; index 1 is the column letter, of any length.
        addr = Split(addr, "$")(1)


        ' lastcol becomes the index of the last used column, and the helper column goes one to its
        ' right.
        lastcol = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1

        Dim str_cellBorder1 As String = Nothing
        Dim str_bs_c As String = Me.cb_BaseColumn.SelectedItem.ToString()
        Dim int_colindex As Integer = 1
        Dim space As String = ""

        Try
            ' A Match type of 0 seeks an exact match. When nothing is found it raises an error,
            ' int_colindex stays 1, and column A is taken as the base column.
            int_colindex = Globals.ThisAddIn.Application.WorksheetFunction.Match(str_bs_c, Globals.ThisAddIn.Application.Sheets(destSheet2).Rows(mg_r), 0)
        Catch ex As Exception

        End Try

        str_baecolheadercell = Split(Globals.ThisAddIn.Application.Cells(1, int_colindex).Address, "$")(1)

#End Region

#End Region

#Region "FORMULA_FOR_PROGRESSIVE_SURFACING_OF_CELL_VALUES"

        space = " "

        ' With header row 1, base column B and merge column C, the row 2 formula gives blank if B2
        ' is blank, and C2 alone if B3 holds a value. It gives C2 and C3 joined by a space if B3
        ' is blank and B4 is not, and otherwise C2, C3 and C4 joined. Columns are absolute and
        ' rows relative, so filling down shifts each row.
        str_cellBorder1 = "=IF($" & str_baecolheadercell & mg_r + 1 & "=""""," & """" & """" & "," & "IF($" & str_baecolheadercell & mg_r + 2 & "<>""""" & ",$" & addr & (mg_r + 1) & "," & "IF(AND($" & str_baecolheadercell & mg_r + 2 & "=""""" & ",$" & str_baecolheadercell & mg_r + 3 & "<>""""" & "),CONCATENATE($" & addr & mg_r + 1 & "," & """" & space & """" & "" & ",$" & addr & mg_r + 2 & ")," & "IF(AND($" & str_baecolheadercell & mg_r + 2 & "=""""" & ",$" & str_baecolheadercell & mg_r + 3 & "=""""" & "),CONCATENATE($" & addr & mg_r + 1 & "," & """" & space & """" & "" & ",$" & addr & mg_r + 2 & "," & """" & space & """" & "" & ",$" & addr & mg_r + 3 & ")," & "IF(AND($" & str_baecolheadercell & mg_r + 2 & "=""""" & ",$" & str_baecolheadercell & mg_r + 3 & "=""""" & ",$" & str_baecolheadercell & mg_r + 4 & "=""""" & "),CONCATENATE($" & addr & mg_r + 1 & "," & """" & space & """" & "" & ",$" & addr & mg_r + 2 & "," & """" & space & """" & "" & ",$" & addr & mg_r + 3 & "," & """" & space & """" & "" & ",$" & addr & mg_r + 4 & ")" & ")" & ")" & ")" & ")" & ")"
        Globals.ThisAddIn.Application.ActiveSheet.Cells(mg_r, lastcol + 1).Value = interiorcolor4merge
        Globals.ThisAddIn.Application.ActiveSheet.Cells(mg_r + 1, lastcol + 1).Formula = str_cellBorder1


        Globals.ThisAddIn.Application.ActiveSheet.Cells(mg_r + 1, lastcol + 1).select()
        colval1 = Globals.ThisAddIn.Application.ActiveCell.Address
        colval1 = Split(colval1, "$")(1)


        ' FillDown copies the formula down to end_r. Assigning .Value to itself then swaps
        ' formulas for their results, so they no longer depend on the merge cells they are about
        ' to replace.
        Globals.ThisAddIn.Application.Range(colval1 & mg_r + 1, colval1 & end_r).FillDown()
        With Globals.ThisAddIn.Application.Range(colval1 & mg_r + 1, colval1 & end_r)
            .Value = .Value
        End With


        Globals.ThisAddIn.Application.Range(colval1 & mg_r + 1, colval1 & end_r).Select()


        Globals.ThisAddIn.Application.Selection.Cut()
        Globals.ThisAddIn.Application.Range(addr & mg_r + 1, addr & end_r).Select()
        Globals.ThisAddIn.Application.ActiveSheet.Paste()


        ' The cut leaves the helper column empty, and deleting it restores the sheet's column
        ' layout.
        Globals.ThisAddIn.Application.ActiveSheet.Columns(colval1 & ":" & colval1).entirecolumn.Delete()

#End Region
#End Region

        Globals.ThisAddIn.Application.ScreenUpdating = False

    End Sub
#End Region

End Class
