' Lists the one-click cleanup and analysis functions held in a menu table, lets the user narrow
' the list by panel, menu or function name, and runs the chosen one against the active Excel
' worksheet. On load the menu table is rebuilt in a local .mdb database from a workbook embedded
' in the program's resources, and the grid is filled from it. The active sheet is then read
' through the ACE OLE DB provider into shared global lists of field names by type and a row count.
' Next it is checked for a bad sheet name, empty columns, and blank or special-character headers;
' each repair reloads the globals, and a declined prompt sets CloseForm so Load closes the window.
' Running a function closes this window first, then dispatches on the function name to
' Frm_RemoveMenuFunctions, Frm_AI_Features or an inline removal of pictures and shapes. Option
' Compare Text makes the string = comparisons case-insensitive, though not the String.Contains
' calls.
Option Compare Text
Imports System.Data.OleDb
Imports WINCER_PF
Public Class Frm_OneClickFunctions
    ''' <summary>
    ''' Holds "True" only after the user declines a repair prompt; Load then closes the window.
    ''' "False" or Nothing lets it carry on.
    ''' </summary>
    Dim CloseForm As String = Nothing
    ''' <summary>
    ''' Keeps copies of the menu table. The search boxes always filter and show ds.Tables(0), the
    ''' first table ever added, normally the copy made by Load_Events; each search adds a further
    ''' copy that is not the one shown.
    ''' </summary>
    Dim ds As New DataSet
    ''' <summary>
    ''' Set by Btn_Run_Click from the fifth cell of the selected row when that cell exists;
    ''' otherwise it keeps its previous value.
    ''' </summary>
    Dim ModuleName As String = Nothing
    ''' <summary>
    ''' The balloon opened by the latest right-click on a Function cell, kept so that the next
    ''' right-click and FormClosed can dispose it.
    ''' </summary>
    Private descToolTip As ToolTip = Nothing
    ''' <summary>
    ''' Order matters here: Menu_List must exist in the database before Load_Events queries it, and
    ''' LoadGlobalVariables4OneClick must fill the global field lists before
    ''' RemovingSpecialCharctersFromColumnName, whose early exits read gCFAllFields and
    ''' gCFTotalRows. Failures in the first two steps are swallowed, so the grid can simply stay
    ''' empty while the sheet checks still run.
    ''' </summary>
    Private Sub Frm_OneClickFunctions_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Try
            Read_From_Directory_and_create_Table()
            Load_Events()
        Catch ex As Exception

        End Try
        Txt_FunctionName.Focus()
        processThread.Show("Fetching the active sheet column datatype... Please wait")
        Try
            ' Reads the saved copy of the active sheet into the shared field lists and row count.
            ' It sets CheckVal to 1 when the sheet is flagged: too many fields, unreadable
            ' columns, a missing sheet, or no usable fields.
            LoadGlobalVariables4OneClick()
            RemovingSpecialCharctersFromColumnName()
            ' CloseForm is "True" only after a declined prompt in the validation pass. BeginInvoke
            ' queues Close to run once Load has returned, instead of closing the window from
            ' inside its own Load handler.
            If CloseForm = "True" Then
                processThread.Close()
                BeginInvoke(New MethodInvoker(AddressOf Close))
                Exit Sub
            End If
            ' When CheckVal is 1 the loader has already flagged the sheet, so only the progress
            ' bar is ended. Otherwise an empty field list gets its own message and Load returns
            ' there, before reaching processThread.Close below.
            If CheckVal = 1 Then
                GlobalVariable1.EndProgressBar()
            Else
                CheckVal = 0
                GlobalVariable1.EndProgressBar()
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Exit Sub
                End If
            End If
        Catch ex As Exception

        End Try
        processThread.Close()
    End Sub
    ''' <summary>
    ''' Runs on every cell paint, so the filter extender's text stays hidden even after the extender
    ''' is attached to the grid again.
    ''' </summary>
    Private Sub DGVResults1_CellPainting(sender As System.Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DGVResults1.CellPainting
        DataGridFilterExtender1.FilterTextVisible = False
    End Sub

    ''' <summary>
    ''' The search handlers detach the extender before rebinding the grid; it is attached again here
    ''' once the new data source has finished binding.
    ''' </summary>
    Private Sub DGVResults1_DataBindingComplete(sender As Object, e As Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DGVResults1.DataBindingComplete
        DataGridFilterExtender1.DataGridView = DGVResults1
    End Sub
    ''' <summary>
    ''' Rebuilds Menu_List in the local .mdb from a workbook embedded in the resources. The steps
    ''' are: write the workbook out fresh, drop the old table, copy the sheet into a new table with
    ''' SELECT ... INTO, then delete the workbook whether or not the copy worked. The drop must come
    ''' first because SELECT ... INTO cannot create a table that already exists. A failed drop, as
    ''' when the table is absent, is ignored.
    ''' </summary>
    Private Sub Read_From_Directory_and_create_Table()
        Try
            Try
                Try
                    ' Deleting first means the file written below comes from the current resource.
                    ' If the delete throws, for instance because the file is held open, the catch
                    ' tries the delete and the write once more, and a second failure is swallowed
                    ' by the outer Try.
                    System.IO.File.Delete(pfFolderPath & "\PRISAREX\eCAAT\OneClick_FunctionsList.xlsx")
                    If System.IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\OneClick_FunctionsList.xlsx") = False Then
                        GlobalFunctions.SavefromResources(pfFolderPath & "\PRISAREX\eCAAT\OneClick_FunctionsList.xlsx", My.Resources.OneClick_FunctionsList)
                    End If
                Catch ex As Exception
                    System.IO.File.Delete(pfFolderPath & "\PRISAREX\eCAAT\OneClick_FunctionsList.xlsx")
                    GlobalFunctions.SavefromResources(pfFolderPath & "\PRISAREX\eCAAT\OneClick_FunctionsList.xlsx", My.Resources.OneClick_FunctionsList)
                End Try
            Catch ex As Exception

            End Try
            Try
                Drop_Table_Menu_List()
            Catch ex As Exception

            End Try
            ' The connection string and the target database in the query name their files by fixed
            ' absolute paths rather than through pfFolderPath. This import therefore reads the
            ' workbook written above only while pfFolderPath is that same root folder.
            Dim oledbconn As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\OneClick_FunctionsList.xlsx;Extended Properties=""Excel 12.0;HDR=Yes;""")
            Using oledbconn
                Using objCmd As New OleDbCommand
                    objCmd.Connection = oledbconn
                    ' With an external database clause, one SELECT ... INTO lets the ACE provider
                    ' copy the sheet's seven columns straight into a new table in the .mdb.
                    ' HDR=Yes makes it take the first sheet row as the column names.
                    objCmd.CommandText = "Select [ID],[Panel],[Menu],[Function],[Plan],[Status],[ToolTip] Into [MS Access;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Menu_List] from [eCAAT$] "
                    If oledbconn.State = System.Data.ConnectionState.Open Then
                        oledbconn.Close()
                    End If
                    oledbconn.Open()
                    objCmd.ExecuteNonQuery()
                End Using
            End Using
            ' The extracted workbook is removed on both the success and the failure path, so it
            ' exists on disk only during the import.
            System.IO.File.Delete(pfFolderPath & "\PRISAREX\eCAAT\OneClick_FunctionsList.xlsx")
        Catch ex As Exception
            System.IO.File.Delete(pfFolderPath & "\PRISAREX\eCAAT\OneClick_FunctionsList.xlsx")
        End Try
    End Sub
    ''' <summary>
    ''' Fills the grid with the enabled Menu_List rows for the plan named in the query, sorted by
    ''' ID, and stores a copy in ds for the search boxes to filter. Any failure is only written to
    ''' the console, which leaves the grid empty.
    ''' </summary>
    Public Sub Load_Events()
        ' The filter extender is detached before the data source changes; DataBindingComplete
        ' attaches it again.
        DataGridFilterExtender1.DataGridView = Nothing
        Me.Cursor = Cursors.Default
        Dim dTable As New DataTable
        Dim sql As String
        Dim objCmd As New OleDbCommand
        Dim mconn As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Try
            mconn.Open()
            sql = Nothing
            ' Only rows whose status is 1 are listed. The query selects exactly four columns, so
            ' grid cells 0 to 3 are Panel, Menu, Function and ToolTip. The click, tooltip and
            ' formatting handlers all rely on these indices.
            sql = "Select [Panel],[Menu],[Function],[ToolTip] From Menu_List Where Plan = 'AI Features' and status = 1 Order By ID"
            Dim Adp As OleDbDataAdapter
            Adp = New OleDbDataAdapter(sql, mconn)
            Adp.Fill(dTable)
            ' At load the grid is bound straight to dTable; only the search handlers bind to the
            ' DefaultView of ds.Tables(0).
            DGVResults1.DataSource = dTable
            Try
                ' The copy keeps the grid's table and the filtered table as separate objects. If
                ' Add fails, the grid still shows data while ds stays empty; a later search then
                ' finds no table 0, and its Try swallows the error.
                ds.Tables.Add(dTable.Copy())
            Catch ex As Exception

            End Try
            Try
                ' Columns are found by the names from the query. The ToolTip column is hidden but
                ' still bound, so its text stays available to the right-click balloon.
                DGVResults1.Columns("Panel").Width = 150
                DGVResults1.Columns("Menu").Width = 200
                DGVResults1.Columns("Function").Width = 315
                DGVResults1.Columns("ToolTip").Visible = False
            Catch ex As Exception

            End Try
            mconn.Close()
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            mconn.Dispose()
        End Try
    End Sub

    Private Function Load_Functions_Query() As String
        Dim sql As String = Nothing
        If Globals.Ribbons.Ribbon1.eCAATEnt.Visible = True Then
            sql = "Select [Panel],[Menu],[Function],[ToolTip] From Menu_List Where Plan = 'AI Features' and status = 1 Order By ID"
            Load_Functions_Query = sql
        Else
            Load_Functions_Query = sql
        End If
    End Function


    ''' <summary>
    ''' A double-click runs the selected row's function along the same path as the Run button,
    ''' without the ModuleName lookup. With several rows selected, only the values of the last row
    ''' visited by the loop survive.
    ''' </summary>
    Private Sub DGVResults1_CellDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVResults1.CellDoubleClick
        STartProgressBar()
        Dim MName As String = Nothing
        Dim FName As String = Nothing
        For Each row As DataGridViewRow In DGVResults1.SelectedRows
            ' Cell 1 is Menu and cell 2 is Function, so MName holds the function name that decides
            ' the dispatch and FName holds the menu name.
            FName = row.Cells(1).Value.ToString
            MName = row.Cells(2).Value.ToString
        Next
        ' In Visual Basic an empty string equals Nothing. A selected row whose Function cell is
        ' blank, or DBNull, which ToString turns into an empty string, is therefore treated the
        ' same as no selection.
        If MName = Nothing Then
            EndProgressBar()
            MessageBox.Show("Please select a function to Run", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            ' TrimEnd lets a value with trailing spaces, such as "Classify  ", match its branch;
            ' leading spaces are kept, and such a name matches no branch.
            Open_Form_Based_on_Function_Name(MName.TrimEnd(), FName)
            EndProgressBar()
        End If
    End Sub

    ''' <summary>
    ''' Works like the double-click handler and also records the selected row's fifth cell as
    ''' ModuleName.
    ''' </summary>
    Private Sub Btn_Run_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Run.Click
        STartProgressBar()
        Dim MName As String = Nothing
        Dim FName As String = Nothing
        Dim ModName As String = Nothing
        For Each row As DataGridViewRow In DGVResults1.SelectedRows
            FName = row.Cells(1).Value.ToString
            MName = row.Cells(2).Value.ToString
            Try
                ' With the four columns the query returns, index 4 is past the last cell. The
                ' exception is swallowed and ModuleName keeps its earlier value.
                ModName = row.Cells(4).Value.ToString
                ModuleName = ModName
            Catch ex As Exception

            End Try
        Next
        If MName = Nothing Then
            EndProgressBar()
            MessageBox.Show("Please select a function to Run", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            Open_Form_Based_on_Function_Name(MName.TrimEnd(), FName)
            EndProgressBar()
        End If
    End Sub
    ''' <summary>
    ''' Closes this window first, then runs the routine named by Form_Name. The comparison is
    ''' case-insensitive under Option Compare Text, so "classify" selects the Classify branch. The
    ''' text and space cleanups and the image removal ask for confirmation because they cannot be
    ''' undone. The empty row and column removal and each Frm_AI_Features call run without a prompt.
    ''' A name that matches no branch does nothing beyond the close.
    ''' </summary>
    Private Sub Open_Form_Based_on_Function_Name(ByVal Form_Name As String, ByVal Menu_Name As String)
        Me.Close()
        ' The progress bar started by the caller is ended before any confirmation prompt appears;
        ' the caller ends it again after this method returns.
        EndProgressBar()
        If Form_Name = "Non-Alphabetic Characters" Then
            ' The same Yes/No prompt guards each of the eight text and space cleanups below. No
            ' returns without calling anything, and since the window is already closed nothing
            ' else happens.
            Dim answer = MessageBox.Show("Undo operation is not possible for this function. Do you want to continue. " & vbNewLine & " Click ""Yes"" to continue." & vbNewLine & " Click ""No"" exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If answer = DialogResult.Yes Then
                ' Each confirmed cleanup creates a new Frm_RemoveMenuFunctions and calls one of
                ' its methods directly; the form is not shown here.
                Dim Obj As New Frm_RemoveMenuFunctions
                Obj.Remove_NonAlphaCharacters()
            ElseIf answer = DialogResult.No Then
                Exit Sub
            End If
        ElseIf Form_Name = "Non-Numeric Characters" Then
            Dim answer = MessageBox.Show("Undo operation is not possible for this function. Do you want to continue. " & vbNewLine & " Click ""Yes"" to continue." & vbNewLine & " Click ""No"" exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If answer = DialogResult.Yes Then
                Dim Obj As New Frm_RemoveMenuFunctions
                Obj.Remove_NonNumericCharacters()
            ElseIf answer = DialogResult.No Then
                Exit Sub
            End If
        ElseIf Form_Name = "Non-AlphaNumeric Characters" Then
            Dim answer = MessageBox.Show("Undo operation is not possible for this function. Do you want to continue. " & vbNewLine & " Click ""Yes"" to continue." & vbNewLine & " Click ""No"" exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If answer = DialogResult.Yes Then
                Dim Obj As New Frm_RemoveMenuFunctions
                Obj.Remove_NonAlphaNumericCharacters()
            ElseIf answer = DialogResult.No Then
                Exit Sub
            End If
        ElseIf Form_Name = "Multiple Spaces" Then
            Dim answer = MessageBox.Show("Undo operation is not possible for this function. Do you want to continue. " & vbNewLine & " Click ""Yes"" to continue." & vbNewLine & " Click ""No"" exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If answer = DialogResult.Yes Then
                Dim Obj As New Frm_RemoveMenuFunctions
                Obj.Remove_MultipleSpaces()
            ElseIf answer = DialogResult.No Then
                Exit Sub
            End If
        ElseIf Form_Name = "All Spaces" Then
            Dim answer = MessageBox.Show("Undo operation is not possible for this function. Do you want to continue. " & vbNewLine & " Click ""Yes"" to continue." & vbNewLine & " Click ""No"" exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If answer = DialogResult.Yes Then
                Dim Obj As New Frm_RemoveMenuFunctions
                Obj.Remove_AllSpaces()
            ElseIf answer = DialogResult.No Then
                Exit Sub
            End If
        ElseIf Form_Name = "Indent/Leading Spaces" Then
            Dim answer = MessageBox.Show("Undo operation is not possible for this function. Do you want to continue. " & vbNewLine & " Click ""Yes"" to continue." & vbNewLine & " Click ""No"" exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If answer = DialogResult.Yes Then
                Dim Obj As New Frm_RemoveMenuFunctions
                Obj.Remove_LeadingSpaces()
            ElseIf answer = DialogResult.No Then
                Exit Sub
            End If
        ElseIf Form_Name = "Trailing Spaces" Then
            Dim answer = MessageBox.Show("Undo operation is not possible for this function. Do you want to continue. " & vbNewLine & " Click ""Yes"" to continue." & vbNewLine & " Click ""No"" exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If answer = DialogResult.Yes Then
                Dim Obj As New Frm_RemoveMenuFunctions
                Obj.Remove_TrailingSpaces()
            ElseIf answer = DialogResult.No Then
                Exit Sub
            End If
        ElseIf Form_Name = "Leading and Trailing Spaces" Then
            Dim answer = MessageBox.Show("Undo operation is not possible for this function. Do you want to continue. " & vbNewLine & " Click ""Yes"" to continue." & vbNewLine & " Click ""No"" exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If answer = DialogResult.Yes Then
                Dim Obj As New Frm_RemoveMenuFunctions
                Obj.Remove_LeadingTrailingSpaces()
            ElseIf answer = DialogResult.No Then
                Exit Sub
            End If
        ElseIf Form_Name = "Objects / Images" Then
            ' Removes pictures, then shapes, then OLE objects and drawing objects from the active
            ' sheet, and saves the workbook.
            Try
                Dim answer = MessageBox.Show("Undo operation is not possible for this function. Do you want to continue. " & vbNewLine & " Click ""Yes"" to continue." & vbNewLine & " Click ""No"" exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                If answer = DialogResult.Yes Then
                    Try
                        Dim objImage
                        ' These late-bound loops walk the active sheet's collections. If any
                        ' delete throws, the inner catch skips every deletion after it.
                        For Each objImage In Globals.ThisAddIn.Application.ActiveSheet.Pictures
                            objImage.Delete
                        Next objImage

                        Dim objSh
                        For Each objSh In Globals.ThisAddIn.Application.ActiveSheet.Shapes
                            objSh.Delete
                        Next objSh
                        Globals.ThisAddIn.Application.ActiveSheet.OLEObjects.delete
                        Globals.ThisAddIn.Application.ActiveSheet.DrawingObjects.Delete
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Catch ex As Exception
                    End Try
                    ' This Save runs even when the inner Try stopped part way, so a partly cleaned
                    ' sheet is still written to disk.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                ElseIf answer = DialogResult.No Then
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
        ElseIf Form_Name = "Empty/ Blank Row(s) And Column(s)" Then
            Dim obj As New Frm_RemoveMenuFunctions
            obj.Remove_EmptyBlankRowsAndColumns()
        ElseIf Form_Name = "Classify" Then
            ' Each of these branches creates a new Frm_AI_Features and calls a single method on it
            ' without showing the form here.
            Dim obj As New Frm_AI_Features
            obj.PerformClassifyDirectly()
        ElseIf Form_Name = "By Group" Then
            Dim obj As New Frm_AI_Features
            obj.SplitSheet_ByGroup()
        ElseIf Form_Name = "By Date" Then
            Dim obj As New Frm_AI_Features
            obj.SplitSheet_ByDate()
        ElseIf Form_Name = "Identify Duplicates" Then
            Dim obj As New Frm_AI_Features
            obj.PerformIdentifyDuplicates()
        ElseIf Form_Name = "Identify Uniques" Then
            Dim obj As New Frm_AI_Features
            obj.PerformIdentifyUniques()
        ElseIf Form_Name = "Remove Duplicates" Then
            Dim obj As New Frm_AI_Features
            obj.PerformRemoveDuplicateDirectly()
        ElseIf Form_Name = "Format" Then
            Dim obj As New Frm_AI_Features
            obj.Identify_Format()
        ElseIf Form_Name = "Numeric Sequence" Then
            Dim obj As New Frm_AI_Features
            obj.NumericSequenceOneClick()
        End If
    End Sub
    Private Sub Btn_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Removes Menu_List so that Read_From_Directory_and_create_Table can create it again. It
    ''' throws when the table does not exist, which the caller ignores.
    ''' </summary>
    Private Sub Drop_Table_Menu_List()
        Dim sql As String = Nothing
        Using cn As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            cn.Open()
            sql = Nothing
            sql = "Drop Table [Menu_List]"
            Using cmd As New OleDb.OleDbCommand(sql, cn)
                cmd.ExecuteNonQuery()
            End Using
            cn.Close()
        End Using
    End Sub
    Private Sub DGVResults1_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DGVResults1.CellFormatting
        ' Looking for Tooltip Text at the specific cell.
        Try
            ' RowIndex -1 is the header row, so only data cells of the Function column (index 2)
            ' get the hint.
            If (Not e.RowIndex = -1) And e.ColumnIndex = 2 Then
                ' Looking up the text, adding as a Tooltip
                Dim cell As DataGridViewCell = DGVResults1.Rows(e.RowIndex).Cells(e.ColumnIndex)
                cell.ToolTipText = "Right click to view the description."
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Despite its name, this handles CellMouseUp. Releasing the right button on a Function cell
    ''' shows that row's hidden ToolTip text in a balloon about 30 pixels above the cell for three
    ''' seconds. The previous balloon is disposed first, so only one is alive at a time.
    ''' </summary>
    Private Sub DGVResults1_CellMouseEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGVResults1.CellMouseUp
        Try
            If e.Button = MouseButtons.Right Then
                If (Not e.RowIndex = -1) And e.ColumnIndex = 2 Then
                    ' Create ToolTip
                    If descToolTip IsNot Nothing Then descToolTip.Dispose()
                    Dim toolTip1 As New ToolTip()
                    descToolTip = toolTip1
                    ' Remove ToolTip from control
                    toolTip1.SetToolTip(Panel1, "")
                    ' Open ToolTip
                    toolTip1.UseFading = True
                    toolTip1.UseAnimation = True
                    toolTip1.IsBalloon = True
                    toolTip1.ShowAlways = True
                    ' These delays govern hover tooltips; the explicit Show below passes its own
                    ' 3000 ms duration, which sets how long this balloon stays.
                    toolTip1.AutoPopDelay = 1000
                    toolTip1.InitialDelay = 500
                    toolTip1.ReshowDelay = 1000

                    ' Setup and find cell
                    Dim ToolPos As System.Drawing.Rectangle = DGVResults1.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False)

                    ' Get cell location
                    Dim pt As System.Drawing.Point = ToolPos.Location

                    ' Position Tooltip
                    pt.Offset(0, -30)

                    ' The text comes from cell 3 of the clicked row, the hidden ToolTip column, so
                    ' the column order of the query must stay as it is.
                    Call toolTip1.Show(CStr(DGVResults1.Rows(e.RowIndex).Cells(3).Value), Panel1, pt, 3000)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Works on a fresh ToolTip rather than on descToolTip. A balloon already shown by a
    ''' right-click is left to its duration or to the next right-click.
    ''' </summary>
    Private Sub DGVResults1_CellMouseLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVResults1.CellMouseLeave
        Dim toolTip1 As New ToolTip()
        toolTip1.SetToolTip(Panel1, "")
        toolTip1.Dispose()
    End Sub

    ''' <summary>
    ''' Each search box queries the database again and rebinds the grid. The grid is unbound and its
    ''' rows and columns are cleared first, so its columns are built anew from the view bound below.
    ''' </summary>
    Private Sub Txt_PanelName_TextChanged(sender As System.Object, e As System.EventArgs) Handles Txt_PanelName.TextChanged
        Try
            DataGridFilterExtender1.DataGridView = Nothing
            DGVResults1.DataSource = Nothing
            Try
                DGVResults1.Refresh()
            Catch ex As Exception
            End Try
            Try
                DGVResults1.Rows.Clear()
            Catch ex As Exception
            End Try
            Try
                DGVResults1.Columns.Clear()
            Catch ex As Exception
            End Try
            Me.Cursor = Cursors.Default
            Dim dTable As New DataTable()
            Dim sql As String = Nothing
            Dim objCmd As New OleDbCommand
            Dim mconn As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Try
                mconn.Open()
                sql = Nothing
                sql = "Select [Panel],[Menu],[Function],[ToolTip] From Menu_List Where Plan = 'AI Features' and status = 1 Order By ID"
                Dim adp As Data.OleDb.OleDbDataAdapter
                adp = New OleDbDataAdapter(sql, mconn)
                adp.Fill(dTable)
                Try
                    ' Although a new table was just read, the view bound below comes from
                    ' ds.Tables(0), the first table added to ds; the copy added here only grows
                    ' the set.
                    ds.Tables.Add(dTable.Copy())
                    ' Single quotes are doubled so the text cannot end the filter string early.
                    ' For example, O'Neil becomes Panel like '%O''Neil%'. The characters [ ] * %
                    ' are put in brackets so that they match as typed. Empty text gives '%%',
                    ' which keeps every non-null row. Each box replaces the whole RowFilter, so
                    ' only the box edited last applies.
                    ds.Tables(0).DefaultView.RowFilter = "Panel like '%" & Frm_Search_and_Run_eCAAT_BI_TS.EscapeFilterValue(Txt_PanelName.Text) & "%'"
                    ' Binding to the view rather than to the table is what makes the RowFilter
                    ' take effect in the grid.
                    DGVResults1.DataSource = ds.Tables(0).DefaultView
                Catch ex As Exception
                End Try
                Try
                    ' Search results use narrower Panel and Menu columns and a wider Function
                    ' column than the 150, 200 and 315 layout set at load.
                    DGVResults1.Columns("Panel").Width = 100
                    DGVResults1.Columns("Menu").Width = 150
                    DGVResults1.Columns("Function").Width = 360
                    DGVResults1.Columns("ToolTip").Visible = False
                Catch ex As Exception
                End Try
                mconn.Close()
            Catch ex As Exception
                Console.WriteLine(ex.Message)
                mconn.Dispose()
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same sequence as the panel search, but filters on the Menu column with the same
    ''' escaping.
    ''' </summary>
    Private Sub Txt_MenuName_TextChanged(sender As Object, e As System.EventArgs) Handles Txt_MenuName.TextChanged
        DataGridFilterExtender1.DataGridView = Nothing
        DGVResults1.DataSource = Nothing
        Try
            DGVResults1.Refresh()
        Catch ex As Exception
        End Try
        Try
            DGVResults1.Rows.Clear()
        Catch ex As Exception
        End Try
        Try
            DGVResults1.Columns.Clear()
        Catch ex As Exception
        End Try
        Me.Cursor = Cursors.Default
        Dim dTable As New DataTable()
        Dim sql As String = Nothing
        Dim objCmd As New OleDbCommand
        Dim mconn As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Try
            mconn.Open()
            sql = Nothing
            sql = "Select [Panel],[Menu],[Function],[ToolTip] From Menu_List Where Plan = 'AI Features' and status = 1 Order By ID"
            Dim adp As Data.OleDb.OleDbDataAdapter
            adp = New OleDbDataAdapter(sql, mconn)
            adp.Fill(dTable)
            Try
                ds.Tables.Add(dTable.Copy())
                ' Typing Spa gives Menu like '%Spa%', which keeps every row whose Menu contains
                ' Spa anywhere. DataTable comparisons are case-insensitive by default, so spa
                ' matches as well. The filter replaces whatever the other two boxes had set.
                ds.Tables(0).DefaultView.RowFilter = "Menu like '%" & Frm_Search_and_Run_eCAAT_BI_TS.EscapeFilterValue(Txt_MenuName.Text) & "%'"
                DGVResults1.DataSource = ds.Tables(0).DefaultView
            Catch ex As Exception
            End Try
            Try
                DGVResults1.Columns("Panel").Width = 100
                DGVResults1.Columns("Menu").Width = 150
                DGVResults1.Columns("Function").Width = 360
                DGVResults1.Columns("ToolTip").Visible = False
            Catch ex As Exception
            End Try
            mconn.Close()
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            mconn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Filters on the Function column. This box gets the focus when the form loads.
    ''' </summary>
    Private Sub Txt_FunctionName_TextChanged(sender As Object, e As System.EventArgs) Handles Txt_FunctionName.TextChanged
        DataGridFilterExtender1.DataGridView = Nothing
        DGVResults1.DataSource = Nothing
        Try
            DGVResults1.Refresh()
        Catch ex As Exception
        End Try
        Try
            DGVResults1.Rows.Clear()
        Catch ex As Exception
        End Try
        Try
            DGVResults1.Columns.Clear()
        Catch ex As Exception
        End Try
        Me.Cursor = Cursors.Default
        Dim dTable As New DataTable()
        Dim sql As String = Nothing
        Dim objCmd As New OleDbCommand
        Dim mconn As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Try
            mconn.Open()
            sql = Nothing
            sql = "Select [Panel],[Menu],[Function],[ToolTip] From Menu_List Where Plan = 'AI Features' and status = 1 Order By ID"
            Dim adp As Data.OleDb.OleDbDataAdapter
            adp = New OleDbDataAdapter(sql, mconn)
            adp.Fill(dTable)
            Try
                ds.Tables.Add(dTable.Copy())
                ' A row is kept when its Function value contains the typed text anywhere; for
                ' example, Spaces keeps both "All Spaces" and "Trailing Spaces" when both are
                ' listed.
                ds.Tables(0).DefaultView.RowFilter = "Function like '%" & Frm_Search_and_Run_eCAAT_BI_TS.EscapeFilterValue(Txt_FunctionName.Text) & "%'"
                DGVResults1.DataSource = ds.Tables(0).DefaultView
            Catch ex As Exception
            End Try
            Try
                DGVResults1.Columns("Panel").Width = 100
                DGVResults1.Columns("Menu").Width = 150
                DGVResults1.Columns("Function").Width = 360
                DGVResults1.Columns("ToolTip").Visible = False
            Catch ex As Exception
            End Try
            mconn.Close()
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            mconn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Flips the value in the last grid column when a cell of that column is clicked: a value equal
    ''' to True becomes False, and otherwise it is set to True.
    ''' </summary>
    Private Sub DGVResults1_CellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVResults1.CellClick
        If DGVResults1.CurrentCell.ColumnIndex = DGVResults1.Columns.Count - 1 Then
            If DGVResults1.Rows(DGVResults1.CurrentCell.RowIndex).Cells(DGVResults1.CurrentCell.ColumnIndex).Value = True Then
                DGVResults1.Rows(DGVResults1.CurrentCell.RowIndex).Cells(DGVResults1.CurrentCell.ColumnIndex).Value = False
            Else
                DGVResults1.Rows(DGVResults1.CurrentCell.RowIndex).Cells(DGVResults1.CurrentCell.ColumnIndex).Value = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checks the active sheet in stages and offers to repair each problem. The stages are: a sheet
    ''' name with special characters; empty columns or headers with characters other than letters,
    ''' digits, underscore and space; blank header cells; headers with special characters. Any
    ''' repair sets rCheckScheduleProcedure to "Yes", which makes Final reload the global lists.
    ''' Declining a prompt sets CloseForm to "True" and returns at once. A failure inside a stage is
    ''' swallowed, and the next stage still runs.
    ''' </summary>
    Private Sub RemovingSpecialCharctersFromColumnName()
        Dim rCheckScheduleProcedure As String = "No"
        Try
            Dim sheetname As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            If (sheetname.Contains("~") = True) Or (sheetname.Contains("`") = True) Or (sheetname.Contains("!") = True) Or (sheetname.Contains("@") = True) Or (sheetname.Contains("#") = True) Or (sheetname.Contains("$") = True) Or (sheetname.Contains("%") = True) Or (sheetname.Contains("^") = True) Or (sheetname.Contains("&") = True) Or (sheetname.Contains("*") = True) Or (sheetname.Contains("(") = True) Or (sheetname.Contains(")") = True) Or (sheetname.Contains("-") = True) Or (sheetname.Contains("+") = True) Or (sheetname.Contains("=") = True) Or (sheetname.Contains("{") = True) Or (sheetname.Contains("}") = True) Or (sheetname.Contains("\") = True) Or (sheetname.Contains(";") = True) Or (sheetname.Contains(":") = True) Or (sheetname.Contains("'") = True) Or (sheetname.Contains("<") = True) Or (sheetname.Contains(">") = True) Or (sheetname.Contains("/") = True) Or (sheetname.Contains("?") = True) Or (sheetname.Contains(".") = True) Or (sheetname.Contains(",") = True) Then
                Dim result As Object = MessageBox.Show("Selected worksheet is having special characters. Do you want to remove special characters?" + vbCr + vbLf + " Click Yes to remove " + vbCr + vbLf + " Click No to exit", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk)
                If result = DialogResult.Yes Then
                    Try
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Dim sheetName1 As String = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet.Name.ToString()
                        ' Keeps only ASCII letters, digits and underscore, so "Q1-Sales (East)"
                        ' becomes "Q1SalesEast". Space is not in the trigger list, so "My Sheet"
                        ' passes the check; but once a listed character triggers the rename,
                        ' spaces go too, and "My Sheet-1" becomes "MySheet1". A name made only of
                        ' removed characters becomes empty, Excel rejects that name, and the catch
                        ' leaves the old one.
                        Dim cleanString As String = System.Text.RegularExpressions.Regex.Replace(sheetName1, "[^A-Za-z0-9_]", "")
                        Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet.Name = cleanString
                    Catch ex As Exception

                    End Try
                    rCheckScheduleProcedure = "Yes"
                    ' After a rename the column stages are skipped entirely, and Final reloads the
                    ' global lists for the renamed sheet.
                    GoTo Final
                ElseIf result = DialogResult.No Then
                    CloseForm = "True"
                    Exit Sub
                End If
            End If
        Catch ex As Exception
        End Try
        ' These exits leave CloseForm as it was, so Load carries on. A sheet whose only field is
        ' f1, the name the provider gives an unnamed first column, or a sheet with no data rows
        ' gets no further checks and no reload.
        If gCFAllFields.Count = 1 And LCase(gCFAllFields(0).ToString()) = "f1" Then
            Exit Sub
        ElseIf gCFTotalRows = 0 Then
            Exit Sub
        End If
        CloseForm = "False"
        ' From here on CloseForm is "False", which lets Load carry on unless a later prompt is
        ' declined.
        processThread.Show("Validating Column Names and Identifying Column Data Types...Please Wait")


        Dim rCheck As String = "No"
        '*********************************** Check Empty Column ***********************************'
        Try
            ' Walks from the last used column back to the first; CountA over a whole column is 0
            ' only when the column holds nothing. The first empty one found jumps straight to the
            ' prompt, so the header scan below is skipped.
            Dim UsedcolumnCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            ' check that the column contains no values
            For counterColumn As Integer = UsedcolumnCount To 1 Step -1
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(counterColumn)) = 0 Then
                    rCheck = "Yes"
                    GoTo RemoveEmptyRows1
                End If
            Next
        Catch ex As Exception
        End Try
        '*********************************** Check Column Names for Special Characters ***********************************'
        Try
            Dim columncount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            For i As Integer = 0 To columncount - 1
                Dim cValue As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i + 1).Value
                If cValue <> Nothing Then

                    'Check For Special Characters
                    Dim RegularExpressionNumericChar As New System.Text.RegularExpressions.Regex("[^A-Za-z0-9_ ]")
                    Dim IsMatchNonNumericCharResult As Boolean = RegularExpressionNumericChar.IsMatch(cValue)
                    If IsMatchNonNumericCharResult = ("True") Then
                        rCheck = "Yes"
                        Exit For
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
' One prompt covers both the empty-column and the header findings. Yes runs the three repairs in a
' fixed order: empty columns, then header names, then empty rows. It then shows the progress
' window again.
RemoveEmptyRows1:
        Try
            If rCheck = "Yes" Then
                GlobalVariable1.EndProgressBar()
                Dim answer As Object = MessageBox.Show("Selected worksheet is having empty columns/rows/special characters. Do you want to remove empty columns/rows/special characters?" + vbCr + vbLf + " Click Yes to remove " + vbCr + vbLf + " Click No to exit", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk)
                If answer = DialogResult.Yes Then
                    GlobalVariable1.RemoveEmptyColumns()
                    GlobalVariable1.HarmoniseColumnName()
                    GlobalVariable1.RemoveEmptyRows()
                    rCheckScheduleProcedure = "Yes"
                    processThread.Show("Validating Column Names and Identifying Column Data Types...Please Wait")
                ElseIf answer = DialogResult.No Then
                    CloseForm = "True"
                    Exit Sub
                End If
            End If
        Catch ex As Exception
        End Try
        '*********************************** Check Empty Rows ***********************************'
        Try
            ' Works out whether the header row has all, some or none of its cells empty, across
            ' the used-range column count.
            Dim sh As String = Nothing
            Dim rCheckSpecialCharinColName As String = "No"
            Dim rTopRowNullCheck As String = "No"
            Dim columncount As Object = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            ' sh ends as "FullEmpty" only when every header cell is empty. The first empty cell
            ' sets it while sh is still Nothing, any filled cell sets "SomeEmpty", and later empty
            ' cells do not change that. For headers A, blank, C it ends as "SomeEmpty", and the
            ' second loop then finds column 2 blank.
            For last As Object = 1 To columncount Step 1
                If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, last).Value Is Nothing Then
                    If sh Is Nothing Then sh = "FullEmpty"
                Else
                    sh = "SomeEmpty"
                End If
            Next
            If sh = "FullEmpty" Then
                rTopRowNullCheck = "Yes"
            Else
                ' Runs only when at least one header is filled, and the first blank header flags
                ' the row. With every header filled, no prompt is shown.
                For last1 As Object = 1 To columncount Step 1
                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, last1).Value Is Nothing Then
                        rTopRowNullCheck = "Yes"
                        sh = "SomeEmpty"
                        Exit For
                    End If
                Next
            End If
            If rTopRowNullCheck = "Yes" Then
                GlobalVariable1.EndProgressBar()
                Dim result As Object
                Try
                    If sh = "FullEmpty" Then
                        result = MessageBox.Show("First row doesn't have column name. Do you want to add column names?" + vbCr + vbLf + " Click Yes to add column names " + vbCr + vbLf + " Click No to Remove Top 'X' Rows" + vbCr + vbLf + " Click Cancel to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Asterisk)
                    Else
                        result = MessageBox.Show("Some of the columns in the first row don't have column name. Do you want to add column names?" + vbCr + vbLf + " Click Yes to add column names " + vbCr + vbLf + " Click No to Remove Top 'X' Rows" + vbCr + vbLf + " Click Cancel to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Asterisk)
                    End If

                    ' Yes fills the blank headers through AddingColumnName, and No deletes a
                    ' number of top rows that the user types. Cancel, or closing the box, sets
                    ' CloseForm.
                    If result = DialogResult.Yes Then
                        processThread.Show("Adding column names...Please Wait")
                        GlobalVariable1.AddingColumnName()
                        GlobalVariable1.EndProgressBar()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        rCheckScheduleProcedure = "Yes"
                    ElseIf result = DialogResult.No Then
                        Try
                            Dim otop As String = Nothing
                            ' The input box starts at 0, and entering 0 shows a message and
                            ' returns before Final, so no reload happens. Text that is not a
                            ' number, or Cancel, which returns an empty string, makes CInt throw.
                            ' That check is then skipped by its own catch, the CInt below throws
                            ' again and no rows are deleted, yet the step is still marked as a
                            ' repair.
                            otop = InputBox("Enter the Top 'X' Rows to Delete.", Title:="Delete Top 'X' Rows", DefaultResponse:=0)
                            Try
                                If CInt(otop) = 0 Then
                                    MessageBox.Show("Please enter top 'x' rows to delete.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                                    Exit Sub
                                End If
                            Catch ex As Exception
                            End Try
                            ' Alerts are turned off so Excel deletes rows without asking. Alerts
                            ' and screen updating are turned back on after the Try, even when the
                            ' deletion fails.
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            processThread.Show("Deleting Specified Top 'X' rows...Please Wait")
                            Dim x As Integer = CInt(otop)
                            ' Deleting from row X up to row 1 means each row number still points
                            ' at its original row when the loop reaches it; for X = 3, rows 3, 2
                            ' and 1 are removed.
                            For row As Integer = x To 1 Step -1
                                Globals.ThisAddIn.Application.ActiveSheet.Rows(row).EntireRow.Delete()
                            Next
                        Catch ex As Exception
                        End Try
                        GlobalVariable1.EndProgressBar()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        rCheckScheduleProcedure = "Yes"
                    Else
                        CloseForm = "True"
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Exit Sub
                    End If

                Catch ex As Exception

                End Try
            End If

            '*********************************** Remove Special Characters From Columm ***********************************'
            For last As Object = 1 To columncount Step 1
                ' This list leaves out space and underscore, like the sheet-name check. It runs on
                ' the header row as it stands after the repairs above.
                If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, last).Value IsNot Nothing Then
                    Dim cellValue As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, last).Value
                    If (cellValue.Contains("~") = True) Or (cellValue.Contains("`") = True) Or (cellValue.Contains("!") = True) Or (cellValue.Contains("@") = True) Or (cellValue.Contains("#") = True) Or (cellValue.Contains("$") = True) Or (cellValue.Contains("%") = True) Or (cellValue.Contains("^") = True) Or (cellValue.Contains("&") = True) Or (cellValue.Contains("*") = True) Or (cellValue.Contains("(") = True) Or (cellValue.Contains(")") = True) Or (cellValue.Contains("-") = True) Or (cellValue.Contains("+") = True) Or (cellValue.Contains("=") = True) Or (cellValue.Contains("{") = True) Or (cellValue.Contains("}") = True) Or (cellValue.Contains("\") = True) Or (cellValue.Contains(";") = True) Or (cellValue.Contains(":") = True) Or (cellValue.Contains("'") = True) Or (cellValue.Contains("<") = True) Or (cellValue.Contains(">") = True) Or (cellValue.Contains("/") = True) Or (cellValue.Contains("?") = True) Or (cellValue.Contains(".") = True) Or (cellValue.Contains(",") = True) Then
                        rCheckSpecialCharinColName = "Yes"
                        Exit For
                    End If
                End If
            Next
            If rCheckSpecialCharinColName = "Yes" Then
                GlobalVariable1.EndProgressBar()
                ' Yes cleans the headers on this sheet, and No first copies the sheet and cleans
                ' the copy. Cancel sets CloseForm.
                Dim result As Object = MessageBox.Show("Some of the columns has special characters. These need to be removed for performing eCAAT functions. " + vbCr + vbLf + " Click Yes (Same Worksheet) to continue " + vbCr + vbLf + " Click No to Create Copy of Worksheet and continue " + vbCr + vbLf + " Click Cancel to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Asterisk)
                If result = DialogResult.Yes Then 'Same Worksheet
                    processThread.Show("Removing special characters from column names...Please Wait")
                    GlobalVariable1.RemoveSpecialCharFromColumns()
                    GlobalVariable1.EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    rCheckScheduleProcedure = "Yes"
                ElseIf result = DialogResult.No Then
                    processThread.Show("Removing special characters from column names...Please Wait")
                    Try
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Dim seName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
                        Globals.ThisAddIn.Application.Sheets(seName & "").Select()
                        ' Copy with After places the copy next to the active sheet and makes it
                        ' active, so the rename applies to the copy, which is the active sheet
                        ' when RemoveSpecialCharFromColumns runs. A name of Ext_ plus the old name
                        ' that passes Excel's 31-character limit fails, and the copy keeps Excel's
                        ' default copy name. If the copy itself fails, the cleanup runs on the
                        ' original sheet.
                        Globals.ThisAddIn.Application.Sheets(seName & "").Copy(After:=Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet)
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "Ext_" & seName
                    Catch ex As Exception
                    End Try
                    GlobalVariable1.RemoveSpecialCharFromColumns()
                    GlobalVariable1.EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    rCheckScheduleProcedure = "Yes"
                Else
                    CloseForm = "True"
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If

            End If
        Catch ex As Exception
        End Try
Final:
        Try
            ' Reloads the shared lists only when a repair may have changed the sheet, so later
            ' functions see its new column names and types.
            If rCheckScheduleProcedure = "Yes" Then
                GlobalVariable1.LoadGlobalVariables()
            End If
        Catch ex As Exception
        End Try
        EndProgressBar()
    End Sub
    ''' <summary>
    ''' Fills the shared globals that the one-click functions read. These are the workbook and sheet
    ''' names, the list of sheets, and the active sheet's columns split by type into gCFNum, gCFStr,
    ''' gCFDate and gCFMoney, with each also in gCFAllFields. Header texts go into gCFOrderFields,
    ''' and the data row count into gCFTotalRows. CheckVal is reset to 0 and set to 1 on each
    ''' problem that flags the sheet. Both return statements give an empty string.
    ''' </summary>
    Public Shared Function LoadGlobalVariables4OneClick() As String
        Dim n As Integer
        GlobalVariable1.CheckVal = 0
        Dim connection As New OleDbConnection
        Dim GCFSchema As New DataTable
        Dim GCFTableSchema As New DataTable
        objExcel = Globals.ThisAddIn.Application
        Dim sql As String = ""
        ' s is the workbook's full path, and the ACE connections below open that saved file, so
        ' changes not yet saved to disk are not seen.
        s = objExcel.ActiveWorkbook.FullName
        WBName = objExcel.ActiveWorkbook.Name
        objWorkBook = objExcel.ActiveWorkbook
        AVSheet = objExcel.ActiveSheet.Name
        AVSIndex = objExcel.ActiveSheet.index
        ' The lists are cleared before reading, so a failure part way through leaves them holding
        ' only what was read before it.
        gCFNum.Clear()
        gCFDate.Clear()
        gCFMoney.Clear()
        gCFStr.Clear()
        gCFAllFields.Clear()
        AvailableSheets.Clear()
        Current_TabName = AVSheet
        Try
            Dim mSheetNames As DataTable = New DataTable
            ' HDR=YES makes the provider take the first row of each sheet as the column names.
            connection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
            connection.Open()
            ' Lists every table the provider exposes in the workbook. Names containing $Print_Area
            ' are skipped, and every other table name is kept in AvailableSheets.
            GCFSchema = connection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            Dim dumycombo As DumyComboForm = New DumyComboForm
            For i As Integer = 0 To GCFSchema.Rows.Count() - 1 Step 1
                Dim sheetName As String = GCFSchema.Rows(i)("TABLE_NAME").ToString()
                If sheetName.Contains("$Print_Area") Then
                    Continue For
                Else
                    dumycombo.ComboBox1.Items.Add(sheetName)
                    AvailableSheets.Add(sheetName)
                End If
            Next

            ' Builds the provider's table name for the active sheet. A name with a space, a
            ' leading digit, one of the listed leading symbols or one of the listed characters
            ' anywhere is quoted: "Sales Data" becomes 'Sales Data$'. A plain name like Sales
            ' becomes Sales$. The same tabname is the schema restriction and sits inside the
            ' brackets of the queries below.
            If AVSheet.Contains(" ") Then
                tabname = "'" + AVSheet + "$'"
            ElseIf AVSheet.StartsWith("0") Or AVSheet.StartsWith("1") Or AVSheet.StartsWith("2") Or AVSheet.StartsWith("3") Or AVSheet.StartsWith("4") Or AVSheet.StartsWith("5") Or AVSheet.StartsWith("6") Or AVSheet.StartsWith("7") Or AVSheet.StartsWith("8") Or AVSheet.StartsWith("9") Then
                tabname = "'" + AVSheet + "$'"
            ElseIf AVSheet.StartsWith("@") Or AVSheet.StartsWith("!") Or AVSheet.StartsWith("#") Or AVSheet.StartsWith("$") Or AVSheet.StartsWith("%") Or AVSheet.StartsWith("^") Or AVSheet.StartsWith("&") Or AVSheet.StartsWith("*") Or AVSheet.StartsWith("`") Then
                tabname = "'" + AVSheet + "$'"
            ElseIf AVSheet.Contains("-") Or AVSheet.Contains(".") Or AVSheet.Contains(",") Or AVSheet.Contains("@") Or AVSheet.Contains("!") Or AVSheet.Contains("#") Or AVSheet.Contains("$") Or AVSheet.Contains("%") Or AVSheet.Contains("^") Or AVSheet.Contains("&") Or AVSheet.Contains("*") Or AVSheet.Contains("`") Then
                tabname = "'" + AVSheet + "$'"
            Else
                tabname = AVSheet & "$"
            End If


            'Add all columns to the string array
            GCFTableSchema = connection.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname})

            ' Each column goes into the first list whose type codes it matches, tested in the
            ' order numeric, text, date, money. A code of 131 appears in both the numeric and the
            ' date tests and always lands in the numeric list. A column whose code matches none of
            ' the lists is left out of gCFAllFields too.
            For i As Integer = 0 To GCFTableSchema.Rows.Count() - 1 Step 1
                If GCFSchema.Rows(n)("TABLE_TYPE").ToString() = "TABLE" Then
                    Dim columnType As Object = GCFTableSchema.Rows(i)("DATA_TYPE")
                    Dim ChkCondition As Boolean = (columnType = 3 OrElse columnType = 4 OrElse columnType = 2 OrElse columnType = 14 OrElse columnType = 5 OrElse columnType = 131 OrElse columnType = 16 OrElse columnType = 21 OrElse columnType = 19 OrElse columnType = 18 OrElse columnType = 17) OrElse columnType = 20
                    If ChkCondition = True Then
                        gCFNum.Add(GCFTableSchema.Rows(i)("COLUMN_NAME").ToString())
                        gCFAllFields.Add(GCFTableSchema.Rows(i)("COLUMN_NAME").ToString())
                    Else
                        ChkCondition = (columnType = 130 OrElse columnType = 201 OrElse columnType = 129) OrElse columnType = 202
                        If ChkCondition = True Then
                            gCFStr.Add(GCFTableSchema.Rows(i)("COLUMN_NAME").ToString())
                            gCFAllFields.Add(GCFTableSchema.Rows(i)("COLUMN_NAME").ToString())
                        Else
                            ChkCondition = (columnType = 7 OrElse columnType = 133 OrElse columnType = 135) OrElse columnType = 131
                            If ChkCondition = True Then
                                gCFDate.Add(GCFTableSchema.Rows(i)("COLUMN_NAME").ToString())
                                gCFAllFields.Add(GCFTableSchema.Rows(i)("COLUMN_NAME").ToString())
                            Else
                                ChkCondition = columnType = 6
                                If ChkCondition = True Then
                                    gCFMoney.Add(GCFTableSchema.Rows(i)("COLUMN_NAME").ToString())
                                    gCFAllFields.Add(GCFTableSchema.Rows(i)("COLUMN_NAME").ToString())
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            connection.Close()
            'Add all columns to the string array
            gCFOrderFields.Clear()
            ' gCFOrderFields is built from the header cells themselves, in sheet order, skipping
            ' blank ones. Dots become #, so Amt.Net is stored as Amt#Net.
            For columnIndex As Object = 1 To Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count() Step 1
                If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, columnIndex).value IsNot Nothing Then
                    Dim sTemp As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, columnIndex).value
                    sTemp = sTemp.Replace(".", "#")
                    gCFOrderFields.Add(sTemp)
                End If
            Next
            ' More than 225 header names flags the sheet, but the lists stay filled and loading
            ' continues.
            If gCFOrderFields.Count > 225 Then
                CheckVal = 1
                MessageBox.Show("No of fields is exceeds more than 225.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            connection.Close()
            ' Any failure while reading the schema is reported as a read-only file. OK saves a
            ' copy named from the text before the first dot of the file name, with the file's own
            ' extension, as SaveCopyAs keeps the format. For example, C:\Work\Q1.Sales.xlsm becomes
            ' C:\Work\Q1_Copy.xlsm. Loading then goes on against the original path.
            If (MessageBox.Show("Read Only Excel File ! You can not perform any eCAAT Functionality in this file. " + vbCr + vbLf + " If you want to perform any eCAAT Functions on this file, " + vbCr + vbLf + " Please create a Copy of the File. " + vbCr + vbLf + " Click OK to Create a Copy of this file. ", "eCAAT", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK) Then
                Dim sourcePath() As String = {System.IO.Path.Combine(System.IO.Path.GetDirectoryName(s), System.IO.Path.GetFileName(s).Split(".")(0))}
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(sourcePath(0) + "_Copy" + If(System.IO.Path.GetExtension(s) = "", ".XLSX", System.IO.Path.GetExtension(s)))
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            Else
                GoTo FINAL1
            End If
        End Try
        'To get total number of rows
        connection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
        ' This connection is opened outside any Try, so an error here leaves the method by
        ' exception; when called from Load, Load's Try swallows it.
        connection.Open()
        ' With HDR=YES, count(*) counts the data rows below the header row: a header plus 50 data
        ' rows gives 50.
        Dim query As String = "select count(*) from [" + tabname + "]"
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand(query, connection)
        cmd.CommandType = CommandType.Text
        Dim dr As OleDbDataReader
        Try
            dr = cmd.ExecuteReader()
            While dr.Read()
                gCFTotalRows = CInt(dr.Item(0).ToString())
            End While
            dr.Close()
        Catch ex As Exception
            ' The match is on the provider's message text. Any other error, including the same
            ' problem in other words, sets gCFTotalRows to 0 and lets the method go on. The early
            ' Return skips the field probes and the checks at FINAL1.
            If ex.Message.Contains("Make sure the object exists and that you spell its name and the path name correctly") Then
                CheckVal = 1
                ' The warning is shown only when Schedule_STatus is False; otherwise the sheet is
                ' still flagged but nothing is shown.
                If GlobalVariable1.Schedule_STatus = False Then
                    GlobalVariable1.EndProgressBar()
                    MessageBox.Show("This function cannot be performed on a blank/unsaved worksheet. Please open a worksheet with relevant data to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else

                End If
                connection.Close()
                Return String.Empty
            Else
                gCFTotalRows = 0
            End If
        End Try
        'In Below Code Using OleDbCommand and selecting columns from excel sheet using OleDbCommand
        Dim ErrorCols As New ArrayList
        ' Probes each field by selecting it alone. A name the provider cannot resolve, such as one
        ' containing ], which ends the bracketed name early, is collected in brackets for the
        ' error list and sets CheckVal. Opening the reader is enough for the probe, so it is
        ' closed without reading any rows.
        For i As Integer = 0 To gCFAllFields.Count - 1
            Dim dr1 As OleDbDataReader
            Try
                Dim query1 As String = "Select [" + gCFAllFields(i).ToString() + "] from [" + tabname + "]"
                Dim cmd1 As OleDbCommand
                cmd1 = New OleDbCommand(query1, connection)
                cmd1.CommandType = CommandType.Text
                dr1 = cmd1.ExecuteReader()
                dr1.Close()
            Catch ex As Exception
                ErrorCols.Add("[" + gCFAllFields(i).ToString() + "]")
                CheckVal = 1
            End Try

        Next
        connection.Close()
        ' ShowDialog is modal, so loading waits until the user closes the list of failing fields.
        If Not ErrorCols.Count < 1 Then
            Dim fld_Err As New Frm_ErrorFields
            ' The grid is made in virtual mode, where rows cannot be added and values are not kept.
            fld_Err.DGV_Errorfld.VirtualMode = False
            For i As Integer = 0 To ErrorCols.Count - 1
                fld_Err.DGV_Errorfld.Rows.Add(ErrorCols.Item(i).ToString)
            Next
            fld_Err.ShowDialog()
        End If
' Also reached when the user cancels the read-only prompt, which skips the row count and the
' probes. No fields at all sets CheckVal without a message, while a lone f1 field, compared in
' lower case, gets a warning.
FINAL1:
        If gCFAllFields.Count = 0 Then
            GlobalVariable1.CheckVal = 1
        ElseIf gCFAllFields.Count = 1 And LCase(gCFAllFields(0).ToString()) = "f1" Then
            GlobalVariable1.CheckVal = 1
            MessageBox.Show("No Fields Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' Disposes the last right-click balloon, if one was made.
    ''' </summary>
    Private Sub Frm_OneClickFunctions_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If descToolTip IsNot Nothing Then descToolTip.Dispose()
    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
    End Sub
End Class
