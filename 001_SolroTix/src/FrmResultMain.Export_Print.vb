' Exports a DataTable to an Excel workbook in one of two ways, then reads a random sample back
' from that same file through the ACE OLE DB provider. ExportToExcel_New writes cell by cell
' through the add-in's Excel application. ExportExcel creates a worksheet and inserts rows through
' OLE DB. Both hand the file path to Random_FillDataset, which stores its result in
' GlobalVariable1.cDs. The rest prints DataGridView1: SetupThePrinting must run first, because it
' builds the MyDataGridViewPrinter that the PrintPage handler draws with. Option Compare Text
' makes every string comparison here case-insensitive, including the Select Case matches on type
' names.
Option Compare Text
Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.Office.Interop
Imports System.Drawing.Printing
Imports SolroTix.ExtensionMethods
Partial Public Class FrmResultMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves an empty workbook at filepath, fills its active sheet, saves and closes it, and only
    ''' then queries the file through OLE DB.
    ''' </summary>
    Private Sub ExportToExcel_New(ByVal dtTemp As DataTable, ByVal filepath As String)

        ' Screen updating stays off while cells are written, and each catch block below turns it
        ' back on before rethrowing.
        Globals.ThisAddIn.Application.ScreenUpdating = False

        Dim currentfilename As String = filepath
        ' Any existing file at the path is removed so the new workbook is saved under that name
        ' from scratch.
        If System.IO.File.Exists(currentfilename) Then System.IO.File.Delete(currentfilename)

        ' Create New Workbook
        Globals.ThisAddIn.Application.Workbooks.Add(Microsoft.Office.Interop.Excel.XlWBATemplate.xlWBATWorksheet)

        Try
            ' Save the New Workbook
            CType(Globals.ThisAddIn.Application.ActiveWorkbook, _
                         Microsoft.Office.Interop.Excel._Workbook).SaveAs( _
                         currentfilename, Microsoft.Office.Interop.Excel.XlFileFormat.xlWorkbookNormal, , , , , _
                         Microsoft.Office.Interop.Excel.XlSaveAsAccessMode.xlNoChange, , , , , )
        Catch ex As Exception
            ' The workbook is closed without saving so no half-created workbook stays open.
            CType(Globals.ThisAddIn.Application.ActiveWorkbook, _
                         Microsoft.Office.Interop.Excel._Workbook).Close(False)
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Throw
        End Try

        Try

            ' Insert Column Header
            For J As Integer = 0 To dtTemp.Columns.Count - 1
                ' Excel cells are 1-based and row 1 holds the headers, so column index 0 goes to
                ' A1.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, J + 1) = dtTemp.Columns(J).ToString
            Next

            ' Insert Row
            For I As Integer = 0 To dtTemp.Rows.Count - 1
                For J As Integer = 0 To dtTemp.Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(I + 2, J + 1) = dtTemp.Rows(I)(J)
                Next
            Next

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft

            ' Alerts are off only around Save, so Excel shows no prompt while it overwrites the
            ' file created by SaveAs.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            CType(Globals.ThisAddIn.Application.ActiveWorkbook, _
                         Microsoft.Office.Interop.Excel._Workbook).Close()
        Catch ex As Exception
            Globals.ThisAddIn.Application.DisplayAlerts = True
            CType(Globals.ThisAddIn.Application.ActiveWorkbook, _
                         Microsoft.Office.Interop.Excel._Workbook).Close(False)
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Throw
        End Try


        ' This is reached only when writing and saving succeeded, because both blocks above
        ' close the workbook and rethrow on any exception.
        Globals.ThisAddIn.Application.ScreenUpdating = True

        ' Otherwise the query is built as SELECT TOP, then gReFirstFld and gReMaxVal, from
        ' worksheet Sheet1, ordered by Rnd(SC_NO) so rows come back shuffled. The sheet therefore
        ' needs an SC_NO header.
        If GlobalVariable1.GFName = "DateDifference" Then
            QryString = GlobalVariable1.DateDiffFunction()
        Else
            QryString = "SELECT TOP " & GlobalVariable1.gReFirstFld & " " & GlobalVariable1.gReMaxVal & " FROM [Sheet1$] ORDER BY Rnd(SC_NO)"
        End If
        GlobalVariable1.cDs = Random_FillDataset(QryString, CommandType.Text, filepath)
        Me.ResumeLayout()
        DataGridView1.DoubleBuffered(True)
    End Sub
    ''' <summary>
    ''' Calls ReleaseComObject repeatedly until the returned reference count reaches zero. Any
    ''' exception is swallowed.
    ''' </summary>
    Private Sub ReleaseObject(ByVal o As Object)
        Try
            Do While System.Runtime.InteropServices.Marshal.ReleaseComObject(o) > 0
            Loop
        Catch
        Finally
            o = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Removes every '.' from the name, for example "Amt.Total" becomes "AmtTotal". The CREATE
    ''' TABLE columns, the INSERT column list and the parameter source columns all pass through it,
    ''' so they stay identical.
    ''' </summary>
    Private Function OS(ByVal Word As String) As String
        Dim Ind As Integer = Word.IndexOf(".")
        Do Until Ind = -1
            Word = Word.Remove(Ind, 1)
            Ind = Word.IndexOf(".")
        Loop
        Return Word
    End Function
    ''' <summary>
    ''' Creates a worksheet named after Table.TableName in the workbook at Location through ACE OLE
    ''' DB, copies the rows in with a data adapter, then samples that sheet.
    ''' </summary>
    Public Sub ExportExcel(ByVal Table As DataTable, ByVal Location As String)

        Try

            Dim SQLColumn As String = ""
            Dim ColumnName As String = ""
            Dim VALUES As String = ""

            Using Cn As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;;" & _
            "Data Source=" & Location & _
            ";Extended Properties=""Excel 12.0 Xml;" & _
            "HDR=YES""")

                Cn.Open()
                SQLColumn = "CREATE TABLE [" & Table.TableName & "] ("
                ColumnName = "("
                VALUES = "("

                For Each C As DataColumn In Table.Columns
                    SQLColumn &= "[" & OS(C.ColumnName) & "]"
                    Select Case C.DataType.Name
                        ' Numeric types map to Number, Char and String to Memo, and any unlisted
                        ' type, such as Guid, falls through to Text.
                        Case "SByte", "Byte", "Int16", "Int32", "Int64", "Decimal", "Double", "Single" : SQLColumn &= " Number, "
                        Case "Boolean" : SQLColumn &= " Bit, "
                        Case "Char", "String" : SQLColumn &= " Memo, "
                        Case "DateTime" : SQLColumn &= " DateTime, "
                        Case Else : SQLColumn &= " Text, "
                    End Select
                    ColumnName &= "[" & OS(C.ColumnName) & "], "
                    VALUES &= "?,"
                Next

                ' Trims the trailing ", " (two characters) or "," (one character) before closing
                ' each list. For columns A (Int32) and B (String) this gives "CREATE TABLE [T]
                ' ([A] Number, [B] Memo)", "([A], [B])" and "(?,?)". With no columns, ColumnName
                ' is just "(" and Remove throws.
                SQLColumn = SQLColumn.Remove(SQLColumn.Length - 2, 2)
                SQLColumn &= ")"
                ColumnName = ColumnName.Remove(ColumnName.Length - 2, 2)
                ColumnName &= ")"
                VALUES = VALUES.Remove(VALUES.Length - 1, 1)
                VALUES &= ")"
                Using Cmd As New OleDbCommand(SQLColumn.ToString, Cn)
                    Cmd.ExecuteNonQuery()
                End Using

                ' Filling from the new, empty sheet gives DS a table with the sheet's columns, so
                ' NewRow below produces rows that match.
                Using dAdapter As New OleDbDataAdapter("SELECT * FROM [" & Table.TableName & "]", Cn)
                    Using DS As New DataSet
                        dAdapter.Fill(DS, Table.TableName)
                        ' OLE DB binds "?" placeholders by position. The parameters added next
                        ' must follow the same column order as ColumnName, and both loops walk
                        ' Table.Columns in order.
                        dAdapter.InsertCommand = New OleDbCommand("INSERT INTO [" & Table.TableName & "] " & ColumnName.ToString & " VALUES " & VALUES.ToString, Cn)

                        For Each C As DataColumn In Table.Columns
                            Select Case C.DataType.Name
                                Case "SByte", "Byte", "Int16", "Int32", "Int64", "Decimal", "Double", "Single" : dAdapter.InsertCommand.Parameters.Add("@" & OS(C.ColumnName), OleDbType.Numeric, 100, OS(C.ColumnName))
                                Case "Boolean" : dAdapter.InsertCommand.Parameters.Add("@" & OS(C.ColumnName), OleDbType.Boolean, 100, OS(C.ColumnName))
                                ' Strings are bound as Char with size 65536. The source column is
                                ' the dot-stripped name, so it must equal the DS column name.
                                Case "Char", "String" : dAdapter.InsertCommand.Parameters.Add("@" & OS(C.ColumnName), OleDbType.Char, 65536, OS(C.ColumnName))
                                Case "DateTime" : dAdapter.InsertCommand.Parameters.Add("@" & OS(C.ColumnName), OleDbType.DBTimeStamp, 100, OS(C.ColumnName))
                                Case Else : dAdapter.InsertCommand.Parameters.Add("@" & OS(C.ColumnName), OleDbType.Char, 65536, OS(C.ColumnName))
                            End Select
                        Next
                        For Each R As DataRow In Table.Rows
                            ' Deleted rows are skipped because reading their current values would
                            ' throw. Values are copied by ordinal, which relies on DS having the
                            ' same column order as Table.
                            If R.RowState <> DataRowState.Deleted Then
                                Dim ROW As DataRow = DS.Tables(Table.TableName).NewRow
                                For D As Integer = 0 To Table.Columns.Count - 1
                                    ROW(D) = R(D)
                                Next
                                DS.Tables(Table.TableName).Rows.Add(ROW)
                            End If
                        Next
                        ' Update sends one INSERT for every row added above.
                        dAdapter.Update(DS, Table.TableName)
                    End Using
                End Using
            End Using
            ' The OLE DB name of a worksheet is its name followed by "$", so the sheet created
            ' above is read as [TableName$].
            QryString = "SELECT TOP " & GlobalVariable1.gReFirstFld & " " & GlobalVariable1.gReMaxVal & " FROM [" & Table.TableName & "$] ORDER BY Rnd(SC_NO)"
            GlobalVariable1.cDs = Random_FillDataset(QryString, CommandType.Text, Location)

            Me.ResumeLayout()
            DataGridView1.DoubleBuffered(True)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Opens the Excel file at Path with HDR=YES, so first-row values become column names, then
    ''' runs cmd and returns the filled DataSet.
    ''' </summary>
    Public Function Random_FillDataset(ByVal cmd As String, ByVal cmdType As CommandType, ByVal Path As String, Optional ByVal parameters As OleDbParameter() = Nothing) As DataSet
        Dim ds As New DataSet

        Dim sqlConnection1 As OleDbConnection = Nothing
        Dim sqlcommand As OleDbCommand = Nothing
        Dim sqlDataAdapter As OleDbDataAdapter = Nothing

        'Get a Con
        Dim sqlConnection As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & Path & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        sqlConnection.Open()
        Try
            'Prepare a cmd
            sqlcommand = New OleDbCommand(cmd, sqlConnection)
            sqlcommand.CommandType = cmdType
            ' The timeout is 300 seconds.
            sqlcommand.CommandTimeout = 300

            'Set Params
            AssignParameters(sqlcommand, parameters)

            'prepare and fill dataset
            sqlDataAdapter = New OleDbDataAdapter(sqlcommand)
            sqlDataAdapter.Fill(ds)
            sqlcommand.Cancel()
            sqlConnection.Close()
        Catch ex As OleDb.OleDbException
            sqlConnection.Close()
            ' On a query error the user sees a message and no exception reaches the caller.
            MessageBox.Show("Please check the given criteria", "obriVo", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            'Release all  resources
            If sqlConnection1 IsNot Nothing Then
                sqlConnection1.Dispose()
            End If

            If sqlcommand IsNot Nothing Then
                sqlcommand.Dispose()
            End If

            If sqlDataAdapter IsNot Nothing Then
                sqlDataAdapter.Dispose()
            End If
        End Try

        ' After an OleDbException this DataSet is returned empty or partly filled rather than
        ' failing.
        Return ds
    End Function

    Private Sub Mnu_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Print.Click
        ' Turning TopMost off keeps this form from staying above the preview dialog.
        Me.TopMost = False
        ' SetupThePrinting returns True in every case, so the preview always opens.
        If SetupThePrinting() Then

            Dim MyPrintPreviewDialog As New PrintPreviewDialog
            MyPrintPreviewDialog.Document = MyPrintDocument
            MyPrintPreviewDialog.ShowDialog()
        End If
    End Sub

    Private Sub MyPrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles MyPrintDocument.PrintPage
        Dim bContinue As Boolean
        ' DrawDataGridView reports whether rows remain. Setting HasMorePages makes the
        ' PrintDocument raise PrintPage again for the next page.
        bContinue = MyDataGridViewPrinter.DrawDataGridView(e.Graphics)
        If bContinue Then e.HasMorePages = True
    End Sub

    Private Function SetupThePrinting() As Boolean

        Dim MyPrintDialog As PrintDialog = New PrintDialog()
        MyPrintDialog.AllowCurrentPage = False
        MyPrintDialog.AllowPrintToFile = False
        MyPrintDialog.AllowSelection = False
        MyPrintDialog.AllowSomePages = False
        MyPrintDialog.PrintToFile = False
        MyPrintDialog.ShowHelp = False
        MyPrintDialog.ShowNetwork = False

        ' The last backslash-separated segment is the file name, for example "C:\data\book.xlsx"
        ' gives "book.xlsx". A path without a backslash is kept whole.
        Dim str() As String = GlobalVariable1.s.Split("\"c)

        ' With no organization name the printout has no header block. TrimEnd turns an OLE DB
        ' sheet name like "Sheet1$" into "Sheet1".
        Dim a As String = If(String.IsNullOrEmpty(GlobalVariable1.gReOrganizationName),
               Nothing,
               vbCrLf & vbCrLf &
               "Company Name   : " & GlobalVariable1.gReOrganizationName & "  " & vbCrLf &
               "Company Address: " & GlobalVariable1.gReOrganizationAddress & " " & vbCrLf &
               "Workbook Name  : " & str(str.Length - 1) & "  " & vbCrLf &
               "WorkSheet Name : " & GlobalVariable1.tabname.TrimEnd("$"c) & vbCrLf &
               "Function Name  : " & GlobalVariable1.GFName & "      " & vbCrLf &
               "Performed On   : " & Now & vbCrLf & vbCrLf & vbCrLf)
        MyPrintDocument.PrinterSettings = MyPrintDialog.PrinterSettings
        MyPrintDocument.DefaultPageSettings = MyPrintDialog.PrinterSettings.DefaultPageSettings
        ' Margins are in hundredths of an inch, so 40 is 0.4 inch on each side.
        MyPrintDocument.DefaultPageSettings.Margins = New Margins(40, 40, 40, 40)
        ' The printer is rebuilt on every print, so the header reflects the current globals and
        ' the time of printing.
        MyDataGridViewPrinter = New Report_DataGridViewPrinter(DataGridView1, MyPrintDocument, False, True, a, New Font("Tahoma", 10, FontStyle.Regular, GraphicsUnit.Point), Color.Blue, True)
        Return True

    End Function

    ''' <summary>
    ''' These two menu items switch DataGridFilterExtender1 between AndOperator and OrOperator, and
    ''' the last one clicked stays in effect.
    ''' </summary>
    Private Sub Mnu_FilterANDCase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_FilterANDCase.Click
        Me.DataGridFilterExtender1.Operator = GridViewExtensions.LogicalOperators.AndOperator
    End Sub

    Private Sub Mnu_FilterORCase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_FilterORCase.Click
        Me.DataGridFilterExtender1.Operator = GridViewExtensions.LogicalOperators.OrOperator
    End Sub
End Class
