Option Compare Text
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports Wincer_HtmlTextEditor
Imports Font = Microsoft.Office.Interop.Word.Font

Partial Public Class FrmJoinFiles
    Inherits System.Windows.Forms.Form

#Region "Declare Variables"

#End Region
#Region "Include Index Sheets"
    ''' <summary>
    ''' Builds the index sheet, lists every other worksheet with its visibility and used-range size,
    ''' moves the index to the front and saves. Any failure ends the method with a message, and the
    ''' workbook is then not saved.
    ''' </summary>
    Private Sub Include_Index_Sheets()
        Try
            Dim sheetCount As Long = 1
            Dim strSheet = Globals.ThisAddIn.Application.ActiveSheet.Name
            GFname = "Index"
            ' Worksheets.Add activates the new sheet, so every later ActiveSheet and
            ' Application.cells reference writes to it.
            Dim newSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(strSheet))
            Try
                ' Removes an index left by an earlier run. When none exists, the error is ignored.
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets("IndexSheet").delete
            Catch ex As Exception

            End Try
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Dim strSheetName As String = "IndexSheet"
            Try
                ' If this lookup throws, the sheet is named from GFname and gReFirstFld instead.
                Dim strSheetName22 As String = ListOfSheetNames(strSheetName)
#Disable Warning BC42016 ' Conversion from 'String' to 'Object' is implied.
                Globals.ThisAddIn.Application.ActiveSheet.Name = strSheetName22
#Enable Warning BC42016 ' Conversion from 'String' to 'Object' is implied.
            Catch
#Disable Warning BC42016 ' Conversion from 'String' to 'Object' is implied.
                Globals.ThisAddIn.Application.ActiveSheet.Name = GFname & "_" & gReFirstFld
#Enable Warning BC42016 ' Conversion from 'String' to 'Object' is implied.
            End Try
#Disable Warning BC42016 ' Conversion from 'String' to 'Object' is implied.
            With Globals.ThisAddIn.Application.ActiveSheet
#Enable Warning BC42016 ' Conversion from 'String' to 'Object' is implied.
                .Columns(1).ClearContents()
#Disable Warning BC42016 ' Conversion from 'String' to 'Object' is implied.
                .Cells(1, 1) = "INDEX"
                .Cells(1, 1) = "SheetName"
#Enable Warning BC42016 ' Conversion from 'String' to 'Object' is implied.
                .cells(1, 2) = "Type"
#Disable Warning BC42016 ' Conversion from 'String' to 'Object' is implied.
                .cells(1, 3) = "No.Rows"
#Enable Warning BC42016 ' Conversion from 'String' to 'Object' is implied.
                .cells(1, 4) = "No.Columns"
#Disable Warning BC42016 ' Conversion from 'String' to 'Object' is implied.
                .cells(1, 5) = "No.Of Cells"
#Enable Warning BC42016 ' Conversion from 'String' to 'Object' is implied.
                .Cells(1, 1).font.bold = True
#Disable Warning BC42016 ' Conversion from 'String' to 'Object' is implied.
                .Cells(1, 2).font.bold = True
                .Cells(1, 3).font.bold = True
                .Cells(1, 4).font.bold = True
                .Cells(1, 5).font.bold = True
#Enable Warning BC42016 ' Conversion from 'String' to 'Object' is implied.
                .Cells(1, 1).font.Color = RGB(240, 30, 40)
#Disable Warning BC42016 ' Conversion from 'String' to 'Object' is implied.
                .Cells(1, 2).font.Color = RGB(240, 30, 40)
                .Cells(1, 3).font.Color = RGB(240, 30, 40)
                .Cells(1, 4).font.Color = RGB(240, 30, 40)
                .Cells(1, 5).font.Color = RGB(240, 30, 40)

                .Cells(1, 1).Name = "SheetName"
#Enable Warning BC42016 ' Conversion from 'String' to 'Object' is implied.
                .cells(1, 2).Name = "Type"
#Disable Warning BC42016 ' Conversion from 'String' to 'Object' is implied.
                .cells(1, 3).Name = "No.Rows"
                .cells(1, 4).Name = "No.Columns"
                .cells(1, 5).Name = "No.OfCells"
#Enable Warning BC42016 ' Conversion from 'String' to 'Object' is implied.
            End With
            Dim wk As Excel.Workbook = Globals.ThisAddIn.Application.ActiveWorkbook
            Dim i As Integer = 1
            ' Worksheets excludes chart sheets, so they are never listed.
            For Each ws In wk.Worksheets
                ' Skips the index sheet itself. Under Option Compare Text, this comparison ignores
                ' case.
                If ws.Name <> Globals.ThisAddIn.Application.ActiveSheet.Name Then
                    Dim nxtName As String
                    nxtName = ws.Name
                    ' Only visible sheets get a hyperlink. Hidden and very hidden sheets are
                    ' listed as plain text.
                    If ws.Visible = Excel.XlSheetVisibility.xlSheetHidden Then
                        Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).value = nxtName
                        Globals.ThisAddIn.Application.cells(i + 1, 2).value = "Hidden Sheet"


                    ElseIf ws.Visible = Excel.XlSheetVisibility.xlSheetVeryHidden Then
                        Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).value = nxtName
                        Globals.ThisAddIn.Application.cells(i + 1, 2).value = "Very Hidden Sheet"

                    ElseIf ws.Visible = Excel.XlSheetVisibility.xlSheetVisible Then
                        ' A name with a space must be quoted in the link target, as in 'My
                        ' Sheet'!A1.
                        If nxtName.Contains(" ") Then
                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1), Address:="", SubAddress:="'" & nxtName & "'!A1", TextToDisplay:=nxtName)
                        ElseIf nxtName.Contains("@") Or nxtName.Contains("!") Or nxtName.Contains("#") Or nxtName.Contains("$") Or nxtName.Contains("%") Or nxtName.Contains("^") Or nxtName.Contains("&") Or nxtName.Contains("*") Or nxtName.Contains("`") Or nxtName.Contains("-") Then
                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1), Address:="", SubAddress:="'" & nxtName & "'!A1", TextToDisplay:="'" & nxtName & "")
                        Else
                            ' Other names are quoted too, as in 'Data'!A1.
                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1).Hyperlinks.Add(Anchor:=Globals.ThisAddIn.Application.ActiveSheet.cells(i + 1, 1), Address:="", SubAddress:="'" & nxtName & "'!A1", TextToDisplay:=nxtName)
                        End If
                        Globals.ThisAddIn.Application.cells(i + 1, 2).value = "Sheet"
                    End If
                    ' UsedRange starts at the first used cell, not A1. For data in C3:E10 this
                    ' gives 8 rows, 3 columns and 24 cells.
                    Globals.ThisAddIn.Application.cells(i + 1, 3).value = Globals.ThisAddIn.Application.Worksheets(nxtName).UsedRange.Rows.count
                    Globals.ThisAddIn.Application.cells(i + 1, 4).value = Globals.ThisAddIn.Application.Worksheets(nxtName).UsedRange.Columns.count
                    Globals.ThisAddIn.Application.cells(i + 1, 5).value = Globals.ThisAddIn.Application.cells(i + 1, 3).value * Globals.ThisAddIn.Application.cells(i + 1, 4).value
                    ' The counter only advances for listed sheets, so rows stay contiguous below
                    ' the header in row 1.
                    i = i + 1
                End If
            Next
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            ' The sheet is moved only after it is filled, so its name and contents are already in
            ' place.
            Globals.ThisAddIn.Application.ActiveSheet.Move(before:=Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(1))
            ' Suppresses save prompts. It is not set back to True afterwards.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            EnableDisableMenuAfterExcelView()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub
#End Region
End Class
