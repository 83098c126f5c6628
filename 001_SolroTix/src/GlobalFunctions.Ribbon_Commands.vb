' Members of GlobalFunctions that the forms and the shared files call. The
' menu entries mirror the ribbon commands of the same name (without the ribbon's usage report).
Partial Public Class GlobalFunctions

    ''' <summary>Shows a message without a caption.</summary>
    Public Shared Sub NoHeaderMsgBox(ByVal msg As String)
        MessageBox.Show(msg)
    End Sub

    ''' <summary>Index sheet of the active workbook (the Index Sheets command).</summary>
    Public Shared Sub IndexSheet()
        eCAAT_IndexSheets()
    End Sub

    ''' <summary>
    ''' Renames the active sheet to its name without characters other than letters, digits and
    ''' underscore, e.g. "Sales Q1-2" becomes "SalesQ12". A name Excel refuses leaves the sheet as it is.
    ''' </summary>
    Public Shared Sub HormoniseWorksheetName()
        Try
            Dim sheet As Object = Globals.ThisAddIn.Application.ActiveSheet
            Dim newName As String = System.Text.RegularExpressions.Regex.Replace(CStr(sheet.Name), "[^A-Za-z0-9_]", "")
            If newName <> "" AndAlso newName <> CStr(sheet.Name) Then sheet.Name = newName
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Highlight negative / unique numbers (ribbon Mnu_HighlightNegativeNos).</summary>
    Public Shared Sub HighlightNegValue()
        If Not FieldsLoaded() Then Exit Sub
        If gCFNum.Count = 0 Then
            MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ShowAndRestore(New Frm_HighlightNegativeNos)
    End Sub

    ''' <summary>Highlight specific values (ribbon Mnu_highlightSpecificValue).</summary>
    Public Shared Sub HighlightSpecificValue()
        If Not FieldsLoaded() Then Exit Sub
        ShowAndRestore(New Frm_HighlightSpecificValue)
    End Sub

    ''' <summary>Highlight function errors (ribbon Mnu_HighlightErrors).</summary>
    Public Shared Sub FunctionError()
        If Not FieldsLoaded() Then Exit Sub
        If gCFAllFields.Count = 0 Then
            MessageBox.Show("No Fields Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ShowAndRestore(New Frm_FunctionError)
    End Sub

    ''' <summary>The result rows (cDs) as text, one row a line, as Frm_ExportResult.AryToString gives the drill-down rows.</summary>
    Public Shared Function GlobalClassFunctRecheck_AryToStringSCategory() As String
        Return String.Join(vbNewLine, cDs.Tables(0).Rows.Cast(Of DataRow)().Select(Function(r) String.Join(vbTab, r.ItemArray)))
    End Function

    ''' <summary>Worksheet to image (ribbon Mnu_WorksheetToImage): the sheet's ranges as preview images.</summary>
    Public Shared Sub WorkSheetToImg()
        Dim F_PreviewForm As New Frm_Worksheet_Img
        F_PreviewForm.Delete_Preview_Images()
        F_PreviewForm.GetRange()
        F_PreviewForm.Picture_Preview()
        ShowAndRestore(F_PreviewForm)
    End Sub

    ''' <summary>Replace blank cells with zero (ribbon Mnu_ReplaceBlankWithZero).</summary>
    Public Shared Sub BlankWithZero()
        If Not FieldsLoaded() Then Exit Sub
        If gCFStr.Count = 0 Then
            MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If gCFNum.Count = 0 Then
            MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ShowAndRestore(New Frm_ReplaceBlankWithZero)
    End Sub

    ''' <summary>Highlight misspelled words (ribbon Mnu_HighlightMispelledWords).</summary>
    Public Shared Sub MisspelledWord()
        If Not FieldsLoaded() Then Exit Sub
        If gCFStr.Count = 0 Then
            MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ShowAndRestore(New Frm_HighlightMispelledWords)
    End Sub

    ''' <summary>Highlight cells that are blank or hold only spaces (ribbon Mnu_HighlightBlankwithInvisibleSpace).</summary>
    Public Shared Sub HighlightInvisibleCells()
        If Not FieldsLoaded() Then Exit Sub
        ShowAndRestore(New Frm_BlankwithInvisibleSpace)
    End Sub

    ''' <summary>Age calculator (ribbon Mnu_AgeCalculator).</summary>
    Public Shared Sub ComputeAge()
        If Not FieldsLoaded() Then Exit Sub
        If gCFDate.Count = 0 Then
            MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ShowAndRestore(New Frm_GetAge)
    End Sub

    ''' <summary>
    ''' The steps the ribbon commands take before opening their form: stop for a workbook kept in
    ''' OneDrive or a second instance, then read the fields of the active sheet. False = stop.
    ''' </summary>
    Private Shared Function FieldsLoaded() As Boolean
        Try
            Ribbon1.Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Return False
        Catch ex As Exception
        End Try
        Try
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            EndProgressBar()
            If CheckVal = 1 Then Return False
            CheckVal = 0
            Return True
        Catch ex As Exception
            EndProgressBar()
            Return False
        End Try
    End Function

    Private Shared Sub ShowAndRestore(ByVal frm As Form)
        Try
            frm.ShowDialog()
        Catch ex As Exception
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
    End Sub

    ''' <summary>
    ''' Deletes the pictures, shapes and embedded objects of the active sheet after the user agrees
    ''' (ribbon Mnu_DeleteObjectsImages): a copy of the workbook is kept first as its undo file.
    ''' </summary>
    Public Shared Sub Mnu_DeleteObjectsImages_Click_new()
        Try
            Ribbon1.Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception
        End Try
        UndoFileLocation = Nothing
        UndoFileName = Nothing
        Try
            Dim undoFolder As String = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"
            UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Dim nameParts() As String = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            nameParts(0) = nameParts(0) + "_undo"
            System.IO.File.Delete(undoFolder + "\" + nameParts(0) & "." & nameParts(1))
            UndoFileLocation = undoFolder + "\" + nameParts(0) & "." & nameParts(1)
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
        Catch ex As Exception
        End Try
        Try
            If MessageBox.Show("This Function deletes the Objects and Images in the current sheet." + vbCrLf + " Undo Operations is not Possible. Do you want to continue.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
                ExcelDisplayAndScreenupdationFalseStatus()
                Try
                    For Each pic As Object In Globals.ThisAddIn.Application.ActiveSheet.Pictures
                        pic.Delete()
                    Next
                    For Each shp As Object In Globals.ThisAddIn.Application.ActiveSheet.Shapes
                        shp.Delete()
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.OLEObjects.delete
                    Globals.ThisAddIn.Application.ActiveSheet.DrawingObjects.Delete()
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            End If
            eCAAT_UpdateMostUsedFunctions("Objects / Images")
        Catch ex As Exception
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
    End Sub
End Class
