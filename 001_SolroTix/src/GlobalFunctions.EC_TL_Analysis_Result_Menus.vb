' Menu handlers for a set of Excel analysis functions, each opening its own modal form for the
' active worksheet. Every handler follows the same sequence: reload shared globals, stop if
' CheckVal reports a bad sheet name or the needed field collection is empty, then tag the run
' through TrendLineStatus and TrendLinefunctionType. On sheets with more than 3000 data rows the
' user picks background, normal or cancel, and the choice is held in BG_TrendLine_Status as "Yes"
' or "No" while the form is open. When the form closes, or an exception occurs, both trend-line
' flags are cleared so the next handler starts from a blank state. Option Compare Text makes
' string comparisons in this file case-insensitive.
Option Compare Text
Imports System.Windows.Forms

Imports Excel = Microsoft.Office.Interop.Excel
Imports Word = Microsoft.Office.Interop.Word
Imports System.Web
Imports WINCER_GRD
Imports System.Math
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Ribbon
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Core
Imports Wincer_HtmlTextEditor
Imports System.Net.Mail
Imports System.Net.Http
Imports Newtonsoft.Json
Imports Microsoft.VisualBasic.Logging
Imports Syncfusion.Data.Extensions
Imports DocumentFormat.OpenXml.Office2010.PowerPoint
Imports Microsoft.Win32
Imports Microsoft.Win32.TaskScheduler

Partial Public Class GlobalFunctions


    ''' <summary>
    ''' Opens Frm_ABCAnalysis with TrendLinefunctionType set to "ABC"; any field type is accepted,
    ''' so the only field check is that gCFAllFields is not empty.
    ''' </summary>
    Public Shared Sub Mnu_EC_TL_Ana_ForABC()
        Try

            ' CheckVal is read right after this call, and a value of 1 is treated as a worksheet
            ' name with special characters, so the globals must be loaded before any check below.
            Call LoadGlobalVariables()
            If CheckVal = 1 Then
                ' This exit happens before the trend-line flags are set, so there is nothing to
                ' reset; CheckVal stays at 1 on this path.
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Clears the flag only on the path that continues, so the value 0 is what later code
            ' sees while the form is open.
            CheckVal = 0
            ' An empty collection exits before TrendLineStatus is touched, so this early return
            ' also needs no cleanup.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Both flags are set before the form is built, so they already hold this function's
            ' values while the form is constructed and shown.
            TrendLineStatus = True
            TrendLinefunctionType = "ABC"
            Dim NoOfRows As Integer = 0
            ' Subtracts one header row from the used range; for example, a used range of 3001 rows
            ' gives 3000 and skips the prompt, while 3002 rows gives 3001 and asks. ActiveSheet is
            ' late-bound, so a missing sheet fails here and lands in the Catch.
            NoOfRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
            If NoOfRows > 3000 Then
                ' dr is typed Object, so the comparisons below are late-bound. Closing the box
                ' with the window's close button returns Cancel because the dialog has a Cancel
                ' button.
                Dim dr As Object = MessageBox.Show("This function will take some time, Do you want to perform in background?" + vbCrLf +
                      " Click ""Yes"" to perform in background mode." + vbCrLf +
                      " Click ""No"" to normal mode. " + vbCrLf +
                      " Click ""Cancel"" to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)

                ' Yes and No open the same form; the only difference between them is the "Yes" or
                ' "No" left in BG_TrendLine_Status.
                If dr = DialogResult.Yes Then
                    BG_TrendLine_Status = "Yes"
                    Dim trnddata As New Frm_ABCAnalysis

                    trnddata.ShowDialog()
                ElseIf dr = DialogResult.No Then
                    BG_TrendLine_Status = "No"
                    Dim trnddata As New Frm_ABCAnalysis

                    trnddata.ShowDialog()

                ElseIf dr = DialogResult.Cancel Then
                    ' Exit Sub skips the reset after End If and there is no Finally block, so the
                    ' cancel branch clears both flags itself.
                    TrendLinefunctionType = ""
                    TrendLineStatus = False
                    Exit Sub
                End If
            Else
                ' Sheets with 3000 data rows or fewer never prompt and always run with
                ' BG_TrendLine_Status at "No".
                BG_TrendLine_Status = "No"
                Dim trnddata As New Frm_ABCAnalysis

                trnddata.ShowDialog()

            End If

            ' ShowDialog blocks until the form closes, so this reset runs only after the analysis
            ' form is gone.
            TrendLinefunctionType = ""
            TrendLineStatus = False
        Catch ex As Exception
            ' Any exception, including one raised while building or showing the form, is absorbed
            ' here with no message to the user; only the two flags are cleared.
            TrendLinefunctionType = ""
            TrendLineStatus = False

        End Try
    End Sub
    ''' <summary>
    ''' Same sequence as the ABC handler, but tags the run "ABCD" and opens Frm_PatternAnalysis; it
    ''' also accepts any field type.
    ''' </summary>
    Public Shared Sub Mnu_EC_TL_Ana_ForABCD()
        Try

            Call LoadGlobalVariables()
            ' Invalid-name exit runs before any flag is set, so CheckVal remains 1 and nothing
            ' else needs undoing.
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            CheckVal = 0
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            TrendLineStatus = True
            ' "ABCD" is the value present in TrendLinefunctionType while Frm_PatternAnalysis is
            ' open.
            TrendLinefunctionType = "ABCD"
            Dim NoOfRows As Integer = 0
            ' Same header-row arithmetic as the other handlers: used rows minus one, prompting
            ' only above 3000.
            NoOfRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
            If NoOfRows > 3000 Then
                Dim dr As Object = MessageBox.Show("This function will take some time, Do you want to perform in background?" + vbCrLf +
                      " Click ""Yes"" to perform in background mode." + vbCrLf +
                      " Click ""No"" to normal mode. " + vbCrLf +
                      " Click ""Cancel"" to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)

                ' Both Yes and No lead to Frm_PatternAnalysis; only BG_TrendLine_Status separates
                ' them.
                If dr = DialogResult.Yes Then
                    BG_TrendLine_Status = "Yes"
                    Dim trnddata As New Frm_PatternAnalysis

                    trnddata.ShowDialog()
                ElseIf dr = DialogResult.No Then
                    BG_TrendLine_Status = "No"
                    Dim trnddata As New Frm_PatternAnalysis

                    trnddata.ShowDialog()

                ElseIf dr = DialogResult.Cancel Then
                    ' Cancel must reset the flags here because Exit Sub bypasses the shared reset
                    ' below.
                    TrendLinefunctionType = ""
                    TrendLineStatus = False
                    Exit Sub
                End If
            Else
                BG_TrendLine_Status = "No"
                Dim trnddata As New Frm_PatternAnalysis

                trnddata.ShowDialog()

            End If

            ' Runs after the modal form closes, on both the prompted and unprompted paths.
            TrendLinefunctionType = ""
            TrendLineStatus = False
        Catch ex As Exception
            TrendLinefunctionType = ""
            TrendLineStatus = False

        End Try

    End Sub

    ''' <summary>
    ''' Opens FrmAging with the run tagged "Aging"; it requires at least one date field and at least
    ''' one numeric field.
    ''' </summary>
    Public Shared Sub Mnu_EC_TL_Ana_ForAging()
        Try

            Call LoadGlobalVariables()
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            CheckVal = 0
            ' The date check comes first, so a sheet with neither kind of field reports only the
            ' missing date field.
            If gCFDate.Count = 0 Then
                MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Reached only when a date field exists; a sheet with dates but no numbers stops here
            ' before any flag is set.
            If gCFNum.Count = 0 Then
                MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            TrendLineStatus = True
            ' "Aging" is the value present in TrendLinefunctionType while FrmAging is open.
            TrendLinefunctionType = "Aging"
            Dim NoOfRows As Integer = 0
            NoOfRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
            If NoOfRows > 3000 Then
                Dim dr As Object = MessageBox.Show("This function will take some time, Do you want to perform in background?" + vbCrLf +
                      " Click ""Yes"" to perform in background mode." + vbCrLf +
                      " Click ""No"" to normal mode. " + vbCrLf +
                      " Click ""Cancel"" to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)

                ' Both Yes and No open FrmAging and differ only in the "Yes" or "No" stored in
                ' BG_TrendLine_Status.
                If dr = DialogResult.Yes Then
                    BG_TrendLine_Status = "Yes"
                    Dim trnddata As New FrmAging

                    trnddata.ShowDialog()
                ElseIf dr = DialogResult.No Then
                    BG_TrendLine_Status = "No"
                    Dim trnddata As New FrmAging

                    trnddata.ShowDialog()

                ElseIf dr = DialogResult.Cancel Then
                    ' Cancel clears both flags itself because Exit Sub skips the reset after End
                    ' If.
                    TrendLinefunctionType = ""
                    TrendLineStatus = False
                    Exit Sub
                End If
            Else
                BG_TrendLine_Status = "No"
                Dim trnddata As New FrmAging

                trnddata.ShowDialog()

            End If

            ' Runs after FrmAging closes, so the Aging tag stays in place for the whole time the
            ' form is open.
            TrendLinefunctionType = ""
            TrendLineStatus = False
        Catch ex As Exception
            TrendLinefunctionType = ""
            TrendLineStatus = False

        End Try
    End Sub
    ''' <summary>
    ''' Opens Temp_Frm_Classify with the run tagged "Classify"; only a numeric field is required.
    ''' </summary>
    Public Shared Sub Mnu_EC_TL_Ana_ForClassifier()
        Try

            Call LoadGlobalVariables()
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            CheckVal = 0
            ' Only gCFNum is checked, so a sheet with text or date fields but no numeric column
            ' stops here.
            If gCFNum.Count = 0 Then
                MessageBox.Show("No Numeric Field available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            TrendLineStatus = True
            ' "Classify" is the value present in TrendLinefunctionType while Temp_Frm_Classify is
            ' open.
            TrendLinefunctionType = "Classify"
            Dim NoOfRows As Integer = 0
            NoOfRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
            If NoOfRows > 3000 Then
                Dim dr As Object = MessageBox.Show("This function will take some time, Do you want to perform in background?" + vbCrLf +
                      " Click ""Yes"" to perform in background mode." + vbCrLf +
                      " Click ""No"" to normal mode. " + vbCrLf +
                      " Click ""Cancel"" to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)

                ' Both Yes and No open Temp_Frm_Classify and differ only in BG_TrendLine_Status.
                If dr = DialogResult.Yes Then
                    BG_TrendLine_Status = "Yes"
                    Dim trnddata As New Temp_Frm_Classify

                    trnddata.ShowDialog()
                ElseIf dr = DialogResult.No Then
                    BG_TrendLine_Status = "No"
                    Dim trnddata As New Temp_Frm_Classify

                    trnddata.ShowDialog()

                ElseIf dr = DialogResult.Cancel Then
                    ' Cancel resets the flags itself because Exit Sub bypasses the shared reset
                    ' below.
                    TrendLinefunctionType = ""
                    TrendLineStatus = False
                    Exit Sub
                End If
            Else
                BG_TrendLine_Status = "No"

                Dim trnddata As New Temp_Frm_Classify

                trnddata.ShowDialog()

            End If

            ' Runs once Temp_Frm_Classify has closed.
            TrendLinefunctionType = ""
            TrendLineStatus = False
        Catch ex As Exception
            TrendLinefunctionType = ""
            TrendLineStatus = False

        End Try
    End Sub
    ''' <summary>
    ''' Opens Frm_ListToFind with the run tagged "List Of Values". It is the one handler here that
    ''' also records its use, and it does so outside the Try block.
    ''' </summary>
    Public Shared Sub Mnu_EC_TL_Rst_ForListOfValues()
        Try

            Call LoadGlobalVariables()
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            CheckVal = 0
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            TrendLineStatus = True
            ' The tag includes spaces and uses a different case from the usage label passed at the
            ' end, so any code comparing it must match this exact text.
            TrendLinefunctionType = "List Of Values"
            Dim NoOfRows As Integer = 0
            NoOfRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
            If NoOfRows > 3000 Then
                Dim dr As Object = MessageBox.Show("This function will take some time, Do you want to perform in background?" + vbCrLf +
                      " Click ""Yes"" to perform in background mode." + vbCrLf +
                      " Click ""No"" to normal mode. " + vbCrLf +
                      " Click ""Cancel"" to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)

                ' Both Yes and No open Frm_ListToFind and differ only in BG_TrendLine_Status.
                If dr = DialogResult.Yes Then
                    BG_TrendLine_Status = "Yes"
                    Dim trnddata As New Frm_ListToFind

                    trnddata.ShowDialog()
                ElseIf dr = DialogResult.No Then
                    BG_TrendLine_Status = "No"
                    Dim trnddata As New Frm_ListToFind

                    trnddata.ShowDialog()

                ElseIf dr = DialogResult.Cancel Then
                    ' Cancel exits the sub, so this path also skips the usage update at the end.
                    TrendLinefunctionType = ""
                    TrendLineStatus = False
                    Exit Sub
                End If
            Else
                BG_TrendLine_Status = "No"
                Dim trnddata As New Frm_ListToFind

                trnddata.ShowDialog()

            End If
            ' Runs once Frm_ListToFind has closed.
            TrendLinefunctionType = ""
            TrendLineStatus = False
        Catch ex As Exception
            TrendLinefunctionType = ""
            TrendLineStatus = False

        End Try
        ' Sits after End Try, so it runs after a normal close and after a caught exception. It is
        ' skipped by every Exit Sub path: a bad sheet name, no fields, or Cancel.
        Call eCAAT_UpdateMostUsedFunctions("List of Values")
    End Sub
    ''' <summary>
    ''' Opens Frm_RSF with the run tagged "RSF"; only a numeric field is required.
    ''' </summary>
    Public Shared Sub Mnu_EC_TL_Rst_ForRSF()
        Try

            Call LoadGlobalVariables()
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            CheckVal = 0
            ' An empty gCFNum stops the run before any flag is set.
            If gCFNum.Count = 0 Then
                MessageBox.Show("No Numeric Field available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            TrendLineStatus = True
            ' "RSF" is the value present in TrendLinefunctionType while Frm_RSF is open.
            TrendLinefunctionType = "RSF"
            Dim NoOfRows As Integer = 0
            NoOfRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
            If NoOfRows > 3000 Then
                Dim dr As Object = MessageBox.Show("This function will take some time, Do you want to perform in background?" + vbCrLf +
                      " Click ""Yes"" to perform in background mode." + vbCrLf +
                      " Click ""No"" to normal mode. " + vbCrLf +
                      " Click ""Cancel"" to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)

                ' Both Yes and No open Frm_RSF and differ only in BG_TrendLine_Status.
                If dr = DialogResult.Yes Then
                    BG_TrendLine_Status = "Yes"
                    Dim trnddata As New Frm_RSF

                    trnddata.ShowDialog()
                ElseIf dr = DialogResult.No Then
                    BG_TrendLine_Status = "No"
                    Dim trnddata As New Frm_RSF

                    trnddata.ShowDialog()

                ElseIf dr = DialogResult.Cancel Then
                    ' Cancel clears the flags itself because Exit Sub skips the reset after End
                    ' If.
                    TrendLinefunctionType = ""
                    TrendLineStatus = False
                    Exit Sub
                End If
            Else
                BG_TrendLine_Status = "No"
                Dim trnddata As New Frm_RSF

                trnddata.ShowDialog()

            End If

            ' Runs once Frm_RSF has closed.
            TrendLinefunctionType = ""
            TrendLineStatus = False
        Catch ex As Exception
            TrendLinefunctionType = ""
            TrendLineStatus = False

        End Try
    End Sub
    ''' <summary>
    ''' Opens Frm_MVF with the run tagged "MVF"; it uses the same numeric-field requirement as the
    ''' RSF handler.
    ''' </summary>
    Public Shared Sub Mnu_EC_TL_Rst_ForMVF()
        Try

            Call LoadGlobalVariables()
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            CheckVal = 0
            If gCFNum.Count = 0 Then
                MessageBox.Show("No Numeric Field available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            TrendLineStatus = True
            ' "MVF" is the value present in TrendLinefunctionType while Frm_MVF is open.
            TrendLinefunctionType = "MVF"
            Dim NoOfRows As Integer = 0
            NoOfRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
            If NoOfRows > 3000 Then
                Dim dr As Object = MessageBox.Show("This function will take some time, Do you want to perform in background?" + vbCrLf +
                      " Click ""Yes"" to perform in background mode." + vbCrLf +
                      " Click ""No"" to normal mode. " + vbCrLf +
                      " Click ""Cancel"" to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)

                ' Both Yes and No open Frm_MVF and differ only in BG_TrendLine_Status.
                If dr = DialogResult.Yes Then
                    BG_TrendLine_Status = "Yes"
                    Dim trnddata As New Frm_MVF

                    trnddata.ShowDialog()
                ElseIf dr = DialogResult.No Then
                    BG_TrendLine_Status = "No"
                    Dim trnddata As New Frm_MVF

                    trnddata.ShowDialog()

                ElseIf dr = DialogResult.Cancel Then
                    ' Cancel clears the flags itself because Exit Sub skips the shared reset.
                    TrendLinefunctionType = ""
                    TrendLineStatus = False
                    Exit Sub
                End If
            Else
                BG_TrendLine_Status = "No"
                Dim trnddata As New Frm_MVF

                trnddata.ShowDialog()

            End If
            ' Runs once Frm_MVF has closed.
            TrendLinefunctionType = ""
            TrendLineStatus = False
        Catch ex As Exception
            TrendLinefunctionType = ""
            TrendLineStatus = False

        End Try
    End Sub
    ''' <summary>
    ''' Opens FrmTopToLastXRecords with the run tagged "ToplastX"; any field type is accepted.
    ''' Unlike the list-of-values handler, it records no usage.
    ''' </summary>
    Public Shared Sub Mnu_EC_TL_Rst_ForTopX()
        Try

            Call LoadGlobalVariables()
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            CheckVal = 0
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            TrendLineStatus = True
            ' The tag text differs from the handler and form names, so code that tests
            ' TrendLinefunctionType must use "ToplastX" exactly, apart from case under Option
            ' Compare Text.
            TrendLinefunctionType = "ToplastX"
            Dim NoOfRows As Integer = 0
            NoOfRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
            If NoOfRows > 3000 Then
                Dim dr As Object = MessageBox.Show("This function will take some time, Do you want to perform in background?" + vbCrLf +
                      " Click ""Yes"" to perform in background mode." + vbCrLf +
                      " Click ""No"" to normal mode. " + vbCrLf +
                      " Click ""Cancel"" to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)

                ' Both Yes and No open FrmTopToLastXRecords and differ only in
                ' BG_TrendLine_Status.
                If dr = DialogResult.Yes Then
                    BG_TrendLine_Status = "Yes"
                    Dim trndtopx As FrmTopToLastXRecords = New FrmTopToLastXRecords

                    trndtopx.ShowDialog()
                ElseIf dr = DialogResult.No Then
                    BG_TrendLine_Status = "No"
                    Dim trndtopx As FrmTopToLastXRecords = New FrmTopToLastXRecords

                    trndtopx.ShowDialog()
                ElseIf dr = DialogResult.Cancel Then
                    ' Cancel clears the flags itself because Exit Sub bypasses the reset after End
                    ' If.
                    TrendLinefunctionType = ""
                    TrendLineStatus = False
                    Exit Sub
                End If
            Else
                BG_TrendLine_Status = "No"
                Dim trndtopx As FrmTopToLastXRecords = New FrmTopToLastXRecords

                trndtopx.ShowDialog()
            End If
            ' Runs once FrmTopToLastXRecords has closed, leaving both flags empty for the next
            ' menu call.
            TrendLinefunctionType = ""
            TrendLineStatus = False
        Catch ex As Exception
            TrendLinefunctionType = ""
            TrendLineStatus = False

        End Try
    End Sub

End Class
