' Lets the user pick other worksheets of the active workbook and group them with the active one,
' so that text typed afterwards lands on all of them at once. On load the active sheet's name is
' stored in ActiveSheetName and offered in the combo box. Setting the combo's index fills the
' checklist with every other worksheet name. The OK handler gathers the stored name plus the
' checked names and selects them together through Excel's Sheets collection. It then asks whether
' to keep the group: Yes closes the form with the group in place, and No reselects the active
' sheet alone before closing. ActiveSheetName is the state the handlers share, so it must be set
' before the combo's index changes.
Option Compare Text
Public Class Frm_TextAsSimultaneously
    ''' <summary>
    ''' Holds the name of the sheet that was active when the form loaded and stays fixed while the
    ''' form is open. It is left out of the checklist, always goes first in the grouped names on OK,
    ''' and is the sheet reselected when the user answers No. It stays empty when the load-time
    ''' lookup fails.
    ''' </summary>
    Dim ActiveSheetName As String = ""

    ''' <summary>
    ''' Load only records the active sheet and offers it in the combo. The checklist is filled as a
    ''' side effect of setting the selected index, through Cbo_ActiveWorksheet_SelectedIndexChanged.
    ''' </summary>
    Private Sub Frm_TextAsSimultaneously_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' QuickTip is set before the Try, so it is assigned even when reading the active sheet
        ' fails. The text is the same for either state of eCAAT_TS_SelectState.
        If eCAAT_TS_SelectState Then
            QuickTip = "Enter Text Simultaneously"
        Else
            QuickTip = "Enter Text Simultaneously"
        End If
        ' Any failure in this block, such as there being no active sheet to read, is swallowed.
        ' The combo then stays empty, the checklist is never filled, and buttonOK_Click returns at
        ' its first check.
        Try

            ' The name must be stored before SelectedIndex is set, because the change event that
            ' follows compares each worksheet against this field to keep the active sheet out of
            ' the checklist.
            ActiveSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
            ' The combo only ever holds this single name, so index 0 below is always that name.
            Me.Cbo_ActiveWorksheet.Items.add(ActiveSheetName)
            ' Setting index 0 on a combo that has just received its only item raises
            ' SelectedIndexChanged, which builds the checklist.
            Me.Cbo_ActiveWorksheet.SelectedIndex = 0

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the checklist from scratch, listing each worksheet of the active workbook except
    ''' the stored active sheet. For example, with sheets Data, Jan and Feb and Data active, the
    ''' list becomes Jan, Feb in workbook order. Excel errors are ignored, leaving whatever had been
    ''' cleared or added so far.
    ''' </summary>
    Private Sub Cbo_ActiveWorksheet_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_ActiveWorksheet.SelectedIndexChanged
        Try
            ' Clearing first keeps names from being listed twice if the event fires again.
            Chlb_SelectWorksheet.Items.Clear()
            ' Worksheets holds only worksheets, so chart sheets never appear. Each item is late
            ' bound and read through its Name property.
            For Each item In Globals.ThisAddIn.Application.Worksheets
                ' Under Option Compare Text this match ignores letter case, so the active sheet is
                ' skipped even if the stored name differs only in case.
                If item.Name = ActiveSheetName Then
                Else
                    Chlb_SelectWorksheet.Items.Add(item.Name)
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on every toggle of the box. Ticking it passes the whole checklist to SelectAll, and
    ''' clearing it passes the whole checklist to UnSelectAll, including items the user had checked
    ''' one by one.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked Then
            SelectAll(Me.Chlb_SelectWorksheet)
        Else
            UnSelectAll(Me.Chlb_SelectWorksheet)
        End If
    End Sub

    ''' <summary>
    ''' Builds the list of sheet names to group, selects them together in Excel, and then lets the
    ''' user keep or drop the group. Nothing is grouped unless both guards pass.
    ''' </summary>
    Private Sub buttonOK_Click(sender As Object, e As EventArgs) Handles buttonOK.Click
        ' Untyped, so it holds the boxed DialogResult returned by MessageBox.Show and is compared
        ' against DialogResult members at the end.
        Dim result
        ' This check and the next one return early after a message box. Each leaves the form open
        ' so the user can correct the choice, and no sheet selection in Excel has changed yet.
        If Cbo_ActiveWorksheet.SelectedItem = "" Then
            MessageBox.Show("Please select worksheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        ' With no checked sheet there is nothing to group beyond the active sheet itself, so the
        ' handler stops here.
        If Chlb_SelectWorksheet.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select atleast one worksheet to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Dim SelectWorksheetItem As String = ""
        ' ArList receives the active sheet at index 0, followed by each checked name. CheckedItems
        ' follows list order rather than click order. For example, checking Feb and then Jan in a
        ' list of Jan, Feb yields Data, Jan, Feb.
        Dim ArList As New ArrayList
        ArList.Add(ActiveSheetName)
        ' CheckedItems is read by index and each entry is turned into its text, so ArList holds
        ' only strings. The Case Else conversion to a String array depends on that.
        For i = 0 To Chlb_SelectWorksheet.CheckedItems.Count - 1
            SelectWorksheetItem = Chlb_SelectWorksheet.CheckedItems(i).ToString()
            ArList.add(SelectWorksheetItem)
        Next

        ' aa is one more than the number of checked sheets. Checking three sheets makes it 4, so
        ' the Case 4 line builds a four-name array from ArList(0) to ArList(3).
        Dim aa As Integer = 0
        aa = ArList.Count()
        ' Each Case passes Sheets an array of exactly aa names, and Select then groups those
        ' sheets. Totals from 1 to 50 are matched by their own Case. With more, Case Else passes
        ' the whole list as one array of names.
        Select Case aa
            Case 1
                ' Each ArList entry is an Object holding a string and is converted to String as it
                ' is placed in the array literal.
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0)}).Select()
            Case 2
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1)}).Select()
            Case 3
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2)}).Select()
            Case 4
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3)}).Select()
            Case 5
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4)}).Select()
            Case 6
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5)}).Select()
            Case 7
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6)}).Select()
            Case 8
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7)}).Select()
            Case 9
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8)}).Select()
            Case 10
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9)}).Select()
            Case 11
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10)}).Select()
            Case 12
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11)}).Select()
            Case 13
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12)}).Select()
            Case 14
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13)}).Select()
            Case 15
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14)}).Select()
            Case 16
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15)}).Select()
            Case 17
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16)}).Select()
            Case 18
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17)}).Select()
            Case 19
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18)}).Select()
            Case 20
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19)}).Select()
            Case 21
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20)}).Select()
            Case 22
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20), ArList(21)}).Select()
            Case 23
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20), ArList(21), ArList(22)}).Select()
            Case 24
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20), ArList(21), ArList(22), ArList(23)}).Select()
            Case 25
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20), ArList(21), ArList(22), ArList(23), ArList(24)}).Select()
            Case 26
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20), ArList(21), ArList(22), ArList(23), ArList(24), ArList(25)}).Select()
            Case 27
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20), ArList(21), ArList(22), ArList(23), ArList(24), ArList(25), ArList(26)}).Select()
            Case 28
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20), ArList(21), ArList(22), ArList(23), ArList(24), ArList(25), ArList(26), ArList(27)}).Select()
            Case 29
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20), ArList(21), ArList(22), ArList(23), ArList(24), ArList(25), ArList(26), ArList(27), ArList(28)}).Select()
            Case 30
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20), ArList(21), ArList(22), ArList(23), ArList(24), ArList(25), ArList(26), ArList(27), ArList(28), ArList(29)}).Select()
            Case 31
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20), ArList(21), ArList(22), ArList(23), ArList(24), ArList(25), ArList(26), ArList(27), ArList(28), ArList(29), ArList(30)}).Select()
            Case 32
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20), ArList(21), ArList(22), ArList(23), ArList(24), ArList(25), ArList(26), ArList(27), ArList(28), ArList(29), ArList(30), ArList(31)}).Select()
            Case 33
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20), ArList(21), ArList(22), ArList(23), ArList(24), ArList(25), ArList(26), ArList(27), ArList(28), ArList(29), ArList(30), ArList(31), ArList(32)}).Select()
            Case 34
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20), ArList(21), ArList(22), ArList(23), ArList(24), ArList(25), ArList(26), ArList(27), ArList(28), ArList(29), ArList(30), ArList(31), ArList(32), ArList(33)}).Select()
            Case 35
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20), ArList(21), ArList(22), ArList(23), ArList(24), ArList(25), ArList(26), ArList(27), ArList(28), ArList(29), ArList(30), ArList(31), ArList(32), ArList(33), ArList(34)}).Select()
            Case 36
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20), ArList(21), ArList(22), ArList(23), ArList(24), ArList(25), ArList(26), ArList(27), ArList(28), ArList(29), ArList(30), ArList(31), ArList(32), ArList(33), ArList(34), ArList(35)}).Select()
            Case 37
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20), ArList(21), ArList(22), ArList(23), ArList(24), ArList(25), ArList(26), ArList(27), ArList(28), ArList(29), ArList(30), ArList(31), ArList(32), ArList(33), ArList(34), ArList(35), ArList(36)}).Select()
            Case 38
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20), ArList(21), ArList(22), ArList(23), ArList(24), ArList(25), ArList(26), ArList(27), ArList(28), ArList(29), ArList(30), ArList(31), ArList(32), ArList(33), ArList(34), ArList(35), ArList(36), ArList(37)}).Select()
            Case 39
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20), ArList(21), ArList(22), ArList(23), ArList(24), ArList(25), ArList(26), ArList(27), ArList(28), ArList(29), ArList(30), ArList(31), ArList(32), ArList(33), ArList(34), ArList(35), ArList(36), ArList(37), ArList(38)}).Select()
            Case 40
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20), ArList(21), ArList(22), ArList(23), ArList(24), ArList(25), ArList(26), ArList(27), ArList(28), ArList(29), ArList(30), ArList(31), ArList(32), ArList(33), ArList(34), ArList(35), ArList(36), ArList(37), ArList(38), ArList(39)}).Select()
            Case 41
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20), ArList(21), ArList(22), ArList(23), ArList(24), ArList(25), ArList(26), ArList(27), ArList(28), ArList(29), ArList(30), ArList(31), ArList(32), ArList(33), ArList(34), ArList(35), ArList(36), ArList(37), ArList(38), ArList(39), ArList(40)}).Select()
            Case 42
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20), ArList(21), ArList(22), ArList(23), ArList(24), ArList(25), ArList(26), ArList(27), ArList(28), ArList(29), ArList(30), ArList(31), ArList(32), ArList(33), ArList(34), ArList(35), ArList(36), ArList(37), ArList(38), ArList(39), ArList(40), ArList(41)}).Select()
            Case 43
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20), ArList(21), ArList(22), ArList(23), ArList(24), ArList(25), ArList(26), ArList(27), ArList(28), ArList(29), ArList(30), ArList(31), ArList(32), ArList(33), ArList(34), ArList(35), ArList(36), ArList(37), ArList(38), ArList(39), ArList(40), ArList(41), ArList(42)}).Select()
            Case 44
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20), ArList(21), ArList(22), ArList(23), ArList(24), ArList(25), ArList(26), ArList(27), ArList(28), ArList(29), ArList(30), ArList(31), ArList(32), ArList(33), ArList(34), ArList(35), ArList(36), ArList(37), ArList(38), ArList(39), ArList(40), ArList(41), ArList(42), ArList(43)}).Select()
            Case 45
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20), ArList(21), ArList(22), ArList(23), ArList(24), ArList(25), ArList(26), ArList(27), ArList(28), ArList(29), ArList(30), ArList(31), ArList(32), ArList(33), ArList(34), ArList(35), ArList(36), ArList(37), ArList(38), ArList(39), ArList(40), ArList(41), ArList(42), ArList(43), ArList(44)}).Select()
            Case 46
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20), ArList(21), ArList(22), ArList(23), ArList(24), ArList(25), ArList(26), ArList(27), ArList(28), ArList(29), ArList(30), ArList(31), ArList(32), ArList(33), ArList(34), ArList(35), ArList(36), ArList(37), ArList(38), ArList(39), ArList(40), ArList(41), ArList(42), ArList(43), ArList(44), ArList(45)}).Select()
            Case 47
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20), ArList(21), ArList(22), ArList(23), ArList(24), ArList(25), ArList(26), ArList(27), ArList(28), ArList(29), ArList(30), ArList(31), ArList(32), ArList(33), ArList(34), ArList(35), ArList(36), ArList(37), ArList(38), ArList(39), ArList(40), ArList(41), ArList(42), ArList(43), ArList(44), ArList(45), ArList(46)}).Select()
            Case 48
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20), ArList(21), ArList(22), ArList(23), ArList(24), ArList(25), ArList(26), ArList(27), ArList(28), ArList(29), ArList(30), ArList(31), ArList(32), ArList(33), ArList(34), ArList(35), ArList(36), ArList(37), ArList(38), ArList(39), ArList(40), ArList(41), ArList(42), ArList(43), ArList(44), ArList(45), ArList(46), ArList(47)}).Select()
            Case 49
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20), ArList(21), ArList(22), ArList(23), ArList(24), ArList(25), ArList(26), ArList(27), ArList(28), ArList(29), ArList(30), ArList(31), ArList(32), ArList(33), ArList(34), ArList(35), ArList(36), ArList(37), ArList(38), ArList(39), ArList(40), ArList(41), ArList(42), ArList(43), ArList(44), ArList(45), ArList(46), ArList(47), ArList(48)}).Select()
            Case 50
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {ArList(0), ArList(1), ArList(2), ArList(3), ArList(4), ArList(5), ArList(6), ArList(7), ArList(8), ArList(9), ArList(10), ArList(11), ArList(12), ArList(13), ArList(14), ArList(15), ArList(16), ArList(17), ArList(18), ArList(19), ArList(20), ArList(21), ArList(22), ArList(23), ArList(24), ArList(25), ArList(26), ArList(27), ArList(28), ArList(29), ArList(30), ArList(31), ArList(32), ArList(33), ArList(34), ArList(35), ArList(36), ArList(37), ArList(38), ArList(39), ArList(40), ArList(41), ArList(42), ArList(43), ArList(44), ArList(45), ArList(46), ArList(47), ArList(48), ArList(49)}).Select()
            ' Reached with 51 or more names. ToArray(GetType(String)) copies the ArrayList into a
            ' String array, which works because every entry added above is a String.
            Case Else
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(ArList.ToArray(GetType(String))).Select()
        End Select
        ' Asked only after the sheets are already grouped, so the Excel window shows the group
        ' while the user decides. The box offers Yes, No and Cancel.
        result = MessageBox.Show("Do you want to add data into selected sheets simultaneously. " & vbCrLf & " Click ""Yes"" to add data simuntaneously." & vbCrLf & " Click ""No"" to Exit.", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
        ' Yes closes the form and leaves the group selected, so an entry typed next on the active
        ' sheet goes into the same cells of every grouped sheet, as Excel does for grouped sheets.
        ' Cancel matches neither branch, so the form stays open with the sheets still grouped.
        If result = System.Windows.Forms.DialogResult.Yes Then
            Me.Close()
        ElseIf result = System.Windows.Forms.DialogResult.No Then
            ' Selecting the stored active sheet on its own replaces the multi-sheet selection,
            ' which ends the grouping before the form closes.
            Globals.ThisAddIn.Application.Sheets(ActiveSheetName).Select()
            Me.Close()

        End If
    End Sub

    ''' <summary>
    ''' Closes the form and then sets DisplayAlerts and ScreenUpdating to True, whatever they were
    ''' before. These lines still run because Close does not leave the method. The OK path touches
    ''' neither setting.
    ''' </summary>
    Private Sub buttonCancel_Click(sender As Object, e As EventArgs) Handles buttonCancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Opens the same topic page from one of two help files, chosen by eCAAT_TS_SelectState as in
    ''' the load handler.
    ''' </summary>
    Private Sub buttonHelp_Click(sender As Object, e As EventArgs) Handles buttonHelp.Click
        If eCAAT_TS_SelectState Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "EnterTextSimultaneously.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "EnterTextSimultaneously.html")
        End If
    End Sub

    ''' <summary>
    ''' Shows the tip form modally. Using disposes it once ShowDialog returns, so each click creates
    ''' a fresh instance.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using dlg As New Frm_TipOftheDay
            dlg.ShowDialog()
        End Using
    End Sub
End Class
