Option Compare Text
Imports j = SolroTix.General_Module
Imports Microsoft.Office.Interop.Access.Dao
Imports System.Data.OleDb
Imports System.Math
Imports WC_Controls
Imports Excel = Microsoft.Office.Interop.Excel
Imports MC_Admin
Imports WINCER_Tab.CustomTabControl
Partial Public Class Frm_Compute4Conditions
    Inherits System.Windows.Forms.Form


    Private Function Getcondition_Single() As List(Of String)

        Dim condlist As New List(Of String)

        Condition_Single.Clear()

        mulcond = ""
        Cond = ""

        For i As Integer = 1 To 8

            Select Case i
                Case 1
                    If CboFilter1.Text = Nothing = False Then

                        If CboField1.Text.Contains(" (N)") Then


                            If IsNumeric(Me.CboValue1.Text) Then

                                mulcond = " WHEN " & ReplaceChars(CboField1.Text) & " " & NumericFilterVal(CboFilter1.Text) & " " & CboValue1.Text & " THEN '" & EscQuote(Txt_Remark1.Text) & "'"

                                Cond = ReplaceChars(CboField1.Text) & " " & NumericFilterVal(CboFilter1.Text) & " " & CboValue1.Text & ""
                            ElseIf CboValue1.Text Is Nothing Or CboValue1.Text = Nothing Or Len(CboValue1.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(CboField1.Text) & " " & NumericFilterVal(CboFilter1.Text) & " '' THEN '" & EscQuote(Txt_Remark1.Text) & "'"
                                Cond = ReplaceChars(CboField1.Text) & " " & NumericFilterVal(CboFilter1.Text) & " ''"

                            Else
                                Exit Select
                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)

                        ElseIf CboField1.Text.Contains(" (C)") Then


                            If IsNumeric(Me.CboValue1.Text) Then
                                mulcond = " WHEN " & ReplaceChars(CboField1.Text) & " " & NumericFilterVal(CboFilter1.Text) & " '" & CboValue1.Text & "' THEN '" & EscQuote(Txt_Remark1.Text) & "'"

                                Cond = ReplaceChars(CboField1.Text) & " " & NumericFilterVal(CboFilter1.Text) & " '" & CboValue1.Text & "'"

                            Else
                                Exit Select
                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)
                        ElseIf CboField1.Text.Contains(" (D)") Then

                            If IsDate(Me.CboValue1.Text) Then
                                mulcond = " WHEN " & ReplaceChars(CboField1.Text) & " " & NumericFilterVal(CboFilter1.Text) & " '" & CboValue1.Text & "' THEN '" & EscQuote(Txt_Remark1.Text) & "'"

                                Cond = ReplaceChars(CboField1.Text) & " " & NumericFilterVal(CboFilter1.Text) & " '" & CboValue1.Text & "'"

                            ElseIf CboValue1.Text Is Nothing Or CboValue1.Text = Nothing Or Len(CboValue1.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(CboField1.Text) & " " & NumericFilterVal(CboFilter1.Text) & " '' THEN '" & EscQuote(Txt_Remark1.Text) & "'"
                                Cond = ReplaceChars(CboField1.Text) & " " & NumericFilterVal(CboFilter1.Text) & " ''"

                            Else
                                Exit Select
                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)
                        ElseIf CboField1.Text.Contains(" (S)") Then

                            If CboFilter1.Text = "begins with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField1.Text) & " LIKE '" & EscQuote(CboValue1.Text) & "%' THEN '" & EscQuote(Txt_Remark1.Text) & "'"

                                Cond = ReplaceChars(CboField1.Text) & " LIKE '" & EscQuote(CboValue1.Text) & "%'"


                            ElseIf CboFilter1.Text = "ends with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField1.Text) & " LIKE '%" & EscQuote(CboValue1.Text) & "' THEN '" & EscQuote(Txt_Remark1.Text) & "'"

                                Cond = ReplaceChars(CboField1.Text) & " LIKE '%" & EscQuote(CboValue1.Text) & "'"

                            ElseIf CboFilter1.Text = "contains" Then
                                mulcond = " WHEN " & ReplaceChars(CboField1.Text) & " LIKE '%" & EscQuote(CboValue1.Text) & "%' THEN '" & EscQuote(Txt_Remark1.Text) & "'"

                                Cond = ReplaceChars(CboField1.Text) & " LIKE '%" & EscQuote(CboValue1.Text) & "%'"

                            ElseIf CboFilter1.Text = "does not begins with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField1.Text) & " NOT LIKE '" & EscQuote(CboValue1.Text) & "%' THEN '" & EscQuote(Txt_Remark1.Text) & "'"

                                Cond = ReplaceChars(CboField1.Text) & " NOT LIKE '" & EscQuote(CboValue1.Text) & "%'"

                            ElseIf CboFilter1.Text = "does not ends with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField1.Text) & " NOT LIKE '%" & EscQuote(CboValue1.Text) & "' THEN '" & EscQuote(Txt_Remark1.Text) & "'"

                                Cond = ReplaceChars(CboField1.Text) & " NOT LIKE '%" & EscQuote(CboValue1.Text) & "'"

                            ElseIf CboFilter1.Text = "does not contains" Then
                                mulcond = " WHEN " & ReplaceChars(CboField1.Text) & " NOT LIKE '%" & EscQuote(CboValue1.Text) & "%' THEN '" & EscQuote(Txt_Remark1.Text) & "'"

                                Cond = ReplaceChars(CboField1.Text) & " NOT LIKE '%" & EscQuote(CboValue1.Text) & "%'"

                            Else
                                mulcond = " WHEN " & ReplaceChars(CboField1.Text) & " " & NumericFilterVal(CboFilter1.Text) & " '" & EscQuote(CboValue1.Text) & "' THEN '" & EscQuote(Txt_Remark1.Text) & "'"

                                Cond = ReplaceChars(CboField1.Text) & " " & NumericFilterVal(CboFilter1.Text) & " '" & EscQuote(CboValue1.Text) & "'"

                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)
                        End If
                    End If

                Case 2
                    If CboFilter2.Text = Nothing = False Then

                        If CboField2.Text.Contains(" (N)") Then


                            If IsNumeric(Me.CboValue2.Text) Then

                                mulcond = " WHEN " & ReplaceChars(CboField2.Text) & " " & NumericFilterVal(CboFilter2.Text) & " " & CboValue2.Text & " THEN '" & EscQuote(Txt_Remark2.Text) & "'"

                                Cond = ReplaceChars(CboField2.Text) & " " & NumericFilterVal(CboFilter2.Text) & " " & CboValue2.Text & ""
                            ElseIf CboValue2.Text Is Nothing Or CboValue2.Text = Nothing Or Len(CboValue2.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(CboField2.Text) & " " & NumericFilterVal(CboFilter2.Text) & " '' THEN '" & EscQuote(Txt_Remark2.Text) & "'"
                                Cond = ReplaceChars(CboField2.Text) & " " & NumericFilterVal(CboFilter2.Text) & " ''"

                            Else
                                Exit Select
                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)

                        ElseIf CboField2.Text.Contains(" (C)") Then


                            If IsNumeric(Me.CboValue2.Text) Then
                                mulcond = " WHEN " & ReplaceChars(CboField2.Text) & " " & NumericFilterVal(CboFilter2.Text) & " '" & CboValue2.Text & "' THEN '" & EscQuote(Txt_Remark2.Text) & "'"

                                Cond = ReplaceChars(CboField2.Text) & " " & NumericFilterVal(CboFilter2.Text) & " '" & CboValue2.Text & "'"

                            Else
                                Exit Select
                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)
                        ElseIf CboField2.Text.Contains(" (D)") Then

                            If IsDate(Me.CboValue2.Text) Then
                                mulcond = " WHEN " & ReplaceChars(CboField2.Text) & " " & NumericFilterVal(CboFilter2.Text) & " '" & CboValue2.Text & "' THEN '" & EscQuote(Txt_Remark2.Text) & "'"

                                Cond = ReplaceChars(CboField2.Text) & " " & NumericFilterVal(CboFilter2.Text) & " '" & CboValue2.Text & "'"
                            ElseIf CboValue2.Text Is Nothing Or CboValue2.Text = Nothing Or Len(CboValue2.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(CboField2.Text) & " " & NumericFilterVal(CboFilter2.Text) & " '' THEN '" & EscQuote(Txt_Remark2.Text) & "'"
                                Cond = ReplaceChars(CboField2.Text) & " " & NumericFilterVal(CboFilter2.Text) & " ''"

                            Else
                                Exit Select
                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)
                        ElseIf CboField2.Text.Contains(" (S)") Then

                            If CboFilter2.Text = "begins with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField2.Text) & " LIKE '" & EscQuote(CboValue2.Text) & "%' THEN '" & EscQuote(Txt_Remark2.Text) & "'"

                                Cond = ReplaceChars(CboField2.Text) & " LIKE '" & EscQuote(CboValue2.Text) & "%'"


                            ElseIf CboFilter2.Text = "ends with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField2.Text) & " LIKE '%" & EscQuote(CboValue2.Text) & "' THEN '" & EscQuote(Txt_Remark2.Text) & "'"

                                Cond = ReplaceChars(CboField2.Text) & " LIKE '%" & EscQuote(CboValue2.Text) & "'"

                            ElseIf CboFilter2.Text = "contains" Then
                                mulcond = " WHEN " & ReplaceChars(CboField2.Text) & " LIKE '%" & EscQuote(CboValue2.Text) & "%' THEN '" & EscQuote(Txt_Remark2.Text) & "'"

                                Cond = ReplaceChars(CboField2.Text) & " LIKE '%" & EscQuote(CboValue2.Text) & "%'"

                            ElseIf CboFilter2.Text = "does not begins with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField2.Text) & " NOT LIKE '" & EscQuote(CboValue2.Text) & "%' THEN '" & EscQuote(Txt_Remark2.Text) & "'"

                                Cond = ReplaceChars(CboField2.Text) & " NOT LIKE '" & EscQuote(CboValue2.Text) & "%'"

                            ElseIf CboFilter2.Text = "does not ends with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField2.Text) & " NOT LIKE '%" & EscQuote(CboValue2.Text) & "' THEN '" & EscQuote(Txt_Remark2.Text) & "'"

                                Cond = ReplaceChars(CboField2.Text) & " NOT LIKE '%" & EscQuote(CboValue2.Text) & "'"

                            ElseIf CboFilter2.Text = "does not contains" Then
                                mulcond = " WHEN " & ReplaceChars(CboField2.Text) & " NOT LIKE '%" & EscQuote(CboValue2.Text) & "%' THEN '" & EscQuote(Txt_Remark2.Text) & "'"

                                Cond = ReplaceChars(CboField2.Text) & " NOT LIKE '%" & EscQuote(CboValue2.Text) & "%'"

                            Else
                                mulcond = " WHEN " & ReplaceChars(CboField2.Text) & " " & NumericFilterVal(CboFilter2.Text) & " '" & EscQuote(CboValue2.Text) & "' THEN '" & EscQuote(Txt_Remark2.Text) & "'"

                                Cond = ReplaceChars(CboField2.Text) & " " & NumericFilterVal(CboFilter2.Text) & " '" & EscQuote(CboValue2.Text) & "'"

                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)
                        End If
                    End If

                Case 3
                    If CboFilter3.Text = Nothing = False Then

                        If CboField3.Text.Contains(" (N)") Then


                            If IsNumeric(Me.CboValue3.Text) Then

                                mulcond = " WHEN " & ReplaceChars(CboField3.Text) & " " & NumericFilterVal(CboFilter3.Text) & " " & CboValue3.Text & " THEN '" & EscQuote(Txt_Remark3.Text) & "'"

                                Cond = ReplaceChars(CboField3.Text) & " " & NumericFilterVal(CboFilter3.Text) & " " & CboValue3.Text & ""
                            ElseIf CboValue3.Text Is Nothing Or CboValue3.Text = Nothing Or Len(CboValue3.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(CboField3.Text) & " " & NumericFilterVal(CboFilter3.Text) & " '' THEN '" & EscQuote(Txt_Remark3.Text) & "'"
                                Cond = ReplaceChars(CboField3.Text) & " " & NumericFilterVal(CboFilter3.Text) & " ''"

                            Else
                                Exit Select
                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)

                        ElseIf CboField3.Text.Contains(" (C)") Then


                            If IsNumeric(Me.CboValue3.Text) Then
                                mulcond = " WHEN " & ReplaceChars(CboField3.Text) & " " & NumericFilterVal(CboFilter3.Text) & " '" & CboValue3.Text & "' THEN '" & EscQuote(Txt_Remark3.Text) & "'"

                                Cond = ReplaceChars(CboField3.Text) & " " & NumericFilterVal(CboFilter3.Text) & " '" & CboValue3.Text & "'"

                            Else
                                Exit Select
                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)
                        ElseIf CboField3.Text.Contains(" (D)") Then

                            If IsDate(Me.CboValue3.Text) Then
                                mulcond = " WHEN " & ReplaceChars(CboField3.Text) & " " & NumericFilterVal(CboFilter3.Text) & " '" & CboValue3.Text & "' THEN '" & EscQuote(Txt_Remark3.Text) & "'"

                                Cond = ReplaceChars(CboField3.Text) & " " & NumericFilterVal(CboFilter3.Text) & " '" & CboValue3.Text & "'"
                            ElseIf CboValue3.Text Is Nothing Or CboValue3.Text = Nothing Or Len(CboValue3.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(CboField3.Text) & " " & NumericFilterVal(CboFilter3.Text) & " '' THEN '" & EscQuote(Txt_Remark3.Text) & "'"
                                Cond = ReplaceChars(CboField3.Text) & " " & NumericFilterVal(CboFilter3.Text) & " ''"

                            Else
                                Exit Select
                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)
                        ElseIf CboField3.Text.Contains(" (S)") Then

                            If CboFilter3.Text = "begins with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField3.Text) & " LIKE '" & EscQuote(CboValue3.Text) & "%' THEN '" & EscQuote(Txt_Remark3.Text) & "'"

                                Cond = ReplaceChars(CboField3.Text) & " LIKE '" & EscQuote(CboValue3.Text) & "%'"


                            ElseIf CboFilter3.Text = "ends with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField3.Text) & " LIKE '%" & EscQuote(CboValue3.Text) & "' THEN '" & EscQuote(Txt_Remark3.Text) & "'"

                                Cond = ReplaceChars(CboField3.Text) & " LIKE '%" & EscQuote(CboValue3.Text) & "'"

                            ElseIf CboFilter3.Text = "contains" Then
                                mulcond = " WHEN " & ReplaceChars(CboField3.Text) & " LIKE '%" & EscQuote(CboValue3.Text) & "%' THEN '" & EscQuote(Txt_Remark3.Text) & "'"

                                Cond = ReplaceChars(CboField3.Text) & " LIKE '%" & EscQuote(CboValue3.Text) & "%'"

                            ElseIf CboFilter3.Text = "does not begins with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField3.Text) & " NOT LIKE '" & EscQuote(CboValue3.Text) & "%' THEN '" & EscQuote(Txt_Remark3.Text) & "'"

                                Cond = ReplaceChars(CboField3.Text) & " NOT LIKE '" & EscQuote(CboValue3.Text) & "%'"

                            ElseIf CboFilter3.Text = "does not ends with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField3.Text) & " NOT LIKE '%" & EscQuote(CboValue3.Text) & "' THEN '" & EscQuote(Txt_Remark3.Text) & "'"

                                Cond = ReplaceChars(CboField3.Text) & " NOT LIKE '%" & EscQuote(CboValue3.Text) & "'"

                            ElseIf CboFilter3.Text = "does not contains" Then
                                mulcond = " WHEN " & ReplaceChars(CboField3.Text) & " NOT LIKE '%" & EscQuote(CboValue3.Text) & "%' THEN '" & EscQuote(Txt_Remark3.Text) & "'"

                                Cond = ReplaceChars(CboField3.Text) & " NOT LIKE '%" & EscQuote(CboValue3.Text) & "%'"

                            Else
                                mulcond = " WHEN " & ReplaceChars(CboField3.Text) & " " & NumericFilterVal(CboFilter3.Text) & " '" & EscQuote(CboValue3.Text) & "' THEN '" & EscQuote(Txt_Remark3.Text) & "'"

                                Cond = ReplaceChars(CboField3.Text) & " " & NumericFilterVal(CboFilter3.Text) & " '" & EscQuote(CboValue3.Text) & "'"

                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)
                        End If
                    End If
                Case 4
                    If CboFilter4.Text = Nothing = False Then

                        If CboField4.Text.Contains(" (N)") Then


                            If IsNumeric(Me.CboValue4.Text) Then

                                mulcond = " WHEN " & ReplaceChars(CboField4.Text) & " " & NumericFilterVal(CboFilter4.Text) & " " & CboValue4.Text & " THEN '" & EscQuote(Txt_Remark4.Text) & "'"

                                Cond = ReplaceChars(CboField4.Text) & " " & NumericFilterVal(CboFilter4.Text) & " " & CboValue4.Text & ""
                            ElseIf CboValue4.Text Is Nothing Or CboValue4.Text = Nothing Or Len(CboValue4.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(CboField4.Text) & " " & NumericFilterVal(CboFilter4.Text) & " '' THEN '" & EscQuote(Txt_Remark4.Text) & "'"
                                Cond = ReplaceChars(CboField4.Text) & " " & NumericFilterVal(CboFilter4.Text) & " ''"

                            Else
                                Exit Select
                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)

                        ElseIf CboField4.Text.Contains(" (C)") Then


                            If IsNumeric(Me.CboValue4.Text) Then
                                mulcond = " WHEN " & ReplaceChars(CboField4.Text) & " " & NumericFilterVal(CboFilter4.Text) & " '" & CboValue4.Text & "' THEN '" & EscQuote(Txt_Remark4.Text) & "'"

                                Cond = ReplaceChars(CboField4.Text) & " " & NumericFilterVal(CboFilter4.Text) & " '" & CboValue4.Text & "'"

                            Else
                                Exit Select
                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)
                        ElseIf CboField4.Text.Contains(" (D)") Then

                            If IsDate(Me.CboValue4.Text) Then
                                mulcond = " WHEN " & ReplaceChars(CboField4.Text) & " " & NumericFilterVal(CboFilter4.Text) & " '" & CboValue4.Text & "' THEN '" & EscQuote(Txt_Remark4.Text) & "'"

                                Cond = ReplaceChars(CboField4.Text) & " " & NumericFilterVal(CboFilter4.Text) & " '" & CboValue4.Text & "'"
                            ElseIf CboValue4.Text Is Nothing Or CboValue4.Text = Nothing Or Len(CboValue4.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(CboField4.Text) & " " & NumericFilterVal(CboFilter4.Text) & " '' THEN '" & EscQuote(Txt_Remark4.Text) & "'"
                                Cond = ReplaceChars(CboField4.Text) & " " & NumericFilterVal(CboFilter4.Text) & " ''"

                            Else
                                Exit Select
                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)
                        ElseIf CboField4.Text.Contains(" (S)") Then

                            If CboFilter4.Text = "begins with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField4.Text) & " LIKE '" & EscQuote(CboValue4.Text) & "%' THEN '" & EscQuote(Txt_Remark4.Text) & "'"

                                Cond = ReplaceChars(CboField4.Text) & " LIKE '" & EscQuote(CboValue4.Text) & "%'"


                            ElseIf CboFilter4.Text = "ends with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField4.Text) & " LIKE '%" & EscQuote(CboValue4.Text) & "' THEN '" & EscQuote(Txt_Remark4.Text) & "'"

                                Cond = ReplaceChars(CboField4.Text) & " LIKE '%" & EscQuote(CboValue4.Text) & "'"

                            ElseIf CboFilter4.Text = "contains" Then
                                mulcond = " WHEN " & ReplaceChars(CboField4.Text) & " LIKE '%" & EscQuote(CboValue4.Text) & "%' THEN '" & EscQuote(Txt_Remark4.Text) & "'"

                                Cond = ReplaceChars(CboField4.Text) & " LIKE '%" & EscQuote(CboValue4.Text) & "%'"

                            ElseIf CboFilter4.Text = "does not begins with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField4.Text) & " NOT LIKE '" & EscQuote(CboValue4.Text) & "%' THEN '" & EscQuote(Txt_Remark4.Text) & "'"

                                Cond = ReplaceChars(CboField4.Text) & " NOT LIKE '" & EscQuote(CboValue4.Text) & "%'"

                            ElseIf CboFilter4.Text = "does not ends with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField4.Text) & " NOT LIKE '%" & EscQuote(CboValue4.Text) & "' THEN '" & EscQuote(Txt_Remark4.Text) & "'"

                                Cond = ReplaceChars(CboField4.Text) & " NOT LIKE '%" & EscQuote(CboValue4.Text) & "'"

                            ElseIf CboFilter4.Text = "does not contains" Then
                                mulcond = " WHEN " & ReplaceChars(CboField4.Text) & " NOT LIKE '%" & EscQuote(CboValue4.Text) & "%' THEN '" & EscQuote(Txt_Remark4.Text) & "'"

                                Cond = ReplaceChars(CboField4.Text) & " NOT LIKE '%" & EscQuote(CboValue4.Text) & "%'"

                            Else
                                mulcond = " WHEN " & ReplaceChars(CboField4.Text) & " " & NumericFilterVal(CboFilter4.Text) & " '" & EscQuote(CboValue4.Text) & "' THEN '" & EscQuote(Txt_Remark4.Text) & "'"

                                Cond = ReplaceChars(CboField4.Text) & " " & NumericFilterVal(CboFilter4.Text) & " '" & EscQuote(CboValue4.Text) & "'"

                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)
                        End If
                    End If
                Case 5
                    If CboFilter5.Text = Nothing = False Then

                        If CboField5.Text.Contains(" (N)") Then


                            If IsNumeric(Me.CboValue5.Text) Then

                                mulcond = " WHEN " & ReplaceChars(CboField5.Text) & " " & NumericFilterVal(CboFilter5.Text) & " " & CboValue5.Text & " THEN '" & EscQuote(Txt_Remark5.Text) & "'"

                                Cond = ReplaceChars(CboField5.Text) & " " & NumericFilterVal(CboFilter5.Text) & " " & CboValue5.Text & ""
                            ElseIf CboValue5.Text Is Nothing Or CboValue5.Text = Nothing Or Len(CboValue5.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(CboField5.Text) & " " & NumericFilterVal(CboFilter5.Text) & " '' THEN '" & EscQuote(Txt_Remark5.Text) & "'"
                                Cond = ReplaceChars(CboField5.Text) & " " & NumericFilterVal(CboFilter5.Text) & " ''"

                            Else
                                Exit Select
                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)

                        ElseIf CboField5.Text.Contains(" (C)") Then


                            If IsNumeric(Me.CboValue5.Text) Then
                                mulcond = " WHEN " & ReplaceChars(CboField5.Text) & " " & NumericFilterVal(CboFilter5.Text) & " '" & CboValue5.Text & "' THEN '" & EscQuote(Txt_Remark5.Text) & "'"

                                Cond = ReplaceChars(CboField5.Text) & " " & NumericFilterVal(CboFilter5.Text) & " '" & CboValue5.Text & "'"

                            Else
                                Exit Select
                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)
                        ElseIf CboField5.Text.Contains(" (D)") Then

                            If IsDate(Me.CboValue5.Text) Then
                                mulcond = " WHEN " & ReplaceChars(CboField5.Text) & " " & NumericFilterVal(CboFilter5.Text) & " '" & CboValue5.Text & "' THEN '" & EscQuote(Txt_Remark5.Text) & "'"

                                Cond = ReplaceChars(CboField5.Text) & " " & NumericFilterVal(CboFilter5.Text) & " '" & CboValue5.Text & "'"
                            ElseIf CboValue5.Text Is Nothing Or CboValue5.Text = Nothing Or Len(CboValue5.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(CboField5.Text) & " " & NumericFilterVal(CboFilter5.Text) & " '' THEN '" & EscQuote(Txt_Remark5.Text) & "'"
                                Cond = ReplaceChars(CboField5.Text) & " " & NumericFilterVal(CboFilter5.Text) & " ''"

                            Else
                                Exit Select
                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)
                        ElseIf CboField5.Text.Contains(" (S)") Then

                            If CboFilter5.Text = "begins with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField5.Text) & " LIKE '" & EscQuote(CboValue5.Text) & "%' THEN '" & EscQuote(Txt_Remark5.Text) & "'"

                                Cond = ReplaceChars(CboField5.Text) & " LIKE '" & EscQuote(CboValue5.Text) & "%'"


                            ElseIf CboFilter5.Text = "ends with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField5.Text) & " LIKE '%" & EscQuote(CboValue5.Text) & "' THEN '" & EscQuote(Txt_Remark5.Text) & "'"

                                Cond = ReplaceChars(CboField5.Text) & " LIKE '%" & EscQuote(CboValue5.Text) & "'"

                            ElseIf CboFilter5.Text = "contains" Then
                                mulcond = " WHEN " & ReplaceChars(CboField5.Text) & " LIKE '%" & EscQuote(CboValue5.Text) & "%' THEN '" & EscQuote(Txt_Remark5.Text) & "'"

                                Cond = ReplaceChars(CboField5.Text) & " LIKE '%" & EscQuote(CboValue5.Text) & "%'"

                            ElseIf CboFilter5.Text = "does not begins with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField5.Text) & " NOT LIKE '" & EscQuote(CboValue5.Text) & "%' THEN '" & EscQuote(Txt_Remark5.Text) & "'"

                                Cond = ReplaceChars(CboField5.Text) & " NOT LIKE '" & EscQuote(CboValue5.Text) & "%'"

                            ElseIf CboFilter5.Text = "does not ends with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField5.Text) & " NOT LIKE '%" & EscQuote(CboValue5.Text) & "' THEN '" & EscQuote(Txt_Remark5.Text) & "'"

                                Cond = ReplaceChars(CboField5.Text) & " NOT LIKE '%" & EscQuote(CboValue5.Text) & "'"

                            ElseIf CboFilter5.Text = "does not contains" Then
                                mulcond = " WHEN " & ReplaceChars(CboField5.Text) & " NOT LIKE '%" & EscQuote(CboValue5.Text) & "%' THEN '" & EscQuote(Txt_Remark5.Text) & "'"

                                Cond = ReplaceChars(CboField5.Text) & " NOT LIKE '%" & EscQuote(CboValue5.Text) & "%'"

                            Else
                                mulcond = " WHEN " & ReplaceChars(CboField5.Text) & " " & NumericFilterVal(CboFilter5.Text) & " '" & EscQuote(CboValue5.Text) & "' THEN '" & EscQuote(Txt_Remark5.Text) & "'"

                                Cond = ReplaceChars(CboField5.Text) & " " & NumericFilterVal(CboFilter5.Text) & " '" & EscQuote(CboValue5.Text) & "'"

                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)
                        End If
                    End If

                Case 6
                    If CboFilter6.Text = Nothing = False Then

                        If CboField6.Text.Contains(" (N)") Then


                            If IsNumeric(Me.CboValue6.Text) Then

                                mulcond = " WHEN " & ReplaceChars(CboField6.Text) & " " & NumericFilterVal(CboFilter6.Text) & " " & CboValue6.Text & " THEN '" & EscQuote(Txt_Remark6.Text) & "'"

                                Cond = ReplaceChars(CboField6.Text) & " " & NumericFilterVal(CboFilter6.Text) & " " & CboValue6.Text & ""
                            ElseIf CboValue6.Text Is Nothing Or CboValue6.Text = Nothing Or Len(CboValue6.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(CboField6.Text) & " " & NumericFilterVal(CboFilter6.Text) & " '' THEN '" & EscQuote(Txt_Remark6.Text) & "'"
                                Cond = ReplaceChars(CboField6.Text) & " " & NumericFilterVal(CboFilter6.Text) & " ''"

                            Else
                                Exit Select
                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)

                        ElseIf CboField6.Text.Contains(" (C)") Then


                            If IsNumeric(Me.CboValue6.Text) Then
                                mulcond = " WHEN " & ReplaceChars(CboField6.Text) & " " & NumericFilterVal(CboFilter6.Text) & " '" & CboValue6.Text & "' THEN '" & EscQuote(Txt_Remark6.Text) & "'"

                                Cond = ReplaceChars(CboField6.Text) & " " & NumericFilterVal(CboFilter6.Text) & " '" & CboValue6.Text & "'"

                            Else
                                Exit Select
                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)
                        ElseIf CboField6.Text.Contains(" (D)") Then

                            If IsDate(Me.CboValue6.Text) Then
                                mulcond = " WHEN " & ReplaceChars(CboField6.Text) & " " & NumericFilterVal(CboFilter6.Text) & " '" & CboValue6.Text & "' THEN '" & EscQuote(Txt_Remark6.Text) & "'"

                                Cond = ReplaceChars(CboField6.Text) & " " & NumericFilterVal(CboFilter6.Text) & " '" & CboValue6.Text & "'"
                            ElseIf CboValue6.Text Is Nothing Or CboValue6.Text = Nothing Or Len(CboValue6.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(CboField6.Text) & " " & NumericFilterVal(CboFilter6.Text) & " '' THEN '" & EscQuote(Txt_Remark6.Text) & "'"
                                Cond = ReplaceChars(CboField6.Text) & " " & NumericFilterVal(CboFilter6.Text) & " ''"

                            Else
                                Exit Select
                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)
                        ElseIf CboField6.Text.Contains(" (S)") Then

                            If CboFilter6.Text = "begins with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField6.Text) & " LIKE '" & EscQuote(CboValue6.Text) & "%' THEN '" & EscQuote(Txt_Remark6.Text) & "'"

                                Cond = ReplaceChars(CboField6.Text) & " LIKE '" & EscQuote(CboValue6.Text) & "%'"


                            ElseIf CboFilter6.Text = "ends with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField6.Text) & " LIKE '%" & EscQuote(CboValue6.Text) & "' THEN '" & EscQuote(Txt_Remark6.Text) & "'"

                                Cond = ReplaceChars(CboField6.Text) & " LIKE '%" & EscQuote(CboValue6.Text) & "'"

                            ElseIf CboFilter6.Text = "contains" Then
                                mulcond = " WHEN " & ReplaceChars(CboField6.Text) & " LIKE '%" & EscQuote(CboValue6.Text) & "%' THEN '" & EscQuote(Txt_Remark6.Text) & "'"

                                Cond = ReplaceChars(CboField6.Text) & " LIKE '%" & EscQuote(CboValue6.Text) & "%'"

                            ElseIf CboFilter6.Text = "does not begins with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField6.Text) & " NOT LIKE '" & EscQuote(CboValue6.Text) & "%' THEN '" & EscQuote(Txt_Remark6.Text) & "'"

                                Cond = ReplaceChars(CboField6.Text) & " NOT LIKE '" & EscQuote(CboValue6.Text) & "%'"

                            ElseIf CboFilter6.Text = "does not ends with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField6.Text) & " NOT LIKE '%" & EscQuote(CboValue6.Text) & "' THEN '" & EscQuote(Txt_Remark6.Text) & "'"

                                Cond = ReplaceChars(CboField6.Text) & " NOT LIKE '%" & EscQuote(CboValue6.Text) & "'"

                            ElseIf CboFilter6.Text = "does not contains" Then
                                mulcond = " WHEN " & ReplaceChars(CboField6.Text) & " NOT LIKE '%" & EscQuote(CboValue6.Text) & "%' THEN '" & EscQuote(Txt_Remark6.Text) & "'"

                                Cond = ReplaceChars(CboField6.Text) & " NOT LIKE '%" & EscQuote(CboValue6.Text) & "%'"

                            Else
                                mulcond = " WHEN " & ReplaceChars(CboField6.Text) & " " & NumericFilterVal(CboFilter6.Text) & " '" & EscQuote(CboValue6.Text) & "' THEN '" & EscQuote(Txt_Remark6.Text) & "'"

                                Cond = ReplaceChars(CboField6.Text) & " " & NumericFilterVal(CboFilter6.Text) & " '" & EscQuote(CboValue6.Text) & "'"

                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)
                        End If
                    End If

                Case 7
                    If CboFilter7.Text = Nothing = False Then

                        If CboField7.Text.Contains(" (N)") Then


                            If IsNumeric(Me.CboValue7.Text) Then

                                mulcond = " WHEN " & ReplaceChars(CboField7.Text) & " " & NumericFilterVal(CboFilter7.Text) & " " & CboValue7.Text & " THEN '" & EscQuote(Txt_Remark7.Text) & "'"

                                Cond = ReplaceChars(CboField7.Text) & " " & NumericFilterVal(CboFilter7.Text) & " " & CboValue7.Text & ""
                            ElseIf CboValue7.Text Is Nothing Or CboValue7.Text = Nothing Or Len(CboValue7.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(CboField7.Text) & " " & NumericFilterVal(CboFilter7.Text) & " '' THEN '" & EscQuote(Txt_Remark7.Text) & "'"
                                Cond = ReplaceChars(CboField7.Text) & " " & NumericFilterVal(CboFilter7.Text) & " ''"

                            Else
                                Exit Select
                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)

                        ElseIf CboField7.Text.Contains(" (C)") Then


                            If IsNumeric(Me.CboValue7.Text) Then
                                mulcond = " WHEN " & ReplaceChars(CboField7.Text) & " " & NumericFilterVal(CboFilter7.Text) & " '" & CboValue7.Text & "' THEN '" & EscQuote(Txt_Remark7.Text) & "'"

                                Cond = ReplaceChars(CboField7.Text) & " " & NumericFilterVal(CboFilter7.Text) & " '" & CboValue7.Text & "'"

                            Else
                                Exit Select
                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)
                        ElseIf CboField7.Text.Contains(" (D)") Then

                            If IsDate(Me.CboValue7.Text) Then
                                mulcond = " WHEN " & ReplaceChars(CboField7.Text) & " " & NumericFilterVal(CboFilter7.Text) & " '" & CboValue7.Text & "' THEN '" & EscQuote(Txt_Remark7.Text) & "'"

                                Cond = ReplaceChars(CboField7.Text) & " " & NumericFilterVal(CboFilter7.Text) & " '" & CboValue7.Text & "'"
                            ElseIf CboValue7.Text Is Nothing Or CboValue7.Text = Nothing Or Len(CboValue7.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(CboField7.Text) & " " & NumericFilterVal(CboFilter7.Text) & " '' THEN '" & EscQuote(Txt_Remark7.Text) & "'"
                                Cond = ReplaceChars(CboField7.Text) & " " & NumericFilterVal(CboFilter7.Text) & " ''"

                            Else
                                Exit Select
                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)
                        ElseIf CboField7.Text.Contains(" (S)") Then

                            If CboFilter7.Text = "begins with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField7.Text) & " LIKE '" & EscQuote(CboValue7.Text) & "%' THEN '" & EscQuote(Txt_Remark7.Text) & "'"

                                Cond = ReplaceChars(CboField7.Text) & " LIKE '" & EscQuote(CboValue7.Text) & "%'"


                            ElseIf CboFilter7.Text = "ends with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField7.Text) & " LIKE '%" & EscQuote(CboValue7.Text) & "' THEN '" & EscQuote(Txt_Remark7.Text) & "'"

                                Cond = ReplaceChars(CboField7.Text) & " LIKE '%" & EscQuote(CboValue7.Text) & "'"

                            ElseIf CboFilter7.Text = "contains" Then
                                mulcond = " WHEN " & ReplaceChars(CboField7.Text) & " LIKE '%" & EscQuote(CboValue7.Text) & "%' THEN '" & EscQuote(Txt_Remark7.Text) & "'"

                                Cond = ReplaceChars(CboField7.Text) & " LIKE '%" & EscQuote(CboValue7.Text) & "%'"

                            ElseIf CboFilter7.Text = "does not begins with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField7.Text) & " NOT LIKE '" & EscQuote(CboValue7.Text) & "%' THEN '" & EscQuote(Txt_Remark7.Text) & "'"

                                Cond = ReplaceChars(CboField7.Text) & " NOT LIKE '" & EscQuote(CboValue7.Text) & "%'"

                            ElseIf CboFilter7.Text = "does not ends with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField7.Text) & " NOT LIKE '%" & EscQuote(CboValue7.Text) & "' THEN '" & EscQuote(Txt_Remark7.Text) & "'"

                                Cond = ReplaceChars(CboField7.Text) & " NOT LIKE '%" & EscQuote(CboValue7.Text) & "'"

                            ElseIf CboFilter7.Text = "does not contains" Then
                                mulcond = " WHEN " & ReplaceChars(CboField7.Text) & " NOT LIKE '%" & EscQuote(CboValue7.Text) & "%' THEN '" & EscQuote(Txt_Remark7.Text) & "'"

                                Cond = ReplaceChars(CboField7.Text) & " NOT LIKE '%" & EscQuote(CboValue7.Text) & "%'"

                            Else
                                mulcond = " WHEN " & ReplaceChars(CboField7.Text) & " " & NumericFilterVal(CboFilter7.Text) & " '" & EscQuote(CboValue7.Text) & "' THEN '" & EscQuote(Txt_Remark7.Text) & "'"

                                Cond = ReplaceChars(CboField7.Text) & " " & NumericFilterVal(CboFilter7.Text) & " '" & EscQuote(CboValue7.Text) & "'"

                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)
                        End If
                    End If

                Case 8
                    If CboFilter8.Text = Nothing = False Then

                        If CboField8.Text.Contains(" (N)") Then


                            If IsNumeric(Me.CboValue8.Text) Then

                                mulcond = " WHEN " & ReplaceChars(CboField8.Text) & " " & NumericFilterVal(CboFilter8.Text) & " " & CboValue8.Text & " THEN '" & EscQuote(Txt_Remark8.Text) & "'"

                                Cond = ReplaceChars(CboField8.Text) & " " & NumericFilterVal(CboFilter8.Text) & " " & CboValue8.Text & ""
                            ElseIf CboValue8.Text Is Nothing Or CboValue8.Text = Nothing Or Len(CboValue8.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(CboField8.Text) & " " & NumericFilterVal(CboFilter8.Text) & " '' THEN '" & EscQuote(Txt_Remark8.Text) & "'"
                                Cond = ReplaceChars(CboField8.Text) & " " & NumericFilterVal(CboFilter8.Text) & " ''"

                            Else
                                Exit Select
                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)

                        ElseIf CboField8.Text.Contains(" (C)") Then


                            If IsNumeric(Me.CboValue8.Text) Then
                                mulcond = " WHEN " & ReplaceChars(CboField8.Text) & " " & NumericFilterVal(CboFilter8.Text) & " '" & CboValue8.Text & "' THEN '" & EscQuote(Txt_Remark8.Text) & "'"

                                Cond = ReplaceChars(CboField8.Text) & " " & NumericFilterVal(CboFilter8.Text) & " '" & CboValue8.Text & "'"

                            Else
                                Exit Select
                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)
                        ElseIf CboField8.Text.Contains(" (D)") Then

                            If IsDate(Me.CboValue8.Text) Then
                                mulcond = " WHEN " & ReplaceChars(CboField8.Text) & " " & NumericFilterVal(CboFilter8.Text) & " '" & CboValue8.Text & "' THEN '" & EscQuote(Txt_Remark8.Text) & "'"

                                Cond = ReplaceChars(CboField8.Text) & " " & NumericFilterVal(CboFilter8.Text) & " '" & CboValue8.Text & "'"
                            ElseIf CboValue8.Text Is Nothing Or CboValue8.Text = Nothing Or Len(CboValue8.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(CboField8.Text) & " " & NumericFilterVal(CboFilter8.Text) & " '' THEN '" & EscQuote(Txt_Remark8.Text) & "'"
                                Cond = ReplaceChars(CboField8.Text) & " " & NumericFilterVal(CboFilter8.Text) & " ''"

                            Else
                                Exit Select
                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)
                        ElseIf CboField8.Text.Contains(" (S)") Then

                            If CboFilter8.Text = "begins with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField8.Text) & " LIKE '" & EscQuote(CboValue8.Text) & "%' THEN '" & EscQuote(Txt_Remark8.Text) & "'"

                                Cond = ReplaceChars(CboField8.Text) & " LIKE '" & EscQuote(CboValue8.Text) & "%'"


                            ElseIf CboFilter8.Text = "ends with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField8.Text) & " LIKE '%" & EscQuote(CboValue8.Text) & "' THEN '" & EscQuote(Txt_Remark8.Text) & "'"

                                Cond = ReplaceChars(CboField8.Text) & " LIKE '%" & EscQuote(CboValue8.Text) & "'"

                            ElseIf CboFilter8.Text = "contains" Then
                                mulcond = " WHEN " & ReplaceChars(CboField8.Text) & " LIKE '%" & EscQuote(CboValue8.Text) & "%' THEN '" & EscQuote(Txt_Remark8.Text) & "'"

                                Cond = ReplaceChars(CboField8.Text) & " LIKE '%" & EscQuote(CboValue8.Text) & "%'"

                            ElseIf CboFilter8.Text = "does not begins with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField8.Text) & " NOT LIKE '" & EscQuote(CboValue8.Text) & "%' THEN '" & EscQuote(Txt_Remark8.Text) & "'"

                                Cond = ReplaceChars(CboField8.Text) & " NOT LIKE '" & EscQuote(CboValue8.Text) & "%'"

                            ElseIf CboFilter8.Text = "does not ends with" Then
                                mulcond = " WHEN " & ReplaceChars(CboField8.Text) & " NOT LIKE '%" & EscQuote(CboValue8.Text) & "' THEN '" & EscQuote(Txt_Remark8.Text) & "'"

                                Cond = ReplaceChars(CboField8.Text) & " NOT LIKE '%" & EscQuote(CboValue8.Text) & "'"

                            ElseIf CboFilter8.Text = "does not contains" Then
                                mulcond = " WHEN " & ReplaceChars(CboField8.Text) & " NOT LIKE '%" & EscQuote(CboValue8.Text) & "%' THEN '" & EscQuote(Txt_Remark8.Text) & "'"

                                Cond = ReplaceChars(CboField8.Text) & " NOT LIKE '%" & EscQuote(CboValue8.Text) & "%'"

                            Else
                                mulcond = " WHEN " & ReplaceChars(CboField8.Text) & " " & NumericFilterVal(CboFilter8.Text) & " '" & EscQuote(CboValue8.Text) & "' THEN '" & EscQuote(Txt_Remark8.Text) & "'"

                                Cond = ReplaceChars(CboField8.Text) & " " & NumericFilterVal(CboFilter8.Text) & " '" & EscQuote(CboValue8.Text) & "'"

                            End If
                            condlist.Add(mulcond)
                            Condition_Single.Add(Cond)
                        End If
                    End If

            End Select

        Next
        Return condlist
    End Function

    Private Function EscQuote(ByVal s As String) As String
        Return If(s, "").Replace("'", "''")
    End Function

End Class
