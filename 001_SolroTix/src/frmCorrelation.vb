' Collects two numeric fields to correlate, plus an optional group-by field, then opens the result
' form with those choices. Selections travel through shared globals: SelFlds_Corelation holds the
' two fields, gSelDBFormat the bracketed group-by field, Values the checked audit units, and
' GFName names the function. The lists are filled when the window handle is created. Picking a
' group-by field then fills the unit grid, ticking units rebuilds Values, and OK validates before
' showing FrmResultNew1.
Option Compare Text

Imports Microsoft.Office.Interop

Partial Public Class frmCorrelation

    Public Sub New()
        InitializeComponent()
        ' Attaching the handler here makes each group-by change refill the unit grid.
        AddHandler cbogrpbyFld.SelectedIndexChanged, AddressOf cbogrpbyFld_SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Both field lists come from the same gCFNum list, so either correlation field can be any of
    ''' those fields.
    ''' </summary>
    Private Sub frmCorrelation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleCreated

        If eCAAT_BI_SelectState = True Then

            QuickTip = "Correlation"

        Else

            QuickTip = "Correlation"

        End If


        Try


            ' Giving the buttons DialogResult values lets them close the dialog; cmdOK_Click
            ' resets DialogResult to None to keep the form open when a check fails.
            AcceptButton = cmdOK
            CancelButton = cmdCancel
            CancelButton.DialogResult = Windows.Forms.DialogResult.Cancel
            AcceptButton.DialogResult = Windows.Forms.DialogResult.OK

        Catch
        End Try

        Try

            Dim i As Integer

            For i = 0 To gCFNum.Count - 1
                lstAvlFlds.Items.Add(gCFNum.Item(i))
                lstselFlds.Items.Add(gCFNum.Item(i))
            Next

            ' The group-by choices use the ordered field list only when it has as many entries as
            ' the full list; otherwise they use the full list.
            If gCFAllFields.Count = gCFOrderFields.Count Then
                For i = 0 To gCFOrderFields.Count - 1

                    cbogrpbyFld.Items.Add(gCFOrderFields.Item(i))
                Next
            Else
                For i = 0 To gCFAllFields.Count - 1

                    cbogrpbyFld.Items.Add(gCFAllFields.Item(i))
                Next
            End If

            lstAvlFlds.Focus()
            ' On an empty list this assignment throws, and the Catch below swallows it.
            lstAvlFlds.SelectedIndex = 0

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Toggles the tick in column 0 of the clicked row, then rebuilds Values from column 1 of every
    ''' ticked row. For example, with rows A and C ticked and B not, Values becomes {"A", "C"}.
    ''' </summary>
    Private Sub dgvGrpUnits_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvGrpUnits.CellContentClick
        Dim ci As Integer = dgvGrpUnits.CurrentRow.Index, ccL As Integer = dgvGrpUnits.CurrentCell.ColumnIndex
        If ccL = 0 And dgvGrpUnits.Rows(ci).Cells(0).Value = True Then
            dgvGrpUnits.Rows(ci).Cells(0).Value = False
        ElseIf ccL = 0 And dgvGrpUnits.Rows(ci).Cells(0).Value = False Then
            dgvGrpUnits.Rows(ci).Cells(0).Value = True
        End If
        Values.Clear()
        Dim i As Integer = 0
        For i = 0 To dgvGrpUnits.Rows.Count - 1
            If dgvGrpUnits.Rows(i).Cells(0).Value = True Then
                Values.Add(dgvGrpUnits.Rows(i).Cells(1).Value.ToString())
            End If
        Next
        Exit Sub
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Try
            ErrorProvider1.Clear()

            ' Shared selections are cleared first, so values from an earlier run cannot reach the
            ' result form.
            SelFlds_Corelation.Clear()
            EmptyGlobalVariables()
            gSelDBFormat = Nothing

            If lstAvlFlds.SelectedIndex = -1 Then
                ErrorProvider1.SetError(lstAvlFlds, "Please select the correlation first field")
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            ElseIf lstselFlds.SelectedIndex.ToString = -1 Then
                ErrorProvider1.SetError(lstselFlds, "Please select the correlation second field")
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            ElseIf lstAvlFlds.SelectedItem.ToString = Nothing Then
                ErrorProvider1.SetError(lstAvlFlds, "Please select the correlation first field")
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            ElseIf lstselFlds.SelectedItem.ToString = Nothing Then
                ErrorProvider1.SetError(lstselFlds, "Please select the correlation second field")
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If

            SelFlds_Corelation.Add(lstAvlFlds.SelectedItem.ToString)
            SelFlds_Corelation.Add(lstselFlds.SelectedItem.ToString)

            ' The group-by field is optional. When it is set, it must differ from both correlation
            ' fields and is passed on in brackets, such as "[Region]".
            If cbogrpbyFld.SelectedItem <> Nothing Then
                If SelFlds_Corelation.Contains(cbogrpbyFld.SelectedItem.ToString) = True Then
                    MessageBox.Show("Group By field must be different from the fields selected for Correlation", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    SelFlds_Corelation.Clear()
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If
                gSelDBFormat = "[" & cbogrpbyFld.SelectedItem.ToString & "]"
            End If

            ' GFName tells the result form which function to run.
            GFName = "Correlation"
            ' This form closes before the result form is shown modally, and that result form is
            ' disposed once it is dismissed.
            Me.Close()
            System.GC.Collect()
            Dim _FrmResultNew1 As FrmResultNew1 = New FrmResultNew1()
            STartProgressBar()
            With _FrmResultNew1
                EndProgressBar()
                .ShowDialog()
                .Dispose()
            End With

        Catch
            ' Any failure resets the Excel cursor, stops the progress bar, shows the common error
            ' message and closes the form.
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            EndProgressBar()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            EndProgressBar()
            Me.Close()
            Exit Sub
        End Try

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub


    Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Correlation.html")
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click

        ' Using disposes the tip form after its modal display ends.
        Using frm_Tip As New Frm_TipOftheDay

            frm_Tip.ShowDialog()
        End Using

    End Sub


    ''' <summary>
    ''' A new group-by field lists its values as audit units in dgvGrpUnits; the units picked
    ''' before are dropped.
    ''' </summary>
    Private Sub cbogrpbyFld_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Values.Clear()
        ResultFormShared.FillGroupUnits(dgvGrpUnits, cbogrpbyFld.SelectedItem)
    End Sub
End Class
