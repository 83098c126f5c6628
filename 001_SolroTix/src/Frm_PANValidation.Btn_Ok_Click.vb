Partial Public Class Frm_PANValidation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the pattern window for the checked identifier type, testing PAN, then TAN, then GSTIN.
    ''' Nothing opens if none is checked.
    ''' </summary>
    Private Sub Btn_ViewPattern_Click(sender As Object, e As EventArgs) Handles Btn_ViewPattern.Click
        Try
            If RB_PAN.Checked = True Then
                ' ShowDialog blocks this screen until the pattern window closes.
                Dim C As Frm_ViewPAN = New Frm_ViewPAN
                C.ShowDialog()
            ElseIf RB_TAN.Checked = True Then
                Dim C As Frm_ViewTAN = New Frm_ViewTAN
                C.ShowDialog()
            ElseIf Rb_GSTIN.Checked = True Then
                Dim C As Frm_ViewGSTIN = New Frm_ViewGSTIN
                C.ShowDialog()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_ViewPattern1_Click(sender As Object, e As EventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_ViewPattern2_Click(sender As Object, e As EventArgs)
        Try
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Modal, so input returns here only after the tip window closes.
        Using TipOfDay As Frm_TipOftheDay = New Frm_TipOftheDay()
            TipOfDay.ShowDialog()
        End Using
    End Sub
    ''' <summary>Validates the column of the chosen type row by row into a status column after the data (PAN: with its 4th
    ''' character and assessee type; TAN: with its city/state letters and deductor letter; GSTIN: as Validate GSTIN does;
    ''' Aadhaar: 12 digits, the first not 0 or 1; Others: the format built on the form), then shows the valid, invalid or all
    ''' rows of the ticked holder types, the specified TAN letters, or the GSTIN's dealer types, state codes and assessee types
    ''' (VerifyPattern) in the result form or on a new sheet.</summary>
    Private Sub Btn_Ok_Click(sender As Object, e As EventArgs) Handles Btn_Ok.Click
        If RB_TIN.Checked Then Exit Sub
        Dim Cbo As ComboBox = If(RB_PAN.Checked, Cbo_PanField, If(RB_TAN.Checked, Cbo_TanFields, If(Rb_GSTIN.Checked, Cbo_GSTINField, If(Rb_Aadhaar.Checked, Cbo_Aadhaar, Cbo_OtherField))))
        If Cbo.SelectedItem Is Nothing OrElse Cbo.SelectedItem.ToString() = "--Please Select Column Name--" Then
            MsgBox("Please Select Column Name", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        gRESelFld_ToDis = New ArrayList(Lst_SelInputFld.CheckedItems)
        If gRESelFld_ToDis.Count = 0 Then
            MessageBox.Show("Please Select at least one field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim FldPos As Integer = gCFOrderFields.IndexOf(Cbo.SelectedItem.ToString()) + 1
        Dim Heads As String()
        gReintFld = Nothing
        TanSpecific = "1"
        If RB_PAN.Checked Then
            AryVerifyPattern.Clear()
            For Each Chk As CheckBox In {Chk_C, Chk_P, Chk_H, Chk_F, Chk_A, Chk_T, Chk_B, Chk_L, Chk_J, Chk_G}
                If Chk.Checked Then AryVerifyPattern.Add(Chk.Name.Substring(4))
            Next
            If AryVerifyPattern.Count = 0 Then
                MessageBox.Show("Please select at least one from ""Assessee Type"" to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Heads = Frm_ValidateGSTIN.WriteColumns(FldPos, {"PAN_Validation", "PAN_4th_Character", "Assessee_Type"},
                Function(PAN) {If(System.Text.RegularExpressions.Regex.IsMatch(PAN, "^[A-Z]{5}[0-9]{4}[A-Z]$"), "Valid", "Invalid"), AsText(Mid(PAN, 4, 1)), Frm_ValidateGSTIN.AssesseeTypeOf(Mid(PAN, 4, 1))})
            TANValidation = "True"
            gReMaxVal = Heads(1)
            gReMinVal = Heads(2)
        ElseIf RB_TAN.Checked Then
            AryVerifyPattern.Clear()
            AryVerifyPattern1.Clear()
            If RB2_Specified.Checked Then AryVerifyPattern.Add(UCase(Txt_TanCityState.Text))
            If RBtn2_Specified.Checked Then AryVerifyPattern1.Add(UCase(Txt_TanDeductor.Text))
            ' "2": city/state letters specified, "3": deductor letter, "4": both.
            TanSpecific = CStr(1 + AryVerifyPattern.Count + 2 * AryVerifyPattern1.Count)
            Heads = Frm_ValidateGSTIN.WriteColumns(FldPos, {"TAN_Validation", "TAN_City_State", "TAN_Deductor"},
                Function(TAN) {If(System.Text.RegularExpressions.Regex.IsMatch(TAN, "^[A-Z]{4}[0-9]{5}[A-Z]$"), "Valid", "Invalid"), AsText(Mid(TAN, 1, 3)), AsText(Mid(TAN, 4, 1))})
            TANValidation = "False"
            gReMaxVal = Heads(1)
            gReMaxVal1 = Heads(2)
        ElseIf Rb_GSTIN.Checked Then
            If Not Frm_ValidateGSTIN.DealerTypes(Chk_Normal, Chk_InputServiceDistributor, Chk_TaxDeductor, Chk_TaxCollector, Chk_NonResidentForeigntaxpayers, Chk_UnBodies, Chk_OtherNotofiedPersons, Chk_TaxReturnPreparer, Chk_TemporaryID) Then Exit Sub
            Heads = Frm_ValidateGSTIN.WriteColumns(FldPos, {"GSTIN_Validation", "Dealer_Type_No", "State_Code", "Assessee_Type", "State_Name"}.Take(If(Chk_ShowStateCode.Checked, 5, 4)).ToArray(),
                Function(GSTIN) Frm_ValidateGSTIN.GSTINDetails(GSTIN, Cbo_StateCode.Items, {Chk_Normal.Text, "", Chk_TaxDeductor.Text, Chk_TaxCollector.Text}).Where(Function(v, i) i <> 4).ToArray())
            TANValidation = "All"
            gReMaxVal = Heads(1)
            gReMaxVal1 = Heads(2)
            gReMinVal = Heads(3)
            If Chk_ShowStateCode.Checked Then gReintFld = Heads(4)
            GSTINStateCode = If(Chk_ShowStateCode.Checked, "Yes", "No")
            Frm_ValidateGSTIN.StateCodes(Rb_Select_StateCode.Checked, Cbo_StateCode)
            TanSpecific = If(Rb_Select_Assess_Type.Checked AndAlso AryVerifyPattern2.Count > 0, "No", "Yes")
        Else
            Dim Pattern As String = If(Rb_Aadhaar.Checked, "^[2-9][0-9]{11}$", OthersPattern())
            Heads = Frm_ValidateGSTIN.WriteColumns(FldPos, {If(Rb_Aadhaar.Checked, "Aadhaar_Validation", "Pattern_Validation")},
                Function(V) {If(System.Text.RegularExpressions.Regex.IsMatch(If(Rb_Aadhaar.Checked, REMOVENUMERICAadhar(V) & "", V), Pattern), "Valid", "Invalid")})
            TANValidation = "False"
        End If
        gReFirstFld = Cbo.SelectedItem.ToString()
        gReSecFld = Heads(0)
        gRePeriodType = If(Rb_ShowValidPatternOnly.Checked, "Show Valid Pattern", If(Rb_ShowInvalidPatternOnly.Checked, "Show Invalid Pattern", "Show Both Pattern"))
        GFName = "Verify Pattern"
        Me.Close()
        Frm_ValidateGSTIN.ShowResult(Rb_ExcelSheet.Checked)
    End Sub

    ''' <summary>A part of a value as text in the sheet (so that "07" or "1" stays text for the query); blank when empty.</summary>
    Private Shared Function AsText(ByVal Part As String) As Object
        Return If(Part = "", Nothing, "'" & Part)
    End Function

    ''' <summary>The Others format (the one built with Add, else the default) as a pattern: C a letter, N a digit, S any other
    ''' character, [A,B] one of those listed, any other character itself.</summary>
    Private Function OthersPattern() As String
        Dim Pattern As String = "^"
        For Each Part As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(If(Txt_FinalFormat.Text = "", Txt_OthersDefaultFormat.Text, Txt_FinalFormat.Text), "\[[^\]]*\]|.")
            Select Case Part.Value.ToUpper()
                Case "C" : Pattern &= "[A-Za-z]"
                Case "N" : Pattern &= "[0-9]"
                Case "S" : Pattern &= "[^A-Za-z0-9]"
                Case Else
                    Pattern &= If(Part.Length = 1, System.Text.RegularExpressions.Regex.Escape(Part.Value),
                                  "(" & String.Join("|", Part.Value.Trim("["c, "]"c).Split(","c).Select(Function(c) System.Text.RegularExpressions.Regex.Escape(c))) & ")")
            End Select
        Next
        Return Pattern & "$"
    End Function
End Class
