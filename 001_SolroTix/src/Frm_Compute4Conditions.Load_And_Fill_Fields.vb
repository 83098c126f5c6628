' Prepares the four-condition form when it loads. It reads up to 1000 distinct rows of a worksheet
' table through OLE DB into pzdt and splits the comma-separated filter lists into arrays. It then
' fills eight field combo boxes with column names tagged by type. When Rb_Auto is checked, picking
' a field in any of the eight boxes sends the box number and the bare column name to
' FillFilterComboBox and FillValueComboBox. Those calls depend on the tag suffixes and the
' CboField1 to CboField8 control names set up here.
Option Compare Text
Imports System
Imports System.Data
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports Microsoft
Imports Microsoft.Office
Imports Microsoft.Office.Tools
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class Frm_Compute4Conditions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Layout is suspended and a wait cursor is shown while the data and lists load. Both are
    ''' restored after the connection is closed, so a failed query still leaves the form usable.
    ''' </summary>
    Private Sub Frm_Compute4Conditions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Records the name of the workbook active in the host Excel application at the moment the
        ' form opens.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Compute4Conditions"
        Else
            QuickTip = "Compute4Conditions"
        End If
        Rb_Auto.Enabled = True
        Me.SuspendLayout()
        Me.Cursor = Cursors.WaitCursor
        Call Stylize(Me)
        ' Takes a form-level copy of the global analytical filter level, so later work on this
        ' form reads pAnalyticalFilterLvl.
        pAnalyticalFilterLvl = gpAnalytiCalFilterLevel
        ' Builds, for example, "SELECT distinct top 1000 * FROM [Sheet1$]" when tabname is
        ' "Sheet1$". The square brackets let table names with spaces or a trailing $ pass through
        ' as one identifier.
        pzStrSQL = "SELECT distinct top " & 1000 & " * FROM [" & tabname & "]"
        ' Any failure while opening or filling is caught and reported. The form still loads with
        ' whatever pzdt already holds.
        Try
            ' Uses the ACE OLE DB provider on the file named by s. HDR=YES makes the first sheet
            ' row supply the column names instead of being read as data.
            pzconn.ConnectionString =
        "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
            pzconn.Open()
            pzda = New OleDb.OleDbDataAdapter(pzStrSQL, pzconn)
            pzda.Fill(pzdt)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Each comma-separated global list becomes a string array. For example, "A,B,C" gives
        ' three elements, and pDateFil and pDateList receive separate arrays built from the same
        ' source.
        pNumList = Split(pNumFilterArray, ",")
        pCurList = Split(pCurFilterArray, ",")
        pDateFil = Split(pDateValFilterArray, ",")
        pDateList = Split(pDateValFilterArray, ",")
        pStrList = Split(pStringFilterArray, ",")
        sCAAT_pDateList = Split(sCAAT_pDateValFilterArray, ",")
        ' Field lists must be filled before the handler below can act on a selection, because the
        ' handler reads the chosen item's text.
        Call FillComboBoxesFields()
        CboValue1.DropDownStyle = ComboBoxStyle.DropDown
        CboValue2.DropDownStyle = ComboBoxStyle.DropDown
        CboValue3.DropDownStyle = ComboBoxStyle.DropDown
        CboValue4.DropDownStyle = ComboBoxStyle.DropDown
        CboValue5.DropDownStyle = ComboBoxStyle.DropDown
        CboValue6.DropDownStyle = ComboBoxStyle.DropDown
        CboValue7.DropDownStyle = ComboBoxStyle.DropDown
        CboValue8.DropDownStyle = ComboBoxStyle.DropDown
        pzconn.Close()
        Me.ResumeLayout()
        Me.Cursor = Cursors.Default
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
        ' Checking Rb_Auto enables automatic filling of the filter and value boxes whenever a
        ' field is chosen.
        Me.Rb_Auto.Checked = True
        ' Index 0 is a prompt entry, so the real column names from gCFOrderFields start at index
        ' 1. Code that reads the selection must allow for that offset.
        Call Cbo_AllFlds.Items.Clear()
        Call Cbo_AllFlds.Items.Add("--Please select column name--")
        Dim mM As Integer
        For mM = 0 To gCFOrderFields.Count - 1
            Call Cbo_AllFlds.Items.Add(gCFOrderFields.Item(mM).ToString())
        Next
        Cbo_AllFlds.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Gives all eight field boxes the same list, in this order: numeric, currency, date and string
    ''' columns. Each name carries a type tag, so a currency column "Amount" appears as "Amount
    ''' (C)". Field and filter boxes only accept listed entries, while value boxes also accept typed
    ''' text.
    ''' </summary>
    Private Sub FillComboBoxesFields()
        Dim r As Integer
        For r = 0 To gCFNum.Count - 1
            CboField1.Items.Add(gCFNum.Item(r) & " (N)")
            CboField2.Items.Add(gCFNum.Item(r) & " (N)")
            CboField3.Items.Add(gCFNum.Item(r) & " (N)")
            CboField4.Items.Add(gCFNum.Item(r) & " (N)")
            CboField5.Items.Add(gCFNum.Item(r) & " (N)")
            CboField6.Items.Add(gCFNum.Item(r) & " (N)")
            CboField7.Items.Add(gCFNum.Item(r) & " (N)")
            CboField8.Items.Add(gCFNum.Item(r) & " (N)")
        Next
        Dim s As Integer
        For s = 0 To gCFMoney.Count - 1
            CboField1.Items.Add(gCFMoney.Item(s) & " (C)")
            CboField2.Items.Add(gCFMoney.Item(s) & " (C)")
            CboField3.Items.Add(gCFMoney.Item(s) & " (C)")
            CboField4.Items.Add(gCFMoney.Item(s) & " (C)")
            CboField5.Items.Add(gCFMoney.Item(s) & " (C)")
            CboField6.Items.Add(gCFMoney.Item(s) & " (C)")
            CboField7.Items.Add(gCFMoney.Item(s) & " (C)")
            CboField8.Items.Add(gCFMoney.Item(s) & " (C)")
        Next
        Dim t As Integer
        For t = 0 To gCFDate.Count - 1
            CboField1.Items.Add(gCFDate.Item(t) & " (D)")
            CboField2.Items.Add(gCFDate.Item(t) & " (D)")
            CboField3.Items.Add(gCFDate.Item(t) & " (D)")
            CboField4.Items.Add(gCFDate.Item(t) & " (D)")
            CboField5.Items.Add(gCFDate.Item(t) & " (D)")
            CboField6.Items.Add(gCFDate.Item(t) & " (D)")
            CboField7.Items.Add(gCFDate.Item(t) & " (D)")
            CboField8.Items.Add(gCFDate.Item(t) & " (D)")
        Next
        Dim u As Integer
        For u = 0 To gCFStr.Count - 1
            CboField1.Items.Add(gCFStr.Item(u) & " (S)")
            CboField2.Items.Add(gCFStr.Item(u) & " (S)")
            CboField3.Items.Add(gCFStr.Item(u) & " (S)")
            CboField4.Items.Add(gCFStr.Item(u) & " (S)")
            CboField5.Items.Add(gCFStr.Item(u) & " (S)")
            CboField6.Items.Add(gCFStr.Item(u) & " (S)")
            CboField7.Items.Add(gCFStr.Item(u) & " (S)")
            CboField8.Items.Add(gCFStr.Item(u) & " (S)")
        Next
        CboField1.DropDownStyle = ComboBoxStyle.DropDownList
        CboField2.DropDownStyle = ComboBoxStyle.DropDownList
        CboField3.DropDownStyle = ComboBoxStyle.DropDownList
        CboField4.DropDownStyle = ComboBoxStyle.DropDownList
        CboField5.DropDownStyle = ComboBoxStyle.DropDownList
        CboField6.DropDownStyle = ComboBoxStyle.DropDownList
        CboField7.DropDownStyle = ComboBoxStyle.DropDownList
        CboField8.DropDownStyle = ComboBoxStyle.DropDownList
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
    ''' One handler serves all eight field boxes. It works out which row changed from the sender's
    ''' name, then fills that row's filter and value boxes for the chosen column type.
    ''' </summary>
    Private Sub CboField1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles CboField1.SelectedIndexChanged, CboField2.SelectedIndexChanged, CboField3.SelectedIndexChanged, CboField4.SelectedIndexChanged, CboField5.SelectedIndexChanged, CboField6.SelectedIndexChanged, CboField7.SelectedIndexChanged, CboField8.SelectedIndexChanged
        ' Every exception here, including a failed row-number parse or a failure inside the fill
        ' calls, is discarded. A selection change therefore never shows an error.
        Try
            Dim ComboBoxname As String = sender.name
            Dim tText As String = sender.text
            ' Takes the row number from the control name, so "CboField7" gives 7. Renaming the
            ' controls breaks this parse.
            Dim myint As Integer = CInt(ComboBoxname.Replace("CboField", ""))
            If Rb_Auto.Checked = True Then
                ' The tags are checked in the order N, C, D, S. The matching tag is passed on and
                ' also stripped from the text.
                If tText.Contains("(N)") Then
                    Call FillFilterComboBox("(N)", myint)
                    ' Removing the tag recovers the bare column name, so "Qty (N)" becomes "Qty"
                    ' for the value lookup.
                    Call FillValueComboBox("(N)", myint, Replace(tText, " (N)", ""))
                ElseIf tText.Contains("(C)") Then
                    Call FillFilterComboBox("(C)", myint)
                    Call FillValueComboBox("(C)", myint, Replace(tText, " (C)", ""))
                ElseIf tText.Contains("(D)") Then
                    Call FillFilterComboBox("(D)", myint)
                    Call FillValueComboBox("(D)", myint, Replace(tText, " (D)", ""))
                ElseIf tText.Contains("(S)") Then
                    Call FillFilterComboBox("(S)", myint)
                    Call FillValueComboBox("(S)", myint, Replace(tText, " (S)", ""))
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
