' Windows Forms dialog for building a list of target worksheet names, each paired with a set of
' header columns picked from the worksheet named by gReSecFld. On load it clears the two shared
' lists in GlobalVariable1 and fills CboField1 with that sheet's row-1 headers, leaving out any
' found in gReFirstFld. Each Add appends one name and its bracketed column string to the lists at
' matching positions, until Split_ByColumn_No_WS names are stored.
Option Compare Text

Imports System.Windows.Forms

Public Class Frm_SplitSheetByColumns_InMultipleCol

    Private Sub Frm_SplitSheetByColumns_InMultipleCol_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Clearing both lists here means each opening of the form starts a fresh set of
        ' definitions, and the two lists stay the same length.
        GlobalVariable1.SplitSheetByMultipleCol_WSName.Clear()
        GlobalVariable1.SplitSheetByMultipleCol_Flds.Clear()

        Dim m_A As New ArrayList

        Try
            Dim LastCol As Object
            ' Last used column is the first used column plus the used column count minus one, e.g.
            ' a used range starting at column 2 and 5 columns wide gives 6.
            LastCol = Globals.ThisAddIn.Application.Worksheets(gReSecFld).UsedRange.Column + Globals.ThisAddIn.Application.Worksheets(gReSecFld).UsedRange.Columns.Count - 1
            For i = 1 To LastCol
                If Not Globals.ThisAddIn.Application.Worksheets(gReSecFld).Cells(1, i).value Is Nothing Then
                    m_A.Add(Globals.ThisAddIn.Application.Worksheets(gReSecFld).Cells(1, i).value)
                End If
            Next
        Catch ex As Exception

        End Try

        For i = 0 To m_A.Count - 1
            ' Headers already contained in gReFirstFld are not offered for selection.
            If gReFirstFld.Contains(m_A(i)) = False Then
                CboField1.Items.Add(m_A(i))
            End If
        Next

    End Sub

    Private Sub Chk_SelectAll1_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll1.CheckedChanged
        If Chk_SelectAll1.Checked = True Then
            SelectAll(CboField1)
        Else
            UnSelectAll(CboField1)
        End If

    End Sub

    Private Sub Btn_Add_Click(sender As Object, e As EventArgs) Handles Btn_Add.Click

        If Txt_CommonColName1.Text = "" Then
            MessageBox.Show("Please enter worksheet name", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If CboField1.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select unique columns to display", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim lung_No_of_WSAdded As Integer = 0
        Dim STR As String = Nothing

        ' •••••••••• No of Worksheets Added •••••••••••••••••••••••••
        lung_No_of_WSAdded = GlobalVariable1.SplitSheetByMultipleCol_WSName.Count
        ' •••••••••• No of Worksheets Added •••••••••••••••••••••••••

        For i = 0 To CboField1.CheckedItems.Count - 1
            ' Checked names are bracketed and comma-joined, e.g. A and B give "[A],[B]," and
            ' TrimEnd drops the final comma.
            STR = STR & "[" & CboField1.CheckedItems(i).ToString() & "]" & ","
        Next
        STR = STR.TrimEnd(",")

        Try
            ' A name is stored only while the count before this add is no more than
            ' Split_ByColumn_No_WS; otherwise the form just closes.
            If GlobalVariable1.Split_ByColumn_No_WS >= lung_No_of_WSAdded Then
                GlobalVariable1.SplitSheetByMultipleCol_WSName.Add(Me.Txt_CommonColName1.Text)
                GlobalVariable1.SplitSheetByMultipleCol_Flds.Add(STR)

                Dim lung_No_of_WS_Left As Integer = 0
                ' With Split_ByColumn_No_WS = 3 and two names now stored, 1 is left and the form
                ' stays open; at 0 it closes.
                lung_No_of_WS_Left = GlobalVariable1.Split_ByColumn_No_WS - GlobalVariable1.SplitSheetByMultipleCol_WSName.Count

                Txt_CommonColName1.Text = ""
                UnSelectAll(CboField1)

                If lung_No_of_WS_Left = 0 Then
                    MessageBox.Show("All worksheets added successfully.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Close()
                Else
                    MessageBox.Show("Still " & lung_No_of_WS_Left & " Worksheets need to add.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                Me.Close()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

End Class
