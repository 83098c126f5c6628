Option Compare Text

Partial Public Class GlobalVariable1


   Public Shared Function AnalyticalReview()
      Dim Query As String
      Query = Nothing

      Try
         Dim Fld As String
         Fld = Nothing
         Dim i As Integer
         For i = 0 To gRESelFld_ToDis.Count - 1
            Fld = Fld & ",[" & gRESelFld_ToDis(i) & "]"
         Next
         Fld = Fld.TrimStart(",")
         If gReIncrVal = "Both" Then
            Query = "Select " + Fld + ", IIf(abs([" + gReFirstFld + "]) IS NULL, 0, abs([" + gReFirstFld + "]))-IIf(abs([" + gReSecFld + "]) IS NULL, 0, abs([" + gReSecFld + "])) as [Absolute Difference],IIf(abs([" + gReSecFld + "]) <> 0, round(((IIf(abs([" + gReFirstFld + "]) IS NULL, 0, abs([" + gReFirstFld + "]))-abs([" + gReSecFld + "]))/(abs([" + gReSecFld + "])))*100,3), 0) As [Percentage Difference] from [" + tabname + "] " + gReActualcond & ""
         ElseIf gReIncrVal = "Difference" Then
            Query = "Select " + Fld + ", IIf(abs([" + gReFirstFld + "]) IS NULL, 0, abs([" + gReFirstFld + "]))-IIf(abs([" + gReSecFld + "]) IS NULL, 0, abs([" + gReSecFld + "])) as [Absolute Difference],IIf(abs([" + gReSecFld + "]) <> 0, round(((IIf(abs([" + gReFirstFld + "]) IS NULL, 0, abs([" + gReFirstFld + "]))-abs([" + gReSecFld + "]))/(abs([" + gReSecFld + "])))*100,3), 0) As [Percentage Difference] from [" + tabname + "] where IIf(abs([" + gReFirstFld + "]) IS NULL, 0, abs([" + gReFirstFld + "]))-IIf(abs([" + gReSecFld + "]) IS NULL, 0, abs([" + gReSecFld + "]))<>0 " & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, Compare:=vbTextCompare)) & ""
         ElseIf gReIncrVal = "No Difference" Then
            Query = "Select " + Fld + ", IIf(abs([" + gReFirstFld + "]) IS NULL, 0, abs([" + gReFirstFld + "]))-IIf(abs([" + gReSecFld + "]) IS NULL, 0, abs([" + gReSecFld + "])) as [Absolute Difference],IIf(abs([" + gReSecFld + "]) <> 0, round(((IIf(abs([" + gReFirstFld + "]) IS NULL, 0, abs([" + gReFirstFld + "]))-abs([" + gReSecFld + "]))/(abs([" + gReSecFld + "])))*100,3), 0) As [Percentage Difference] from [" + tabname + "] where IIf(abs([" + gReFirstFld + "]) IS NULL, 0, abs([" + gReFirstFld + "]))-IIf(abs([" + gReSecFld + "]) IS NULL, 0, abs([" + gReSecFld + "]))=0 " & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, Compare:=vbTextCompare)) & ""
         End If

         DrilFileName = tabname

      Catch ex As Exception
         Throw
      End Try

      Return Query
   End Function
   Public Shared Function CharacterAnalysis()
      Dim Query As String
      Query = Nothing

      Dim TestDate As String
      TestDate = Nothing

      'For Contains With StartsWIth
      Try

         If gReMinVal.Contains("Or") Then
            Try
               gReMinVal = gReMinVal.TrimEnd(" ")
               gReMinVal = gReMinVal.TrimEnd("r")
               gReMinVal = gReMinVal.TrimEnd("O")
               gReMinVal = gReMinVal.TrimEnd(" ")
            Catch ex As Exception
            End Try
         End If
      Catch ex As Exception
      End Try
      Try
         If gReMinVal.Contains("And") Then
            Try
               gReMinVal = gReMinVal.TrimEnd(" ")
               gReMinVal = gReMinVal.TrimEnd("d")
               gReMinVal = gReMinVal.TrimEnd("n")
               gReMinVal = gReMinVal.TrimEnd("A")
               gReMinVal = gReMinVal.TrimEnd(" ")
            Catch ex As Exception
            End Try
         End If
      Catch ex As Exception
      End Try
      Try

         If gReMaxVal.Contains("Or") Then
            Try
               gReMaxVal = gReMaxVal.TrimEnd(" ")
               gReMaxVal = gReMaxVal.TrimEnd("r")
               gReMaxVal = gReMaxVal.TrimEnd("O")
               gReMaxVal = gReMaxVal.TrimEnd(" ")
            Catch ex As Exception
            End Try
         End If
      Catch ex As Exception
      End Try
      Try
         If gReMaxVal.Contains("And") Then
            Try
               gReMaxVal = gReMaxVal.TrimEnd(" ")
               gReMaxVal = gReMaxVal.TrimEnd("d")
               gReMaxVal = gReMaxVal.TrimEnd("n")
               gReMaxVal = gReMaxVal.TrimEnd("A")
               gReMaxVal = gReMaxVal.TrimEnd(" ")
            Catch ex As Exception
            End Try
         End If
      Catch ex As Exception
      End Try


      Try
         If gReIncrVal.Contains("With") And gReIncrVal.Contains("Contains") Then
            TestDate = gReMinVal + " Or " + gReMaxVal
         ElseIf gReIncrVal.Contains("Contains") Then
            TestDate = gReMaxVal
         ElseIf gReIncrVal.Contains("With") Then
            TestDate = gReMinVal
         End If
         Dim selQry As String
         selQry = Nothing
         Dim iCount As Integer
         For iCount = 0 To gRESelFld_ToDis.Count - 1 Step 1
            selQry = selQry & ",[" & gRESelFld_ToDis(iCount) & "]"
         Next
         selQry = selQry.TrimStart(",")

         Query = "Select " + selQry & " from  [" & tabname & "] where (" & TestDate & ") " & UCase(Replace(LCase(gReActualcond), "where", " And ", 1, 1, Compare:=vbTextCompare)) & ""

         DrilFileName = tabname

      Catch ex As Exception
      End Try


      Return Query
   End Function
   Public Shared Function NumericAnalysis()
      Dim Query As String
      Query = Nothing

      Try
         Dim Fld As String
         Fld = Nothing
         Dim i As Integer
         For i = 0 To gRESelFld_ToDis.Count - 1
            Fld = Fld & ",[" & gRESelFld_ToDis(i) & "]"
         Next

         Fld = Fld.TrimStart(",")

         If gRePeriodType = "Rounded Transaction" Then
            If gReintFld = "AND" Then
               gReSecFld = gReSecFld.TrimEnd(" ")
               gReSecFld = gReSecFld.TrimEnd("D")
               gReSecFld = gReSecFld.TrimEnd("N")
               gReSecFld = gReSecFld.TrimEnd("A")
            ElseIf gReintFld = "OR" Then
               gReSecFld = gReSecFld.TrimEnd(" ")
               gReSecFld = gReSecFld.TrimEnd("R")
               gReSecFld = gReSecFld.TrimEnd("O")
            End If
            Query = "Select " + Fld + " from  [" + tabname + "] Where " + gReSecFld + " " & UCase(Replace(LCase(gReActualcond), "Where", " AND ", 1, 1, Compare:=vbTextCompare)) & ""

         ElseIf gRePeriodType = "Mixed Transaction" Then
            Try
               If gReMinVal1 = "EntireMatch" Then
                  Query = "Select " + Fld + " from  [" + tabname + "] where " + gReFirstFld + " = " + gReRngFrom + gReRngTo + UCase(Replace(LCase(gReActualcond), "where", " AND ", 1, 1, Compare:=vbTextCompare)) + ""

               Else
                  Dim w As String
                  w = Nothing
                  Try
                     If gReMinVal.Contains("BeginWith") Then

                        Dim MinV() As String = gReMinVal.Split(",")

                        If MinV(1) = 1 Then
                           w = w + " [" + gReFirstFld + "] like '" + gReRngFrom + "%' " & gReintFld & " "
                        ElseIf MinV(1) = 2 Then
                           w = w + " [" + gReFirstFld + "] like '" + gReRngFrom + gReRngFrom + "%' " & gReintFld & " "
                        ElseIf MinV(1) = 3 Then
                           w = w + " [" + gReFirstFld + "] like '" + gReRngFrom + gReRngFrom + gReRngFrom + "%' " & gReintFld & " "
                        ElseIf MinV(1) = 4 Then
                           w = w + " [" + gReFirstFld + "] like '" + gReRngFrom + gReRngFrom + gReRngFrom + gReRngFrom + "%' " & gReintFld & " "
                        ElseIf MinV(1) = 5 Then
                           w = w + " [" + gReFirstFld + "] like '" + gReRngFrom + gReRngFrom + gReRngFrom + gReRngFrom + gReRngFrom + "%' " & gReintFld & " "
                        ElseIf MinV(1) = 6 Then
                           w = w + " [" + gReFirstFld + "] like '" + gReRngFrom + gReRngFrom + gReRngFrom + gReRngFrom + gReRngFrom + gReRngFrom + "%' " & gReintFld & " "
                        ElseIf MinV(1) = 7 Then
                           w = w + " [" + gReFirstFld + "] like '" + gReRngFrom + gReRngFrom + gReRngFrom + gReRngFrom + gReRngFrom + gReRngFrom + gReRngFrom + "%' " & gReintFld & " "
                        ElseIf MinV(1) = 8 Then
                           w = w + " [" + gReFirstFld + "] like '" + gReRngFrom + gReRngFrom + gReRngFrom + gReRngFrom + gReRngFrom + gReRngFrom + gReRngFrom + gReRngFrom + "%' " & gReintFld & " "
                        ElseIf MinV(1) = 9 Then
                           w = w + " [" + gReFirstFld + "] like '" + gReRngFrom + gReRngFrom + gReRngFrom + gReRngFrom + gReRngFrom + gReRngFrom + gReRngFrom + gReRngFrom + gReRngFrom + "%' " & gReintFld & " "
                        End If

                     End If
                  Catch ex As Exception
                  End Try


                  Try
                     If gReMaxVal.Contains("EndWith") Then
                        Dim MinV() As String = gReMaxVal.Split(",")

                        If MinV(1) = 1 Then
                           w = w + " [" + gReFirstFld + "] like '%" + gReRngTo + "' " & gReintFld & " "
                        ElseIf MinV(1) = 2 Then
                           w = w + " [" + gReFirstFld + "] like '%" + gReRngTo + gReRngTo + "' " & gReintFld & " "
                        ElseIf MinV(1) = 3 Then
                           w = w + " [" + gReFirstFld + "] like '%" + gReRngTo + gReRngTo + gReRngTo + "' " & gReintFld & " "
                        ElseIf MinV(1) = 4 Then
                           w = w + " [" + gReFirstFld + "] like '%" + gReRngTo + gReRngTo + gReRngTo + gReRngTo + "' " & gReintFld & " "
                        ElseIf MinV(1) = 5 Then
                           w = w + " [" + gReFirstFld + "] like '%" + gReRngTo + gReRngTo + gReRngTo + gReRngTo + gReRngTo + "' " & gReintFld & " "
                        ElseIf MinV(1) = 6 Then
                           w = w + " [" + gReFirstFld + "] like '%" + gReRngTo + gReRngTo + gReRngTo + gReRngTo + gReRngTo + gReRngTo + "' " & gReintFld & " "
                        ElseIf MinV(1) = 7 Then
                           w = w + " [" + gReFirstFld + "] like '%" + gReRngTo + gReRngTo + gReRngTo + gReRngTo + gReRngTo + gReRngTo + gReRngTo + "' " & gReintFld & " "
                        ElseIf MinV(1) = 8 Then
                           w = w + " [" + gReFirstFld + "] like '%" + gReRngTo + gReRngTo + gReRngTo + gReRngTo + gReRngTo + gReRngTo + gReRngTo + gReRngTo + "' " & gReintFld & " "
                        ElseIf MinV(1) = 9 Then
                           w = w + " [" + gReFirstFld + "] like '%" + gReRngTo + gReRngTo + gReRngTo + gReRngTo + gReRngTo + gReRngTo + gReRngTo + gReRngTo + gReRngTo + "' " & gReintFld & " "
                        End If

                     End If
                  Catch ex As Exception
                  End Try

                  If gReintFld = "AND" Then
                     w = w.TrimEnd(" ")
                     w = w.TrimEnd("D")
                     w = w.TrimEnd("N")
                     w = w.TrimEnd("A")
                  ElseIf gReintFld = "OR" Then
                     w = w.TrimEnd(" ")
                     w = w.TrimEnd("R")
                     w = w.TrimEnd("O")
                  End If

                  Query = "Select " + Fld + " from  [" + tabname + "] where " + w + " " & UCase(Replace(LCase(gReActualcond), "where", " AND ", 1, 1, Compare:=vbTextCompare)) & ""

               End If
            Catch ex As Exception
            End Try
         End If

         DrilFileName = tabname

      Catch ex As Exception
      End Try

      Return Query
   End Function
End Class
