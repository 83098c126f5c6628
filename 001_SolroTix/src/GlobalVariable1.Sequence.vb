Option Compare Text
Imports System.Data.OleDb

Partial Public Class GlobalVariable1
   Public Shared Function Sequence_Org() As String

      Sequence_Org = Nothing


      GFName = "Sequence"
      Dim ds As New Data.DataSet("CustomerOrders")

      'Create new DataTables.
      Dim t1 As Data.DataTable = ds.Tables.Add("Orders")

      'Create new DataColumn, set DataType.
      Dim idColumn As New Data.DataColumn("Missing", GetType(Integer))

      'Add the Columns to the DataTable.
      t1.Columns.Add(idColumn)

      If gReGroupBy <> Nothing Then
         If gCFDate.Contains(gReGroupBy) Then
            Dim CustomerIDColumn = New Data.DataColumn(gReGroupBy.Replace("[", "").Replace("]", ""), GetType(Date))
            t1.Columns.Add(CustomerIDColumn)
         ElseIf gCFNum.Contains(gReGroupBy) Then
            Dim Marks = New Data.DataColumn(gReGroupBy.Replace("[", "").Replace("]", ""), GetType(Double))
            t1.Columns.Add(Marks)
         ElseIf gCFMoney.Contains(gReGroupBy) Then
            Dim Money = New Data.DataColumn(gReGroupBy.Replace("[", "").Replace("]", ""), GetType(Double))
            t1.Columns.Add(Money)
         Else
            Dim CustomerNameColumn = New Data.DataColumn(gReGroupBy.Replace("[", "").Replace("]", ""), GetType(String))
            t1.Columns.Add(CustomerNameColumn)
         End If

         Dim MyArray As New ArrayList

         Dim conn1 As OleDbConnection
         If gREeCAATDemo = True Then
            conn1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
         Else
            conn1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
         End If
         conn1.Open()
         Try

            Dim stExecute1 As String
            stExecute1 = "Select Distinct " + gReGroupBy + "  FROM [" + tabname + "] " + gReActualcond + " "
            Dim cmd1 As New OleDbCommand(stExecute1, conn1)
            Dim reader1 As OleDbDataReader = cmd1.ExecuteReader()

            While reader1.Read
               If reader1(0) Is DBNull.Value Then
                  MyArray.Add(Nothing)
               Else
                  MyArray.Add(reader1(0))
               End If
            End While
            reader1.Close()
            cmd1.Cancel()
            conn1.Close()


         Catch ex As Exception

         End Try

         For index As Integer = 0 To MyArray.Count - 1
            Dim conn As OleDbConnection
            If gREeCAATDemo = True Then
               conn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
               conn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            conn.Open()

            Dim recList As New List(Of Integer)
            Dim recList2 As New ArrayList

            Dim stExecute As String
            If MyArray(index) = Nothing Then
               If (gCFNum.Contains(gReGroupBy) Or gCFMoney.Contains(gReGroupBy)) Then
                  stExecute = "select [" + gReFirstFld + "] FROM [" + tabname + "] where " + gReGroupBy + " is null " + UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text))
               Else
                  stExecute = "select [" + gReFirstFld + "] FROM [" + tabname + "] where " + gReGroupBy + " is null " + UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text))
               End If

            Else
               If (gCFNum.Contains(gReGroupBy) Or gCFMoney.Contains(gReGroupBy)) Then
                  stExecute = "select [" + gReFirstFld + "] FROM [" + tabname + "] where " + gReGroupBy + " =  ? " + UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & ""
               Else
                  stExecute = "select [" + gReFirstFld + "] FROM [" + tabname + "] where " + gReGroupBy + " = ? " + UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & ""
               End If

            End If
            Dim cmd As New OleDbCommand(stExecute, conn)
            cmd.CommandType = CommandType.Text
            If MyArray(index) <> Nothing Then
               cmd.Parameters.AddWithValue("?", MyArray(index))
            End If
            Dim reader As OleDbDataReader = cmd.ExecuteReader()
            Try
               ' : populate the recList with the numbers from the database
               While reader.Read

                  If reader(0).ToString Is DBNull.Value Or Len(reader(0).ToString) = 0 Then

                  Else
                     recList.Add(CInt(reader(0).ToString))

                  End If

               End While
               reader.Close()
               cmd.Cancel()
               conn.Close()
            Catch ex As Exception
               reader.Close()
               cmd.Cancel()
               conn.Close()

            End Try

            ' populate the default types

            Dim defaultPeriodTypes As List(Of Integer)
            gRePeriodType = Nothing

            defaultPeriodTypes = New List(Of Integer)() From {7, 13, 8, 12, 11, 14}

            Dim WorkingDataValues As List(Of Integer) = recList
            ' : sort the list

            Dim sorted As List(Of Integer) = WorkingDataValues.OrderBy(Function(c) c).ToList()

            Dim maxPeriod As Integer = (sorted.Last - sorted.First) + gRePeriodType

            Dim MissingRange As List(Of Integer) = Enumerable.Range(sorted.First, maxPeriod).Except(sorted).ToList

            For j As Integer = 0 To MissingRange.Count - 1

               If MyArray(index) = Nothing Then
                  Try
                     ' : add row
                     t1.Rows.Add(MissingRange(j).ToString, MyArray(index))
                  Catch ex As Exception

                  End Try
               Else
                  t1.Rows.Add(MissingRange(j).ToString, MyArray(index).ToString)

               End If
            Next
         Next

      Else

         Dim conn As OleDbConnection
         If gREeCAATDemo = True Then
            conn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
         Else
            conn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
         End If
         conn.Open()

         Dim recList As New List(Of Integer)
         Dim recList2 As New ArrayList

         Dim stExecute As String

         stExecute = "select [" + gReFirstFld + "] FROM [" + tabname + "] " + gReActualcond + ""

         Dim cmd As New OleDbCommand(stExecute, conn)
         cmd.CommandType = CommandType.Text
         Dim reader As OleDbDataReader = cmd.ExecuteReader()
         Try
            ' : populate the recList with the numbers from the database
            While reader.Read

               If reader(0).ToString Is DBNull.Value Or Len(reader(0).ToString) = 0 Then

               Else
                  recList.Add(CInt(reader(0).ToString))

               End If

            End While
            reader.Close()
            cmd.Cancel()
            conn.Close()
         Catch ex As Exception
            reader.Close()
            cmd.Cancel()
            conn.Close()

         End Try

         ' populate the default types

         Dim defaultPeriodTypes As List(Of Integer)
         gRePeriodType = Nothing

         defaultPeriodTypes = New List(Of Integer)() From {7, 13, 8, 12, 11, 14}

         Dim WorkingDataValues As List(Of Integer) = recList
         ' : sort the list
         Dim sorted As List(Of Integer) = WorkingDataValues.OrderBy(Function(c) c).ToList()
         Dim maxPeriod As Integer = (sorted.Last - sorted.First) + gRePeriodType
         Dim MissingRange As List(Of Integer) = Enumerable.Range(sorted.First, maxPeriod).Except(sorted).ToList
         For j As Integer = 0 To MissingRange.Count - 1
            ' : add row
            t1.Rows.Add()
            t1.Rows(j)(0) = MissingRange(j)

         Next

      End If
      cDs = ds

   End Function

   Public Shared Function Sequence() As String

      Sequence = Nothing


      GFName = "Sequence"

      Dim ds As New Data.DataSet("CustomerOrders")


      'Create new DataTables.
      Dim t1 As Data.DataTable = ds.Tables.Add("Orders")

      'Create new DataColumn, set DataType.
      Dim idColumn As New Data.DataColumn("Missing", GetType(Integer))

      'Add the Columns to the DataTable.
      t1.Columns.Add(idColumn)

      If gReGroupBy <> Nothing Then
         If gCFDate.Contains(gReGroupBy) Then
            Dim CustomerIDColumn = New Data.DataColumn(gReGroupBy.Replace("[", "").Replace("]", ""), GetType(Date))
            t1.Columns.Add(CustomerIDColumn)
         ElseIf gCFNum.Contains(gReGroupBy) Then
            Dim Marks = New Data.DataColumn(gReGroupBy.Replace("[", "").Replace("]", ""), GetType(Double))
            t1.Columns.Add(Marks)
         ElseIf gCFMoney.Contains(gReGroupBy) Then
            Dim Money = New Data.DataColumn(gReGroupBy.Replace("[", "").Replace("]", ""), GetType(Double))
            t1.Columns.Add(Money)
         Else
            Dim CustomerNameColumn = New Data.DataColumn(gReGroupBy.Replace("[", "").Replace("]", ""), GetType(String))
            t1.Columns.Add(CustomerNameColumn)
         End If

         Dim MyArray As New ArrayList

         Dim conn1 As OleDbConnection
         If gREeCAATDemo = True Then
            conn1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
         Else
            conn1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
         End If
         conn1.Open()
         Dim reader1 As OleDbDataReader = Nothing
         Try

            Dim stExecute1 As String
            stExecute1 = "Select Distinct " + gReGroupBy + "  FROM [" + tabname + "] " + gReActualcond + " "
            Dim cmd1 As New OleDbCommand(stExecute1, conn1)
            reader1 = cmd1.ExecuteReader()

            While reader1.Read
               If reader1(0) Is DBNull.Value Then
                  MyArray.Add(Nothing)
               Else
                  MyArray.Add(reader1(0))
               End If
            End While
            reader1.Close()
            cmd1.Cancel()
            conn1.Close()


         Catch ex As Exception
            If reader1 IsNot Nothing Then reader1.Close()
            conn1.Close()
            Throw
         End Try

         For index As Integer = 0 To MyArray.Count - 1
            Dim conn As OleDbConnection
            If gREeCAATDemo = True Then
               conn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
               conn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            conn.Open()

            Dim recList As New List(Of Integer)
            Dim recList2 As New ArrayList

            Dim stExecute As String
            If MyArray(index) Is Nothing Then
               If (gCFNum.Contains(gReGroupBy) Or gCFMoney.Contains(gReGroupBy)) Then
                  stExecute = "select [" + gReFirstFld + "] FROM [" + tabname + "] where " + gReGroupBy + " is null " + UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text))
               Else
                  stExecute = "select [" + gReFirstFld + "] FROM [" + tabname + "] where " + gReGroupBy + " is null " + UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text))
               End If

            Else
               If (gCFNum.Contains(gReGroupBy) Or gCFMoney.Contains(gReGroupBy)) Then
                  stExecute = "select [" + gReFirstFld + "] FROM [" + tabname + "] where " + gReGroupBy + " =  ? " + UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & ""
               Else
                  stExecute = "select [" + gReFirstFld + "] FROM [" + tabname + "] where " + gReGroupBy + " = ? " + UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & ""
               End If

            End If
            Dim cmd As New OleDbCommand(stExecute, conn)
            cmd.CommandType = CommandType.Text
            If MyArray(index) IsNot Nothing Then
               cmd.Parameters.AddWithValue("?", MyArray(index))
            End If
            Dim reader As OleDbDataReader = Nothing
            Try
               reader = cmd.ExecuteReader()
               ' : populate the recList with the numbers from the database
               While reader.Read

                  If reader(0).ToString Is DBNull.Value Or Len(reader(0).ToString) = 0 Then

                  Else
                     recList.Add(CInt(reader(0).ToString))

                  End If

               End While
               reader.Close()
               cmd.Cancel()
               conn.Close()
            Catch ex As Exception
               If reader IsNot Nothing Then reader.Close()
               cmd.Cancel()
               conn.Close()
               Throw
            End Try

            ' populate the default types

            Dim defaultPeriodTypes As List(Of Integer)
            gRePeriodType = Nothing

            defaultPeriodTypes = New List(Of Integer)() From {7, 13, 8, 12, 11, 14}

            Dim WorkingDataValues As List(Of Integer) = recList
            ' : sort the list

            Dim sorted As List(Of Integer) = WorkingDataValues.OrderBy(Function(c) c).ToList()

            Dim maxPeriod As Integer = (sorted.LastOrDefault - sorted.FirstOrDefault) + gRePeriodType

            Dim MissingRange As List(Of Integer) = Enumerable.Range(sorted.FirstOrDefault, maxPeriod).Except(sorted).ToList

            For j As Integer = 0 To MissingRange.Count - 1

               If MyArray(index) = Nothing Then
                  Try
                     ' : add row
                     t1.Rows.Add(MissingRange(j).ToString, MyArray(index))
                  Catch ex As Exception

                  End Try
               Else
                  t1.Rows.Add(MissingRange(j).ToString, MyArray(index).ToString)

               End If
            Next
         Next
         Try
            t1.Columns(1).SetOrdinal(0)
         Catch ex As Exception

         End Try

      Else

         Dim conn As OleDbConnection
         If gREeCAATDemo = True Then
            conn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
         Else
            conn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
         End If
         conn.Open()

         Dim recList As New List(Of Integer)
         Dim recList2 As New ArrayList

         Dim stExecute As String

         stExecute = "select [" + gReFirstFld + "] FROM [" + tabname + "] " + gReActualcond + ""

         Dim cmd As New OleDbCommand(stExecute, conn)
         cmd.CommandType = CommandType.Text
         Dim reader As OleDbDataReader = Nothing
         Try
            reader = cmd.ExecuteReader()
            ' : populate the recList with the numbers from the database
            While reader.Read

               If reader(0).ToString Is DBNull.Value Or Len(reader(0).ToString) = 0 Then

               Else
                  recList.Add(CInt(reader(0).ToString))

               End If

            End While
            reader.Close()
            cmd.Cancel()
            conn.Close()
         Catch ex As Exception
            If reader IsNot Nothing Then reader.Close()
            cmd.Cancel()
            conn.Close()
            Throw
         End Try

         ' populate the default types

         Dim defaultPeriodTypes As List(Of Integer)
         gRePeriodType = Nothing

         defaultPeriodTypes = New List(Of Integer)() From {7, 13, 8, 12, 11, 14}

         Dim WorkingDataValues As List(Of Integer) = recList
         ' : sort the list
         Dim sorted As List(Of Integer) = WorkingDataValues.OrderBy(Function(c) c).ToList()
         Dim maxPeriod As Integer = (sorted.Last - sorted.First) + gRePeriodType
         Dim MissingRange As List(Of Integer) = Enumerable.Range(sorted.First, maxPeriod).Except(sorted).ToList
         For j As Integer = 0 To MissingRange.Count - 1
            ' : add row
            t1.Rows.Add()
            t1.Rows(j)(0) = MissingRange(j)

         Next

      End If
      cDs = ds

   End Function

End Class
