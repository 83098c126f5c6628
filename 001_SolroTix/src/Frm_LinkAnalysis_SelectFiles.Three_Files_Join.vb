' Sets up a three-table join on this form in two parallel modes, Auto and User, each with its own
' primary, secondary and third worksheet combos and field lists. Choosing a mode resets the shared
' join state and fixes the primary sheet to the current sheet. It also fills the primary fields
' and offers the remaining sheets for the second and third tables. Picking a secondary sheet
' rebuilds the third-sheet choices without the primary and secondary sheets, and reads that
' sheet's header row through Excel; picking a third sheet reads its headers the same way. The
' Lst_SF_3 lists and their select-all boxes are shared by both modes, and a true
' Server_Connection.Svr_sCAAT_Active skips the header reads and most sheet listing.
Option Compare Text

Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports ADODB
Imports System.Math
Imports Microsoft.Win32.TaskScheduler
Imports System.Net.Mail
Imports System.Management
Imports VB = Microsoft.VisualBasic
Imports System.Web
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Tools
Imports Microsoft.Office.Tools.Ribbon

Partial Public Class Frm_LinkAnalysis_SelectFiles
    Inherits System.Windows.Forms.Form

    Private Sub Rb_3_Auto_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_3_Auto.CheckedChanged
        'For 3 Table Auto.................start
        If Rb_3_Auto.Checked = True Then
            ' Unchecking first makes the later re-check a real change, so CheckedChanged fires and
            ' selects every row of the refilled primary list; setting True on a box that is
            ' already checked raises no event.
            Lst_SF_3_PriFld_SelectAll.Checked = False
            Grp_Three_User.Visible = False
            Grp_Three_Auto.Visible = True
            Try

                ' Clears join state left from any earlier selection so that switching mode starts
                ' from empty matching fields and worksheet lists.
                AItem = Nothing
                AItem1 = Nothing
                AItem2 = Nothing
                AItem3 = Nothing
                AItem4 = Nothing
                AItem5 = Nothing
                AItem6 = Nothing
                LA_ThreeFiles = Nothing
                LA_ThreeFiles1 = Nothing
                Check_Click1 = 0
                lstJoinMatchingFlds.Items.Clear()
                AryJoinWorkSheets.Clear()
                Stylize(Me)

                Cbo_PriSht_Auto.Items.Clear()
                Cbo_SecSht_Auto.Items.Clear()
                Cbo_3WaySht_Auto.Items.Clear()
                Dim tempoeo As String
                ' The sheet name loses every "$" and "'", so "'Sales$'" becomes "Sales"; this is
                ' the only item, so index 0 pins the primary table to the current sheet.
                tempoeo = tabname
                tempoeo = tempoeo.Replace("$", "")
                tempoeo = tempoeo.Replace("'", "")
                Cbo_PriSht_Auto.Items.Add(tempoeo)
                Cbo_PriSht_Auto.Focus()
                Cbo_PriSht_Auto.SelectedIndex = 0

                Lst_PriFld_Auto.Items.Clear()
                Lst_SF_3_PriFld.Items.Clear()
                'Primary Table Fields


                If gCFAllFields.Count = gCFOrderFields.Count Then
                    For iooio As Integer = 0 To gCFOrderFields.Count - 1
                        Lst_PriFld_Auto.Items.Add(gCFOrderFields(iooio))
                        Lst_SF_3_PriFld.Items.Add(gCFOrderFields(iooio))
                    Next
                Else
                    For oiooio As Integer = 0 To gCFAllFields.Count - 1
                        Lst_PriFld_Auto.Items.Add(gCFAllFields(oiooio))
                        Lst_SF_3_PriFld.Items.Add(gCFAllFields(oiooio))
                    Next
                End If

                '2nd Table

                For ii As Integer = 0 To AvailableSheets.Count - 1
                    ' Both combos get every available sheet after the same "$" and "'" stripping,
                    ' and this loop runs whether or not the server flag is set.
                    Dim temp As String = AvailableSheets.Item(ii)
                    temp = temp.Replace("$", "")
                    temp = temp.Replace("'", "")
                    Cbo_SecSht_Auto.Items.Add(temp)
                    Cbo_3WaySht_Auto.Items.Add(temp)
                Next

                'To remove Primary Sheet from Combo
                Cbo_SecSht_Auto.Items.Remove(AVSheet)
                ' Items.Remove matches by exact string equality, not by Option Compare Text, and
                ' does nothing when AVSheet is absent, so the primary sheet disappears only when
                ' its stripped name matches exactly.
                Cbo_3WaySht_Auto.Items.Remove(AVSheet)


            Catch ex As Exception
            End Try
            ' Sits outside the Try, so the primary list is selected even when filling it stopped
            ' partway on an exception.
            Lst_SF_3_PriFld_SelectAll.Checked = True

        End If
        'For 3 Table Auto......................end
    End Sub


    ''' <summary>
    ''' Runs on every selection change, including the one caused by clearing the items; with nothing
    ''' selected, SelectedItem.ToString throws and the empty Catch skips that block.
    ''' </summary>
    Private Sub Cbo_SecSht_Auto_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_SecSht_Auto.SelectedIndexChanged
        Try
            ' Under Option Compare Text this equality ignores case, so any casing of the
            ' placeholder leaves the third-sheet combo as it is.
            If Cbo_SecSht_Auto.SelectedItem.ToString = "--Please select worksheet--" Then
            Else

                ' The placeholder goes in first so that selecting index 0 later lands on it and
                ' the third-sheet handler does nothing until the user chooses.
                Cbo_3WaySht_Auto.Items.Clear()
                Cbo_3WaySht_Auto.Items.Add("--Please select worksheet--")

                '3way Sheet Combo Box.................Start
                SecFld = Cbo_SecSht_Auto.SelectedItem.ToString
                ' With the server flag set, the third-sheet combo keeps only the placeholder.
                If Server_Connection.Svr_sCAAT_Active Then
                Else
                    For i = 0 To AvailableSheets.Count - 1
                        Dim temp As String = AvailableSheets.Item(i)
                        temp = temp.Replace("$", "")
                        temp = temp.Replace("'", "")
                        Cbo_3WaySht_Auto.Items.Add(temp)
                    Next
                End If

                'To remove Selected Sheet Name from Combo
                Cbo_3WaySht_Auto.Items.Remove(AVSheet)
                ' Removing both the primary and the chosen secondary sheet keeps the third table
                ' distinct; with sheets Sales, Items and Rates, primary Sales and secondary Items,
                ' the combo holds the placeholder and Rates.
                Cbo_3WaySht_Auto.Items.Remove(SecFld)
                '3way Sheet Combo Box.................End

            End If
        Catch ex As Exception
        End Try
        ' Clearing the combo left its index at -1, so this assignment is a change that raises the
        ' third-sheet handler, which then sees the placeholder and returns.
        Cbo_3WaySht_Auto.SelectedIndex = 0
        Dim Temp_SecFld As String
        Try
            Temp_SecFld = Nothing
            'Secondary Fields....Start
            Lst_SecFld_Auto.Items.Clear()
            Lst_SF_3_SecFld.Items.Clear()
            ' SecondaryFields is cleared with both lists so all three stay in step for the new
            ' sheet.
            SecondaryFields.Clear()
            Temp_SecFld = Cbo_SecSht_Auto.SelectedItem.ToString
            Try
                If Server_Connection.Svr_sCAAT_Active Then
                Else
                    ' The bound is the last used column number: a used range of C1:F20 gives
                    ' Column 3 plus Count 4 minus 1, which is 6, so columns 1 to 6 are scanned and
                    ' the empty A and B fall to the Nothing check.
                    For mjc = 1 To Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht_Auto.SelectedItem.ToString).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht_Auto.SelectedItem.ToString).UsedRange.Columns.Count - 1
                        ' Only row 1 is read as headers, and blank cells are skipped, so list
                        ' positions need not match column numbers; headers in A and C put C's name
                        ' at position 1.
                        If Not Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht_Auto.SelectedItem.ToString).Cells(1, mjc).value Is Nothing Then
                            Dim TempFields As String = Nothing
                            ' The late-bound cell value is converted to String on assignment, so a
                            ' numeric header of 100 is listed as "100".
                            TempFields = Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht_Auto.SelectedItem.ToString).Cells(1, mjc).value
                            'Secondary Fields
                            Lst_SecFld_Auto.Items.Add(TempFields)
                            Lst_SF_3_SecFld.Items.Add(TempFields)
                            SecondaryFields.Add(TempFields)
                        End If
                    Next
                End If
            Catch ex As Exception
                ' The message box reports the failure, but the names read before it stay in the
                ' lists and in SecondaryFields.
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            'Secondary Fields....End
        Catch ex As Exception

        End Try
        ' Toggling off and then on forces CheckedChanged, so the refilled secondary list ends
        ' fully selected even when the box was already checked.
        Lst_SF_3_SecFld_SelectAll.Checked = False
        Lst_SF_3_SecFld_SelectAll.Checked = True

    End Sub

    ''' <summary>
    ''' Reads the third sheet's headers; ThdFld and ThdTable both receive the chosen sheet name.
    ''' </summary>
    Private Sub Cbo_3WaySht_Auto_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_3WaySht_Auto.SelectedIndexChanged
        Try
            ' Choosing the placeholder leaves the third-field lists, ThdFields and ThdTable from
            ' the previous choice unchanged.
            If Cbo_3WaySht_Auto.SelectedItem.ToString = "--Please select worksheet--" Then
            Else
                'Three Way Fields....Start
                Lst_3WayFld_Auto.Items.Clear()
                Lst_SF_3_ThdFld.Items.Clear()
                ThdFields.Clear()
                ThdFld = Cbo_3WaySht_Auto.SelectedItem.ToString
                ThdTable = ThdFld
                Try
                    If Server_Connection.Svr_sCAAT_Active Then
                    Else
                        ' The loop runs to the last used column, computed as in the secondary
                        ' handler, and blank header cells are skipped in the same way.
                        For oa = 1 To Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht_Auto.SelectedItem.ToString).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht_Auto.SelectedItem.ToString).UsedRange.Columns.Count - 1
                            If Not Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht_Auto.SelectedItem.ToString).Cells(1, oa).value Is Nothing Then
                                Dim TempFields As String = Nothing
                                TempFields = Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht_Auto.SelectedItem.ToString).Cells(1, oa).value
                                'Three way Fields
                                Lst_3WayFld_Auto.Items.Add(TempFields)
                                Lst_SF_3_ThdFld.Items.Add(TempFields)
                                ThdFields.Add(TempFields)
                            End If
                        Next
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                'Three Way Fields....End
                Lst_SF_3_ThdFld_SelectAll.Checked = False
                ' Runs only for a real sheet choice; the off-then-on toggle selects every row of
                ' the new third-field list.
                Lst_SF_3_ThdFld_SelectAll.Checked = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' This handler follows the Auto handler with the User-mode controls. In addition, it rebuilds
    ''' PrimaryFields, and it lists sheets only when the server flag is off.
    ''' </summary>
    Private Sub Rb_3_User_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_3_User.CheckedChanged
        'For 3 Table User.................start
        If Rb_3_User.Checked = True Then
            Lst_SF_3_PriFld_SelectAll.Checked = False

            Grp_Three_User.Visible = True
            Grp_Three_Auto.Visible = False
            ' Cleared before the Try so PrimaryFields is empty even if filling the lists fails.
            PrimaryFields.Clear()
            Try

                AItem = Nothing
                AItem1 = Nothing
                AItem2 = Nothing
                AItem3 = Nothing
                AItem4 = Nothing
                AItem5 = Nothing
                AItem6 = Nothing
                LA_ThreeFiles = Nothing
                LA_ThreeFiles1 = Nothing
                Check_Click1 = 0
                lstJoinMatchingFlds.Items.Clear()
                AryJoinWorkSheets.Clear()
                Stylize(Me)

                Cbo_PriSht.Items.Clear()
                Cbo_SecSht.Items.Clear()
                Cbo_3WaySht.Items.Clear()
                Dim tempoeo As String
                tempoeo = tabname
                tempoeo = tempoeo.Replace("$", "")
                tempoeo = tempoeo.Replace("'", "")
                Cbo_PriSht.Items.Add(tempoeo)
                Cbo_PriSht.Focus()
                Cbo_PriSht.SelectedIndex = 0

                Lst_PriFld.Items.Clear()
                Lst_SF_3_PriFld.Items.Clear()
                'Primary Table Fields


                If gCFAllFields.Count = gCFOrderFields.Count Then
                    For iooio As Integer = 0 To gCFOrderFields.Count - 1
                        Lst_PriFld.Items.Add(gCFOrderFields(iooio))
                        Lst_SF_3_PriFld.Items.Add(gCFOrderFields(iooio))
                        ' CStr stores each name as a string, and PrimaryFields keeps the same
                        ' order as the two primary lists.
                        PrimaryFields.Add(CStr(gCFOrderFields(iooio)))
                    Next
                Else
                    For oiooio As Integer = 0 To gCFAllFields.Count - 1
                        Lst_PriFld.Items.Add(gCFAllFields(oiooio))
                        Lst_SF_3_PriFld.Items.Add(gCFAllFields(oiooio))
                        PrimaryFields.Add(CStr(gCFAllFields(oiooio)))
                    Next
                End If

                '2nd Table

                If Server_Connection.Svr_sCAAT_Active Then
                Else
                    ' With the server flag set, the secondary and third-sheet combos stay empty,
                    ' so neither selection handler can pick a sheet.
                    For ii As Integer = 0 To AvailableSheets.Count - 1
                        Dim temp As String = AvailableSheets.Item(ii)
                        temp = temp.Replace("$", "")
                        temp = temp.Replace("'", "")
                        Cbo_SecSht.Items.Add(temp)
                        Cbo_3WaySht.Items.Add(temp)
                    Next

                    'To remove Primary Sheet from Combo
                    Cbo_SecSht.Items.Remove(AVSheet)
                    ' Matched by exact string equality, as in Auto mode; a name that differs only
                    ' in case stays listed.
                    Cbo_3WaySht.Items.Remove(AVSheet)

                End If

            Catch ex As Exception
            End Try
            Lst_SF_3_PriFld_SelectAll.Checked = True
        End If
        'For 3 Table User......................end
    End Sub

    ''' <summary>
    ''' This handler works like its Auto counterpart but fills Lst_SecFld; it writes to the same
    ''' SecFld, Lst_SF_3_SecFld and SecondaryFields.
    ''' </summary>
    Private Sub Cbo_SecSht_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_SecSht.SelectedIndexChanged
        Try
            If Cbo_SecSht.SelectedItem.ToString = "--Please select worksheet--" Then
            Else

                Cbo_3WaySht.Items.Clear()
                Cbo_3WaySht.Items.Add("--Please select worksheet--")

                '3way Sheet Combo Box.................Start
                SecFld = Cbo_SecSht.SelectedItem.ToString
                If Server_Connection.Svr_sCAAT_Active Then
                Else
                    For i = 0 To AvailableSheets.Count - 1
                        Dim temp As String = AvailableSheets.Item(i)
                        temp = temp.Replace("$", "")
                        temp = temp.Replace("'", "")
                        Cbo_3WaySht.Items.Add(temp)
                    Next
                End If

                'To remove Selected Sheet Name from Combo
                Cbo_3WaySht.Items.Remove(AVSheet)
                Cbo_3WaySht.Items.Remove(SecFld)
                '3way Sheet Combo Box.................End

            End If
        Catch ex As Exception
        End Try
        ' Lands on the placeholder added above, so the third-field lists wait for an explicit
        ' choice.
        Cbo_3WaySht.SelectedIndex = 0
        Dim Temp_SecFld As String
        Try
            Temp_SecFld = Nothing
            'Secondary Fields....Start
            Lst_SecFld.Items.Clear()
            Lst_SF_3_SecFld.Items.Clear()
            SecondaryFields.Clear()
            Temp_SecFld = Cbo_SecSht.SelectedItem.ToString
            Try
                If Server_Connection.Svr_sCAAT_Active Then
                Else
                    ' The last used column is found as UsedRange.Column plus Columns.Count minus
                    ' 1; only row 1 is read, and empty cells are skipped.
                    For mjc = 1 To Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).UsedRange.Columns.Count - 1
                        If Not Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).Cells(1, mjc).value Is Nothing Then
                            Dim TempFields As String = Nothing
                            TempFields = Globals.ThisAddIn.Application.Worksheets(Cbo_SecSht.SelectedItem.ToString).Cells(1, mjc).value
                            'Secondary Fields
                            Lst_SecFld.Items.Add(TempFields)
                            Lst_SF_3_SecFld.Items.Add(TempFields)
                            SecondaryFields.Add(TempFields)
                        End If
                    Next
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            'Secondary Fields....End
        Catch ex As Exception

        End Try
        Lst_SF_3_SecFld_SelectAll.Checked = False
        Lst_SF_3_SecFld_SelectAll.Checked = True
    End Sub

    ''' <summary>
    ''' Mirrors the Auto third-sheet handler for User mode, sharing ThdFld, ThdTable, ThdFields and
    ''' Lst_SF_3_ThdFld with it.
    ''' </summary>
    Private Sub Cbo_3WaySht_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_3WaySht.SelectedIndexChanged
        Try
            If Cbo_3WaySht.SelectedItem.ToString = "--Please select worksheet--" Then
            Else
                'Three Way Fields....Start
                Lst_3WayFld.Items.Clear()
                Lst_SF_3_ThdFld.Items.Clear()
                ThdFields.Clear()
                ThdFld = Cbo_3WaySht.SelectedItem.ToString
                ThdTable = ThdFld
                Try
                    If Server_Connection.Svr_sCAAT_Active Then
                    Else
                        For oa = 1 To Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).UsedRange.Columns.Count - 1
                            If Not Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).Cells(1, oa).value Is Nothing Then
                                Dim TempFields As String = Nothing
                                TempFields = Globals.ThisAddIn.Application.Worksheets(Cbo_3WaySht.SelectedItem.ToString).Cells(1, oa).value
                                'Three way Fields
                                Lst_3WayFld.Items.Add(TempFields)
                                Lst_SF_3_ThdFld.Items.Add(TempFields)
                                ThdFields.Add(TempFields)
                            End If
                        Next
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                'Three Way Fields....End
                Lst_SF_3_ThdFld_SelectAll.Checked = False
                ' Toggling off then on fires CheckedChanged, so the whole new list is selected.
                Lst_SF_3_ThdFld_SelectAll.Checked = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Passes the shared primary list to SelectAll or UnSelectAll according to the box's new state;
    ''' the mode handlers uncheck the box and then check it again, so that SelectAll runs after each
    ''' refill.
    ''' </summary>
    Private Sub Lst_SF_3_PriFld_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Lst_SF_3_PriFld_SelectAll.CheckedChanged
        If Lst_SF_3_PriFld_SelectAll.Checked = True Then
            SelectAll(Lst_SF_3_PriFld)
        Else
            UnSelectAll(Lst_SF_3_PriFld)
        End If
    End Sub

    ''' <summary>
    ''' Same rule for the shared secondary list, which both secondary-sheet handlers drive with an
    ''' off-then-on toggle.
    ''' </summary>
    Private Sub Lst_SF_3_SecFld_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Lst_SF_3_SecFld_SelectAll.CheckedChanged
        If Lst_SF_3_SecFld_SelectAll.Checked = True Then
            SelectAll(Lst_SF_3_SecFld)
        Else
            UnSelectAll(Lst_SF_3_SecFld)
        End If
    End Sub

    ''' <summary>
    ''' Same rule for the shared third-field list, which both third-sheet handlers drive with an
    ''' off-then-on toggle.
    ''' </summary>
    Private Sub Lst_SF_3_ThdFld_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Lst_SF_3_ThdFld_SelectAll.CheckedChanged
        If Lst_SF_3_ThdFld_SelectAll.Checked = True Then
            SelectAll(Lst_SF_3_ThdFld)
        Else
            UnSelectAll(Lst_SF_3_ThdFld)
        End If
    End Sub


End Class
