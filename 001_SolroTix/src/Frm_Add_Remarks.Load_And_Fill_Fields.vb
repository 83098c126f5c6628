' Sets up a form for adding remarks, tied to a data table and to the active workbook. On load it
' enables the load-mode radio buttons for server or local mode, then reads up to 1000 distinct
' sample rows from tabname into pzdt. It then splits the comma-separated filter lists into arrays
' and fills eight field combo boxes with column names tagged by type. One shared handler reacts
' when a field is picked: it reads the row number and type tag and fills that row's operator
' combo, and in Auto mode also its value combo.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class Frm_Add_Remarks
    Inherits System.Windows.Forms.Form

    Private Sub Frm_Add_Remarks_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        If eCAAT_BI_SelectState = True Then
            QuickTip = "Remarks4Conditions"
        ElseIf SCAAT_SelectState = True Then
            QuickTip = "Remarks4Conditions"
        Else
            QuickTip = "Remarks4Conditions"
        End If

        ' Server mode allows only the result-form option, while local mode allows multiple-column
        ' and Auto and disables result form, so the two sets of options never apply at once.
        If Svr_sCAAT_Active Then
            Rb_MultipleColumn.Enabled = False
            Rb_Auto.Enabled = False
            Rb_ResultForm.Enabled = True
        ElseIf Not Svr_sCAAT_Active Then
            Rb_MultipleColumn.Enabled = True
            Rb_Auto.Enabled = True
            Rb_ResultForm.Enabled = False
        End If

        ' Layout stays suspended until ResumeLayout near the end, so styling and filling the
        ' combos does not relayout the form after each change.
        Me.SuspendLayout()
        Cursor = Cursors.WaitCursor
        Stylize(Me)

        pAnalyticalFilterLvl = gpAnalytiCalFilterLevel

        ' Doubling each "]" keeps the table name a single bracketed identifier, so Sheet]1 becomes
        ' [Sheet]]1]. TOP 1000 caps the sample size.
        pzStrSQL = "SELECT distinct top 1000 * " & _
                       "FROM [" & Replace(tabname, "]", "]]") & "]"

        ' Any failure while loading sample rows is reported here, so the form still opens and
        ' pzdt keeps whatever it held before.
        Try

            If Svr_sCAAT_Active Then
                ' In server mode pzdt is replaced by the table that Svr_FillDataset returns.
                pzdt = Svr_FillDataset(pzStrSQL, CommandType.Text, Nothing)

            ElseIf Not Svr_sCAAT_Active Then
                ' In local mode the workbook at path s is read through the ACE OLEDB provider.
                ' HDR=YES makes its first row supply the column names.
                pzconn.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;" &
                    "Data Source=" & s & ";" &
                    "Extended Properties=""Excel 12.0;HDR=YES;"""
                pzconn.Open()

                pzda = New OleDbDataAdapter(pzStrSQL, pzconn)
                ' Fill adds the fetched rows to whatever pzdt already holds.
                pzda.Fill(pzdt)
            End If
        Catch ex As Exception
            MessageBox.Show("Sample data could not be loaded: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

        ' Each global list is comma-separated, so "a,b" becomes the array {"a","b"}.
        pNumList = Split(pNumFilterArray, ",")
        pCurList = Split(pCurFilterArray, ",")
        pDateFil = Split(pDateValFilterArray, ",")
        pDateList = Split(pDateValFilterArray, ",")
        pStrList = Split(pStringFilterArray, ",")
        sCAAT_pDateList = Split(sCAAT_pDateValFilterArray, ",")

        FillComboBoxesFields()

        CboValue1.DropDownStyle = ComboBoxStyle.DropDown
        CboValue2.DropDownStyle = ComboBoxStyle.DropDown
        CboValue3.DropDownStyle = ComboBoxStyle.DropDown
        CboValue4.DropDownStyle = ComboBoxStyle.DropDown
        CboValue5.DropDownStyle = ComboBoxStyle.DropDown
        CboValue6.DropDownStyle = ComboBoxStyle.DropDown
        CboValue7.DropDownStyle = ComboBoxStyle.DropDown
        CboValue8.DropDownStyle = ComboBoxStyle.DropDown
        ' The connection is closed here in both modes. In server mode it was never opened in this
        ' method, and closing a closed OleDbConnection has no effect.
        pzconn.Close()

        Me.ResumeLayout()
        Cursor = Cursors.Default
        ' The border becomes sizable only after layout resumes and the cursor is restored.
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
    End Sub

    ''' <summary>
    ''' Gives all eight field combos the same list in this order: numeric, currency, date, then
    ''' string columns. Each name carries a type tag, so a currency column named Amount appears as
    ''' "Amount (C)". The selection handler reads that tag back to choose the operator and value
    ''' lists.
    ''' </summary>
    Private Sub FillComboBoxesFields()
        For j As Integer = 0 To gCFNum.Count - 1
            CboField1.Items.Add(gCFNum.Item(j) & " (N)")
            CboField2.Items.Add(gCFNum.Item(j) & " (N)")
            CboField3.Items.Add(gCFNum.Item(j) & " (N)")
            CboField4.Items.Add(gCFNum.Item(j) & " (N)")
            CboField5.Items.Add(gCFNum.Item(j) & " (N)")
            CboField6.Items.Add(gCFNum.Item(j) & " (N)")
            CboField7.Items.Add(gCFNum.Item(j) & " (N)")
            CboField8.Items.Add(gCFNum.Item(j) & " (N)")
        Next

        For j As Integer = 0 To gCFMoney.Count - 1
            CboField1.Items.Add(gCFMoney.Item(j) & " (C)")
            CboField2.Items.Add(gCFMoney.Item(j) & " (C)")
            CboField3.Items.Add(gCFMoney.Item(j) & " (C)")
            CboField4.Items.Add(gCFMoney.Item(j) & " (C)")
            CboField5.Items.Add(gCFMoney.Item(j) & " (C)")
            CboField6.Items.Add(gCFMoney.Item(j) & " (C)")
            CboField7.Items.Add(gCFMoney.Item(j) & " (C)")
            CboField8.Items.Add(gCFMoney.Item(j) & " (C)")
        Next

        For j As Integer = 0 To gCFDate.Count - 1
            CboField1.Items.Add(gCFDate.Item(j) & " (D)")
            CboField2.Items.Add(gCFDate.Item(j) & " (D)")
            CboField3.Items.Add(gCFDate.Item(j) & " (D)")
            CboField4.Items.Add(gCFDate.Item(j) & " (D)")
            CboField5.Items.Add(gCFDate.Item(j) & " (D)")
            CboField6.Items.Add(gCFDate.Item(j) & " (D)")
            CboField7.Items.Add(gCFDate.Item(j) & " (D)")
            CboField8.Items.Add(gCFDate.Item(j) & " (D)")
        Next

        For j As Integer = 0 To gCFStr.Count - 1
            CboField1.Items.Add(gCFStr.Item(j) & " (S)")
            CboField2.Items.Add(gCFStr.Item(j) & " (S)")
            CboField3.Items.Add(gCFStr.Item(j) & " (S)")
            CboField4.Items.Add(gCFStr.Item(j) & " (S)")
            CboField5.Items.Add(gCFStr.Item(j) & " (S)")
            CboField6.Items.Add(gCFStr.Item(j) & " (S)")
            CboField7.Items.Add(gCFStr.Item(j) & " (S)")
            CboField8.Items.Add(gCFStr.Item(j) & " (S)")
        Next

        ' DropDownList makes the field and operator combos pick-only, so their text always matches
        ' an added item, such as a tagged field name.
        CboField1.DropDownStyle = ComboBoxStyle.DropDownList
        CboField2.DropDownStyle = ComboBoxStyle.DropDownList
        CboField3.DropDownStyle = ComboBoxStyle.DropDownList
        CboField4.DropDownStyle = ComboBoxStyle.DropDownList
        CboField5.DropDownStyle = ComboBoxStyle.DropDownList
        CboField6.DropDownStyle = ComboBoxStyle.DropDownList
        CboField7.DropDownStyle = ComboBoxStyle.DropDownList
        CboField8.DropDownStyle = ComboBoxStyle.DropDownList

        ' Value combos stay editable, so the user can type a value that is not in the list.
        CboValue1.DropDownStyle = ComboBoxStyle.DropDown
        CboValue2.DropDownStyle = ComboBoxStyle.DropDown
        CboValue3.DropDownStyle = ComboBoxStyle.DropDown
        CboValue4.DropDownStyle = ComboBoxStyle.DropDown
        CboValue5.DropDownStyle = ComboBoxStyle.DropDown
        CboValue6.DropDownStyle = ComboBoxStyle.DropDown
        CboValue7.DropDownStyle = ComboBoxStyle.DropDown
        CboValue8.DropDownStyle = ComboBoxStyle.DropDown

        CboFilter1.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter2.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter3.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter4.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter5.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter6.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter7.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter8.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub

    ''' <summary>
    ''' One handler serves all eight rows. It returns early until Auto or Manual is chosen, and once
    ''' either is chosen it disables GroupBox2, so the load mode cannot change after fields have
    ''' been picked.
    ''' </summary>
    Private Sub CboField1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles _
        CboField1.SelectedIndexChanged, CboField2.SelectedIndexChanged, CboField3.SelectedIndexChanged, CboField4.SelectedIndexChanged, CboField5.SelectedIndexChanged, CboField6.SelectedIndexChanged, CboField7.SelectedIndexChanged, CboField8.SelectedIndexChanged
        Try
            If Rb_Auto.Checked = False And Rb_Manual.Checked = False Then
                MessageBox.Show("First select Load (Manual/Auto) option.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            ElseIf Rb_Auto.Checked = True Or Rb_Manual.Checked = True Then
                'disabling rb to prevent confusion
                GroupBox2.Enabled = False
            End If
        Catch ex As Exception

        End Try

        Try
            ' sender is accessed late-bound, so the name and text come from whichever CboFieldN
            ' fired the event.
            Dim tmep1 As String = sender.name
            Dim tmep2 As String = sender.text
            Dim tmep3 As Integer
            ' Stripping the prefix leaves the row digit, which is converted implicitly:
            ' "CboField3" gives 3, selecting row 3's operator and value combos.
            tmep3 = tmep1.Replace("CboField", "")

            If Rb_Auto.Checked = True Then
                ' Tags are tested in the order N, C, D, S. Replace then strips the tag to recover
                ' the bare column name, so "Amount (C)" is passed on as "Amount" for row 3.
                If tmep2.Contains("(N)") Then
                    FillFilterComboBox("(N)", tmep3)
                    FillValueComboBox("(N)", tmep3, Replace(tmep2, " (N)", ""))
                ElseIf tmep2.Contains("(C)") Then
                    FillFilterComboBox("(C)", tmep3)
                    FillValueComboBox("(C)", tmep3, Replace(tmep2, " (C)", ""))
                ElseIf tmep2.Contains("(D)") Then
                    FillFilterComboBox("(D)", tmep3)
                    FillValueComboBox("(D)", tmep3, Replace(tmep2, " (D)", ""))
                ElseIf tmep2.Contains("(S)") Then
                    FillFilterComboBox("(S)", tmep3)
                    FillValueComboBox("(S)", tmep3, Replace(tmep2, " (S)", ""))
                End If
            ElseIf Rb_Manual.Checked = True Then
                ' In Manual mode only the operator combo is filled. The value combo stays empty
                ' for the user to type into.
                If tmep2.Contains("(N)") Then
                    FillFilterComboBox("(N)", tmep3)
                ElseIf tmep2.Contains("(C)") Then
                    FillFilterComboBox("(C)", tmep3)
                ElseIf tmep2.Contains("(D)") Then
                    FillFilterComboBox("(D)", tmep3)
                ElseIf tmep2.Contains("(S)") Then
                    FillFilterComboBox("(S)", tmep3)
                End If
            End If

        Catch ex As Exception
            ' A failure while filling is shown to the user, and the field choice already made
            ' stays in place.
            MessageBox.Show("Operator or value list could not be filled: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub
End Class
