Option Compare Text

Imports System.Data.OleDb
Imports System.Runtime.InteropServices.WindowsRuntime
Imports ExcelDataReader
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet
Imports Newtonsoft.Json
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Security.Cryptography
Imports System.Data.Linq

Partial Public Class Frm_Add_Remarks
    Inherits System.Windows.Forms.Form


    Private Function Getcondition_Single() As List(Of String)
        Dim mulcond_List As New List(Of String)()

        'clear Cond
        Condition_Single.Clear()
        Dim CurValue As String = Nothing
        mulcond = ""
        Cond = ""

        For i As Integer = 1 To 8
            Select Case (i)
                Case 1
                    If CboFilter1.Text <> Nothing Then
                        If CboField1.Text.Contains(" (N)") Then
                            If IsNumeric(Me.CboValue1.Text) Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField1.Text) & " " & NumericFilterVal(Me.CboFilter1.Text) & " " & Me.CboValue1.Text & " THEN '" & Me.Txt_Remark1.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField1.Text) & " " & NumericFilterVal(Me.CboFilter1.Text) & " " & Me.CboValue1.Text & ""

                            ElseIf IsDBNull(Me.CboValue1.Text) = True Or String.IsNullOrEmpty(Me.CboValue1.Text) = True Or Len(Me.CboValue1.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField1.Text) & " " & NumericFilterVal(Me.CboFilter1.Text) & " '' THEN '" & Me.Txt_Remark1.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField1.Text) & " " & NumericFilterVal(Me.CboFilter1.Text) & " ''"
                            Else
                                Exit Select
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)
                        ElseIf CboField1.Text.Contains(" (C)") Then
                            If IsNumeric(Me.CboValue1.Text) Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField1.Text) & " " & NumericFilterVal(Me.CboFilter1.Text) & " '" & Me.CboValue1.Text & "' THEN '" & Me.Txt_Remark1.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField1.Text) & " " & NumericFilterVal(Me.CboFilter1.Text) & " '" & Me.CboValue1.Text & "'"
                            Else
                                Exit Select
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)
                        ElseIf CboField1.Text.Contains(" (D)") Then
                            If IsDate(Me.CboValue1.Text) Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField1.Text) & " " & NumericFilterVal(Me.CboFilter1.Text) & " '" & Me.CboValue1.Text & "' THEN '" & Me.Txt_Remark1.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField1.Text) & " " & NumericFilterVal(Me.CboFilter1.Text) & " '" & Me.CboValue1.Text & "'"

                            ElseIf IsDBNull(Me.CboValue1.Text) = True Or String.IsNullOrEmpty(Me.CboValue1.Text) = True Or Len(Me.CboValue1.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField1.Text) & " " & NumericFilterVal(Me.CboFilter1.Text) & " '' THEN '" & Me.Txt_Remark1.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField1.Text) & " " & NumericFilterVal(Me.CboFilter1.Text) & " ''"
                            Else
                                Exit Select
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)
                        ElseIf CboField1.Text.Contains(" (S)") Then
                            If Me.CboFilter1.Text = "begins with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField1.Text) & " LIKE '" & Me.CboValue1.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark1.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField1.Text) & " LIKE '" & Me.CboValue1.Text.Replace("'", "''") & "%'"
                            ElseIf CboFilter1.Text = "ends with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField1.Text) & " LIKE '%" & Me.CboValue1.Text.Replace("'", "''") & "' THEN '" & Me.Txt_Remark1.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField1.Text) & " LIKE '%" & Me.CboValue1.Text.Replace("'", "''") & "'"
                            ElseIf CboFilter1.Text = "contains" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField1.Text) & " LIKE '%" & Me.CboValue1.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark1.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField1.Text) & " LIKE '%" & Me.CboValue1.Text.Replace("'", "''") & "%'"
                            ElseIf CboFilter1.Text = "does not begins with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField1.Text) & " NOT LIKE '" & Me.CboValue1.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark1.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField1.Text) & " NOT LIKE '" & Me.CboValue1.Text.Replace("'", "''") & "%'"
                            ElseIf CboFilter1.Text = "does not ends with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField1.Text) & " NOT LIKE '%" & Me.CboValue1.Text.Replace("'", "''") & "' THEN '" & Me.Txt_Remark1.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField1.Text) & " NOT LIKE '%" & Me.CboValue1.Text.Replace("'", "''") & "'"
                            ElseIf CboFilter1.Text = "does not contains" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField1.Text) & " NOT LIKE '%" & Me.CboValue1.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark1.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField1.Text) & " NOT LIKE '%" & Me.CboValue1.Text.Replace("'", "''") & "%'"
                            Else
                                mulcond = " WHEN " & ReplaceChars(Me.CboField1.Text) & " " & NumericFilterVal(Me.CboFilter1.Text) & " '" & Me.CboValue1.Text.Replace("'", "''") & "' THEN '" & Me.Txt_Remark1.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField1.Text) & " " & NumericFilterVal(Me.CboFilter1.Text) & " '" & Me.CboValue1.Text.Replace("'", "''") & "'"
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)
                        End If
                    End If
                Case 2
                    If CboFilter2.Text <> Nothing Then
                        If CboField2.Text.Contains(" (N)") Then
                            If IsNumeric(Me.CboValue2.Text) Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField2.Text) & " " & NumericFilterVal(Me.CboFilter2.Text) & " " & Me.CboValue2.Text & " THEN '" & Me.Txt_Remark2.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField2.Text) & " " & NumericFilterVal(Me.CboFilter2.Text) & " " & Me.CboValue2.Text & ""

                            ElseIf IsDBNull(Me.CboValue2.Text) = True Or String.IsNullOrEmpty(Me.CboValue2.Text) = True Or Len(Me.CboValue2.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField2.Text) & " " & NumericFilterVal(Me.CboFilter2.Text) & " '' THEN '" & Me.Txt_Remark2.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField2.Text) & " " & NumericFilterVal(Me.CboFilter2.Text) & " ''"
                            Else
                                Exit Select
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)

                        ElseIf CboField2.Text.Contains(" (C)") Then
                            If IsNumeric(Me.CboValue2.Text) Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField2.Text) & " " & NumericFilterVal(Me.CboFilter2.Text) & " '" & Me.CboValue2.Text & "' THEN '" & Me.Txt_Remark2.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField2.Text) & " " & NumericFilterVal(Me.CboFilter2.Text) & " '" & Me.CboValue2.Text & "'"
                            Else
                                Exit Select
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)
                        ElseIf CboField2.Text.Contains(" (D)") Then
                            If IsDate(Me.CboValue2.Text) Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField2.Text) & " " & NumericFilterVal(Me.CboFilter2.Text) & " '" & Me.CboValue2.Text & "' THEN '" & Me.Txt_Remark2.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField2.Text) & " " & NumericFilterVal(Me.CboFilter2.Text) & " '" & Me.CboValue2.Text & "'"

                            ElseIf IsDBNull(Me.CboValue2.Text) = True Or String.IsNullOrEmpty(Me.CboValue2.Text) = True Or Len(Me.CboValue2.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField2.Text) & " " & NumericFilterVal(Me.CboFilter2.Text) & " '' THEN '" & Me.Txt_Remark2.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField2.Text) & " " & NumericFilterVal(Me.CboFilter2.Text) & " ''"
                            Else
                                Exit Select
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)
                        ElseIf CboField2.Text.Contains(" (S)") Then
                            If Me.CboFilter2.Text = "begins with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField2.Text) & " LIKE '" & Me.CboValue2.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark2.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField2.Text) & " LIKE '" & Me.CboValue2.Text.Replace("'", "''") & "%'"
                            ElseIf CboFilter2.Text = "ends with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField2.Text) & " LIKE '%" & Me.CboValue2.Text.Replace("'", "''") & "' THEN '" & Me.Txt_Remark2.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField2.Text) & " LIKE '%" & Me.CboValue2.Text.Replace("'", "''") & "'"
                            ElseIf CboFilter2.Text = "contains" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField2.Text) & " LIKE '%" & Me.CboValue2.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark2.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField2.Text) & " LIKE '%" & Me.CboValue2.Text.Replace("'", "''") & "%'"
                            ElseIf CboFilter2.Text = "does not begins with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField2.Text) & " NOT LIKE '" & Me.CboValue2.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark2.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField2.Text) & " NOT LIKE '" & Me.CboValue2.Text.Replace("'", "''") & "%'"
                            ElseIf CboFilter2.Text = "does not ends with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField2.Text) & " NOT LIKE '%" & Me.CboValue2.Text.Replace("'", "''") & "' THEN '" & Me.Txt_Remark2.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField2.Text) & " NOT LIKE '%" & Me.CboValue2.Text.Replace("'", "''") & "'"
                            ElseIf CboFilter2.Text = "does not contains" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField2.Text) & " NOT LIKE '%" & Me.CboValue2.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark2.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField2.Text) & " NOT LIKE '%" & Me.CboValue2.Text.Replace("'", "''") & "%'"
                            Else
                                mulcond = " WHEN " & ReplaceChars(Me.CboField2.Text) & " " & NumericFilterVal(Me.CboFilter2.Text) & " '" & Me.CboValue2.Text.Replace("'", "''") & "' THEN '" & Me.Txt_Remark2.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField2.Text) & " " & NumericFilterVal(Me.CboFilter2.Text) & " '" & Me.CboValue2.Text.Replace("'", "''") & "'"
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)
                        End If
                    End If
                Case 3
                    If CboFilter3.Text <> Nothing Then
                        If CboField3.Text.Contains(" (N)") Then
                            If IsNumeric(Me.CboValue3.Text) Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField3.Text) & " " & NumericFilterVal(Me.CboFilter3.Text) & " " & Me.CboValue3.Text & " THEN '" & Me.Txt_Remark3.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField3.Text) & " " & NumericFilterVal(Me.CboFilter3.Text) & " " & Me.CboValue3.Text & ""

                            ElseIf IsDBNull(Me.CboValue3.Text) = True Or String.IsNullOrEmpty(Me.CboValue3.Text) = True Or Len(Me.CboValue3.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField3.Text) & " " & NumericFilterVal(Me.CboFilter3.Text) & " '' THEN '" & Me.Txt_Remark3.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField3.Text) & " " & NumericFilterVal(Me.CboFilter3.Text) & " ''"
                            Else
                                Exit Select
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)

                        ElseIf CboField3.Text.Contains(" (C)") Then
                            If IsNumeric(Me.CboValue3.Text) Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField3.Text) & " " & NumericFilterVal(Me.CboFilter3.Text) & " '" & Me.CboValue3.Text & "' THEN '" & Me.Txt_Remark3.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField3.Text) & " " & NumericFilterVal(Me.CboFilter3.Text) & " '" & Me.CboValue3.Text & "'"
                            Else
                                Exit Select
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)
                        ElseIf CboField3.Text.Contains(" (D)") Then
                            If IsDate(Me.CboValue3.Text) Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField3.Text) & " " & NumericFilterVal(Me.CboFilter3.Text) & " '" & Me.CboValue3.Text & "' THEN '" & Me.Txt_Remark3.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField3.Text) & " " & NumericFilterVal(Me.CboFilter3.Text) & " '" & Me.CboValue3.Text & "'"

                            ElseIf IsDBNull(Me.CboValue3.Text) = True Or String.IsNullOrEmpty(Me.CboValue3.Text) = True Or Len(Me.CboValue3.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField3.Text) & " " & NumericFilterVal(Me.CboFilter3.Text) & " '' THEN '" & Me.Txt_Remark3.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField3.Text) & " " & NumericFilterVal(Me.CboFilter3.Text) & " ''"
                            Else
                                Exit Select
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)
                        ElseIf CboField3.Text.Contains(" (S)") Then
                            If Me.CboFilter3.Text = "begins with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField3.Text) & " LIKE '" & Me.CboValue3.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark3.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField3.Text) & " LIKE '" & Me.CboValue3.Text.Replace("'", "''") & "%'"
                            ElseIf CboFilter3.Text = "ends with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField3.Text) & " LIKE '%" & Me.CboValue3.Text.Replace("'", "''") & "' THEN '" & Me.Txt_Remark3.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField3.Text) & " LIKE '%" & Me.CboValue3.Text.Replace("'", "''") & "'"
                            ElseIf CboFilter3.Text = "contains" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField3.Text) & " LIKE '%" & Me.CboValue3.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark3.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField3.Text) & " LIKE '%" & Me.CboValue3.Text.Replace("'", "''") & "%'"
                            ElseIf CboFilter3.Text = "does not begins with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField3.Text) & " NOT LIKE '" & Me.CboValue3.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark3.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField3.Text) & " NOT LIKE '" & Me.CboValue3.Text.Replace("'", "''") & "%'"
                            ElseIf CboFilter3.Text = "does not ends with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField3.Text) & " NOT LIKE '%" & Me.CboValue3.Text.Replace("'", "''") & "' THEN '" & Me.Txt_Remark3.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField3.Text) & " NOT LIKE '%" & Me.CboValue3.Text.Replace("'", "''") & "'"
                            ElseIf CboFilter3.Text = "does not contains" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField3.Text) & " NOT LIKE '%" & Me.CboValue3.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark3.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField3.Text) & " NOT LIKE '%" & Me.CboValue3.Text.Replace("'", "''") & "%'"
                            Else
                                mulcond = " WHEN " & ReplaceChars(Me.CboField3.Text) & " " & NumericFilterVal(Me.CboFilter3.Text) & " '" & Me.CboValue3.Text.Replace("'", "''") & "' THEN '" & Me.Txt_Remark3.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField3.Text) & " " & NumericFilterVal(Me.CboFilter3.Text) & " '" & Me.CboValue3.Text.Replace("'", "''") & "'"
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)
                        End If
                    End If
                Case 4
                    If CboFilter4.Text <> Nothing Then
                        If CboField4.Text.Contains(" (N)") Then
                            If IsNumeric(Me.CboValue4.Text) Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField4.Text) & " " & NumericFilterVal(Me.CboFilter4.Text) & " " & Me.CboValue4.Text & " THEN '" & Me.Txt_Remark4.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField4.Text) & " " & NumericFilterVal(Me.CboFilter4.Text) & " " & Me.CboValue4.Text & ""

                            ElseIf IsDBNull(Me.CboValue4.Text) = True Or String.IsNullOrEmpty(Me.CboValue4.Text) = True Or Len(Me.CboValue4.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField4.Text) & " " & NumericFilterVal(Me.CboFilter4.Text) & " '' THEN '" & Me.Txt_Remark4.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField4.Text) & " " & NumericFilterVal(Me.CboFilter4.Text) & " ''"
                            Else
                                Exit Select
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)

                        ElseIf CboField4.Text.Contains(" (C)") Then
                            If IsNumeric(Me.CboValue4.Text) Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField4.Text) & " " & NumericFilterVal(Me.CboFilter4.Text) & " '" & Me.CboValue4.Text & "' THEN '" & Me.Txt_Remark4.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField4.Text) & " " & NumericFilterVal(Me.CboFilter4.Text) & " '" & Me.CboValue4.Text & "'"
                            Else
                                Exit Select
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)

                        ElseIf CboField4.Text.Contains(" (D)") Then
                            If IsDate(Me.CboValue4.Text) Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField4.Text) & " " & NumericFilterVal(Me.CboFilter4.Text) & " '" & Me.CboValue4.Text & "' THEN '" & Me.Txt_Remark4.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField4.Text) & " " & NumericFilterVal(Me.CboFilter4.Text) & " '" & Me.CboValue4.Text & "'"

                            ElseIf IsDBNull(Me.CboValue4.Text) = True Or String.IsNullOrEmpty(Me.CboValue4.Text) = True Or Len(Me.CboValue4.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField4.Text) & " " & NumericFilterVal(Me.CboFilter4.Text) & " '' THEN '" & Me.Txt_Remark4.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField4.Text) & " " & NumericFilterVal(Me.CboFilter4.Text) & " ''"
                            Else
                                Exit Select
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)

                        ElseIf CboField4.Text.Contains(" (S)") Then
                            If Me.CboFilter4.Text = "begins with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField4.Text) & " LIKE '" & Me.CboValue4.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark4.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField4.Text) & " LIKE '" & Me.CboValue4.Text.Replace("'", "''") & "%'"
                            ElseIf CboFilter4.Text = "ends with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField4.Text) & " LIKE '%" & Me.CboValue4.Text.Replace("'", "''") & "' THEN '" & Me.Txt_Remark4.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField4.Text) & " LIKE '%" & Me.CboValue4.Text.Replace("'", "''") & "'"
                            ElseIf CboFilter4.Text = "contains" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField4.Text) & " LIKE '%" & Me.CboValue4.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark4.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField4.Text) & " LIKE '%" & Me.CboValue4.Text.Replace("'", "''") & "%'"
                            ElseIf CboFilter4.Text = "does not begins with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField4.Text) & " NOT LIKE '" & Me.CboValue4.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark4.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField4.Text) & " NOT LIKE '" & Me.CboValue4.Text.Replace("'", "''") & "%'"
                            ElseIf CboFilter4.Text = "does not ends with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField4.Text) & " NOT LIKE '%" & Me.CboValue4.Text.Replace("'", "''") & "' THEN '" & Me.Txt_Remark4.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField4.Text) & " NOT LIKE '%" & Me.CboValue4.Text.Replace("'", "''") & "'"
                            ElseIf CboFilter4.Text = "does not contains" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField4.Text) & " NOT LIKE '%" & Me.CboValue4.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark4.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField4.Text) & " NOT LIKE '%" & Me.CboValue4.Text.Replace("'", "''") & "%'"
                            Else
                                mulcond = " WHEN " & ReplaceChars(Me.CboField4.Text) & " " & NumericFilterVal(Me.CboFilter4.Text) & " '" & Me.CboValue4.Text.Replace("'", "''") & "' THEN '" & Me.Txt_Remark4.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField4.Text) & " " & NumericFilterVal(Me.CboFilter4.Text) & " '" & Me.CboValue4.Text.Replace("'", "''") & "'"
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)

                        End If
                    End If
                Case 5
                    If CboFilter5.Text <> Nothing Then
                        If CboField5.Text.Contains(" (N)") Then
                            If IsNumeric(Me.CboValue5.Text) Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField5.Text) & " " & NumericFilterVal(Me.CboFilter5.Text) & " " & Me.CboValue5.Text & " THEN '" & Me.Txt_Remark5.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField5.Text) & " " & NumericFilterVal(Me.CboFilter5.Text) & " " & Me.CboValue5.Text & ""

                            ElseIf IsDBNull(Me.CboValue5.Text) = True Or String.IsNullOrEmpty(Me.CboValue5.Text) = True Or Len(Me.CboValue5.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField5.Text) & " " & NumericFilterVal(Me.CboFilter5.Text) & " '' THEN '" & Me.Txt_Remark5.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField5.Text) & " " & NumericFilterVal(Me.CboFilter5.Text) & " ''"
                            Else
                                Exit Select
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)

                        ElseIf CboField5.Text.Contains(" (C)") Then
                            If IsNumeric(Me.CboValue5.Text) Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField5.Text) & " " & NumericFilterVal(Me.CboFilter5.Text) & " '" & Me.CboValue5.Text & "' THEN '" & Me.Txt_Remark5.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField5.Text) & " " & NumericFilterVal(Me.CboFilter5.Text) & " '" & Me.CboValue5.Text & "'"
                            Else
                                Exit Select
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)

                        ElseIf CboField5.Text.Contains(" (D)") Then
                            If IsDate(Me.CboValue5.Text) Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField5.Text) & " " & NumericFilterVal(Me.CboFilter5.Text) & " '" & Me.CboValue5.Text & "' THEN '" & Me.Txt_Remark5.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField5.Text) & " " & NumericFilterVal(Me.CboFilter5.Text) & " '" & Me.CboValue5.Text & "'"

                            ElseIf IsDBNull(Me.CboValue5.Text) = True Or String.IsNullOrEmpty(Me.CboValue5.Text) = True Or Len(Me.CboValue5.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField5.Text) & " " & NumericFilterVal(Me.CboFilter5.Text) & " '' THEN '" & Me.Txt_Remark5.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField5.Text) & " " & NumericFilterVal(Me.CboFilter5.Text) & " ''"
                            Else
                                Exit Select
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)

                        ElseIf CboField5.Text.Contains(" (S)") Then
                            If Me.CboFilter5.Text = "begins with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField5.Text) & " LIKE '" & Me.CboValue5.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark5.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField5.Text) & " LIKE '" & Me.CboValue5.Text.Replace("'", "''") & "%'"
                            ElseIf CboFilter5.Text = "ends with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField5.Text) & " LIKE '%" & Me.CboValue5.Text.Replace("'", "''") & "' THEN '" & Me.Txt_Remark5.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField5.Text) & " LIKE '%" & Me.CboValue5.Text.Replace("'", "''") & "'"
                            ElseIf CboFilter5.Text = "contains" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField5.Text) & " LIKE '%" & Me.CboValue5.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark5.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField5.Text) & " LIKE '%" & Me.CboValue5.Text.Replace("'", "''") & "%'"
                            ElseIf CboFilter5.Text = "does not begins with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField5.Text) & " NOT LIKE '" & Me.CboValue5.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark5.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField5.Text) & " NOT LIKE '" & Me.CboValue5.Text.Replace("'", "''") & "%'"
                            ElseIf CboFilter5.Text = "does not ends with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField5.Text) & " NOT LIKE '%" & Me.CboValue5.Text.Replace("'", "''") & "' THEN '" & Me.Txt_Remark5.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField5.Text) & " NOT LIKE '%" & Me.CboValue5.Text.Replace("'", "''") & "'"
                            ElseIf CboFilter5.Text = "does not contains" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField5.Text) & " NOT LIKE '%" & Me.CboValue5.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark5.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField5.Text) & " NOT LIKE '%" & Me.CboValue5.Text.Replace("'", "''") & "%'"
                            Else
                                mulcond = " WHEN " & ReplaceChars(Me.CboField5.Text) & " " & NumericFilterVal(Me.CboFilter5.Text) & " '" & Me.CboValue5.Text.Replace("'", "''") & "' THEN '" & Me.Txt_Remark5.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField5.Text) & " " & NumericFilterVal(Me.CboFilter5.Text) & " '" & Me.CboValue5.Text.Replace("'", "''") & "'"
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)

                        End If
                    End If
                Case 6
                    If CboFilter6.Text <> Nothing Then
                        If CboField6.Text.Contains(" (N)") Then
                            If IsNumeric(Me.CboValue6.Text) Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField6.Text) & " " & NumericFilterVal(Me.CboFilter6.Text) & " " & Me.CboValue6.Text & " THEN '" & Me.Txt_Remark6.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField6.Text) & " " & NumericFilterVal(Me.CboFilter6.Text) & " " & Me.CboValue6.Text & ""

                            ElseIf IsDBNull(Me.CboValue6.Text) = True Or String.IsNullOrEmpty(Me.CboValue6.Text) = True Or Len(Me.CboValue6.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField6.Text) & " " & NumericFilterVal(Me.CboFilter6.Text) & " '' THEN '" & Me.Txt_Remark6.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField6.Text) & " " & NumericFilterVal(Me.CboFilter6.Text) & " ''"
                            Else
                                Exit Select
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)

                        ElseIf CboField6.Text.Contains(" (C)") Then
                            If IsNumeric(Me.CboValue6.Text) Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField6.Text) & " " & NumericFilterVal(Me.CboFilter6.Text) & " '" & Me.CboValue6.Text & "' THEN '" & Me.Txt_Remark6.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField6.Text) & " " & NumericFilterVal(Me.CboFilter6.Text) & " '" & Me.CboValue6.Text & "'"
                            Else
                                Exit Select
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)

                        ElseIf CboField6.Text.Contains(" (D)") Then
                            If IsDate(Me.CboValue6.Text) Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField6.Text) & " " & NumericFilterVal(Me.CboFilter6.Text) & " '" & Me.CboValue6.Text & "' THEN '" & Me.Txt_Remark6.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField6.Text) & " " & NumericFilterVal(Me.CboFilter6.Text) & " '" & Me.CboValue6.Text & "'"

                            ElseIf IsDBNull(Me.CboValue6.Text) = True Or String.IsNullOrEmpty(Me.CboValue6.Text) = True Or Len(Me.CboValue6.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField6.Text) & " " & NumericFilterVal(Me.CboFilter6.Text) & " '' THEN '" & Me.Txt_Remark6.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField6.Text) & " " & NumericFilterVal(Me.CboFilter6.Text) & " ''"
                            Else
                                Exit Select
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)

                        ElseIf CboField6.Text.Contains(" (S)") Then
                            If Me.CboFilter6.Text = "begins with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField6.Text) & " LIKE '" & Me.CboValue6.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark6.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField6.Text) & " LIKE '" & Me.CboValue6.Text.Replace("'", "''") & "%'"
                            ElseIf CboFilter6.Text = "ends with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField6.Text) & " LIKE '%" & Me.CboValue6.Text.Replace("'", "''") & "' THEN '" & Me.Txt_Remark6.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField6.Text) & " LIKE '%" & Me.CboValue6.Text.Replace("'", "''") & "'"
                            ElseIf CboFilter6.Text = "contains" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField6.Text) & " LIKE '%" & Me.CboValue6.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark6.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField6.Text) & " LIKE '%" & Me.CboValue6.Text.Replace("'", "''") & "%'"
                            ElseIf CboFilter6.Text = "does not begins with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField6.Text) & " NOT LIKE '" & Me.CboValue6.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark6.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField6.Text) & " NOT LIKE '" & Me.CboValue6.Text.Replace("'", "''") & "%'"
                            ElseIf CboFilter6.Text = "does not ends with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField6.Text) & " NOT LIKE '%" & Me.CboValue6.Text.Replace("'", "''") & "' THEN '" & Me.Txt_Remark6.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField6.Text) & " NOT LIKE '%" & Me.CboValue6.Text.Replace("'", "''") & "'"
                            ElseIf CboFilter6.Text = "does not contains" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField6.Text) & " NOT LIKE '%" & Me.CboValue6.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark6.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField6.Text) & " NOT LIKE '%" & Me.CboValue6.Text.Replace("'", "''") & "%'"
                            Else
                                mulcond = " WHEN " & ReplaceChars(Me.CboField6.Text) & " " & NumericFilterVal(Me.CboFilter6.Text) & " '" & Me.CboValue6.Text.Replace("'", "''") & "' THEN '" & Me.Txt_Remark6.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField6.Text) & " " & NumericFilterVal(Me.CboFilter6.Text) & " '" & Me.CboValue6.Text.Replace("'", "''") & "'"
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)

                        End If
                    End If
                Case 7
                    If CboFilter7.Text <> Nothing Then
                        If CboField7.Text.Contains(" (N)") Then
                            If IsNumeric(Me.CboValue7.Text) Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField7.Text) & " " & NumericFilterVal(Me.CboFilter7.Text) & " " & Me.CboValue7.Text & " THEN '" & Me.Txt_Remark7.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField7.Text) & " " & NumericFilterVal(Me.CboFilter7.Text) & " " & Me.CboValue7.Text & ""

                            ElseIf IsDBNull(Me.CboValue7.Text) = True Or String.IsNullOrEmpty(Me.CboValue7.Text) = True Or Len(Me.CboValue7.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField7.Text) & " " & NumericFilterVal(Me.CboFilter7.Text) & " '' THEN '" & Me.Txt_Remark7.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField7.Text) & " " & NumericFilterVal(Me.CboFilter7.Text) & " ''"
                            Else
                                Exit Select
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)

                        ElseIf CboField7.Text.Contains(" (C)") Then
                            If IsNumeric(Me.CboValue7.Text) Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField7.Text) & " " & NumericFilterVal(Me.CboFilter7.Text) & " '" & Me.CboValue7.Text & "' THEN '" & Me.Txt_Remark7.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField7.Text) & " " & NumericFilterVal(Me.CboFilter7.Text) & " '" & Me.CboValue7.Text & "'"
                            Else
                                Exit Select
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)

                        ElseIf CboField7.Text.Contains(" (D)") Then
                            If IsDate(Me.CboValue7.Text) Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField7.Text) & " " & NumericFilterVal(Me.CboFilter7.Text) & " '" & Me.CboValue7.Text & "' THEN '" & Me.Txt_Remark7.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField7.Text) & " " & NumericFilterVal(Me.CboFilter7.Text) & " '" & Me.CboValue7.Text & "'"

                            ElseIf IsDBNull(Me.CboValue7.Text) = True Or String.IsNullOrEmpty(Me.CboValue7.Text) = True Or Len(Me.CboValue7.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField7.Text) & " " & NumericFilterVal(Me.CboFilter7.Text) & " '' THEN '" & Me.Txt_Remark7.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField7.Text) & " " & NumericFilterVal(Me.CboFilter7.Text) & " ''"
                            Else
                                Exit Select
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)

                        ElseIf CboField7.Text.Contains(" (S)") Then
                            If Me.CboFilter7.Text = "begins with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField7.Text) & " LIKE '" & Me.CboValue7.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark7.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField7.Text) & " LIKE '" & Me.CboValue7.Text.Replace("'", "''") & "%'"
                            ElseIf CboFilter7.Text = "ends with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField7.Text) & " LIKE '%" & Me.CboValue7.Text.Replace("'", "''") & "' THEN '" & Me.Txt_Remark7.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField7.Text) & " LIKE '%" & Me.CboValue7.Text.Replace("'", "''") & "'"
                            ElseIf CboFilter7.Text = "contains" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField7.Text) & " LIKE '%" & Me.CboValue7.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark7.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField7.Text) & " LIKE '%" & Me.CboValue7.Text.Replace("'", "''") & "%'"
                            ElseIf CboFilter7.Text = "does not begins with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField7.Text) & " NOT LIKE '" & Me.CboValue7.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark7.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField7.Text) & " NOT LIKE '" & Me.CboValue7.Text.Replace("'", "''") & "%'"
                            ElseIf CboFilter7.Text = "does not ends with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField7.Text) & " NOT LIKE '%" & Me.CboValue7.Text.Replace("'", "''") & "' THEN '" & Me.Txt_Remark7.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField7.Text) & " NOT LIKE '%" & Me.CboValue7.Text.Replace("'", "''") & "'"
                            ElseIf CboFilter7.Text = "does not contains" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField7.Text) & " NOT LIKE '%" & Me.CboValue7.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark7.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField7.Text) & " NOT LIKE '%" & Me.CboValue7.Text.Replace("'", "''") & "%'"
                            Else
                                mulcond = " WHEN " & ReplaceChars(Me.CboField7.Text) & " " & NumericFilterVal(Me.CboFilter7.Text) & " '" & Me.CboValue7.Text.Replace("'", "''") & "' THEN '" & Me.Txt_Remark7.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField7.Text) & " " & NumericFilterVal(Me.CboFilter7.Text) & " '" & Me.CboValue7.Text.Replace("'", "''") & "'"
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)

                        End If
                    End If
                Case 8
                    If CboFilter8.Text <> Nothing Then
                        If CboField8.Text.Contains(" (N)") Then
                            If IsNumeric(Me.CboValue8.Text) Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField8.Text) & " " & NumericFilterVal(Me.CboFilter8.Text) & " " & Me.CboValue8.Text & " THEN '" & Me.Txt_Remark8.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField8.Text) & " " & NumericFilterVal(Me.CboFilter8.Text) & " " & Me.CboValue8.Text & ""

                            ElseIf IsDBNull(Me.CboValue8.Text) = True Or String.IsNullOrEmpty(Me.CboValue8.Text) = True Or Len(Me.CboValue8.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField8.Text) & " " & NumericFilterVal(Me.CboFilter8.Text) & " '' THEN '" & Me.Txt_Remark8.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField8.Text) & " " & NumericFilterVal(Me.CboFilter8.Text) & " ''"
                            Else
                                Exit Select
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)

                        ElseIf CboField8.Text.Contains(" (C)") Then
                            If IsNumeric(Me.CboValue8.Text) Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField8.Text) & " " & NumericFilterVal(Me.CboFilter8.Text) & " '" & Me.CboValue8.Text & "' THEN '" & Me.Txt_Remark8.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField8.Text) & " " & NumericFilterVal(Me.CboFilter8.Text) & " '" & Me.CboValue8.Text & "'"
                            Else
                                Exit Select
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)

                        ElseIf CboField8.Text.Contains(" (D)") Then
                            If IsDate(Me.CboValue8.Text) Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField8.Text) & " " & NumericFilterVal(Me.CboFilter8.Text) & " '" & Me.CboValue8.Text & "' THEN '" & Me.Txt_Remark8.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField8.Text) & " " & NumericFilterVal(Me.CboFilter8.Text) & " '" & Me.CboValue8.Text & "'"

                            ElseIf IsDBNull(Me.CboValue8.Text) = True Or String.IsNullOrEmpty(Me.CboValue8.Text) = True Or Len(Me.CboValue8.Text) = 0 Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField8.Text) & " " & NumericFilterVal(Me.CboFilter8.Text) & " '' THEN '" & Me.Txt_Remark8.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField8.Text) & " " & NumericFilterVal(Me.CboFilter8.Text) & " ''"
                            Else
                                Exit Select
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)

                        ElseIf CboField8.Text.Contains(" (S)") Then
                            If Me.CboFilter8.Text = "begins with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField8.Text) & " LIKE '" & Me.CboValue8.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark8.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField8.Text) & " LIKE '" & Me.CboValue8.Text.Replace("'", "''") & "%'"
                            ElseIf CboFilter8.Text = "ends with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField8.Text) & " LIKE '%" & Me.CboValue8.Text.Replace("'", "''") & "' THEN '" & Me.Txt_Remark8.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField8.Text) & " LIKE '%" & Me.CboValue8.Text.Replace("'", "''") & "'"
                            ElseIf CboFilter8.Text = "contains" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField8.Text) & " LIKE '%" & Me.CboValue8.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark8.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField8.Text) & " LIKE '%" & Me.CboValue8.Text.Replace("'", "''") & "%'"
                            ElseIf CboFilter8.Text = "does not begins with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField8.Text) & " NOT LIKE '" & Me.CboValue8.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark8.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField8.Text) & " NOT LIKE '" & Me.CboValue8.Text.Replace("'", "''") & "%'"
                            ElseIf CboFilter8.Text = "does not ends with" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField8.Text) & " NOT LIKE '%" & Me.CboValue8.Text.Replace("'", "''") & "' THEN '" & Me.Txt_Remark8.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField8.Text) & " NOT LIKE '%" & Me.CboValue8.Text.Replace("'", "''") & "'"
                            ElseIf CboFilter8.Text = "does not contains" Then
                                mulcond = " WHEN " & ReplaceChars(Me.CboField8.Text) & " NOT LIKE '%" & Me.CboValue8.Text.Replace("'", "''") & "%' THEN '" & Me.Txt_Remark8.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField8.Text) & " NOT LIKE '%" & Me.CboValue8.Text.Replace("'", "''") & "%'"
                            Else
                                mulcond = " WHEN " & ReplaceChars(Me.CboField8.Text) & " " & NumericFilterVal(Me.CboFilter8.Text) & " '" & Me.CboValue8.Text.Replace("'", "''") & "' THEN '" & Me.Txt_Remark8.Text.Replace("'", "''") & "'"
                                Cond = ReplaceChars(Me.CboField8.Text) & " " & NumericFilterVal(Me.CboFilter8.Text) & " '" & Me.CboValue8.Text.Replace("'", "''") & "'"
                            End If
                            mulcond_List.Add(mulcond)
                            Condition_Single.Add(Cond)

                        End If
                    End If
            End Select
        Next i

        Return mulcond_List
    End Function


End Class
