' Lets the user pick two or more sheets, put them in order, and stack their rows into one new
' worksheet. Load fills AviSheets from AvailableSheets. The Add and Remove buttons move names
' between AviSheets and SelSheets, and Up and Down reorder SelSheets. OK queries each sheet in
' SelSheets order through GetContentFromDB123Jet and writes the results to one new worksheet.
' Option Compare Text makes the = comparisons between list items ignore case.
Option Compare Text

Public Class FrmCombineSheets
    Private Sub FrmCombineSheets_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Combine Sheets "

        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Combine Sheets "
        Else
            QuickTip = "Combine Sheets "
        End If
        Try
            Stylize(Me)


            Dim cExcel As Object
            cExcel = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            AviSheets.Items.Clear()
            ' AvailableSheets holds Jet table names ending in "$", so "Sales$" is listed as
            ' "Sales". TrimEnd drops every trailing "$", and OK adds exactly one back.
            For i As Integer = 0 To AvailableSheets.Count - 1
                Dim AblSheet As String = AvailableSheets(i)
                AblSheet = AblSheet.TrimEnd("$")
                AviSheets.Items.Add(AblSheet)
            Next

            ' All four buttons start disabled. Clicking AviSheets enables Add, and clicking
            ' SelSheets enables Remove and sets Up and Down by position.
            AddButton.Enabled = False
            RemoveButton.Enabled = False
            Up.Enabled = False
            Down.Enabled = False

        Catch ex As Exception
        End Try
    End Sub

    Private Sub RemoveButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RemoveButton.Click
        Try
            AddButton.Enabled = True
            Up.Enabled = True
            Down.Enabled = True
            ' Both branches return the selected name to AviSheets and select its first entry. When
            ' the removed name was not the last in SelSheets, selection also goes back to the top
            ' of SelSheets. An empty SelSheets throws on Items(Count - 1), and Catch ends the
            ' click silently.
            If SelSheets.SelectedItem = SelSheets.Items(SelSheets.Items.Count - 1) Then

                AddButton.Enabled = True

                AviSheets.Items.Add(SelSheets.SelectedItem)
                SelSheets.Items.Remove(SelSheets.SelectedItem)

                'Focus selected list box.
                AviSheets.Focus()

                'Select the first item from the list in the lav list box
                AviSheets.SelectedIndex = 0

                Up.Enabled = True
                Down.Enabled = True
            Else

                AviSheets.Items.Add(SelSheets.SelectedItem)
                SelSheets.Items.Remove(SelSheets.SelectedItem)

                'Focus selected list box.
                AviSheets.Focus()

                'Select the first item from the list in the lav list box
                AviSheets.SelectedIndex = 0

                SelSheets.Focus()

                SelSheets.SelectedIndex = 0
            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub AddButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddButton.Click

        Dim I As Integer
        Dim varray As New ArrayList

        Try
            RemoveButton.Enabled = True
            Up.Enabled = True
            Down.Enabled = True


            ' Checked items are moved, not the selected one; the selected item only decides which
            ' branch sets focus afterward.
            If AviSheets.SelectedItem = AviSheets.Items(AviSheets.Items.Count - 1) Then

                RemoveButton.Enabled = True


                ' Names are collected in varray first and removed in a second loop, because
                ' removing from AviSheets while reading CheckedItems would change the collection
                ' being read.
                varray.Clear()
                For I = 0 To AviSheets.CheckedItems.Count - 1
                    Dim SelList_Cls As String = AviSheets.CheckedItems(I).ToString
                    SelSheets.Items.Add(SelList_Cls)
                    varray.Add(SelList_Cls)
                Next

                Try : For I = 0 To varray.Count - 1
                        Dim OrgList_Cls As String = varray(I).ToString
                        AviSheets.Items.Remove(OrgList_Cls)
                    Next

                Catch ex As Exception
                End Try

                SelSheets.Focus()
                Up.Enabled = True
                Down.Enabled = True
            Else


                varray.Clear()
                For I = 0 To AviSheets.CheckedItems.Count - 1
                    Dim SelList_Cls As String = AviSheets.CheckedItems(I).ToString
                    SelSheets.Items.Add(SelList_Cls)
                    varray.Add(SelList_Cls)
                Next

                Try : For I = 0 To varray.Count - 1
                        Dim OrgList_Cls As String = varray(I).ToString
                        AviSheets.Items.Remove(OrgList_Cls)


                    Next
                Catch ex As Exception
                End Try


                SelSheets.Focus()
                AviSheets.Focus()
                ' If every name was moved, AviSheets is empty, so this assignment throws and the
                ' outer Catch absorbs it.
                AviSheets.SelectedIndex = 0

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Up_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Up.Click
        Try
            ' At the top, the click only resets the buttons; nothing moves.
            If SelSheets.SelectedItem = SelSheets.Items(0) Then
                Up.Enabled = False
                Down.Enabled = True

            Else

                ' The item above is copied to just below the selection, then the original is
                ' removed. For example, [A,B,C] with C selected becomes [A,B,C,B] and then
                ' [A,C,B].
                SelSheets.Items.Insert(SelSheets.SelectedIndex + 1, SelSheets.Items(SelSheets.SelectedIndex - 1))
                SelSheets.Items.RemoveAt(SelSheets.SelectedIndex - 1)

            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Down_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Down.Click
        Try

            ' At the bottom, the click only resets the buttons.
            If SelSheets.SelectedItem = SelSheets.Items(SelSheets.Items.Count - 1) Then
                Down.Enabled = False
                Up.Enabled = True
            Else


                ' Inserting at the selected index pushes the selected item down one, and its index
                ' moves with it. So SelectedIndex + 1 then points at the original of the copied
                ' item. For example, [A,B,C] with A selected becomes [B,A,B,C] and then [B,A,C].
                SelSheets.Items.Insert(SelSheets.SelectedIndex, SelSheets.Items(SelSheets.SelectedIndex + 1))
                SelSheets.Items.RemoveAt(SelSheets.SelectedIndex + 1)
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Cancel.Click
        Close()
        GC.Collect()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
        ' The help file follows the global mode flags, and the BI flag wins when both are set.
        If eCAAT_BI_SelectState = True Then
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_BI, System.Windows.Forms.HelpNavigator.Topic, "WorksheetFunctions.html#IDH_CombineSheets")

        ElseIf eCAAT_TS_SelectState = True Then
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_TS, System.Windows.Forms.HelpNavigator.Topic, "WorksheetFunctions.html#IDH_CombineSheets")
        Else
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, System.Windows.Forms.HelpNavigator.Topic, "Organise.html#IDH_CombineSheets")
        End If
    End Sub

    Private Sub AviSheets_Click(sender As Object, e As EventArgs) Handles AviSheets.Click
        AddButton.Enabled = True
    End Sub

    Private Sub SelSheets_Click(sender As Object, e As EventArgs) Handles SelSheets.Click
        RemoveButton.Enabled = True

        ' A one-item list matches the first branch, which leaves Down enabled even though
        ' Down_Click will only toggle buttons.
        If SelSheets.SelectedIndex = 0 Then
            Up.Enabled = False
            Down.Enabled = True
        ElseIf SelSheets.SelectedIndex = SelSheets.Items.Count - 1 Then

            Up.Enabled = True
            Down.Enabled = False
        Else
            Up.Enabled = True
            Down.Enabled = True
        End If

    End Sub

    Private Sub Btn_OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_OK.Click
        EmptyGlobalVariables()
        ' The option is stored as the text "True" or "False" in a shared global before any sheet
        ' is written.
        If Chk_IncludeWorksheetsInColumn.Checked = True Then
            CombineSheet_IncludeColumnStatus = "True"
        ElseIf Chk_IncludeWorksheetsInColumn.Checked = False Then

            CombineSheet_IncludeColumnStatus = "False"
        End If


        Try

            Globals.ThisAddIn.Application.ScreenUpdating = False
            GFName = "CombineSheets"
            gReFirstFld = ""
            ' With fewer than two sheets, a message is shown and the form stays open for another
            ' choice.
            If SelSheets.Items.Count > 1 Then


                ' The form closes before the loop, but the handler keeps running to the end.
                Close()
                For I As Integer = 0 To SelSheets.Items.Count - 1

                    ' The current sheet's unquoted name is held in a global while its rows are
                    ' written.
                    CombineSheet_ColName = CType(SelSheets.Items(I), String)

                    Dim SelList_Cls As String = CType(SelSheets.Items(I), String)

                    ' Names that contain a space, or begin with a digit or one of the listed
                    ' symbols, are wrapped as 'Name$'. Other names just get "$" appended. For
                    ' example, "Q1 Data" becomes ['Q1 Data$'] in the query, and "Sales" becomes
                    ' [Sales$].
                    If SelList_Cls.Contains(" ") Then

                        SelList_Cls = "'" & SelList_Cls & "$'"
                    ElseIf SelList_Cls.StartsWith("0") Or SelList_Cls.StartsWith("1") Or SelList_Cls.StartsWith("2") Or SelList_Cls.StartsWith("3") Or SelList_Cls.StartsWith("4") Or _
                   SelList_Cls.StartsWith("5") Or SelList_Cls.StartsWith("6") Or SelList_Cls.StartsWith("7") Or SelList_Cls.StartsWith("8") Or SelList_Cls.StartsWith("9") Then
                        SelList_Cls = "'" & SelList_Cls & "$'"
                    ElseIf SelList_Cls.StartsWith("@") Or SelList_Cls.StartsWith("!") Or SelList_Cls.StartsWith("#") Or SelList_Cls.StartsWith("$") Or SelList_Cls.StartsWith("%") Or _
                    SelList_Cls.StartsWith("^") Or SelList_Cls.StartsWith("&") Or SelList_Cls.StartsWith("*") Or SelList_Cls.StartsWith("`") Then

                        SelList_Cls = "'" & SelList_Cls & "$'"
                    Else
                        SelList_Cls = SelList_Cls & "$"

                    End If

                    Dim ASql As String = " Select * From " & "[" & SelList_Cls & "]"
                    Dim var As ADODB.Recordset = GetContentFromDB123Jet(s, ASql)

                    ' Only the first sheet creates the output worksheet after AVSheet and renames
                    ' it with ListOfSheetNames("CombineSheets"). Every later recordset goes
                    ' through NewSheet1, so the order of SelSheets is the order of the output.
                    If I = 0 Then
                        Dim addedSheet As Object = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

                        Dim name As String = ListOfSheetNames("CombineSheets")
                        Globals.ThisAddIn.Application.ActiveSheet.Name = name

                        GlobalVariable1.NewSheet(var)
                    ElseIf I >= 1 Then
                        NewSheet1(var)
                    End If
                Next I
                ' Columns are autofitted once, after all recordsets are written.
                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                Globals.ThisAddIn.Application.ScreenUpdating = True
            Else
                Globals.ThisAddIn.Application.ScreenUpdating = True
                MessageBox.Show("Select more than one Sheet to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

        Catch ex As Exception
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Close()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        ' The cursor reset runs after success and after a caught error, but not on the Exit Sub
        ' path for too few sheets.
        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
    End Sub
    Private Sub Btn_QuickTip_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_QuickTip.Click
        Using Quick_Tip As New Frm_TipOftheDay
            Quick_Tip.ShowDialog()
        End Using

    End Sub


    Private Sub Chk_AvlShtSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_AvlShtSelectAll.CheckedChanged
        ' The select-all box checks or clears every entry in AviSheets, and those entries are what
        ' Add moves.
        If Chk_AvlShtSelectAll.Checked = True Then
            SelectAll(AviSheets)
        ElseIf Chk_AvlShtSelectAll.Checked = False Then
            UnSelectAll(AviSheets)
        End If
    End Sub

End Class
