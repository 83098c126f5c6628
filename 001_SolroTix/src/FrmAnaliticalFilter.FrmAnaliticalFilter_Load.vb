' Builds a filter dialog. On load it reads up to 1000 distinct rows of the table named by tabname
' into pzdt, either through Svr_FillDataset or from an Excel workbook through ACE OLEDB. It then
' splits the comma-separated type lists and fills the field combo boxes according to the display
' mode and function. The filter level is kept in pAnalyticalFilterLvl, copied from the global
' level on load and moved between 3 and 11 by the add and remove buttons. Option Compare Text
' makes every string comparison here case-insensitive, including the mode checks and FindControl's
' name match.
Option Compare Text
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data
Imports SCA_Function
Partial Public Class FrmAnaliticalFilter
    Inherits System.Windows.Forms.Form

    Private Sub FrmAnaliticalFilter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SuspendLayout()

        Cursor = Cursors.WaitCursor
        Call Stylize(Me)
        pAnalyticalFilterLvl = gpAnalytiCalFilterLevel
        RefreshMe()

        pzStrSQL = "SELECT distinct top 1000 * FROM [" & tabname & "]"


        ' A failure on either data path only shows a message box, and loading carries on with
        ' whatever pzdt already holds.
        Try
            If Svr_sCAAT_Active = True Then
                pzdt = Svr_FillDataset(pzStrSQL, CommandType.Text, Nothing)
            ElseIf Svr_sCAAT_Active = False Then

                ' HDR=YES makes the workbook's first row supply the column names.
                pzconn.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34)
                pzconn.Open()
                pzda = New OleDbDataAdapter(pzStrSQL, pzconn)
                pzda.Fill(pzdt)
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

        pNumList = Split(pNumFilterArray, ",")
        pCurList = Split(pCurFilterArray, ",")

        ' pDateFil and pDateList both get the same split of the date list.
        pDateFil = Split(pDateValFilterArray, ",")
        pDateList = Split(pDateValFilterArray, ",")
        pStrList = Split(pStringFilterArray, ",")


        If Display_Condition = "Default" Then
            FillComboBoxesFields()
        ElseIf Display_Condition = "ResultForm" Then
            If FunName = "Classify" Then
                FillComboBoxesFields_ResultForm()
            ElseIf FunName = "QuickSummarise" Then
                FillCbFld_Quick()
            ElseIf FunName = "IdentifyFormat" Then
                FillCbFld_IdentifyFormat()
            ElseIf FunName = "ByMask" Then
                FillCbFld_ByMask()
            End If
        Else
            FillComboBoxesFields()
        End If


        ' DropDown lets the user type a value that is not in the list.
        CboValue1.DropDownStyle = ComboBoxStyle.DropDown
        CboValue2.DropDownStyle = ComboBoxStyle.DropDown
        CboValue3.DropDownStyle = ComboBoxStyle.DropDown
        CboValue4.DropDownStyle = ComboBoxStyle.DropDown
        CboValue5.DropDownStyle = ComboBoxStyle.DropDown
        CboValue6.DropDownStyle = ComboBoxStyle.DropDown
        CboValue7.DropDownStyle = ComboBoxStyle.DropDown
        CboValue8.DropDownStyle = ComboBoxStyle.DropDown
        CboValue9.DropDownStyle = ComboBoxStyle.DropDown
        CboValue10.DropDownStyle = ComboBoxStyle.DropDown
        CboValue11.DropDownStyle = ComboBoxStyle.DropDown

        ' Runs on both data paths, including the server path, where pzconn was not opened here.
        pzconn.Close()
        Me.ResumeLayout()
        Cursor = Cursors.Default
        Me.FormBorderStyle = FormBorderStyle.Sizable

    End Sub

    Private Sub RefreshMe()

    End Sub

    Private Sub CmdAdd_Click(sender As Object, e As EventArgs) Handles CmdAdd.Click

        ' Raises the level only when it is 3 to 10, so it tops out at 11; for example, 10 becomes
        ' 11 and 11 stays 11.
        If pAnalyticalFilterLvl >= 3 And pAnalyticalFilterLvl < 11 Then
            pAnalyticalFilterLvl = pAnalyticalFilterLvl + 1
            RefreshMe()

        End If
    End Sub

    Private Sub Cmdremove_Click(sender As Object, e As EventArgs) Handles Cmdremove.Click
        ' Lowers the level only when it is 4 to 11, so it never goes below 3.
        If pAnalyticalFilterLvl > 3 And pAnalyticalFilterLvl <= 11 Then
            pAnalyticalFilterLvl = pAnalyticalFilterLvl - 1
            RefreshMe()

        End If
    End Sub

    ''' <summary>
    ''' Searches depth-first by name: each child is checked and then searched in turn, so the first
    ''' match in that order is returned, or Nothing if none matches.
    ''' </summary>
    Private Function FindControl(parent As Control, ident As String) As Control
        Dim c, childControl As Control
        Dim i As Integer
        For i = 0 To parent.Controls.Count - 1
            c = parent.Controls(i)
            If c.Name = ident Then Return parent.Controls(i)

            If c.Controls.Count > 0 Then
                childControl = FindControl(c, ident)
                If Not IsNothing(childControl) Then Return childControl
            End If
        Next i
        Return Nothing
    End Function

    Private Sub FrmAnalyticalFilter_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint

    End Sub

End Class
