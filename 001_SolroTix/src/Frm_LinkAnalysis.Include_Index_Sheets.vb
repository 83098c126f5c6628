' Builds an index worksheet in the active Excel workbook that lists every other worksheet with its
' visibility, used-range size and, for visible sheets, a hyperlink to cell A1. The index is then
' moved to the front of the workbook and the workbook is saved. The other handlers keep a running
' count of ticked match-type checkboxes so that Rb_Columnar shows only when more than one is
' ticked, and they show GroupBox3 only while Rb_Summary is selected. Option Compare Text makes
' string comparisons such as `<>` ignore case.
Option Compare Text

Imports Microsoft.Office.Interop

Partial Public Class Frm_LinkAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every step runs inside one Try with an empty Catch, so the first failure silently skips the
    ''' remaining steps, including the save and the menu update.
    ''' </summary>
    Private Sub Include_Index_Sheets()
        Try
            Dim rowcnt As Long = 1
            ' The active sheet's name is captured first so the new sheet can be inserted directly
            ' after it.
            Dim AfterSheet = Globals.ThisAddIn.Application.ActiveSheet.Name
            GFName = "Index"
            Dim ws As Object
            ' Worksheets.Add activates the new sheet, so every later ActiveSheet and unqualified
            ' Application.Cells reference means the index sheet.
            ws = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(AfterSheet))
            Try
                ' Removes a sheet called IndexSheet if one exists. When none exists, the error is
                ' deliberately ignored.
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets("IndexSheet").delete
            Catch ex As Exception
            End Try
            Globals.ThisAddIn.Application.DisplayAlerts = True

            Dim GlobalFileName = "IndexSheet"
            Dim SheetName As String
            Try
                ' If ListOfSheetNames throws, or the name cannot be applied, the fallback name is
                ' used. For example, GFName "Index" and gReFirstFld "Sales" give "Index_Sales".
                SheetName = ListOfSheetNames(GlobalFileName)
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
            Catch ex As Exception
                Globals.ThisAddIn.Application.ActiveSheet.Name = GFName & "_" & gReFirstFld
            End Try
            With Globals.ThisAddIn.Application.ActiveSheet
                ' Column A is cleared before the headers are written.
                .Columns(1).ClearContents()
                ' A1 is immediately overwritten, so the header that remains is "SheetName".
                .Cells(1, 1) = "INDEX"
                .Cells(1, 1) = "SheetName"
                .cells(1, 2) = "Type"
                .cells(1, 3) = "No.Rows"
                .cells(1, 4) = "No.Columns"
                .cells(1, 5) = "No.Of Cells"

                .Cells(1, 1).font.bold = True : .Cells(1, 2).font.bold = True : .Cells(1, 3).font.bold = True : .Cells(1, 4).font.bold = True : .Cells(1, 5).font.bold = True
                .Cells(1, 1).font.Color = RGB(240, 30, 40) : .Cells(1, 2).font.Color = RGB(240, 30, 40) : .Cells(1, 3).font.Color = RGB(240, 30, 40)
                .Cells(1, 4).font.Color = RGB(240, 30, 40) : .Cells(1, 5).font.Color = RGB(240, 30, 40)
                ' These names are defined on the header cells. The last one, "No.OfCells", differs
                ' from its header text, "No.Of Cells".
                .Cells(1, 1).Name = "SheetName"
                .cells(1, 2).Name = "Type"
                .cells(1, 3).Name = "No.Rows"
                .cells(1, 4).Name = "No.Columns"
                .cells(1, 5).Name = "No.OfCells"

            End With
            ' i counts the sheets written so far. Each data row is i + 1, which keeps row 1 for
            ' the headers.
            Dim i As Integer = 1
            Dim wb = Globals.ThisAddIn.Application.ActiveWorkbook
            For Each sheet In wb.Worksheets
                Dim SName As String
                ' Skips the index sheet itself. Because of Option Compare Text, the comparison
                ' ignores case.
                If sheet.Name <> Globals.ThisAddIn.Application.ActiveSheet.Name Then
                    SName = sheet.Name
                    If sheet.Visible = Excel.XlSheetVisibility.xlSheetHidden Then
                        Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).value = SName 'Check Whether the Sheet is Hidden VeryHidden Visible
                        ' Hidden sheets get no hyperlink, only their name and type.
                        Globals.ThisAddIn.Application.Cells(i + 1, 2).value = "Hidden Sheet"
                    ElseIf sheet.Visible = Excel.XlSheetVisibility.xlSheetVeryHidden Then
                        Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).value = SName 'Check Whether the Sheet is Hidden VeryHidden Visible
                        Globals.ThisAddIn.Application.Cells(i + 1, 2).value = "Very Hidden Sheet"
                    ElseIf sheet.Visible = Excel.XlSheetVisibility.xlSheetVisible Then
                        ' To Make the Sheet Name as Hyper Link to the Respective Sheet
                        If SName.Contains(" ") = True Then   'To Checked Sheetname Contains The Empty Space
                            ' A name containing a space must be wrapped in single quotes in the
                            ' sub-address, or the link target would not resolve.
                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1), Address:="", SubAddress:="'" & SName & "'!A1", TextToDisplay:=SName)
                        Else   'Without Empty Space
                            ' String.Contains is an ordinal, case-sensitive check that Option
                            ' Compare Text does not affect. A name with both a space and one of
                            ' these symbols takes the space branch above.
                            If (SName.Contains("@") = True Or SName.Contains("!") = True Or SName.Contains("#") = True Or SName.Contains("$") = True Or SName.Contains("%") = True _
                            Or SName.Contains("^") = True Or SName.Contains("&") = True Or SName.Contains("*") = True Or SName.Contains("`") = True Or SName.Contains("-") = True) Then 'If '@ % & - Symbol the name is contained then follow below action & this action is done bcoz vb calls this as a html tag and do it automatically. So we ue single Qoutes.
                                ' Only the display text differs from the other branches: it gets a
                                ' leading single quote.
                                Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1), Address:="", SubAddress:="'" & SName & "'!A1", TextToDisplay:="'" & SName & "" & "")
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1), Address:="", SubAddress:="'" & SName & "'!A1", TextToDisplay:=SName)
                            End If
                        End If
                        ' "Sheet" marks a visible sheet in the Type column.
                        Globals.ThisAddIn.Application.Cells(i + 1, 2).value = "Sheet"
                    End If
                    ' for visible Sheet or Hidden Sheet or very hidden sheet we different no.of rows & colums
                    Globals.ThisAddIn.Application.Cells(i + 1, 3).value = Globals.ThisAddIn.Application.Worksheets(SName).UsedRange.Rows.count
                    Globals.ThisAddIn.Application.Cells(i + 1, 4).value = Globals.ThisAddIn.Application.Worksheets(SName).UsedRange.Columns.count
                    ' The cell count is rows times columns of the used range, read back from the
                    ' cells just written. For example, a used range of B2:D11 gives 10 rows, 3
                    ' columns and 30 cells. The count reflects the range's size, not its position.
                    Globals.ThisAddIn.Application.Cells(i + 1, 5).value = Globals.ThisAddIn.Application.Cells(i + 1, 3).value * Globals.ThisAddIn.Application.Cells(i + 1, 4).value
                    'This flows sequentially for visible Sheet, Hidden Sheet, VeryHidden in Index Sheet
                    i = i + 1
                End If
            Next
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            ' The index becomes the workbook's first sheet.
            Globals.ThisAddIn.Application.ActiveSheet.Move(before:=Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(1))
            ' Alerts are switched off before saving so that Save does not stop for prompts.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            ' Reached only if every earlier step succeeded.
            EnableDisableMenuAfterExcelView()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Checklistcount is shared by the four checkbox handlers. Each tick adds one and each untick
    ''' subtracts one. For example, ticking two boxes gives 2 and shows Rb_Columnar; unticking one
    ''' gives 1 and hides it. This relies on Checklistcount matching the boxes' initial states.
    ''' </summary>
    Private Sub Chk_FullyMatched_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_FullyMatched.CheckedChanged
        If Chk_FullyMatched.Checked Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_FullyMatched.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If
        If Checklistcount > 1 Then
            Rb_Columnar.Visible = True
        Else
            Rb_Columnar.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Uses the same counting rule as the fully-matched checkbox.
    ''' </summary>
    Private Sub Chk_NotMatched_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_NotMatched.CheckedChanged
        If Chk_NotMatched.Checked Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_NotMatched.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If
        If Checklistcount > 1 Then
            Rb_Columnar.Visible = True
        Else
            Rb_Columnar.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Uses the same counting rule. A count of 1 or less hides the columnar option.
    ''' </summary>
    Private Sub Chk_PartiallyMatched_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_PartiallyMatched.CheckedChanged
        If Chk_PartiallyMatched.Checked Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_PartiallyMatched.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If
        If Checklistcount > 1 Then
            Rb_Columnar.Visible = True
        Else
            Rb_Columnar.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Uses the same counting rule as the other three checkboxes.
    ''' </summary>
    Private Sub Chk_Consolidated_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_Consolidated.CheckedChanged
        If Chk_Consolidated.Checked Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_Consolidated.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If
        If Checklistcount > 1 Then
            Rb_Columnar.Visible = True
        Else
            Rb_Columnar.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' This handler is wired to both radio buttons, so switching between them runs it. GroupBox3
    ''' stays visible only while Rb_Summary is checked.
    ''' </summary>
    Private Sub Rb_Summary_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_Summary.CheckedChanged, Rb_Details.CheckedChanged
        If Rb_Summary.Checked = True Then
            GroupBox3.Visible = True
        Else
            GroupBox3.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Entering this group box has no effect.
    ''' </summary>
    Private Sub Grp_SF_ThreeFiles_Enter(sender As System.Object, e As System.EventArgs) Handles Grp_SF_ThreeFiles.Enter

    End Sub

End Class
