' Keeps the third condition row and the connector buttons between rows consistent as the user
' picks value, date or connector options. Picking a value or date source for row 3 swaps its combo
' for a text box, and shows a second text box only for between-style actions. Picking and/or
' enables the next group, while the DSecond buttons disable later groups and clear their choices.
' Setting Checked here raises further CheckedChanged handlers, so assignment order matters. Option
' Compare Text makes the action-name checks case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Security


Partial Public Class Frm_ExceptionReport

    Private Sub rbtn_Value3_CheckedChanged(sender As Object, e As EventArgs) Handles rbtn_Value3.CheckedChanged
        If rbtn_Value3.Checked = True Then
            cmb_Con3.Visible = False
            tb_Con3.Visible = True
        End If

        ' Runs on uncheck too, so the between box is hidden whenever this button is not checked,
        ' even for "Is between".
        If cmb_Action3.SelectedItem = "Is between" Or cmb_Action3.SelectedItem = "Is not between" Then
            If rbtn_Value3.Checked = True Then
                tb_Between3.Visible = True
            Else
                tb_Between3.Visible = False
            End If
        Else
            tb_Between3.Visible = False
        End If
    End Sub


    Private Sub rbtn_Dates3_CheckedChanged(sender As Object, e As EventArgs) Handles rbtn_Dates3.CheckedChanged
        If rbtn_Dates3.Checked = True Then
            cmb_Con3.Visible = False
            tb_Con3.Visible = True
        End If

        ' Same rule as the value handler, so either source shows the between box only while
        ' checked.
        If cmb_Action3.SelectedItem = "Is between" Or cmb_Action3.SelectedItem = "Is not between" Then
            If rbtn_Dates3.Checked = True Then
                tb_Between3.Visible = True
            Else
                tb_Between3.Visible = False
            End If
        Else
            tb_Between3.Visible = False
        End If
    End Sub


    Private Sub rbtn_DSecond1_CheckedChanged(sender As Object, e As EventArgs) Handles rbtn_DSecond1.CheckedChanged
        If rbtn_DSecond1.Checked = True Then
            grp_2.Enabled = False
            grp_3.Enabled = False
            ' Forcing rbtn_DSecond2 checked raises its handler, which also clears row 3's source
            ' choices.
            rbtn_and2.Checked = False
            rbtn_or2.Checked = False
            rbtn_DSecond2.Checked = True
            rbtn_and2.Enabled = False
            rbtn_or2.Enabled = False
            rbtn_DSecond2.Enabled = False
        Else
            grp_2.Enabled = True
            grp_3.Enabled = True
            ' All row 2 connectors end unchecked, so grp_3 stays disabled until and/or is picked
            ' again.
            rbtn_and2.Checked = False
            rbtn_or2.Checked = False
            rbtn_DSecond2.Checked = False
            rbtn_and2.Enabled = True
            rbtn_or2.Enabled = True
            rbtn_DSecond2.Enabled = True
        End If
    End Sub

    Private Sub rbtn_DSecond2_CheckedChanged(sender As Object, e As EventArgs) Handles rbtn_DSecond2.CheckedChanged
        If rbtn_DSecond2.Checked = True Then
            grp_3.Enabled = False
            rbtn_Value3.Checked = False
            rbtn_Column3.Checked = False
            rbtn_Dates3.Checked = False
        Else
            grp_3.Enabled = True
            ' Defaults row 3 to a typed value, which raises rbtn_Value3_CheckedChanged to show
            ' tb_Con3.
            rbtn_Value3.Checked = True
            rbtn_Column3.Checked = False
            rbtn_Dates3.Checked = False
        End If

    End Sub


    Private Sub rbtn_and1_Click(sender As Object, e As EventArgs) Handles rbtn_and1.CheckedChanged, rbtn_or1.CheckedChanged
        If rbtn_and1.Checked = True Or rbtn_or1.Checked = True Then
            grp_2.Enabled = True
            ' Row 3 is enabled only if row 2 already has an and/or connector.
            grp_3.Enabled = rbtn_and2.Checked Or rbtn_or2.Checked
            rbtn_and2.Enabled = True
            rbtn_or2.Enabled = True
            rbtn_DSecond2.Enabled = True

            ' Defaults row 2 to a typed value only when no column or date source is already
            ' chosen.
            If rbtn_Column2.Checked = False And rbtn_Dates2.Checked = False Then
                rbtn_Value2.Checked = True
            End If

        Else
            grp_2.Enabled = False
            grp_3.Enabled = False
            rbtn_Value2.Checked = False
            rbtn_Column2.Checked = False
            rbtn_Dates2.Checked = False
        End If


    End Sub


    Private Sub rbtn_and2_Click_1(sender As Object, e As EventArgs) Handles rbtn_and2.CheckedChanged, rbtn_or2.CheckedChanged, rbtn_DSecond2.CheckedChanged
        ' When rbtn_DSecond2 is the change, neither and/or is checked, so row 3 is disabled.
        If rbtn_and2.Checked = True Or rbtn_or2.Checked = True Then
            grp_3.Enabled = True
        Else
            grp_3.Enabled = False
        End If


    End Sub


End Class
