' Lists every hyperlink on the active Excel worksheet in a grid when the form loads, then either
' deletes all of the sheet's hyperlinks and clears leftover link formatting from the used range,
' or copies the grid onto a new worksheet. SelOptions must be set before the form loads: 1 shows
' the remove button, 2 hides it, and Help also picks its topic from it. Extraction writes the rows
' gathered at load time, moving them through the clipboard.
Option Compare Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Linq

Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.OleDb
Public Class Frm_FindRemoveExternalLinks
    ''' <summary>
    ''' Load only changes the title and remove button for 1 or 2, so with the default 0 the designer
    ''' settings stay.
    ''' </summary>
    Public SelOptions As Integer = 0
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub


    Private Sub Frm_FindRemoveExternalLinks_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The edition flags are tested in a fixed order, so if more than one is set, the BI text
        ' wins, then TS, then Pro.
        If eCAAT_BI_SelectState = True Then

            QuickTip = "Delete Internal / External Links"
        ElseIf eCAAT_TS_SelectState = True Then

            QuickTip = "Delete Internal / External Links"
        ElseIf eCAAT_Pro_SelectState = True Then

            QuickTip = "External (Hyper) Links"
        Else
            QuickTip = "Extract Hyperlink(s)"
        End If


        Try
            Dim link As Hyperlink
            DGV_ErrorCells.Rows.Clear()

            For Each link In Globals.ThisAddIn.Application.ActiveSheet.Hyperlinks
                DGV_ErrorCells.Rows.Add()
                ' Address(0, 0) gives a relative address such as "B3", without dollar signs; the
                ' four columns hold cell, display text, target address and sub-address.
                DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(0).Value = link.Range.Address(0, 0)
                DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(1).Value = link.TextToDisplay
                DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(2).Value = link.Address
                ' SubAddress is read in its own Try so that a link failing here still keeps its
                ' first three columns.
                Try
                    DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(3).Value = link.SubAddress.ToString
                Catch ex As Exception

                End Try



            Next link

            Me.TS_TotRecords.Text = DGV_ErrorCells.RowCount & " Record(s) Available"

            ' This runs inside the same Try as the loop, so if reading the links throws, the title
            ' and button setup are skipped as well.
            If SelOptions = 1 Then
                Btn_RemoveExternalLinks.Visible = True
                Me.Text = "Delete Internal / External Links"
            ElseIf SelOptions = 2 Then
                Btn_RemoveExternalLinks.Visible = False
                Me.Text = "Extract External Links"
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        If eCAAT_BI_SelectState = True Then
            If SelOptions = 1 Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Delete.html#IDH_RemoveExternal(Hyper)Links")
            Else
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ExtractHyperlinks.html")
            End If
        ElseIf eCAAT_TS_SelectState = True Then
            If SelOptions = 1 Then
                Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "Delete.html#IDH_RemoveExternal(Hyper)Links")
            Else
                Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "ExtractHyperlink.html")
            End If
        ElseIf eCAAT_Pro_SelectState = True Then
            ' For the Pro edition, Help is shown only when SelOptions is 1.
            If SelOptions = 1 Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "Remove.html#IDH_RemoveExternal(Hyper)Links")
            End If
        Else
            If SelOptions = 1 Then
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Delete.html#IDH_RemoveExternal(Hyper)Links")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ExtractHyperlinks.html")
            End If

        End If
    End Sub



    Private Sub Btn_RemoveExternalLinks_Click(sender As Object, e As EventArgs) Handles Btn_RemoveExternalLinks.Click
        Try
            Dim ReturnValue As DialogResult
            ReturnValue = (MessageBox.Show("Do you want to remove the Hyperlinks in active sheet?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Warning))
            If ReturnValue = MsgBoxResult.Yes Then
                Globals.ThisAddIn.Application.ActiveSheet.Hyperlinks.Delete()
                ' //------ Remove font formating of the hyperlink.

                Try
                    ' UsedRange.Address is absolute, for example "$B$1:$D$10", which becomes "B1"
                    ' and "D10" once split and stripped of "$".
                    Dim rangestring As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                    ' A single-cell used range has no ":" part, so it is given one with the same
                    ' cell on both sides.
                    If Not rangestring.Contains(":") Then rangestring = rangestring & ":" & rangestring
                    Dim newrngstr() As String = rangestring.Split(":")


                    newrngstr(0) = newrngstr(0).Replace("$", "")
                    newrngstr(1) = newrngstr(1).Replace("$", "")
                    Dim OkAddress As String = Nothing
                    Try
                        Dim CntStng As String = newrngstr(0).ToString
                        CntStng = REMOVEALPHA(CntStng)


                        ' When the used range starts in row 1, clearing starts at row 2 of the
                        ' same column, so row 1 keeps its underline, fill and font colour.
                        If newrngstr(0).ToString = CntStng & "1" Then
                            OkAddress = CntStng & "2"
                        Else
                            OkAddress = newrngstr(0)
                        End If



                    Catch ex As Exception

                    End Try
                    ' Three passes select the same range: they turn off underline, clear the fill,
                    ' and set the font colour to automatic. Each pass ends by selecting A1.
                    Globals.ThisAddIn.Application.Range(OkAddress & ":" & newrngstr(1)).Select()

                    Globals.ThisAddIn.Application.Selection.Font.Underline = XlUnderlineStyle.xlUnderlineStyleNone
                    Globals.ThisAddIn.Application.Range("A1").Select()
Skip_Excute:

                    Globals.ThisAddIn.Application.Range(OkAddress & ":" & newrngstr(1)).Select()
                    With Globals.ThisAddIn.Application.Selection.Interior
                        .Pattern = Excel.Constants.xlNone
                        .TintAndShade = 0
                        .PatternTintAndShade = 0
                    End With
                    Globals.ThisAddIn.Application.Range("A1").Select()


                    Globals.ThisAddIn.Application.Range(OkAddress & ":" & newrngstr(1)).Select()

                    With Globals.ThisAddIn.Application.Selection.Font
                        .ColorIndex = Excel.Constants.xlAutomatic
                        .TintAndShade = 0
                    End With
                    Globals.ThisAddIn.Application.Range("A1").Select()
                Catch ex As Exception

                End Try
                    '//------ Upto here.
            End If
            ' The form closes whether the user answered Yes or No.
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_Extract_Click(sender As Object, e As EventArgs) Handles Btn_Extract.Click
        If DGV_ErrorCells.RowCount = 0 Then
            MessageBox.Show("No Records available", "eCAAT TS", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Passing only the After argument places the new sheet right after the current one, and
        ' the new sheet becomes active, so later ActiveSheet calls refer to it.
        Dim NewSheet As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
        Dim CShetName As String = "Extract"
        Try
            ' If naming fails, the error is swallowed and the sheet keeps Excel's default name.
            Dim SAmpleChart As String = ListOfSheetNames(CShetName)
            Globals.ThisAddIn.Application.ActiveSheet.Name = SAmpleChart
        Catch ex As Exception

        End Try

        Dim C As Integer
        For C = 0 To DGV_ErrorCells.Columns.Count - 1
            ' Row 1 receives the grid's header texts, one per column, starting at column A.
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, C + 1) = DGV_ErrorCells.Columns(C).HeaderText

        Next

        Dim xlWorkSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
        Dim misValue As Object = System.Reflection.Missing.Value
        With xlWorkSheet
            .Range("A1", misValue).EntireRow.Font.Bold = True

            ' The rows are copied as tab-separated Unicode text without headers and pasted from
            ' A2. With 4 columns and 10 rows the target is "A2:D11". Clearing the clipboard
            ' afterwards drops whatever the user had there.
            DGV_ErrorCells.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            DGV_ErrorCells.SelectAll()
            Dim clptxt As String
            clptxt = (TryCast(DGV_ErrorCells.GetClipboardContent().GetData(DataFormats.UnicodeText), String))
            Clipboard.SetText(clptxt, TextDataFormat.UnicodeText)
            .Range("A2:" & ConvertToLetter(DGV_ErrorCells.ColumnCount) & DGV_ErrorCells.RowCount + 1, misValue).Select()
            .Paste()
            Clipboard.Clear()
        End With

        ' This releases only this reference; the lines below fetch ActiveSheet again.
        releaseObject1(xlWorkSheet)
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft


        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
        ' Selecting row 2 before FreezePanes freezes the header row above it.
        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()


        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True


        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Turns a 1-based column number into one or two letters. For 28: num becomes 27, 27 \ 26 = 1
    ''' gives "A", and 27 Mod 26 = 1 gives "B", so the result is "AB". For 702 the result is "ZZ".
    ''' Anything below 1 or above 702 returns "-".
    ''' </summary>
    Private Function ConvertToLetter(num As Integer) As String
        num = num - 1
        If num < 0 Or num >= 702 Then
            Return "-"
        End If

        If num < 26 Then
            Return Chr(num + 65)
        Else
            Return Chr(num \ 26 + 64) & Chr(num Mod 26 + 65)
        End If
    End Function

    ''' <summary>
    ''' obj is passed ByVal, so setting it to Nothing affects only this local copy. A full garbage
    ''' collection is forced in every case.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing

        Finally
            GC.Collect()
        End Try
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using frm As New Frm_TipOftheDay
            frm.ShowDialog()
        End Using
        Exit Sub
    End Sub
    ''' <summary>
    ''' Fills the grid with every formula cell on the active sheet, giving its address, value and
    ''' formula, and shades each cell with colour index 36.
    ''' </summary>
    Private Sub IdentifyFormulaCells()
        Dim oWS As Worksheet = TryCast(Globals.ThisAddIn.Application.ActiveSheet, Worksheet)
        Dim ErRng As Range
        DGV_ErrorCells.Rows.Clear()
        For Each ErRng In oWS.Cells.SpecialCells(XlCellType.xlCellTypeFormulas)
            ' The row is added before the Try, so a cell whose values fail to read still leaves a
            ' partly filled row.
            DGV_ErrorCells.Rows.Add()
            Try
                DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(0).Value = ErRng.Address(0, 0)
                DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(1).Value = ErRng.Value
                DGV_ErrorCells.Rows(DGV_ErrorCells.RowCount - 1).Cells(2).Value = ErRng.Formula

            Catch ex As Exception

            End Try


            ErRng.Interior.ColorIndex = 36
        Next
    End Sub
End Class
