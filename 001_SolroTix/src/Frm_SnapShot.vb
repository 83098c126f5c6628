' Records and manages snapshot copies of the active Excel sheet, each tracked as a row in a local
' Access database read through OleDb. Loading the form fills the grid from SnapShotDetails,
' suggests a name from the active workbook, and reads the stored user folder from
' SnapShotSaveLocation. Saving inserts a SnapShotDetails row, copies the active sheet into a new
' workbook, saves it as .xlsx, and reloads the grid. The other buttons read the file path in grid
' column 2 to open or delete the files, or empty the table. The progress bar is started and ended
' around each long step.
Option Compare Text
Imports Microsoft.Office.Interop
Imports System.Buffer
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.IO
Public Class Frm_SnapShot

    ''' <summary>
    ''' Workbook name without its extension, used as the prefix suggested in Txt_SnapShotName.
    ''' </summary>
    Private WBName As String = Nothing
    ''' <summary>
    ''' Folder read from SnapShotSaveLocation on load; stays Nothing when that table has no rows or
    ''' the read fails.
    ''' </summary>
    Private SaveLocation As String = Nothing

    Private Sub Frm_SnapShot_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        ' All three branches set the same QuickTip value; only the help handler below really
        ' differs per mode.
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Snap Shot"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Snap Shot"
        Else
            QuickTip = "Snap Shot"

        End If

        Call STartProgressBar()
        Dgv_SnapShot.Rows.Clear()
        LoadResultsInformation()

        Dgv_SnapShot.Columns(1).DefaultCellStyle.Format = "dd'-'MMMM'-'yyyy"

        ' The grid is already loaded at this point, so the name is taken from whichever workbook
        ' is active when the form opens.
        WBName = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        Try
            ' String.Replace is ordinal and case-sensitive, so Option Compare Text does not apply
            ' here and an upper-case extension is left in place.
            WBName = WBName.Replace(".xlsx", "")

        Catch ex As Exception

        End Try

        ' ".xls" is removed last because it is a prefix of the other extensions: replacing it
        ' first would turn "Book.xlsm" into "Bookm".
        Try
            WBName = WBName.Replace(".xlsm", "").Replace(".xlsb", "").Replace(".xls", "")
        Catch ex As Exception

        End Try

        WBName = Trim(WBName)

        Txt_SnapShotName.Text = WBName & "_"

        ' Any failure here is swallowed, leaving Txt_ExistingLocation unchanged.
        Try
            Dim ConnectTORunTemplate As New OleDbConnection
            Dim cmdTORunTemplate As OleDbCommand
            Dim dreaderTORunTemplate As OleDbDataReader
            ConnectTORunTemplate = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            ConnectTORunTemplate.Open()


            Dim StrTORunTemplate As String
            StrTORunTemplate = "Select [SaveLocation] from [SnapShotSaveLocation]"
            cmdTORunTemplate = New OleDbCommand(StrTORunTemplate)
            cmdTORunTemplate.Connection = ConnectTORunTemplate

            dreaderTORunTemplate = cmdTORunTemplate.ExecuteReader()

            ' Each row overwrites SaveLocation, so the last row read wins; Btn_SaveLocation_Click
            ' keeps the table to a single row.
            While dreaderTORunTemplate.Read

                SaveLocation = dreaderTORunTemplate(0).ToString

            End While
            dreaderTORunTemplate.Close()
            ConnectTORunTemplate.Close()
            Txt_ExistingLocation.Text = SaveLocation
        Catch ex As Exception

        End Try


        Call EndProgressBar()

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from SnapShotDetails, newest first, one row per record with name, time and
    ''' file path. Column 2 holds the full path that the open and delete handlers read. Errors are
    ''' written to the console, and the grid keeps whatever rows were added before the failure.
    ''' </summary>
    Public Sub LoadResultsInformation()

        Dgv_SnapShot.Rows.Clear()

        'Bind Data in Search DGV
        Dim strOpenNew As String = "Select [SnapShotName],[PerformedAt],[FilePath] FROM [SnapShotDetails] Order By [PerformedAt] desc"

        Dim strOpen As String
        Dim cmd As New OleDbCommand
        Dim dr As OleDbDataReader
        Dim conn As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Dim DBRow As String()
        Try
            conn.Open()
            strOpen = strOpenNew
            cmd = New OleDbCommand(strOpen, conn)
            dr = cmd.ExecuteReader()

            While dr.Read = True
                ' Each field is converted to String on assignment, so a null field throws and ends
                ' the load at that row.
                DBRow = New String() {dr(0), dr(1), dr(2)}
                Dgv_SnapShot.Rows.Add(DBRow)

            End While
            dr.Close()
            cmd.Cancel()
            conn.Close()
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        Finally
            ' dr is still Nothing if Open or ExecuteReader failed, hence the check before closing
            ' it.
            If dr IsNot Nothing Then dr.Close()
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Records the snapshot first and then saves the copied sheet, so the database row and the file
    ''' are written in two separate steps. Both the name and the user folder must be non-blank. A
    ''' time stamp appends Day_Month_Year_Hour_Minute without zero padding, so 9:05 ends in "_9_5".
    ''' If neither location option is checked, no path is built and the row stores an empty
    ''' FilePath.
    ''' </summary>
    Private Sub Btn_Ok_Click(sender As Object, e As EventArgs) Handles Btn_Ok.Click

        If Trim(Txt_SnapShotName.Text) = "" Then
            MessageBox.Show("Please enter snapshot name", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' The folder is only required for the user location; the default location uses a fixed
        ' folder.
        If Rb_UserLocation.Checked = True Then
            If Trim(Txt_ExistingLocation.Text) = "" Then
                MessageBox.Show("Please select save location", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If

        Call STartProgressBar()

        Dim ConnectTORunTemplate As New OleDbConnection
        Dim strinsert As String = Nothing
            Try
                Dim cmdTORunTemplate As OleDbCommand
            ConnectTORunTemplate.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
                ConnectTORunTemplate.Open()

            Dim StrRunTemp As String
            strinsert = Nothing


            ' strinsert is the full target path; it is stored as FilePath and later used to decide
            ' whether to remove the row.
            If Rb_DefaultLocation.Checked = True Then

                If Chk_WBWithTimeStamp.Checked = True Then
                    strinsert = "C:\ProgramData\PRISAREX\eCAAT\" & Trim(Txt_SnapShotName.Text) & "_" & Now.Day & "_" & Now.Month & "_" & Now.Year & "_" & Now.Hour & "_" & Now.Minute & ".xlsx"
                Else
                    strinsert = "C:\ProgramData\PRISAREX\eCAAT\" & Trim(Txt_SnapShotName.Text) & ".xlsx"
                End If
            ElseIf Rb_UserLocation.Checked = True Then

                    If Chk_WBWithTimeStamp.Checked = True Then
                        strinsert = Trim(Txt_ExistingLocation.Text) & "\" & Trim(Txt_SnapShotName.Text) & "_" & Now.Day & "_" & Now.Month & "_" & Now.Year & "_" & Now.Hour & "_" & Now.Minute & ".xlsx"
                    Else
                        strinsert = Trim(Txt_ExistingLocation.Text) & "\" & Trim(Txt_SnapShotName.Text) & ".xlsx"
                    End If


            End If
            Dim StrSnapShotName As String
            ' The stored name carries the same suffix as the file but no folder or extension.
            If Chk_WBWithTimeStamp.Checked = True Then
                StrSnapShotName = Trim(Txt_SnapShotName.Text) & "_" & Now.Day & "_" & Now.Month & "_" & Now.Year & "_" & Now.Hour & "_" & Now.Minute
            Else
                StrSnapShotName = Trim(Txt_SnapShotName.Text)
            End If
            ' The row is inserted before the workbook is saved, and a failed SaveAs removes it
            ' again below. PerformedAt comes from the database clock, not from the Now used in the
            ' file name.
            StrRunTemp = "Insert Into [SnapShotDetails] ([SnapShotName],[PerformedAt],[FilePath]) Values (?,Now(),?)"

            cmdTORunTemplate = New OleDbCommand(StrRunTemp, ConnectTORunTemplate)
            ' OleDb parameters are bound by position, not by name, so these must be added in the
            ' order of the ? marks.
            cmdTORunTemplate.Parameters.AddWithValue("@SnapShotName", StrSnapShotName)
            cmdTORunTemplate.Parameters.AddWithValue("@FilePath", If(strinsert, ""))

            cmdTORunTemplate.ExecuteScalar()

            cmdTORunTemplate.Cancel()
            ConnectTORunTemplate.Close()
            Catch ex As Exception
                ConnectTORunTemplate.Close()
                Call EndProgressBar()
                MessageBox.Show("Snapshot details could not be recorded." & vbNewLine & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try

        Dim SheetName As String = Nothing


        ' The sheet is found by name in the active workbook and selected before copying it.
        SheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
        Globals.ThisAddIn.Application.Sheets(SheetName).Select()
        Try
            ' Copy with no destination creates a new workbook holding only this sheet and makes it
            ' active, so the SaveAs calls below act on the copy, not the source workbook.
            Globals.ThisAddIn.Application.Sheets(SheetName).Copy()

            ' The branches without a time stamp rebuild the same path that strinsert already
            ' holds.
            If Rb_DefaultLocation.Checked = True Then
                If Chk_WBWithTimeStamp.Checked = True Then
                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(strinsert, Excel.XlFileFormat.xlOpenXMLWorkbook, , , , False, Excel.XlSaveAsAccessMode.xlNoChange)
                Else
                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs("C:\ProgramData\PRISAREX\eCAAT\" & Trim(Txt_SnapShotName.Text) & ".xlsx", Excel.XlFileFormat.xlOpenXMLWorkbook, , , , False, Excel.XlSaveAsAccessMode.xlNoChange)
                End If
            ElseIf Rb_UserLocation.Checked = True Then
                If Chk_WBWithTimeStamp.Checked = True Then
                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(strinsert, Excel.XlFileFormat.xlOpenXMLWorkbook, , , , False, Excel.XlSaveAsAccessMode.xlNoChange)
                Else
                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Trim(Txt_ExistingLocation.Text) & "\" & Trim(Txt_SnapShotName.Text) & ".xlsx", Excel.XlFileFormat.xlOpenXMLWorkbook, , , , False, Excel.XlSaveAsAccessMode.xlNoChange)
                End If

            End If
        Catch ex As Exception
            ' The row is removed only when no file exists at the recorded path; the delete matches
            ' on FilePath, so every row with that path is removed.
            If Not File.Exists(If(strinsert, "")) Then
                Try
                    ConnectTORunTemplate.Open()
                    Dim cmdRemove As New OleDbCommand("Delete From [SnapShotDetails] Where [FilePath] = ?", ConnectTORunTemplate)
                    cmdRemove.Parameters.AddWithValue("@FilePath", If(strinsert, ""))
                    cmdRemove.ExecuteNonQuery()
                Catch exRemove As Exception
                    Console.WriteLine(exRemove.Message)
                End Try
                ConnectTORunTemplate.Close()
            End If
            Call EndProgressBar()
            MessageBox.Show("Snapshot file could not be saved." & vbNewLine & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try

        ' ActiveWindow is the copy's window here, so closing it closes the saved snapshot workbook
        ' and returns to the source.
        Globals.ThisAddIn.Application.Range("A1").Select()

        Globals.ThisAddIn.Application.ActiveWindow.Close()
        LoadResultsInformation()

        Call EndProgressBar()
        MessageBox.Show("Snapshot file saved successfully.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)


    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Empties the snapshot list but leaves the files on disk; the form closes only after the
    ''' delete succeeds.
    ''' </summary>
    Private Sub Btn_ClearRecord_Click(sender As Object, e As EventArgs) Handles Btn_ClearRecord.Click
        Try
            Dim intRes As DialogResult

            intRes = MessageBox.Show("Do you want to Clear the Shap Shots?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If intRes = DialogResult.Yes Then

                Call STartProgressBar()

                ' The outer Try swallows any error from the prompt itself, while database errors
                ' go only to the console.
                Dim Str1 As String = "Delete * FROM [SnapShotDetails]"
                Dim str2 As String
                Dim cmd As New OleDbCommand
                Try
                    Dim conn As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    conn.Open()
                    str2 = Str1
                    cmd = New OleDbCommand(str2, conn)
                    cmd.ExecuteNonQuery()
                    cmd.Cancel()
                    conn.Close()

                    Call EndProgressBar()

                    MessageBox.Show("Snapshot files cleared successfully from list", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Me.Close()

                Catch ex As Exception
                    Call EndProgressBar()
                    Console.WriteLine(ex.Message)

                End Try

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        ' The BI flag is tested before the TS flag, so it wins when both are set; each mode has
        ' its own help file and topic.
        If eCAAT_BI_SelectState = True Then

            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "SnapShotFunction.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "SnapShot.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SnapShot.html")
        End If
    End Sub

    ''' <summary>
    ''' This handler and the next toggle the same three controls in opposite ways, so the folder
    ''' controls are visible only for the user location.
    ''' </summary>
    Private Sub Rb_UserLocation_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_UserLocation.CheckedChanged
        If Rb_UserLocation.Checked = True Then
            Txt_ExistingLocation.Visible = True
            Btn_SelectPath.Visible = True
            Btn_SaveLocation.Visible = True
        Else
            Txt_ExistingLocation.Visible = False
            Btn_SelectPath.Visible = False
            Btn_SaveLocation.Visible = False
        End If
    End Sub

    Private Sub Rb_DefaultLocation_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_DefaultLocation.CheckedChanged
        If Rb_DefaultLocation.Checked = True Then
            Txt_ExistingLocation.Visible = False
            Btn_SelectPath.Visible = False
            Btn_SaveLocation.Visible = False


        Else
            Txt_ExistingLocation.Visible = True
            Btn_SelectPath.Visible = True
            Btn_SaveLocation.Visible = True

        End If
    End Sub

    Private Sub Btn_SelectPath_Click(sender As Object, e As EventArgs) Handles Btn_SelectPath.Click
        Try

            ' A cancelled dialog leaves the previous folder in place.
            If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then


                Txt_ExistingLocation.Text = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the workbook at the path in column 2 of the clicked row and then closes the form. A
    ''' missing file, or an empty path cell, raises an exception that shows the not-available
    ''' message and keeps the form open.
    ''' </summary>
    Private Sub Dgv_SnapShot_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Dgv_SnapShot.CellDoubleClick

        Try
            Dim Ro As Single = e.RowIndex
            Dim Co As Single = e.ColumnIndex

            ' A row index of -1 is the column header row, which has no path.
            If Ro = -1 Then Exit Sub

            Dim CoyTheme1 As String = ""

            CoyTheme1 = Dgv_SnapShot.Rows(Ro).Cells(2).Value.ToString

            Globals.ThisAddIn.Application.Workbooks.Open(CoyTheme1)
        Catch ex As Exception
            Call EndProgressBar()
            MessageBox.Show("Snapshot not available in this specified locatinon", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Exit Sub skips the opened message and Close below after this error message.
            Exit Sub
        End Try

        MessageBox.Show("Selected snapshot file are opened.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Me.Close()
    End Sub

    ''' <summary>
    ''' Deletes every listed file that still exists on disk, then empties SnapShotDetails. Paths
    ''' whose files are already gone are skipped. If a delete throws, the loop stops and the list is
    ''' left untouched, so the remaining rows still point to their files.
    ''' </summary>
    Private Sub Btn_DeleteFiles_Click(sender As Object, e As EventArgs) Handles Btn_DeleteFiles.Click

        Dim intRes As Object

        intRes = MessageBox.Show("Do you want to delete snapshot files from specified location. " & vbNewLine & " Click ""Yes"" to delete." & vbNewLine & " Click ""No"" to exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        If intRes = DialogResult.Yes Then

        ElseIf intRes = DialogResult.No Then
            Exit Sub
        End If

        Call STartProgressBar()

        Dim CoyTheme1 As String = Nothing
        Try
            ' The rows are read from the grid, not the database, so the files removed are those
            ' shown since the last load.
            For i = 0 To Dgv_SnapShot.Rows.Count - 1
                CoyTheme1 = Dgv_SnapShot.Rows(i).Cells(2).Value.ToString

                If System.IO.File.Exists(CoyTheme1) Then
                    System.IO.File.Delete(CoyTheme1)
                End If
            Next
        Catch ex As Exception
            Call EndProgressBar()
            MessageBox.Show("Snapshot files could not be deleted from location." & vbNewLine & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try


        ' Runs only after every file step succeeded; the outer Try catches nothing that the inner
        ' one does not already handle.
        Try

            Dim Str1 As String = "Delete * FROM [SnapShotDetails]"
            Dim str2 As String
            Dim cmd As New OleDbCommand
            Try
                Dim conn As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                conn.Open()
                str2 = Str1
                cmd = New OleDbCommand(str2, conn)
                cmd.ExecuteNonQuery()
                cmd.Cancel()
                conn.Close()


            Catch ex As Exception
                Call EndProgressBar()
                Console.WriteLine(ex.Message)
                MessageBox.Show("Snapshot files could not be cleared from list." & vbNewLine & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            End Try


        Catch ex As Exception

        End Try

        Call EndProgressBar()
        MessageBox.Show("Snapshot files cleared and deleted from location", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens every listed snapshot in Excel, with one message per missing file, and then closes the
    ''' form. Any exception stops the loop and closes the progress bar without a message.
    ''' </summary>
    Private Sub Btn_SelectAllOk_Click(sender As Object, e As EventArgs) Handles Btn_SelectAllOk.Click

        Call STartProgressBar()

        Try
            Dim CoyTheme1 As String = ""

            For i = 0 To Dgv_SnapShot.Rows.Count - 1
                CoyTheme1 = Dgv_SnapShot.Rows(i).Cells(2).Value.ToString
                ' The existence check is made before opening, so a missing file gives a message
                ' instead of ending the loop.
                If System.IO.File.Exists(CoyTheme1) Then
                    Globals.ThisAddIn.Application.Workbooks.Open(CoyTheme1)

                Else
                    MessageBox.Show("Snapshot file not available in this specified location", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                End If
            Next
            Call EndProgressBar()

            MessageBox.Show("All snapshot files are opened.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            Call EndProgressBar()
            Exit Sub

        End Try

    End Sub

    ''' <summary>
    ''' Replaces the stored folder with the current text box value, which the load handler reads
    ''' back on the next open.
    ''' </summary>
    Private Sub Btn_SaveLocation_Click(sender As Object, e As EventArgs) Handles Btn_SaveLocation.Click

        Dim conn As New OleDbConnection
        Try

            Dim cmd As New OleDbCommand
            Dim strQuery1 As String = Nothing
            Dim strQueryEditInformation As String = Nothing

            conn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            conn.Open()

            ' Deleting all rows before the insert keeps SnapShotSaveLocation to at most one row.
            ' The text is not checked here, so a blank folder can be stored.
            strQuery1 = "Delete from [SnapShotSaveLocation]"
            cmd = New OleDbCommand(strQuery1, conn)
            cmd.ExecuteNonQuery()

            strQueryEditInformation = "Insert into [SnapShotSaveLocation]([SaveLocation]) Values (?)"

            cmd = New OleDbCommand(strQueryEditInformation, conn)
            cmd.Parameters.AddWithValue("@SaveLocation", Trim(Txt_ExistingLocation.Text))
            cmd.ExecuteNonQuery()

            conn.Close()

        Catch ex As Exception
            conn.Close()
            MessageBox.Show("Save location could not be stored." & vbNewLine & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' The tip form is shown modally and disposed when the Using block ends.
        Using ObjAddNewValuesDLL As New Frm_TipOftheDay
            ObjAddNewValuesDLL.ShowDialog()
        End Using

    End Sub
End Class
