Option Compare Text

''' <summary>
''' Number To Words: for each checked column adds a column right of it holding the amount in words
''' (Rupees with lakh/crore and paise, or Dollars with million and cents), or, the other way, the
''' number read back from such words.
''' </summary>
Public Class Frm_NumerToWords

    Private Shared ReadOnly Ones As String() = {"Zero", "One", "Two", "Three", "Four", "Five", "Six", "Seven", "Eight", "Nine", "Ten",
        "Eleven", "Twelve", "Thirteen", "Fourteen", "Fifteen", "Sixteen", "Seventeen", "Eighteen", "Nineteen"}
    Private Shared ReadOnly Tens As String() = {"", "", "Twenty", "Thirty", "Forty", "Fifty", "Sixty", "Seventy", "Eighty", "Ninety"}

    Private Sub Frm_NumerToWords_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        QuickTip = "Number To Words"
        Try
            Stylize(Me)
        Catch ex As Exception
        End Try
        For Each fld In If(gCFOrderFields.Count > 0, gCFOrderFields, gCFAllFields)
            Chkl_Columns.Items.Add(fld)
        Next
        rbNumberToWords.Checked = True
        rbRupees.Checked = True
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Close()
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        If Chkl_Columns.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select atleast one column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim sheet As Object = Globals.ThisAddIn.Application.ActiveSheet
        Dim lastRow As Integer = sheet.UsedRange.Rows.Count
        Dim toWords As Boolean = rbNumberToWords.Checked
        Close()
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            For c As Integer = sheet.UsedRange.Columns.Count To 1 Step -1
                Dim header As String = CStr(sheet.Cells(1, c).Value)
                If Not Chkl_Columns.CheckedItems.Contains(header) Then Continue For
                sheet.Columns(c + 1).Insert()
                sheet.Cells(1, c + 1).Value = If(toWords, "InWords_", "InNumber_") & header
                For r As Integer = 2 To lastRow
                    Dim v As Object = sheet.Cells(r, c).Value
                    If v Is Nothing OrElse v Is DBNull.Value OrElse Trim(v.ToString) = "" Then Continue For
                    If toWords Then
                        If IsNumeric(v) Then sheet.Cells(r, c + 1).Value = AmountInWords(CDec(v), rbRupees.Checked)
                    Else
                        Dim n As Object = WordsToAmount(v.ToString)
                        If n IsNot Nothing Then sheet.Cells(r, c + 1).Value = n
                    End If
                Next
            Next
            sheet.Columns.AutoFit()
        Catch ex As Exception
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>1234.5 gives "One Thousand Two Hundred Thirty Four Dollars and Fifty Cents Only".</summary>
    Friend Shared Function AmountInWords(ByVal amount As Decimal, ByVal rupees As Boolean) As String
        Dim negative As Boolean = amount < 0
        amount = Math.Round(Math.Abs(amount), 2)
        Dim whole As Long = CLng(Math.Truncate(amount))
        Dim fraction As Integer = CInt((amount - whole) * 100)
        Dim text As String = If(rupees, IndianWords(whole), WesternWords(whole)) & If(rupees, " Rupees", " Dollars")
        If fraction > 0 Then text &= " and " & BelowHundred(fraction) & If(rupees, " Paise", " Cents")
        Return If(negative, "Minus ", "") & text & " Only"
    End Function

    Private Shared Function BelowHundred(ByVal n As Long) As String
        If n < 20 Then Return Ones(CInt(n))
        Return Tens(CInt(n \ 10)) & If(n Mod 10 > 0, " " & Ones(CInt(n Mod 10)), "")
    End Function

    Private Shared Function BelowThousand(ByVal n As Long) As String
        If n < 100 Then Return BelowHundred(n)
        Return Ones(CInt(n \ 100)) & " Hundred" & If(n Mod 100 > 0, " " & BelowHundred(n Mod 100), "")
    End Function

    Private Shared Function IndianWords(ByVal n As Long) As String
        If n = 0 Then Return "Zero"
        Dim parts As New List(Of String)
        If n >= 10000000 Then parts.Add(IndianWords(n \ 10000000) & " Crore") : n = n Mod 10000000
        If n >= 100000 Then parts.Add(BelowHundred(n \ 100000) & " Lakh") : n = n Mod 100000
        If n >= 1000 Then parts.Add(BelowHundred(n \ 1000) & " Thousand") : n = n Mod 1000
        If n > 0 Then parts.Add(BelowThousand(n))
        Return String.Join(" ", parts)
    End Function

    Private Shared Function WesternWords(ByVal n As Long) As String
        If n = 0 Then Return "Zero"
        Dim scales As String() = {"", " Thousand", " Million", " Billion", " Trillion"}
        Dim parts As New List(Of String)
        Dim i As Integer = 0
        While n > 0
            If n Mod 1000 > 0 Then parts.Insert(0, BelowThousand(n Mod 1000) & scales(i))
            n \= 1000
            i += 1
        End While
        Return String.Join(" ", parts)
    End Function

    ''' <summary>
    ''' Reads an amount written in words (as AmountInWords writes it, or plain number words);
    ''' returns Nothing when a word is not understood.
    ''' </summary>
    Friend Shared Function WordsToAmount(ByVal text As String) As Object
        Dim words As String() = text.ToLower().Replace("-", " ").Replace(",", " ").Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        Dim whole As Long = 0, fraction As Long = 0
        Dim total As Long = 0, current As Long = 0
        Dim negative As Boolean = False, any As Boolean = False
        For Each w As String In words
            Dim idx As Integer = Array.FindIndex(Ones, Function(o) o.ToLower() = w)
            Dim tIdx As Integer = Array.FindIndex(Tens, Function(t) t <> "" AndAlso t.ToLower() = w)
            Select Case True
                Case idx >= 0 : current += idx : any = True
                Case tIdx >= 0 : current += tIdx * 10 : any = True
                Case w = "hundred" : current = Math.Max(current, 1) * 100
                Case w = "thousand" : total += Math.Max(current, 1) * 1000 : current = 0
                Case w = "lakh" Or w = "lakhs" Or w = "lac" Or w = "lacs" : total += Math.Max(current, 1) * 100000 : current = 0
                Case w = "crore" Or w = "crores" : total = (total + Math.Max(current, 1)) * 10000000 : current = 0
                Case w = "million" : total += Math.Max(current, 1) * 1000000 : current = 0
                Case w = "billion" : total += Math.Max(current, 1) * 1000000000L : current = 0
                Case w = "rupees" Or w = "rupee" Or w = "dollars" Or w = "dollar"
                    If total + current > 0 Then whole = total + current : total = 0 : current = 0
                Case w = "paise" Or w = "paisa" Or w = "cents" Or w = "cent" : fraction = total + current : total = 0 : current = 0
                Case w = "minus" : negative = True
                Case w = "and" Or w = "only" Or w = "rs" Or w = "rs." Or w = "inr" Or w = "usd"
                Case Else : Return Nothing
            End Select
        Next
        If Not any Then Return Nothing
        whole += total + current
        Dim result As Decimal = whole + fraction / 100D
        Return If(negative, -result, result)
    End Function

End Class
