' Builds a ribbon menu of the open workbooks and their sheets, and starts the analysis dialogs
' from ribbon clicks. Workbook_LoadItems rebuilds the menu and wires each sheet button to
' Button_Click, which finds its target through the button's Tag (workbook name) and Label (sheet
' name). Favourite_Click reads a favourite's label and calls the matching Mnu_*_Click launcher.
' Most launchers follow one order: LoadGlobalVariables, a CheckVal test, checks that the needed
' gCF field lists are not empty, a modal form, and then a name passed to
' eCAAT_UpdateMostUsedFunctions. Option Compare Text makes every = string comparison below
' case-insensitive.
Option Compare Text

Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Win32.TaskScheduler

Imports System.Data.OleDb
Imports System.IO
Imports System.Management


Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports System.Net.Http

Imports HWND = System.IntPtr

Imports Newtonsoft.Json


Partial Public Class GlobalFunctions
    ''' <summary>
    ''' Private Shared, so a single value is kept for the whole add-in session and can be reached
    ''' from every part of the partial class GlobalFunctions.
    ''' </summary>
    Private Shared MixPanel_serialkey As String
    Private Shared MixPanel_SerialExpiryDate As Date

    ''' <summary>
    ''' These shared ArrayLists are created once when the class initialises, so they are never
    ''' Nothing. They hold untyped Object items, and any caller can add to them or clear them.
    ''' </summary>
    Public Shared FavouriteMenuSelectedList As New ArrayList
    Public Shared FavouriteFunctionSelectedList As New ArrayList
    Public Shared FavouriteFunctionSelectedTag As New ArrayList

    ''' <summary>
    ''' The Excel Workbooks and Worksheets collections are 1-based, so both loop counters run from 0
    ''' to Count-1 and every lookup uses counter + 1. The menu is rebuilt from scratch on each call,
    ''' so it matches only the workbooks open at that moment.
    ''' </summary>
    Public Shared Sub Workbook_LoadItems()

        Dim varCount As Integer = Globals.ThisAddIn.Application.Workbooks.Count 'Put the amount of workbooks that are opened into a variable

        Dim i As Integer
        ' Clearing first keeps repeated calls from stacking duplicate menus. The old buttons and
        ' their Click handlers go away with the cleared items.
        Globals.Ribbons.Ribbon1.Mnu_Workbooks.Items.Clear()
        For i = 0 To varCount - 1
            ' The active workbook's name is compared below with each menu label and each button
            ' tag to choose an icon.
            Dim activeWbkSheet As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name

            Dim rbm As Microsoft.Office.Tools.Ribbon.RibbonMenu = Globals.Factory.GetRibbonFactory().CreateRibbonMenu 'Create new ribbon MENU 
            rbm.Label = Globals.ThisAddIn.Application.Workbooks(i + 1).Name 'Set the label the same as the workbook name 
            ' Names are positional: the second open workbook becomes "WB2". After a workbook
            ' closes and the menu is rebuilt, the same workbook can get a different name.
            rbm.Name = "WB" & (i + 1) 'corresponds to the workbook number 
            Globals.Ribbons.Ribbon1.Mnu_Workbooks.Items.Add(rbm) 'Adds the NEW MENU to the SheetMenu RIBBON BUTTON(I created in XML)

            ' Because of Option Compare Text this match ignores case. For example, with Book1.xlsx
            ' active, the Book1.xlsx menu gets ok_icon and every other workbook gets the xlsx
            ' icon.
            If rbm.Label = activeWbkSheet Then
                rbm.Image = My.Resources.ok_icon
            Else
                rbm.Image = My.Resources.Office_excel_xlsx_icon
            End If


            ' This reads the sheet count of workbook i + 1, not of the active workbook, so each
            ' menu lists its own workbook's sheets.
            Dim var2Count As Integer = Globals.ThisAddIn.Application.Workbooks(i + 1).Worksheets.Count

            Dim j As Integer

            For j = 0 To var2Count - 1
                Dim activeSheetName As String = Globals.ThisAddIn.Application.ActiveSheet.name
                Dim btn As Microsoft.Office.Tools.Ribbon.RibbonButton = Globals.Factory.GetRibbonFactory().CreateRibbonButton 'Create new ribbon BUTTON 
                btn.Label = Globals.ThisAddIn.Application.Workbooks(i + 1).Worksheets(j + 1).name 'Set the label the same as the worksheet name from each workbook opened (it will include the worksheet name of all workbooks opened)
                ' Example: the third sheet of the second workbook is named "WB2Sheet3".
                btn.Name = "WB" & (i + 1) & "Sheet" & (j + 1) 'Unique name in order to call the button
                ' The tag carries the workbook name, so Button_Click can find the workbook
                ' directly without parsing the button Name.
                btn.Tag = Globals.ThisAddIn.Application.Workbooks(i + 1).Name


                ' Both tests are needed because sheet names repeat across workbooks. If Book1 and
                ' Book2 both have Sheet1 and Book2!Sheet1 is active, only Book2's Sheet1 button
                ' gets the check icon.
                If btn.Tag = activeWbkSheet And btn.Label = activeSheetName Then
                    btn.Image = My.Resources.check_icon
                Else
                    btn.Image = My.Resources.ExcelIcon
                End If
                'End of Code Added(15September2021)
                AddHandler btn.Click, AddressOf Button_Click

                ' Each button is added to its own workbook's menu, so the same sheet name can
                ' appear in several menus without clashing.
                rbm.Items.Add(btn) 'Add every button 

            Next
        Next

    End Sub


    ''' <summary>
    ''' sender is typed Object, so .tag and .label are resolved by late binding at run time. Both
    ''' hold the values Workbook_LoadItems stored on the button.
    ''' </summary>
    Public Shared Sub Button_Click(ByVal sender As Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        'the following code gets the tag value of the button click which I have linked to the workbook name
        Dim wbName As String = sender.tag 'Name of the file i.e. MyBook.xls which is linked to the button.tag (button clicked)

        Dim sheetName As String = sender.label 'Name of the worksheet

        Try

            ' Both lookups are by name. If the workbook or sheet was closed or renamed after the
            ' menu was built, the lookup throws, the empty Catch runs, and the current selection
            ' stays as it was.
            Globals.ThisAddIn.Application.Workbooks(wbName).Worksheets(sheetName).activate 'Activates the worksheet and the workbook at the same time.

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Only the label decides the action. Under Option Compare Text, "classify" and "CLASSIFY" also
    ''' reach Mnu_Classify_Click. Every launcher called here takes no arguments and works from
    ''' shared state.
    ''' </summary>
    Public Shared Sub Favourite_Click(ByVal sender As Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        Dim wbName As String = sender.tag
        Dim sheetName As String = sender.label

        Try
            If sheetName = "Classify" Then
                Mnu_Classify_Click()
            ElseIf sheetName = "MIS" Then '2.0
                Mnu_MisB_Click()
            ElseIf sheetName = "Aging" Then '2.0
                Mnu_Aging_Click()
            ElseIf sheetName = "Outliers" Then '2.0
                Mnu_Outliers_Click()
            ElseIf sheetName = "Count" Then '2.0
                Mnu_Count_Click()

            ElseIf sheetName = "Top Last X Records" Then '2.0
                Mnu_TopToLastXRecords_Click()
            ElseIf sheetName = "Identify Duplicates" Then '2.0
                Mnu_DuplicateIdentify_Click()
            ElseIf sheetName = "Identify Uniques" Then '2.0
                Mnu_DuplicateUnique_Click()
            ElseIf sheetName = "Remove Duplicates" Then '2.0
                Mnu_DuplicateRemove_Click()
            ElseIf sheetName = "Dynamic Filter" Then '2.0
                Mnu_DynamicFilter_Click()
            Else
                ' Any label without a branch here lands on this message, including functions that
                ' do have a launcher in this class, such as "Sum".
                MessageBox.Show("Functions to be implemented", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The launchers below share this pattern. CheckVal is tested after LoadGlobalVariables; the
    ''' form opens only when it is not 1, and CheckVal is first reset to 0. Usage is recorded after
    ''' the form closes, and also when CheckVal is 1. An Exit Sub from an empty-field check inside
    ''' the Try skips the recording. This launcher shows any exception as an error message.
    ''' </summary>
    Public Shared Sub Mnu_SatNumericB_Click()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0
                If gCFNum.Count() = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim ref As New FrmStaNumeric
                ' ShowDialog is modal, so the usage update on the next statement runs only after
                ' the user closes the form.
                ref.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Numeric Stratification")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The two checks run in order. If there are neither character nor numeric fields, only the
    ''' character message appears, because the first Exit Sub ends the method.
    ''' </summary>
    Public Shared Sub Mnu_SatCharacterB_Click()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0

                If gCFStr.Count() = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count() = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim ref As New FrmStaCharacter
                ref.ShowDialog()
            End If

            eCAAT_UpdateMostUsedFunctions("Character Stratification")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Needs at least one date field and one numeric field. The date check comes first, so it
    ''' decides which message the user sees when both lists are empty.
    ''' </summary>
    Public Shared Sub Mnu_SatDateB_Click()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0

                If gCFDate.Count() = 0 Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count() = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim ref As New FrmStaDate
                ref.ShowDialog()
            End If

            eCAAT_UpdateMostUsedFunctions("Date Stratification")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Requires only numeric fields, although the form works by key field. Errors are shown as a
    ''' message, like the other stratification launchers.
    ''' </summary>
    Public Shared Sub Mnu_SatKeyfield_Click()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0

                If gCFNum.Count() = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim ref As New FrmAnaKeyfieldSatisfication
                ref.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Keyfield Stratification")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Any field type is enough here, because gCFAllFields is the list checked. Exceptions go to an
    ''' empty Catch, so a failure ends the method without a message and without recording usage.
    ''' </summary>
    Public Shared Sub Mnu_DuplicateIdentify_Click()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0

                If gCFAllFields.Count() = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim frm As New FrmDataIdentifyDuplicatesNew
                frm.ShowDialog()
            End If

            eCAAT_UpdateMostUsedFunctions("Identify Duplicates")

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The same checks as the duplicate launcher, but it opens the uniques form and records
    ''' "Identify Uniques". The favourite label with that text also routes here.
    ''' </summary>
    Public Shared Sub Mnu_DuplicateUnique_Click()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0

                If gCFAllFields.Count() = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If


                'Call form to handle
                Dim frm As New FrmDataIdentifyUniquesNew
                frm.ShowDialog()
            End If

            eCAAT_UpdateMostUsedFunctions("Identify Uniques")

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shares the all-fields check with the other duplicate launchers. The removal itself happens
    ''' inside FrmDataRemoveDuplicatesNew, after ShowDialog.
    ''' </summary>
    Public Shared Sub Mnu_DuplicateRemove_Click()

        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0

                If gCFAllFields.Count() = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If


                'Call form to handle
                Dim frm As New FrmDataRemoveDuplicatesNew
                frm.ShowDialog()
            End If


            eCAAT_UpdateMostUsedFunctions("Remove Duplicates")

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Requires numeric fields. Unlike the stratification launchers, errors here are not shown to
    ''' the user.
    ''' </summary>
    Public Shared Sub Mnu_GapsNumericB_Click()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0

                If gCFNum.Count() = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If


                Dim ref As New FrmGAPSNumeric
                ref.ShowDialog()
            End If

            eCAAT_UpdateMostUsedFunctions("Numeric Gaps") '2.0

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Only character fields are checked. Numeric fields are not needed for character gaps.
    ''' </summary>
    Public Shared Sub Mnu_GapsCharacterB_Click()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0

                If gCFStr.Count() = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim ref As New FrmGAPSCharacter
                ref.ShowDialog()
            End If


            eCAAT_UpdateMostUsedFunctions("Character Gaps") '2.0

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The date-gaps form opens only if gCFDate has entries. Errors end the method silently.
    ''' </summary>
    Public Shared Sub Mnu_GapsDateB_Click()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0

                If gCFDate.Count() = 0 Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim ref As New FrmGAPSDate
                ref.ShowDialog()
            End If

            eCAAT_UpdateMostUsedFunctions("Date Gaps") '2.0

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Guarded by the numeric-field list and recorded as "Numeric Sequence".
    ''' </summary>
    Public Shared Sub Mnu_SequenceB_Click()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0

                If gCFNum.Count() = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim ref As New FrmSequence
                ref.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Numeric Sequence") '2.0

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The date difference form is recorded under the name "Date Sequence", so it shows up in usage
    ''' data under that name.
    ''' </summary>
    Public Shared Sub Mnu_DateDiffB_Click()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0


                If gCFDate.Count() = 0 Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If


                Dim ref As New FrmDateDifference
                ref.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Date Sequence") '2.0


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Needs both a date field and a numeric field. The favourite label "Aging" also routes here.
    ''' </summary>
    Public Shared Sub Mnu_Aging_Click()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0

                If gCFDate.Count() = 0 Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If gCFNum.Count() = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If


                Dim ref As New FrmAging
                ref.ShowDialog()
            End If

            eCAAT_UpdateMostUsedFunctions("Aging") '2.0


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The same two checks as Aging, but it opens FrmMIS_Sampling. The favourite label "MIS" routes
    ''' here.
    ''' </summary>
    Public Shared Sub Mnu_MisB_Click()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0

                If gCFDate.Count() = 0 Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If gCFNum.Count() = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim ref As New FrmMIS_Sampling
                ref.ShowDialog()
            End If

            eCAAT_UpdateMostUsedFunctions("MIS")
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Needs a character field and a numeric field, checked in that order. The favourite label
    ''' "Classify" lands here.
    ''' </summary>
    Public Shared Sub Mnu_Classify_Click()

        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0

                If gCFStr.Count() = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count() = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If


                Dim frm As New FormAnalysisClassify
                frm.ShowDialog()
            End If

            eCAAT_UpdateMostUsedFunctions("Classify")
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Requires only numeric fields. Usage is recorded as "Quick Summarize".
    ''' </summary>
    Public Shared Sub Mnu_QuickSummarise_Click()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0

                If gCFNum.Count() = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim ref As New FrmSummarize
                ref.ShowDialog()
            End If


            eCAAT_UpdateMostUsedFunctions("Quick Summarize")

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Like the quick summary, it needs only numeric fields. The key field is chosen later, inside
    ''' FrmASKeyField.
    ''' </summary>
    Public Shared Sub Mnu_KeyFiledSummarise_Click()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0
                If gCFNum.Count() = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If


                Dim ref As New FrmASKeyField
                ref.ShowDialog()
            End If

            eCAAT_UpdateMostUsedFunctions("Keyfield Summarize")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Works with any field type. It is recorded as "Top / Last X Records", while Favourite_Click
    ''' matches the label "Top Last X Records".
    ''' </summary>
    Public Shared Sub Mnu_TopToLastXRecords_Click()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0
                If gCFAllFields.Count() = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If


                Dim frm As New FrmTopToLastXRecords
                'Call form to handle
                frm.ShowDialog()
            End If

            eCAAT_UpdateMostUsedFunctions("Top / Last X Records")

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Skips LoadGlobalVariables, the CheckVal test and usage recording, so the scraper form opens
    ''' whatever state the field lists are in.
    ''' </summary>
    Public Shared Sub Mnu_HTMLTable_Click()
        Try
            Dim frm As New Frm_HtmlScraper
            frm.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Any field type is enough for a count. Errors are ignored without a message.
    ''' </summary>
    Public Shared Sub Mnu_Count_Click()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0

                If gCFAllFields.Count() = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If


                Dim ref As New FrmAnalysisCount
                ref.ShowDialog()
            End If

            eCAAT_UpdateMostUsedFunctions("Count") '2.0

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Totals need numeric fields. Favourite_Click has no "Sum" branch, so this launcher is reached
    ''' only through direct calls.
    ''' </summary>
    Public Shared Sub Mnu_Sum_Click()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0

                If gCFNum.Count() = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim ref As New FrmAnalysisTotal
                ref.ShowDialog()
            End If

            eCAAT_UpdateMostUsedFunctions("Sum") '2.0

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Requires numeric fields. The cumulative calculation itself happens inside
    ''' FrmAnalysisCumulativeTotal.
    ''' </summary>
    Public Shared Sub Mnu_CumulativeTotal_Click()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0

                If gCFNum.Count() = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If


                Dim ref As New FrmAnalysisCumulativeTotal
                ref.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Cumulative Total") '2.0


        Catch ex As Exception

        End Try


    End Sub


    ''' <summary>
    ''' DemoLic_ValidationMsg runs after LoadGlobalVariables and before the CheckVal test, so it
    ''' runs even when the form is not shown.
    ''' </summary>
    Public Shared Sub Mnu_JoinFiles_Click()
        Try
            LoadGlobalVariables()
            DemoLic_ValidationMsg()
            If CheckVal <> 1 Then
                CheckVal = 0

                ' A join needs at least two sheets. With zero sheets or one sheet, this message
                ' appears and usage is not recorded.
                If AvailableSheets.Count() <= 1 Then
                    MessageBox.Show("Need more than one file to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If gCFAllFields.Count() = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim ref As New FrmJoinFiles1
                ref.ShowDialog()
            End If

            eCAAT_UpdateMostUsedFunctions("Join Files") '2.0

        Catch ex As Exception
            ' Unlike most launchers in this class, this one shows exceptions to the user as an
            ' error message.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
