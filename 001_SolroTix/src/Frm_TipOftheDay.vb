' Shows one numbered tip at a time in a dialog, loading each tip's name, description, example, up
' to two links and a location from a database table keyed by Sc_No. The String field Tip_Number is
' the state that every handler shares. On load it comes from matching the global QuickTip against
' a fixed list of names, or else from a per-user registry value, or else 1. Every navigation path
' sets Tip_Number, the TipNavigation spin box and lbl_TipNo, and reaches ShowTip_ofTheDay to
' repaint the labels. Closing goes through CloseTheForm once, which saves the following tip number
' to the registry. Option Compare Text makes the name matching ignore case.
Option Compare Text

Imports Microsoft.Win32
Imports System.Data.OleDb

Public Class Frm_TipOftheDay
    ''' <summary>
    ''' Holds the current tip number as text. Handlers convert it implicitly, so "7" + 1 gives 8 and
    ''' is stored back as "8", and tests such as Tip_Number &gt; 252 compare numbers. It is the
    ''' Sc_No key for the query, the value CloseTheForm writes to the registry, and the number
    ''' mirrored by the label and the spin box.
    ''' </summary>
    Dim Tip_Number As String = Nothing
    ''' <summary>
    ''' Becomes True once CloseTheForm has run. The registry update is therefore made a single time,
    ''' even though closing reaches CloseTheForm both from the Close button and from FormClosed.
    ''' </summary>
    Dim Frm_Close As [Boolean] = False

    ''' <summary>
    ''' Opens the address held in this link label's Tag with the shell's default handler.
    ''' ShowTip_ofTheDay fills that Tag from the Link1 column, or with a fixed address for tip 252.
    ''' Concatenating with empty strings turns the Tag object into text, so a Tag of Nothing becomes
    ''' an empty string and Process.Start fails. The empty Catch drops that failure, and any other
    ''' launch error, without a message.
    ''' </summary>
    Private Sub LinkLabel1_Click(sender As System.Object, e As System.EventArgs) _
               Handles Lbl_VideoLink1.Click
        Try
            System.Diagnostics.Process.Start("" & Lbl_VideoLink1.Tag & "")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Works like the first link handler, but launches the Tag that ShowTip_ofTheDay fills from the
    ''' Link2 column, or with a fixed address for tip 252.
    ''' </summary>
    Private Sub LinkLabel2_Click(sender As System.Object, e As System.EventArgs) _
                   Handles Lbl_VideoLink2.Click
        Try
            System.Diagnostics.Process.Start("" & Lbl_VideoLink2.Tag & "")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Launches this label's Tag. ShowTip_ofTheDay assigns that Tag only in its tip 252 branch, and
    ''' hides the label for other tips, so the label is clickable only while its Tag is set. Launch
    ''' errors are ignored.
    ''' </summary>
    Private Sub LLbl_Demo_Click(sender As System.Object, e As System.EventArgs) _
                 Handles LLbl_Demo.Click
        Try
            System.Diagnostics.Process.Start("" & LLbl_Demo.Tag & "")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Launches the Tag set in the tip 252 branch. As in the other three link handlers, a failure
    ''' to start it is discarded silently.
    ''' </summary>
    Private Sub LLbl_Videos_Click(sender As System.Object, e As System.EventArgs) _
                 Handles LLbl_Videos.Click
        Try
            System.Diagnostics.Process.Start("" & LLbl_Videos.Tag & "")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Goes through CloseTheForm rather than calling Close directly, so the next tip number is
    ''' saved before the form closes.
    ''' </summary>
    Private Sub Btn_Close_Click(sender As System.Object, e As System.EventArgs) _
                Handles Btn_Close.Click
        CloseTheForm()
    End Sub

    ''' <summary>
    ''' Picks the starting tip. When the global QuickTip equals one of the function names below,
    ''' that name's fixed Sc_No is shown and the method returns without reading the registry.
    ''' Otherwise the number that CloseTheForm saved in the per-user registry is read and checked,
    ''' with 1 as the fallback, and that tip is shown.
    ''' </summary>
    Private Sub Frm_TipOftheDay_Load(sender As System.Object, e As System.EventArgs) _
              Handles MyBase.Load
        ' This local is named Registry, which hides the Microsoft.Win32.Registry class inside the
        ' method. That is why the open call further down spells out the full namespace.
        Dim Registry As RegistryKey = Nothing
        Try
            ' Each test is a whole-string equality. Option Compare Text makes it ignore case, but
            ' spaces and punctuation must match exactly, including any trailing space. The first
            ' branch maps to 8, so tips 1 through 7 are never chosen by name here. They are
            ' reached only by navigation or by the saved registry value.
            If QuickTip = "Remove Non-Alphabetic Characters" Then
                ' Every branch repeats these five steps with its own number. The label is written
                ' twice, first from the literal and then from Tip_Number, and ends on the same
                ' text.
                lbl_TipNo.Text = "8"
                Tip_Number = "8"
                lbl_TipNo.Text = Tip_Number
                ' Assigning the text to the Decimal spin value converts it, here to 8. If that
                ' differs from the current value, ValueChanged fires and already loads tip 8
                ' through ShowTip_ofTheDay. If the spin box already holds 8, no event is raised,
                ' which is why the explicit call on the next line is kept.
                TipNavigation.Value = Tip_Number
                ' When ValueChanged has already fired, this reads the same row a second time and
                ' repaints identical text.
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Remove Non-Numeric Characters" Then
                lbl_TipNo.Text = "9"
                Tip_Number = "9"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Remove Non AlphaNumeric Characters" Then
                lbl_TipNo.Text = "10"
                Tip_Number = "10"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Remove Multiple Spaces" Then
                lbl_TipNo.Text = "11"
                Tip_Number = "11"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Remove All Spaces" Then
                lbl_TipNo.Text = "12"
                Tip_Number = "12"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Indent/Leading Spaces" Then
                lbl_TipNo.Text = "13"
                Tip_Number = "13"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Trailing Spaces" Then
                lbl_TipNo.Text = "14"
                Tip_Number = "14"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Remove Leading && Trailing Spaces" Then
                lbl_TipNo.Text = "15"
                Tip_Number = "15"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Remove Specific/Special Character(s)" Then
                lbl_TipNo.Text = "16"
                Tip_Number = "16"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Remove Leading 'X' Characters" Then
                lbl_TipNo.Text = "17"
                Tip_Number = "17"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Remove Ending 'X' Characters" Then
                lbl_TipNo.Text = "18"
                Tip_Number = "18"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Remove All From 'X' Characters" Then
                lbl_TipNo.Text = "19"
                Tip_Number = "19"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Remove Objects / Images" Then
                lbl_TipNo.Text = "20"
                Tip_Number = "20"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Remove Top 'X' Rows" Then
                lbl_TipNo.Text = "21"
                Tip_Number = "21"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Remove Empty Rows" Then
                lbl_TipNo.Text = "22"
                Tip_Number = "22"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Remove Empty Columns" Then
                lbl_TipNo.Text = "23"
                Tip_Number = "23"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Remove All Blank Sheets" Then
                lbl_TipNo.Text = "24"
                Tip_Number = "24"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Extract Visible Cells" Then
                ' No name in this chain maps to 25. The same holds for 34, 42, 53, 54, 60, 63, 67
                ' and other skipped values, which can be shown only by navigating to their number.
                lbl_TipNo.Text = "26"
                Tip_Number = "26"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Fill Form Above Cells" Then
                lbl_TipNo.Text = "27"
                Tip_Number = "27"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Fix Date(s)" Then
                lbl_TipNo.Text = "28"
                Tip_Number = "28"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Reverse Polarity" Then
                lbl_TipNo.Text = "29"
                Tip_Number = "29"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Trim and Clean" Then
                lbl_TipNo.Text = "30"
                Tip_Number = "30"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Harmonise Sheet(s)" Then
                lbl_TipNo.Text = "31"
                Tip_Number = "31"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Harmonise Data" Then
                lbl_TipNo.Text = "32"
                Tip_Number = "32"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Optimise Workbook" Then
                lbl_TipNo.Text = "33"
                Tip_Number = "33"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "PDF Format" Then
                lbl_TipNo.Text = "35"
                Tip_Number = "35"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Range To PDF/Image" Then
                lbl_TipNo.Text = "36"
                Tip_Number = "36"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Worksheet To Image" Then
                lbl_TipNo.Text = "37"
                Tip_Number = "37"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Blank Cells With Zeros" Then
                lbl_TipNo.Text = "38"
                Tip_Number = "38"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Convert Numbers To Words" Then
                lbl_TipNo.Text = "39"
                Tip_Number = "39"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Round Off" Then
                lbl_TipNo.Text = "40"
                Tip_Number = "40"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Add Text" Then
                lbl_TipNo.Text = "41"
                Tip_Number = "41"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "-ve / Unique Numbers" Then
                lbl_TipNo.Text = "43"
                Tip_Number = "43"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Specific Value(s)" Then
                lbl_TipNo.Text = "44"
                Tip_Number = "44"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Alternate Rows" Then
                lbl_TipNo.Text = "45"
                Tip_Number = "45"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Misspelled Words" Then
                lbl_TipNo.Text = "46"
                Tip_Number = "46"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Function Errors" Then
                lbl_TipNo.Text = "47"
                Tip_Number = "47"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Inconsistent Formula (s)" Then
                lbl_TipNo.Text = "48"
                Tip_Number = "48"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Inconsistent Date Format" Then
                lbl_TipNo.Text = "49"
                Tip_Number = "49"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Inconsistent Data Format" Then
                lbl_TipNo.Text = "50"
                Tip_Number = "50"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Cells having Comments" Then
                lbl_TipNo.Text = "51"
                Tip_Number = "51"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Cells with Space(s)" Then
                lbl_TipNo.Text = "52"
                Tip_Number = "52"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Numeric Stratify" Then
                lbl_TipNo.Text = "55"
                Tip_Number = "55"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Date Stratify" Then
                lbl_TipNo.Text = "56"
                Tip_Number = "56"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Character Stratify" Then
                lbl_TipNo.Text = "57"
                Tip_Number = "57"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "KeyField Stratify" Then
                lbl_TipNo.Text = "58"
                Tip_Number = "58"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Aging Stratify" Then
                lbl_TipNo.Text = "59"
                Tip_Number = "59"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Quick Summarize" Then
                lbl_TipNo.Text = "61"
                Tip_Number = "61"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "KeyField Summarize" Then
                lbl_TipNo.Text = "62"
                Tip_Number = "62"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Count / Sum" Then
                lbl_TipNo.Text = "64"
                Tip_Number = "64"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Average/ Min. /Max." Then
                lbl_TipNo.Text = "65"
                Tip_Number = "65"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Cum./Sub Total" Then
                lbl_TipNo.Text = "66"
                Tip_Number = "66"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Quadrants" Then
                lbl_TipNo.Text = "68"
                Tip_Number = "68"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Percentiles" Then
                lbl_TipNo.Text = "69"
                Tip_Number = "69"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Clusters" Then
                lbl_TipNo.Text = "70"
                Tip_Number = "70"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Patterns" Then
                lbl_TipNo.Text = "71"
                Tip_Number = "71"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Classify" Then
                lbl_TipNo.Text = "72"
                Tip_Number = "72"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Group By" Then
                lbl_TipNo.Text = "73"
                Tip_Number = "73"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Remarks4Conditions" Then
                lbl_TipNo.Text = "74"
                Tip_Number = "74"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Aging" Then
                lbl_TipNo.Text = "75"
                Tip_Number = "75"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Top / Last X" Then
                lbl_TipNo.Text = "76"
                Tip_Number = "76"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Arrange" Then
                lbl_TipNo.Text = "78"
                Tip_Number = "78"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Near" Then
                lbl_TipNo.Text = "79"
                Tip_Number = "79"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Normalize" Then
                lbl_TipNo.Text = "80"
                Tip_Number = "80"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Similar" Then
                lbl_TipNo.Text = "81"
                Tip_Number = "81"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Soundex" Then
                lbl_TipNo.Text = "82"
                Tip_Number = "82"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "SoundsLike" Then
                lbl_TipNo.Text = "83"
                Tip_Number = "83"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Split By Group" Then
                lbl_TipNo.Text = "85"
                Tip_Number = "85"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Split By Date" Then
                lbl_TipNo.Text = "86"
                Tip_Number = "86"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Split By Segment" Then
                lbl_TipNo.Text = "87"
                Tip_Number = "87"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Split By Value(s)" Then
                lbl_TipNo.Text = "88"
                Tip_Number = "88"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Split By Delimiter" Then
                lbl_TipNo.Text = "89"
                Tip_Number = "89"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Split By Date/Time" Then
                lbl_TipNo.Text = "90"
                Tip_Number = "90"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Split By Column(s)" Then
                lbl_TipNo.Text = "91"
                Tip_Number = "91"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Column Statistics" Then
                lbl_TipNo.Text = "93"
                Tip_Number = "93"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Column Properties" Then
                lbl_TipNo.Text = "94"
                Tip_Number = "94"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Split " Then
                lbl_TipNo.Text = "95"
                Tip_Number = "95"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Combine" Then
                lbl_TipNo.Text = "96"
                Tip_Number = "96"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Add Auto No.(By Group)" Then
                lbl_TipNo.Text = "97"
                Tip_Number = "97"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Extract Email Ids" Then
                lbl_TipNo.Text = "98"
                Tip_Number = "98"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Identify Duplicates" Then
                lbl_TipNo.Text = "101"
                Tip_Number = "101"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Identify Uniques" Then
                lbl_TipNo.Text = "102"
                Tip_Number = "102"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Remove Duplicates" Then
                lbl_TipNo.Text = "103"
                Tip_Number = "103"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Same Same Different" Then
                lbl_TipNo.Text = "104"
                Tip_Number = "104"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Duplicates In Same Row" Then
                lbl_TipNo.Text = "105"
                Tip_Number = "105"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Numeric Gaps" Then
                lbl_TipNo.Text = "107"
                Tip_Number = "107"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Date Gaps" Then
                lbl_TipNo.Text = "108"
                Tip_Number = "108"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Character Gaps" Then
                lbl_TipNo.Text = "109"
                Tip_Number = "109"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Identify Format" Then
                lbl_TipNo.Text = "110"
                Tip_Number = "110"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Mandatory Data" Then
                lbl_TipNo.Text = "111"
                Tip_Number = "111"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "TrailingSpacesNRows" Then
                lbl_TipNo.Text = "112"
                Tip_Number = "112"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Date Sequence" Then
                lbl_TipNo.Text = "114"
                Tip_Number = "114"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Numeric Sequence" Then
                lbl_TipNo.Text = "115"
                Tip_Number = "115"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Identify Changes" Then
                lbl_TipNo.Text = "116"
                Tip_Number = "116"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Out Of Mask" Then
                lbl_TipNo.Text = "118"
                Tip_Number = "118"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Out of Bounds" Then
                lbl_TipNo.Text = "119"
                Tip_Number = "119"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Outliers By Numbers" Then
                lbl_TipNo.Text = "120"
                Tip_Number = "120"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Benford's Law" Then
                lbl_TipNo.Text = "122"
                Tip_Number = "122"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Trend Analysis" Then
                lbl_TipNo.Text = "123"
                Tip_Number = "123"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Time Series" Then
                lbl_TipNo.Text = "124"
                Tip_Number = "124"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Correlation" Then
                lbl_TipNo.Text = "125"
                Tip_Number = "125"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Interval" Then
                lbl_TipNo.Text = "127"
                Tip_Number = "127"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Numbers" Then
                lbl_TipNo.Text = "128"
                Tip_Number = "128"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "TotCount" Then
                lbl_TipNo.Text = "129"
                Tip_Number = "129"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Sampling - Numeric " Then
                lbl_TipNo.Text = "132"
                Tip_Number = "132"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Sampling - Character " Then
                lbl_TipNo.Text = "133"
                Tip_Number = "133"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Sampling - Outliers" Then
                lbl_TipNo.Text = "134"
                Tip_Number = "134"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Sampling - Statistic" Then
                lbl_TipNo.Text = "135"
                Tip_Number = "135"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Sampling - Exceptions" Then
                lbl_TipNo.Text = "136"
                Tip_Number = "136"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Search" Then
                lbl_TipNo.Text = "137"
                Tip_Number = "137"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Query" Then
                lbl_TipNo.Text = "138"
                Tip_Number = "138"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "List of Values" Then
                lbl_TipNo.Text = "139"
                Tip_Number = "139"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Sampling - Duplicates" Then
                lbl_TipNo.Text = "140"
                Tip_Number = "140"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Stratified - Numeric" Then
                lbl_TipNo.Text = "143"
                Tip_Number = "143"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Stratified - Date" Then
                lbl_TipNo.Text = "144"
                Tip_Number = "144"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Stratified - Character" Then
                lbl_TipNo.Text = "145"
                Tip_Number = "145"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Sampling - Aging" Then
                lbl_TipNo.Text = "146"
                Tip_Number = "146"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Sampling - Quadrants" Then
                lbl_TipNo.Text = "148"
                Tip_Number = "148"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Sampling - Percentiles" Then
                lbl_TipNo.Text = "149"
                Tip_Number = "149"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Sampling - Clusters" Then
                lbl_TipNo.Text = "150"
                Tip_Number = "150"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Sampling - Patterns" Then
                lbl_TipNo.Text = "151"
                Tip_Number = "151"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Summarized" Then
                lbl_TipNo.Text = "152"
                Tip_Number = "152"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Classified" Then
                lbl_TipNo.Text = "153"
                Tip_Number = "153"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Aging (Periodicity)" Then
                lbl_TipNo.Text = "154"
                Tip_Number = "154"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "MIS Details" Then
                lbl_TipNo.Text = "155"
                Tip_Number = "155"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Pareto Details" Then
                lbl_TipNo.Text = "157"
                Tip_Number = "157"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "ABC Details" Then
                lbl_TipNo.Text = "158"
                Tip_Number = "158"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "ABCD Details" Then
                lbl_TipNo.Text = "159"
                Tip_Number = "159"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "RSF Results" Then
                lbl_TipNo.Text = "160"
                Tip_Number = "160"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "MVF Results" Then
                lbl_TipNo.Text = "161"
                Tip_Number = "161"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Sampling - Benford's Law" Then
                lbl_TipNo.Text = "162"
                Tip_Number = "162"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "CompareNColumn" Then
                lbl_TipNo.Text = "165"
                Tip_Number = "165"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "By Worksheets" Then
                lbl_TipNo.Text = "166"
                Tip_Number = "166"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "By Columns" Then
                lbl_TipNo.Text = "167"
                Tip_Number = "167"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "By Files" Then
                lbl_TipNo.Text = "168"
                Tip_Number = "168"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "By Multiple Files" Then
                lbl_TipNo.Text = "169"
                Tip_Number = "169"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "By Value" Then
                lbl_TipNo.Text = "170"
                Tip_Number = "170"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "By Strata" Then
                lbl_TipNo.Text = "171"
                Tip_Number = "171"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "By Period" Then
                lbl_TipNo.Text = "172"
                Tip_Number = "172"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "3D-Reports - MIS" Then
                lbl_TipNo.Text = "174"
                Tip_Number = "174"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Stratify Numeric" Then
                lbl_TipNo.Text = "175"
                Tip_Number = "175"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Stratify Character" Then
                lbl_TipNo.Text = "176"
                Tip_Number = "176"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Stratify Aging" Then
                lbl_TipNo.Text = "177"
                Tip_Number = "177"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "3D-Reports - Aging" Then
                lbl_TipNo.Text = "178"
                Tip_Number = "178"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "MIS" Then
                lbl_TipNo.Text = "179"
                Tip_Number = "179"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Pareto Analysis" Then
                lbl_TipNo.Text = "180"
                Tip_Number = "180"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "ABC Analysis" Then
                lbl_TipNo.Text = "181"
                Tip_Number = "181"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "ABCD Analysis" Then
                lbl_TipNo.Text = "182"
                Tip_Number = "182"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Relative Size Factor" Then
                lbl_TipNo.Text = "183"
                Tip_Number = "183"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Max. Variance Factor" Then
                lbl_TipNo.Text = "184"
                Tip_Number = "184"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Compute & Compare" Then
                lbl_TipNo.Text = "185"
                Tip_Number = "185"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Compute & Validate" Then
                lbl_TipNo.Text = "186"
                Tip_Number = "186"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Compute4Conditions" Then
                lbl_TipNo.Text = "187"
                Tip_Number = "187"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Crosstab" Then
                lbl_TipNo.Text = "188"
                Tip_Number = "188"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Pivot Column" Then
                lbl_TipNo.Text = "189"
                Tip_Number = "189"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Sparklines" Then
                lbl_TipNo.Text = "190"
                Tip_Number = "190"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Numeric" Then
                lbl_TipNo.Text = "192"
                Tip_Number = "192"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Character" Then
                lbl_TipNo.Text = "193"
                Tip_Number = "193"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Exceptions" Then
                lbl_TipNo.Text = "194"
                Tip_Number = "194"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "List to Find" Then
                lbl_TipNo.Text = "195"
                Tip_Number = "195"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "List to Delete" Then
                lbl_TipNo.Text = "196"
                Tip_Number = "196"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "List to Filters" Then
                lbl_TipNo.Text = "197"
                Tip_Number = "197"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Filter And Extract" Then
                lbl_TipNo.Text = "198"
                Tip_Number = "198"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Verify Numbers" Then
                lbl_TipNo.Text = "199"
                Tip_Number = "199"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Dynamic Query" Then
                lbl_TipNo.Text = "200"
                Tip_Number = "200"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Matched Columns" Then
                lbl_TipNo.Text = "203"
                Tip_Number = "203"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Unmatched Columns" Then
                lbl_TipNo.Text = "204"
                Tip_Number = "204"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Date" Then
                lbl_TipNo.Text = "206"
                Tip_Number = "206"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Totals" Then
                lbl_TipNo.Text = "207"
                Tip_Number = "207"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Duplicates" Then
                lbl_TipNo.Text = "208"
                Tip_Number = "208"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Quick Join" Then
                lbl_TipNo.Text = "209"
                Tip_Number = "209"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Join Files" Then
                lbl_TipNo.Text = "210"
                Tip_Number = "210"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Join & Compute" Then
                lbl_TipNo.Text = "211"
                Tip_Number = "211"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Multiple Join" Then
                lbl_TipNo.Text = "212"
                Tip_Number = "212"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Join & Compute Multiple" Then
                lbl_TipNo.Text = "213"
                Tip_Number = "213"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "3-way Matching" Then
                lbl_TipNo.Text = "214"
                Tip_Number = "214"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Consolidate" Then
                lbl_TipNo.Text = "215"
                Tip_Number = "215"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Collate" Then
                lbl_TipNo.Text = "216"
                Tip_Number = "216"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Validate Patterns" Then
                lbl_TipNo.Text = "219"
                Tip_Number = "219"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Vallidate GSTIN" Then
                lbl_TipNo.Text = "220"
                Tip_Number = "220"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Validate Email Ids" Then
                lbl_TipNo.Text = "221"
                Tip_Number = "221"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Validate Domain" Then
                lbl_TipNo.Text = "222"
                Tip_Number = "222"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Validate Mobile Nos." Then
                lbl_TipNo.Text = "223"
                Tip_Number = "223"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Altman Z-Score" Then
                lbl_TipNo.Text = "225"
                Tip_Number = "225"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Beneish M-Score" Then
                lbl_TipNo.Text = "226"
                Tip_Number = "226"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Luhn Algorithm" Then
                lbl_TipNo.Text = "227"
                Tip_Number = "227"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Authentication Check" Then
                lbl_TipNo.Text = "228"
                Tip_Number = "228"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Existence Check" Then
                lbl_TipNo.Text = "229"
                Tip_Number = "229"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Analytical Review" Then
                lbl_TipNo.Text = "230"
                Tip_Number = "230"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Back Dates Entries" Then
                lbl_TipNo.Text = "231"
                Tip_Number = "231"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Debit and Credit Column" Then
                lbl_TipNo.Text = "232"
                Tip_Number = "232"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Insert Multiple Copies" Then
                lbl_TipNo.Text = "233"
                Tip_Number = "233"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Compute Age" Then
                lbl_TipNo.Text = "234"
                Tip_Number = "234"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Sample Data" Then
                lbl_TipNo.Text = "235"
                Tip_Number = "235"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Navigate Sheet" Then
                lbl_TipNo.Text = "236"
                Tip_Number = "236"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Index Sheets" Then
                lbl_TipNo.Text = "238"
                Tip_Number = "238"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Arrange Sheets" Then
                lbl_TipNo.Text = "239"
                Tip_Number = "239"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Hide/Unhide" Then
                lbl_TipNo.Text = "240"
                Tip_Number = "240"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Search and Run" Then
                lbl_TipNo.Text = "241"
                Tip_Number = "241"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Group By tab" Then
                lbl_TipNo.Text = "242"
                Tip_Number = "242"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Condition tab" Then
                lbl_TipNo.Text = "243"
                Tip_Number = "243"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Select Fields tab" Then
                lbl_TipNo.Text = "244"
                Tip_Number = "244"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Result box - Drill down" Then
                lbl_TipNo.Text = "245"
                Tip_Number = "245"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Result box - Dynamic Filter" Then
                lbl_TipNo.Text = "246"
                Tip_Number = "246"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Result box - Excel" Then
                lbl_TipNo.Text = "247"
                Tip_Number = "247"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Result box - Extract" Then
                lbl_TipNo.Text = "248"
                Tip_Number = "248"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "eCAAT Updates" Then
                lbl_TipNo.Text = "249"
                Tip_Number = "249"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Surrendered" Then
                lbl_TipNo.Text = "250"
                Tip_Number = "250"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Register" Then
                lbl_TipNo.Text = "251"
                Tip_Number = "251"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            ElseIf QuickTip = "Know more about eCAAT" Then
                lbl_TipNo.Text = "252"
                Tip_Number = "252"
                lbl_TipNo.Text = Tip_Number
                TipNavigation.Value = Tip_Number
                ShowTip_ofTheDay()
            Else
                ' No name matched: the daily tip. Exit Try goes on to the registry read below.
                ' Tip_Number cannot tell this apart, as the designer's spin box range has already
                ' set it to 1 through ValueChanged.
                Exit Try
            End If
            ' A matched name ends here. The registry steps below are reached when no name matched
            ' or when a step in the chain throws: the empty Catch turns that exception into a
            ' fall-through to the registry read.
            Exit Sub
        Catch ex As Exception
        End Try
        ' This block is reached only when no name matched or a branch above threw. Any failure
        ' here is swallowed and leaves Tip_Number as it was. One example is the subkey not
        ' existing: OpenSubKey then returns Nothing and the GetValue call throws.
        Try
            ' CloseTheForm writes under this same literal. The two must change together, or the
            ' saved number will not be found on the next load. VB does not treat the backslash as
            ' an escape, so the characters are passed exactly as written.
            Dim Tip_RegistryPath As [String] = "MicrosoftWave3XL\\JavaVM"
            ' The key is opened under HKEY_CURRENT_USER, so the saved number is kept per Windows
            ' user. The second argument asks for write access, although only a read follows.
            Registry = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" & Tip_RegistryPath & "", True)
            ' GetValue returns an Object, which the assignment converts to the String field. A
            ' missing value gives Nothing, and the CInt check below handles that.
            Tip_Number = Registry.GetValue("gTipNo")
            Registry.Close()
        Catch ex As Exception

        End Try


        Try
            ' This checks the saved text before use. CInt throws on text that is not a number, and
            ' the spin box throws when the value lies outside its Minimum and Maximum. Either
            ' failure moves to the Catch.
            TipNavigation.Value = CInt(Tip_Number)
            lbl_TipNo.Text = Tip_Number
        Catch ex As Exception
            ' The fallback assigns an Integer to the String field, giving "1". The label and the
            ' spin box are left as they were, and ShowTip_ofTheDay then shows tip 1.
            Tip_Number = 1
        End Try
        ' This runs for every path through the registry step. When the Value assignment above
        ' changed the spin box, ValueChanged has already shown this tip once.
        ShowTip_ofTheDay()
    End Sub

    ''' <summary>
    ''' Loads the row whose Sc_No equals Tip_Number and lays out the form from it: header,
    ''' description, optional example, up to two link labels and an optional location. Every caller
    ''' sets Tip_Number first, and the result lives only in the labels. If no row matches, the loop
    ''' never runs and the labels keep the previous tip's content while the number changes.
    ''' </summary>
    Private Sub ShowTip_ofTheDay()
        Dim ReadCommand As OleDbCommand = New OleDbCommand()
        Dim reader As OleDbDataReader = Nothing
        Dim select_query As String
        Dim OledbConnection_Tip As OleDbConnection
        Dim Project_Password As [String] = "DATABASE_PASSWORD_PLACEHOLDER"
        Dim Connstring As String = Nothing
        select_query = Nothing
        OledbConnection_Tip = Nothing
        ' The database file is found under the folder in the global pfFolderPath and opened
        ' through the ACE OLE DB 12.0 provider, which must be installed. Without that provider,
        ' Open throws and the Catch below shows its install message.
        Connstring = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & pfFolderPath & "\PRISAREX\eCAAT\eCAAT_Tip_Of_The_Day.prk;" & "Jet OLEDB:Database Password=" & ";"
        OledbConnection_Tip = New OleDbConnection(Connstring)
        Try
            OledbConnection_Tip.Open()
            ' The order of this select list fixes the ordinals read below: 0 name, 1 description,
            ' 2 example, 3 first link, 4 second link, 5 location. Reordering the list without
            ' changing the Item indexes would put text into the wrong labels.
            select_query = "" & "Select [Tip_Name],[Tip_Description],[Tip_of_the_Day_Example],[Link1],[Link2],[Tip_Location] from [Tip_Of_the_Day] where [Sc_No]=?"
            ReadCommand = New OleDbCommand(select_query, OledbConnection_Tip)
            ' OLE DB binds the ? placeholder by position and ignores the parameter name. CInt
            ' converts the text key, so a non-numeric Tip_Number throws here and ends in the
            ' Catch.
            ReadCommand.Parameters.AddWithValue("@Sc_No", CInt(Tip_Number))
            reader = ReadCommand.ExecuteReader()
            ' Sc_No is expected to pick out one row. If several rows match, each pass overwrites
            ' the labels and the last row read stays visible.
            While reader.Read
                ' The name is wrapped in quotes inside a fixed sentence. A name X gives the
                ' header: The 'X' function:
                Lbl_FunctionHeader.Text = "The '" & reader.Item(0) & "' function:"
                Lbl_FunctionDesc.Text = reader.Item(1)
                ' Visibility is reset on every load, so a tip without an example does not inherit
                ' the example caption or text of the tip shown before.
                If reader.Item(2) Is DBNull.Value Then
                    Lbl_Example.Visible = False
                    Lbl_ExampleDesc.Visible = False
                Else
                    Lbl_ExampleDesc.Text = reader.Item(2)
                    Lbl_Example.Visible = True
                    Lbl_ExampleDesc.Visible = True
                End If
                ' Link1 controls the whole link area. When it is null, the caption and all four
                ' link labels are hidden, and the column 4 step below can bring back only the
                ' second link.
                If reader.Item(3) Is DBNull.Value Then
                    Lbl_VideoDemonstration.Visible = False
                    Lbl_VideoLink1.Visible = False
                    Lbl_VideoLink2.Visible = False
                    LLbl_Demo.Visible = False
                    LLbl_Videos.Visible = False
                Else
                    ' The click handlers launch the Tag, not the visible Text, so the caption can
                    ' differ from the address it opens.
                    Lbl_VideoLink1.Tag = reader.Item(3)
                    Lbl_VideoLink1.Visible = True
                    Lbl_VideoDemonstration.Visible = True
                    ' Tip_Number is text, so this compares numbers after conversion. Tip 252 still
                    ' needs a non-null Link1 to get here. It then replaces the header, the
                    ' description, the captions and all four link targets with fixed content,
                    ' showing four links where other tips show at most two.
                    If Tip_Number = 252 Then
                        Lbl_FunctionHeader.Text = "Want to know more?"
                        ' The two vbCrLf pairs leave a blank line between the two paragraphs of
                        ' the fixed description.
                        Lbl_FunctionDesc.Text = "eCAAT is an add-in to MS Excel which enables you to perform audit-centric tests with the click of a button." & vbCrLf & vbCrLf & "SoftCAAT is an all-purpose standalone application that has been designed with an assurance perspective in mind."
                        Lbl_VideoDemonstration.Text = "Click these links to know more:"
                        Lbl_VideoLink1.Text = "FAQ"
                        Lbl_VideoLink2.Text = "Brochure"
                        LLbl_Demo.Text = "Demo"
                        LLbl_Videos.Text = "Videos"

                        Lbl_VideoLink1.Tag = "https://www.audit-tools.example/eCAAT_FAQ.aspx"
                        Lbl_VideoLink2.Tag = "https://www.audit-tools.example/Products/doc/eCAAT%20Brochure.pdf"
                        LLbl_Demo.Tag = "https://videos.example/watch?v=product-demo"
                        LLbl_Videos.Tag = "https://videos.example/watch?v=function-videos&index=1&list=function-playlist"

                        Lbl_VideoLink1.Visible = True
                        Lbl_VideoLink2.Visible = True
                        LLbl_Demo.Visible = True
                        LLbl_Videos.Visible = True
                        ' These tooltips are assigned only in this branch. Other tips never set
                        ' them.
                        ToolTip1.SetToolTip(Lbl_VideoLink1, "Click here for FAQ")
                        ToolTip1.SetToolTip(Lbl_VideoLink2, "Click here for brochure")
                        ToolTip1.SetToolTip(LLbl_Demo, "Click here for demo videos")
                        ToolTip1.SetToolTip(LLbl_Videos, "Click here for function videos")
                        ' Both branches set the same height, so the description area is 96 pixels
                        ' whichever link layout is chosen.
                        Lbl_FunctionDesc.Height = 96
                    Else
                        ' The caption and the first link's text are reset here because tip 252
                        ' renames these shared labels. The second link and the two extra labels
                        ' are hidden, and the column 4 step may show the second link again.
                        Lbl_VideoDemonstration.Text = "Video Demonstration :"
                        Lbl_VideoLink1.Text = "Video"
                        Lbl_VideoLink2.Visible = False
                        LLbl_Demo.Visible = False
                        LLbl_Videos.Visible = False
                        Lbl_FunctionDesc.Height = 96
                    End If
                End If
                ' For tip 252, a null second link leaves the four fixed links as they are. For
                ' other tips, it hides the second link and the two extra labels, which the branch
                ' above has usually hidden already.
                If reader.Item(4) Is DBNull.Value Then
                    If Tip_Number = 252 Then
                    Else
                        Lbl_VideoLink2.Visible = False
                        LLbl_Demo.Visible = False
                        LLbl_Videos.Visible = False
                    End If
                Else
                    ' A non-null second link is shown for every tip, because this step runs after
                    ' the Link1 branches. So it also appears when Link1 was null, and for tip 252
                    ' it replaces the fixed Tag assigned above.
                    Lbl_VideoLink2.Tag = reader.Item(4)
                    Lbl_VideoLink2.Visible = True
                End If
                If reader.Item(5) Is DBNull.Value Then
                    Lbl_LocateUs.Visible = False
                    Lbl_LocateUsHeader.Visible = False
                Else
                    Lbl_LocateUs.Visible = True
                    Lbl_LocateUsHeader.Visible = True
                    ' Four leading spaces indent the location text, and ToString turns the column
                    ' value into text.
                    Lbl_LocateUs.Text = "    " & reader.Item(5).ToString
                End If
            End While
            ' On success, the reader and connection are closed here and again in Finally. Closing
            ' a reader or connection that is already closed has no effect.
            reader.Close()
            ReadCommand.Cancel()
            OledbConnection_Tip.Close()
        Catch ex As Exception
            ' Every failure in the block reaches this same message, not only a missing provider. A
            ' missing file, a wrong pfFolderPath or a non-numeric Tip_Number all show this text,
            ' and the real reason is written only to the console.
            MessageBox.Show("Cannot read file. Download & install AccessDatabaseEngine from Microsoft's website to open this file.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            System.Console.WriteLine(ex.Message)
        Finally
            ' reader is still Nothing when the failure happened before ExecuteReader, hence the
            ' check. The connection object always exists at this point, because it was created
            ' before the Try.
            If reader IsNot Nothing Then reader.Close()
            OledbConnection_Tip.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Moves forward one tip. At 251 the text becomes 252 and that tip is shown. At 252 the sum 253
    ''' is past the last number, so the user is asked whether to wrap to 1. Answering No subtracts
    ''' the one again, leaving Tip_Number at 252 with nothing reloaded.
    ''' </summary>
    Private Sub Btn_NextTip_Click(sender As System.Object, e As System.EventArgs) _
                Handles Btn_NextTip.Click
        ' The text is converted to a number, one is added, and the result is stored back as text,
        ' so "9" becomes "10".
        Tip_Number = Tip_Number + 1
        If Tip_Number > 252 Then
            Dim Userselection As New DialogResult
            Userselection = MessageBox.Show("This is the last tip. " + vbCrLf + " Do you want to go to tip 1?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If Userselection = Windows.Forms.DialogResult.Yes Then
                Tip_Number = 1
                ' Setting the spin value raises ValueChanged when the value differs, and that
                ' handler shows tip 1 on its own. The explicit call then repeats the load, and the
                ' label is written last.
                TipNavigation.Value = CInt(Tip_Number)
                ShowTip_ofTheDay()
                lbl_TipNo.Text = Tip_Number
            Else
                Tip_Number = Tip_Number - 1
            End If
        Else
            ' Uses the same order as the wrap branch: spin box, then the query, then the label.
            ' The label therefore ends on Tip_Number even if ValueChanged wrote it first.
            TipNavigation.Value = CInt(Tip_Number)
            ShowTip_ofTheDay()
            lbl_TipNo.Text = Tip_Number
        End If

    End Sub


    ''' <summary>
    ''' Closing by the title bar, or by any other route, also passes through CloseTheForm. When the
    ''' Close button has already run it, Frm_Close is True and this call does nothing.
    ''' </summary>
    Private Sub Frm_TipOftheDay_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) _
             Handles MyBase.FormClosed
        CloseTheForm()
    End Sub

    ''' <summary>
    ''' Fires whenever the spin value changes, including the assignments in the Load chain and in
    ''' the buttons. Those paths therefore load the tip here as well as through their own call. The
    ''' Decimal value becomes the new Tip_Number text, so 37 gives "37".
    ''' </summary>
    Private Sub TipNavigation_ValueChanged(sender As System.Object, e As System.EventArgs) _
            Handles TipNavigation.ValueChanged
        lbl_TipNo.Text = TipNavigation.Value
        Tip_Number = TipNavigation.Value
        lbl_TipNo.Text = Tip_Number
        ShowTip_ofTheDay()
    End Sub

    ''' <summary>
    ''' Moves back one tip; from 40, for example, tip 39 is shown. At tip 1 the result 0 is below
    ''' the first number, and the prompt offers tip 2. Yes sets 2, while No adds the one back so
    ''' that Tip_Number stays at 1.
    ''' </summary>
    Private Sub Btn_PreviousTip_Click(sender As System.Object, e As System.EventArgs) _
        Handles Btn_PreviousTip.Click
        Tip_Number = Tip_Number - 1
        If Tip_Number < 1 Then
            Dim Userselection As New DialogResult
            Userselection = MessageBox.Show("This is the first tip. " + vbCrLf + " Do you want to go to tip 2?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If Userselection = Windows.Forms.DialogResult.Yes Then
                Tip_Number = 2
                TipNavigation.Value = CInt(Tip_Number)
                ShowTip_ofTheDay()
                lbl_TipNo.Text = Tip_Number
            Else
                Tip_Number = Tip_Number + 1
            End If

        Else
            TipNavigation.Value = CInt(Tip_Number)
            ShowTip_ofTheDay()
            lbl_TipNo.Text = Tip_Number
        End If

    End Sub

    ''' <summary>
    ''' Jumps to tip 1 in the same spin box, query, label order as the other buttons. ValueChanged
    ''' may already have loaded it if the spin value changed.
    ''' </summary>
    Private Sub Btn_FirstTip_Click(sender As System.Object, e As System.EventArgs) _
            Handles Btn_FirstTip.Click
        Tip_Number = 1
        TipNavigation.Value = CInt(Tip_Number)
        ShowTip_ofTheDay()
        lbl_TipNo.Text = Tip_Number
    End Sub

    ''' <summary>
    ''' Jumps to 252, the same last number that Next tests against, so this tip also gets the fixed
    ''' layout in ShowTip_ofTheDay.
    ''' </summary>
    Private Sub Btn_LastTip_Click(sender As System.Object, e As System.EventArgs) _
              Handles Btn_LastTip.Click
        Tip_Number = 252
        TipNavigation.Value = CInt(Tip_Number)
        ShowTip_ofTheDay()
        lbl_TipNo.Text = Tip_Number
    End Sub

    ''' <summary>
    ''' Moving focus into the spin box reloads the tip for its current value. Nothing changes unless
    ''' Value differs from Tip_Number, apart from one more query.
    ''' </summary>
    Private Sub TipNavigation_Enter(sender As System.Object, e As System.EventArgs) Handles TipNavigation.Enter
        Tip_Number = TipNavigation.Value
        lbl_TipNo.Text = Tip_Number
        ShowTip_ofTheDay()
    End Sub

    ''' <summary>
    ''' Saves the tip to show next time, then closes the form, and does both only once. With tip 7
    ''' showing, 8 is written to gTipNo. At 251 the sum 252 meets the &gt;= 252 test and 1 is
    ''' written instead, as also happens at 252. gShowTip is set to False in the same step.
    ''' </summary>
    Private Sub CloseTheForm()
        ' Me.Close below raises FormClosed, which calls back into this method. Without this guard,
        ' the saved number would advance twice, for example from 7 to 9.
        If Frm_Close = False Then
            Try
                Dim Tip_RegistryPath As [String] = "MicrosoftWave3XL\\JavaVM"
                Dim Registry As RegistryKey = Nothing
                ' If the subkey does not exist, OpenSubKey returns Nothing and the first SetValue
                ' throws. The empty Catch then skips both writes, but the form still closes.
                Registry = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" & Tip_RegistryPath & "", True)
                ' Tip_Number itself is advanced here. After this method runs, the field holds the
                ' next number, not the tip on screen.
                Tip_Number = CInt(Tip_Number) + 1
                If CInt(Tip_Number) >= 252 Then
                    Tip_Number = 1
                End If
                ' Tip_Number is a String, so the value is stored as registry text. Load reads it
                ' back as text and checks it with CInt.
                Registry.SetValue("gTipNo", Tip_Number)
                Registry.SetValue("gShowTip", "False")
                Registry.Close()
            Catch ex As Exception

            End Try

            ' The flag is set after the Try, so it is raised even when the registry writes failed.
            ' That stops the FormClosed re-entry from trying them again.
            Frm_Close = True
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Reloads from the spin box's current Value, doing what ValueChanged does. Clicking it makes
    ''' the display match the shown number even when no change event has fired.
    ''' </summary>
    Private Sub Btn_Go_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Go.Click
        Tip_Number = TipNavigation.Value
        lbl_TipNo.Text = Tip_Number
        ShowTip_ofTheDay()
    End Sub

    ''' <summary>
    ''' Opens the TipoftheDay.html topic in the help file named by gReHelpFile. A failure to open
    ''' it is shown to the user.
    ''' </summary>
    Private Sub Frm_TipOftheDay_HelpButtonClicked(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Try
            ' HelpNavigator.Topic makes the last argument a topic inside the help file named by
            ' gReHelpFile, rather than a keyword or an index entry.
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "TipoftheDay.html")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Help", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
