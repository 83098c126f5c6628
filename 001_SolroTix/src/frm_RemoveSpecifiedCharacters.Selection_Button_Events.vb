' Quick-selection buttons for a form of checkboxes: each button ticks a fixed group of boxes, and
' the cancel button closes the form. The handlers only set Checked to True, so a button adds its
' group to whatever the user already ticked and never clears a box, and pressing it again changes
' nothing. No handler reads the boxes or keeps other state, so the order of clicks does not
' matter.
Partial Public Class frm_RemoveSpecifiedCharacters
    Inherits System.Windows.Forms.Form

#Region "KONTROLLER..."
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        ' Close ends the form without reading any checkbox.
        Me.Close()
    End Sub
    ''' <summary>
    ''' Ticks 26 letter boxes, Chk_a1 through Chk_z1, with Chk_cs between Chk_r1 and Chk_t1; adding
    ''' or renaming a letter box means editing this list by hand.
    ''' </summary>
    Private Sub Btn_Characters_Click(sender As Object, e As EventArgs) Handles Btn_Characters.Click
        Chk_a1.Checked = True
        Chk_b1.Checked = True
        Chk_c1.Checked = True
        Chk_d1.Checked = True
        Chk_e1.Checked = True
        Chk_f1.Checked = True
        Chk_g1.Checked = True
        Chk_h1.Checked = True
        Chk_i1.Checked = True
        Chk_j1.Checked = True
        Chk_k1.Checked = True
        Chk_l1.Checked = True
        Chk_m1.Checked = True
        Chk_n1.Checked = True
        Chk_o1.Checked = True
        Chk_p1.Checked = True
        Chk_q1.Checked = True
        Chk_r1.Checked = True
        Chk_cs.Checked = True
        Chk_t1.Checked = True
        Chk_u1.Checked = True
        Chk_v1.Checked = True
        Chk_w1.Checked = True
        Chk_x1.Checked = True
        Chk_y1.Checked = True
        Chk_z1.Checked = True
    End Sub
    Private Sub Btn_Numbers_Click(sender As Object, e As EventArgs) Handles Btn_Numbers.Click
        ' Ten digit boxes; Visual Basic ignores case in names, so the lowercase chk_0 resolves to
        ' its control whatever its declared casing.
        chk_0.Checked = True
        Chk_1.Checked = True
        Chk_2.Checked = True
        Chk_3.Checked = True
        Chk_4.Checked = True
        Chk_5.Checked = True
        Chk_6.Checked = True
        Chk_7.Checked = True
        Chk_8.Checked = True
        Chk_9.Checked = True
    End Sub
    Private Sub Btn_Spaces_Click(sender As Object, e As EventArgs) Handles Btn_Spaces.Click
        ' The space group is a single box, so this button ticks exactly one control.
        Chk_Space.Checked = True
    End Sub
    Private Sub Btn_SelectASCII_Click(sender As Object, e As EventArgs) Handles Btn_SelectASCII.Click
        ' One click covers two groups: the 33 boxes Chk_ASCII_1 to Chk_ASCII_33, then the 22 boxes
        ' Chk_Wrd1 to Chk_Wrd22, 55 boxes in all.
        Chk_ASCII_1.Checked = True
        Chk_ASCII_2.Checked = True
        Chk_ASCII_3.Checked = True
        Chk_ASCII_4.Checked = True
        Chk_ASCII_5.Checked = True
        Chk_ASCII_6.Checked = True
        Chk_ASCII_7.Checked = True
        Chk_ASCII_8.Checked = True
        Chk_ASCII_9.Checked = True
        Chk_ASCII_10.Checked = True
        Chk_ASCII_11.Checked = True
        Chk_ASCII_12.Checked = True
        Chk_ASCII_13.Checked = True
        Chk_ASCII_14.Checked = True
        Chk_ASCII_15.Checked = True
        Chk_ASCII_16.Checked = True
        Chk_ASCII_17.Checked = True
        Chk_ASCII_18.Checked = True
        Chk_ASCII_19.Checked = True
        Chk_ASCII_20.Checked = True
        Chk_ASCII_21.Checked = True
        Chk_ASCII_22.Checked = True
        Chk_ASCII_23.Checked = True
        Chk_ASCII_24.Checked = True
        Chk_ASCII_25.Checked = True
        Chk_ASCII_26.Checked = True
        Chk_ASCII_27.Checked = True
        Chk_ASCII_28.Checked = True
        Chk_ASCII_29.Checked = True
        Chk_ASCII_30.Checked = True
        Chk_ASCII_31.Checked = True
        Chk_ASCII_32.Checked = True
        Chk_ASCII_33.Checked = True
        ' No handler here ticks the Chk_Wrd boxes separately, so selecting the ASCII group always
        ' selects these too.
        Chk_Wrd1.Checked = True
        Chk_Wrd2.Checked = True
        Chk_Wrd3.Checked = True
        Chk_Wrd4.Checked = True
        Chk_Wrd5.Checked = True
        Chk_Wrd6.Checked = True
        Chk_Wrd7.Checked = True
        Chk_Wrd8.Checked = True
        Chk_Wrd9.Checked = True
        Chk_Wrd10.Checked = True
        Chk_Wrd11.Checked = True
        Chk_Wrd12.Checked = True
        Chk_Wrd13.Checked = True
        Chk_Wrd14.Checked = True
        Chk_Wrd15.Checked = True
        Chk_Wrd16.Checked = True
        Chk_Wrd17.Checked = True
        Chk_Wrd18.Checked = True
        Chk_Wrd19.Checked = True
        Chk_Wrd20.Checked = True
        Chk_Wrd21.Checked = True
        Chk_Wrd22.Checked = True
    End Sub

#End Region
End Class
