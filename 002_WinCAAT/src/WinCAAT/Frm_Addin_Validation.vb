' Produces Date values for offline license checks by passing them through the form's two date
' pickers. One returns the current moment. The other parses a stored day-month-year digit string
' that may end in "~".
Imports System.Globalization
Namespace WinCAAT
Public Class Frm_Addin_Validation


    Private Sub Frm_Addin_Validation_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Public Shared Sub AddIns_CurrentDate_Load()

    End Sub
    Public Function CurrentDate_Offline_Check_For_Date_format_License() As Date
        ' CustomFormat only changes how the picker displays the value. The returned Value still
        ' holds Now, including the time.
        DateTimePicker1.CustomFormat = "dd-MM-yyyy"
        DateTimePicker1.Value = Now

        Dim [Cdate] As Date = DateTimePicker1.Value

        Return [Cdate]
    End Function

    Public Function Expiry_Offline_Check_For_Date_format_License(Lang_Stored_Date As String) As Date

        Dim ShortDatePattern As String = System.Globalization.CultureInfo.CurrentUICulture.DateTimeFormat.ShortDatePattern
        ' After the trailing "~" is trimmed, at least eight digits are expected: day, month, then
        ' four-digit year. For example, "07032025~" gives day 7, month 3, year 2025. A shorter
        ' string makes Substring throw, and non-digits make CInt throw.
        Lang_Stored_Date = Lang_Stored_Date.TrimEnd("~")

        Dim dd_d1 As String = Lang_Stored_Date.Substring(0, 2)
        Dim mm_m1 As String = Lang_Stored_Date.Substring(2, 2)
        Dim yyyy_y1 As String = Lang_Stored_Date.Substring(4, 4)
        Dim [Cdate] As Date


        DateTimePicker2.CustomFormat = "dd-MM-yyyy"
        DateTimePicker2.Value = New Date(CInt(yyyy_y1), CInt(mm_m1), CInt(dd_d1))

        [Cdate] = DateTimePicker2.Value
        Return [Cdate]
    End Function

    Private Structure CurrentDate
        Dim Day As String
        Dim Month As String
        Dim Year As String
    End Structure
End Class
End Namespace
