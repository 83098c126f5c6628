' Ribbon click handlers here open the worksheet analysis and cleanup dialogs, and one helper
' deletes empty columns from the active sheet. Most handlers follow the same sequence: a OneDrive
' or multiple-instance guard, LoadGlobalVariables, an optional column-name cleanup and CloseForm
' check, a CheckVal stop check, a check that the needed field collection is not empty, the modal
' form, a usage record, display restoration and a background Add_MixPanel call. Their state is
' shared fields such as CheckVal, CloseForm, the gCF collections and the select-state flags, which
' some handlers set before the form opens and clear afterwards. With Option Compare Text, string
' tests such as the button Id and CloseForm = "True" ignore case.
Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Ribbon
Imports System.Windows.Forms.DataVisualization.Charting
Imports WINCER_GRD
Imports Wincer_Excel_Routines
Imports WINCER_PF
Imports Microsoft.Win32

Partial Public Class Ribbon1

    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

#Region "EmpCol"
    ''' <summary>
    ''' Deletes active-sheet columns that hold no values. Any exception ends the loop silently, and
    ''' columns already deleted stay deleted.
    ''' </summary>
    Private Sub EmpCol()

        Try

            ' The upper bound is the column count of the used range, so columns beyond it are
            ' never examined.
            Dim columnToDelete As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            ' Goes from right to left because deleting a column shifts every column to its right
            ' one place left. Going downward keeps each index still to be visited pointing at an
            ' unchecked column. For example, with 5 used columns and column 3 empty, deleting 3
            ' moves only columns 4 and 5, which were already checked.
            For deleteCol = columnToDelete To 1 Step -1
                ' CountA over the entire column returns zero only when no cell in it holds a
                ' value.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(deleteCol)) = 0 Then
                    If Globals.ThisAddIn.Application.ActiveSheet.cells(1, deleteCol).value IsNot DBNull.Value Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(deleteCol).EntireColumn.Delete()
                    End If
                End If
            Next


        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Trend_CrossTab Sheet"
    ''' <summary>
    ''' The sender's Id decides which select-state flag is raised before the cross-tab form opens,
    ''' so one handler can serve two ribbon buttons.
    ''' </summary>
    Private Sub Mnu_TCAAT_CrossTab_Click(sender As Object, e As RibbonControlEventArgs)
        Dim Button_Controls As RibbonButton = TryCast(sender, RibbonButton)
        If CType(Button_Controls, RibbonControl).Id = "Mnu_TCAAT_CrossTab" Then
            TCAAT_SelectState = True
        ElseIf CType(Button_Controls, RibbonControl).Id = "Mnu_TCAAT_CrossTab_ATE" Then
            AutoTCAAT_SelectState = True
        End If
        ' Both flags are cleared on every path through this Try: at the no-numeric-field exit, and
        ' after the form closes or an exception is swallowed.
        Try

            LoadGlobalVariables()
            ' A CheckVal of 1 after LoadGlobalVariables is treated as a stop signal: only the
            ' progress bar is ended and no form opens.
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                ' Any other CheckVal value is reset to 0 here, so later handlers start from a
                ' cleared value.
                CheckVal = 0
                ' The form needs at least one numeric field; with an empty gCFNum the user is told
                ' and the flags are cleared before leaving.
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    TCAAT_SelectState = False
                    AutoTCAAT_SelectState = False
                    Exit Sub
                End If
                Dim Fm_TransposeSpecial As New Frm_TransposeSpecial
                Fm_TransposeSpecial.ShowDialog()
            End If
        Catch ex As Exception
        End Try
        TCAAT_SelectState = False
        AutoTCAAT_SelectState = False
    End Sub

    ''' <summary>
    ''' Works like the cross-tab handler but opens the sparklines form and uses two other button
    ''' Ids.
    ''' </summary>
    Private Sub Mnu_TCAAT_Sparklines_Click(sender As Object, e As RibbonControlEventArgs)
        Dim Button_Controls As RibbonButton = TryCast(sender, RibbonButton)
        If CType(Button_Controls, RibbonControl).Id = "Mnu_TCAAT_Sparklines" Then
            TCAAT_SelectState = True
        ElseIf CType(Button_Controls, RibbonControl).Id = "Mnu_TCAAT_Sparklines_ATE" Then
            AutoTCAAT_SelectState = True
        End If
        ' The trendline status is set to the string "False" before every run and is not restored
        ' afterwards.
        TCAAT_TrendlineStatus = "False"
        Try

            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    TCAAT_SelectState = False
                    AutoTCAAT_SelectState = False
                    Exit Sub
                End If
                Dim Frm_Sparklines As New Frm_Sparklines
                Frm_Sparklines.ShowDialog()
            End If
        Catch ex As Exception
        End Try
        TCAAT_SelectState = False
        AutoTCAAT_SelectState = False
    End Sub
#End Region

#Region "Investigate | Relate Tab"

    Private Sub Mnu_Date_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Date.Click
        ' Verify_WhetherFileSavedInOneDrive sets the two status fields tested below. Either one
        ' equal to "Yes" ends the handler before any other work. An exception inside the guard is
        ' swallowed and the handler goes on.
        Try
            'Restircting this function to open in One Drive
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch
        End Try

        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            ' The check comes right after the column-name cleanup, so CloseForm is read as that
            ' step left it. Leaving here also skips the usage event below.
            If CloseForm = "True" Then
                ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                ' The progress bar is closed before any message box or modal form is shown.
                EndProgressBar()
                ' The date dialog needs at least one date field in gCFDate.
                If gCFDate.Count = 0 Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                End If
                Dim Frm_NewDate As New Frm_NewDate
                Frm_NewDate.ShowDialog()
            End If
            ' The usage record is written after the form closes, and also on the CheckVal = 1
            ' path. It is skipped by every Exit Sub and by any exception above it.
            eCAAT_UpdateMostUsedFunctions("Validation Date")
        Catch ex As Exception
        End Try

        ' This sits outside the Try, so display and screen updating are restored even after a
        ' swallowed exception.
        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            ' Runs without being awaited. The Try only covers scheduling the task; an exception
            ' thrown inside Add_MixPanel ends up in the returned task, not in this Catch. Early
            ' exits above skip this call.
            Task.Run(Function() Add_MixPanel(Mnu_Date.Label, Group_Investigate.Label, Mnu_InvestigateRelate.Label))
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Same sequence as the date handler, but it requires numeric fields and opens the totals
    ''' dialog.
    ''' </summary>
    Private Sub Mnu_Totals_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Totals.Click
        Try
            'Restircting this function to open in One Drive
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch
        End Try

        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                End If
                Dim Frm_Validate_Totals As New Frm_Validate_Totals
                Frm_Validate_Totals.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Validate Totals")
        Catch ex As Exception
        End Try

        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            Task.Run(Function() Add_MixPanel(Mnu_Totals.Label, Group_Investigate.Label, Mnu_InvestigateRelate.Label))
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Same sequence as the date handler, but it requires at least one field of any type and opens
    ''' the duplicates dialog.
    ''' </summary>
    Private Sub Mnu_Duplicates_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Duplicates.Click

        Try
            'Restircting this function to open in One Drive
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch
        End Try
        Try

            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Unlike the date and totals handlers, this exit does not call
                    ' ExcelDisplayAndScreenupdationTrueStatus.
                    Exit Sub
                End If
                Dim Frm_Validate_Duplicates As New Frm_Validate_Duplicates
                Frm_Validate_Duplicates.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Validate Duplicates")
        Catch ex As Exception

        End Try

        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            Task.Run(Function() Add_MixPanel(Mnu_Duplicates.Label, Group_Investigate.Label, Mnu_InvestigateRelate.Label))
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "Curate | Transform Tab"
    ''' <summary>
    ''' Differs from the other handlers: it shows a progress message before loading globals and does
    ''' no column-name cleanup or CloseForm check.
    ''' </summary>
    Private Sub Mnu_HarmoniseData_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_HarmoniseData.Click

        Try
            'Restircting this function to open in One Drive
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch
        End Try


        Try
            ' The message stays up until EndProgressBar runs in either branch below.
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                EndProgressBar()
                ' The no-undo warning is shown before the field-count check, so the user sees it
                ' even when the form then fails to open.
                MessageBox.Show("Undo Operations is not possible in this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frmHarmoniseData As New Frm_HarmoniseData
                frmHarmoniseData.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Harmonise Data")
        Catch ex As Exception

        End Try

        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_HarmoniseData.Label, Group_Curate.Label, Mnu_Transform.Label))
        Catch ex As Exception
        End Try

    End Sub
#End Region

#Region "Analyse | Identify Tab"
    ''' <summary>
    ''' Same sequence as the duplicates handler, opening the mandatory-data dialog; its no-field
    ''' exit also skips display restoration.
    ''' </summary>
    Private Sub Mnu_MandatoryData_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_MandatoryData.Click
        Try
            'Restircting this function to open in One Drive
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch
        End Try

        Try

            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim Frm_Validate_MandatoryData As New Frm_Validate_MandatoryData
                Frm_Validate_MandatoryData.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Validate Mandatory Data")
        Catch ex As Exception

        End Try

        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_MandatoryData.Label, Group_Analyse.Label, Mnu_Identify.Label))
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Same sequence as the mandatory-data handler, opening the existence dialog.
    ''' </summary>
    Private Sub Mnu_Existance_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Existance.Click

        Try
            'Restircting this function to open in One Drive
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch
        End Try

        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim Frm_Validate_Existence As New Frm_Validate_Existence
                Frm_Validate_Existence.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Validate Existence")
        Catch ex As Exception

        End Try

        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            ' The telemetry call pairs the investigate group label with the templates menu label,
            ' not the investigate-relate menu label.
            Task.Run(Function() Add_MixPanel(Mnu_Existance.Label, Group_Investigate.Label, Mnu_Templates.Label))
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Same sequence as the existence handler, with DemoLic_ValidationMsg called between the
    ''' CloseForm check and the CheckVal test.
    ''' </summary>
    Private Sub Mnu_CompareColumns_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_CompareColumns.Click

        Try
            'Restircting this function to open in One Drive
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch
        End Try

        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            DemoLic_ValidationMsg()
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim Frm_CompareColumns As New Frm_CompareColumns
                Frm_CompareColumns.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Compare Columns")
        Catch ex As Exception
        End Try

        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' The button label is sent with the prefix "Comparative -".
            Task.Run(Function() Add_MixPanel("Comparative -" & Mnu_CompareColumns.Label, Group_Investigate.Label, Mnu_InvestigateAnalysis.Label))
        Catch ex As Exception
        End Try

    End Sub
#End Region

#Region "Change Data Type | Curate Tab"
    ''' <summary>
    ''' Skips the column-name cleanup and CloseForm check. A press from the Id
    ''' "Mnu_BI_ChangeDataType" raises eCAAT_BI_SelectState before globals are loaded.
    ''' </summary>
    Private Sub Mnu_ChangeDataType_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_ChangeDataType.Click

        Try
            'Restircting this function to open in One Drive
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch
        End Try
        Dim Button_Controls As RibbonButton = TryCast(sender, RibbonButton)
        ' Any other button Id leaves eCAAT_BI_SelectState unchanged rather than setting it to
        ' False.
        If CType(Button_Controls, RibbonControl).Id = "Mnu_BI_ChangeDataType" Then
            eCAAT_BI_SelectState = True
        End If
        Try
            LoadGlobalVariables()
            DemoLic_ValidationMsg()
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' The flag is cleared only on this no-field exit; on the other paths through
                    ' this handler it keeps its raised value.
                    eCAAT_BI_SelectState = False
                    Exit Sub
                End If
                Dim Frm_ChangeDataType As New Frm_ChangeDataType
                Frm_ChangeDataType.ShowDialog()
            End If
            ' The usage record and the code after it run whichever button started the handler.
            eCAAT_UpdateMostUsedFunctions("Change Data Type")
        Catch ex As Exception

        End Try

        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_ChangeDataType.Label, Group_Curate.Label, Mnu_Transform.Label))
        Catch ex As Exception
        End Try

    End Sub
#End Region

End Class
