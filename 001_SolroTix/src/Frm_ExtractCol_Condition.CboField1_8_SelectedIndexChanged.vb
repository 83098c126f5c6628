' Responds when the user picks a column in one of eight field combo boxes, each row of the filter
' form having its own handler, value box, pair of group boxes and pair of date pickers. Each
' handler reads the column type tag in the selected text ("(N)", "(C)", "(D)" or "(S)") and passes
' it, with the row number taken from the sender's name, to FillFilterComboBox. Date columns go
' further: the handler strips the tag to recover the column name and queries the minimum and
' maximum of that column from tabname. The connection is the fixed database file when gREeCAATdemo
' is True, otherwise a workbook with s as its data source. Both results pass through the shared
' field resultqry and are written to the row's two date pickers.
Imports System.Data.OleDb
Partial Public Class Frm_ExtractCol_Condition
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row 1 handler. The row number is read from the sender, not fixed in the code, so the same
    ''' body works in every row's copy. Only the date branch changes the form's layout or touches
    ''' the data source.
    ''' </summary>
    Private Sub CboField1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboField1.SelectedIndexChanged
        Dim Obj As String
        ' sender is typed Object, so .name and .text are resolved late at run time. This only
        ' compiles because strict typing is off for this file.
        Obj = sender.name
        Dim CboText As String
        CboText = sender.text

        Dim chk As Integer
        ' Stripping the prefix from the control name leaves only its digits, e.g. "CboField1"
        ' becomes "1", which is then converted implicitly to the Integer 1. A control name that
        ' leaves non-numeric text would make this conversion throw.
        chk = Obj.Replace("CboField", "")
        ' The tags are tested in the order N, C, D, S and only the first match runs. A text that
        ' contains none of the four tags does nothing at all.
        If CboText.Contains("(N)") Then
            FillFilterComboBox("(N)", chk)
        ElseIf CboText.Contains("(C)") Then
            FillFilterComboBox("(C)", chk)
        ElseIf CboText.Contains("(D)") Then

            FillFilterComboBox("(D)", chk)


            ' For a date column this row hides GroupBox1 and shows GroupBox2, which holds the date
            ' pickers filled at the end of this branch.
            Me.GroupBox1.Visible = False
            Me.GroupBox2.Visible = True
            Dim cboVal As String = Nothing
            Try
                cboVal = CboText
                ' Each TrimEnd removes every trailing copy of its character. For "InvDate (D)" the
                ' steps give "InvDate (D", then "InvDate (", then "InvDate ", then "InvDate", the
                ' bare column name used in the queries.
                cboVal = cboVal.TrimEnd(")")
                cboVal = cboVal.TrimEnd("D")
                cboVal = cboVal.TrimEnd("(")
                cboVal = cboVal.TrimEnd(" ")

            Catch ex As Exception
                ' If the trimming throws, the row's selected value item is used as the column name
                ' instead.
                cboVal = CboValue1.SelectedItem
            End Try
            Dim d1 As String, d2 As String
            d1 = ""
            d2 = ""
            Dim qrys1 As String = Nothing
            Dim qrys2 As String = Nothing


            '---/// Retrieve Minimum Value ///---
            qrys1 = "Select min([" & cboVal & "]) From [" & tabname & "]"
            '//OPEN CONNECTION
            Dim mycnn1 As OleDb.OleDbConnection
            ' With the flag set, the database file at the fixed path is opened. Otherwise the ACE
            ' provider opens s as an Excel 12.0 workbook, and HDR=YES makes its first row supply
            ' the column names that cboVal must match.
            If gREeCAATdemo = True Then
                mycnn1 = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" + ";Jet OLEDB:Database Password=;")

            Else
                mycnn1 = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")

            End If
            ' Open runs before the Try, so a failed open leaves no connection for the Finally to
            ' close and the exception leaves the handler.
            mycnn1.Open()
            Try


            '--- Query X
            Dim mycmd1 As New OleDb.OleDbCommand(qrys1, mycnn1)
            mycmd1.CommandType = CommandType.Text
            ' An aggregate query returns a single row, so the loop copies exactly one value into
            ' resultqry. Brackets around the column and table names let names that contain spaces
            ' be used.
            Dim myReader1 As OleDb.OleDbDataReader = mycmd1.ExecuteReader()
            While myReader1.Read()
                ' If the column holds no values, the minimum is a database null, whose ToString
                ' gives an empty string.
                resultqry = myReader1.Item(0).ToString()

            End While
            myReader1.Close()
            ' The minimum has to be copied out of resultqry now, because the maximum query below
            ' writes to the same field.
            d1 = resultqry
            '---/// Retrieve Maximum Value ///---
            qrys2 = "Select max([" & cboVal & "]) From [" & tabname & "]"
            '--- Query Y
            Dim mycmd2 As New OleDb.OleDbCommand(qrys2, mycnn1)
            mycmd2.CommandType = CommandType.Text
            Dim myReader2 As OleDb.OleDbDataReader = mycmd2.ExecuteReader()
            While myReader2.Read()
                ' The same single-row read, this time for the maximum; it replaces the minimum
                ' held in resultqry.
                resultqry = myReader2.Item(0).ToString()



            End While
            myReader2.Close()
            d2 = resultqry

            Finally
                ' The connection is closed whether or not either query throws, and both commands
                ' share this one open connection.
                mycnn1.Close()
            End Try


            ' The text is assigned as strings. In this row the minimum goes to DateTimePicker1 and
            ' the maximum to DateTimePicker2.
            Me.DateTimePicker1.Text = d1
            Me.DateTimePicker2.Text = d2
        ElseIf CboText.Contains("(S)") Then
            ' A "(S)" column only refreshes the filter list. The group box layout is left as it
            ' was.
            FillFilterComboBox("(S)", chk)
        End If


    End Sub

    ''' <summary>
    ''' Row 2 copy of the row 1 handler. It differs only in the controls it uses: GroupBox4 and
    ''' GroupBox3, CboValue2, and DateTimePicker4 and DateTimePicker3.
    ''' </summary>
    Private Sub CboField2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboField2.SelectedIndexChanged
        Dim Obj As String
        Obj = sender.name
        Dim CboText As String
        CboText = sender.text

        Dim chk As Integer
        ' "CboField2" leaves "2", so FillFilterComboBox receives row 2.
        chk = Obj.Replace("CboField", "")
        If CboText.Contains("(N)") Then
            FillFilterComboBox("(N)", chk)
        ElseIf CboText.Contains("(C)") Then
            FillFilterComboBox("(C)", chk)
        ElseIf CboText.Contains("(D)") Then

            FillFilterComboBox("(D)", chk)


            ' Date layout for row 2: GroupBox4 is hidden and GroupBox3 is shown.
            Me.GroupBox4.Visible = False
            Me.GroupBox3.Visible = True

            Dim cboVal As String = Nothing
            Try
                cboVal = CboText
                cboVal = cboVal.TrimEnd(")")
                cboVal = cboVal.TrimEnd("D")
                cboVal = cboVal.TrimEnd("(")
                cboVal = cboVal.TrimEnd(" ")

            Catch ex As Exception
                ' The fallback column name here comes from CboValue2.
                cboVal = CboValue2.SelectedItem
            End Try
            Dim d1 As String, d2 As String
            d1 = ""
            d2 = ""
            Dim qrys1 As String = Nothing
            Dim qrys2 As String = Nothing


            '---/// Retrieve Minimum Value ///---
            qrys1 = "Select min([" & cboVal & "]) From [" & tabname & "]"
            '//OPEN CONNECTION
            Dim mycnn1 As OleDb.OleDbConnection
            ' The data source is chosen per call, so changing gREeCAATdemo or s takes effect on
            ' the next selection.
            If gREeCAATdemo = True Then
                mycnn1 = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" + ";Jet OLEDB:Database Password=;")

            Else
                mycnn1 = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")

            End If
            mycnn1.Open()
            Try


            '--- Query X
            Dim mycmd1 As New OleDb.OleDbCommand(qrys1, mycnn1)
            mycmd1.CommandType = CommandType.Text
            Dim myReader1 As OleDb.OleDbDataReader = mycmd1.ExecuteReader()
            While myReader1.Read()
                resultqry = myReader1.Item(0).ToString()

            End While
            myReader1.Close()
            ' If the reader returned no row, resultqry would still hold its earlier value, so d1
            ' would repeat it.
            d1 = resultqry
            '---/// Retrieve Maximum Value ///---
            qrys2 = "Select max([" & cboVal & "]) From [" & tabname & "]"
            '--- Query Y
            Dim mycmd2 As New OleDb.OleDbCommand(qrys2, mycnn1)
            mycmd2.CommandType = CommandType.Text
            Dim myReader2 As OleDb.OleDbDataReader = mycmd2.ExecuteReader()
            While myReader2.Read()
                resultqry = myReader2.Item(0).ToString()



            End While
            myReader2.Close()
            d2 = resultqry

            Finally
                mycnn1.Close()
            End Try
            ' In this row the minimum goes to DateTimePicker4 and the maximum to DateTimePicker3,
            ' the reverse of row 1's numbering.
            Me.DateTimePicker4.Text = d1
            Me.DateTimePicker3.Text = d2

        ElseIf CboText.Contains("(S)") Then
            FillFilterComboBox("(S)", chk)
        End If


    End Sub

    ''' <summary>
    ''' Row 3 copy. It uses GroupBox6 and GroupBox5, CboValue3, and DateTimePicker6 and
    ''' DateTimePicker5.
    ''' </summary>
    Private Sub CboField3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboField3.SelectedIndexChanged
        Dim Obj As String
        Obj = sender.name
        Dim CboText As String
        CboText = sender.text

        Dim chk As Integer
        ' "CboField3" gives row 3.
        chk = Obj.Replace("CboField", "")
        If CboText.Contains("(N)") Then
            FillFilterComboBox("(N)", chk)
        ElseIf CboText.Contains("(C)") Then
            FillFilterComboBox("(C)", chk)
        ElseIf CboText.Contains("(D)") Then

            FillFilterComboBox("(D)", chk)

            ' Date layout for row 3: GroupBox6 is hidden and GroupBox5 is shown.
            Me.GroupBox6.Visible = False
            Me.GroupBox5.Visible = True

            Dim cboVal As String = Nothing
            Try
                cboVal = CboText
                cboVal = cboVal.TrimEnd(")")
                cboVal = cboVal.TrimEnd("D")
                cboVal = cboVal.TrimEnd("(")
                cboVal = cboVal.TrimEnd(" ")

            Catch ex As Exception
                ' The fallback column name comes from CboValue3.
                cboVal = CboValue3.SelectedItem
            End Try
            Dim d1 As String, d2 As String
            d1 = ""
            d2 = ""
            Dim qrys1 As String = Nothing
            Dim qrys2 As String = Nothing


            '---/// Retrieve Minimum Value ///---
            qrys1 = "Select min([" & cboVal & "]) From [" & tabname & "]"
            '//OPEN CONNECTION
            Dim mycnn1 As OleDb.OleDbConnection
            If gREeCAATdemo = True Then
                mycnn1 = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" + ";Jet OLEDB:Database Password=;")

            Else
                mycnn1 = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")

            End If
            ' The connection stays open for both aggregate queries and is closed once in the
            ' Finally.
            mycnn1.Open()
            Try


            '--- Query X
            Dim mycmd1 As New OleDb.OleDbCommand(qrys1, mycnn1)
            mycmd1.CommandType = CommandType.Text
            Dim myReader1 As OleDb.OleDbDataReader = mycmd1.ExecuteReader()
            While myReader1.Read()
                resultqry = myReader1.Item(0).ToString()

            End While
            myReader1.Close()
            ' The minimum is saved before the maximum query reuses resultqry.
            d1 = resultqry
            '---/// Retrieve Maximum Value ///---
            qrys2 = "Select max([" & cboVal & "]) From [" & tabname & "]"
            '--- Query Y
            Dim mycmd2 As New OleDb.OleDbCommand(qrys2, mycnn1)
            mycmd2.CommandType = CommandType.Text
            Dim myReader2 As OleDb.OleDbDataReader = mycmd2.ExecuteReader()
            While myReader2.Read()
                resultqry = myReader2.Item(0).ToString()



            End While
            myReader2.Close()
            d2 = resultqry

            Finally
                mycnn1.Close()
            End Try

            ' From row 2 onward, row n sends its minimum to DateTimePicker(2n) and its maximum to
            ' DateTimePicker(2n-1); here 6 and 5.
            Me.DateTimePicker6.Text = d1
            Me.DateTimePicker5.Text = d2

        ElseIf CboText.Contains("(S)") Then
            FillFilterComboBox("(S)", chk)
        End If


    End Sub

    ''' <summary>
    ''' Row 4 copy. It uses GroupBox8 and GroupBox7, CboValue4, and DateTimePicker8 and
    ''' DateTimePicker7.
    ''' </summary>
    Private Sub CboField4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboField4.SelectedIndexChanged
        Dim Obj As String
        Obj = sender.name
        Dim CboText As String
        CboText = sender.text

        Dim chk As Integer
        ' "CboField4" gives row 4.
        chk = Obj.Replace("CboField", "")
        If CboText.Contains("(N)") Then
            FillFilterComboBox("(N)", chk)
        ElseIf CboText.Contains("(C)") Then
            FillFilterComboBox("(C)", chk)
        ElseIf CboText.Contains("(D)") Then

            FillFilterComboBox("(D)", chk)


            ' Date layout for row 4: GroupBox8 is hidden and GroupBox7 is shown.
            Me.GroupBox8.Visible = False
            Me.GroupBox7.Visible = True
            Dim cboVal As String = Nothing
            Try
                cboVal = CboText
                cboVal = cboVal.TrimEnd(")")
                cboVal = cboVal.TrimEnd("D")
                cboVal = cboVal.TrimEnd("(")
                cboVal = cboVal.TrimEnd(" ")

            Catch ex As Exception
                ' The fallback column name comes from CboValue4.
                cboVal = CboValue4.SelectedItem
            End Try
            Dim d1 As String, d2 As String
            d1 = ""
            d2 = ""
            Dim qrys1 As String = Nothing
            Dim qrys2 As String = Nothing


            '---/// Retrieve Minimum Value ///---
            qrys1 = "Select min([" & cboVal & "]) From [" & tabname & "]"
            '//OPEN CONNECTION
            Dim mycnn1 As OleDb.OleDbConnection
            If gREeCAATdemo = True Then
                mycnn1 = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" + ";Jet OLEDB:Database Password=;")

            Else
                mycnn1 = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")

            End If
            ' Opening happens outside the Try, so an open failure is not caught here.
            mycnn1.Open()
            Try


            '--- Query X
            Dim mycmd1 As New OleDb.OleDbCommand(qrys1, mycnn1)
            mycmd1.CommandType = CommandType.Text
            Dim myReader1 As OleDb.OleDbDataReader = mycmd1.ExecuteReader()
            While myReader1.Read()
                resultqry = myReader1.Item(0).ToString()

            End While
            myReader1.Close()
            ' The minimum is kept in d1 before resultqry is overwritten.
            d1 = resultqry
            '---/// Retrieve Maximum Value ///---
            qrys2 = "Select max([" & cboVal & "]) From [" & tabname & "]"
            '--- Query Y
            Dim mycmd2 As New OleDb.OleDbCommand(qrys2, mycnn1)
            mycmd2.CommandType = CommandType.Text
            Dim myReader2 As OleDb.OleDbDataReader = mycmd2.ExecuteReader()
            While myReader2.Read()
                resultqry = myReader2.Item(0).ToString()



            End While
            myReader2.Close()
            d2 = resultqry

            Finally
                mycnn1.Close()
            End Try

            ' Minimum to DateTimePicker8 and maximum to DateTimePicker7.
            Me.DateTimePicker8.Text = d1
            Me.DateTimePicker7.Text = d2
        ElseIf CboText.Contains("(S)") Then
            FillFilterComboBox("(S)", chk)
        End If

    End Sub

    ''' <summary>
    ''' Row 5 copy. It uses GroupBox10 and GroupBox9, CboValue5, and DateTimePicker10 and
    ''' DateTimePicker9.
    ''' </summary>
    Private Sub CboField5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboField5.SelectedIndexChanged
        Dim Obj As String
        Obj = sender.name
        Dim CboText As String
        CboText = sender.text

        Dim chk As Integer
        ' "CboField5" gives row 5.
        chk = Obj.Replace("CboField", "")
        If CboText.Contains("(N)") Then
            FillFilterComboBox("(N)", chk)
        ElseIf CboText.Contains("(C)") Then
            FillFilterComboBox("(C)", chk)
        ElseIf CboText.Contains("(D)") Then

            FillFilterComboBox("(D)", chk)

            ' Date layout for row 5: GroupBox10 is hidden and GroupBox9 is shown.
            Me.GroupBox10.Visible = False
            Me.GroupBox9.Visible = True

            Dim cboVal As String = Nothing
            Try
                cboVal = CboText
                cboVal = cboVal.TrimEnd(")")
                cboVal = cboVal.TrimEnd("D")
                cboVal = cboVal.TrimEnd("(")
                cboVal = cboVal.TrimEnd(" ")

            Catch ex As Exception
                ' The fallback column name comes from CboValue5.
                cboVal = CboValue5.SelectedItem
            End Try
            Dim d1 As String, d2 As String
            d1 = ""
            d2 = ""
            Dim qrys1 As String = Nothing
            Dim qrys2 As String = Nothing


            '---/// Retrieve Minimum Value ///---
            qrys1 = "Select min([" & cboVal & "]) From [" & tabname & "]"
            '//OPEN CONNECTION
            Dim mycnn1 As OleDb.OleDbConnection
            If gREeCAATdemo = True Then
                mycnn1 = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" + ";Jet OLEDB:Database Password=;")

            Else
                mycnn1 = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")

            End If
            mycnn1.Open()
            Try


            '--- Query X
            Dim mycmd1 As New OleDb.OleDbCommand(qrys1, mycnn1)
            mycmd1.CommandType = CommandType.Text
            Dim myReader1 As OleDb.OleDbDataReader = mycmd1.ExecuteReader()
            While myReader1.Read()
                resultqry = myReader1.Item(0).ToString()

            End While
            myReader1.Close()
            ' The minimum is held in d1 because the next read replaces resultqry.
            d1 = resultqry
            '---/// Retrieve Maximum Value ///---
            qrys2 = "Select max([" & cboVal & "]) From [" & tabname & "]"
            '--- Query Y
            Dim mycmd2 As New OleDb.OleDbCommand(qrys2, mycnn1)
            mycmd2.CommandType = CommandType.Text
            Dim myReader2 As OleDb.OleDbDataReader = mycmd2.ExecuteReader()
            While myReader2.Read()
                resultqry = myReader2.Item(0).ToString()



            End While
            myReader2.Close()
            d2 = resultqry

            Finally
                mycnn1.Close()
            End Try


            ' Minimum to DateTimePicker10 and maximum to DateTimePicker9.
            Me.DateTimePicker10.Text = d1
            Me.DateTimePicker9.Text = d2

        ElseIf CboText.Contains("(S)") Then
            FillFilterComboBox("(S)", chk)
        End If

    End Sub

    ''' <summary>
    ''' Row 6 copy. It uses GroupBox12 and GroupBox11, CboValue6, and DateTimePicker12 and
    ''' DateTimePicker11.
    ''' </summary>
    Private Sub CboField6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboField6.SelectedIndexChanged
        Dim Obj As String
        Obj = sender.name
        Dim CboText As String
        CboText = sender.text

        Dim chk As Integer
        ' "CboField6" gives row 6.
        chk = Obj.Replace("CboField", "")
        If CboText.Contains("(N)") Then
            FillFilterComboBox("(N)", chk)
        ElseIf CboText.Contains("(C)") Then
            FillFilterComboBox("(C)", chk)
        ElseIf CboText.Contains("(D)") Then

            FillFilterComboBox("(D)", chk)


            ' Date layout for row 6: GroupBox12 is hidden and GroupBox11 is shown.
            Me.GroupBox12.Visible = False
            Me.GroupBox11.Visible = True
            Dim cboVal As String = Nothing
            Try
                cboVal = CboText
                cboVal = cboVal.TrimEnd(")")
                cboVal = cboVal.TrimEnd("D")
                cboVal = cboVal.TrimEnd("(")
                cboVal = cboVal.TrimEnd(" ")

            Catch ex As Exception
                ' The fallback column name comes from CboValue6.
                cboVal = CboValue6.SelectedItem
            End Try
            Dim d1 As String, d2 As String
            d1 = ""
            d2 = ""
            Dim qrys1 As String = Nothing
            Dim qrys2 As String = Nothing


            '---/// Retrieve Minimum Value ///---
            qrys1 = "Select min([" & cboVal & "]) From [" & tabname & "]"
            '//OPEN CONNECTION
            Dim mycnn1 As OleDb.OleDbConnection
            If gREeCAATdemo = True Then
                mycnn1 = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" + ";Jet OLEDB:Database Password=;")

            Else
                mycnn1 = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")

            End If
            mycnn1.Open()
            Try


            '--- Query X
            Dim mycmd1 As New OleDb.OleDbCommand(qrys1, mycnn1)
            mycmd1.CommandType = CommandType.Text
            Dim myReader1 As OleDb.OleDbDataReader = mycmd1.ExecuteReader()
            While myReader1.Read()
                resultqry = myReader1.Item(0).ToString()

            End While
            myReader1.Close()
            ' The minimum is saved before the maximum query runs on the same connection.
            d1 = resultqry
            '---/// Retrieve Maximum Value ///---
            qrys2 = "Select max([" & cboVal & "]) From [" & tabname & "]"
            '--- Query Y
            Dim mycmd2 As New OleDb.OleDbCommand(qrys2, mycnn1)
            mycmd2.CommandType = CommandType.Text
            Dim myReader2 As OleDb.OleDbDataReader = mycmd2.ExecuteReader()
            While myReader2.Read()
                resultqry = myReader2.Item(0).ToString()

            End While
            myReader2.Close()
            d2 = resultqry

            Finally
                mycnn1.Close()
            End Try


            ' Minimum to DateTimePicker12 and maximum to DateTimePicker11.
            Me.DateTimePicker12.Text = d1
            Me.DateTimePicker11.Text = d2


        ElseIf CboText.Contains("(S)") Then
            FillFilterComboBox("(S)", chk)
        End If

    End Sub

    ''' <summary>
    ''' Row 7 copy. It uses GroupBox14 and GroupBox13, CboValue7, and DateTimePicker14 and
    ''' DateTimePicker13.
    ''' </summary>
    Private Sub CboField7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboField7.SelectedIndexChanged
        Dim Obj As String
        Obj = sender.name
        Dim CboText As String
        CboText = sender.text

        Dim chk As Integer
        ' "CboField7" gives row 7.
        chk = Obj.Replace("CboField", "")
        If CboText.Contains("(N)") Then
            FillFilterComboBox("(N)", chk)
        ElseIf CboText.Contains("(C)") Then
            FillFilterComboBox("(C)", chk)
        ElseIf CboText.Contains("(D)") Then

            FillFilterComboBox("(D)", chk)

            ' Date layout for row 7: GroupBox14 is hidden and GroupBox13 is shown.
            Me.GroupBox14.Visible = False
            Me.GroupBox13.Visible = True

            Dim cboVal As String = Nothing
            Try
                cboVal = CboText
                cboVal = cboVal.TrimEnd(")")
                cboVal = cboVal.TrimEnd("D")
                cboVal = cboVal.TrimEnd("(")
                cboVal = cboVal.TrimEnd(" ")

            Catch ex As Exception
                ' The fallback column name comes from CboValue7.
                cboVal = CboValue7.SelectedItem
            End Try
            Dim d1 As String, d2 As String
            d1 = ""
            d2 = ""
            Dim qrys1 As String = Nothing
            Dim qrys2 As String = Nothing


            '---/// Retrieve Minimum Value ///---
            qrys1 = "Select min([" & cboVal & "]) From [" & tabname & "]"
            '//OPEN CONNECTION
            Dim mycnn1 As OleDb.OleDbConnection
            If gREeCAATdemo = True Then
                mycnn1 = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" + ";Jet OLEDB:Database Password=;")

            Else
                mycnn1 = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")

            End If
            mycnn1.Open()
            Try


            '--- Query X
            Dim mycmd1 As New OleDb.OleDbCommand(qrys1, mycnn1)
            mycmd1.CommandType = CommandType.Text
            Dim myReader1 As OleDb.OleDbDataReader = mycmd1.ExecuteReader()
            While myReader1.Read()
                resultqry = myReader1.Item(0).ToString()

            End While
            myReader1.Close()
            ' The minimum is copied out before resultqry is reused.
            d1 = resultqry
            '---/// Retrieve Maximum Value ///---
            qrys2 = "Select max([" & cboVal & "]) From [" & tabname & "]"
            '--- Query Y
            Dim mycmd2 As New OleDb.OleDbCommand(qrys2, mycnn1)
            mycmd2.CommandType = CommandType.Text
            Dim myReader2 As OleDb.OleDbDataReader = mycmd2.ExecuteReader()
            While myReader2.Read()
                resultqry = myReader2.Item(0).ToString()



            End While
            myReader2.Close()
            d2 = resultqry

            Finally
                mycnn1.Close()
            End Try


            ' Minimum to DateTimePicker14 and maximum to DateTimePicker13.
            Me.DateTimePicker14.Text = d1
            Me.DateTimePicker13.Text = d2


        ElseIf CboText.Contains("(S)") Then
            FillFilterComboBox("(S)", chk)
        End If


    End Sub

    ''' <summary>
    ''' Row 8 copy, the last row. It uses GroupBox16 and GroupBox15, CboValue8, and DateTimePicker16
    ''' and DateTimePicker15.
    ''' </summary>
    Private Sub CboField8_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboField8.SelectedIndexChanged
        Dim Obj As String
        Obj = sender.name
        Dim CboText As String
        CboText = sender.text

        Dim chk As Integer
        ' "CboField8" gives row 8.
        chk = Obj.Replace("CboField", "")
        If CboText.Contains("(N)") Then
            FillFilterComboBox("(N)", chk)
        ElseIf CboText.Contains("(C)") Then
            FillFilterComboBox("(C)", chk)
        ElseIf CboText.Contains("(D)") Then

            FillFilterComboBox("(D)", chk)


            ' Date layout for row 8: GroupBox16 is hidden and GroupBox15 is shown.
            Me.GroupBox16.Visible = False
            Me.GroupBox15.Visible = True

            Dim cboVal As String = Nothing
            Try
                cboVal = CboText
                cboVal = cboVal.TrimEnd(")")
                cboVal = cboVal.TrimEnd("D")
                cboVal = cboVal.TrimEnd("(")
                cboVal = cboVal.TrimEnd(" ")

            Catch ex As Exception
                ' The fallback column name comes from CboValue8.
                cboVal = CboValue8.SelectedItem
            End Try
            Dim d1 As String, d2 As String
            d1 = ""
            d2 = ""
            Dim qrys1 As String = Nothing
            Dim qrys2 As String = Nothing


            '---/// Retrieve Minimum Value ///---
            qrys1 = "Select min([" & cboVal & "]) From [" & tabname & "]"
            '//OPEN CONNECTION
            Dim mycnn1 As OleDb.OleDbConnection
            If gREeCAATdemo = True Then
                mycnn1 = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" + ";Jet OLEDB:Database Password=;")

            Else
                mycnn1 = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")

            End If
            mycnn1.Open()
            Try


            '--- Query X
            Dim mycmd1 As New OleDb.OleDbCommand(qrys1, mycnn1)
            mycmd1.CommandType = CommandType.Text
            Dim myReader1 As OleDb.OleDbDataReader = mycmd1.ExecuteReader()
            While myReader1.Read()
                resultqry = myReader1.Item(0).ToString()

            End While
            myReader1.Close()
            ' The minimum is held in d1 before the maximum query overwrites resultqry.
            d1 = resultqry
            '---/// Retrieve Maximum Value ///---
            qrys2 = "Select max([" & cboVal & "]) From [" & tabname & "]"
            '--- Query Y
            Dim mycmd2 As New OleDb.OleDbCommand(qrys2, mycnn1)
            mycmd2.CommandType = CommandType.Text
            Dim myReader2 As OleDb.OleDbDataReader = mycmd2.ExecuteReader()
            While myReader2.Read()
                resultqry = myReader2.Item(0).ToString()



            End While
            myReader2.Close()
            d2 = resultqry

            Finally
                mycnn1.Close()
            End Try


            ' Minimum to DateTimePicker16 and maximum to DateTimePicker15, following the 2n and
            ' 2n-1 pattern for row 8.
            Me.DateTimePicker16.Text = d1
            Me.DateTimePicker15.Text = d2


        ElseIf CboText.Contains("(S)") Then
            ' As in every row, a "(S)" column only refreshes the filter list for this row.
            FillFilterComboBox("(S)", chk)
        End If

    End Sub


End Class
