' Prepares the trendline form on load: it shows or hides two checkboxes from a status flag, then
' checks whether the active Excel workbook's name has an .xls-family extension. For such a
' workbook it shows the column group boxes, fills the column combo boxes and field lists, and
' enables the combine option and tab pages 1 to 4; for any other name it does the reverse. A
' progress bar wraps the filling and is ended either on success or in the Catch. It then reads
' Excel's current version from the registry into msoffice and removes the tab at index 1. Option
' Compare Text makes every = string test here case-insensitive.
Option Compare Text

Imports SolroTix.GlobalVariable1

Partial Public Class Frm_Trendline
    Inherits System.Windows.Forms.Form

    Private Sub Frm_Trendline_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The flag is a string compared with "True", so under Option Compare Text "true" or "TRUE"
        ' also shows both checkboxes, while any other value, including Nothing, hides them.
        If TCAAT_TrendlineStatus = "True" Then
            Chk_TL_Parent.Visible = True
            Chk_TL_PrimaryGroup.Visible = True
        Else
            Chk_TL_Parent.Visible = False
            Chk_TL_PrimaryGroup.Visible = False
        End If
        ' Tells the outer Catch whether a bar was started. An error before that point, such as
        ' ActiveWorkbook being Nothing when .Name is read, is caught with this still False, so no
        ' bar is ended and no message is shown.
        Dim ProgressStarted As Boolean = False
        Try
            Dim ActiveBK As String = Nothing
            ActiveBK = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            ' The name is lowered first, so this match ignores case like the = tests in this file.
            ' Because ".xls" is also part of ".xlsx", ".xlsm" and ".xlsb", any of these passes.
            If ActiveBK.ToLower().Contains(".xlsx") Or ActiveBK.ToLower().Contains(".xls") Then
                ' The flag is set right after the bar starts, so any exception from here on ends
                ' the bar exactly once, through the Catch, instead of the normal EndProgressBar
                ' call.
                GlobalVariable1.STartProgressBar()
                ProgressStarted = True
                Me.GroupBox1.Visible = True
                Me.GroupBox3.Visible = True
                ' This branch and the Else mirror each other. With a workbook open, the group
                ' boxes are shown and location choice is locked. Without one, location choice is
                ' enabled and the boxes, the combine option and the tab pages are turned off.
                Grb_SelectLocation.Enabled = False
                ' When this flag is "True", the lists come from the fixed name sets below, chosen
                ' by GFName. For any other value LoadColumn is called instead, and none of the
                ' Clear calls here run first.
                If DB_TrendLineStatus = "True" Then
                    ' Every list is emptied before a branch adds its names, so the lists hold only
                    ' the set for the current GFName.
                    cmb_DebitColumn.Items.Clear()
                    cmb_CreditColumn.Items.Clear()
                    cb_BaseColumn.Items.Clear()
                    cb_TransposeColumn.Items.Clear()
                    lstGrpSelFlds.Items.Clear()
                    Lst_SelInputFld.Items.Clear()

                    ' There are four layouts. The three voucher names share
                    ' DebitAmount/CreditAmount/PartyName. CashBank uses
                    ' Debit/Credit/PartyLedgerName plus Trans_Type. Inventory adds SalesLedger.
                    ' Any other GFName, including Nothing, falls to the Else layout with VchNumber
                    ' and LedgerName. Because of Option Compare Text, "sales vouchers" also takes
                    ' the first branch.
                    If GFName = "Sales Vouchers" Or GFName = "Purchase Vouchers" Or GFName = "Journal Vouchers" Then
                        ' The debit combo lists its own amount before the other one, and the
                        ' credit combo below reverses them. Index 1 is therefore "DebitAmount" in
                        ' cmb_DebitColumn and "CreditAmount" in cmb_CreditColumn, while index 0 is
                        ' VchNo in both.
                        cmb_DebitColumn.Items.Add("VchNo")
                        cmb_DebitColumn.Items.Add("DebitAmount")
                        cmb_DebitColumn.Items.Add("CreditAmount")
                        cmb_CreditColumn.Items.Add("VchNo")
                        cmb_CreditColumn.Items.Add("CreditAmount")
                        cmb_CreditColumn.Items.Add("DebitAmount")

                        cb_TransposeColumn.Items.Add("VchNo")
                        cb_TransposeColumn.Items.Add("DebitAmount")
                        cb_TransposeColumn.Items.Add("CreditAmount")

                        cb_BaseColumn.Items.Add("Particulars")
                        cb_BaseColumn.Items.Add("VchType")
                        cb_BaseColumn.Items.Add("PartyName")
                        cb_BaseColumn.Items.Add("Narration")

                        ' In every branch, lstGrpSelFlds and Lst_SelInputFld receive the same
                        ' names in the same order. A column added to one should be added to the
                        ' other as well.
                        lstGrpSelFlds.Items.Add("Date")
                        lstGrpSelFlds.Items.Add("Particulars")
                        lstGrpSelFlds.Items.Add("VchType")
                        lstGrpSelFlds.Items.Add("VchNo")
                        lstGrpSelFlds.Items.Add("DebitAmount")
                        lstGrpSelFlds.Items.Add("CreditAmount")
                        lstGrpSelFlds.Items.Add("PartyName")
                        lstGrpSelFlds.Items.Add("Narration")

                        Lst_SelInputFld.Items.Add("Date")
                        Lst_SelInputFld.Items.Add("Particulars")
                        Lst_SelInputFld.Items.Add("VchType")
                        Lst_SelInputFld.Items.Add("VchNo")
                        Lst_SelInputFld.Items.Add("DebitAmount")
                        Lst_SelInputFld.Items.Add("CreditAmount")
                        Lst_SelInputFld.Items.Add("PartyName")
                        Lst_SelInputFld.Items.Add("Narration")

                    ElseIf GFName = "CashBank_Transactions" Then
                        ' The CashBank layout uses the shorter names Debit and Credit. Its base
                        ' column and field lists carry PartyLedgerName and Trans_Type instead of
                        ' PartyName.
                        cmb_DebitColumn.Items.Add("VchNo")
                        cmb_DebitColumn.Items.Add("Debit")
                        cmb_DebitColumn.Items.Add("Credit")
                        cmb_CreditColumn.Items.Add("VchNo")
                        cmb_CreditColumn.Items.Add("Credit")
                        cmb_CreditColumn.Items.Add("Debit")

                        cb_TransposeColumn.Items.Add("VchNo")
                        cb_TransposeColumn.Items.Add("Debit")
                        cb_TransposeColumn.Items.Add("Credit")

                        cb_BaseColumn.Items.Add("Particulars")
                        cb_BaseColumn.Items.Add("VchType")
                        cb_BaseColumn.Items.Add("PartyLedgerName")
                        cb_BaseColumn.Items.Add("Narration")
                        cb_BaseColumn.Items.Add("Trans_Type")

                        lstGrpSelFlds.Items.Add("Date")
                        lstGrpSelFlds.Items.Add("Particulars")
                        lstGrpSelFlds.Items.Add("VchType")
                        lstGrpSelFlds.Items.Add("VchNo")
                        lstGrpSelFlds.Items.Add("Debit")
                        lstGrpSelFlds.Items.Add("Credit")
                        lstGrpSelFlds.Items.Add("PartyLedgerName")
                        lstGrpSelFlds.Items.Add("Narration")
                        lstGrpSelFlds.Items.Add("Trans_Type")

                        Lst_SelInputFld.Items.Add("Date")
                        Lst_SelInputFld.Items.Add("Particulars")
                        Lst_SelInputFld.Items.Add("VchType")
                        Lst_SelInputFld.Items.Add("VchNo")
                        Lst_SelInputFld.Items.Add("Debit")
                        Lst_SelInputFld.Items.Add("Credit")
                        Lst_SelInputFld.Items.Add("PartyLedgerName")
                        Lst_SelInputFld.Items.Add("Narration")
                        Lst_SelInputFld.Items.Add("Trans_Type")
                    ElseIf GFName = "Inventory_Transaction" Then
                        ' The Inventory layout matches the voucher layout except that SalesLedger
                        ' is added, placed before PartyName in both the base combo and the field
                        ' lists.
                        cmb_DebitColumn.Items.Add("VchNo")
                        cmb_DebitColumn.Items.Add("DebitAmount")
                        cmb_DebitColumn.Items.Add("CreditAmount")
                        cmb_CreditColumn.Items.Add("VchNo")
                        cmb_CreditColumn.Items.Add("CreditAmount")
                        cmb_CreditColumn.Items.Add("DebitAmount")

                        cb_TransposeColumn.Items.Add("VchNo")
                        cb_TransposeColumn.Items.Add("DebitAmount")
                        cb_TransposeColumn.Items.Add("CreditAmount")

                        cb_BaseColumn.Items.Add("Particulars")
                        cb_BaseColumn.Items.Add("VchType")
                        cb_BaseColumn.Items.Add("SalesLedger")
                        cb_BaseColumn.Items.Add("PartyName")
                        cb_BaseColumn.Items.Add("Narration")

                        lstGrpSelFlds.Items.Add("Date")
                        lstGrpSelFlds.Items.Add("Particulars")
                        lstGrpSelFlds.Items.Add("VchType")
                        lstGrpSelFlds.Items.Add("VchNo")
                        lstGrpSelFlds.Items.Add("DebitAmount")
                        lstGrpSelFlds.Items.Add("CreditAmount")
                        lstGrpSelFlds.Items.Add("SalesLedger")
                        lstGrpSelFlds.Items.Add("PartyName")
                        lstGrpSelFlds.Items.Add("Narration")

                        Lst_SelInputFld.Items.Add("Date")
                        Lst_SelInputFld.Items.Add("Particulars")
                        Lst_SelInputFld.Items.Add("VchType")
                        Lst_SelInputFld.Items.Add("VchNo")
                        Lst_SelInputFld.Items.Add("DebitAmount")
                        Lst_SelInputFld.Items.Add("CreditAmount")
                        Lst_SelInputFld.Items.Add("SalesLedger")
                        Lst_SelInputFld.Items.Add("PartyName")
                        Lst_SelInputFld.Items.Add("Narration")
                    Else
                        ' In the fallback layout, VchNumber replaces VchNo and LedgerName replaces
                        ' Particulars. Trans_Type sits in a different position than in the
                        ' CashBank layout, so items cannot be matched by index across layouts.
                        cmb_DebitColumn.Items.Add("VchNumber")
                        cmb_DebitColumn.Items.Add("Debit")
                        cmb_DebitColumn.Items.Add("Credit")
                        cmb_CreditColumn.Items.Add("VchNumber")
                        cmb_CreditColumn.Items.Add("Credit")
                        cmb_CreditColumn.Items.Add("Debit")

                        cb_TransposeColumn.Items.Add("VchNumber")
                        cb_TransposeColumn.Items.Add("Debit")
                        cb_TransposeColumn.Items.Add("Credit")

                        cb_BaseColumn.Items.Add("LedgerName")
                        cb_BaseColumn.Items.Add("VchType")
                        cb_BaseColumn.Items.Add("Trans_Type")
                        cb_BaseColumn.Items.Add("PartyLedgerName")
                        cb_BaseColumn.Items.Add("Narration")

                        lstGrpSelFlds.Items.Add("Date")
                        lstGrpSelFlds.Items.Add("LedgerName")
                        lstGrpSelFlds.Items.Add("VchType")
                        lstGrpSelFlds.Items.Add("VchNumber")
                        lstGrpSelFlds.Items.Add("Debit")
                        lstGrpSelFlds.Items.Add("Credit")
                        lstGrpSelFlds.Items.Add("Trans_Type")
                        lstGrpSelFlds.Items.Add("PartyLedgerName")
                        lstGrpSelFlds.Items.Add("Narration")

                        Lst_SelInputFld.Items.Add("Date")
                        Lst_SelInputFld.Items.Add("LedgerName")
                        Lst_SelInputFld.Items.Add("VchType")
                        Lst_SelInputFld.Items.Add("VchNumber")
                        Lst_SelInputFld.Items.Add("Debit")
                        Lst_SelInputFld.Items.Add("Credit")
                        Lst_SelInputFld.Items.Add("Trans_Type")
                        Lst_SelInputFld.Items.Add("PartyLedgerName")
                        Lst_SelInputFld.Items.Add("Narration")

                    End If
                Else
                    LoadColumn()
                End If
                ' Any error here is swallowed, and the settings made before the failing line stay
                ' in place. For example, if the tab control had only three pages, TabPages(3)
                ' would throw and leave the option and pages 1 and 2 enabled while the load goes
                ' on to end the bar.
                Try
                    rad_OptionCombine.Enabled = True
                    Me.tabCtrlNumericStrat.TabPages(1).Enabled = True
                    Me.tabCtrlNumericStrat.TabPages(2).Enabled = True
                    Me.tabCtrlNumericStrat.TabPages(3).Enabled = True
                    Me.tabCtrlNumericStrat.TabPages(4).Enabled = True
                Catch ex As Exception

                End Try
                ' Pairs with STartProgressBar above; if an exception escapes before this point,
                ' the outer Catch ends the bar instead.
                GlobalVariable1.EndProgressBar()
            Else
                Grb_SelectLocation.Enabled = True
                Me.GroupBox1.Visible = False
                Me.GroupBox3.Visible = False
                rad_OptionCombine.Enabled = False
                ' These index lookups are not wrapped in their own Try. A missing page goes to the
                ' outer Catch, and because ProgressStarted is still False there, no message
                ' appears.
                Me.tabCtrlNumericStrat.TabPages(1).Enabled = False
                Me.tabCtrlNumericStrat.TabPages(2).Enabled = False
                Me.tabCtrlNumericStrat.TabPages(3).Enabled = False
                Me.tabCtrlNumericStrat.TabPages(4).Enabled = False
            End If

        Catch ex As Exception
            ' The message box is shown only for failures after the bar started. Earlier failures
            ' end the load silently, leaving the form as far as it had been set up.
            If ProgressStarted Then
                GlobalVariable1.EndProgressBar()
                MsgBox(ex.Message)
            End If

        End Try
        Try
            ' This runs whatever the workbook check found. If either registry key is missing,
            ' OpenSubKey returns Nothing, the next member access throws, and the empty Catch
            ' leaves msoffice at its previous value.
            Using ExcelApp As Microsoft.Win32.RegistryKey = My.Computer.Registry.ClassesRoot.OpenSubKey("Excel.Application", False)
                Dim OfficeVersion As Microsoft.Win32.RegistryKey = ExcelApp.OpenSubKey("CurVer", False)
                Using OfficeVersion
                    msoffice = OfficeVersion.GetValue("").ToString
                    OfficeVersion.Close()
                End Using
            End Using
        Catch ex As Exception

        End Try
        ' This runs after both Try blocks and is not guarded. The page at index 1, just enabled or
        ' disabled above, is removed, and every later page moves down one index, so index 2
        ' afterwards refers to what was page 3.
        tabCtrlNumericStrat.TabPages.RemoveAt(1)
    End Sub


End Class
