' Menu entry points that each load shared global state, check that it holds the sheets or field
' types a tool needs, and then open that tool's form as a modal dialog. Each handler with a check
' calls LoadGlobalVariables first, because the counts it tests (AvailableSheets, gCFAllFields,
' gCFStr, gCFNum, gCFMoney) and the CheckVal flag are read straight after it. When CheckVal is 1
' no form opens; when a check fails a message is shown and the sub exits; otherwise the form runs
' and the tool's label is passed to eCAAT_UpdateMostUsedFunctions. Each handler catches its own
' exceptions and shows them as an error box, and most then switch Excel's DisplayAlerts and
' ScreenUpdating back on.
Imports Scripting
Imports System.Data.OleDb
Imports System.Data.OleDb.OleDbEnumerator
Imports System.IO
Imports System.Management
Imports WINCER_PF.processThread

Imports Excel = Microsoft.Office.Interop.Excel
Imports iTextSharp.text
Partial Public Class GlobalFunctions

#Region "Compare File New"
    ''' <summary>
    ''' Opens the file comparison dialog once at least two sheets and one field exist. Any exception
    ''' is caught and its message is shown.
    ''' </summary>
    Public Shared Sub Mnu_CompareFile_Click_New()
        Try
            Call LoadGlobalVariables()
            ' Only this handler and the authentication handler call this, between loading the
            ' globals and testing CheckVal.
            DemoLic_ValidationMsg()
            ' A CheckVal of 1 skips the dialog, yet control still reaches the usage call after End
            ' If, so the tool is recorded as used even though nothing opened.
            If CheckVal = 1 Then
            Else
                ' Any value other than 1 lands here and is reset to 0; for example, a CheckVal of
                ' 2 becomes 0 before the checks run.
                CheckVal = 0
                ' Comparison needs at least two sheets: with one sheet loaded, Count is 1, the
                ' test is true, and the sub exits before both the dialog and the usage call.
                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("Need more than one file to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim frmCompareFile As New Frm_CompareFiles
                ' ShowDialog blocks until the form closes, so the usage call below runs only after
                ' the user has finished with the form.
                frmCompareFile.ShowDialog()
            End If
            Call eCAAT_UpdateMostUsedFunctions("Compare Files")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "eLambda"
    ''' <summary>
    ''' Opens its form with no CheckVal test and no field-count check, so the form appears whenever
    ''' loading the globals succeeds.
    ''' </summary>
    Public Shared Sub Mnu_eLambda()
        Try
            Call LoadGlobalVariables()
            Dim ScriptFrm As New Frm_SampleFunction
            ScriptFrm.ShowDialog()
            Call eCAAT_UpdateMostUsedFunctions("eLambda")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' These lines sit after End Try, so they run both when the handler completes normally and
        ' after an exception has been caught and shown.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
#End Region

#Region "Name Validation with Structure """

    Public Shared Sub Mnu_PANValidation_Click_New()
        Try
            Call LoadGlobalVariables()

            If CheckVal = 1 Then
            Else
                CheckVal = 0
                ' Pattern validation needs only a character field; numeric or other fields alone
                ' do not satisfy this check.
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim frmPAN As New Frm_PANValidation
                frmPAN.ShowDialog()
            End If
            Call eCAAT_UpdateMostUsedFunctions("Vallidate Patterns")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
#End Region

#Region "ValidateGSTIN"
    Public Shared Sub Mnu_ValidateGSTIN_Click_New()
        Try
            Call LoadGlobalVariables()

            If CheckVal = 1 Then
            Else
                CheckVal = 0
                ' Same single requirement as the pattern check: at least one character field must
                ' exist.
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim frmValidateGSTIN As New Frm_ValidateGSTIN
                frmValidateGSTIN.ShowDialog()
            End If
            Call eCAAT_UpdateMostUsedFunctions("Vallidate GSTIN")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

#End Region

#Region "Validate Email Id"
    Public Shared Sub Mnu_Validate_EmailIds()
        Try

            Call LoadGlobalVariables()

            If CheckVal = 1 Then
            Else
                CheckVal = 0

                ' Any field type is enough here, unlike the handlers above that require character
                ' fields.
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If


                Dim frmValidate As New Frm_ValidateEmailIds
                frmValidate.ShowDialog()


            End If

            Call eCAAT_UpdateMostUsedFunctions("Extract Email ID")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
#End Region

#Region "Validate Domain"
    Public Shared Sub Mnu_Validate_Domains()
        Try

            Call LoadGlobalVariables()

            If CheckVal = 1 Then
            Else
                CheckVal = 0

                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If


                Dim frmDomaincheck As New Frm_ValidateDomain
                frmDomaincheck.ShowDialog()


            End If

            Call eCAAT_UpdateMostUsedFunctions("Validate Domain")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub


#End Region

#Region "Validate MobileNos"
    Public Shared Sub Mnu_Validate_MobileNos()
        Try

            ' The progress window is shown before loading the globals, so it stays up while the
            ' columns are examined.
            WINCER_PF.processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            Call LoadGlobalVariables()

            If CheckVal = 1 Then
                ' Closed in this branch too, because no form follows that would otherwise replace
                ' the progress window.
                EndProgressBar()
            Else
                CheckVal = 0

                ' Closed before the field check so that the progress window is already gone when a
                ' message box or the form appears.
                EndProgressBar()

                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim frmValidateMobileNos As New Frm_ValidateMobileNos()
                frmValidateMobileNos.ShowDialog()
            End If

            Call eCAAT_UpdateMostUsedFunctions("Validate Mobile No.")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
#End Region

#Region "Luhn Algorithm"
    ''' <summary>
    ''' No field-count check is made here, so the form opens whenever CheckVal is not 1.
    ''' </summary>
    Public Shared Sub Mnu_LuhnAlgorithm_Click_New()
        Try
            Call LoadGlobalVariables()

            If CheckVal = 1 Then
            Else
                CheckVal = 0

                Dim frmLuhn As New Frm_LuhnAlgorithm
                frmLuhn.ShowDialog()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True


        ' This call is outside the Try, so an exception it raises is not caught by this handler;
        ' it also runs after a caught exception, unlike the calls in the other handlers.
        Call eCAAT_UpdateMostUsedFunctions("Luhn Algorithm")

    End Sub
#End Region

#Region "Authentication Check"
    Public Shared Sub Mnu_Authentication_Click_New()
        Try
            Call LoadGlobalVariables()
            DemoLic_ValidationMsg()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                ' The four checks run in order and the first failure decides the message. For
                ' example, with two sheets and some character fields but no numeric field, the
                ' first three checks pass and the fourth shows "No Numeric Field Available."
                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("Need more than one file to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim CompareFileAuthenthyobj As New FrmAuthentication
                CompareFileAuthenthyobj.ShowDialog()
            End If

            Call eCAAT_UpdateMostUsedFunctions("Authentication Check")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

#Region " Analytical Review"
    Public Shared Sub Mnu_AnalyticalReview_Click_New()
        Try
            Call LoadGlobalVariables()

            If CheckVal = 1 Then
            Else

                CheckVal = 0

                ' Only numeric fields qualify here; money fields are not counted, unlike in the
                ' debit and credit check below.
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frmAnaly As New Frm_AnalyticalReview
                frmAnaly.ShowDialog()
            End If

            Call eCAAT_UpdateMostUsedFunctions("Analytical Review")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Debit and Credit"
    Public Shared Sub Mnu_DebitCredit_Click_New()
        Try
            Call LoadGlobalVariables()

            If CheckVal = 1 Then
            Else
                CheckVal = 0
                ' The sub exits only when both counts are zero, because And makes the test fail if
                ' either count is nonzero. For example, a sheet with no numeric fields and one
                ' money field gives True And False, which is False, so the form opens.
                If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                    MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim DebitCredit As New Frm_DebitCreditColumns
                DebitCredit.ShowDialog()
            End If

            Call eCAAT_UpdateMostUsedFunctions("Debit and Credit Column")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Insert Multiple Sheet"

    ''' <summary>
    ''' This handler neither loads the globals nor tests CheckVal, so the form always opens and any
    ''' exception from it is shown as an error box.
    ''' </summary>
    Public Shared Sub Mnu_InsertMultipleSheets_Click_New()
        Try

            Dim frminsertMulti As New Frm_InsertMultipleSheets
            frminsertMulti.ShowDialog()

            Call eCAAT_UpdateMostUsedFunctions("Insert Multiple Copies")


        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
