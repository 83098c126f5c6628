' Ribbon click handlers for the license-renewal menu and several Curate tools: exporting a range
' or worksheet to an image or PDF, replacing blanks with zero, and highlighting negative numbers.
' Most handlers follow the same order: stop when the OneDrive or multiple-instance check sets its
' flag, load column metadata under a progress display, require suitable fields, then open a modal
' form. The image handlers first save an undo copy of the active workbook. Display updating is
' turned back on after the work, and a background Add_MixPanel task gets the menu and group
' labels.
Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Ribbon
Imports WinMsg = System.Windows.Forms.MessageBox
Imports System.IO
Imports System.Net.Sockets
Imports System.Linq
Imports System.Math
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports iTEXTSHARP.text
Imports iTEXTSHARP.text.pdf
Imports System.Net.Mail
Imports System.Threading
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports System.Management
Imports Microsoft.VisualBasic
Imports WINCER_PF

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    'Required by the Component Designer.

#Region "File_Menu_10"

    ''' <summary>
    ''' Checks for the required components, then polls for a running process with the name checked
    ''' below before it closes Excel and starts renewal. Errors from the component check are
    ''' swallowed, so the handler then goes on to the process check.
    ''' </summary>
    Private Sub Mnu_Renewal_Add_License_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Renewal_Add_License_eCAAT.Click
        Dim C_p As Integer
        Dim P_s As Process()
        Dim W_str As String
        Dim Key_loc As String
        Dim KeyUser As RegistryKey
        Try
            If (Migration_From_eCAAT_to_eCAAT_Family.Check_for_WinCAAT_exe_files_and_Dlls() = True) Then
            Else
                WinMsg.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        C_p = 0
        ' The process is checked up to four times, one second apart: C_p goes 0 to 1, 2, 3, and on
        ' the fourth hit reaches 4, which shows the message and leaves the loop.
        While Not C_p > 3
            P_s = Process.GetProcessesByName("WinCAAT")
            If P_s.Length > 0 Then
                Thread.Sleep(1000)
                C_p = C_p + 1
                If C_p > 3 Then
                    WinMsg.Show("Another instance is already open!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Continue While
                End If
            Else
                ' Choosing No leaves the loop without closing Excel or starting renewal.
                Dim D_result As DialogResult = WinMsg.Show("This option requires excel to be closed. Clicking YES will close all open Excel instances. Do you want to continue?", "WinCAAT", MessageBoxButtons.YesNo)
                If (D_result = System.Windows.Forms.DialogResult.Yes) Then
                    Close_all_opened_Excel_workbooks()
                Else
                    Exit While

                End If
                EndPrb()
                ' W_str is reset here, so when the registry key is missing it stays Nothing and
                ' the branch below opens the new-license form.
                W_str = Nothing
                Key_loc = "WinCAAT\\Java"
                KeyUser = Registry.CurrentUser.OpenSubKey("Software\" + Key_loc, True)
                If KeyUser IsNot Nothing Then
                    W_str = KeyUser.GetValue("UType")
                    ' The stored user type is decrypted with gWinPwd. Values 0 and 1 both start
                    ' renewal without showing the form.
                    W_str = DecryprJustMeBoth_Global(gWinPwd, W_str)
                    If W_str = 0 Then
                        Dim F_newform As New Frm_UserType
                        F_newform.Call_exe_For_Renewal(False)
                    ElseIf W_str = 1 Then
                        Dim F_newform As New Frm_UserType
                        F_newform.Call_exe_For_Renewal(False)
                    End If
                Else
                    If W_str Is Nothing Then
                        Dim F_newform As New Frm_UserType

                        F_newform.Navigating_From_Which_Form = "Btn_WinCAAT_NewLicense"
                        ' Check_for_Demo_Paid_License is set before the form opens, so the form
                        ' can read it while it runs.
                        Check_for_Demo_Paid_License = 2
                        F_newform.ShowDialog()
                    End If
                End If
            End If
            ' Every path that reaches this point leaves the loop, so the loop only repeats through
            ' the Continue While above.
            Exit While
        End While
    End Sub

#End Region

#Region "Curate_10"


    Private Sub Mnu_RngToPDF_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_RngToPDF.Click
        Try
            ' Verify_WhetherFileSavedInOneDrive sets File_StoredInOneDrive and
            ' Multiple_InstanceStatus. Either flag set to "Yes" cancels the command.
            Verify_WhetherFileSavedInOneDrive()
            If (File_StoredInOneDrive = "Yes") Or (Multiple_InstanceStatus = "Yes") Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            GFName = "RangeToPDF"
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            ' When CheckVal is 1 after LoadGlobalVariables, the handler closes the progress
            ' display and stops. It is reset to 0 before the handler goes on.
            If CheckVal = 1 Then
                EndProgressBar()
                Exit Sub
            End If
            CheckVal = 0
            EndProgressBar()
            ' The PDF form needs at least one field of any type in gCFAllFields.
            If gCFAllFields.Count = 0 Then
                WinMsg.Show("No Fields Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim F_newform As New Frm_Image_PDF
            F_newform.ShowDialog()
        Catch ex As Exception

        End Try

        ' Runs even when the form or the loading step threw, because those exceptions are
        ' swallowed above.
        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            ' Task.Run does not wait for the task, so this Try only catches errors raised while
            ' the task is being started, not errors from Add_MixPanel itself.
            Task.Run(Function() Add_MixPanel(Mnu_RngToPDF.Label, Group_Curate.Label, Mnu_ConvertCells.Label))
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Exports the current selection as a JPG. It copies the selection as a picture, pastes it into
    ''' a temporary chart of the same size, and exports that chart. The temporary chart and the
    ''' picture are deleted afterwards.
    ''' </summary>
    Private Sub Mnu_RngToImg_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_RngToImg.Click
        UndoFileLocation = Nothing
        UndoFileName = Nothing
        Try
            Dim FODYPATH As String = Nothing
            ' Undo copies go to a per-user folder. Any older copy with the same name is deleted
            ' before SaveCopyAs writes the new one.
            FODYPATH = "C:\ProgramData\PRISAREX\eCAAT\" + Environment.UserName + "\UndoFiles"
            UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Dim fiSplit() As String
            ' The workbook name is split at its last dot. For
            ' example, "Sales.xlsx" gives "...\UndoFiles\Sales_undo.xlsx", and "a.b.xlsx"
            ' gives "a.b_undo.xlsx". A name without a dot throws, and the handler then runs with no
            ' undo copy.
            fiSplit = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name.ToString(), "\.(?=[^.]*$)")
            fiSplit(0) = fiSplit(0) + "_undo"
            System.IO.File.Delete(FODYPATH + "\" + fiSplit(0) + "." + fiSplit(1))
            UndoFileLocation = FODYPATH + "\" + fiSplit(0) + "." + fiSplit(1) + ""
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
        Catch ex As Exception

        End Try
        ' Paired with the True call in the Finally block, which runs even on the early exit for an
        ' empty selection.
        ExcelDisplayAndScreenupdationFalseStatus()
        Try

            Dim curSht As String = Nothing
            Dim shCount As Integer
            Dim newChObj As Microsoft.Office.Interop.Excel.ChartObject
            Dim Gcha As Microsoft.Office.Interop.Excel.Shape
            curSht = Globals.ThisAddIn.Application.ActiveSheet.Name
            ' CountA of zero means the selection has no non-empty cells, so nothing is exported.
            If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.Selection) = 0 Then
                WinMsg.Show("Please select the range to save as Image", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim ConWS As Worksheet

            ConWS = Globals.ThisAddIn.Application.Selection.Worksheet

            Globals.ThisAddIn.Application.CutCopyMode = False
            Globals.ThisAddIn.Application.Selection.CopyPicture(XlPictureAppearance.xlScreen, XlCopyPictureFormat.xlPicture)
            Globals.ThisAddIn.Application.ActiveSheet.Paste()

            ' The pasted picture is taken to be the last shape on the sheet, because Paste has
            ' just added it.
            shCount = ConWS.Shapes.Count
            Gcha = ConWS.Shapes.Item(shCount)
            Gcha.Copy()
            ' The chart object is placed at 200,200 points and sized to the picture, so the
            ' exported JPG has the picture's dimensions.
            newChObj = Globals.ThisAddIn.Application.Worksheets(curSht).ChartObjects.Add(Left:=200, Top:=200, Width:=Gcha.Width, Height:=Gcha.Height)
            newChObj.Activate()
            Globals.ThisAddIn.Application.ActiveChart.ChartArea.Select()
            Globals.ThisAddIn.Application.ActiveChart.Paste()
            Dim imgPath As Object
            ' GetSaveAsFilename returns False instead of a path when the dialog is cancelled, so
            ' the export only runs for a String result.
            imgPath = Globals.ThisAddIn.Application.GetSaveAsFilename(, "Image (*.jpg), *.jpg")
            If TypeOf imgPath Is String Then
                Globals.ThisAddIn.Application.ActiveChart.Export(imgPath, "jpg")
                WinMsg.Show("Image is saved.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            Globals.ThisAddIn.Application.Worksheets(curSht).Cells(1, 1).Activate()
            ' Removes the newest chart object, which is the temporary one added above. The pasted
            ' picture is deleted next.
            Globals.ThisAddIn.Application.Worksheets(curSht).ChartObjects(Globals.ThisAddIn.Application.Worksheets(curSht).ChartObjects.Count).Delete()

            Gcha.Delete()
            ExcelDisplayAndScreenupdationTrueStatus()

            Try
                Task.Run(Function() Add_MixPanel(Mnu_RngToImg.Label, Group_Curate.Label, Mnu_ConvertCells.Label))
            Catch ex As Exception
            End Try
        Catch ex As Exception
        Finally
            ExcelDisplayAndScreenupdationTrueStatus()
        End Try
    End Sub
    ''' <summary>
    ''' Saves an undo copy in the same way as the range-to-image handler, then lets a form split the
    ''' sheet into ranges and optionally preview them as images.
    ''' </summary>
    Private Sub Mnu_WorksheetToImage_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_WorksheetToImage.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If (File_StoredInOneDrive = "Yes") Or (Multiple_InstanceStatus = "Yes") Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        UndoFileLocation = Nothing
        UndoFileName = Nothing
        Try
            Dim FODYPATH As String = Nothing
            FODYPATH = "C:\ProgramData\PRISAREX\eCAAT\" + Environment.UserName + "\UndoFiles"
            UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Dim fiSplit() As String
            fiSplit = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name.ToString(), "\.(?=[^.]*$)")
            fiSplit(0) = fiSplit(0) + "_undo"
            System.IO.File.Delete(FODYPATH + "\" + fiSplit(0) + "." + fiSplit(1))
            UndoFileLocation = FODYPATH + "\" + fiSplit(0) + "." + fiSplit(1) + ""
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
        Catch ex As Exception

        End Try
        ExcelDisplayAndScreenupdationFalseStatus()

        Try
            Dim F_Worksheet_Img As New Frm_Worksheet_Img
            ' Old preview images are cleared before GetRange runs, so a later preview does not
            ' show leftovers from an earlier run.
            F_Worksheet_Img.Delete_Preview_Images()
            F_Worksheet_Img.GetRange()

        Catch ex As Exception
        End Try
        Try
            Dim I_count As Integer
            ' The count of gUpperBound, read after GetRange, is shown to the user as the number of
            ' images to be created.
            I_count = gUpperBound.Count
            Dim D_result As DialogResult = MessageBox.Show("This will create " & I_count & "  images. Do you want to preview? " + vbNewLine + "Click ""Yes"" to proceed." + vbNewLine + "Click ""No"" to close.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If D_result = DialogResult.Yes Then
                Try
                    ' A second form instance builds the preview and shows it modally. The first
                    ' instance was used only to compute the ranges.
                    Dim F_PreviewForm As New Frm_Worksheet_Img
                    F_PreviewForm.Picture_Preview()
                    F_PreviewForm.ShowDialog()
                Catch ex As Exception

                End Try
            Else
                ' Choosing No closes the progress display, restores the display state and skips
                ' the Add_MixPanel call.
                EndProgressBar()
                ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            ExcelDisplayAndScreenupdationTrueStatus()
        Catch ex As Exception
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            Task.Run(Function() Add_MixPanel(Mnu_WorksheetToImage.Label, Group_Curate.Label, Mnu_ConvertCells.Label))
        Catch ex As Exception
        End Try
    End Sub
#End Region


    Private Sub Mnu_ReplaceBlankWithZero_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_ReplaceBlankWithZero.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If (File_StoredInOneDrive = "Yes") Or (Multiple_InstanceStatus = "Yes") Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try

            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()

                Exit Sub
            End If
            CheckVal = 0
            EndProgressBar()
            ' Both checks must pass: the form needs at least one character field and at least one
            ' numeric field, and the character check is made first.
            If gCFStr.Count = 0 Then
                WinMsg.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If gCFNum.Count = 0 Then
                WinMsg.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim F_newform As New Frm_ReplaceBlankWithZero
            F_newform.ShowDialog()
        Catch ex As Exception

        End Try

        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            Task.Run(Function() Add_MixPanel(Mnu_ReplaceBlankWithZero.Label, Group_Curate.Label, Mnu_ConvertCells.Label))
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Mnu_HighlightNegativeNos_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_HighlightNegativeNos.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If (File_StoredInOneDrive = "Yes") Or (Multiple_InstanceStatus = "Yes") Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()

                Exit Sub
            End If
            CheckVal = 0
            EndProgressBar()


            ' Only numeric fields are required here, since negative values only apply to numbers.
            If gCFNum.Count = 0 Then
                WinMsg.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim F_newform As New Frm_HighlightNegativeNos
            F_newform.ShowDialog()
        Catch ex As Exception

        End Try

        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            ' Unlike the other Curate handlers, this call passes the Highlight menu's label as the
            ' third argument.
            Task.Run(Function() Add_MixPanel(Mnu_HighlightNegativeNos.Label, Group_Curate.Label, Mnu_Highlight.Label))
        Catch ex As Exception
        End Try
    End Sub

End Class
