' Sets up a condition-entry form that offers eight rows of field, filter and value drop-downs for
' building extraction criteria. On load it reads up to 1000 distinct rows of the current table
' into a shared data table, either through a server call or through an OLE DB connection to an
' Excel workbook. It then splits the comma-separated filter lists and fills every field box with
' the same typed field list. Option Compare Text makes the string equality tests here, such as the
' GFName check and the control-name match, case-insensitive.
Option Compare Text

Partial Public Class Frm_ExtractCol_Condition
    Inherits System.Windows.Forms.Form

    Private Sub Frm_ExtractCol_Condition_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Layout stays suspended and the wait cursor shown until the end of this handler, so the
        ' many combo-box changes below are applied in one pass.
        Me.SuspendLayout()
        Me.Cursor = Cursors.WaitCursor

        ' ********************************************************************************************************
        ' $$$  Lancement de l'écran de saisie de l'analytical Filters
        ' ********************************************************************************************************

        Stylize(Me)

        ' The level is copied into a form-level variable, so the add and remove handlers change
        ' only this copy and not the global value.
        pAnalyticalFilterLvl = gpAnalytiCalFilterLevel

        Call RefreshMe()

        ' Lecture des Valeurs par défaut
        pzStrSQL = "SELECT distinct top 1000 * FROM [" & Replace(tabname, "]", "]]") & "]"

        ' Any failure in either read path is swallowed, so the form still opens; pzdt then keeps
        ' whatever rows it already had, possibly none.
        Try

            ' Svr_sCAAT_Active picks the source: True reads through the server helper, False opens
            ' the Excel file named by s directly. The two tests are separate Ifs, not an If/Else.
            If Svr_sCAAT_Active = True Then
                pzdt = Svr_FillDataset(pzStrSQL, CommandType.Text, Nothing)
            End If

            If Svr_sCAAT_Active = False Then
                ' HDR=YES makes the ACE provider treat the sheet's first row as column names,
                ' which the bracketed table name in the query relies on.
                pzconn.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;"""
                pzconn.Open()
                pzda = New System.Data.OleDb.OleDbDataAdapter(pzStrSQL, pzconn)

                pzda.Fill(pzdt)
            End If

        Catch ex As Exception

        End Try

        ' Split on an empty string gives a one-element array holding an empty string, not an empty
        ' array, so each list always has at least one entry.
        pNumList = Split(pNumFilterArray, ",")
        pCurList = Split(pCurFilterArray, ",")
        ' pDateFil and pDateList are both built from the same date filter string.
        pDateFil = Split(pDateValFilterArray, ",")

        pDateList = Split(pDateValFilterArray, ",")

        pStrList = Split(pStringFilterArray, ",")

        ' Fill combo boxes for criteria fields
        Call FillComboBoxesFields()

        CboValue1.DropDownStyle = ComboBoxStyle.DropDown
        CboValue2.DropDownStyle = ComboBoxStyle.DropDown
        CboValue3.DropDownStyle = ComboBoxStyle.DropDown
        CboValue4.DropDownStyle = ComboBoxStyle.DropDown
        CboValue5.DropDownStyle = ComboBoxStyle.DropDown
        CboValue6.DropDownStyle = ComboBoxStyle.DropDown
        CboValue7.DropDownStyle = ComboBoxStyle.DropDown
        CboValue8.DropDownStyle = ComboBoxStyle.DropDown

        ' This runs in both modes. OleDbConnection.Close does nothing on a connection that was
        ' never opened, so it is harmless when the server path ran or the open failed.
        pzconn.Close()

        Me.ResumeLayout()

        Me.Cursor = Cursors.Default
        ' The form is made resizable only after loading finishes.
        FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable

    End Sub

    Private Sub RefreshMe()

    End Sub

    Private Sub CmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Keeps the level in the range 3 to 11. Adding works only below 11, so from 10 the level
        ' reaches 11 and a further add is ignored.
        If pAnalyticalFilterLvl >= 3 And pAnalyticalFilterLvl < 11 Then

            pAnalyticalFilterLvl = pAnalyticalFilterLvl + 1
            Call RefreshMe()

        End If

    End Sub

    Private Sub Cmdremove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' This mirrors the add bounds. Removing works only above 3, so from 4 the level drops to 3
        ' and stops there.
        If pAnalyticalFilterLvl > 3 And pAnalyticalFilterLvl <= 11 Then
            pAnalyticalFilterLvl = pAnalyticalFilterLvl - 1
            Call RefreshMe()

        End If

    End Sub

    ''' <summary>
    ''' Searches depth-first through nested containers and returns the first control whose Name
    ''' matches ident, without regard to case. It returns Nothing when no control at any depth
    ''' matches.
    ''' </summary>
    Private Function FindControl(ByVal parent As Control, ByVal ident As String) As Control

        Dim i As Integer
        Dim tmp As Control
        For i = 0 To parent.Controls.Count - 1
            tmp = parent.Controls(i)
            If tmp.Name = ident Then
                Return parent.Controls(i)
            ElseIf tmp.Controls.Count > 0 Then
                Dim result As Control = Me.FindControl(tmp, ident)
                If Not IsNothing(result) Then
                    Return result
                End If
            End If
        Next

        Return Nothing

    End Function

    Private Sub FrmAnalyticalFilter_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

    End Sub


    ''' <summary>
    ''' Appends the numeric, money, date and string fields in that order, tagged " (N)", " (C)", "
    ''' (D)" and " (S)", so all eight field boxes end up with identical lists. Items are never
    ''' cleared, so each call adds another full copy.
    ''' </summary>
    Private Sub FillComboBoxesFields()

        For i As Integer = 0 To gCFNum.Count - 1
            ' When GFName is "ExtractFields", only names found in ExtractFlds are offered. In
            ' every other case every numeric field is listed.
            If GFName = "ExtractFields" Then
                If ExtractFlds.Contains(gCFNum.Item(i)) Then
                    CboField1.Items.Add(gCFNum.Item(i) & " (N)")
                    CboField2.Items.Add(gCFNum.Item(i) & " (N)")
                    CboField3.Items.Add(gCFNum.Item(i) & " (N)")
                    CboField4.Items.Add(gCFNum.Item(i) & " (N)")
                    CboField5.Items.Add(gCFNum.Item(i) & " (N)")
                    CboField6.Items.Add(gCFNum.Item(i) & " (N)")
                    CboField7.Items.Add(gCFNum.Item(i) & " (N)")
                    CboField8.Items.Add(gCFNum.Item(i) & " (N)")
                End If
            Else
                CboField1.Items.Add(gCFNum.Item(i) & " (N)")
                CboField2.Items.Add(gCFNum.Item(i) & " (N)")
                CboField3.Items.Add(gCFNum.Item(i) & " (N)")
                CboField4.Items.Add(gCFNum.Item(i) & " (N)")
                CboField5.Items.Add(gCFNum.Item(i) & " (N)")
                CboField6.Items.Add(gCFNum.Item(i) & " (N)")
                CboField7.Items.Add(gCFNum.Item(i) & " (N)")
                CboField8.Items.Add(gCFNum.Item(i) & " (N)")
            End If
        Next

        ' Money fields follow the same ExtractFlds rule as the numeric loop, with the " (C)"
        ' suffix. For example, a field Amount appears as "Amount (C)".
        For i As Integer = 0 To gCFMoney.Count - 1
            If GFName = "ExtractFields" Then
                If ExtractFlds.Contains(gCFMoney.Item(i)) Then

                    CboField1.Items.Add(gCFMoney.Item(i) & " (C)")
                    CboField2.Items.Add(gCFMoney.Item(i) & " (C)")
                    CboField3.Items.Add(gCFMoney.Item(i) & " (C)")
                    CboField4.Items.Add(gCFMoney.Item(i) & " (C)")
                    CboField5.Items.Add(gCFMoney.Item(i) & " (C)")
                    CboField6.Items.Add(gCFMoney.Item(i) & " (C)")
                    CboField7.Items.Add(gCFMoney.Item(i) & " (C)")
                    CboField8.Items.Add(gCFMoney.Item(i) & " (C)")

                End If
            Else
                CboField1.Items.Add(gCFMoney.Item(i) & " (C)")
                CboField2.Items.Add(gCFMoney.Item(i) & " (C)")
                CboField3.Items.Add(gCFMoney.Item(i) & " (C)")
                CboField4.Items.Add(gCFMoney.Item(i) & " (C)")
                CboField5.Items.Add(gCFMoney.Item(i) & " (C)")
                CboField6.Items.Add(gCFMoney.Item(i) & " (C)")
                CboField7.Items.Add(gCFMoney.Item(i) & " (C)")
                CboField8.Items.Add(gCFMoney.Item(i) & " (C)")
            End If
        Next

        ' Date fields use the same filter and get " (D)".
        For i As Integer = 0 To gCFDate.Count - 1
            If GFName = "ExtractFields" Then
                If ExtractFlds.Contains(gCFDate.Item(i)) Then
                    CboField1.Items.Add(gCFDate.Item(i) & " (D)")
                    CboField2.Items.Add(gCFDate.Item(i) & " (D)")
                    CboField3.Items.Add(gCFDate.Item(i) & " (D)")
                    CboField4.Items.Add(gCFDate.Item(i) & " (D)")
                    CboField5.Items.Add(gCFDate.Item(i) & " (D)")
                    CboField6.Items.Add(gCFDate.Item(i) & " (D)")
                    CboField7.Items.Add(gCFDate.Item(i) & " (D)")
                    CboField8.Items.Add(gCFDate.Item(i) & " (D)")
                End If
            Else
                CboField1.Items.Add(gCFDate.Item(i) & " (D)")
                CboField2.Items.Add(gCFDate.Item(i) & " (D)")
                CboField3.Items.Add(gCFDate.Item(i) & " (D)")
                CboField4.Items.Add(gCFDate.Item(i) & " (D)")
                CboField5.Items.Add(gCFDate.Item(i) & " (D)")
                CboField6.Items.Add(gCFDate.Item(i) & " (D)")
                CboField7.Items.Add(gCFDate.Item(i) & " (D)")
                CboField8.Items.Add(gCFDate.Item(i) & " (D)")
            End If
        Next

        ' String fields come last and get " (S)", so they sit at the bottom of each list.
        For i As Integer = 0 To gCFStr.Count - 1
            If GFName = "ExtractFields" Then
                If ExtractFlds.Contains(gCFStr.Item(i)) Then
                    CboField1.Items.Add(gCFStr.Item(i) & " (S)")
                    CboField2.Items.Add(gCFStr.Item(i) & " (S)")
                    CboField3.Items.Add(gCFStr.Item(i) & " (S)")
                    CboField4.Items.Add(gCFStr.Item(i) & " (S)")
                    CboField5.Items.Add(gCFStr.Item(i) & " (S)")
                    CboField6.Items.Add(gCFStr.Item(i) & " (S)")
                    CboField7.Items.Add(gCFStr.Item(i) & " (S)")
                    CboField8.Items.Add(gCFStr.Item(i) & " (S)")
                End If
            Else
                CboField1.Items.Add(gCFStr.Item(i) & " (S)")
                CboField2.Items.Add(gCFStr.Item(i) & " (S)")
                CboField3.Items.Add(gCFStr.Item(i) & " (S)")
                CboField4.Items.Add(gCFStr.Item(i) & " (S)")
                CboField5.Items.Add(gCFStr.Item(i) & " (S)")
                CboField6.Items.Add(gCFStr.Item(i) & " (S)")
                CboField7.Items.Add(gCFStr.Item(i) & " (S)")
                CboField8.Items.Add(gCFStr.Item(i) & " (S)")
            End If
        Next

        ' Field boxes become pick-only lists, so the user can choose only one of the tagged names
        ' added above.
        CboField1.DropDownStyle = ComboBoxStyle.DropDownList
        CboField2.DropDownStyle = ComboBoxStyle.DropDownList
        CboField3.DropDownStyle = ComboBoxStyle.DropDownList
        CboField4.DropDownStyle = ComboBoxStyle.DropDownList
        CboField5.DropDownStyle = ComboBoxStyle.DropDownList
        CboField6.DropDownStyle = ComboBoxStyle.DropDownList
        CboField7.DropDownStyle = ComboBoxStyle.DropDownList
        CboField8.DropDownStyle = ComboBoxStyle.DropDownList


        ' Value boxes stay editable, so a value can be typed freely as well as picked.
        CboValue1.DropDownStyle = ComboBoxStyle.DropDown
        CboValue2.DropDownStyle = ComboBoxStyle.DropDown
        CboValue3.DropDownStyle = ComboBoxStyle.DropDown
        CboValue4.DropDownStyle = ComboBoxStyle.DropDown
        CboValue5.DropDownStyle = ComboBoxStyle.DropDown
        CboValue6.DropDownStyle = ComboBoxStyle.DropDown
        CboValue7.DropDownStyle = ComboBoxStyle.DropDown
        CboValue8.DropDownStyle = ComboBoxStyle.DropDown


        ' Filter boxes are pick-only, so only the entries they already hold can be chosen.
        CboFilter1.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter2.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter3.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter4.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter5.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter6.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter7.DropDownStyle = ComboBoxStyle.DropDownList
        CboFilter8.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub


End Class
