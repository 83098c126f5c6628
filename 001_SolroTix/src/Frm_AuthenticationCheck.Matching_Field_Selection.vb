' Handles field matching between two workbook tables on this form. Picking a secondary field reads
' both tables' column types from the workbook schema and compares the chosen primary and secondary
' fields; on a text match an operator combo is shown. Picking an operator appends a bracketed
' comparison to a matching list. The OK button is enabled once that list and the numeric matching
' list both have entries. Each control set exists twice (plain and suffixed 1) with mirrored
' handlers sharing tabname, setabname, pColType and SColType, and Option Compare Text makes the
' string comparisons below case-insensitive.
Option Compare Text

Imports System.Data
Imports System.Data.OleDb


Partial Public Class Frm_AuthenticationCheck
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds SecColName and SecColType as parallel lists from the columns of setabname, then
    ''' returns the type label of the column named SelCol, or Nothing if no listed column has that
    ''' name.
    ''' </summary>
    Private Function CompSecFlds(ByVal SelCol As String) As String

        Dim TFlds As String = Nothing
        Dim FType As String = Nothing
        SecColName.Clear()
        SecColType.Clear()

        ' Opens the workbook at path s through the ACE provider; HDR=YES makes the first sheet row
        ' supply the column names read below.
        Dim CN As OleDbConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        CN.Open()

        Dim i As Integer

        ' The restriction array filters the schema rows to the table named setabname; the Tables
        ' row is used only to confirm that it is a plain table.
        Dim Table As DataTable = CN.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, setabname, Nothing})

        Dim dr As DataTable = CN.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})

        For j As Integer = 0 To dr.Rows.Count - 1

            ' i is never assigned, so every iteration tests the first Tables row; if setabname
            ' matches no table, no columns are collected.
            If Table.Rows.Count > 0 AndAlso Table.Rows(i)("TABLE_TYPE").ToString = "TABLE" Then

                Dim ColType = dr.Rows(j)("DATA_TYPE")

                ' DATA_TYPE codes are sorted into four labels in branch order, so code 131, which
                ' appears in both the Number and Date groups, is always labelled Number; codes in
                ' no group add nothing.
                If (ColType = 130) Or (ColType = 201) Or (ColType = 129) Or (ColType = 202) Then
                    SecColName.Add(dr.Rows(j)("COLUMN_NAME").ToString)
                    SecColType.Add("text")


                ElseIf (ColType = 3) Or (ColType = 4) Or (ColType = 2) Or (ColType = 14) Or (ColType = 5) Or (ColType = 131) Or (ColType = 16) Or (ColType = 21) Or (ColType = 19) Or (ColType = 18) Or (ColType = 17) Or ColType = 20 Then
                    SecColName.Add(dr.Rows(j)("COLUMN_NAME").ToString)
                    SecColType.Add("Number")

                ElseIf (ColType = 7) Or (ColType = 133) Or (ColType = 135) Or (ColType = 131) Then
                    SecColName.Add(dr.Rows(j)("COLUMN_NAME").ToString)
                    SecColType.Add("Date")

                ElseIf ColType = 6 Then
                    SecColName.Add(dr.Rows(j)("COLUMN_NAME").ToString)
                    SecColType.Add("Currency")
                End If

            End If
        Next

        ' Name matching is case-insensitive under Option Compare Text, and the first matching
        ' entry wins.
        For k As Object = 0 To SecColName.Count - 1
            If SecColName(k) = SelCol Then
                TFlds = SecColName(k)
                FType = SecColType(k)
                Exit For
            End If
        Next

        CN.Close()
        Return FType
    End Function

    ''' <summary>
    ''' Same schema scan as CompSecFlds but for tabname into PriColName/PriColType; these lists are
    ''' not cleared first, so each call appends another copy, though the lookup still returns the
    ''' first match.
    ''' </summary>
    Private Function CompPriFlds(ByVal SelCol As String) As String

        Dim TFlds As String = Nothing
        Dim FType As String = Nothing

        Dim CN As OleDbConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        CN.Open()

        Dim i As Integer

        Dim Table As DataTable = CN.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, tabname, Nothing})

        Dim dr As DataTable = CN.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})

        For j As Integer = 0 To dr.Rows.Count - 1

            If Table.Rows.Count > 0 AndAlso Table.Rows(i)("TABLE_TYPE").ToString = "TABLE" Then

                Dim ColType = dr.Rows(j)("DATA_TYPE")

                If (ColType = 130) Or (ColType = 201) Or (ColType = 129) Or (ColType = 202) Then
                    PriColName.Add(dr.Rows(j)("COLUMN_NAME").ToString)
                    PriColType.Add("text")

                ElseIf (ColType = 3) Or (ColType = 4) Or (ColType = 2) Or (ColType = 14) Or (ColType = 5) Or (ColType = 131) Or (ColType = 16) Or (ColType = 21) Or (ColType = 19) Or (ColType = 18) Or (ColType = 17) Or ColType = 20 Then
                    PriColName.Add(dr.Rows(j)("COLUMN_NAME").ToString)
                    PriColType.Add("Number")

                ElseIf (ColType = 7) Or (ColType = 133) Or (ColType = 135) Or (ColType = 131) Then
                    PriColName.Add(dr.Rows(j)("COLUMN_NAME").ToString)
                    PriColType.Add("Date")

                ElseIf ColType = 6 Then
                    PriColName.Add(dr.Rows(j)("COLUMN_NAME").ToString)
                    PriColType.Add("Currency")
                End If

            End If
        Next

        For k As Object = 0 To PriColName.Count - 1
            If PriColName(k) = SelCol Then
                TFlds = PriColName(k)
                FType = PriColType(k)
                Exit For
            End If
        Next

        CN.Close()
        Return FType
    End Function

    Private Sub lstAuthSecFlds_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAuthSecFlds.SelectedIndexChanged
        ' A missing selection compares equal to an empty string, so this also exits when no
        ' primary field is chosen.
        If lstAuthPriFlds.SelectedItem = "" Then
            DialogResult = Windows.Forms.DialogResult.None
            Exit Sub

        End If

        ' Both lookups reopen the workbook on every selection change, and their results are kept
        ' in shared fields read later by CboString_SelectedValueChanged.
        SColType = CompSecFlds(lstAuthSecFlds.SelectedItem)

        pColType = CompPriFlds(lstAuthPriFlds.SelectedItem)

        ' TyrpReturn gives back its argument unchanged on every path, so these calls leave the
        ' labels as they were.
        SColType = TyrpReturn(SColType)

        pColType = TyrpReturn(pColType)

        ' Only a text-to-text match reveals the operator combo; matching Number or Date types
        ' leave the form unchanged, and differing labels, including two Nothing results, are
        ' handled by the equality test as it stands.
        If pColType = SColType Then
            If pColType = "Number" Then
            ElseIf pColType = "text" Then
                CboString.Enabled = True
                CboString.Visible = True
            ElseIf pColType = "Date" Then

            End If
        Else
            MessageBox.Show("Data Type Mismatch", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the handler above for the second control set, revealing CboString1 instead.
    ''' </summary>
    Private Sub lstAuthSecFlds1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAuthSecFlds1.SelectedIndexChanged
        If lstAuthPriFlds1.SelectedItem = "" Then
            DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If

        SColType = CompSecFlds(lstAuthSecFlds1.SelectedItem)

        pColType = CompPriFlds(lstAuthPriFlds1.SelectedItem)

        SColType = TyrpReturn(SColType)

        pColType = TyrpReturn(pColType)

        If pColType = SColType Then
            If pColType = "Number" Then
            ElseIf pColType = "text" Then
                CboString1.Enabled = True
                CboString1.Visible = True
            ElseIf pColType = "Date" Then

            End If
        Else
            MessageBox.Show("Data Type Mismatch", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
    End Sub

    ''' <summary>
    ''' Passes the four known labels through explicitly and returns any other value, including
    ''' Nothing, as given.
    ''' </summary>
    Private Function TyrpReturn(ByVal ttypeName As String)

        Select Case ttypeName
            Case "Number"
                Return "Number"

            Case "Currency"
                Return "Currency"

            Case "text"
                Return "text"

            Case "Date"
                Return "Date"
        End Select

        Return ttypeName

    End Function

    ''' <summary>
    ''' Takes no action apart from an early exit; both branches end the handler.
    ''' </summary>
    Private Sub lstAuthPriFlds_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAuthPriFlds.SelectedIndexChanged
        If lstAuthSecFlds.SelectedItem = "" Then
            Exit Sub
        End If
    End Sub

    Private Sub lstAuthPriFlds1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAuthPriFlds1.SelectedIndexChanged
        If lstAuthSecFlds1.SelectedItem = "" Then
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Builds a criterion from the selected primary field, the chosen operator and the selected
    ''' secondary field, then adds it to lstAuthMatchingFlds unless identical text is already
    ''' listed.
    ''' </summary>
    Private Sub CboString_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboString.SelectedValueChanged

        Dim arCriteria As Object

        If lstAuthSecFlds.SelectedItem Is Nothing Then
            MessageBox.Show("Select matching secondary field first", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If

        ' Example: tabname T, fields A and B, operator "=" gives "[T].[A] = [S].[B]" with S as
        ' setabname; "Not Equals" gives "[T].[A]  <>  [S].[B]", with two spaces on each side of
        ' the operator.
        If CboString.Text = "Not Equals" Then
            arCriteria = "[" & tabname & "].[" & lstAuthPriFlds.SelectedItem & "]" & " " & " <>  [" & setabname & "].[" & lstAuthSecFlds.SelectedItem & "]"
        Else
            arCriteria = "[" & tabname & "].[" & lstAuthPriFlds.SelectedItem & "] " & CboString.Text & " [" & setabname & "].[" & lstAuthSecFlds.SelectedItem & "]"
        End If


        ' Stops on an exact text match, so the same pair and operator is never listed twice; a
        ' differently spaced form of the same condition would still be added.
        For i As Integer = 0 To lstAuthMatchingFlds.Items.Count - 1
            If arCriteria = lstAuthMatchingFlds.Items(i).ToString Then
                Exit Sub

            End If
        Next
        lstAuthMatchingFlds.Items.Add(arCriteria)
        ' Both lists must be non-empty, so adding a text criterion alone does not enable OK.
        If lstAuthMatchingFlds.Items.Count >= 1 And lstAuthMatchingNumFlds.Items.Count >= 1 Then
            buttonOK.Enabled = True
        End If

        ' pColType still holds the primary type found at the last secondary-field selection, so
        ' the pair is recorded only when that type was Number.
        If pColType = "Number" Then
            gReFirstFld = lstAuthPriFlds.SelectedItem
            gReSecFld = lstAuthSecFlds.SelectedItem
        End If
    End Sub

    ''' <summary>
    ''' Mirror of CboString_SelectedValueChanged for the second control set, writing to
    ''' lstAuthMatchingFlds1 and checking lstAuthMatchingNumFlds1.
    ''' </summary>
    Private Sub CboString1_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboString1.SelectedValueChanged

        Dim arCriteria As Object

        If lstAuthSecFlds1.SelectedItem Is Nothing Then
            MessageBox.Show("Select matching secondary field first", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If

        If CboString1.Text = "Not Equals" Then
            arCriteria = "[" & tabname & "].[" & lstAuthPriFlds1.SelectedItem & "]" & " " & " <>  [" & setabname & "].[" & lstAuthSecFlds1.SelectedItem & "]"
        Else
            arCriteria = "[" & tabname & "].[" & lstAuthPriFlds1.SelectedItem & "] " & CboString1.Text & " [" & setabname & "].[" & lstAuthSecFlds1.SelectedItem & "]"
        End If


        For i As Integer = 0 To lstAuthMatchingFlds1.Items.Count - 1
            If arCriteria = lstAuthMatchingFlds1.Items(i).ToString Then
                Exit Sub

            End If
        Next
        lstAuthMatchingFlds1.Items.Add(arCriteria)
        If lstAuthMatchingFlds1.Items.Count >= 1 And lstAuthMatchingNumFlds1.Items.Count >= 1 Then
            buttonOK.Enabled = True
        End If


        If pColType = "Number" Then
            gReFirstFld = lstAuthPriFlds1.SelectedItem
            gReSecFld = lstAuthSecFlds1.SelectedItem
        End If
    End Sub

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        ' With no selection a message is shown; otherwise the selected criterion is removed by
        ' index, and buttonOK is left as it is.
        If lstAuthMatchingFlds.SelectedItem = Nothing Then
            MessageBox.Show("Please Select the condition to remove", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            Dim oor = lstAuthMatchingFlds.SelectedIndex
            lstAuthMatchingFlds.Items.RemoveAt(oor)

        End If
    End Sub

    Private Sub btnRemove1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove1.Click
        ' Same removal logic for the second matching list.
        If lstAuthMatchingFlds1.SelectedItem = Nothing Then
            MessageBox.Show("Please Select the condition to remove", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            Dim oor = lstAuthMatchingFlds1.SelectedIndex
            lstAuthMatchingFlds1.Items.RemoveAt(oor)

        End If
    End Sub

End Class
