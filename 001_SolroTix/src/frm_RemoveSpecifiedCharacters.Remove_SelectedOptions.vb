' Strips the characters and strings chosen on this form from one cell's text, and writes the
' result back into the current Excel selection. Remove_SelectedOptions reads the checkboxes group
' by group: lowercase letters, digits, uppercase letters, space, symbols, caret codes, then a
' free-text field. For each ticked box it passes one fixed string to R_SpecificChar.
' R_SpecificChar removes every copy of that string from the shared CellValue field and writes the
' shorter text to Selection.Cells(i, j), so CellValue, i and j must already hold the target cell's
' text and position. Removals act one after another on the text left by the previous removal, the
' form closes when the pass ends, and the two button handlers only tick boxes.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports System.Math

Imports Microsoft.Office.Tools.Ribbon

Partial Public Class frm_RemoveSpecifiedCharacters
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs one pass over CellValue in a fixed order. It handles lowercase letters first, then
    ''' digits, uppercase letters, space, the symbols, the caret codes and finally the trimmed free
    ''' text. Each ticked box leads to its own R_SpecificChar call, so a cell may be written several
    ''' times in one pass, and the last write holds the final text. The order matters when removals
    ''' overlap: with "a" ticked and the free text "ab", the cell text "xab" becomes "xb" after the
    ''' "a" removal, and "ab" then matches nothing.
    ''' </summary>
    Private Sub Remove_SelectedOptions()

        ' Reused for every removal. It only carries the current target string into R_SpecificChar
        ' and keeps nothing between calls.
        Dim RemoveSpecificChar As String = Nothing

        ' The group test only skips the inner checks when no lowercase box is ticked; each inner
        ' If tests its own box again. VB's Or evaluates every operand, so this test always reads
        ' all the boxes in the group.
        If Chk_a1.Checked = True Or Chk_b1.Checked = True Or Chk_c1.Checked = True Or Chk_d1.Checked = True Or Chk_e1.Checked = True Or Chk_f1.Checked = True Or
               Chk_g1.Checked = True Or Chk_h1.Checked = True Or Chk_i1.Checked = True Or Chk_j1.Checked = True Or Chk_k1.Checked = True Or Chk_l1.Checked = True Or
               Chk_m1.Checked = True Or Chk_n1.Checked = True Or Chk_o1.Checked = True Or Chk_p1.Checked = True Or Chk_q1.Checked = True Or Chk_r1.Checked = True Or
               Chk_cs.Checked = True Or Chk_t1.Checked = True Or Chk_u1.Checked = True Or Chk_v1.Checked = True Or Chk_w1.Checked = True Or Chk_x1.Checked = True Or
               Chk_y1.Checked = True Or Chk_z1.Checked = True Then
            ' Matching in R_SpecificChar is case-sensitive, so removing "a" leaves "A" in place;
            ' uppercase has its own group further down.
            If Chk_a1.Checked = True Then
                RemoveSpecificChar = "a"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            ' Every ticked letter is removed from the text left by the letters before it. With "a"
            ' and "b" ticked, "abc" becomes "bc" and then "c".
            If Chk_b1.Checked = True Then
                RemoveSpecificChar = "b"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_c1.Checked = True Then
                RemoveSpecificChar = "c"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_d1.Checked = True Then
                RemoveSpecificChar = "d"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_e1.Checked = True Then
                RemoveSpecificChar = "e"
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            ' A box that is not ticked leaves its letter alone, even when it appears in the cell.
            If Chk_f1.Checked = True Then
                RemoveSpecificChar = "f"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_g1.Checked = True Then
                RemoveSpecificChar = "g"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_h1.Checked = True Then
                RemoveSpecificChar = "h"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_i1.Checked = True Then
                RemoveSpecificChar = "i"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_j1.Checked = True Then
                RemoveSpecificChar = "j"
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            ' These Ifs are independent rather than ElseIf, so any number of letters can be
            ' removed in the same pass.
            If Chk_k1.Checked = True Then
                RemoveSpecificChar = "k"
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            If Chk_l1.Checked = True Then
                RemoveSpecificChar = "l"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_m1.Checked = True Then
                RemoveSpecificChar = "m"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_n1.Checked = True Then
                RemoveSpecificChar = "n"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_o1.Checked = True Then
                RemoveSpecificChar = "o"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_p1.Checked = True Then
                RemoveSpecificChar = "p"
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            If Chk_q1.Checked = True Then
                RemoveSpecificChar = "q"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_r1.Checked = True Then
                RemoveSpecificChar = "r"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            ' Chk_cs is the box that removes lowercase "s" in this group; Chk_S is the uppercase
            ' one further down.
            If Chk_cs.Checked = True Then
                RemoveSpecificChar = "s"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_t1.Checked = True Then
                RemoveSpecificChar = "t"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_u1.Checked = True Then
                RemoveSpecificChar = "u"
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            If Chk_v1.Checked = True Then
                RemoveSpecificChar = "v"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_w1.Checked = True Then
                RemoveSpecificChar = "w"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_x1.Checked = True Then
                RemoveSpecificChar = "x"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_y1.Checked = True Then
                RemoveSpecificChar = "y"
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            ' Last lowercase letter. The digit group runs only after all the letters above have
            ' been removed.
            If Chk_z1.Checked = True Then
                RemoveSpecificChar = "z"
                Call R_SpecificChar(RemoveSpecificChar)
            End If

        End If
        '-----------Remove Small Characters

        If chk_0.Checked = True Or Chk_1.Checked = True Or Chk_2.Checked = True Or Chk_3.Checked = True Or Chk_4.Checked = True Or Chk_5.Checked = True Or
               Chk_6.Checked = True Or Chk_7.Checked = True Or Chk_8.Checked = True Or Chk_9.Checked = True Then
            ' The digits use Integer literals instead of quoted strings. The assignment to the
            ' String variable converts each one to its decimal text, so 0 becomes "0".
            If chk_0.Checked = True Then
                RemoveSpecificChar = 0
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            ' Each digit is removed on its own, so ticking 1 and 2 turns "12a21" into "2a2" and
            ' then "a".
            If Chk_1.Checked = True Then
                RemoveSpecificChar = 1
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            If Chk_2.Checked = True Then
                RemoveSpecificChar = 2
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            If Chk_3.Checked = True Then
                RemoveSpecificChar = 3
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            If Chk_4.Checked = True Then
                RemoveSpecificChar = 4
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            If Chk_5.Checked = True Then
                RemoveSpecificChar = 5
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            If Chk_6.Checked = True Then
                RemoveSpecificChar = 6
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            If Chk_7.Checked = True Then
                RemoveSpecificChar = 7
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            If Chk_8.Checked = True Then
                RemoveSpecificChar = 8
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            ' Removing digits one at a time joins the text around them. For example, "1x9" with 1
            ' and 9 ticked becomes "x".
            If Chk_9.Checked = True Then
                RemoveSpecificChar = 9
                Call R_SpecificChar(RemoveSpecificChar)

            End If
        End If
        'Numbers
        If Chk_A.Checked = True Or Chk_B.Checked = True Or Chk_C.Checked = True Or Chk_D.Checked = True Or Chk_E.Checked = True Or Chk_F.Checked = True Or
               Chk_G.Checked = True Or Chk_H.Checked = True Or Chk_I.Checked = True Or Chk_J.Checked = True Or Chk_K.Checked = True Or Chk_L.Checked = True Or
               Chk_M.Checked = True Or Chk_N.Checked = True Or Chk_O.Checked = True Or Chk_P.Checked = True Or Chk_Q.Checked = True Or Chk_R.Checked = True Or
               Chk_S.Checked = True Or Chk_T.Checked = True Or Chk_U.Checked = True Or Chk_V.Checked = True Or Chk_W.Checked = True Or Chk_X.Checked = True Or
               Chk_Y.Checked = True Or Chk_Z.Checked = True Then
            ' Uppercase letters are handled only after both the lowercase letters and the digits.
            ' They use the Chk_ names without the "1" suffix.
            If Chk_A.Checked = True Then
                RemoveSpecificChar = "A"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_B.Checked = True Then
                RemoveSpecificChar = "B"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_C.Checked = True Then
                RemoveSpecificChar = "C"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_D.Checked = True Then
                RemoveSpecificChar = "D"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_E.Checked = True Then
                RemoveSpecificChar = "E"
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            If Chk_F.Checked = True Then
                RemoveSpecificChar = "F"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_G.Checked = True Then
                RemoveSpecificChar = "G"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_H.Checked = True Then
                RemoveSpecificChar = "H"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_I.Checked = True Then
                RemoveSpecificChar = "I"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_J.Checked = True Then
                RemoveSpecificChar = "J"
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            ' As with the lowercase group, a letter that does not occur in the cell leads to no
            ' write at all.
            If Chk_K.Checked = True Then
                RemoveSpecificChar = "K"
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            If Chk_L.Checked = True Then
                RemoveSpecificChar = "L"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_M.Checked = True Then
                RemoveSpecificChar = "M"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_N.Checked = True Then
                RemoveSpecificChar = "N"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_O.Checked = True Then
                RemoveSpecificChar = "O"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_P.Checked = True Then
                RemoveSpecificChar = "P"
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            If Chk_Q.Checked = True Then
                RemoveSpecificChar = "Q"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_R.Checked = True Then
                RemoveSpecificChar = "R"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            ' Chk_S removes uppercase "S"; the Chk_S1 to Chk_S34 boxes belong to the symbol group
            ' below.
            If Chk_S.Checked = True Then
                RemoveSpecificChar = "S"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_T.Checked = True Then
                RemoveSpecificChar = "T"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_U.Checked = True Then
                RemoveSpecificChar = "U"
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            If Chk_V.Checked = True Then
                RemoveSpecificChar = "V"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_W.Checked = True Then
                RemoveSpecificChar = "W"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_X.Checked = True Then
                RemoveSpecificChar = "X"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_Y.Checked = True Then
                RemoveSpecificChar = "Y"
                Call R_SpecificChar(RemoveSpecificChar)
            End If


            ' Last uppercase letter. Btn_CapitalCharacters_Click ticks this box and the 25 before
            ' it in one step.
            If Chk_Z.Checked = True Then
                RemoveSpecificChar = "Z"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
        End If
        'Remove Capital Case Letters
        If Chk_Space.Checked = True Then
            ' Removes every space in the text, inner spaces included, so "a b  c" becomes "abc".
            ' This single box needs no group test.
            RemoveSpecificChar = " "
            Call R_SpecificChar(RemoveSpecificChar)
        End If
        '-----------------Spaces
        If Chk_S1.Checked = True Or Chk_S2.Checked = True Or Chk_S3.Checked = True Or Chk_S4.Checked = True Or Chk_S5.Checked = True Or Chk_S6.Checked = True Or
               Chk_S7.Checked = True Or Chk_S8.Checked = True Or Chk_S9.Checked = True Or Chk_S10.Checked = True Or Chk_S11.Checked = True Or Chk_S12.Checked = True Or
               Chk_S13.Checked = True Or Chk_S14.Checked = True Or Chk_S15.Checked = True Or Chk_S16.Checked = True Or Chk_S17.Checked = True Or Chk_S18.Checked = True Or
               Chk_S19.Checked = True Or Chk_S20.Checked = True Or Chk_S21.Checked = True Or Chk_S22.Checked = True Or Chk_S23.Checked = True Or Chk_S24.Checked = True Or
               Chk_S25.Checked = True Or Chk_S26.Checked = True Or Chk_S27.Checked = True Or Chk_S28.Checked = True Or Chk_S29.Checked = True Or Chk_S30.Checked = True Or
               Chk_S31.Checked = True Or Chk_S32.Checked = True Or Chk_S33.Checked = True Or Chk_S34.Checked = True Then
            ' Each of the 34 symbol boxes maps to one character. The Replace in R_SpecificChar is
            ' literal, so characters such as "*", "(" and "^" carry no pattern meaning here.
            If Chk_S1.Checked = True Then
                RemoveSpecificChar = "!"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_S2.Checked = True Then
                RemoveSpecificChar = "@"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_S3.Checked = True Then
                RemoveSpecificChar = "#"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_S4.Checked = True Then
                RemoveSpecificChar = "$"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_S5.Checked = True Then
                RemoveSpecificChar = "%"
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            ' A lone "^" is removed wherever it appears. That includes the carets of any
            ' caret-code text still in the cell, which the later caret-code group would then no
            ' longer match.
            If Chk_S6.Checked = True Then
                RemoveSpecificChar = "^"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_S7.Checked = True Then
                RemoveSpecificChar = "*"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_S8.Checked = True Then
                RemoveSpecificChar = "("
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_S9.Checked = True Then
                RemoveSpecificChar = ")"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            ' The hyphen is removed as a plain character. With it ticked, "^-" in the cell loses
            ' its "-" before the Chk_Wrd20 check runs.
            If Chk_S10.Checked = True Then
                RemoveSpecificChar = "-"
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            If Chk_S11.Checked = True Then
                RemoveSpecificChar = "<"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_S12.Checked = True Then
                RemoveSpecificChar = ">"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_S13.Checked = True Then
                RemoveSpecificChar = ":"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_S14.Checked = True Then
                RemoveSpecificChar = ";"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_S15.Checked = True Then
                RemoveSpecificChar = "/"
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            If Chk_S16.Checked = True Then
                RemoveSpecificChar = "'"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_S17.Checked = True Then
                RemoveSpecificChar = "`"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_S18.Checked = True Then
                RemoveSpecificChar = "~"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_S19.Checked = True Then
                ' The non-ASCII symbols from here on are compared as single UTF-16 characters,
                ' just like the ASCII ones.
                RemoveSpecificChar = "Ɵ"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_S20.Checked = True Then
                RemoveSpecificChar = "Ø"
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            If Chk_S21.Checked = True Then
                RemoveSpecificChar = "¤"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_S22.Checked = True Then
                RemoveSpecificChar = "¥"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_S23.Checked = True Then
                RemoveSpecificChar = "¶"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_S24.Checked = True Then
                RemoveSpecificChar = "µ"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_S25.Checked = True Then
                RemoveSpecificChar = "Ψ"
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            If Chk_S26.Checked = True Then
                RemoveSpecificChar = "Ω"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_S27.Checked = True Then
                RemoveSpecificChar = "Π"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_S28.Checked = True Then
                RemoveSpecificChar = "Φ"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_S29.Checked = True Then
                RemoveSpecificChar = "σ"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_S30.Checked = True Then
                RemoveSpecificChar = "£"
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            If Chk_S31.Checked = True Then
                ' VB string literals have no escape sequences, so "\" is one backslash character.
                RemoveSpecificChar = "\"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_S32.Checked = True Then
                RemoveSpecificChar = ","
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_S33.Checked = True Then
                RemoveSpecificChar = "."
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_S34.Checked = True Then
                ' A doubled quote inside a VB string literal stands for one quote character, so
                ' this removes the double-quote character.
                RemoveSpecificChar = """"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
        End If
        ' One test guards both the control-code boxes and the Chk_Wrd boxes. If none of them is
        ' ticked, the whole caret-code section is skipped.
        If Chk_ASCII_1.Checked = True Or Chk_ASCII_2.Checked = True Or Chk_ASCII_3.Checked = True Or Chk_ASCII_4.Checked = True Or Chk_ASCII_5.Checked = True Or
          Chk_ASCII_6.Checked = True Or Chk_ASCII_7.Checked = True Or Chk_ASCII_8.Checked = True Or Chk_ASCII_9.Checked = True Or Chk_ASCII_10.Checked = True Or
          Chk_ASCII_11.Checked = True Or Chk_ASCII_12.Checked = True Or Chk_ASCII_13.Checked = True Or Chk_ASCII_14.Checked = True Or Chk_ASCII_15.Checked = True Or
          Chk_ASCII_16.Checked = True Or Chk_ASCII_17.Checked = True Or Chk_ASCII_18.Checked = True Or Chk_ASCII_19.Checked = True Or Chk_ASCII_20.Checked = True Or
          Chk_ASCII_21.Checked = True Or Chk_ASCII_22.Checked = True Or Chk_ASCII_23.Checked = True Or Chk_ASCII_24.Checked = True Or Chk_ASCII_25.Checked = True Or
          Chk_ASCII_26.Checked = True Or Chk_ASCII_27.Checked = True Or Chk_ASCII_28.Checked = True Or Chk_ASCII_29.Checked = True Or Chk_ASCII_30.Checked = True Or
          Chk_ASCII_31.Checked = True Or Chk_ASCII_32.Checked = True Or Chk_ASCII_33.Checked = True Or ' End of ASCII Codes
          Chk_Wrd1.Checked = True Or Chk_Wrd2.Checked = True Or Chk_Wrd3.Checked = True Or Chk_Wrd4.Checked = True Or Chk_Wrd5.Checked = True Or
          Chk_Wrd6.Checked = True Or Chk_Wrd7.Checked = True Or Chk_Wrd8.Checked = True Or Chk_Wrd9.Checked = True Or Chk_Wrd10.Checked = True Or
          Chk_Wrd11.Checked = True Or Chk_Wrd12.Checked = True Or Chk_Wrd13.Checked = True Or Chk_Wrd14.Checked = True Or Chk_Wrd15.Checked = True Or
          Chk_Wrd16.Checked = True Or Chk_Wrd17.Checked = True Or Chk_Wrd18.Checked = True Or Chk_Wrd19.Checked = True Or Chk_Wrd20.Checked = True Or
          Chk_Wrd21.Checked = True Or Chk_Wrd22.Checked = True Then ' End of Word Specific Codes

            ' These caret strings reach R_SpecificChar as ordinary text and are matched literally.
            ' The caret and the character after it are removed only where both appear together, so
            ' "x^Ay" becomes "xy".
            If Chk_ASCII_1.Checked = True Then
                RemoveSpecificChar = "^@" ' Delete null character
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_ASCII_2.Checked = True Then
                RemoveSpecificChar = "^A" ' Start of header
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_ASCII_3.Checked = True Then
                RemoveSpecificChar = "^B" 'Start of text
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_ASCII_4.Checked = True Then
                RemoveSpecificChar = "^C" 'End of text
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_ASCII_5.Checked = True Then
                RemoveSpecificChar = "^D" 'End of transmission
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            If Chk_ASCII_6.Checked = True Then
                RemoveSpecificChar = "^E"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_ASCII_7.Checked = True Then
                RemoveSpecificChar = "^F"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_ASCII_8.Checked = True Then
                RemoveSpecificChar = "^G"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_ASCII_9.Checked = True Then
                RemoveSpecificChar = "^H"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_ASCII_10.Checked = True Then
                RemoveSpecificChar = "^I"
                Call R_SpecificChar(RemoveSpecificChar)
            End If


            If Chk_ASCII_11.Checked = True Then
                RemoveSpecificChar = "^J"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_ASCII_12.Checked = True Then
                RemoveSpecificChar = "^K"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_ASCII_13.Checked = True Then
                RemoveSpecificChar = "^L"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_ASCII_14.Checked = True Then
                RemoveSpecificChar = "^M"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_ASCII_15.Checked = True Then
                RemoveSpecificChar = "^N"
                Call R_SpecificChar(RemoveSpecificChar)
            End If


            If Chk_ASCII_16.Checked = True Then
                RemoveSpecificChar = "^O"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_ASCII_17.Checked = True Then
                RemoveSpecificChar = "^P"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_ASCII_18.Checked = True Then
                RemoveSpecificChar = "^Q"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_ASCII_19.Checked = True Then
                RemoveSpecificChar = "^R"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_ASCII_20.Checked = True Then
                RemoveSpecificChar = "^S"
                Call R_SpecificChar(RemoveSpecificChar)
            End If


            If Chk_ASCII_21.Checked = True Then
                RemoveSpecificChar = "^T"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_ASCII_22.Checked = True Then
                RemoveSpecificChar = "^U"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_ASCII_23.Checked = True Then
                RemoveSpecificChar = "^V"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_ASCII_24.Checked = True Then
                RemoveSpecificChar = "^W"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_ASCII_25.Checked = True Then
                RemoveSpecificChar = "^X"
                Call R_SpecificChar(RemoveSpecificChar)
            End If


            If Chk_ASCII_26.Checked = True Then
                RemoveSpecificChar = "^Y"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_ASCII_27.Checked = True Then
                RemoveSpecificChar = "^Z"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_ASCII_28.Checked = True Then
                ' Brackets, backslash and caret after the caret are plain characters here as well.
                ' For example, "^[" removes only that exact two-character pair.
                RemoveSpecificChar = "^["
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_ASCII_29.Checked = True Then
                RemoveSpecificChar = "^\"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_ASCII_30.Checked = True Then
                RemoveSpecificChar = "^]"
                Call R_SpecificChar(RemoveSpecificChar)
            End If


            If Chk_ASCII_31.Checked = True Then
                ' Chk_Wrd6 passes this same "^^" string. If both boxes are ticked, the second call
                ' finds no match, so nothing is written again.
                RemoveSpecificChar = "^^"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_ASCII_32.Checked = True Then
                RemoveSpecificChar = "^_"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_ASCII_33.Checked = True Then
                ' Chk_Wrd3 passes the same "^?" string. When both are ticked, the later call sees
                ' no match and skips the cell write.
                RemoveSpecificChar = "^?"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            ' ======= WORD Codes
            If Chk_Wrd1.Checked = True Then
                ' The Chk_Wrd boxes follow the same rule. Each passes a caret plus one character
                ' and has it removed literally, after every control-code removal above.
                RemoveSpecificChar = "^p"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_Wrd2.Checked = True Then
                RemoveSpecificChar = "^t"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_Wrd3.Checked = True Then
                RemoveSpecificChar = "^?"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_Wrd4.Checked = True Then
                RemoveSpecificChar = "^#"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_Wrd5.Checked = True Then
                RemoveSpecificChar = "^$"
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            If Chk_Wrd6.Checked = True Then
                RemoveSpecificChar = "^^"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_Wrd7.Checked = True Then
                RemoveSpecificChar = "^%"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_Wrd8.Checked = True Then
                ' Lowercase letters after a caret are already gone if those letters were ticked in
                ' the first group, because that group runs earlier in the same pass.
                RemoveSpecificChar = "^v"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_Wrd9.Checked = True Then
                RemoveSpecificChar = "^n"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_Wrd10.Checked = True Then
                RemoveSpecificChar = "^+"
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            If Chk_Wrd11.Checked = True Then
                RemoveSpecificChar = "^="
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_Wrd12.Checked = True Then
                RemoveSpecificChar = "^e"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_Wrd13.Checked = True Then
                RemoveSpecificChar = "^d"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_Wrd14.Checked = True Then
                RemoveSpecificChar = "^f"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_Wrd15.Checked = True Then
                RemoveSpecificChar = "^g"
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            If Chk_Wrd16.Checked = True Then
                RemoveSpecificChar = "^l"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_Wrd17.Checked = True Then
                RemoveSpecificChar = "^m"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_Wrd18.Checked = True Then
                RemoveSpecificChar = "^~"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_Wrd19.Checked = True Then
                RemoveSpecificChar = "^s"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            If Chk_Wrd20.Checked = True Then
                ' The hyphen in "^-" may already have been removed by Chk_S10. In that case only
                ' the caret remains and this pair no longer matches.
                RemoveSpecificChar = "^-"
                Call R_SpecificChar(RemoveSpecificChar)
            End If

            If Chk_Wrd21.Checked = True Then
                RemoveSpecificChar = "^b"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
            ' Last caret code; only the free-text field is left after this.
            If Chk_Wrd22.Checked = True Then
                RemoveSpecificChar = "^w"
                Call R_SpecificChar(RemoveSpecificChar)
            End If
        End If
        '=================================== Specific Text Field
        If Chk_SpecificText.Checked = True Then
            ' Trim strips only leading and trailing spaces, so "  ab c " becomes "ab c" and the
            ' inner space stays part of the text to remove.
            RemoveSpecificChar = Trim(Txt_SpecificText.Text)
            ' An empty or all-space entry is skipped, because String.Replace throws
            ' ArgumentException when the old value is empty. The free text runs last, after every
            ' single-character removal has already changed CellValue.
            If RemoveSpecificChar <> "" Then Call R_SpecificChar(RemoveSpecificChar)

        End If
        ' The form closes after this one pass, whether or not anything was removed.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Removes every occurrence of the given string from the shared CellValue field. It then stores
    ''' the shortened text in cell (i, j) of the current selection. CellValue keeps the result, so
    ''' each later call works on the text left by the calls before it.
    ''' </summary>
    Private Sub R_SpecificChar(ByVal RemoveSpecificChar As String)

        ' The Contains check keeps the cell from being rewritten when nothing matches. This
        ' happens when the string is absent or was already removed by an earlier call.
        If CellValue.Contains(RemoveSpecificChar) Then
            ' String.Replace is case-sensitive and scans left to right without overlap. So "aaa"
            ' with "aa" removed becomes "a", and no new match formed by the joined text is removed
            ' in the same call.
            CellValue = CellValue.Replace(RemoveSpecificChar, "")
            ' Cells(i, j) on the selection is counted from the selection's top-left cell, not from
            ' the sheet's first cell. The write happens after each successful removal, not once at
            ' the end of the pass.
            Globals.ThisAddIn.Application.Selection.Cells(i, j).value = CellValue
        End If

    End Sub


    ''' <summary>
    ''' Ticks the symbol boxes Chk_S1 through Chk_S33 so the next Remove_SelectedOptions pass
    ''' removes those characters. It only sets boxes to checked and never clears any, so boxes the
    ''' user ticked before stay ticked.
    ''' </summary>
    Private Sub Btn_Symbols_Click(sender As Object, e As EventArgs) Handles Btn_Symbols.Click
        Chk_S1.Checked = True
        Chk_S2.Checked = True
        Chk_S3.Checked = True
        Chk_S4.Checked = True
        Chk_S5.Checked = True
        Chk_S6.Checked = True
        Chk_S7.Checked = True
        Chk_S8.Checked = True
        Chk_S9.Checked = True
        Chk_S10.Checked = True
        Chk_S11.Checked = True
        Chk_S12.Checked = True
        Chk_S13.Checked = True
        Chk_S14.Checked = True
        Chk_S15.Checked = True
        Chk_S16.Checked = True
        Chk_S17.Checked = True
        Chk_S18.Checked = True
        Chk_S19.Checked = True
        Chk_S20.Checked = True
        Chk_S21.Checked = True
        Chk_S22.Checked = True
        Chk_S23.Checked = True
        Chk_S24.Checked = True
        Chk_S25.Checked = True
        Chk_S26.Checked = True
        Chk_S27.Checked = True
        Chk_S28.Checked = True
        Chk_S29.Checked = True
        Chk_S30.Checked = True
        Chk_S31.Checked = True
        Chk_S32.Checked = True
        Chk_S33.Checked = True
    End Sub


    ''' <summary>
    ''' Ticks all 26 uppercase-letter boxes in one step. Nothing is removed until
    ''' Remove_SelectedOptions runs, and any boxes already ticked stay as they are.
    ''' </summary>
    Private Sub Btn_CapitalCharacters_Click(sender As Object, e As EventArgs) Handles Btn_CapitalCharacters.Click
        Chk_A.Checked = True
        Chk_B.Checked = True
        Chk_C.Checked = True
        Chk_D.Checked = True
        Chk_E.Checked = True
        Chk_F.Checked = True
        Chk_G.Checked = True
        Chk_H.Checked = True
        Chk_I.Checked = True
        Chk_J.Checked = True
        Chk_K.Checked = True
        Chk_L.Checked = True
        Chk_M.Checked = True
        Chk_N.Checked = True
        Chk_O.Checked = True
        Chk_P.Checked = True
        Chk_Q.Checked = True
        Chk_R.Checked = True
        Chk_S.Checked = True
        Chk_T.Checked = True
        Chk_U.Checked = True
        Chk_V.Checked = True
        Chk_W.Checked = True
        Chk_X.Checked = True
        Chk_Y.Checked = True
        Chk_Z.Checked = True
    End Sub



End Class
