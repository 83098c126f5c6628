' Sets up a date-stratification dialog over the active workbook's fields. On load it closes the
' dialog when there is no date field, or when there is neither a numeric nor a money field.
' Otherwise it fills the field, total and period combo boxes and the order-field list from the
' shared global field collections. Choosing a date field runs min and max queries over OleDb
' against `tabname`, reading either the demo database or the file at `s`. Those results seed the
' two date pickers and the increment box.
Option Compare Text
Imports System.Data.OleDb

Partial Public Class Frm_DateAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub Frm_DateAnalysis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ' `eLambda_Status` is compared as a string, and `Option Compare Text` makes the match
        ' case-insensitive, so "true" also selects the sheet option.
        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If

        If eCAAT_BI_SelectState = True Then
            QuickTip = "Date Stratum"
        Else
            QuickTip = "Date Stratum"
        End If

        Try
            Stylize(Me)

            ' Each early exit shows a message and closes the form before any control is filled.
            If gCFDate.Count = 0 Then
                MessageBox.Show("No Date Field is available in the file to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
            End If

            ' The dialog only needs one of the two lists, because numeric and money fields both
            ' feed the same total combo.
            If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                MessageBox.Show("No Numeric Field is available in the file to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
            End If

            dgIntervals.Rows.Clear()
            Me.cboDateStratFieldToStrat.Items.Clear()
            cboDateStratFieldToTotal.Items.Clear()
            cboDateStratPeriodType.Items.Clear()
            Me.txtResultIncVal.Clear()
            Me.dgIntervals.ReadOnly = False

            ' Index 0 is the "None" placeholder. Selecting it raises SelectedIndexChanged, which
            ' skips the queries and sets both pickers to the current time.
            cboDateStratFieldToStrat.Items.Add("None")
            For cbl = 0 To gCFDate.Count - 1
                cboDateStratFieldToStrat.Items.Add(gCFDate.Item(cbl))
                radioAutoFill.Checked = True
            Next
            Try
                cboDateStratFieldToStrat.SelectedIndex = 0
            Catch ex As Exception

            End Try

            ' Numeric fields come first and money fields after them. For example, two numeric and
            ' one money field give numeric entries at indices 1–2 and the money entry at index 3.
            cboDateStratFieldToTotal.Items.Add("None")
            For to_count = 0 To gCFNum.Count - 1
                cboDateStratFieldToTotal.Items.Add(gCFNum.Item(to_count))
            Next
            Try
                cboDateStratFieldToTotal.SelectedIndex = 0
            Catch ex As Exception

            End Try
            For mo_count = 0 To gCFMoney.Count - 1
                cboDateStratFieldToTotal.Items.Add(gCFMoney.Item(mo_count))
            Next
            Try
                cboDateStratFieldToTotal.SelectedIndex = 0
            Catch ex As Exception

            End Try

            cboDateStratPeriodType.Items.Add("Days")
            ' "Days" can be selected before the other periods are added because it is already at
            ' index 0.
            cboDateStratPeriodType.SelectedIndex = 0
            cboDateStratPeriodType.Items.Add("Weeks")
            cboDateStratPeriodType.Items.Add("Months")
            cboDateStratPeriodType.Items.Add("Year")
            OptAll.Checked = True
            AddGroupByFieldsPre(lstGrpSelFlds)

        Catch ex As Exception
        End Try

        ' This block is separate from the one above, so the order-field list still fills even if
        ' an earlier setup step threw and was swallowed.
        Try
            For gi = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields.Item(gi).ToString)
            Next
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception
        End Try


    End Sub

    Private Sub cboDateStratFieldToStrat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDateStratFieldToStrat.SelectedIndexChanged
        dgIntervals.Rows.Clear()

        Dim CP1 As String = ""
        Dim CP2 As String = ""

        ' Queries run only for a real field. `sender.Text` is the chosen field name, wrapped in
        ' brackets so names containing spaces still parse.
        If Svr_sCAAT_Active = False And cboDateStratFieldToStrat.SelectedIndex > 0 Then
            Dim qryMin = "Select min([" & sender.Text & "]) From [" & tabname & "]"

            Dim cnr As OleDbConnection
            ' In demo mode the queries read an Access database. Otherwise they open the file at
            ' `s` as Excel with a header row, so column names match the field names.
            If gREeCAATDemo = True Then
                cnr = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                cnr = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If

            Try
            cnr.Open()

            Dim cmd1 = New OleDbCommand(qryMin, cnr)
            cmd1.CommandType = CommandType.Text
            Dim dr1 As OleDbDataReader = cmd1.ExecuteReader()
            ' Each aggregate returns one row. A NULL result becomes an empty string through
            ' `ToString`, and the picker then falls back to the current time.
            While dr1.Read()
                resultqry = dr1(0).ToString
            End While
            dr1.Close()
            CP1 = resultqry

            Dim qryMax = "Select max([" & sender.Text & "]) From [" & tabname & "]"
            Dim cmd2 = New OleDbCommand(qryMax, cnr)
            cmd2.CommandType = CommandType.Text
            Dim dr2 As OleDbDataReader = cmd2.ExecuteReader()
            While dr2.Read()
                resultqry = dr2(0).ToString
            End While
            dr2.Close()
            CP2 = resultqry

            Finally
                ' The connection is closed even when a query throws. There is no Catch, so the
                ' exception still reaches the caller.
                cnr.Close()
            End Try
        End If

        ' Value, not Text, as in FrmStratifiedRandomDate: Mono parses Text with the pickers' empty custom format and
        ' throws. An empty Text sets a picker to today.
        DateStratMinVal.Value = If(CP1 = "", Now, CDate(CP1))
        DateStratMaxVal.Value = If(CP2 = "", Now, CDate(CP2))
        ' The default increment is 50. The integer is converted to text on assignment.
        txtResultIncVal.Text = 50

    End Sub

End Class
