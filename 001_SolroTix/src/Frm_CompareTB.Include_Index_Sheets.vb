' Builds an index worksheet in the active Excel workbook that lists every other worksheet with its
' visibility, used-range row and column counts and their product, linking visible sheets, then
' moves it to the front and saves the workbook. It also holds a helper that releases a COM object
' and one that copies OleDb parameters onto a command. Option Compare Text makes the sheet-name
' comparison in the loop case-insensitive.
Option Compare Text
#Disable Warning BC42016, BC42303, BC42016, BC42016, BC42016, BC42016, BC42016, BC42016, BC42016, BC42016, BC42016, BC42016, BC42016, BC42016, BC42016, BC42016, BC42016, BC42016


Imports excel = Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports WC = WINCER_CustomControl
Imports System.Deployment.Application
Imports Microsoft.Office.Interop.Excel

Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing

Imports WINCER_Tab.CustomTabControl
Imports Microsoft.Win32.TaskScheduler
Partial Public Class Frm_CompareTB
    Inherits System.Windows.Forms.Form

    Private Sub Include_Index_Sheets()

        Dim i As Long
        Dim orgdataName As Object
        Dim NewSheet As Object
        Dim createsheet As String

        Try

            i = 1
            ' The current sheet's name is kept so that the new sheet can be inserted directly
            ' after it.
            orgdataName = Globals.ThisAddIn.Application.ActiveSheet.Name
            GFName = "Index"

            ' Worksheets.Add makes the new sheet active, and every later ActiveSheet or
            ' Application.Cells reference in this method relies on it staying the index sheet.
            NewSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(Type.Missing, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(orgdataName), Type.Missing, Type.Missing)

            Try
                ' Any error here, such as there being no sheet with this name, is swallowed so
                ' that building the index continues.
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets("IndexSheet").delete
            Catch ex As Exception

            End Try

            Globals.ThisAddIn.Application.DisplayAlerts = True


            createsheet = "IndexSheet"

            Try

                ' If this call throws, the sheet is named "Index_" followed by gReFirstFld
                ' instead.
                Dim SheetName As String = ListOfSheetNames(createsheet)
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName

            Catch ex As Exception

                Globals.ThisAddIn.Application.ActiveSheet.Name = GFName + "_" + gReFirstFld

            End Try


            With Globals.ThisAddIn.Application.ActiveSheet
                .Columns(1).ClearContents
                .Cells(1, 1) = "INDEX"
                .Cells(1, 1) = "SheetName"
                .cells(1, 2) = "Type"
                .cells(1, 3) = "No.Rows"
                .cells(1, 4) = "No.Columns"
                .cells(1, 5) = "No.Of Cells"

                .Cells(1, 1).font.bold = True
                .Cells(1, 2).font.bold = True
                .Cells(1, 3).font.bold = True
                .Cells(1, 4).font.bold = True
                .Cells(1, 5).font.bold = True

                .Cells(1, 1).font.Color = RGB(240, 30, 40)
                .Cells(1, 2).font.Color = RGB(240, 30, 40)
                .Cells(1, 3).font.Color = RGB(240, 30, 40)
                .Cells(1, 4).font.Color = RGB(240, 30, 40)
                .Cells(1, 5).font.Color = RGB(240, 30, 40)

                .Cells(1, 1).Name = "SheetName"
                .cells(1, 2).Name = "Type"
                .cells(1, 3).Name = "No.Rows"
                .cells(1, 4).Name = "No.Columns"
                .cells(1, 5).Name = "No.OfCells"
            End With


            Dim wkb As Excel.Workbook
            wkb = Globals.ThisAddIn.Application.ActiveWorkbook
            ' Counts the listed sheets; each one is written to row sheetno + 1 because row 1 holds
            ' the headers.
            Dim sheetno As Integer = 1

            For Each sheet In wkb.Worksheets

                ' Skips the index sheet itself, so the count of listed sheets is one less than the
                ' workbook's worksheet count.
                If sheet.NAME <> Globals.ThisAddIn.Application.ActiveSheet.NAME Then

                    Dim sName As String = sheet.NAME
                    If sheet.Visible = excel.XlSheetVisibility.xlSheetHidden Then

                        Globals.ThisAddIn.Application.ActiveSheet.cells(sheetno + 1, 1).value = sName
                        ' Application.Cells refers to the active sheet, so this writes to the same
                        ' index sheet as the line above.
                        Globals.ThisAddIn.Application.Cells(sheetno + 1, 2).value = "Hidden Sheet"
                    ElseIf sheet.Visible = excel.XlSheetVisibility.xlSheetVeryHidden Then
                        Globals.ThisAddIn.Application.ActiveSheet.cells(sheetno + 1, 1).value = sName
                        Globals.ThisAddIn.Application.Cells(sheetno + 1, 2).value = "Very Hidden Sheet"
                    ElseIf sheet.Visible = excel.XlSheetVisibility.xlSheetVisible Then

                        If sName.Contains(" ") Then
                            ' The link target quotes the name, as in 'My Sheet'!A1, so that names
                            ' containing spaces resolve.
                            Globals.ThisAddIn.Application.ActiveSheet.cells(sheetno + 1, 1).Hyperlinks.Add(Globals.ThisAddIn.Application.ActiveSheet.cells(sheetno + 1, 1), Anchor:="", Address:="", SubAddress:="'" & sName & "'!A1", TextToDisplay:=sName)
                        ElseIf sName.Contains("@") Or sName.Contains("!") Or sName.Contains("#") Or sName.Contains("$") Or sName.Contains("%") Or sName.Contains("^") Or sName.Contains("&") Or sName.Contains("*") Or sName.Contains("`") Or sName.Contains("-") Then
                            ' Names with these symbols get the same quoted target, but the
                            ' displayed text gets a leading apostrophe.
                            Globals.ThisAddIn.Application.ActiveSheet.cells(sheetno + 1, 1).Hyperlinks.Add(Globals.ThisAddIn.Application.ActiveSheet.cells(sheetno + 1, 1), Anchor:="", Address:="", SubAddress:="'" & sName & "'!A1", TextToDisplay:="'" & sName & "")
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(sheetno + 1, 1).Hyperlinks.Add(Globals.ThisAddIn.Application.ActiveSheet.cells(sheetno + 1, 1), Anchor:="", Address:="", SubAddress:="'" & sName & "'!A1", TextToDisplay:=sName)
                        End If

                        Globals.ThisAddIn.Application.Cells(sheetno + 1, 2).value = "Sheet"
                    End If

                    ' A used range of 10 rows by 4 columns gives 40 in column 5. An empty sheet
                    ' reports its used range as A1 and so shows 1 by 1.
                    Globals.ThisAddIn.Application.Cells(sheetno + 1, 3).value = Globals.ThisAddIn.Application.Worksheets(sName).UsedRange.Rows.count
                    Globals.ThisAddIn.Application.Cells(sheetno + 1, 4).value = Globals.ThisAddIn.Application.Worksheets(sName).UsedRange.Columns.count
                    Globals.ThisAddIn.Application.Cells(sheetno + 1, 5).value = Globals.ThisAddIn.Application.Cells(sheetno + 1, 3).value * Globals.ThisAddIn.Application.Cells(sheetno + 1, 4).value
                    sheetno = sheetno + 1
                End If

            Next


            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

            ' Moving the sheet keeps it active, so the index ends up as the first tab.
            Globals.ThisAddIn.Application.ActiveSheet.Move(before:=Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(1))
            ' Alerts are turned off before saving so that the save runs without Excel prompts.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()

            ' This is reached only if every earlier step succeeded. The outer Catch discards any
            ' error silently, leaving whatever was built so far unsaved.
            EnableDisableMenuAfterExcelView()

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Releases the COM reference held by the caller's object. Because obj is ByVal, setting it to
    ''' Nothing clears only this local copy, and the Finally block forces a garbage collection
    ''' either way.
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


    ''' <summary>
    ''' Adds each parameter in array order, which must match the positional ? placeholders OleDb
    ''' uses. A Nothing array adds nothing.
    ''' </summary>
    Private Shared Sub AssignParameters(ByVal cmd As OleDbCommand, ByVal cmdParameters As OleDbParameter())
        If cmdParameters Is Nothing Then
            Return
        End If
        For Each p As OleDbParameter In cmdParameters
            cmd.Parameters.Add(p)
        Next p
    End Sub
End Class
