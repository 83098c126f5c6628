' Event handlers for a form built around many checkboxes, which here only change which boxes are
' ticked, open help or a tip dialog, and show or hide a text box. Invert flips the ticked state of
' 96 boxes one at a time. Unselect All clears 152 boxes: those same 96 plus the Chk_ASCII_,
' Chk_Wrd and Chk_SpecificText boxes. The boxes' Checked values are the only state these handlers
' share, and nothing here keeps a separate copy. Clearing Chk_SpecificText from Unselect All
' raises that box's CheckedChanged handler, which then hides Txt_SpecificText.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Partial Public Class frm_RemoveSpecifiedCharacters
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Inverts the selection by reading each box's current Checked value and writing back its
    ''' opposite, so every box in the list changes state on each click. For example, if Chk_A is
    ''' ticked and Chk_B is not, after one click Chk_A is clear and Chk_B is ticked, and a second
    ''' click brings both back. The boxes flipped are Chk_A to Chk_Z, Chk_S1 to Chk_S33, the 26
    ''' lower-case-named boxes, chk_0 to Chk_9 and Chk_Space. The Chk_ASCII_, Chk_Wrd and
    ''' Chk_SpecificText boxes are not touched here, so they keep their state.
    ''' </summary>
    Private Sub Btn_Inverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Inverse.Click
        ' Each If/Else pair has the same effect as assigning Not of the box's own Checked value.
        ' Every pair reads and writes only its own box, so in the code shown the outcome does not
        ' depend on the order of the pairs. Because every assignment changes the value, each box
        ' raises its CheckedChanged event once per click.
        If Chk_A.Checked = True Then
            Chk_A.Checked = False
        Else
            Chk_A.Checked = True
        End If
        If Chk_B.Checked = True Then
            Chk_B.Checked = False
        Else
            Chk_B.Checked = True
        End If
        If Chk_C.Checked = True Then
            Chk_C.Checked = False
        Else
            Chk_C.Checked = True
        End If
        If Chk_D.Checked = True Then
            Chk_D.Checked = False
        Else
            Chk_D.Checked = True
        End If
        If Chk_E.Checked = True Then
            Chk_E.Checked = False
        Else
            Chk_E.Checked = True
        End If
        If Chk_F.Checked = True Then
            Chk_F.Checked = False
        Else
            Chk_F.Checked = True
        End If
        If Chk_G.Checked = True Then
            Chk_G.Checked = False
        Else
            Chk_G.Checked = True
        End If
        If Chk_H.Checked = True Then
            Chk_H.Checked = False
        Else
            Chk_H.Checked = True
        End If
        If Chk_I.Checked = True Then
            Chk_I.Checked = False
        Else
            Chk_I.Checked = True
        End If
        If Chk_J.Checked = True Then
            Chk_J.Checked = False
        Else
            Chk_J.Checked = True
        End If
        If Chk_K.Checked = True Then
            Chk_K.Checked = False
        Else
            Chk_K.Checked = True
        End If
        If Chk_L.Checked = True Then
            Chk_L.Checked = False
        Else
            Chk_L.Checked = True
        End If
        If Chk_M.Checked = True Then
            Chk_M.Checked = False
        Else
            Chk_M.Checked = True
        End If
        If Chk_N.Checked = True Then
            Chk_N.Checked = False
        Else
            Chk_N.Checked = True
        End If
        If Chk_O.Checked = True Then
            Chk_O.Checked = False
        Else
            Chk_O.Checked = True
        End If
        If Chk_P.Checked = True Then
            Chk_P.Checked = False
        Else
            Chk_P.Checked = True
        End If
        If Chk_Q.Checked = True Then
            Chk_Q.Checked = False
        Else
            Chk_Q.Checked = True
        End If
        If Chk_R.Checked = True Then
            Chk_R.Checked = False
        Else
            Chk_R.Checked = True
        End If
        If Chk_S.Checked = True Then
            Chk_S.Checked = False
        Else
            Chk_S.Checked = True
        End If
        If Chk_T.Checked = True Then
            Chk_T.Checked = False
        Else
            Chk_T.Checked = True
        End If
        If Chk_U.Checked = True Then
            Chk_U.Checked = False
        Else
            Chk_U.Checked = True
        End If
        If Chk_V.Checked = True Then
            Chk_V.Checked = False
        Else
            Chk_V.Checked = True
        End If
        If Chk_W.Checked = True Then
            Chk_W.Checked = False
        Else
            Chk_W.Checked = True
        End If
        If Chk_X.Checked = True Then
            Chk_X.Checked = False
        Else
            Chk_X.Checked = True
        End If
        If Chk_Y.Checked = True Then
            Chk_Y.Checked = False
        Else
            Chk_Y.Checked = True
        End If
        If Chk_Z.Checked = True Then
            Chk_Z.Checked = False
        Else
            Chk_Z.Checked = True
        End If

        ' The 33 S-numbered boxes are flipped in the same way as the A to Z group, from Chk_S1
        ' through Chk_S33 with no gaps.
        If Chk_S1.Checked = True Then
            Chk_S1.Checked = False
        Else
            Chk_S1.Checked = True
        End If
        If Chk_S2.Checked = True Then
            Chk_S2.Checked = False
        Else
            Chk_S2.Checked = True
        End If
        If Chk_S3.Checked = True Then
            Chk_S3.Checked = False
        Else
            Chk_S3.Checked = True
        End If
        If Chk_S4.Checked = True Then
            Chk_S4.Checked = False
        Else
            Chk_S4.Checked = True
        End If
        If Chk_S5.Checked = True Then
            Chk_S5.Checked = False
        Else
            Chk_S5.Checked = True
        End If
        If Chk_S6.Checked = True Then
            Chk_S6.Checked = False
        Else
            Chk_S6.Checked = True
        End If
        If Chk_S7.Checked = True Then
            Chk_S7.Checked = False
        Else
            Chk_S7.Checked = True
        End If
        If Chk_S8.Checked = True Then
            Chk_S8.Checked = False
        Else
            Chk_S8.Checked = True
        End If
        If Chk_S9.Checked = True Then
            Chk_S9.Checked = False
        Else
            Chk_S9.Checked = True
        End If
        If Chk_S10.Checked = True Then
            Chk_S10.Checked = False
        Else
            Chk_S10.Checked = True
        End If
        If Chk_S11.Checked = True Then
            Chk_S11.Checked = False
        Else
            Chk_S11.Checked = True
        End If
        If Chk_S12.Checked = True Then
            Chk_S12.Checked = False
        Else
            Chk_S12.Checked = True
        End If
        If Chk_S13.Checked = True Then
            Chk_S13.Checked = False
        Else
            Chk_S13.Checked = True
        End If
        If Chk_S14.Checked = True Then
            Chk_S14.Checked = False
        Else
            Chk_S14.Checked = True
        End If
        If Chk_S15.Checked = True Then
            Chk_S15.Checked = False
        Else
            Chk_S15.Checked = True
        End If
        If Chk_S16.Checked = True Then
            Chk_S16.Checked = False
        Else
            Chk_S16.Checked = True
        End If
        If Chk_S17.Checked = True Then
            Chk_S17.Checked = False
        Else
            Chk_S17.Checked = True
        End If
        If Chk_S18.Checked = True Then
            Chk_S18.Checked = False
        Else
            Chk_S18.Checked = True
        End If
        If Chk_S19.Checked = True Then
            Chk_S19.Checked = False
        Else
            Chk_S19.Checked = True
        End If
        If Chk_S20.Checked = True Then
            Chk_S20.Checked = False
        Else
            Chk_S20.Checked = True
        End If
        If Chk_S21.Checked = True Then
            Chk_S21.Checked = False
        Else
            Chk_S21.Checked = True
        End If
        If Chk_S22.Checked = True Then
            Chk_S22.Checked = False
        Else
            Chk_S22.Checked = True
        End If

        If Chk_S23.Checked = True Then
            Chk_S23.Checked = False
        Else
            Chk_S23.Checked = True
        End If

        If Chk_S24.Checked = True Then
            Chk_S24.Checked = False
        Else
            Chk_S24.Checked = True
        End If
        If Chk_S25.Checked = True Then
            Chk_S25.Checked = False
        Else
            Chk_S25.Checked = True
        End If
        If Chk_S26.Checked = True Then
            Chk_S26.Checked = False
        Else
            Chk_S26.Checked = True
        End If
        If Chk_S27.Checked = True Then
            Chk_S27.Checked = False
        Else
            Chk_S27.Checked = True
        End If
        If Chk_S28.Checked = True Then
            Chk_S28.Checked = False
        Else
            Chk_S28.Checked = True
        End If
        If Chk_S29.Checked = True Then
            Chk_S29.Checked = False
        Else
            Chk_S29.Checked = True
        End If
        If Chk_S30.Checked = True Then
            Chk_S30.Checked = False
        Else
            Chk_S30.Checked = True
        End If
        If Chk_S31.Checked = True Then
            Chk_S31.Checked = False
        Else
            Chk_S31.Checked = True
        End If
        If Chk_S32.Checked = True Then
            Chk_S32.Checked = False
        Else
            Chk_S32.Checked = True
        End If
        If Chk_S33.Checked = True Then
            Chk_S33.Checked = False
        Else
            Chk_S33.Checked = True
        End If

        ' The lower-case-named group runs a1 to r1, then Chk_cs, then t1 to z1. Any new box added
        ' to this group has to be added here and in Btn_UnselectAll_Click, or the two buttons will
        ' stop covering the same boxes.
        If Chk_a1.Checked = True Then
            Chk_a1.Checked = False
        Else
            Chk_a1.Checked = True
        End If
        If Chk_b1.Checked = True Then
            Chk_b1.Checked = False
        Else
            Chk_b1.Checked = True
        End If
        If Chk_c1.Checked = True Then
            Chk_c1.Checked = False
        Else
            Chk_c1.Checked = True
        End If
        If Chk_d1.Checked = True Then
            Chk_d1.Checked = False
        Else
            Chk_d1.Checked = True
        End If
        If Chk_e1.Checked = True Then
            Chk_e1.Checked = False
        Else
            Chk_e1.Checked = True
        End If
        If Chk_f1.Checked = True Then
            Chk_f1.Checked = False
        Else
            Chk_f1.Checked = True
        End If
        If Chk_g1.Checked = True Then
            Chk_g1.Checked = False
        Else
            Chk_g1.Checked = True
        End If
        If Chk_h1.Checked = True Then
            Chk_h1.Checked = False
        Else
            Chk_h1.Checked = True
        End If
        If Chk_i1.Checked = True Then
            Chk_i1.Checked = False
        Else
            Chk_i1.Checked = True
        End If
        If Chk_j1.Checked = True Then
            Chk_j1.Checked = False
        Else
            Chk_j1.Checked = True
        End If
        If Chk_k1.Checked = True Then
            Chk_k1.Checked = False
        Else
            Chk_k1.Checked = True
        End If
        If Chk_l1.Checked = True Then
            Chk_l1.Checked = False
        Else
            Chk_l1.Checked = True
        End If
        If Chk_m1.Checked = True Then
            Chk_m1.Checked = False
        Else
            Chk_m1.Checked = True
        End If
        If Chk_n1.Checked = True Then
            Chk_n1.Checked = False
        Else
            Chk_n1.Checked = True
        End If
        If Chk_o1.Checked = True Then
            Chk_o1.Checked = False
        Else
            Chk_o1.Checked = True
        End If
        If Chk_p1.Checked = True Then
            Chk_p1.Checked = False
        Else
            Chk_p1.Checked = True
        End If
        If Chk_q1.Checked = True Then
            Chk_q1.Checked = False
        Else
            Chk_q1.Checked = True
        End If
        If Chk_r1.Checked = True Then
            Chk_r1.Checked = False
        Else
            Chk_r1.Checked = True
        End If
        ' Chk_cs sits in the position between r1 and t1 and is flipped in the same way as its
        ' neighbours. The same name appears in the same position in Btn_UnselectAll_Click.
        If Chk_cs.Checked = True Then
            Chk_cs.Checked = False
        Else
            Chk_cs.Checked = True
        End If
        If Chk_t1.Checked = True Then
            Chk_t1.Checked = False
        Else
            Chk_t1.Checked = True
        End If
        If Chk_u1.Checked = True Then
            Chk_u1.Checked = False
        Else
            Chk_u1.Checked = True
        End If
        If Chk_v1.Checked = True Then
            Chk_v1.Checked = False
        Else
            Chk_v1.Checked = True
        End If
        If Chk_w1.Checked = True Then
            Chk_w1.Checked = False
        Else
            Chk_w1.Checked = True
        End If
        If Chk_x1.Checked = True Then
            Chk_x1.Checked = False
        Else
            Chk_x1.Checked = True
        End If
        If Chk_y1.Checked = True Then
            Chk_y1.Checked = False
        Else
            Chk_y1.Checked = True
        End If
        If Chk_z1.Checked = True Then
            Chk_z1.Checked = False
        Else
            Chk_z1.Checked = True
        End If

        ' The ten digit boxes follow. The first is named chk_0 with a lower-case prefix, and the
        ' code has to refer to it under that exact name.
        If chk_0.Checked = True Then
            chk_0.Checked = False
        Else
            chk_0.Checked = True
        End If
        If Chk_1.Checked = True Then
            Chk_1.Checked = False
        Else
            Chk_1.Checked = True
        End If
        If Chk_2.Checked = True Then
            Chk_2.Checked = False
        Else
            Chk_2.Checked = True
        End If
        If Chk_3.Checked = True Then
            Chk_3.Checked = False
        Else
            Chk_3.Checked = True
        End If
        If Chk_4.Checked = True Then
            Chk_4.Checked = False
        Else
            Chk_4.Checked = True
        End If
        If Chk_5.Checked = True Then
            Chk_5.Checked = False
        Else
            Chk_5.Checked = True
        End If
        If Chk_6.Checked = True Then
            Chk_6.Checked = False
        Else
            Chk_6.Checked = True
        End If

        If Chk_7.Checked = True Then
            Chk_7.Checked = False
        Else
            Chk_7.Checked = True
        End If
        If Chk_8.Checked = True Then
            Chk_8.Checked = False
        Else
            Chk_8.Checked = True
        End If
        If Chk_9.Checked = True Then
            Chk_9.Checked = False
        Else
            Chk_9.Checked = True
        End If


        ' Chk_Space is the last box this handler flips. Nothing after it changes Txt_SpecificText,
        ' because Chk_SpecificText is not part of the inversion.
        If Chk_Space.Checked = True Then
            Chk_Space.Checked = False
        Else
            Chk_Space.Checked = True
        End If


    End Sub
    ''' <summary>
    ''' Opens the help file held in gReHelpFile at one named topic, with the form as the owner of
    ''' the help window.
    ''' </summary>
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        ' HelpNavigator.Topic makes the last argument act as the topic to open within the help
        ' file. Here that topic is a page name plus an anchor inside that page.
        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Remove.html#IDH_RemoveSpecifiedCharacter")
    End Sub

    ''' <summary>
    ''' Clears every selection box on the form by assigning False directly, without reading the
    ''' current state first. A box that is already clear is left as it is and raises no
    ''' CheckedChanged event. The list is wider than Invert's: it also covers the 33 Chk_ASCII_
    ''' boxes, the 22 Chk_Wrd boxes and Chk_SpecificText.
    ''' </summary>
    Private Sub Btn_UnselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_UnselectAll.Click
        ' The groups are cleared in a different order from Btn_Inverse_Click, with the digits
        ' placed straight after Z. Every assignment sets the same value, so the order has no
        ' effect on the result.
        Chk_A.Checked = False
        Chk_B.Checked = False
        Chk_C.Checked = False
        Chk_D.Checked = False
        Chk_E.Checked = False
        Chk_F.Checked = False
        Chk_G.Checked = False
        Chk_H.Checked = False
        Chk_I.Checked = False
        Chk_J.Checked = False
        Chk_K.Checked = False
        Chk_L.Checked = False
        Chk_M.Checked = False
        Chk_N.Checked = False
        Chk_O.Checked = False
        Chk_P.Checked = False
        Chk_Q.Checked = False
        Chk_R.Checked = False
        Chk_S.Checked = False
        Chk_T.Checked = False
        Chk_U.Checked = False
        Chk_V.Checked = False
        Chk_W.Checked = False
        Chk_X.Checked = False
        Chk_Y.Checked = False
        Chk_Z.Checked = False
        chk_0.Checked = False
        Chk_1.Checked = False
        Chk_2.Checked = False
        Chk_3.Checked = False
        Chk_4.Checked = False
        Chk_5.Checked = False
        Chk_6.Checked = False
        Chk_7.Checked = False
        Chk_8.Checked = False
        Chk_9.Checked = False

        ' The same 26 lower-case-named boxes that Invert flips, including Chk_cs, are cleared
        ' here.
        Chk_a1.Checked = False
        Chk_b1.Checked = False
        Chk_c1.Checked = False
        Chk_d1.Checked = False
        Chk_e1.Checked = False
        Chk_f1.Checked = False
        Chk_g1.Checked = False
        Chk_h1.Checked = False
        Chk_i1.Checked = False
        Chk_j1.Checked = False
        Chk_k1.Checked = False
        Chk_l1.Checked = False
        Chk_m1.Checked = False
        Chk_n1.Checked = False
        Chk_o1.Checked = False
        Chk_p1.Checked = False
        Chk_q1.Checked = False
        Chk_r1.Checked = False
        Chk_cs.Checked = False
        Chk_t1.Checked = False
        Chk_u1.Checked = False
        Chk_v1.Checked = False
        Chk_w1.Checked = False
        Chk_x1.Checked = False
        Chk_y1.Checked = False
        Chk_z1.Checked = False

        Chk_S1.Checked = False
        Chk_S2.Checked = False
        Chk_S3.Checked = False
        Chk_S4.Checked = False
        Chk_S5.Checked = False
        Chk_S6.Checked = False
        Chk_S7.Checked = False
        Chk_S8.Checked = False
        Chk_S9.Checked = False
        Chk_S10.Checked = False
        Chk_S11.Checked = False
        Chk_S12.Checked = False
        Chk_S13.Checked = False
        Chk_S14.Checked = False
        Chk_S15.Checked = False
        Chk_S16.Checked = False
        Chk_S17.Checked = False
        Chk_S18.Checked = False
        Chk_S19.Checked = False
        Chk_S20.Checked = False
        Chk_S21.Checked = False
        Chk_S22.Checked = False
        Chk_S23.Checked = False
        Chk_S24.Checked = False
        Chk_S25.Checked = False
        Chk_S26.Checked = False
        Chk_S27.Checked = False
        Chk_S28.Checked = False
        Chk_S29.Checked = False
        Chk_S30.Checked = False
        Chk_S31.Checked = False
        Chk_S32.Checked = False
        Chk_S33.Checked = False

        Chk_Space.Checked = False

        ' The Chk_ASCII_ boxes, 1 to 33, are reset only by this handler. Invert leaves them as
        ' they are.
        Chk_ASCII_1.Checked = False
        Chk_ASCII_2.Checked = False
        Chk_ASCII_3.Checked = False
        Chk_ASCII_4.Checked = False
        Chk_ASCII_5.Checked = False
        Chk_ASCII_6.Checked = False
        Chk_ASCII_7.Checked = False
        Chk_ASCII_8.Checked = False
        Chk_ASCII_9.Checked = False
        Chk_ASCII_10.Checked = False
        Chk_ASCII_11.Checked = False
        Chk_ASCII_12.Checked = False
        Chk_ASCII_13.Checked = False
        Chk_ASCII_14.Checked = False
        Chk_ASCII_15.Checked = False
        Chk_ASCII_16.Checked = False
        Chk_ASCII_17.Checked = False
        Chk_ASCII_18.Checked = False
        Chk_ASCII_19.Checked = False
        Chk_ASCII_20.Checked = False
        Chk_ASCII_21.Checked = False
        Chk_ASCII_22.Checked = False
        Chk_ASCII_23.Checked = False
        Chk_ASCII_24.Checked = False
        Chk_ASCII_25.Checked = False
        Chk_ASCII_26.Checked = False
        Chk_ASCII_27.Checked = False
        Chk_ASCII_28.Checked = False
        Chk_ASCII_29.Checked = False
        Chk_ASCII_30.Checked = False
        Chk_ASCII_31.Checked = False
        Chk_ASCII_32.Checked = False
        Chk_ASCII_33.Checked = False


        ' The Chk_Wrd boxes, 1 to 22, are likewise reset only here.
        Chk_Wrd1.Checked = False
        Chk_Wrd2.Checked = False
        Chk_Wrd3.Checked = False
        Chk_Wrd4.Checked = False
        Chk_Wrd5.Checked = False
        Chk_Wrd6.Checked = False
        Chk_Wrd7.Checked = False
        Chk_Wrd8.Checked = False
        Chk_Wrd9.Checked = False
        Chk_Wrd10.Checked = False
        Chk_Wrd11.Checked = False
        Chk_Wrd12.Checked = False
        Chk_Wrd13.Checked = False
        Chk_Wrd14.Checked = False
        Chk_Wrd15.Checked = False
        Chk_Wrd16.Checked = False
        Chk_Wrd17.Checked = False
        Chk_Wrd18.Checked = False
        Chk_Wrd19.Checked = False
        Chk_Wrd20.Checked = False
        Chk_Wrd21.Checked = False
        Chk_Wrd22.Checked = False

        ' Cleared last. If it was ticked, this raises Chk_SpecificText_CheckedChanged, which hides
        ' Txt_SpecificText. After Unselect All the text box is therefore hidden whenever that
        ' handler runs.
        Chk_SpecificText.Checked = False
    End Sub

    ''' <summary>
    ''' Shows the tip dialog modally, so this form waits until the dialog is closed.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' The Using block disposes the dialog as soon as ShowDialog returns. A new instance is
        ' built on every click.
        Using frm As New Frm_TipOftheDay
            frm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Runs once when the form loads, before the user can click any of its buttons.
    ''' </summary>
    Private Sub frm_RemoveSpecifiedCharacters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Stores a fixed key in the shared QuickTip value each time this form loads, so it
        ' replaces whatever an earlier form left there.
        QuickTip = "RemoveSpecificCharacter"

    End Sub

    ''' <summary>
    ''' Keeps the visibility of Txt_SpecificText matched to Chk_SpecificText. It runs on a user
    ''' click and also when code sets Checked to a new value, as Btn_UnselectAll_Click does.
    ''' </summary>
    Private Sub Chk_SpecificText_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SpecificText.CheckedChanged
        ' Checked is a Boolean, so the ElseIf branch below catches every case the If misses and
        ' works as a plain Else. A tick shows the text box, and clearing the tick hides it. The
        ' contents of the text box are not cleared here.
        If Chk_SpecificText.Checked = True Then
            Txt_SpecificText.Visible = True


        ElseIf Chk_SpecificText.Checked = False Then
            ' Hiding the text box leaves its text as it was. If the box is ticked again, the same
            ' text box is shown with its earlier contents.
            Txt_SpecificText.Visible = False
        End If
    End Sub
End Class
