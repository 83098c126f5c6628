' Summarises one column of the result grid on the selected tab and writes the summary as a single
' line into lblStat. The form's Tag picks one of three summaries. Text gives null and non-null
' counts plus a text maximum and minimum. Numeric gives count, sum, max, min and average. Date
' gives count, earliest and latest day, and a tally per calendar month. Each branch seeds its max
' and min from row 0, walks the rows leaving out cells that fail to read or convert, and then
' builds the label text, which becomes visible only when the whole branch finishes without an
' exception.
Option Compare Text

Partial Public Class Frm_ClusterAnalysisResult
    Inherits Form


    ''' <summary>
    ''' Takes no arguments and returns nothing. Its inputs are Me.Tag, ColumnIndex,
    ''' TabControl1.SelectedTab and the ten grids, and its only output is lblStat. The selected
    ''' tab's name is tested again at every read, so TabPage_Rule1 to TabPage_Rule10 must stay
    ''' paired with DataGridView1 to DataGridView10. The column name is always taken from
    ''' DataGridView1, then looked up by name in whichever grid is read.
    ''' </summary>
    Public Sub ShowStatistics()
        Dim aa As Double = 0
        ' Shared by all three branches with a different meaning in each. In the text branch it
        ' counts non-empty cells, in the numeric branch cells that converted to Double, and in the
        ' date branch cells that converted to Date. It is printed with "#,#", which prints nothing
        ' for zero, so a count of 0 shows as a blank after its caption.
        Dim Count As Double = 0
        Dim CountOfNonNull As Double = 0
        ' Set only in the text branch, as the grid's Rows.Count minus Count. Every row not counted
        ' as non-null, whether its cell was empty or its read threw, therefore counts as null.
        Dim CountOfNull As Double = 0
        ' Accumulated only in the numeric branch, where a failed read is skipped.
        Dim Sum As Double = 0
        ' Written only in the numeric branch. Sum / Count passes through Decimal twice, once to
        ' raise an exception on a zero count and once to round to two places, and is stored back
        ' as Double.
        Dim Avg As Double = 0
        Dim Samp_Var As Double = 0
        Dim Sum_Sq As Double = 0
        Dim Sum_Sq_Div As Double = 0
        Dim Pop_Var As Double = 0
        Dim Samp_Std_Dev As Double = 0
        Dim Pop_Std_Dev As Double = 0
        Dim MaxValue As Double = 0
        Dim MinValue As Double = 0
        '
        Dim sColumnName As String = DataGridView1.Columns(ColumnIndex).Name
        '
        Select Case Me.Tag
            ' Under Option Compare Text, Select Case matches these strings without regard to case,
            ' so a Tag of "s" also lands here. Boolean, Byte and Char values are summarised by
            ' their text forms, not by their numeric values.
            Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                ' Clearing the label first means any exception inside the Try below leaves it
                ' empty. The Catch does not touch Visible, so a label made visible by an earlier
                ' call stays visible with no text.
                lblStat.Text = Nothing
                '
                Try
                    '
                    Dim max1 As Object = Nothing
                    ' Seeds the running maximum from row 0 so the comparisons start from a real
                    ' value. An empty grid or a missing column throws, and the seed becomes 0, which
                    ' the first non-null value read below replaces.
                    Try
                        ' Tab names are compared as text without regard to case. When no name
                        ' matches, none of the assignments run and max1 stays Nothing. If max1 is
                        ' still Nothing when the label is built, max1.ToString() throws and the
                        ' outer Catch leaves the label empty.
                        If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then : max1 = DataGridView1.Rows(0).Cells(sColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then : max1 = DataGridView2.Rows(0).Cells(sColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then : max1 = DataGridView3.Rows(0).Cells(sColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then : max1 = DataGridView4.Rows(0).Cells(sColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then : max1 = DataGridView5.Rows(0).Cells(sColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then : max1 = DataGridView6.Rows(0).Cells(sColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then : max1 = DataGridView7.Rows(0).Cells(sColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then : max1 = DataGridView8.Rows(0).Cells(sColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then : max1 = DataGridView9.Rows(0).Cells(sColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then : max1 = DataGridView10.Rows(0).Cells(sColumnName).Value
                        End If
                    Catch
                        ' The boxed 0 has the text form "0". When no row is non-null the loop
                        ' never replaces it, so "0" is what the label prints as the maximum.
                        max1 = 0
                    End Try
                    ' Seeded independently of max1 by a second read of row 0, with the same
                    ' fallback of 0, so both seeds hold the same value when both reads succeed.
                    Dim min1 As Object = Nothing
                    Try
                        If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then : min1 = DataGridView1.Rows(0).Cells(sColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then : min1 = DataGridView2.Rows(0).Cells(sColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then : min1 = DataGridView3.Rows(0).Cells(sColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then : min1 = DataGridView4.Rows(0).Cells(sColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then : min1 = DataGridView5.Rows(0).Cells(sColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then : min1 = DataGridView6.Rows(0).Cells(sColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then : min1 = DataGridView7.Rows(0).Cells(sColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then : min1 = DataGridView8.Rows(0).Cells(sColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then : min1 = DataGridView9.Rows(0).Cells(sColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then : min1 = DataGridView10.Rows(0).Cells(sColumnName).Value
                        End If
                    Catch
                        ' The same "0" fallback as the maximum, printed as the minimum when no
                        ' non-null row is found.
                        min1 = 0
                    End Try
                    '
                    For jj As Integer = 0 To SelectedGridRowCount(Me.TabControl1) - 1
                        ' A local declared with Dim inside a loop keeps its value from the
                        ' previous pass unless the declaration has an initializer. The = Nothing
                        ' resets ii on every row, so a row whose tab test matches nothing is read
                        ' as Nothing and skipped, instead of reusing the previous row's value.
                        Dim ii As Object = Nothing
                        ' Holds a boxed 0 or 1. The Count += and the = 1 test below are late-bound
                        ' numeric operations on it, so the Double total grows by exactly one per
                        ' non-null row.
                        Dim mycount As Object = Nothing

                        ' This Try covers both the cell read and ii.ToString. A missing row, an
                        ' unknown column name, or a Nothing value all throw, and each case ends in
                        ' the Catch with mycount set to 0.
                        Try
                            ' Cells(sColumnName) finds the column by name, so the selected grid
                            ' must have a column named like DataGridView1's column at ColumnIndex.
                            ' Otherwise every read throws and every row counts as null.
                            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then : ii = DataGridView1.Rows(jj).Cells(sColumnName).Value
                            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then : ii = DataGridView2.Rows(jj).Cells(sColumnName).Value
                            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then : ii = DataGridView3.Rows(jj).Cells(sColumnName).Value
                            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then : ii = DataGridView4.Rows(jj).Cells(sColumnName).Value
                            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then : ii = DataGridView5.Rows(jj).Cells(sColumnName).Value
                            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then : ii = DataGridView6.Rows(jj).Cells(sColumnName).Value
                            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then : ii = DataGridView7.Rows(jj).Cells(sColumnName).Value
                            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then : ii = DataGridView8.Rows(jj).Cells(sColumnName).Value
                            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then : ii = DataGridView9.Rows(jj).Cells(sColumnName).Value
                            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then : ii = DataGridView10.Rows(jj).Cells(sColumnName).Value
                            End If
                            ' Comparing a String with Nothing compares it with the empty string.
                            ' DBNull.Value.ToString() returns an empty string, so DBNull cells
                            ' count as null here. A cell holding only spaces is not empty and
                            ' counts as non-null.
                            If ii.ToString = Nothing Then
                                mycount = 0
                            Else
                                ' Only rows that reach this assignment take part in the max and
                                ' min comparisons below.
                                mycount = 1
                            End If

                        Catch ex As Exception
                            '
                            ii = 0
                            ' A failed read is left out of the non-null count and of the comparisons
                            ' below.
                            mycount = 0
                            '

                        End Try
                        'Count Of Non-Null Values
                        Count += mycount
                        '
                        If mycount = 1 Then
                            ' Option Compare Text makes <= and >= a case-insensitive text
                            ' comparison under the current culture. "apple" and "APPLE" tie, and
                            ' numbers held as text sort by character, so "9" ranks above "10". On
                            ' a tie the later row replaces the kept value.
                            ' The first non-null row replaces both seeds.
                            If Count = 1 OrElse (max1.ToString <= ii.ToString) Then
                                ' Stored as the cell's string form, so after the first non-null
                                ' row max1 is a String whatever the column type. A Boolean column
                                ' holds "True" and "False", and since F sorts before T, once both
                                ' occur the maximum shows True and the minimum shows False.
                                max1 = ii.ToString
                            End If
                            ' The comparison ignores case, so a Char column holding b, A and c
                            ' yields a minimum of A and a maximum of c, the same result as if all
                            ' three were capitals.
                            If Count = 1 OrElse (min1.ToString >= ii.ToString) Then
                                min1 = ii.ToString
                            End If
                        Else
                        End If
                    Next jj
                    '
                    If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then : CountOfNull = DataGridView1.Rows.Count - Count.ToString()
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then : CountOfNull = DataGridView2.Rows.Count - Count.ToString()
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then : CountOfNull = DataGridView3.Rows.Count - Count.ToString()
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then : CountOfNull = DataGridView4.Rows.Count - Count.ToString()
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then : CountOfNull = DataGridView5.Rows.Count - Count.ToString()
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then : CountOfNull = DataGridView6.Rows.Count - Count.ToString()
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then : CountOfNull = DataGridView7.Rows.Count - Count.ToString()
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then : CountOfNull = DataGridView8.Rows.Count - Count.ToString()
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then : CountOfNull = DataGridView9.Rows.Count - Count.ToString()
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then : CountOfNull = DataGridView10.Rows.Count - Count.ToString()
                    End If

                    '
                    lblStat.Text = "Count Of Null Values:   " & CountOfNull.ToString("#,#") &
                                "                             Count of Non-Null Values:   " & Count.ToString("#,#") &
                                                 "                          Maximum Value:  " & max1.ToString() &
                                                 "            Minimum Value:     " & min1.ToString() & ""

                    '
                    lblStat.Visible = True
                    '
                Catch

                End Try
            ' Numeric types plus the "N" and "c" codes; Case Else also jumps to label 3 inside
            ' this branch. Max and min are seeded from row 0, or from the far ends of the Double
            ' range if that read fails. Each cell is converted implicitly to Double. A cell that
            ' cannot convert, such as DBNull, throws and is skipped. When Count is 0, Sum / Count is NaN
            ' and Convert.ToDecimal throws, so the outer Catch leaves the label empty. Avg is
            ' rounded to two places and printed with "#,0.##", so 1234.56 shows as "1,234.56". For
            ' columns whose name contains "PercentageOf", Sum is rounded first with Math.Round's
            ' default round-half-to-even. String.Contains is case-sensitive here, since Option
            ' Compare does not affect it. A sum of 12.5 becomes 12 and prints "12", where "#,#"
            ' alone would print "13". The ten tab branches differ only in the grid they read, and
            ' a change to one must be made to all.
            Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
3:              '
4:              lblStat.Text = Nothing
5:              '
6:              Try
                    '
                    Dim max As Double
8:                  Try
9:                      If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then : max = DataGridView1.Rows(0).Cells(sColumnName).Value
10:                     ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then : max = DataGridView2.Rows(0).Cells(sColumnName).Value
11:                     ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then : max = DataGridView3.Rows(0).Cells(sColumnName).Value
12:                     ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then : max = DataGridView4.Rows(0).Cells(sColumnName).Value
13:                     ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then : max = DataGridView5.Rows(0).Cells(sColumnName).Value
14:                     ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then : max = DataGridView6.Rows(0).Cells(sColumnName).Value
15:                     ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then : max = DataGridView7.Rows(0).Cells(sColumnName).Value
16:                     ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then : max = DataGridView8.Rows(0).Cells(sColumnName).Value
17:                     ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then : max = DataGridView9.Rows(0).Cells(sColumnName).Value
18:                     ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then : max = DataGridView10.Rows(0).Cells(sColumnName).Value
                        End If

19:                 Catch
20:                     max = Double.MinValue
21:                 End Try
                    '
23:                 Dim min As Double
24:                 Try
25:                     If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then : min = DataGridView1.Rows(0).Cells(sColumnName).Value
26:                     ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then : min = DataGridView2.Rows(0).Cells(sColumnName).Value
27:                     ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then : min = DataGridView3.Rows(0).Cells(sColumnName).Value
28:                     ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then : min = DataGridView4.Rows(0).Cells(sColumnName).Value
29:                     ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then : min = DataGridView5.Rows(0).Cells(sColumnName).Value
30:                     ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then : min = DataGridView6.Rows(0).Cells(sColumnName).Value
31:                     ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then : min = DataGridView7.Rows(0).Cells(sColumnName).Value
32:                     ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then : min = DataGridView8.Rows(0).Cells(sColumnName).Value
33:                     ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then : min = DataGridView9.Rows(0).Cells(sColumnName).Value
34:                     ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then : min = DataGridView10.Rows(0).Cells(sColumnName).Value
                        End If

35:                 Catch
36:                     min = Double.MaxValue
37:                 End Try
                    '

39:                 If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
40:                     For ii As Integer = 0 To DataGridView1.RowCount - 1
41:                         Dim myvalue As Double
42:                         Dim mycount As Double
43:                         Try
44:                             myvalue = DataGridView1.Rows(ii).Cells(sColumnName).Value
45:                             mycount = 1
46:                         Catch ex As Exception
47:                             '
48:                             myvalue = 0
49:                             mycount = 0
                                ' A cell holding Nothing does not throw here, because VB converts
                                ' Nothing to 0, so it is summed and counted as a zero. DBNull and
                                ' non-numeric text throw InvalidCastException and reach this
                                ' Continue For, so the 0 set just above never reaches Sum, Count,
                                ' max or min.
                                Continue For
50:                             '
51:                         End Try
52:                         Sum += myvalue
53:                         Count += mycount
54:                         If max <= myvalue Then
55:                             max = myvalue
56:                         End If
57:                         If min >= myvalue Then
58:                             min = myvalue
59:                         End If
60:                     Next ii
61:                 ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then

62:                     For ii As Integer = 0 To DataGridView2.RowCount - 1
63:                         Dim myvalue As Double
64:                         Dim mycount As Double
65:                         Try
66:                             myvalue = DataGridView2.Rows(ii).Cells(sColumnName).Value
67:                             mycount = 1
68:                         Catch ex As Exception
69:                             '
70:                             myvalue = 0
71:                             mycount = 0
                                ' Text cells are parsed as numbers under the current culture, so a
                                ' cell holding "12" is summed as 12. An empty string or a word
                                ' throws on conversion and is left out here, the same as DBNull.
                                Continue For
72:                             '
73:                         End Try
74:                         Sum += myvalue
75:                         Count += mycount
76:                         If max <= myvalue Then
77:                             max = myvalue
78:                         End If
79:                         If min >= myvalue Then
80:                             min = myvalue
81:                         End If
82:                     Next ii
83:                 ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
84:                     For ii As Integer = 0 To DataGridView3.RowCount - 1
85:                         Dim myvalue As Double
86:                         Dim mycount As Double
87:                         Try
88:                             myvalue = DataGridView3.Rows(ii).Cells(sColumnName).Value
89:                             mycount = 1
90:                         Catch ex As Exception
91:                             '
92:                             myvalue = 0
93:                             mycount = 0
                                ' Because rows left out here add nothing to Count, the average
                                ' divides by the cells that converted and not by RowCount. Values
                                ' 10 and 20 plus one DBNull give Sum 30, Count 2 and an average of
                                ' 15.
                                Continue For
94:                             '
95:                         End Try
96:                         Sum += myvalue
97:                         Count += mycount
98:                         If max <= myvalue Then
99:                             max = myvalue
100:                        End If
101:                        If min >= myvalue Then
102:                            min = myvalue
103:                        End If
104:                    Next ii
105:                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
106:                    For ii As Integer = 0 To DataGridView4.RowCount - 1
107:                        Dim myvalue As Double
108:                        Dim mycount As Double
109:                        Try
110:                            myvalue = DataGridView4.Rows(ii).Cells(sColumnName).Value
111:                            mycount = 1
112:                        Catch ex As Exception
113:                            '
114:                            myvalue = 0
115:                            mycount = 0
                                ' Rows left out here never reach the max and min tests. When row 0
                                ' is unreadable, the Double.MinValue and Double.MaxValue seeds
                                ' give way to the first value that converts, since every Double is
                                ' at least MinValue and at most MaxValue.
                                Continue For
116:                            '
117:                        End Try
118:                        Sum += myvalue
119:                        Count += mycount
120:                        If max <= myvalue Then
121:                            max = myvalue
122:                        End If
123:                        If min >= myvalue Then
124:                            min = myvalue
125:                        End If
126:                    Next ii
127:                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
128:                    For ii As Integer = 0 To DataGridView5.RowCount - 1
129:                        Dim myvalue As Double
130:                        Dim mycount As Double
131:                        Try
132:                            myvalue = DataGridView5.Rows(ii).Cells(sColumnName).Value
133:                            mycount = 1
134:                        Catch ex As Exception
135:                            '
136:                            myvalue = 0
137:                            mycount = 0
                                ' When row 0 converts, it seeds max and min and is then read again
                                ' as the loop's first row. The seed adds nothing to Sum or Count,
                                ' so row 0 is counted once.
                                Continue For
138:                            '
139:                        End Try
140:                        Sum += myvalue
141:                        Count += mycount
142:                        If max <= myvalue Then
143:                            max = myvalue
144:                        End If
145:                        If min >= myvalue Then
146:                            min = myvalue
147:                        End If
148:                    Next ii
149:                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
150:                    For ii As Integer = 0 To DataGridView6.RowCount - 1
151:                        Dim myvalue As Double
152:                        Dim mycount As Double
153:                        Try
154:                            myvalue = DataGridView6.Rows(ii).Cells(sColumnName).Value
155:                            mycount = 1
156:                        Catch ex As Exception
157:                            '
158:                            myvalue = 0
159:                            mycount = 0
                                ' The Double.MinValue and Double.MaxValue seeds are never printed.
                                ' If every read ends here, Count stays 0 and the average step
                                ' throws before lblStat is written.
                                Continue For
160:                            '
161:                        End Try
162:                        Sum += myvalue
163:                        Count += mycount
164:                        If max <= myvalue Then
165:                            max = myvalue
166:                        End If
167:                        If min >= myvalue Then
168:                            min = myvalue
169:                        End If
170:                    Next ii
171:                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
172:                    For ii As Integer = 0 To DataGridView7.RowCount - 1
173:                        Dim myvalue As Double
174:                        Dim mycount As Double
175:                        Try
176:                            myvalue = DataGridView7.Rows(ii).Cells(sColumnName).Value
177:                            mycount = 1
178:                        Catch ex As Exception
179:                            '
180:                            myvalue = 0
181:                            mycount = 0
                                ' Cells are summed as Double, so Int64 or UInt64 values above 2^53
                                ' lose their lowest digits on conversion, and Decimal cells keep
                                ' only the precision a Double can hold.
                                Continue For
182:                            '
183:                        End Try
184:                        Sum += myvalue
185:                        Count += mycount
186:                        If max <= myvalue Then
187:                            max = myvalue
188:                        End If
189:                        If min >= myvalue Then
190:                            min = myvalue
191:                        End If
192:                    Next ii
193:                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
194:                    For ii As Integer = 0 To DataGridView8.RowCount - 1
195:                        Dim myvalue As Double
196:                        Dim mycount As Double
197:                        Try
198:                            myvalue = DataGridView8.Rows(ii).Cells(sColumnName).Value
199:                            mycount = 1
200:                        Catch ex As Exception
201:                            '
202:                            myvalue = 0
203:                            mycount = 0
                                ' Convert.ToDecimal keeps at most 15 significant digits of the
                                ' Double quotient, and Math.Round on a Decimal rounds halves to
                                ' even. An average of 2.345 therefore shows 2.34 and one of 2.355
                                ' shows 2.36.
                                Continue For
204:                            '
205:                        End Try
206:                        Sum += myvalue
207:                        Count += mycount
208:                        If max <= myvalue Then
209:                            max = myvalue
210:                        End If
211:                        If min >= myvalue Then
212:                            min = myvalue
213:                        End If
214:                    Next ii
215:                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
216:                    For ii As Integer = 0 To DataGridView9.RowCount - 1
217:                        Dim myvalue As Double
218:                        Dim mycount As Double
219:                        Try
220:                            myvalue = DataGridView9.Rows(ii).Cells(sColumnName).Value
221:                            mycount = 1
222:                        Catch ex As Exception
223:                            '
224:                            myvalue = 0
225:                            mycount = 0
                                ' Count, Sum, Max and Min use "#,#", which prints nothing for a
                                ' value that rounds to 0. A Max of 0.4 shows its caption followed
                                ' only by spaces, while Avg's "#,0.##" prints the same 0.4 as
                                ' "0.4".
                                Continue For
226:                            '
227:                        End Try
228:                        Sum += myvalue
229:                        Count += mycount
230:                        If max <= myvalue Then
231:                            max = myvalue
232:                        End If
233:                        If min >= myvalue Then
234:                            min = myvalue
235:                        End If
236:                    Next ii
237:                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
238:                    For ii As Integer = 0 To DataGridView10.RowCount - 1
239:                        Dim myvalue As Double
240:                        Dim mycount As Double
241:                        Try
242:                            myvalue = DataGridView10.Rows(ii).Cells(sColumnName).Value
243:                            mycount = 1
244:                        Catch ex As Exception
245:                            '
246:                            myvalue = 0
247:                            mycount = 0
                                ' Negative values keep their sign and round the same way under
                                ' "#,#", so a Min of -3.7 shows "-4" and a Sum of -1234.2 shows
                                ' "-1,234".
                                Continue For
248:                            '
249:                        End Try
250:                        Sum += myvalue
251:                        Count += mycount
252:                        If max <= myvalue Then
253:                            max = myvalue
254:                        End If
255:                        If min >= myvalue Then
256:                            min = myvalue
257:                        End If
258:                    Next ii

259:                End If

                    '
260:                 Avg = Convert.ToDecimal(Sum / Count)
261:                 Avg = Math.Round(CDec(Avg), 2)
                    '
263:                 If sColumnName.Contains("PercentageOf") Then
264:                     Sum = Math.Round(Sum)
265:                 End If
                    '
267:                 lblStat.Text = "                             " &
                                "Count: " & Count.ToString("#,#") & "" &
                                "             Sum: " & Sum.ToString("#,#") & "" &
                                "             Max: " & max.ToString("#,#") & "" &
                                "            Min: " & min.ToString("#,#") & "" &
                                "            Avg: " & Avg.ToString("#,0.##")
273:                 '
274:                 lblStat.Visible = True
275:                 '
276:             Catch
277:                 '
278:             End Try
            ' Tag "D" or the DateTime and TimeSpan type names select the date summary. The twelve
            ' month tallies below exist only in this branch and start from zero on every call.
            Case "D", "System.DateTime", "System.TimeSpan"
                '
                Dim Jan_Count As Integer = 0
                ' The month tallies are Integers printed with "#,#", so a month with no dates
                ' prints as a blank after its caption, for example "Feb:" followed only by spaces.
                Dim Feb_Count As Integer = 0
                Dim Mar_Count As Integer = 0
                Dim Apr_Count As Integer = 0
                Dim May_Count As Integer = 0
                Dim June_Count As Integer = 0
                Dim July_Count As Integer = 0
                Dim Aug_Count As Integer = 0
                Dim Sep_Count As Integer = 0
                Dim Oct_Count As Integer = 0
                Dim Nov_Count As Integer = 0
                Dim Dec_Count As Integer = 0
                ' Same role as in the text branch. Any exception below leaves the label empty, and
                ' its Visible state is left as it was.
                lblStat.Text = Nothing
                '
                Try
                    Dim min As Date
                    ' The minimum is seeded from row 0's string form, which the assignment
                    ' converts back to Date under the current culture. The maximum below is seeded
                    ' from the raw value. If the read or the conversion fails, the far end of the
                    ' date range becomes the seed, which the first date read below replaces.
                    Try
                        ' Value.ToString() on a Nothing value throws NullReferenceException. On
                        ' DBNull it yields an empty string, which fails to convert to Date. Both
                        ' cases take the Date.MaxValue seed in the Catch.
                        If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then : min = DataGridView1.Rows(0).Cells(sColumnName).Value.ToString()
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then : min = DataGridView2.Rows(0).Cells(sColumnName).Value.ToString()
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then : min = DataGridView3.Rows(0).Cells(sColumnName).Value.ToString()
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then : min = DataGridView4.Rows(0).Cells(sColumnName).Value.ToString()
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then : min = DataGridView5.Rows(0).Cells(sColumnName).Value.ToString()
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then : min = DataGridView6.Rows(0).Cells(sColumnName).Value.ToString()
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then : min = DataGridView7.Rows(0).Cells(sColumnName).Value.ToString()
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then : min = DataGridView8.Rows(0).Cells(sColumnName).Value.ToString()
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then : min = DataGridView9.Rows(0).Cells(sColumnName).Value.ToString()
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then : min = DataGridView10.Rows(0).Cells(sColumnName).Value.ToString()
                        End If

                    Catch
                        min = Date.MaxValue
                    End Try
                    '
                    Dim max As Date
                    ' The maximum converts the raw Value directly, with no round trip through
                    ' text. A cell holding Nothing converts to the earliest Date without throwing,
                    ' which is the same seed as the Date.MinValue fallback.
                    Try
                        If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then : max = DataGridView1.Rows(0).Cells(sColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then : max = DataGridView2.Rows(0).Cells(sColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then : max = DataGridView3.Rows(0).Cells(sColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then : max = DataGridView4.Rows(0).Cells(sColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then : max = DataGridView5.Rows(0).Cells(sColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then : max = DataGridView6.Rows(0).Cells(sColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then : max = DataGridView7.Rows(0).Cells(sColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then : max = DataGridView8.Rows(0).Cells(sColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then : max = DataGridView9.Rows(0).Cells(sColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then : max = DataGridView10.Rows(0).Cells(sColumnName).Value
                        End If

                    Catch
                        max = Date.MinValue
                    End Try

                    '
                    If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                        ' Months are matched by the month number of the value, under any
                        ' culture. The If/ElseIf chain credits each row to one month.
                        For ii As Integer = 0 To DataGridView1.RowCount - 1
                            ' Declared without an initializer, so it keeps the previous row's
                            ' value between passes. The Try assigns it or leaves the row out
                            ' before any use, so no stale date reaches the tallies.
                            Dim myvalue As Date
                            Dim mycount As Double
                            Try
                                ' A DateTime cell converts directly, and a text cell is parsed as
                                ' a date under the current culture. DBNull or text that is not a
                                ' date throws and ends at the Continue For below.
                                myvalue = DataGridView1.Rows(ii).Cells(sColumnName).Value
                                mycount = 1
                            Catch ex As Exception
                                '
                                myvalue = Today
                                ' A failed read, including DBNull, is skipped: it is left out of
                                ' Count, the month tallies and the min and max.
                                mycount = 0
                                Continue For
                                '
                            End Try
                            '
                            If myvalue.Month = 1 Then
                                Jan_Count += 1
                            ElseIf myvalue.Month = 2 Then
                                Feb_Count += 1
                            ElseIf myvalue.Month = 3 Then
                                Mar_Count += 1
                            ElseIf myvalue.Month = 4 Then
                                Apr_Count += 1
                            ElseIf myvalue.Month = 5 Then
                                May_Count += 1
                            ElseIf myvalue.Month = 6 Then
                                June_Count += 1
                            ElseIf myvalue.Month = 7 Then
                                July_Count += 1
                            ElseIf myvalue.Month = 8 Then
                                Aug_Count += 1
                            ElseIf myvalue.Month = 9 Then
                                Sep_Count += 1
                            ElseIf myvalue.Month = 10 Then
                                Oct_Count += 1
                            ElseIf myvalue.Month = 11 Then
                                Nov_Count += 1
                            ElseIf myvalue.Month = 12 Then
                                Dec_Count += 1
                            End If
                            ' Only rows that converted reach this point, so mycount is 1 here.
                            ' Since every Date has a month from 1 to 12, exactly one tally grew
                            ' above, and Count ends equal to the sum of the twelve tallies.
                            Count += mycount
                            ' DateDiff in days returns 0 for two values on the same day, so a
                            ' later row on the same day as the kept minimum replaces it. The
                            ' displayed date stays the same, because the label prints only day,
                            ' month and year.
                            If DateDiff(DateInterval.Day, min, myvalue) <= 0 Then
                                min = myvalue
                            End If
                            ' This mirrors the minimum test. When several values fall on the
                            ' latest day, the last such row in grid order becomes max.
                            If DateDiff(DateInterval.Day, max, myvalue) >= 0 Then
                                max = myvalue
                            End If
                        Next ii
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                        ' This loop repeats the TabPage_Rule1 loop with DataGridView2. The ten
                        ' date loops differ only in the grid they read, so a change to the tallies
                        ' or to the min and max tests must be copied to all of them.
                        For ii As Integer = 0 To DataGridView2.RowCount - 1
                            Dim myvalue As Date
                            Dim mycount As Double
                            Try
                                myvalue = DataGridView2.Rows(ii).Cells(sColumnName).Value
                                mycount = 1
                            Catch ex As Exception
                                '
                                myvalue = Today
                                mycount = 0
                                Continue For
                                '
                            End Try
                            '
                            If myvalue.Month = 1 Then
                                Jan_Count += 1
                            ElseIf myvalue.Month = 2 Then
                                Feb_Count += 1
                            ElseIf myvalue.Month = 3 Then
                                Mar_Count += 1
                            ElseIf myvalue.Month = 4 Then
                                Apr_Count += 1
                            ElseIf myvalue.Month = 5 Then
                                May_Count += 1
                            ElseIf myvalue.Month = 6 Then
                                June_Count += 1
                            ElseIf myvalue.Month = 7 Then
                                July_Count += 1
                            ElseIf myvalue.Month = 8 Then
                                Aug_Count += 1
                            ElseIf myvalue.Month = 9 Then
                                Sep_Count += 1
                            ElseIf myvalue.Month = 10 Then
                                Oct_Count += 1
                            ElseIf myvalue.Month = 11 Then
                                Nov_Count += 1
                            ElseIf myvalue.Month = 12 Then
                                Dec_Count += 1
                            End If
                            Count += mycount
                            If DateDiff(DateInterval.Day, min, myvalue) <= 0 Then
                                min = myvalue
                            End If
                            If DateDiff(DateInterval.Day, max, myvalue) >= 0 Then
                                max = myvalue
                            End If
                        Next ii
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then

                        ' As in every date loop, the bound is this grid's own RowCount, so every
                        ' row of the selected grid is visited. The text branch instead bounds its
                        ' loop with SelectedGridRowCount.
                        For ii As Integer = 0 To DataGridView3.RowCount - 1
                            Dim myvalue As Date
                            Dim mycount As Double
                            Try
                                myvalue = DataGridView3.Rows(ii).Cells(sColumnName).Value
                                mycount = 1
                            Catch ex As Exception
                                '
                                myvalue = Today
                                mycount = 0
                                Continue For
                                '
                            End Try
                            '
                            If myvalue.Month = 1 Then
                                Jan_Count += 1
                            ElseIf myvalue.Month = 2 Then
                                Feb_Count += 1
                            ElseIf myvalue.Month = 3 Then
                                Mar_Count += 1
                            ElseIf myvalue.Month = 4 Then
                                Apr_Count += 1
                            ElseIf myvalue.Month = 5 Then
                                May_Count += 1
                            ElseIf myvalue.Month = 6 Then
                                June_Count += 1
                            ElseIf myvalue.Month = 7 Then
                                July_Count += 1
                            ElseIf myvalue.Month = 8 Then
                                Aug_Count += 1
                            ElseIf myvalue.Month = 9 Then
                                Sep_Count += 1
                            ElseIf myvalue.Month = 10 Then
                                Oct_Count += 1
                            ElseIf myvalue.Month = 11 Then
                                Nov_Count += 1
                            ElseIf myvalue.Month = 12 Then
                                Dec_Count += 1
                            End If
                            Count += mycount
                            If DateDiff(DateInterval.Day, min, myvalue) <= 0 Then
                                min = myvalue
                            End If
                            If DateDiff(DateInterval.Day, max, myvalue) >= 0 Then
                                max = myvalue
                            End If
                        Next ii
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then

                        For ii As Integer = 0 To DataGridView4.RowCount - 1
                            Dim myvalue As Date
                            Dim mycount As Double
                            Try
                                myvalue = DataGridView4.Rows(ii).Cells(sColumnName).Value
                                mycount = 1
                            Catch ex As Exception
                                '
                                myvalue = Today
                                mycount = 0
                                Continue For
                                '
                            End Try
                            '
                            If myvalue.Month = 1 Then
                                Jan_Count += 1
                            ElseIf myvalue.Month = 2 Then
                                Feb_Count += 1
                            ElseIf myvalue.Month = 3 Then
                                Mar_Count += 1
                            ElseIf myvalue.Month = 4 Then
                                Apr_Count += 1
                            ElseIf myvalue.Month = 5 Then
                                May_Count += 1
                            ElseIf myvalue.Month = 6 Then
                                June_Count += 1
                            ElseIf myvalue.Month = 7 Then
                                July_Count += 1
                            ElseIf myvalue.Month = 8 Then
                                Aug_Count += 1
                            ElseIf myvalue.Month = 9 Then
                                Sep_Count += 1
                            ElseIf myvalue.Month = 10 Then
                                Oct_Count += 1
                            ElseIf myvalue.Month = 11 Then
                                Nov_Count += 1
                            ElseIf myvalue.Month = 12 Then
                                Dec_Count += 1
                            End If
                            Count += mycount
                            If DateDiff(DateInterval.Day, min, myvalue) <= 0 Then
                                min = myvalue
                            End If
                            If DateDiff(DateInterval.Day, max, myvalue) >= 0 Then
                                max = myvalue
                            End If
                        Next ii
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                        For ii As Integer = 0 To DataGridView5.RowCount - 1
                            Dim myvalue As Date
                            Dim mycount As Double
                            Try
                                myvalue = DataGridView5.Rows(ii).Cells(sColumnName).Value
                                mycount = 1
                            Catch ex As Exception
                                '
                                myvalue = Today
                                mycount = 0
                                Continue For
                                '
                            End Try
                            '
                            If myvalue.Month = 1 Then
                                Jan_Count += 1
                            ElseIf myvalue.Month = 2 Then
                                Feb_Count += 1
                            ElseIf myvalue.Month = 3 Then
                                Mar_Count += 1
                            ElseIf myvalue.Month = 4 Then
                                Apr_Count += 1
                            ElseIf myvalue.Month = 5 Then
                                May_Count += 1
                            ElseIf myvalue.Month = 6 Then
                                June_Count += 1
                            ElseIf myvalue.Month = 7 Then
                                July_Count += 1
                            ElseIf myvalue.Month = 8 Then
                                Aug_Count += 1
                            ElseIf myvalue.Month = 9 Then
                                Sep_Count += 1
                            ElseIf myvalue.Month = 10 Then
                                Oct_Count += 1
                            ElseIf myvalue.Month = 11 Then
                                Nov_Count += 1
                            ElseIf myvalue.Month = 12 Then
                                Dec_Count += 1
                            End If
                            Count += mycount
                            If DateDiff(DateInterval.Day, min, myvalue) <= 0 Then
                                min = myvalue
                            End If
                            If DateDiff(DateInterval.Day, max, myvalue) >= 0 Then
                                max = myvalue
                            End If
                        Next ii
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                        For ii As Integer = 0 To DataGridView6.RowCount - 1
                            Dim myvalue As Date
                            Dim mycount As Double
                            Try
                                myvalue = DataGridView6.Rows(ii).Cells(sColumnName).Value
                                mycount = 1
                            Catch ex As Exception
                                '
                                myvalue = Today
                                mycount = 0
                                Continue For
                                '
                            End Try
                            '
                            If myvalue.Month = 1 Then
                                Jan_Count += 1
                            ElseIf myvalue.Month = 2 Then
                                Feb_Count += 1
                            ElseIf myvalue.Month = 3 Then
                                Mar_Count += 1
                            ElseIf myvalue.Month = 4 Then
                                Apr_Count += 1
                            ElseIf myvalue.Month = 5 Then
                                May_Count += 1
                            ElseIf myvalue.Month = 6 Then
                                June_Count += 1
                            ElseIf myvalue.Month = 7 Then
                                July_Count += 1
                            ElseIf myvalue.Month = 8 Then
                                Aug_Count += 1
                            ElseIf myvalue.Month = 9 Then
                                Sep_Count += 1
                            ElseIf myvalue.Month = 10 Then
                                Oct_Count += 1
                            ElseIf myvalue.Month = 11 Then
                                Nov_Count += 1
                            ElseIf myvalue.Month = 12 Then
                                Dec_Count += 1
                            End If
                            Count += mycount
                            If DateDiff(DateInterval.Day, min, myvalue) <= 0 Then
                                min = myvalue
                            End If
                            If DateDiff(DateInterval.Day, max, myvalue) >= 0 Then
                                max = myvalue
                            End If
                        Next ii
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                        For ii As Integer = 0 To DataGridView7.RowCount - 1
                            Dim myvalue As Date
                            Dim mycount As Double
                            Try
                                myvalue = DataGridView7.Rows(ii).Cells(sColumnName).Value
                                mycount = 1
                            Catch ex As Exception
                                '
                                myvalue = Today
                                mycount = 0
                                Continue For
                                '
                            End Try
                            '
                            If myvalue.Month = 1 Then
                                Jan_Count += 1
                            ElseIf myvalue.Month = 2 Then
                                Feb_Count += 1
                            ElseIf myvalue.Month = 3 Then
                                Mar_Count += 1
                            ElseIf myvalue.Month = 4 Then
                                Apr_Count += 1
                            ElseIf myvalue.Month = 5 Then
                                May_Count += 1
                            ElseIf myvalue.Month = 6 Then
                                June_Count += 1
                            ElseIf myvalue.Month = 7 Then
                                July_Count += 1
                            ElseIf myvalue.Month = 8 Then
                                Aug_Count += 1
                            ElseIf myvalue.Month = 9 Then
                                Sep_Count += 1
                            ElseIf myvalue.Month = 10 Then
                                Oct_Count += 1
                            ElseIf myvalue.Month = 11 Then
                                Nov_Count += 1
                            ElseIf myvalue.Month = 12 Then
                                Dec_Count += 1
                            End If
                            Count += mycount
                            If DateDiff(DateInterval.Day, min, myvalue) <= 0 Then
                                min = myvalue
                            End If
                            If DateDiff(DateInterval.Day, max, myvalue) >= 0 Then
                                max = myvalue
                            End If
                        Next ii
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                        For ii As Integer = 0 To DataGridView8.RowCount - 1
                            Dim myvalue As Date
                            Dim mycount As Double
                            Try
                                myvalue = DataGridView8.Rows(ii).Cells(sColumnName).Value
                                mycount = 1
                            Catch ex As Exception
                                '
                                myvalue = Today
                                mycount = 0
                                Continue For
                                '
                            End Try
                            '
                            If myvalue.Month = 1 Then
                                Jan_Count += 1
                            ElseIf myvalue.Month = 2 Then
                                Feb_Count += 1
                            ElseIf myvalue.Month = 3 Then
                                Mar_Count += 1
                            ElseIf myvalue.Month = 4 Then
                                Apr_Count += 1
                            ElseIf myvalue.Month = 5 Then
                                May_Count += 1
                            ElseIf myvalue.Month = 6 Then
                                June_Count += 1
                            ElseIf myvalue.Month = 7 Then
                                July_Count += 1
                            ElseIf myvalue.Month = 8 Then
                                Aug_Count += 1
                            ElseIf myvalue.Month = 9 Then
                                Sep_Count += 1
                            ElseIf myvalue.Month = 10 Then
                                Oct_Count += 1
                            ElseIf myvalue.Month = 11 Then
                                Nov_Count += 1
                            ElseIf myvalue.Month = 12 Then
                                Dec_Count += 1
                            End If
                            Count += mycount
                            If DateDiff(DateInterval.Day, min, myvalue) <= 0 Then
                                min = myvalue
                            End If
                            If DateDiff(DateInterval.Day, max, myvalue) >= 0 Then
                                max = myvalue
                            End If
                        Next ii
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                        For ii As Integer = 0 To DataGridView9.RowCount - 1
                            Dim myvalue As Date
                            Dim mycount As Double
                            Try
                                myvalue = DataGridView9.Rows(ii).Cells(sColumnName).Value
                                mycount = 1
                            Catch ex As Exception
                                '
                                myvalue = Today
                                mycount = 0
                                Continue For
                                '
                            End Try
                            '
                            If myvalue.Month = 1 Then
                                Jan_Count += 1
                            ElseIf myvalue.Month = 2 Then
                                Feb_Count += 1
                            ElseIf myvalue.Month = 3 Then
                                Mar_Count += 1
                            ElseIf myvalue.Month = 4 Then
                                Apr_Count += 1
                            ElseIf myvalue.Month = 5 Then
                                May_Count += 1
                            ElseIf myvalue.Month = 6 Then
                                June_Count += 1
                            ElseIf myvalue.Month = 7 Then
                                July_Count += 1
                            ElseIf myvalue.Month = 8 Then
                                Aug_Count += 1
                            ElseIf myvalue.Month = 9 Then
                                Sep_Count += 1
                            ElseIf myvalue.Month = 10 Then
                                Oct_Count += 1
                            ElseIf myvalue.Month = 11 Then
                                Nov_Count += 1
                            ElseIf myvalue.Month = 12 Then
                                Dec_Count += 1
                            End If
                            Count += mycount
                            If DateDiff(DateInterval.Day, min, myvalue) <= 0 Then
                                min = myvalue
                            End If
                            If DateDiff(DateInterval.Day, max, myvalue) >= 0 Then
                                max = myvalue
                            End If
                        Next ii
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                        ' This is the last of the ten date loops. If the selected tab matches none
                        ' of the names, no loop runs and Count stays 0 for the step below.
                        For ii As Integer = 0 To DataGridView10.RowCount - 1
                            Dim myvalue As Date
                            Dim mycount As Double
                            Try
                                myvalue = DataGridView10.Rows(ii).Cells(sColumnName).Value
                                mycount = 1
                            Catch ex As Exception
                                '
                                myvalue = Today
                                mycount = 0
                                Continue For
                                '
                            End Try
                            '
                            If myvalue.Month = 1 Then
                                Jan_Count += 1
                            ElseIf myvalue.Month = 2 Then
                                Feb_Count += 1
                            ElseIf myvalue.Month = 3 Then
                                Mar_Count += 1
                            ElseIf myvalue.Month = 4 Then
                                Apr_Count += 1
                            ElseIf myvalue.Month = 5 Then
                                May_Count += 1
                            ElseIf myvalue.Month = 6 Then
                                June_Count += 1
                            ElseIf myvalue.Month = 7 Then
                                July_Count += 1
                            ElseIf myvalue.Month = 8 Then
                                Aug_Count += 1
                            ElseIf myvalue.Month = 9 Then
                                Sep_Count += 1
                            ElseIf myvalue.Month = 10 Then
                                Oct_Count += 1
                            ElseIf myvalue.Month = 11 Then
                                Nov_Count += 1
                            ElseIf myvalue.Month = 12 Then
                                Dec_Count += 1
                            End If
                            Count += mycount
                            If DateDiff(DateInterval.Day, min, myvalue) <= 0 Then
                                min = myvalue
                            End If
                            If DateDiff(DateInterval.Day, max, myvalue) >= 0 Then
                                max = myvalue
                            End If
                        Next ii
                    End If
                    ' In a single-line If, every statement after Then belongs to it, so both min
                    ' and max become today when no date converted. Count then prints as a blank
                    ' under "#,#", and both dates show today in the "dd MMMM yyyy" layout, with
                    ' the month name from the current culture.
                    If Count = 0 Then min = Today : max = Today
                    '
                    lblStat.Text = "     " &
                                "Count: " & Count.ToString("#,#") &
                                "     Min: " & min.ToString("dd MMMM yyyy") & "        Max: " & max.ToString("dd MMMM yyyy") & " " &
                                "   " & "Populations in Jan: " & Jan_Count.ToString("#,#") & " " & "   " &
                                "Feb: " & Feb_Count.ToString("#,#") & " " & "   " &
                                "March: " & Mar_Count.ToString("#,#") & " " & "   " &
                                "April: " & Apr_Count.ToString("#,#") & " " & "   " &
                                "May: " & May_Count.ToString("#,#") & " " & "   " &
                                "June: " & June_Count.ToString("#,#") & " " & "   " &
                                "July: " & July_Count.ToString("#,#") & " " & "   " &
                                "August: " & Aug_Count.ToString("#,#") & " " & "   " &
                                "September: " & Sep_Count.ToString("#,#") & " " & "   " &
                                "October: " & Oct_Count.ToString("#,#") & " " & "   " &
                                "November: " & Nov_Count.ToString("#,#") & " " & "   " &
                                "December: " & Dec_Count.ToString("#,#")
                    '
                    lblStat.Visible = True
                    '
                Catch ex As Exception
                    '
                End Try

            ' Any Tag not listed above, including Nothing or a type name such as System.Object,
            ' takes the numeric summary.
            Case Else
                ' Jumps to label 3 at the start of the numeric branch, so the label is cleared and
                ' the column is summed as numbers. If none of its cells convert to Double, Count
                ' stays 0 and the label is left empty.
                GoTo 3
        End Select

    End Sub

End Class
