' Handles two jobs for the form. The first fills the week start and end date pickers with the
' earliest and latest values of the chosen date column, read from the table in tabname. It reads
' from a fixed demo Access database when gREeCAATDemo is set, and otherwise from the Excel
' workbook at path s. The results pass through the shared fields DMin and DMax. The second
' replaces the digits 1 to 7 in the current Excel selection with weekday names.
Option Compare Text
Imports System.Data
Imports System.Reflection.Missing
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Partial Public Class Frm_MIS_3D
    Inherits System.Windows.Forms.Form

#Region "EVENTS"

    Private Sub Cbo_DateFld_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_DateFld.SelectedIndexChanged
        ' Option Compare Text makes this check ignore case. Choosing the placeholder item leaves
        ' the pickers as they were.
        If Cbo_DateFld.SelectedItem = "--Select Date Field--" Then
            Exit Sub
        End If
        Dim myConnection As OleDbConnection = Nothing
        Try
            Dim strQ As Object
            ' Doubling "]" escapes it inside the brackets, so a column named Qty]A becomes
            ' [Qty]]A]. The column name comes from the combo's own text.
            strQ = "select min([" & Replace(sender.text, "]", "]]") & "]),max([" & Replace(sender.text, "]", "]]") & "]) from [" & Replace(tabname, "]", "]]") & "]"
            If gREeCAATDemo = True Then
                myConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                ' HDR=YES makes the sheet's first row supply the column names that the brackets
                ' refer to.
                myConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            myConnection.Open()
            Dim myCommand As New OleDbCommand(strQ, myConnection)
            myCommand.CommandType = CommandType.Text
            Dim myReader As OleDbDataReader = myCommand.ExecuteReader()
            ' The aggregate query returns one row. If the column holds no values, both results are
            ' DBNull, the assignments below fail, and the Catch closes the connection and ends the
            ' handler with the pickers left at full range.
            Do While myReader.Read()
                DMin = myReader(0)
                DMax = myReader(1)
            Loop
            myReader.Close()
            myCommand.Cancel()
            myConnection.Close()
            ' Widening both pickers to the full range comes first because a MinDate above the
            ' current MaxDate throws. Without it, a new range starting in 2023 would fail against
            ' an old maximum in 2020.
            txtWeekStartingDate.MinDate = DateTimePicker.MinimumDateTime
            txtWeekStartingDate.MaxDate = DateTimePicker.MaximumDateTime
            txtWeekEndingDate.MinDate = DateTimePicker.MinimumDateTime
            txtWeekEndingDate.MaxDate = DateTimePicker.MaximumDateTime
            txtWeekStartingDate.Text = DMin
            txtWeekEndingDate.Text = DMax
            txtWeekStartingDate.MaxDate = DMax
            txtWeekStartingDate.MinDate = DMin
            txtWeekEndingDate.MaxDate = DMax
            txtWeekEndingDate.MinDate = DMin
        Catch ex As Exception
            ' Any failure, including bad SQL or an unreadable file, is swallowed without a
            ' message, so the pickers may be only partly updated.
            If myConnection IsNot Nothing Then myConnection.Close()
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Works on the current selection, so the caller must select the range first. xlPart replaces
    ''' every digit inside each cell, so 12 becomes SundayMonday. The order of the calls cannot
    ''' cascade because the replacement words hold no digits. Selecting A1 afterwards drops the old
    ''' selection.
    ''' </summary>
    Private Sub ColName_Renaming()
        Globals.ThisAddIn.Application.Selection.Replace(What:="1", Replacement:="Sunday", LookAt:=XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
        Globals.ThisAddIn.Application.Selection.Replace(What:="2", Replacement:="Monday", LookAt:=XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
        Globals.ThisAddIn.Application.Selection.Replace(What:="3", Replacement:="Tuesday", LookAt:=XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
        Globals.ThisAddIn.Application.Selection.Replace(What:="4", Replacement:="Wednesday", LookAt:=XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
        Globals.ThisAddIn.Application.Selection.Replace(What:="5", Replacement:="Thursday", LookAt:=XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
        Globals.ThisAddIn.Application.Selection.Replace(What:="6", Replacement:="Friday", LookAt:=XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
        Globals.ThisAddIn.Application.Selection.Replace(What:="7", Replacement:="Saturday", LookAt:=XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
        Globals.ThisAddIn.Application.Range("A1").Select()
    End Sub

End Class
