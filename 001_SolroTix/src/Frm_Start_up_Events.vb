' Prepares the add-in's local environment on a background thread, then closes this form when that
' work ends. Start_Up_Process_with_Initial_Step starts the worker, and its DoWork handler runs
' Start_Up_Process_when_Excel_Loads. That routine sets the shared pfFolderPath first, clears or
' restores helper files under the ProgramData folder, and runs the Prisarex.mdb and Tree_DB.mdb
' setup routines in that order. It then prunes older version folders and old undo files and
' rewrites Excel ribbon customization files. Almost every step catches its own exceptions, so one
' failure does not stop later steps. Option Compare Text makes plain string comparisons here, such
' as the version check, case-insensitive text comparisons.
Option Compare Text
Imports System.ComponentModel
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports System.Data.Common
Imports System.Threading
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports System.Security.AccessControl
Public Class Frm_Start_up_Events

    ''' <summary>
    ''' Win32 INI reader bound with Declare Auto, so the marshaller picks the Unicode or ANSI entry
    ''' point for the platform; the caller passes a StringBuilder whose capacity matches nSize to
    ''' receive the value.
    ''' </summary>
    Private Declare Auto Function GetPrivateProfileString Lib "kernel32" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As System.Text.StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' Starts the startup work without blocking the UI thread, so the form stays responsive while
    ''' files and databases are prepared.
    ''' </summary>
    Public Sub Start_Up_Process_with_Initial_Step()

        Try
            ' RunWorkerAsync throws InvalidOperationException when the worker is already busy, so
            ' IsBusy is checked first and a second request only shows a warning; the Try catches
            ' anything else raised while starting.
            If Not BackgroundWorker1.IsBusy Then
                BackgroundWorker1.RunWorkerAsync()
            Else
                MessageBox.Show("The background process is already running.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As System.Exception
            MessageBox.Show("An error occurred while starting the process: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Runs on a thread-pool thread, so the routine it calls must not touch this form's controls.
    ''' Its True/False result is discarded and e.Result is left unset, so the completion handler
    ''' cannot tell success from failure.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Start_Up_Process_when_Excel_Loads()
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged

    End Sub

    ''' <summary>
    ''' Raised after DoWork returns or throws, and it closes the form in both cases, so the form
    ''' lives only as long as the startup work. When the worker was started from the UI thread this
    ''' handler runs there, where Close is allowed; the catch calls Close a second time if the first
    ''' call throws.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Try
            Me.Close()
        Catch f As System.Exception
            Me.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Declared without an As clause, so it returns Object holding True or False. It returns False
    ''' only when an exception escapes the step-level Try blocks, for example from
    ''' GetConnectionStringTree, from writing the Excel workbook resource, or from OrgNameDetails.
    ''' </summary>
    Private Function Start_Up_Process_when_Excel_Loads()
        Try
            ' Every later path, including those built inside the two database routines, starts
            ' from pfFolderPath, so it must be assigned before anything else. On a standard
            ' Windows install CommonApplicationData resolves to C:\ProgramData.
            pfFolderPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
            'Deletion Of Scpath file...
            Try
                ' Scpath.ini is removed on every start. The Exists check and the empty catch mean
                ' that a missing or locked file does not stop startup.
                If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\Scpath.ini") Then
                    File.Delete(pfFolderPath & "\PRISAREX\eCAAT\Scpath.ini")
                End If
            Catch d As System.Exception
            End Try
            'end

            Dim ConTree_string As String = Nothing
            ConTree_string = GetConnectionStringTree()
            Try
                ' gReHelpFile holds the help file path when the file exists and Nothing otherwise,
                ' so code that reads it has to handle Nothing.
                If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\eCAAT.chm") Then
                    gReHelpFile = pfFolderPath & "\PRISAREX\eCAAT\eCAAT.chm"
                Else
                    gReHelpFile = Nothing
                End If
            Catch w As System.Exception
            End Try

            ' CMPAutoLoad.TXT is deleted on each start, so it never carries over from an earlier
            ' session.
            Try
                ''Tools\Open_CMP
                If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\CMPAutoLoad.TXT") Then
                    File.Delete(pfFolderPath & "\PRISAREX\eCAAT\CMPAutoLoad.TXT")
                End If
            Catch n As System.Exception
            End Try

            Try
                ''Tools\BAT_File Save
                If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\WinCAAT_Enable_Disable_Software.bat") Then
                Else
                    ' Written only when the file is absent, because SavefromResources_BatFile
                    ' appends; writing over an existing file would add the content a second time.
                    SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\WinCAAT_Enable_Disable_Software.bat", My.Resources.WinCAAT_Enable_Disable_Software)
                End If
            Catch ew As System.Exception
            End Try

            ' Unlike the neighbouring steps, this write has no Try of its own. A failure here
            ' leaves through the outer catch and returns False before any database work runs.
            If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\Enable_Disable_WinCAAT_Software.xlsm") Then
            Else
                SavefromResources(pfFolderPath & "\PRISAREX\eCAAT\Enable_Disable_WinCAAT_Software.xlsm", My.Resources.Enable_Disable_WinCAAT_Software)
            End If
            ' Runs before the Tree_DB step because its .prk-to-.mdb rename also covers
            ' Tree_DB.prk. The Tree_DB routine then finds Tree_DB.mdb and only hides it, instead
            ' of creating a new empty database.
            Create_Wincer_Prk_Database_And_Related_Functions_To_Be_Loaded()
            '=================================================================
            ''altering database with new version.11.1..19.10.2021...
            Create_Tree_DB_file_And_Create_Folders_in_ProgramDATA()

            'getting organizational name from databse(wincer.mdb)
            OrgNameDetails()
            'end

            'removal of older temporary files
            'files are retained at 'C:\ProgramData\PRISAREX\eCAAT\Application Files\eCAAT_13_0_0_0\ar-SA' folder when we publish the application updates 
            'retainted temp files will be removed here..
            Try
                Dim sbName2 As String = Nothing, versn2 As String = Nothing
                versn2 = myVersion
                sbName2 = versn2.Replace(".", "_")
                Dim df1 As New ArrayList
                ' The search root is a literal path, not pfFolderPath, and it must stay identical
                ' to the prefix removed below. Otherwise no folder name is cut down to its version
                ' digits.
                Dim searchFolderPath2 As String = "C:\ProgramData\PRISAREX\eCAAT\Application Files\"

                Dim cur_dir2 As String = ""
                Dim cur_dirName2 As String = ""

                If Directory.Exists(searchFolderPath2) Then
                    For Each dir2 In Directory.GetDirectories(searchFolderPath2)
                        cur_dir2 = dir2
                        cur_dirName2 = dir2
                        Dim curFolder2 As String = ""

                        curFolder2 = myVersion
                        ' String.Replace is case-sensitive, so only paths that start with exactly
                        ' this text are cut down to version digits. A folder such as
                        ' ...\Application Files\Other keeps its whole path; digits sort before
                        ' letters, so "13000" > that path is false and the folder is never queued.
                        cur_dirName2 = cur_dirName2.Replace("C:\ProgramData\PRISAREX\eCAAT\Application Files\eCAAT_", "")
                        cur_dirName2 = cur_dirName2.Replace("_", "")
                        curFolder2 = curFolder2.Replace(".", "")
                        ' This is a text comparison made character by character, not a numeric
                        ' one. With different digit counts the first differing character decides:
                        ' "9000" ranks above "13000" because "9" > "1".
                        If curFolder2 > cur_dirName2 Then
                            df1.Add(cur_dir2)
                        End If
                    Next
                End If
                ' Each queued folder is emptied in stages, and each stage has its own Try so that
                ' one failure does not skip the others. The order is ar-SA files, hi-IN files,
                ' top-level files, subfolders, and finally the folder itself.
                For i2 = 0 To df1.Count - 1
                    If Directory.Exists(df1.Item(i2).ToString) Then

                        Try
                            For Each foundFile In Directory.GetFiles(df1.Item(i2).ToString & "\ar-SA")
                                File.Delete(foundFile)
                            Next
                        Catch ex As System.Exception

                        End Try
                        Try
                            For Each foundFile In Directory.GetFiles(df1.Item(i2).ToString & "\hi-IN")
                                File.Delete(foundFile)
                            Next
                        Catch ex As System.Exception

                        End Try
                        Try

                            For Each foundFile In Directory.GetFiles(df1.Item(i2).ToString & "\")
                                File.Delete(foundFile)
                            Next
                        Catch ex As System.Exception

                        End Try
                        Try

                            ' Directory.Delete without the recursive flag removes only empty
                            ' folders. ar-SA and hi-IN can be removed because their files were
                            ' deleted above; the first non-empty subfolder throws, which leaves
                            ' any subfolders after it in place.
                            For Each foundFile In Directory.GetDirectories(df1.Item(i2).ToString & "\")
                                Directory.Delete(foundFile)
                            Next
                        Catch ex As System.Exception

                        End Try
                        ' This fails if anything is still inside the folder. The retry with a
                        ' trailing backslash names the same folder, and if it also throws, the
                        ' exception reaches the outer catch and ends the loop for every folder
                        ' still queued.
                        Try
                            Directory.Delete(df1.Item(i2).ToString)
                        Catch ex As System.Exception
                            Directory.Delete(df1.Item(i2).ToString & "\")
                        End Try
                    End If
                Next


            Catch ex As System.Exception

            End Try
            'end
            'Deletion of databases files which are older than 7 days in the path C:\ProgramData\PRISAREX\eCAAT\(username)\UndoFiles
            Try
                ' UndoFiles is kept per Windows user name under the literal ProgramData path. When
                ' the folder does not exist, GetFiles throws DirectoryNotFoundException and the
                ' empty catch skips the step.
                Dim Folderpath As String = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"
                Dim di As New System.IO.DirectoryInfo(Folderpath)
                For Each fl As IO.FileInfo In di.GetFiles()
                    ' TimeSpan.Days counts whole days only. A file created 7 days and 23 hours ago
                    ' gives 7 and is kept, while one created 8 days ago gives 8 and is deleted.
                    ' Only the top level of UndoFiles is scanned.
                    If (Now - fl.CreationTime).Days > 7 Then
                        fl.Delete()
                    End If
                Next
            Catch e As System.Exception
            End Try
            'end
            'This code section will not allow to change Previously created customization in eCAAT-XL Application
            'Replacing eCAAT string with e_CAAT_Tab1_Stat ....08/02/23
            Dim readStr As String = Nothing
            Try
                ' Excel.officeUI holds the user's Excel ribbon customizations, and every
                ' occurrence of "eCAAT" in it is renamed. The replacement contains "e_CAAT", not
                ' "eCAAT", so later starts find nothing to change and leave the file untouched.
                Dim RibbonPath As String = Environ("USERPROFILE") + "\AppData\Local\Microsoft\Office\Excel.officeUI"
                If File.Exists(RibbonPath) Then
                    ' The reader is closed before a StreamWriter opens the same path for
                    ' overwriting; if the reader stayed open, the writer would fail with a sharing
                    ' error.
                    Dim objReader As New StreamReader(RibbonPath)
                    Dim str As String = objReader.ReadToEnd()
                    readStr = str
                    objReader.Close()

                    If str.Contains("eCAAT") Then
                        readStr = readStr.Replace("eCAAT", "e_CAAT_Tab1_Stat")
                        'Save the new information...
                        Dim objwriter As New StreamWriter(RibbonPath)
                        ' WriteLine adds a line terminator after the text, so the rewritten file
                        ' ends with one extra newline compared with what was read.
                        objwriter.WriteLine(readStr)
                        objwriter.Close()
                    End If
                End If

                ' Applies the same rename to the roaming-profile copy. It shares one Try with the
                ' local copy, so an exception on the local file skips this one too.
                Dim RibbonPath1 As String = Environ("USERPROFILE") + "\AppData\Roaming\Microsoft\Office\Excel.officeUI"
                If File.Exists(RibbonPath1) Then
                    Dim objReader As New StreamReader(RibbonPath1)
                    Dim str As String = objReader.ReadToEnd()
                    readStr = str
                    objReader.Close()

                    If str.Contains("eCAAT") Then
                        readStr = readStr.Replace("eCAAT", "e_CAAT_Tab1_Stat")
                        'Save the new information...
                        Dim objwriter As New StreamWriter(RibbonPath1)
                        objwriter.WriteLine(readStr)
                        objwriter.Close()
                    End If
                End If

            Catch ex As System.Exception

            End Try
            ' Also reached when individual steps failed, because their own catches swallowed the
            ' errors.
            Return True
        Catch ex As System.Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Casts the resource object to a byte array and writes it with the append flag set to True.
    ''' The target must therefore be absent, or the bytes are added after its existing content; each
    ''' call in this class first checks for the file or deletes it.
    ''' </summary>
    Sub SavefromResources(ByVal filepath As String, ByVal file As Object)
        Dim dbbytes As Byte() = CType(file, Byte())
        My.Computer.FileSystem.WriteAllBytes(filepath, dbbytes, True)
    End Sub
    ''' <summary>
    ''' The text counterpart of SavefromResources: the resource is cast to String and written with
    ''' append set to True, so the same rule about an absent target applies.
    ''' </summary>
    Sub SavefromResources_BatFile(ByVal filepath As String, ByVal file As Object)
        Dim dbbytes As String = CType(file, String)
        My.Computer.FileSystem.WriteAllText(filepath, dbbytes, True)
    End Sub
    ''' <summary>
    ''' Brings Prisarex.mdb up to the current schema on every start. It renames .prk copies to .mdb,
    ''' creates the file if it is missing, and runs each CREATE TABLE in its own Try. A throw is
    ''' taken to mean the table already exists, and the catch adds newer columns with ALTER TABLE,
    ''' each in its own Try, so an existing column skips only that statement. Seed rows share a Try
    ''' with their CREATE, so they are inserted only when the table is first made.
    ''' </summary>
    Private Sub Create_Wincer_Prk_Database_And_Related_Functions_To_Be_Loaded()

        Try
            ' Contains matches anywhere in the full path, so a name such as Old_Tree_DB.prk is
            ' also renamed, and Replace swaps every ".prk" in the path. File.Move throws when the
            ' .mdb already exists; that exception leaves the loop, and any remaining .prk files
            ' stay unrenamed.
            Dim files As String() = Directory.GetFiles(pfFolderPath & "\PRISAREX\eCAAT", "*.prk")
            For Each prkFile As String In files
                If prkFile.Contains("Prisarex.prk") Or prkFile.Contains("Tree_DB.prk") Then
                    Dim splitFileName As String = prkFile.Replace(".prk", ".mdb")

                    File.Move(prkFile, splitFileName)

                End If
            Next
        Catch ex As System.Exception

        End Try
        Try


            Dim filepathf As String = pfFolderPath & "\PRISAREX\eCAAT"
            Dim cat As New ADOX.Catalog
            'open the first access database on the local machine.. 
            Dim Str_Con_CreateTbl As String = Nothing
            ' The connection string is assigned before Catalog.Create so that it is set even when
            ' Create throws because the file already exists. The connection opened below depends
            ' on it in both cases.
            Try
                Str_Con_CreateTbl = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & filepathf & "\Prisarex.mdb;Jet OLEDB:Database Password=" & ";"
                cat.Create("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & filepathf & "\Prisarex.mdb;Jet OLEDB:Database Password=" & ";")
                Dim wincerpath As String = filepathf & "\Prisarex.mdb"
                Try
                    Dim objfile As New IO.FileInfo(wincerpath)
                    ' Assigning Attributes replaces every flag with Hidden alone, which clears
                    ' ReadOnly, Archive and the rest. The catch path does the same, so an existing
                    ' database is hidden too.
                    objfile.Attributes = FileAttributes.Hidden
                Catch ex As System.Exception

                End Try
            Catch ex As System.Exception
                Try
                    Dim wincerpath As String = filepathf & "\Prisarex.mdb"
                    Dim objfile As New IO.FileInfo(wincerpath)
                    objfile.Attributes = FileAttributes.Hidden
                Catch ex1 As System.Exception

                End Try
            End Try

            ' This one connection serves every schema statement below. It is not in a Using block
            ' and is closed explicitly further down; if Open throws, the outer catch skips all
            ' table work.
            Dim myconCreateTbl As New OleDb.OleDbConnection(Str_Con_CreateTbl)
            myconCreateTbl.Open()


            'Purpose : for generating Configuration excel(Pivot table option)
            Try
                Dim creatdbcmdCurateA As OleDb.OleDbCommand
                creatdbcmdCurateA = New OleDb.OleDbCommand("Create Table [Journal_Report] ([JobCode] varchar(255) Not Null,[Analysis1] varchar(255) Not Null,[Analysis2] varchar(255) Not Null,[Analysis3] varchar(255) Not Null,[Analysis4] varchar(255) Not Null,[Analysis5] varchar(255) Not Null,[Analysis6] varchar(255) Not Null,[BaseCurrency] varchar(255) Not Null,[CurrencyCode] varchar(255) Not Null);", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()
                creatdbcmdCurateA.Cancel()
            Catch ex As System.Exception
            End Try

            Try
                Dim creatdbcmdFavourite As OleDb.OleDbCommand
                creatdbcmdFavourite = New OleDb.OleDbCommand("Create Table [eCAATEnt_Favourite] ([Panel_Name] varchar(255) Not Null,[Menu_Name] varchar(255) Not Null,[Function_Name] varchar(255) Not Null);", myconCreateTbl)
                creatdbcmdFavourite.ExecuteNonQuery()
                creatdbcmdFavourite.Cancel()
            Catch ex As System.Exception
            End Try

            Try
                Dim creatdbeCAATLogTime As OleDb.OleDbCommand
                ' ConfigAndSave has no ALTER on its catch path, so a column added to this CREATE
                ' later would reach only new databases, not existing ones.
                creatdbeCAATLogTime = New OleDb.OleDbCommand("Create table ConfigAndSave (Id Counter(1,1) ,SettingsType varchar, CombineColumns varchar,SelectedColumnstoCombine varchar,ColumnDelimiter varchar,NewColumnNameCombinedCol varchar,OtherDelimiter varchar,DeleteColumnYesOrNoCombinedCol varchar,TotalMultipleColumns varchar,SelectedColumnsToAdd varchar,NewColumnNameMultiCollAdd varchar,DeleteColYesNoMultiColAdd varchar,TotalMultipleRows varchar,SumBasedOnColumns varchar,SelectedColumnsToAddRow varchar,DeleteColYesNoMultiRow varchar,DeleteSelectedColumns varchar,SelectedColToDelete varchar,FixDate varchar,SelectedColsToFixDate varchar," &
                                                    "RemoveEmptyCols varchar, RemoveEmptyRows varchar,RenameColumns varchar,selectedColToRename varchar);", myconCreateTbl)
                creatdbeCAATLogTime.ExecuteNonQuery()
                creatdbeCAATLogTime.Cancel()
            Catch ex As System.Exception

            End Try

            Try
                Dim uploadfilepath As OleDb.OleDbCommand
                uploadfilepath = New OleDb.OleDbCommand("Create Table [MultipleRerun_SavedtemplateList] ([Template_Name] varchar(255) Not Null);", myconCreateTbl)
                uploadfilepath.ExecuteNonQuery()
                uploadfilepath.Cancel()
            Catch ex As System.Exception

            End Try

            Try
                Dim uploadfilepath As OleDb.OleDbCommand
                uploadfilepath = New OleDb.OleDbCommand("Create Table [MultipleRerun_Savetemplate] ([Template_Name] varchar(255) Not Null,[FileName] varchar(255) Not Null,[FunctionName] varchar(255) Not Null,[Results] varchar(255) Not Null,[PerformedAt] Datetime);", myconCreateTbl)
                uploadfilepath.ExecuteNonQuery()
                uploadfilepath.Cancel()
            Catch ex As System.Exception

            End Try

            ' Menu_Name is added only on the catch path, that is, when the table existed before
            ' this run. A table created in this run has SavedTemplate as its only column.
            Try
                Dim uploadfilepath As OleDb.OleDbCommand
                uploadfilepath = New OleDb.OleDbCommand("Create Table [ECE_Save_TemplateList] ([SavedTemplate] varchar (255) NOT NULL);", myconCreateTbl)
                uploadfilepath.ExecuteNonQuery()
                uploadfilepath.Cancel()
            Catch ex As System.Exception
                Try
                    Dim uploadfilepath1 As OleDb.OleDbCommand
                    uploadfilepath1 = New OleDb.OleDbCommand("Alter Table [ECE_Save_TemplateList] Add Column [Menu_Name] varchar(255);", myconCreateTbl)
                    uploadfilepath1.ExecuteNonQuery()
                    uploadfilepath1.Cancel()
                Catch ex1 As System.Exception

                End Try
            End Try
            Try
                Dim uploadfilepath As OleDb.OleDbCommand
                uploadfilepath = New OleDb.OleDbCommand("Create Table [ECE_Save_Template] ([SavedTemplate] varchar (255) NOT NULL,[Filepath] varchar(255) NOT NULL,[TableName] varchar(255) NULL, [FunctionName] varchar(255) NOT NULL,[Results] varchar(255) NULL,[Performed_Date] datetime NULL);", myconCreateTbl)
                uploadfilepath.ExecuteNonQuery()
                uploadfilepath.Cancel()
            Catch ex As System.Exception
                Try
                    Dim uploadfilepath1 As OleDb.OleDbCommand
                    uploadfilepath1 = New OleDb.OleDbCommand("Alter Table [ECE_Save_Template] Add Column [Menu_Name] varchar(255);", myconCreateTbl)
                    uploadfilepath1.ExecuteNonQuery()
                    uploadfilepath1.Cancel()
                Catch ex1 As System.Exception

                End Try
            End Try

            ' A fresh table already gets Result_WorkBook_Path, Result_WorkBook_Open_Status and
            ' TrendLine_Status. The three ALTERs in the catch add them to older copies, each
            ' independently.
            Try
                Dim uploadfilepath As OleDb.OleDbCommand
                uploadfilepath = New OleDb.OleDbCommand("Create Table [SavedTemplate_Creation] (Temp_ID counter(1,1),[Template Name] varchar(255) NOT NULL,[Template_Type] varchar(255) NULL, [Template_Heading] varchar(255) NOT NULL,[Performed_Date] datetime NULL,[File_Info] YesNo,[Enterprise_Info] YesNo,[Index_Sheet] YesNo,[Test_Type] varchar(255) NULL,Result_WorkBook_Path varchar(255) NULL,Result_WorkBook_Open_Status YesNo,[TrendLine_Status] YesNo, PRIMARY KEY(Temp_ID));", myconCreateTbl)

                uploadfilepath.ExecuteNonQuery()
                uploadfilepath.Cancel()
            Catch ex As System.Exception
                Try
                    Dim uploadfilepath As OleDb.OleDbCommand
                    uploadfilepath = New OleDb.OleDbCommand("Alter Table [SavedTemplate_Creation] ADD COLUMN Result_WorkBook_Path varchar(255);", myconCreateTbl)

                    uploadfilepath.ExecuteNonQuery()
                    uploadfilepath.Cancel()
                Catch ex1 As System.Exception

                End Try
                Try
                    Dim uploadfilepath As OleDb.OleDbCommand
                    uploadfilepath = New OleDb.OleDbCommand("Alter Table [SavedTemplate_Creation] Add Column [Result_WorkBook_Open_Status] YesNo;", myconCreateTbl)

                    uploadfilepath.ExecuteNonQuery()
                    uploadfilepath.Cancel()
                Catch ex1 As System.Exception

                End Try
                Try
                    Dim uploadfilepath As OleDb.OleDbCommand
                    uploadfilepath = New OleDb.OleDbCommand("Alter Table [SavedTemplate_Creation] Add Column [TrendLine_Status] YesNo;", myconCreateTbl)

                    uploadfilepath.ExecuteNonQuery()
                    uploadfilepath.Cancel()
                Catch ex1 As System.Exception

                End Try
            End Try
            Try

                Dim CreateTempType As OleDb.OleDbCommand
                ' Runs on every start. Once no row holds 'By Menu' it updates zero rows, so
                ' repeating it changes nothing.
                CreateTempType = New OleDb.OleDbCommand("Update [SavedTemplate_Creation] set [Template_Type]='By Criteria' Where  [Template_Type]='By Menu' ", myconCreateTbl)
                CreateTempType.ExecuteNonQuery()
                CreateTempType.Cancel()
            Catch ex As System.Exception

            End Try

            '28-10-2021
            Try
                Dim CreatedbSavedTemplatedetails As OleDb.OleDbCommand
                CreatedbSavedTemplatedetails = New OleDb.OleDbCommand("Create table ReRunMst(FilePath Memo,TblNo text(255),ReviewNo Memo,TaskNo Memo,chkFunc Memo,typofFunc Memo,FirstFld Memo,SecFld Memo,MinVal Memo,MaxVal Memo,IncrVal Memo,PeriodType Memo,CondtoDisp Memo,Actualcond Memo,RngFrom Memo,RngTo Memo,ResultType Memo,TblName Memo,ActualTblName Memo,ActualFuncName Memo,TaskDate Datetime,GroupBy Memo,intFld Memo,gTopSummaryChk Memo,gRESelFld_ToDis Memo);", myconCreateTbl)
                CreatedbSavedTemplatedetails.ExecuteNonQuery()
                CreatedbSavedTemplatedetails.Cancel()
            Catch ex As System.Exception
                Try

                    Dim CreatedbSavedTemplatedetails As OleDb.OleDbCommand
                    CreatedbSavedTemplatedetails = New OleDb.OleDbCommand("Alter Table [ReRunMst] ADD COLUMN [ActualFunctionName] varchar(255);", myconCreateTbl)
                    CreatedbSavedTemplatedetails.ExecuteNonQuery()
                    CreatedbSavedTemplatedetails.Cancel()
                Catch ex1 As System.Exception

                End Try
            End Try

            Try
                Dim CreatdbeCAATLogfile As OleDb.OleDbCommand
                CreatdbeCAATLogfile = New OleDb.OleDbCommand("Create table eCAATActLog(FunctionName Memo,WorksheetName Memo,WorkbookName Memo,Filepath Memo,PerformedAt Datetime);", myconCreateTbl)
                CreatdbeCAATLogfile.ExecuteNonQuery()
                CreatdbeCAATLogfile.Cancel()
            Catch ex As System.Exception

            End Try
            Try
                Dim CreatedbSnapShotDetails As OleDb.OleDbCommand
                CreatedbSnapShotDetails = New OleDb.OleDbCommand("Create table [SnapShotDetails] (SnapShotName Memo,PerformedAt Datetime,FilePath Memo);", myconCreateTbl)
                CreatedbSnapShotDetails.ExecuteNonQuery()
                CreatedbSnapShotDetails.Cancel()
            Catch ex As System.Exception

            End Try
            Try
                'For Snap Shot Retrieval
                Dim CreatedbSnapShotSaveLoc As OleDb.OleDbCommand
                CreatedbSnapShotSaveLoc = New OleDb.OleDbCommand("Create table [SnapShotSaveLocation] (SaveLocation Memo);", myconCreateTbl)
                CreatedbSnapShotSaveLoc.ExecuteNonQuery()
                CreatedbSnapShotSaveLoc.Cancel()
            Catch ex As System.Exception

            End Try
            Try
                Dim CreatedborganizationDet As OleDb.OleDbCommand
                CreatedborganizationDet = New OleDb.OleDbCommand("Create Table [Organization_Details] (sc_no counter(1,1),[Company_Name] text (255)," & "[address] Memo,[city] text(255), [State] text(255),[Pincode] text(255),[email_address] text(255),[phone_no] text(255)," & "[fax] text(255),[contact_person] text(255),[Active_Status] YesNo);", myconCreateTbl)
                CreatedborganizationDet.ExecuteNonQuery()
                CreatedborganizationDet.Cancel()
            Catch ex As System.Exception

            End Try
            Try
                Dim CreateAssignmentDet As OleDb.OleDbCommand
                CreateAssignmentDet = New OleDb.OleDbCommand("Create Table [Assignment_Details] (Assign_Id counter(1,1),[Company_Name] text (255),[Assignment_Name] text (255)," & "[Client_Name] text (255),[Assignment_Objective] Memo,[Start_Date] datetime NULL, [End_Date] datetime NULL);", myconCreateTbl)
                CreateAssignmentDet.ExecuteNonQuery()
                CreateAssignmentDet.Cancel()
            Catch ex As System.Exception

            End Try
            Try
                Dim CreateTeamDet As OleDb.OleDbCommand
                CreateTeamDet = New OleDb.OleDbCommand("Create Table [Assignment_Team] (Team_Id counter(1,1),[Assignment_ID] integer NOT NULL,[User_Name] text (255),[Role] text (255));", myconCreateTbl)
                CreateTeamDet.ExecuteNonQuery()
                CreateTeamDet.Cancel()
            Catch ex As System.Exception

            End Try
            Try
                Dim Createddbcmdtemptype As OleDb.OleDbCommand
                ' The foreign key names Template_Creation, so this CREATE succeeds only when that
                ' table exists in the database. Any failure, including that one, goes to the
                ' catch, which tries to add the trend-line columns one at a time.
                Createddbcmdtemptype = New OleDb.OleDbCommand("Create Table [Template_Creation_TrendLine] (Sc_No counter(1,1),[Temp_ID] integer NOT NULL,[Count] integer NOT NULL,[Variance] integer NOT NULL,[PeriodType] Memo,[SummaryField] Memo,[DrawOption] Memo,[ChartWrkSheetOption] Memo,[ChartWrkSheetPosition] Memo, [PriMaryFldOrderby] Memo,[SecMaryFldOrderby] Memo,[Result_TabName] varchar(255),[TrendLine_Count] YesNo,[TrendLine_Sum] YesNo,[TrendLine_Average] YesNo,[TrendLine_Min] YesNo,[TrendLine_Max] YesNo,[TrendLine_MVF] YesNo,[TrendLine_SparklineOption]  varchar(255), PRIMARY KEY(Sc_No),  FOREIGN KEY(Temp_ID) REFERENCES Template_Creation(Temp_ID));", myconCreateTbl)
                Createddbcmdtemptype.ExecuteNonQuery()
                Createddbcmdtemptype.Cancel()
            Catch ex As System.Exception
                Try
                    Dim alercmd As OleDb.OleDbCommand
                    alercmd = New OleDb.OleDbCommand("Alter Table [Template_Creation_TrendLine] ADD COLUMN [Result_TabName] varchar(255);", myconCreateTbl)
                    alercmd.ExecuteNonQuery()
                    alercmd.Cancel()
                Catch ex1 As System.Exception

                End Try
                Try
                    Dim uploadfilepath As OleDb.OleDbCommand
                    uploadfilepath = New OleDb.OleDbCommand("Alter Table [Template_Creation_TrendLine] Add Column [TrendLine_Count] YesNo;", myconCreateTbl)
                    uploadfilepath.ExecuteNonQuery()
                    uploadfilepath.Cancel()
                Catch ex2 As System.Exception

                End Try
                Try
                    Dim uploadfilepath As OleDb.OleDbCommand
                    uploadfilepath = New OleDb.OleDbCommand("Alter Table [Template_Creation_TrendLine] Add Column [TrendLine_Sum] YesNo;", myconCreateTbl)
                    uploadfilepath.ExecuteNonQuery()
                    uploadfilepath.Cancel()
                Catch ex3 As System.Exception

                End Try
                Try
                    Dim uploadfilepath As OleDb.OleDbCommand
                    uploadfilepath = New OleDb.OleDbCommand("Alter Table [Template_Creation_TrendLine] Add Column [TrendLine_Average] YesNo;", myconCreateTbl)
                    uploadfilepath.ExecuteNonQuery()
                    uploadfilepath.Cancel()
                Catch ex4 As System.Exception

                End Try
                Try
                    Dim uploadfilepath As OleDb.OleDbCommand
                    uploadfilepath = New OleDb.OleDbCommand("Alter Table [Template_Creation_TrendLine] Add Column [TrendLine_Min] YesNo;", myconCreateTbl)
                    uploadfilepath.ExecuteNonQuery()
                    uploadfilepath.Cancel()
                Catch ex5 As System.Exception

                End Try
                Try
                    Dim uploadfilepath As OleDb.OleDbCommand
                    uploadfilepath = New OleDb.OleDbCommand("Alter Table [Template_Creation_TrendLine] Add Column [TrendLine_Max] YesNo;", myconCreateTbl)
                    uploadfilepath.ExecuteNonQuery()
                    uploadfilepath.Cancel()
                Catch ex6 As System.Exception

                End Try
                Try
                    Dim uploadfilepath As OleDb.OleDbCommand
                    uploadfilepath = New OleDb.OleDbCommand("Alter Table [Template_Creation_TrendLine] Add Column [TrendLine_MVF] YesNo;", myconCreateTbl)
                    uploadfilepath.ExecuteNonQuery()
                    uploadfilepath.Cancel()
                Catch ex7 As System.Exception

                End Try
                Try
                    Dim uploadfilepath As OleDb.OleDbCommand
                    uploadfilepath = New OleDb.OleDbCommand("Alter Table [Template_Creation_TrendLine] Add Column [TrendLine_SparklineOption]  varchar(255);", myconCreateTbl)
                    uploadfilepath.ExecuteNonQuery()
                    uploadfilepath.Cancel()
                Catch ex8 As System.Exception

                End Try
            End Try
            Try

                Dim CreateTempType As OleDb.OleDbCommand
                ' Applies the same 'By Menu' to 'By Criteria' remap to Template_Creation. If that
                ' table is absent the UPDATE throws and the catch ignores it.
                CreateTempType = New OleDb.OleDbCommand("Update [Template_Creation] set [Template_Type]='By Criteria'  where  [Template_Type]='By Menu' ", myconCreateTbl)
                CreateTempType.ExecuteNonQuery()
                CreateTempType.Cancel()
            Catch ex As System.Exception

            End Try

            Try

                Dim CreateReRunMst As OleDb.OleDbCommand
                CreateReRunMst = New OleDb.OleDbCommand("Create Table [Template_ReRunMst] (Sc_No counter(1,1),[Temp_ID] integer NOT NULL,[TemplateName] Memo,[FilePath] Memo,[TblNo] Memo,[ReviewNo] Memo,[TaskNo] Memo,[chkFunc] Memo,[typofFunc] Memo,[FirstFld] Memo,[SecFld] Memo,[MinVal] Memo,[MaxVal] Memo,[IncrVal] Memo,[PeriodType] Memo,[CondtoDisp] Memo,[Actualcond] Memo,[RngFrom] Memo,[RngTo] Memo,[ResultType] Memo,[TblName] Memo,[ActualTblName] Memo,[ActualFuncName] Memo,[TaskDate] datetime NULL,[GroupBy] Memo,[intFld] Memo,[gTopSummaryChk] Memo,[gRESelFld_ToDis] Memo,[gLowerBound] Memo,[gUpperBound] Memo,[Template_FuncName] Memo,[Template_Type] Memo,[Template_Heading] Memo, [T_ID] Memo,[AID] Memo,[Test_ID] Memo,  PRIMARY KEY(Sc_No),  FOREIGN KEY(Temp_ID) REFERENCES Template_Creation(Temp_ID));", myconCreateTbl)
                CreateReRunMst.ExecuteNonQuery()
                CreateReRunMst.Cancel()

            Catch ex As System.Exception
                Try

                    Dim CreateReRunMst As OleDb.OleDbCommand
                    ' Adds T_ID, AID and Test_ID in a single statement under a single Try. Here
                    ' the three columns are handled as one unit, not column by column as
                    ' elsewhere.
                    CreateReRunMst = New OleDb.OleDbCommand("Alter Table [Template_ReRunMst] ADD COLUMN T_ID varchar(255),AID varchar(255),Test_ID varchar(255) ;", myconCreateTbl)
                    CreateReRunMst.ExecuteNonQuery()
                    CreateReRunMst.Cancel()

                Catch ex1 As System.Exception

                End Try
            End Try
            '
            Try
                Dim uploadfilepath As OleDb.OleDbCommand
                uploadfilepath = New OleDb.OleDbCommand("Create Table [Template_EnterpriseInfo] (Sc_No counter(1,1),[Temp_ID] integer NOT NULL,[Template_Name] varchar(255) NULL,[Company_Name] varchar(250) NULL,[address] MEMO NULL,[TaskNo] varchar(255) NULL,[city] varchar(255) NULL,[State] varchar(255) NULL,[Pincode] varchar(255) NULL,[email_address] varchar(255) NULL,[phone_no] varchar(255) NULL,[fax] varchar(255) NULL,[contact_person] varchar(255) NULL,[Active_Status] YesNo,[Task_Date] datetime NULL,  PRIMARY KEY(Sc_No),  FOREIGN KEY(Temp_ID) REFERENCES Template_Creation(Temp_ID));", myconCreateTbl)
                uploadfilepath.ExecuteNonQuery()
                uploadfilepath.Cancel()
            Catch ex As System.Exception
            End Try




            ' The four category rows follow the CREATE in the same Try. They are inserted only on
            ' the run that creates the table; on later starts the CREATE throws, the inserts are
            ' skipped, and no duplicates appear.
            Try
                Dim Created_Date As Date = Now.Date
                Dim creatdbcmdCurateA As OleDb.OleDbCommand
                creatdbcmdCurateA = New OleDb.OleDbCommand("Create Table [Template_Category] (CAT_ID counter(1,1), [Category_Name] varchar(255) NOT NULL,[Create_Date] datetime NULL, PRIMARY KEY(CAT_ID));", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()
                creatdbcmdCurateA.Cancel()
                '1
                creatdbcmdCurateA = New OleDb.OleDbCommand("Insert into [Template_Category] ([Category_Name],[Create_Date]) values " & "('" & "AnalyTIcs Tests" & "'" & "," & Created_Date.ToString("MM/dd/yyyy") & ");", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()
                '2
                creatdbcmdCurateA = New OleDb.OleDbCommand("Insert into [Template_Category] ([Category_Name],[Create_Date]) values " & "('" & "Business Process Tests" & "'" & "," & Created_Date.ToString("MM/dd/yyyy") & ");", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()
                '3
                creatdbcmdCurateA = New OleDb.OleDbCommand("Insert into [Template_Category] ([Category_Name],[Create_Date]) values " & "('" & "Compliance Tests" & "'" & "," & Created_Date.ToString("MM/dd/yyyy") & ");", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()
                '4
                creatdbcmdCurateA = New OleDb.OleDbCommand("Insert into [Template_Category] ([Category_Name],[Create_Date]) values " & "('" & "Audit Tests" & "'" & "," & Created_Date.ToString("MM/dd/yyyy") & ");", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()

            Catch ex As System.Exception

            End Try
            'Type
            Try
                Dim Created_Date As Date = Now.Date
                Dim creatdbcmdCurateA As OleDb.OleDbCommand
                ' Test_Type must reference an existing CAT_ID, so Template_Category has to be
                ' created before this table.
                creatdbcmdCurateA = New OleDb.OleDbCommand("Create Table [Template_Type] (T_ID counter(1,1), [Type_Name] varchar(255) NOT NULL, [Description] varchar(255) NULL, [Create_Date] datetime NULL,[Test_Type] integer Not NULL, PRIMARY KEY(T_ID), FOREIGN KEY(Test_Type) REFERENCES Template_Category(CAT_ID));", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()
                creatdbcmdCurateA.Cancel()
            Catch ex As System.Exception

            End Try
            'Area
            Try
                Dim Created_Date As Date = Now.Date
                Dim creatdbcmdCurateA As OleDb.OleDbCommand
                ' Template_Area references Template_Type, and Template_Test references both Type
                ' and Area. Category, Type, Area and Test must therefore be created in exactly
                ' this order.
                creatdbcmdCurateA = New OleDb.OleDbCommand("Create Table [Template_Area] (AID counter(1,1),[T_ID] integer NOT NULL,[AreaName] varchar(255) NULL,[CreateDate] datetime NULL,PRIMARY KEY(AID), FOREIGN KEY(T_ID) REFERENCES Template_Type(T_ID));", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()
                creatdbcmdCurateA.Cancel()
            Catch ex As System.Exception

            End Try

            Try
                Dim Created_Date As Date = Now.Date
                Dim creatdbcmdCurateA As OleDb.OleDbCommand
                creatdbcmdCurateA = New OleDb.OleDbCommand("Create Table [Template_Test] (Test_ID counter(1,1),[T_ID] integer NOT NULL,[AID] integer NOT NULL,[TestName] varchar(255) NULL,[TestCriteria] varchar(255) NULL,[CreateDate] datetime NULL,[TestRisk] varchar(255) NULL, PRIMARY KEY(Test_ID), FOREIGN KEY(T_ID) REFERENCES Template_Type(T_ID),FOREIGN KEY(AID) REFERENCES Template_Area(AID));", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()
                creatdbcmdCurateA.Cancel()
            Catch ex As System.Exception

            End Try

            Try
                Dim Created_Date As Date = Now.Date
                Dim creatdbcmdCurateA As OleDb.OleDbCommand
                ' The six criteria rows are inserted once, on the run that creates the table, by
                ' the same first-creation rule as the categories.
                creatdbcmdCurateA = New OleDb.OleDbCommand("Create Table [Template_Criteria] (CID counter(1,1), [Criteria_Name] varchar(255) NOT NULL, [Create_Date] datetime NULL,  PRIMARY KEY(CID));", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()
                creatdbcmdCurateA.Cancel()
                'Completeness, Existence, Valuation and Correctness, Disclosure and Cut Off
                '1
                creatdbcmdCurateA = New OleDb.OleDbCommand("Insert into [Template_Criteria] ([Criteria_Name],[Create_Date]) values " & "('" & "Completeness" & "'" & "," & Created_Date.ToString("MM/dd/yyyy") & ");", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()
                '2
                creatdbcmdCurateA = New OleDb.OleDbCommand("Insert into [Template_Criteria] ([Criteria_Name],[Create_Date]) values " & "('" & "Existence" & "'" & "," & Created_Date.ToString("MM/dd/yyyy") & ");", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()
                '3
                creatdbcmdCurateA = New OleDb.OleDbCommand("Insert into [Template_Criteria] ([Criteria_Name],[Create_Date]) values " & "('" & "Valuation" & "'" & "," & Created_Date.ToString("MM/dd/yyyy") & ");", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()
                '4
                creatdbcmdCurateA = New OleDb.OleDbCommand("Insert into [Template_Criteria] ([Criteria_Name],[Create_Date]) values " & "('" & "Correctness" & "'" & "," & Created_Date.ToString("MM/dd/yyyy") & ");", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()
                '5
                creatdbcmdCurateA = New OleDb.OleDbCommand("Insert into [Template_Criteria] ([Criteria_Name],[Create_Date]) values " & "('" & "Disclosure" & "'" & "," & Created_Date.ToString("MM/dd/yyyy") & ");", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()
                '6
                creatdbcmdCurateA = New OleDb.OleDbCommand("Insert into [Template_Criteria] ([Criteria_Name],[Create_Date]) values " & "('" & "Cut Off" & "'" & "," & Created_Date.ToString("MM/dd/yyyy") & ");", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()


            Catch ex As System.Exception

            End Try

            Try
                Dim Created_Date As Date = Now.Date
                Dim creatdbcmdCurateA As OleDb.OleDbCommand
                ' Risk names carry their level in brackets, from High (3) to Low (1), and are
                ' inserted only when the table is first created.
                creatdbcmdCurateA = New OleDb.OleDbCommand("Create Table [Template_Risk] (RID counter(1,1), [Risk_Name] varchar(255) NOT NULL, [Create_Date] datetime NULL,  PRIMARY KEY(RID));", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()
                creatdbcmdCurateA.Cancel()
                '1
                creatdbcmdCurateA = New OleDb.OleDbCommand("Insert into [Template_Risk] ([Risk_Name],[Create_Date]) values " & "('" & "High (3)" & "'" & "," & Created_Date.ToString("MM/dd/yyyy") & ");", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()
                '2
                creatdbcmdCurateA = New OleDb.OleDbCommand("Insert into [Template_Risk] ([Risk_Name],[Create_Date]) values " & "('" & "Medium (2)" & "'" & "," & Created_Date.ToString("MM/dd/yyyy") & ");", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()
                '3
                creatdbcmdCurateA = New OleDb.OleDbCommand("Insert into [Template_Risk] ([Risk_Name],[Create_Date]) values " & "('" & "Low (1)" & "'" & "," & Created_Date.ToString("MM/dd/yyyy") & ");", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()

            Catch ex As System.Exception

            End Try

            Try
                Dim creatdbcmdCurateA As OleDb.OleDbCommand
                ' Each panel row is inserted with Panel_Status 1, which is Yes in a YesNo column.
                ' The registry writes that follow share this Try, so they run only on the run that
                ' creates the table, and any failed insert skips them.
                creatdbcmdCurateA = New OleDb.OleDbCommand("Create Table [eCAATPanel_Details] (sc_no counter(1,1),[Panel_Name] text (255),[Panel_Status] YesNo);", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()
                creatdbcmdCurateA.Cancel()

                creatdbcmdCurateA = New OleDb.OleDbCommand("Insert into [eCAATPanel_Details] ([Panel_Name],[Panel_Status]) values " & "('" & "Curate" & "',1)", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()
                creatdbcmdCurateA.Cancel()

                creatdbcmdCurateA = New OleDb.OleDbCommand("Insert into [eCAATPanel_Details] ([Panel_Name],[Panel_Status]) values " & "('" & "Profile" & "',1)", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()
                creatdbcmdCurateA.Cancel()

                creatdbcmdCurateA = New OleDb.OleDbCommand("Insert into [eCAATPanel_Details] ([Panel_Name],[Panel_Status]) values " & "('" & "Analyse" & "',1)", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()
                creatdbcmdCurateA.Cancel()

                creatdbcmdCurateA = New OleDb.OleDbCommand("Insert into [eCAATPanel_Details] ([Panel_Name],[Panel_Status]) values " & "('" & "Investigate" & "',1)", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()
                creatdbcmdCurateA.Cancel()

                creatdbcmdCurateA = New OleDb.OleDbCommand("Insert into [eCAATPanel_Details] ([Panel_Name],[Panel_Status]) values " & "('" & "Document" & "',1)", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()
                creatdbcmdCurateA.Cancel()

                creatdbcmdCurateA = New OleDb.OleDbCommand("Insert into [eCAATPanel_Details] ([Panel_Name],[Panel_Status]) values " & "('" & "Utilities" & "',1)", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()
                creatdbcmdCurateA.Cancel()

                creatdbcmdCurateA = New OleDb.OleDbCommand("Insert into [eCAATPanel_Details] ([Panel_Name],[Panel_Status]) values " & "('" & "Tools" & "',1)", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()
                creatdbcmdCurateA.Cancel()

                'setting initial ribbon Value 
                Dim sBONo As String = "MicrosoftWave3XL\\JavaVM"
                ' OpenSubKey with True opens HKCU\Software for writing. CreateSubKey opens the
                ' subkey path exactly as written if it exists and creates it otherwise, and each
                ' of the seven values is stored as the string "1".
                Dim AccessKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
                Dim createPenultimate As Microsoft.Win32.RegistryKey = AccessKey.CreateSubKey(sBONo)
                createPenultimate.SetValue("gReP1", "1")
                createPenultimate.SetValue("gReP2", "1")
                createPenultimate.SetValue("gReP3", "1")
                createPenultimate.SetValue("gReP4", "1")
                createPenultimate.SetValue("gReP5", "1")
                createPenultimate.SetValue("gReP6", "1")
                createPenultimate.SetValue("gReP7", "1")

            Catch ex As System.Exception

            End Try
            ' Records whether eCAAT_MostUsedFunctions was just created ("Created") or its CREATE
            ' threw ("Existing"). The block further down uses this to decide whether to check for
            ' data before replacing the table.
            Dim CheckTableSatus As String = Nothing
            Try

                Dim creatdbcmdCurateA As OleDb.OleDbCommand
                ' The table created here has no Panel column. On the "Created" path the check
                ' below skips the query and leaves IsTableFilled False, so a table made here is
                ' always dropped and re-imported from the workbook.
                creatdbcmdCurateA = New OleDb.OleDbCommand("Create Table [eCAAT_MostUsedFunctions] (sc_no counter(1,1),[Function_Name] text (255),[NoOfOccurance] Long,[LastUsed] Datetime);", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()
                creatdbcmdCurateA.Cancel()
                CheckTableSatus = "Created"
            Catch ex As System.Exception
                CheckTableSatus = "Existing"
            End Try

            'End 8.11.2021
            Try
                Dim creatdbcmdCurateA As OleDb.OleDbCommand
                creatdbcmdCurateA = New OleDb.OleDbCommand("Create Table [Task_Schedular] (SL_NO counter(1,1),TaskName Varchar(255) NOT NULL,Author Varchar(255) NOT NULL,Description Memo NULL,TaskType Varchar(255) NULL,  " &
                                                            "TriggerType Varchar(255) NULL,StartBoundary Varchar(255) NULL,Recur_value Varchar(10) NULL,SCH_WeekDay_Names Varchar(255) NULL,SCH_Month_Names Varchar(255) NULL,  " &
                                                            "SCH_Days Varchar(255) NULL,Random_Delay bit,Random_Delay_Value Varchar(255) NULL,Task_Repeat bit,Task_Repeat_Value Varchar(255) NULL,  " &
                                                            "Task_Repeat_Duration Varchar(255) NULL,After_Task_Repeat_Duration bit,Trigger_Execution_TimeLimit_Status bit,  " &
                                                            "Trigger_Execution_TimeLimit_Value Varchar(255) NULL,EndBoundary_Status bit,  " &
                                                            "EndBoundary_Value Varchar(255) NULL,Trigger_Enabled bit,Actions Varchar(255) NULL,Program_or_Script Varchar(255) NULL,Arguments Varchar(255) NULL,  " &
                                                            "Idle_Status bit,Computer_Idle_Value Varchar(255) NULL,Computer_Wait_Idle_Value Varchar(255) NULL,Ceases_To_be_Idle bit,Restart_idle_resumes bit,  " &
                                                            "Computer_is_on_AC_Power bit,Computer_is_on_Battery_Power bit,Wake_the_Computer bit,Allow_Demand bit,Missed_Task_Run_As_Possible bit,  " &
                                                            "Task_Fails_Restart_every_Status bit,Task_Fails_Restart_every_Time Varchar(255) NULL,Task_Fails_Restart_every_Attempt Varchar(255) NULL,  " &
                                                            "Settings_Execution_Time_Limit_Status bit,Settings_Execution_Time_Limit Varchar(255) NULL,Allow_Hard_Terminate bit,Delete_task_After_Status bit,  " &
                                                            "Delete_task_After_Value Varchar(255) NULL,Multiple_Instance_Option Varchar(255) NULL,Created_Date datetime,Status bit,[Wakeup_Mode] varchar(255),[SchedulerType] Varchar(20) NULL,PRIMARY KEY(SL_NO));", myconCreateTbl)
                creatdbcmdCurateA.ExecuteNonQuery()
                creatdbcmdCurateA.Cancel()
            Catch ex As System.Exception
                Try
                    Dim creatdbcmdCurateA As OleDb.OleDbCommand
                    creatdbcmdCurateA = New OleDb.OleDbCommand("Alter Table [Task_Schedular] Add Column [Wakeup_Mode] Varchar(255) NULL;", myconCreateTbl)
                    creatdbcmdCurateA.ExecuteNonQuery()
                    creatdbcmdCurateA.Cancel()
                Catch ex1 As System.Exception
                End Try
                Try
                    Dim creatdbcmdCurateA As OleDb.OleDbCommand
                    creatdbcmdCurateA = New OleDb.OleDbCommand("Alter Table [Task_Schedular] Add Column [SchedulerType] Varchar(20) NULL;", myconCreateTbl)
                    creatdbcmdCurateA.ExecuteNonQuery()
                    creatdbcmdCurateA.Cancel()
                Catch ex1 As System.Exception
                End Try
            End Try


            Try
                Try
                    ' The menu workbook is always rewritten from the resource. If this delete
                    ' succeeds the file is absent and is written again; if the delete throws, the
                    ' catch tries the delete and the write once more.
                    File.Delete(pfFolderPath & "\PRISAREX\eCAAT\WinCAAT_Menu_List.xlsx")


                    If Not File.Exists(pfFolderPath & "\PRISAREX\eCAAT\WinCAAT_Menu_List.xlsx") Then
                        SavefromResources(pfFolderPath & "\PRISAREX\eCAAT\WinCAAT_Menu_List.xlsx", My.Resources.WinCAAT_Menu_List)
                    End If
                Catch ex As System.Exception
                    ' A second failure here is swallowed by the outer Try and leaves the old
                    ' workbook, if any, in place.
                    File.Delete(pfFolderPath & "\PRISAREX\eCAAT\WinCAAT_Menu_List.xlsx")
                    SavefromResources(pfFolderPath & "\PRISAREX\eCAAT\WinCAAT_Menu_List.xlsx", My.Resources.WinCAAT_Menu_List)
                End Try
            Catch ex As System.Exception
            End Try

            Try
                Dim Most_Used_Functions_sqlstring As String = Nothing
                Dim reader As OleDb.OleDbDataReader
                Dim IsTableFilled As Boolean = False
                ' A second connection to Prisarex.mdb, managed by Using, handles the most-used
                ' table. The schema connection stays open alongside it until it is closed inside
                ' this block.
                Dim myconIsTableFilled As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & filepathf & "\Prisarex.mdb;Jet OLEDB:Database Password=" & ";")
                Using myconIsTableFilled
                    myconIsTableFilled.Open()
                    ' On an existing table, one row is read ordered by NoOfOccurance, and any row
                    ' found sets IsTableFilled. If the table is empty, or has no Panel column and
                    ' so makes the query throw, the flag stays False and the table is replaced;
                    ' only a filled table with Panel is kept.
                    If CheckTableSatus = "Existing" Then
                        Try
                            Most_Used_Functions_sqlstring = "Select Top 1 [Panel] from [eCAAT_MostUsedFunctions] order by [NoOfOccurance] desc"
                            Using cmd = New OleDb.OleDbCommand(Most_Used_Functions_sqlstring, myconIsTableFilled)
                                reader = cmd.ExecuteReader()
                                While reader.Read()

                                    IsTableFilled = True
                                End While
                                reader.Close()
                            End Using
                        Catch ex As System.Exception

                        End Try
                    End If
                    If IsTableFilled = False Then
                        Most_Used_Functions_sqlstring = Nothing
                        'Delete Table [eCAAT_MostUsedFunctions]
                        Most_Used_Functions_sqlstring = "Drop Table [eCAAT_MostUsedFunctions]"
                        ' The DROP is required because SELECT ... INTO creates its target table
                        ' and fails when a table with that name already exists.
                        Using cmd = New OleDb.OleDbCommand(Most_Used_Functions_sqlstring, myconIsTableFilled)
                            cmd.ExecuteNonQuery()
                        End Using
                        'End 11.11.2021
                        Dim FileData_Most_Used_Function As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\WinCAAT_Menu_List.xlsx;Extended Properties=" + ControlChars.Quote + "Excel 12.0;HDR=Yes;" + ControlChars.Quote)
                        Using (FileData_Most_Used_Function)
                            Using cmd = New OleDb.OleDbCommand
                                cmd.Connection = FileData_Most_Used_Function
                                ' With Excel 12.0 and HDR=Yes, the Most_Used worksheet (the $
                                ' suffix addresses a whole sheet) is read with its first row as
                                ' column names. The bracketed MS Access target writes the rows
                                ' straight into Prisarex.mdb, with LastUsed set to the import time
                                ' for every row. These paths are literal ProgramData paths rather
                                ' than built from pfFolderPath.
                                cmd.CommandText = "Select [sc_no],[Panel],[Menu],[Function_Name],[NoOfOccurance],now as [LastUsed],[Plan],[Status] Into [MS Access;database=" + "C:\ProgramData\PRISAREX\eCAAT" + "\Prisarex.mdb].[eCAAT_MostUsedFunctions] from [Most_Used$] "
                                ' A newly constructed connection is closed, so this check does not
                                ' fire in this flow, and Open follows unconditionally.
                                If FileData_Most_Used_Function.State = ConnectionState.Open Then
                                    FileData_Most_Used_Function.Close()
                                End If
                                FileData_Most_Used_Function.Open()
                                cmd.ExecuteNonQuery()
                            End Using
                        End Using
                    End If
                    ' Closes the schema connection here. The later Close on the same object has no
                    ' further effect, since closing a closed OleDbConnection does nothing.
                    myconCreateTbl.Close()
                End Using
            Catch ex As System.Exception

            End Try

            Try
                ' Menu_List is filled from the eCAAT sheet with SELECT INTO, which fails once
                ' Menu_List exists. In practice it is created on the first start, and later starts
                ' fall into the catch.
                Dim FileData As OleDb.OleDbConnection = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\WinCAAT_Menu_List.xlsx;Extended Properties=" + ControlChars.Quote + "Excel 12.0;HDR=Yes;" + ControlChars.Quote)
                Using (FileData)
                    Using cmd = New OleDb.OleDbCommand
                        cmd.Connection = FileData
                        cmd.CommandText = "Select [ID],[Panel],[Menu],[Function],[Plan],[Status] Into [MS Access;database=" + "C:\ProgramData\PRISAREX\eCAAT" + "\Prisarex.mdb].[Menu_List] from [eCAAT$] "

                        If FileData.State = ConnectionState.Open Then
                            FileData.Close()
                        End If

                        FileData.Open()
                        cmd.ExecuteNonQuery()
                    End Using
                End Using
                ' Both the success path and the catch delete the workbook, so it exists on disk
                ' only during these import steps. If the catch's delete throws, the exception
                ' leaves through the outer catch.
                File.Delete(pfFolderPath & "\PRISAREX\eCAAT\WinCAAT_Menu_List.xlsx")
            Catch ex As System.Exception
                File.Delete(pfFolderPath & "\PRISAREX\eCAAT\WinCAAT_Menu_List.xlsx")
            End Try

            ' Reached only when the import block above did not throw past its own catch.
            myconCreateTbl.Close()

        Catch ex As System.Exception

        End Try

    End Sub
    ''' <summary>
    ''' Creates Tree_DB.mdb only when it is missing; otherwise it just reapplies the Hidden
    ''' attribute. The same gWinPwd goes into the connection string used to create the file and the
    ''' one used to open it, so the two always match. Exceptions are written to the console, and the
    ''' caller always continues.
    ''' </summary>
    Private Sub Create_Tree_DB_file_And_Create_Folders_in_ProgramDATA()
        Dim fpath As String = pfFolderPath & "\PRISAREX\eCAAT"
        Dim Str_Con_CreateTbl As String = Nothing
        Str_Con_CreateTbl = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & fpath & "\Tree_DB.mdb;Jet OLEDB:Database Password=" & gWinPwd & ";"
        Dim myconCreateTbl As New OleDb.OleDbConnection(Str_Con_CreateTbl)
        Try

            If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\Tree_DB.mdb") Then
                Try
                    Dim wincerpath As String = fpath & "\Tree_DB.mdb"
                    Dim objfile As New IO.FileInfo(wincerpath)
                    objfile.Attributes = FileAttributes.Hidden
                Catch ex As System.Exception
                End Try

            Else
                ' CreateDirectory also builds PRISAREX and eCAAT when they are absent, and does
                ' nothing when they exist. Permissions are then granted level by level on all
                ' three folders; a failure is logged, and the database is still created
                ' afterwards.
                Try
                    'Creating Wincer directory 
                    Directory.CreateDirectory(pfFolderPath & "\PRISAREX\eCAAT\License")
                    GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX", "Everyone")
                    GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX\eCAAT", "Everyone")
                    GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX\eCAAT\License", "Everyone")
                Catch a As System.Exception
                    Console.WriteLine(a.Message)
                End Try

                Dim cat As ADOX.Catalog
                cat = New ADOX.Catalog
                ' Catalog.Create makes an empty database file with the given password. The
                ' reference is dropped before the OleDb connection opens the file to add tables.
                cat.Create("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & fpath & "\Tree_DB.mdb;Jet OLEDB:Database Password=" & gWinPwd & ";")
                cat = Nothing

                ''CoNTROLLED
                myconCreateTbl.Open()
                ' Each Using block disposes its command after the CREATE, and both tables are
                ' created only when the file was missing.
                Using creatdbcmdCtrlD As New OleDb.OleDbCommand("create table Java([CompID] Memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[WPPS] Memo)", myconCreateTbl)
                    creatdbcmdCtrlD.ExecuteNonQuery()
                    creatdbcmdCtrlD.Cancel()
                End Using

                'CONTROLLED FILE
                Using creatCtrlDRF_Util As New OleDb.OleDbCommand("Create table Java_e ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[MainSID] Memo,[LANG] Memo)", myconCreateTbl)
                    creatCtrlDRF_Util.ExecuteNonQuery()
                    creatCtrlDRF_Util.Cancel()
                End Using

                ' The file is hidden after its tables exist. Assigning Attributes replaces every
                ' other flag.
                Try
                    Dim wincerpath As String = fpath & "\Tree_DB.mdb"
                    Dim objfile As New IO.FileInfo(wincerpath)
                    objfile.Attributes = FileAttributes.Hidden
                Catch ex As System.Exception
                End Try

            End If
            ' The connection is closed on both the success and failure paths, so the file is not
            ' left held open.
            myconCreateTbl.Close()
        Catch ex As System.Exception
            myconCreateTbl.Close()
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Grants FullControl on the folder to the account in UserAccount. ContainerInherit and
    ''' ObjectInherit with PropagationFlags.None let the grant reach subfolders and files. Nothing
    ''' changes on disk until SetAccessControl writes the edited list back, which throws when the
    ''' caller lacks the right to change permissions.
    ''' </summary>
    Public Shared Sub GiveFUllPermissionsToFolder(ByVal CurentPath As String, Optional ByVal DomainUser As String = "Everyone")
        Dim FolderPath As String = CurentPath
        Dim UserAccount As String = "Everyone"
        Dim FolderInfo As New IO.DirectoryInfo(FolderPath)
        ' AccessControlSections.Access reads only the access rule list, which is the section
        ' changed and written back below.
        Dim FolderAcl As DirectorySecurity = FolderInfo.GetAccessControl(AccessControlSections.Access)
        Dim Rights As Integer = 0
        ' The rights are held as an Integer and cast back when the rule is built; FullControl
        ' includes every file system right.
        Rights = FileSystemRights.FullControl
        Dim AccessRule As New FileSystemAccessRule(UserAccount, CType(Rights, FileSystemRights), InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit, PropagationFlags.None, AccessControlType.Allow)
        ' AddAccessRule merges with any existing Allow rule for the account. SetAccessRule then
        ' replaces all Allow rules for that account with this one, leaving a single matching rule
        ' in the list being built.
        FolderAcl.AddAccessRule(AccessRule)
        FolderAcl.SetAccessRule(AccessRule)
        ' Only this call applies the edited access list to the folder; the two calls above change
        ' the in-memory copy alone.
        FolderInfo.SetAccessControl(FolderAcl)
    End Sub

End Class
