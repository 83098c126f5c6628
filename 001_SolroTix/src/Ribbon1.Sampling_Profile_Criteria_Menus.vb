' Ribbon click handlers that open the sampling, profiling and criteria dialogs, all following one
' sequence. Each handler first calls Verify_WhetherFileSavedInOneDrive and stops if
' File_StoredInOneDrive or Multiple_InstanceStatus reads "Yes". It then calls LoadGlobalVariables
' and RemovingSpecialCharctersFromColumnName, and reads CloseForm, CheckVal and the gCF field
' lists to decide whether a modal form opens. A sampling flag (GlobalVariable1.IsitForSampling or
' Sampling_Status) is raised around the dialog, and ExcelDisplayAndScreenupdationTrueStatus is
' called on the exits after the metadata load. Handlers that get past their checks fire
' Add_MixPanel on a background task with the button, group and parent menu labels, and Option
' Compare Text makes the "Yes" and "True" string tests case-insensitive.
Option Compare Text

Imports System.Math
Imports System.Data.OleDb
Imports Wincer_HtmlTextEditor
Imports System.IO

Imports System.Windows.Forms
Imports Microsoft.Office.Core
Imports Microsoft.Office
Imports Microsoft.Office.Tools
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Reflection
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Threading.Tasks
Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ' Sampling 

    '***************************SAMPLING MODULE CONTROLS*********
    Private Sub Mnu_Sampl_SatDateB_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Sampl_SatDateB.Click
        Dim Obj_FrmSatafiedDate As FrmStratifiedRandomDate
        ' The OneDrive check sits in an empty Catch. If Verify_WhetherFileSavedInOneDrive throws,
        ' the flag test is skipped and the handler carries on with whatever values the two flags
        ' already held.
        Try
            'OneDrive Started
            Verify_WhetherFileSavedInOneDrive()
            ' Or evaluates both sides, and either flag alone aborts. This exit happens before any
            ' flag or screen state is changed, so nothing needs restoring.
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub 'If file saved in OneDrive, then user cannot execute his function
        Catch
        End Try
        'OneDrive Completed
        GlobalVariable1.IsitForSampling = True
        ' The sampling flag is set before the metadata load and cleared after the dialog closes
        ' or on an exit before it, so it stays on for the whole dialog.
        LoadGlobalVariables()
        ' In every handler here this runs after LoadGlobalVariables and before the CloseForm test,
        ' so the column names are processed before any field list is checked or any dialog opens.
        RemovingSpecialCharctersFromColumnName()
        ' CloseForm is compared as text. Under Option Compare Text, "TRUE" or "true" also matches.
        ' The sampling flag must be cleared on this exit because it was raised above.
        If CloseForm = "True" Then
            GlobalVariable1.IsitForSampling = False
            ExcelDisplayAndScreenupdationTrueStatus()
            Exit Sub
        End If
        ' The progress bar is ended before any message box or dialog on the paths that pass the
        ' CloseForm test.
        EndProgressBar()
        ' Date stratification needs at least one date column. With none, the user is told, the
        ' flag and screen state are restored, and neither the form nor Add_MixPanel runs.
        If gCFDate.Count = 0 Then
            MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            GlobalVariable1.IsitForSampling = False
            ExcelDisplayAndScreenupdationTrueStatus()
        Else
            ' Numeric columns are optional here: the user is warned but may still continue.
            If gCFNum.Count = 0 Then
                Dim obj As Integer
                obj = MessageBox.Show("No Numeric Field Available.Click Ok to Continue the function", "eCAAT", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
                ' MessageBox.Show returns a DialogResult, where Cancel is 2 and OK is 1. Pressing
                ' Cancel, or closing this OKCancel box (which also yields Cancel), abandons the
                ' function; OK falls through to the form.
                If obj = 2 Then
                    GlobalVariable1.IsitForSampling = False
                    ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                End If
            End If
            Obj_FrmSatafiedDate = New FrmStratifiedRandomDate
            Obj_FrmSatafiedDate.Text = "Date"
            ' ShowDialog blocks until the form closes, so the flag reset that follows runs only
            ' after the user is finished.
            Obj_FrmSatafiedDate.ShowDialog()
            GlobalVariable1.IsitForSampling = False
            ExcelDisplayAndScreenupdationTrueStatus()
            Try
                ' The task is not awaited. This Catch only sees errors raised while scheduling it,
                ' not exceptions thrown inside Add_MixPanel on the pool thread. The third label
                ' passed is the random-profile menu.
                Task.Run(Function() Add_MixPanel(Mnu_Sampl_SatDateB.Label, Group_Sampling.Label, Mnu_RandomProfile.Label))
            Catch ex As Exception

            End Try


        End If 'gcfdate blank
    End Sub

    Private Sub Mnu_Sampl_SatCharacterB_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Sampl_SatCharacterB.Click
        Dim ObjFrmSatafiedCharacter As FrmStratifiedRandomCharacter
        Try
            'OneDrive Started
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub 'If file saved in OneDrive, then user cannot execute his function
        Catch
        End Try
        GlobalVariable1.IsitForSampling = True
        LoadGlobalVariables()
        RemovingSpecialCharctersFromColumnName()
        If CloseForm = "True" Then
            GlobalVariable1.IsitForSampling = False
            ExcelDisplayAndScreenupdationTrueStatus()
            Exit Sub
        End If
        EndProgressBar()
        ' Same flow as the date handler, but gated on character columns (gCFStr) instead of date
        ' columns.
        If gCFStr.Count = 0 Then
            MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            GlobalVariable1.IsitForSampling = False
            ExcelDisplayAndScreenupdationTrueStatus()
        Else
            ' Same OK/Cancel rule as the date handler: a result of 2 (Cancel) abandons the
            ' function before the form is built.
            If gCFNum.Count = 0 Then
                Dim obj As Integer
                obj = MessageBox.Show("No Numeric Field Available.Click Ok to Continue the function", "eCAAT", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
                If obj = 2 Then
                    GlobalVariable1.IsitForSampling = False
                    ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                End If
            End If
            ObjFrmSatafiedCharacter = New FrmStratifiedRandomCharacter
            ObjFrmSatafiedCharacter.Text = "Character"
            ObjFrmSatafiedCharacter.ShowDialog()
            GlobalVariable1.IsitForSampling = False
            ExcelDisplayAndScreenupdationTrueStatus()
            Try
                Task.Run(Function() Add_MixPanel(Mnu_Sampl_SatCharacterB.Label, Group_Sampling.Label, Mnu_RandomProfile.Label))
            Catch ex As Exception

            End Try

        End If 'gCFStr count condition
    End Sub

    Private Sub Mnu_Sampl_Aging_TwoFld_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Sampl_Aging_TwoFld.Click
        'OneDrive Started
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub 'If file saved in OneDrive, then user cannot execute his function
        Catch
        End Try
        'OneDrive  Completed
        Try


            ' This handler wraps its whole flow in Try and uses Sampling_Status rather than
            ' GlobalVariable1.IsitForSampling.
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()    'Remove Special Character(s) From Column Names

            If CloseForm = "True" Then
                ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            ' When CheckVal is 1, the dialog is skipped and only the progress bar is closed. The
            ' usage update and Add_MixPanel below still run on that path.
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                ' Any CheckVal other than 1 is set back to 0 before the field checks.
                CheckVal = 0
                EndProgressBar()
                ' Aging requires both a date column and a numeric column. If either list is empty,
                ' the handler exits without a usage record or an Add_MixPanel call.
                If gCFDate.Count = 0 Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                End If
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                End If

                ' Sampling_Status is raised only just before the form opens, so the early exits
                ' above have no flag to clear.
                Sampling_Status = True
                Dim ObjFrmAging As New FrmAging_TwoFld
                ObjFrmAging.ShowDialog()
            End If
            Sampling_Status = False
            eCAAT_UpdateMostUsedFunctions("Aging")
        Catch ex As Exception
            ' Exceptions are swallowed silently here. The usage update is skipped, but the screen
            ' state is still restored and Add_MixPanel still fires below.
            Sampling_Status = False
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_Sampl_Aging_TwoFld.Label, Group_Sampling.Label, Mnu_RandomProfile.Label))
        Catch ex As Exception

        End Try

    End Sub

    'Sampling Top Last X
    Private Sub Mnu_TopLastX_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_TopLastX.Click
        'OneDrive Started
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub 'If file saved in OneDrive, then user cannot execute his function
        Catch
        End Try
        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()    'Remove Special Character(s) From Column Names

            If CloseForm = "True" Then
                ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            ' Here the flag is raised before the CheckVal test, so the character-field exit below
            ' must clear it itself.
            Sampling_Status = True
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Sampling_Status = False
                    ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                End If
                ' An empty gCFNum does not block this function; only character columns are
                ' required.
                If gCFNum.Count = 0 Then
                End If
                ' The shared classify form is opened in by-selection character mode with the
                ' caption "TotCount", and usage is recorded under "Classify".
                Dim FrmBclassify As New Temp_Frm_Classify
                FrmBclassify.Sampling_BySelection_ByCharacter = True
                FrmBclassify.Text = "TotCount"
                FrmBclassify.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Classify")
        Catch ex As Exception
            ' Unlike the other handlers, this one shows the exception message to the user. The
            ' flag reset below runs on both the success and the error path.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Sampling_Status = False
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' The parent label passed here is the by-selection menu, not the criteria or
            ' random-profile menu.
            Task.Run(Function() Add_MixPanel(Mnu_TopLastX.Label, Group_Sampling.Label, Mnu_By_Selection.Label))
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Mnu_Sampl_DuplicateIdentify_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Sampl_DuplicateIdentify.Click
        'OneDrive Started
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub 'If file saved in OneDrive, then user cannot execute his function
        Catch
        End Try
        'OneDrive Completed

        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()   ' ''Remove Special Character(s) From Column Names
            If CloseForm = "True" Then
                ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                ' Duplicate identification needs at least one column of any type, so only the
                ' all-fields list is checked.
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                End If

                Sampling_Status = True
                ' The flag stays raised for the whole modal session and is cleared after
                ' ShowDialog returns or in the Catch.
                Dim obj As New FrmDataIdentifyDuplicatesNew
                obj.Text = "Duplicates"
                obj.ShowDialog()
            End If

            Sampling_Status = False
            eCAAT_UpdateMostUsedFunctions("Duplicates - Identify Duplicates")
        Catch ex As Exception
            Sampling_Status = False
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' Criteria handlers pass Mnu_Samp_Criteria as the parent label.
            Task.Run(Function() Add_MixPanel(Mnu_Sampl_DuplicateIdentify.Label, Group_Sampling.Label, Mnu_Samp_Criteria.Label))
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Mnu_Sampl_QueryByValues_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Sampl_QueryByValues.Click
        'OneDrive Started
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub 'If file saved in OneDrive, then user cannot execute his function
        Catch
        End Try
        'OneDrive Completed
        Try


            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()    'Remove Special Character(s) From Column Names
            If CloseForm = "True" Then
                ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                ' Like the duplicates handler, this needs only one column of any type before
                ' FrmQueryByValues opens.
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                End If

                Sampling_Status = True
                Dim obj As New FrmQueryByValues
                obj.Text = "Query"
                obj.ShowDialog()
            End If

            Sampling_Status = False
            ' Usage is recorded only when the Try completes. An exception skips it but still
            ' clears the flag.
            eCAAT_UpdateMostUsedFunctions("Dynamic Query")
        Catch ex As Exception
            Sampling_Status = False
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_Sampl_QueryByValues.Label, Group_Sampling.Label, Mnu_Samp_Criteria.Label))
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Mnu_Samp_Search_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Samp_Search.Click
        'OneDrive Started
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub 'If file saved in OneDrive, then user cannot execute his function
        Catch
        End Try
        'OneDrive Completed
        Try


            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()    'Remove Special Character(s) From Column Names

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
                    ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                End If

                Sampling_Status = True
                Dim obj As New Frm_SearchByValuesAndColums 'Search & Filter

                ' The Sampling property is set before ShowDialog so the form has it when it opens.
                obj.Sampling = True
                obj.ShowDialog()
            End If
        Catch ex As Exception
            Sampling_Status = False
        End Try
        ' The reset and the usage update sit after the Try. They run even when the form throws,
        ' which differs from the other criteria handlers, where the usage update is inside the
        ' Try.
        Sampling_Status = False
        eCAAT_UpdateMostUsedFunctions("By Column(s)/Value(s)")
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_Samp_Search.Label, Group_Sampling.Label, Mnu_Samp_Criteria.Label))
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Mnu_Sampl_Statistics_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Sampl_Statistics.Click
        'OneDrive Started
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub 'If file saved in OneDrive, then user cannot execute his function
        Catch
        End Try
        'OneDrive Completed
        Try


            ' LoadStatistics runs before LoadGlobalVariables and is not undone if the CloseForm
            ' test then abandons the function.
            LoadStatistics()
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()    'Remove Special Character(s) From Column Names

            If CloseForm = "True" Then
                ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If

            Sampling_Status = True
            ' This handler has no CheckVal branch. Whether the form opens depends only on the
            ' CloseForm test and this field count.
            If gCFAllFields.Count = 0 Then
                ' EndProgressBar is called on both branches, just before the message box or
                ' dialog.
                EndProgressBar()
                MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Sampling_Status = False
                ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If

            EndProgressBar()
            Dim ObjFrm_Statistics_Validate As New Frm_AnalysisStatistics_Validate_New
            ObjFrm_Statistics_Validate.Text = "Statistics"
            ObjFrm_Statistics_Validate.ShowDialog()
        Catch ex As Exception

        End Try
        ' The Catch is empty, so after an exception the flag reset, the usage update and
        ' Add_MixPanel all still run.
        Sampling_Status = False
        eCAAT_UpdateMostUsedFunctions("Column Statistics")
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_Sampl_Statistics.Label, Group_Sampling.Label, Mnu_Samp_Criteria.Label))
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Mnu_Sampl_Exceptions_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Sampl_Exceptions.Click
        'OneDrive Started
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub 'If file saved in OneDrive, then user cannot execute his function
        Catch
        End Try
        'OneDrive Completed
        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()    'Remove Special Character(s) From Column Names
            If CloseForm = "True" Then
                ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            ' CheckVal 1 skips the exception-report form. The flag reset and usage update after
            ' the If still run.
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                ' The report needs only one column of any type to open.
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                End If
                Sampling_Status = True
                Dim obj As New Frm_ExceptionReport
                obj.Text = "Exceptions"
                ' Sampling_Status stays True while the modal exceptions form is open.
                obj.ShowDialog()
            End If
            Sampling_Status = False
            eCAAT_UpdateMostUsedFunctions("Exceptions")
        Catch ex As Exception
            Sampling_Status = False
        End Try

        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_Sampl_Exceptions.Label, Group_Sampling.Label, Mnu_Samp_Criteria.Label))
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Mnu_Sampl_NumericAnalysis_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Sampl_NumericAnalysis.Click
        'OneDrive Started
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub 'If file saved in OneDrive, then user cannot execute his function
        Catch
        End Try
        'OneDrive Completed
        Try


            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()    'Remove Special Character(s) From Column Names

            If CloseForm = "True" Then
                ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                ' And evaluates both sides, and the function exits only when both lists are empty.
                ' For example, with 0 numeric and 2 money columns, the counts are 0 and 2, the
                ' condition is false, and the form opens.
                If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                    MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                End If

                Sampling_Status = True
                Dim ObjFrmNumberAnalysis_V12 As New Frm_NumberAnalysis
                ObjFrmNumberAnalysis_V12.Text = "Numeric"
                ' Usage is recorded under "Numeric" only after this dialog, or the CheckVal 1
                ' branch, finishes without an exception.
                ObjFrmNumberAnalysis_V12.ShowDialog()
            End If
            Sampling_Status = False
            eCAAT_UpdateMostUsedFunctions("Numeric")
        Catch ex As Exception
            Sampling_Status = False
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_Sampl_NumericAnalysis.Label, Group_Sampling.Label, Mnu_Samp_Criteria.Label))
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Mnu_Sampl_CharAnalysis_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Sampl_CharAnalysis.Click
        'OneDrive Started
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub 'If file saved in OneDrive, then user cannot execute his function
        Catch
        End Try
        'OneDrive Completed
        Try


            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()    'Remove Special Character(s) From Column Names

            If CloseForm = "True" Then
                ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                ' Character analysis needs at least one character column; numeric columns are not
                ' checked.
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                End If
                Sampling_Status = True
                Dim ObjFrm_CharacterAnalysis_V12 As New Frm_CharacterAnalysis
                ObjFrm_CharacterAnalysis_V12.Text = "Character"
                ObjFrm_CharacterAnalysis_V12.ShowDialog()
            End If
            ' Reached after the dialog closes or after the CheckVal 1 branch. Both paths clear the
            ' flag and record the "Character" usage.
            Sampling_Status = False
            eCAAT_UpdateMostUsedFunctions("Character")
        Catch ex As Exception
            Sampling_Status = False
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' The final step, as in the other handlers, is a background Add_MixPanel call with the
            ' button, group and criteria labels.
            Task.Run(Function() Add_MixPanel(Mnu_Sampl_CharAnalysis.Label, Group_Sampling.Label, Mnu_Samp_Criteria.Label))
        Catch ex As Exception

        End Try
    End Sub

    '**************************SAMPLING MODULE CONTROLS ENDS*****
End Class
