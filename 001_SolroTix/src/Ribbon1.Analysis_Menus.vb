Option Compare Text
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Interop.Excel
Imports System.IO
Imports System.Windows.Forms
Imports System.Drawing
Imports itextsharp.text
Imports itextsharp.text.pdf
Imports Microsoft.Office.Interop
Imports System.Net.NetworkInformation
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports SolroTix.GlobalVariable1
Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' Shows the sample standard deviation of the current selection in a message box. Any failure
    ''' ends in the same informational message.
    ''' </summary>
    Private Sub Mnu_StandaredDeviation_Click(sender As Object, e As RibbonControlEventArgs)
        'This Sub For Getting The standared deviation of the Selected value in The ActiveCell
        Try
            ' Selection is late-bound. If the selection is not a range, reading count throws and
            ' the catch shows the numeric-values message. A count of 2 or more only counts cells,
            ' so the numeric check happens in StDev.
            If Not (Globals.ThisAddIn.Application.Selection.count >= 2) Then
                MessageBox.Show("Select atleast 2 cells to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim val As Double
            ' StDev is the sample standard deviation (divides by n-1) and skips text and blank
            ' cells in a range. With fewer than two numbers it raises an error, and the catch
            ' shows the "Select Numeric Values" message.
            val = Globals.ThisAddIn.Application.WorksheetFunction.StDev(Globals.ThisAddIn.Application.Selection)
            ' Round-trips the result through Decimal before rounding; a value outside Decimal's
            ' range throws OverflowException, which the catch below reports as a non-numeric
            ' selection.
            val = Convert.ToDouble(CDec(val))
            ' Rounds to 4 decimal places. For example, the cells 1,2,3,4,5 give sqrt(2.5) =
            ' 1.58113883..., which is shown as 1.5811.
            val = Globals.ThisAddIn.Application.WorksheetFunction.Round(val, 4)
            MessageBox.Show("Standard Deviation of selected cells is: " & val, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("Select Numeric Values to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    Private Sub Mnu_NumberAnalysis_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_NumberAnalysis.Click

        'Check If File Exists in the OneDrive

        Try
            'Check if a file is opened from OneDrive
            Verify_WhetherFileSavedInOneDrive()
            ' Option Compare Text makes these "Yes" checks case-insensitive. If the verify call
            ' throws, the catch lets the feature go ahead with whatever values the two flags
            ' already hold.
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
            'do nothing
        End Try
        Try

            ' Loads the sheet's field lists (gCFNum, gCFMoney, gCFStr, gCFAllFields) before column
            ' names are cleaned. Every count check below depends on both calls having run.
            Call LoadGlobalVariables()
            Call RemovingSpecialCharctersFromColumnName()
            ' CloseForm is compared as text; under Option Compare Text, "true" in any case also
            ' stops the feature.
            If CloseForm = "True" Then
                Exit Sub
            End If
            ' When CheckVal is 1, the loading steps stopped early. The progress bar they started
            ' still has to be closed before leaving. Any other value is reset to 0 so it cannot
            ' carry over to the next click.
            If CheckVal = 1 Then
                EndProgressBar()
                Exit Sub
            Else
                CheckVal = 0
            End If
            ' Closes the progress bar before any message box or dialog is shown.
            Call EndProgressBar() 'End the Progress Bar Intitiated during COuntRecordsAndAssignFieldstoList 
            ' Number analysis needs only one kind of field, plain numeric or money. Both lists
            ' must exist, because And evaluates both sides; a Nothing list throws and the catch
            ' ends the click silently.
            If (gCFNum.Count = 0 And gCFMoney.Count = 0) Then
                MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim f As New Frm_NumberAnalysis
            ' ShowDialog blocks until the dialog closes. Usage is recorded inside the Try, so it
            ' is skipped when the dialog throws.
            f.ShowDialog()
            ' newly added for addins tab most used function
            Call eCAAT_UpdateMostUsedFunctions("Numeric")
        Catch ex As Exception
        End Try
        ' This runs after the Try, including when an exception was swallowed. The early Exit Sub
        ' paths above leave without reaching it.
        ExcelDisplayAndScreenupdationTrueStatus()


        Try
            ' Fire-and-forget. The Try only catches errors raised while the task is being started,
            ' not errors inside Add_MixPanel. The labels are read inside the lambda, on a
            ' thread-pool thread. The third argument names the menu the button sits under: the
            ' query menu here, the analysis menu for Pareto, ABC, ABCD, MVF and RSF.
            Dim tsk1 As Task = Task.Run(Function() Add_MixPanel(Mnu_NumberAnalysis.Label, Group_Investigate.Label, Mnu_InvestigateQuery.Label))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Mnu_CharacterAnalysis_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_CharacterAnalysis.Click

        'Check if a file is opened from OneDrive
        Try
            'Check if a file is opened from OneDrive
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
            'do nothing
        End Try
        Try

            Call LoadGlobalVariables()
            Call RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()
                Exit Sub
            Else
                CheckVal = 0
            End If

            Call EndProgressBar() 'End the Progress Bar Intitiated during COuntRecordsAndAssignFieldstoList 
            If (gCFStr.Count = 0) Then
                MessageBox.Show("No Character Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim f As New Frm_CharacterAnalysis
            f.ShowDialog()
            ' newly added for addins tab most used function
            Call eCAAT_UpdateMostUsedFunctions("Character")
        Catch ex As Exception
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()


        Try
            Dim tsk1 As Task = Task.Run(Function() Add_MixPanel(Mnu_CharacterAnalysis.Label, Group_Investigate.Label, Mnu_InvestigateQuery.Label))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Mnu_NumberChecker_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_VerifyNumbers.Click
        'Check if a file is opened from OneDrive
        Try
            'Check if a file is opened from OneDrive
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
            'do nothing
        End Try
        Try

            Call LoadGlobalVariables()
            Call RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()
                Exit Sub
            Else
                CheckVal = 0
            End If

            Call EndProgressBar() 'End the Progress Bar Intitiated during COuntRecordsAndAssignFieldstoList 
            If (gCFNum.Count = 0 And gCFMoney.Count = 0) Then
                MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim f As New Frm_NumberChecker
            f.ShowDialog()
            ' newly added for addins tab most used function
            Call eCAAT_UpdateMostUsedFunctions("Verify Numbers")
        Catch ex As Exception
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            Dim tsk1 As Task = Task.Run(Function() Add_MixPanel(Mnu_VerifyNumbers.Label, Group_Investigate.Label, Mnu_InvestigateQuery.Label))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Mnu_ParatoAnalysis_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_ParetoAnalysis.Click
        'Check if a file is opened from OneDrive
        Try
            'Check if a file is opened from OneDrive
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
            'do nothing
        End Try
        Try

            Call LoadGlobalVariables()
            Call RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()
                Exit Sub
            Else
                CheckVal = 0
            End If

            Call EndProgressBar() 'End the Progress Bar Intitiated during COuntRecordsAndAssignFieldstoList 
            ' Pareto accepts any column type, so only an empty field list stops it.
            If (gCFAllFields.Count = 0) Then
                MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' In this handler and the ones below it, usage is recorded after the Try. It is
            ' therefore logged even when the dialog throws, but not after the early Exit Sub paths
            ' above.
            Dim f As New Frm_ParatoAnalysis
            f.ShowDialog()
        Catch ex As Exception
        End Try
        ' newly added for addins tab most used function
        Call eCAAT_UpdateMostUsedFunctions("Pareto Analysis")
        ExcelDisplayAndScreenupdationTrueStatus()


        Try
            Dim tsk1 As Task = Task.Run(Function() Add_MixPanel(Mnu_ParetoAnalysis.Label, Group_Investigate.Label, Mnu_InvestigateAnalysis.Label))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Mnu_ABCAnalysis_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_ABCAnalysis.Click
        'Check if a file is opened from OneDrive
        Try
            'Check if a file is opened from OneDrive
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
            'do nothing
        End Try
        Try

            Call LoadGlobalVariables()
            Call RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()
                Exit Sub
            Else
                CheckVal = 0
            End If

            Call EndProgressBar() 'End the Progress Bar Intitiated during COuntRecordsAndAssignFieldstoList 
            If (gCFAllFields.Count = 0) Then
                MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim f As New Frm_ABCAnalysis
            f.ShowDialog()
        Catch ex As Exception
        End Try
        ' newly added for addins tab most used function
        Call eCAAT_UpdateMostUsedFunctions("ABC Analysis")
        ExcelDisplayAndScreenupdationTrueStatus()


        Try
            Dim tsk1 As Task = Task.Run(Function() Add_MixPanel(Mnu_ABCAnalysis.Label, Group_Investigate.Label, Mnu_InvestigateAnalysis.Label))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Mnu_ABCD_Analysis_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_ABCD_Analysis.Click
        'Check if a file is opened from OneDrive
        Try
            'Check if a file is opened from OneDrive
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
            'do nothing
        End Try
        Try

            Call LoadGlobalVariables()
            Call RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()
                Exit Sub
            Else
                CheckVal = 0
            End If

            Call EndProgressBar() 'End the Progress Bar Intitiated during COuntRecordsAndAssignFieldstoList 
            ' ABCD analysis needs at least one character field and one numeric field. Money fields
            ' do not count toward the numeric check here.
            If (gCFStr.Count = 0) Then
                MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If (gCFNum.Count = 0) Then
                MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim f As New Frm_PatternAnalysis
            f.ShowDialog()
        Catch ex As Exception
        End Try
        ' newly added for addins tab most used function
        Call eCAAT_UpdateMostUsedFunctions("ABCD Analysis")
        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            Dim tsk1 As Task = Task.Run(Function() Add_MixPanel(Mnu_ABCD_Analysis.Label, Group_Investigate.Label, Mnu_InvestigateAnalysis.Label))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Mnu_MVF_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_MVF.Click
        'Check if a file is opened from OneDrive
        Try
            'Check if a file is opened from OneDrive
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
            'do nothing
        End Try
        Try
            Call LoadGlobalVariables()
            Call RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()
                Exit Sub
            Else
                CheckVal = 0
            End If

            Call EndProgressBar() 'End the Progress Bar Intitiated during COuntRecordsAndAssignFieldstoList 
            ' MVF checks only gCFNum, so a sheet whose only numeric columns are money fields is
            ' rejected.
            If (gCFNum.Count = 0) Then
                MessageBox.Show("No Numeric Field available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim f As New Frm_MVF
            f.ShowDialog()
        Catch ex As Exception
        End Try
        ' newly added for addins tab most used function
        Call eCAAT_UpdateMostUsedFunctions("Max. Variance Factor")
        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            Dim tsk1 As Task = Task.Run(Function() Add_MixPanel(Mnu_MVF.Label, Group_Investigate.Label, Mnu_InvestigateAnalysis.Label))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Mnu_RSF_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_RSF.Click
        'Check if a file is opened from OneDrive
        Try
            'Check if a file is opened from OneDrive
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
            'do nothing
        End Try
        Try

            Call LoadGlobalVariables()
            Call RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()
                Exit Sub
            Else
                CheckVal = 0
            End If
            Call EndProgressBar() 'End the Progress Bar Intitiated during COuntRecordsAndAssignFieldstoList 
            If (gCFNum.Count = 0) Then
                MessageBox.Show("No Numeric Field available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim f As New Frm_RSF
            f.ShowDialog()
        Catch ex As Exception
        End Try
        ' newly added for addins tab most used function
        Call eCAAT_UpdateMostUsedFunctions("Relative Size Factor")
        ExcelDisplayAndScreenupdationTrueStatus()


        Try
            Dim tsk1 As Task = Task.Run(Function() Add_MixPanel(Mnu_RSF.Label, Group_Investigate.Label, Mnu_InvestigateAnalysis.Label))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Mnu_ListToFind_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_ListToFind.Click
        'Check if a file is opened from OneDrive
        Try
            'Check if a file is opened from OneDrive
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
            'do nothing
        End Try
        Try
            ' Set before the loading calls, so anything they do with GFName sees this feature's
            ' name.
            GFName = "ListToFind"

            Call LoadGlobalVariables()
            Call RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()
                Exit Sub
            Else
                CheckVal = 0
            End If
            Call EndProgressBar() 'End the Progress Bar Intitiated during COuntRecordsAndAssignFieldstoList 
            If (gCFAllFields.Count = 0) Then
                MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim f As New Frm_ListToFind
            f.ShowDialog()
        Catch ex As Exception
        End Try
        ' newly added for addins tab most used function
        Call eCAAT_UpdateMostUsedFunctions("List To Find")
        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            Dim tsk1 As Task = Task.Run(Function() Add_MixPanel(Mnu_ListToFind.Label, Group_Investigate.Label, Mnu_InvestigateQuery.Label))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Mnu_Percentile_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Percentile.Click
        'Check if a file is opened from OneDrive
        Try
            'Check if a file is opened from OneDrive
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
            'do nothing
        End Try
        Try

            Call LoadGlobalVariables()
            Call RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()
                Exit Sub
            Else
                CheckVal = 0
            End If
            Call EndProgressBar() 'End the Progress Bar Intitiated during COuntRecordsAndAssignFieldstoList 
            ' Percentile analysis, like ABCD, needs both a character field and a numeric field.
            If (gCFStr.Count = 0) Then
                MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If (gCFNum.Count = 0) Then
                MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Set before the form is created, so the value is already in place while the form
            ' constructs and loads.
            Pertype = 1
            Dim f As New Frm_PercentileAnalysisData
            f.ShowDialog()
        Catch ex As Exception
        End Try
        ' newly added for addins tab most used function
        Call eCAAT_UpdateMostUsedFunctions("Percentiles")
        ExcelDisplayAndScreenupdationTrueStatus()


        Try
            ' The name sent is prefixed with "Classification - ". Unlike the other features, it is
            ' filed under the Profile group and the Data menu.
            Dim tsk1 As Task = Task.Run(Function() Add_MixPanel("Classification - " & Mnu_Percentile.Label, Group_Profile.Label, Mnu_Data.Label))
        Catch ex As Exception
        End Try
    End Sub


End Class
