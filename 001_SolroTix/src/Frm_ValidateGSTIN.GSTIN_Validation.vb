Imports WINCER_PF
Imports DataTable = System.Data.DataTable
Partial Public Class Frm_ValidateGSTIN
    Private Sub Chk_TrimAndCleanColumns_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_TrimAndCleanColumns.CheckedChanged
        If Chk_TrimAndCleanColumns.Checked = True Then

            Try
                processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
                LoadGlobalVariables()
                ' A CheckVal of 1 skips the dialog; any other value counts as a pass and is reset
                ' to 0.
                If CheckVal = 1 Then
                Else
                    CheckVal = 0
                    ' Close the progress message first, because ShowDialog blocks until the dialog
                    ' is dismissed.
                    EndProgressBar()
                    Dim _FrmTrimAndClean As New Frm_TrimAndClean
                    _FrmTrimAndClean.ShowDialog()
                End If
            Catch ex As Exception
                EndProgressBar()
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try

        End If
    End Sub

    ''' <summary>Single: tells whether the typed GSTIN is valid. Multiple: writes Valid/Invalid beside each row of the
    ''' column chosen. Detailed: writes each GSTIN's status (Valid, Invalid Length / Format / State Code / Check Digit),
    ''' dealer type, state code, assessee type and, with "Display Name of State", the state beside the rows, then shows the
    ''' valid, invalid or both rows of the ticked dealer types, chosen state codes and assessee types (ValidateGSTIN) in the
    ''' result form or on a new sheet.</summary>
    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        If Rb_Single.Checked Then
            MsgBox(If(IsValidGSTIN(Txt_GSTINValue.Text), "Valid", "Invalid") & " GSTIN", MsgBoxStyle.Information)
            Exit Sub
        End If
        Dim Cbo As ComboBox = If(Rb_Multiple.Checked, Cbo_SelectColumn, Cbo_GSTINField)
        If Cbo.SelectedIndex <= 0 Then
            MsgBox("Please Select Column Name", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim FldPos As Integer = gCFOrderFields.IndexOf(Cbo.SelectedItem.ToString()) + 1
        If Rb_Multiple.Checked Then
            WriteColumns(FldPos, {"GSTIN_Validation"}, Function(GSTIN) {If(IsValidGSTIN(GSTIN), "Valid", "Invalid")})
            Me.Close()
            Exit Sub
        End If
        If Not DealerTypes(Chk_Normal, Chk_InputServiceDistributor, Chk_TaxDeductor, Chk_TaxCollector, Chk_NonResidentForeigntaxpayers, Chk_UnBodies, Chk_OtherNotofiedPersons, Chk_TaxReturnPreparer, Chk_TemporaryID) Then Exit Sub
        Dim Dealers As String() = {Chk_Normal.Text, Chk_InputServiceDistributor.Text, Chk_TaxDeductor.Text, Chk_TaxCollector.Text, Chk_NonResidentForeigntaxpayers.Text, Chk_UnBodies.Text, Chk_OtherNotofiedPersons.Text, Chk_TaxReturnPreparer.Text, Chk_TemporaryID.Text}
        Dim Heads As String() = WriteColumns(FldPos, {"GSTIN_Validation", "Dealer_Type_No", "State_Code", "Assessee_Type", "Dealer_Type", "State_Name"}.Take(If(Chk_ShowStateCode.Checked, 6, 5)).ToArray(),
                                             Function(GSTIN) GSTINDetails(GSTIN, Cbo_StateCode.Items, Dealers))
        gRESelFld_ToDis = New ArrayList(Lst_SelInputFld.CheckedItems)
        gReFirstFld = Cbo.SelectedItem.ToString()
        gReSecFld = Heads(0)
        gReMaxVal = Heads(1)
        gReMaxVal1 = Heads(2)
        gReMinVal = Heads(3)
        gReMinVal1 = Heads(4)
        gReintFld = If(Chk_ShowStateCode.Checked, Heads(5), Nothing)
        GSTINStateCode = If(Chk_ShowStateCode.Checked, "Yes", "No")
        StateCodes(Rb_Select_StateCode.Checked, Cbo_StateCode)
        TanSpecific = If(Rb_Select_Assess_Type.Checked AndAlso AryVerifyPattern2.Count > 0, "No", "Yes")
        gRePeriodType = If(Rb_Valid.Checked, "Show Valid Pattern", If(Rb_Invalid.Checked, "Show Invalid Pattern", "Show Both Pattern"))
        GFName = "Validate GSTIN"
        Me.Close()
        ShowResult(Rb_ExcelSheet.Checked)
    End Sub

    ''' <summary>A GSTIN: a 2-digit state code, then a PAN, an entity character and Z (normal) or C (tax collector), or a
    ''' TAN, an entity character and D (tax deductor), then a check character (base-36 Luhn over the first 14).</summary>
    Private Const GSTINFormat As String = "^[0-9]{2}([A-Z]{5}[0-9]{4}[A-Z][1-9A-Z][ZC]|[A-Z]{4}[0-9]{5}[A-Z][1-9A-Z]D)[0-9A-Z]$"

    Private Shared Function IsValidGSTIN(ByVal GSTIN As String) As Boolean
        GSTIN = Trim(GSTIN)
        If Not System.Text.RegularExpressions.Regex.IsMatch(GSTIN, GSTINFormat) Then Return False
        Const Chars As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ"
        Dim Sum As Integer = 0
        For i As Integer = 0 To 13
            Dim Prod As Integer = Chars.IndexOf(GSTIN(i)) * (1 + i Mod 2)
            Sum += Prod \ 36 + Prod Mod 36
        Next
        Return GSTIN(14) = Chars((36 - Sum Mod 36) Mod 36)
    End Function

    ''' <summary>A GSTIN's status, dealer type number (the place of its type in the form's Dealer Type list: Z normal, D tax
    ''' deductor, C tax collector), state code (as text), assessee type (of the PAN's 4th character), dealer type and state
    ''' name (of the state code list's "MH - 27"); blank where the GSTIN does not tell.</summary>
    Friend Shared Function GSTINDetails(ByVal GSTIN As String, ByVal States As IList, ByVal Dealers As String()) As Object()
        Dim State As String = Nothing
        For Each Item In States
            If Item.ToString().EndsWith(" - " & Mid(GSTIN, 1, 2)) Then State = Item.ToString()
        Next
        Dim Dealer As Integer = If(Len(GSTIN) >= 14, {0, 1, 3, 4}("ZDC".IndexOf(GSTIN(13)) + 1), 0)
        Dim Status As String = "Valid"
        If Len(GSTIN) <> 15 Then
            Status = "Invalid Length"
        ElseIf Not System.Text.RegularExpressions.Regex.IsMatch(GSTIN, GSTINFormat) Then
            Status = "Invalid Format"
        ElseIf State Is Nothing Then
            Status = "Invalid State Code"
        ElseIf Not IsValidGSTIN(GSTIN) Then
            Status = "Invalid Check Digit"
        End If
        Return {Status, If(Dealer = 0, Nothing, CObj(Dealer)), If(State Is Nothing, Nothing, "'" & Mid(GSTIN, 1, 2)), If(Dealer = 3, Nothing, AssesseeTypeOf(Mid(GSTIN, 6, 1))),
                If(Dealer = 0, Nothing, Dealers(Dealer - 1)), If(State Is Nothing, Nothing, State.Substring(0, State.LastIndexOf(" - ")))}
    End Function

    ''' <summary>The assessee type of a PAN's 4th character, named as Frm_AssesseeType keeps it in AryVerifyPattern2.</summary>
    Friend Shared Function AssesseeTypeOf(ByVal Ch As String) As String
        Dim i As Integer = If(Ch = "", -1, "CPHFATBLJG".IndexOf(Ch))
        Return If(i < 0, Nothing, {"Company", "Individual", "HUF(Hindu Undivided Family)", "Firm", "Association of Persons(AOP)", "AOP(Trust)",
                                   "Body of Individuals(BOI)", "Local Authority", "Artificial Juridical Person", "Govt"}(i))
    End Function

    ''' <summary>Keeps the numbers (1 = first box) of the ticked dealer types in AryVerifyPattern; False, with a message, when
    ''' none is ticked.</summary>
    Friend Shared Function DealerTypes(ParamArray Chk As CheckBox()) As Boolean
        AryVerifyPattern.Clear()
        For i As Integer = 0 To Chk.Length - 1
            If Chk(i).Checked Then AryVerifyPattern.Add(i + 1)
        Next
        If AryVerifyPattern.Count = 0 Then MessageBox.Show("Please select at least one ""Dealer Type"" to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return AryVerifyPattern.Count > 0
    End Function

    ''' <summary>Puts the state codes to show in AryVerifyPattern1: those picked in Frm_StateCode (Select), else the one the
    ''' list shows, else all of the list's.</summary>
    Friend Shared Sub StateCodes(ByVal Picked As Boolean, ByVal Cbo As ComboBox)
        If Picked AndAlso AryVerifyPattern1.Count > 0 Then Exit Sub
        AryVerifyPattern1.Clear()
        For i As Integer = Math.Max(Cbo.SelectedIndex, 1) To If(Cbo.SelectedIndex > 0, Cbo.SelectedIndex, Cbo.Items.Count - 1)
            Dim Item As String = Cbo.Items(i).ToString()
            AryVerifyPattern1.Add(Item.Substring(Item.LastIndexOf(" - ") + 3))
        Next
    End Sub

    ''' <summary>Writes the headers (made unique) and each row's values, worked out from the trimmed text of column FldPos,
    ''' into the columns after the used range; returns the headers.</summary>
    Friend Shared Function WriteColumns(ByVal FldPos As Integer, ByVal Heads As String(), ByVal Values As Func(Of String, Object())) As String()
        Dim Sht = Globals.ThisAddIn.Application.ActiveSheet
        Dim TotUsed_Rows As Integer = Sht.UsedRange.Rows.Count
        Dim LastCol_Position As Integer = Sht.UsedRange.Columns.Count
        For h As Integer = 0 To Heads.Length - 1
            Heads(h) = CheckListOfFieldName(Heads(h))
            Sht.Cells(1, LastCol_Position + 1 + h).Value = Heads(h)
        Next
        For Rnum As Integer = 2 To TotUsed_Rows
            Dim Vals As Object() = Values(Trim(CStr(If(Sht.Cells(Rnum, FldPos).Value, ""))))
            For h As Integer = 0 To Heads.Length - 1
                Sht.Cells(Rnum, LastCol_Position + 1 + h).Value = Vals(h)
            Next
        Next
        Return Heads
    End Function

    ''' <summary>Saves the workbook (the query reads the saved file), logs the job and shows the rows GFName's query selects
    ''' in the result form, or on a new sheet.</summary>
    Friend Shared Sub ShowResult(ByVal ExcelSheet As Boolean)
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        EmptyAuditLogVariables()
        ALgRechkFunc = GFName
        ALgRetypofFunc = GFName
        ALgReFirstFld = gReFirstFld
        ALgReSecFld = gReSecFld
        ALgReMinVal = gReMinVal
        ALgReMaxVal = gReMaxVal
        ALgRePeriodType = gRePeriodType
        ALgReintFld = gReintFld
        Dim GridFrm As New FrmNavigate
        STartProgressBar()
        If FrmResultsEarlyBinding() = False Then
            EndProgressBar()
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If cDs.Tables(0).Rows.Count = 0 Then
            EndProgressBar()
            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Server_Connection.Svr_sCAAT_Active = False Then AddToAuditLog(cDs.Tables(0).Rows.Count)
        EndProgressBar()
        If ExcelSheet Then
            GridFrm.LoadClassify()
            GridFrm.ExportToExcel()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Else
            GridFrm.ShowDialog()
        End If
        GridFrm.Dispose()
    End Sub
End Class
