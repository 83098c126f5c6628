' Sets up the form for pairing a primary sheet with a secondary sheet, and reads a chosen
' secondary sheet's columns into text and numeric lists. On load, the primary combos get the
' single name in tabname, the primary lists get the field names from the gCF lists, and the
' secondary combos get every name in AvailableSheets except AVSheet; all field lists, type combos
' and the OK button start disabled. Picking a secondary sheet opens the workbook at path s through
' the ACE OLE DB provider, finds the sheet's schema name and sorts its columns by DATA_TYPE. The
' second tab's handler first copies the chosen sheet into the workbook recorded at load as
' Act_WorkBookName, so it relies on load having run. Option Compare Text makes every = comparison
' between strings here ignore case.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class Frm_AuthenticationCheck
    Inherits System.Windows.Forms.Form

#Region " Variable decaration "
#End Region

#Region "Form Load & Exit"
    ''' <summary>
    ''' Fills both tabs from shared values and leaves every selection-dependent control disabled.
    ''' The outer Try ends load at the first exception, so controls after the failing step keep
    ''' their designer state.
    ''' </summary>
    Private Sub Frm_AuthenticationCheck_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ' Under Option Compare Text, "true" or "TRUE" also matches here.
        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If

        If eCAAT_BI_SelectState = True Then
            QuickTip = "Authentication Check"
        Else : QuickTip = "Authentication Check"

        End If
        Try
            Stylize(Me)

            lstAuthPriFlds.Items.Clear()
            lstAuthSecFlds.Items.Clear()
            lstAuthPriFlds1.Items.Clear()
            lstAuthSecFlds1.Items.Clear()

            Dim Tb2 As String
            ' The schema decorations are removed for display, so "'Sales Data$'" shows as "Sales
            ' Data". It is the combo's only item, so index 0 selects it.
            Tb2 = tabname
            Tb2 = Tb2.Replace("$", "")
            Tb2 = Tb2.Replace("'", "")
            CboAuthPriFile.Items.Add(Tb2)
            CboAuthPriFile.Focus()
            CboAuthPriFile.SelectedIndex = 0
            CboAuthPriFile1.Items.Add(Tb2)
            CboAuthPriFile1.Focus()
            CboAuthPriFile1.SelectedIndex = 0
            ' The numeric primary lists take date fields first, then numbers, then money, each in
            ' gCFDate, gCFNum and gCFMoney order. Text fields go only to the string lists below.
            For Dte As Integer = 0 To gCFDate.Count - 1
                lstAuthNumPriFlds.Items.Add(gCFDate(Dte))
                lstAuthNumPriFlds1.Items.Add(gCFDate(Dte))

            Next

            For numc As Integer = 0 To gCFNum.Count - 1
                lstAuthNumPriFlds.Items.Add(gCFNum(numc))
                lstAuthNumPriFlds1.Items.Add(gCFNum(numc))
            Next
            For MFld As Integer = 0 To gCFMoney.Count - 1
                lstAuthNumPriFlds.Items.Add(gCFMoney(MFld))
                lstAuthNumPriFlds1.Items.Add(gCFMoney(MFld))
            Next
            For Strf As Integer = 0 To gCFStr.Count - 1
                lstAuthPriFlds.Items.Add(gCFStr(Strf))
                lstAuthPriFlds1.Items.Add(gCFStr(Strf))
            Next

            ' Each sheet name is stripped the same way as tabname. The secondary handlers later
            ' rebuild the schema form from this plain text.
            For avs As Integer = 0 To AvailableSheets.Count - 1
                Dim Tb As String = AvailableSheets(avs)
                Tb = Tb.Replace("$", "")
                Tb = Tb.Replace("'", "")
                CboAuthSecFile.Items.Add(Tb)
                CboAuthSecFile1.Items.Add(Tb)
            Next
            ' Remove matches AVSheet by value, so it only drops an item when AVSheet is in the
            ' same stripped form; if no item matches, nothing is removed.
            CboAuthSecFile.Items.Remove(AVSheet)
            CboString.Visible = True
            CboString.Enabled = False
            CboAuthSecFile1.Items.Remove(AVSheet)
            CboString1.Visible = True
            CboString1.Enabled = False

            ' These stay disabled until a secondary pick finds at least one text column and one
            ' numeric column.
            Try
                lstAuthPriFlds.Enabled = False
                lstAuthSecFlds.Enabled = False
                lstAuthNumPriFlds.Enabled = False
                lstAuthSecNumFlds.Enabled = False
                CboString.Enabled = False
                CboInteger.Enabled = False

                lstAuthPriFlds1.Enabled = False
                lstAuthSecFlds1.Enabled = False
                lstAuthNumPriFlds1.Enabled = False
                lstAuthSecNumFlds1.Enabled = False
                CboString1.Enabled = False
                CboInteger1.Enabled = False


                buttonOK.Enabled = False
            Catch ex As Exception


            End Try
            ' The second tab's handler uses this name as the target for its sheet copy.
            Act_WorkBookName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            ' RemoveAt(2) drops the third tab page. With fewer than three pages it throws, and the
            ' outer Catch ends load without a message.
            tabCtrlAppend.TabPages.RemoveAt(2)

        Catch ex As Exception

        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Rebuilds the first tab's secondary field lists from OLE DB schema tables of the workbook at
    ''' s, without going through the Excel object model. Any failure shows its message, and the
    ''' lists keep whatever was added before the failure.
    ''' </summary>
    Private Sub CboAuthSecFile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboAuthSecFile.SelectedIndexChanged

        Try
            lstAuthSecFlds.Items.Clear()
            lstAuthSecNumFlds.Items.Clear()

            Dim rcounts As Integer
            Dim dbconn As New OleDbConnection
            Dim dbtab, dbtabsch As New DataTable
            ' HDR=YES makes the provider treat the first row as column names, so COLUMN_NAME
            ' values are the header texts.
            dbconn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            dbconn.Open()
            ' All-Nothing restrictions return every table the provider reports, and the loop below
            ' searches that list.
            dbtab = dbconn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New [Object]() {Nothing, Nothing, Nothing})
            setabname = CboAuthSecFile.SelectedItem
            ' This restores the schema form of the name. "Sales Data" becomes "'Sales Data$'" and
            ' "Ledger" becomes "Ledger$"; a name the schema quotes otherwise (a hyphen, a leading
            ' digit) is taken from the schema's own table name.
            If setabname.Contains(" ") Then
                setabname = "'" & setabname & "$'"
            Else
                setabname = setabname & "$"
            End If
            ' Because of Option Compare Text, this match ignores case as well. If several schema
            ' names strip to the same text, the last one wins.
            For Each tr As DataRow In dbtab.Rows
                If tr("TABLE_NAME").ToString.Replace("$", "").Replace("'", "") = CboAuthSecFile.SelectedItem.ToString Then setabname = tr("TABLE_NAME").ToString
            Next
            ' Restricting only the table name returns just that sheet's columns. A name missing
            ' from the schema gives an empty result, so both lists stay empty.
            dbtabsch = dbconn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New [Object]() {Nothing, Nothing, setabname, Nothing})
            For i As Integer = 0 To dbtabsch.Rows.Count - 1
                If dbtab.Rows(rcounts)("TABLE_TYPE").ToString = "TABLE" Then

                    ' DATA_TYPE codes in the first group go to the text list, and the other
                    ' listed codes, code 6 (currency) too, go to the numeric list. A column with any
                    ' other code appears in neither list.
                    Dim colnames = dbtabsch.Rows(i)("DATA_TYPE")
                    If colnames = 130 OrElse colnames = 201 OrElse colnames = 129 OrElse colnames = 202 Then
                        lstAuthSecFlds.Items.Add(dbtabsch.Rows(i)("COLUMN_NAME").ToString)
                    Else
                        If (colnames = 3 OrElse colnames = 4 OrElse colnames = 2 OrElse colnames = 14 OrElse colnames = 5 OrElse colnames = 131 OrElse colnames = 16 OrElse colnames = 21 OrElse colnames = 19 OrElse colnames = 18 OrElse colnames = 17 OrElse colnames = 20) Then
                            lstAuthSecNumFlds.Items.Add(dbtabsch.Rows(i)("COLUMN_NAME").ToString)
                        Else
                            If (colnames = 7 OrElse colnames = 133 OrElse colnames = 135 OrElse colnames = 131) Then
                                lstAuthSecNumFlds.Items.Add(dbtabsch.Rows(i)("COLUMN_NAME").ToString)
                            Else
                                If (colnames = 6) Then
                                    lstAuthSecNumFlds.Items.Add(dbtabsch.Rows(i)("COLUMN_NAME").ToString)
                                End If

                            End If
                        End If

                    End If
                End If
            Next
            dbconn.Close()


        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try
        Try
            ' With columns Name (text) and Amount (numeric), both counts are 1 and the controls
            ' open. A sheet with only text columns leaves the numeric count at 0, so nothing is
            ' enabled. Controls enabled by an earlier pick are not disabled again.
            If lstAuthSecFlds.Items.Count >= 1 And lstAuthSecNumFlds.Items.Count >= 1 Then
                lstAuthSecFlds.Enabled = True
                lstAuthSecNumFlds.Enabled = True
                CboInteger.Enabled = True
                CboString.Enabled = True
                lstAuthPriFlds.Enabled = True
                lstAuthNumPriFlds.Enabled = True

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Second-tab counterpart. Before reading columns, it copies the chosen sheet from Wrkbk, found
    ''' under xDirect, into the load-time workbook, then closes Wrkbk.
    ''' </summary>
    Private Sub CboAuthSecFile1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboAuthSecFile1.SelectedIndexChanged
        Try
            SecFile = CboAuthSecFile1.SelectedItem.ToString
            ' Open also activates Wrkbk when it is still open, and reopens it after an earlier pick
            ' closed it below.
            Globals.ThisAddIn.Application.Workbooks.Open(xDirect & Wrkbk)

            ' i is set to 1 just above, so the Else branch with the copy always runs.
            Dim i As Integer = 1

            If i <> 1 Then
            Else
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SecFile).Select()
                Globals.ThisAddIn.Application.Sheets(SecFile).Activate()
                ' The copy goes before worksheet 1 of the workbook named Act_WorkBookName, so it
                ' becomes that workbook's first sheet.
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SecFile).Copy(Before:=Globals.ThisAddIn.Application.Workbooks(Act_WorkBookName).Worksheets(1))

            End If
            ' If any step above throws, the Catch skips this Close. The column read below runs
            ' either way.
            Globals.ThisAddIn.Application.Workbooks(Wrkbk).Close()

        Catch ex As Exception


        End Try

        Try
            lstAuthSecFlds1.Items.Clear()
            lstAuthSecNumFlds1.Items.Clear()


            Dim rcounts As Integer
            Dim dbconn As New OleDbConnection
            Dim dbtab, dbtabsch As New DataTable
            ' The column read uses path s, not Wrkbk, and matches the first tab's read, except
            ' that it fills the suffix-1 lists.
            dbconn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            dbconn.Open()
            dbtab = dbconn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New [Object]() {Nothing, Nothing, Nothing})
            setabname = CboAuthSecFile1.SelectedItem
            If setabname.Contains(" ") Then
                setabname = "'" & setabname & "$'"
            Else
                setabname = setabname & "$"
            End If
            For Each tr As DataRow In dbtab.Rows
                If tr("TABLE_NAME").ToString.Replace("$", "").Replace("'", "") = CboAuthSecFile1.SelectedItem.ToString Then setabname = tr("TABLE_NAME").ToString
            Next
            dbtabsch = dbconn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New [Object]() {Nothing, Nothing, setabname, Nothing})
            For i As Integer = 0 To dbtabsch.Rows.Count - 1
                If dbtab.Rows(rcounts)("TABLE_TYPE").ToString = "TABLE" Then

                    Dim colnames = dbtabsch.Rows(i)("DATA_TYPE")
                    If colnames = 130 OrElse colnames = 201 OrElse colnames = 129 OrElse colnames = 202 Then
                        lstAuthSecFlds1.Items.Add(dbtabsch.Rows(i)("COLUMN_NAME").ToString)
                    Else
                        If (colnames = 3 OrElse colnames = 4 OrElse colnames = 2 OrElse colnames = 14 OrElse colnames = 5 OrElse colnames = 131 OrElse colnames = 16 OrElse colnames = 21 OrElse colnames = 19 OrElse colnames = 18 OrElse colnames = 17 OrElse colnames = 20) Then
                            lstAuthSecNumFlds1.Items.Add(dbtabsch.Rows(i)("COLUMN_NAME").ToString)
                        Else
                            If (colnames = 7 OrElse colnames = 133 OrElse colnames = 135 OrElse colnames = 131) Then
                                lstAuthSecNumFlds1.Items.Add(dbtabsch.Rows(i)("COLUMN_NAME").ToString)
                            Else
                                If (colnames = 6) Then
                                    lstAuthSecNumFlds1.Items.Add(dbtabsch.Rows(i)("COLUMN_NAME").ToString)
                                End If

                            End If
                        End If

                    End If
                End If
            Next
            dbconn.Close()


        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try
        Try
            ' Same enabling rule as on the first tab, applied to the suffix-1 controls.
            If lstAuthSecFlds1.Items.Count >= 1 And lstAuthSecNumFlds1.Items.Count >= 1 Then
                lstAuthSecFlds1.Enabled = True
                lstAuthSecNumFlds1.Enabled = True
                CboInteger1.Enabled = True
                CboString1.Enabled = True
                lstAuthPriFlds1.Enabled = True
                lstAuthNumPriFlds1.Enabled = True

            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
