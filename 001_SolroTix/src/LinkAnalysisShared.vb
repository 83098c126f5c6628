Option Compare Text

''' <summary>
''' The three-file "=" step shared by Frm_LinkAnalysis and Frm_LinkAnalysis_SelectFiles (user and
''' auto field lists alike).
''' </summary>
Friend Module LinkAnalysisShared

    ''' <summary>
    ''' Adds one match of the primary (pf, the active sheet), secondary (sf) and third (tf) sheets
    ''' to the conditions GlobalVariable1.LinkAnalysis_Three puts in its queries: AItem for
    ''' records matched in all three, AItem1 to AItem6 for the records of each sheet found in
    ''' neither of the others, and LA_ThreeFiles / LA_ThreeFiles1 for records matched in only part
    ''' (the first match must hold and a later one fail, or the other way round, as the two-file
    ''' "=" does). Each part ends in " AND ", which the run trims. The match is listed in Matching.
    ''' Returns False when a field is missing.
    ''' </summary>
    Friend Function AddThreeFileMatch(ByVal PriFld As Object, ByVal SecFld As Object, ByVal ThdFld As Object, ByVal SecSheet As Object,
                                      ByVal ThdSheet As Object, ByRef ClickCount As Integer, ByVal Matching As ListBox) As Boolean
        If PriFld Is Nothing OrElse SecFld Is Nothing OrElse ThdFld Is Nothing Then
            MessageBox.Show("Please select a field in each of the three sheets to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        Dim P As String = "pf.[" & PriFld.ToString & "]", S As String = "sf.[" & SecFld.ToString & "]", T As String = "tf.[" & ThdFld.ToString & "]"
        Dim PriTable As String = "[" & GlobalVariable1.tabname & "]"
        Dim SecTable As String = "[" & SecSheet.ToString.TrimEnd("$"c) & "$]"
        Dim ThdTable As String = "[" & ThdSheet.ToString.TrimEnd("$"c) & "$]"
        Dim Match As String = P & " = " & S & " AND " & S & " = " & T & " AND "
        If CStr(GlobalVariable1.AItem & "").Contains(Match) Then Return True
        GlobalVariable1.AItem = GlobalVariable1.AItem & Match
        GlobalVariable1.AItem1 = GlobalVariable1.AItem1 & P & " Not In (Select " & S & " From " & SecTable & " sf) AND "
        GlobalVariable1.AItem2 = GlobalVariable1.AItem2 & P & " Not In (Select " & T & " From " & ThdTable & " tf) AND "
        GlobalVariable1.AItem3 = GlobalVariable1.AItem3 & S & " Not In (Select " & P & " From " & PriTable & " pf) AND "
        GlobalVariable1.AItem4 = GlobalVariable1.AItem4 & S & " Not In (Select " & T & " From " & ThdTable & " tf) AND "
        GlobalVariable1.AItem5 = GlobalVariable1.AItem5 & T & " Not In (Select " & P & " From " & PriTable & " pf) AND "
        GlobalVariable1.AItem6 = GlobalVariable1.AItem6 & T & " Not In (Select " & S & " From " & SecTable & " sf) AND "
        If ClickCount = 0 Then
            GlobalVariable1.LA_ThreeFiles = GlobalVariable1.LA_ThreeFiles & P & " = " & S & " AND " & S & " <> " & T & " AND "
            GlobalVariable1.LA_ThreeFiles1 = GlobalVariable1.LA_ThreeFiles1 & P & " <> " & S & " AND " & S & " = " & T & " AND "
            ClickCount = ClickCount + 1
        Else
            GlobalVariable1.LA_ThreeFiles = GlobalVariable1.LA_ThreeFiles & P & " <> " & S & " AND "
            GlobalVariable1.LA_ThreeFiles1 = GlobalVariable1.LA_ThreeFiles1 & P & " = " & S & " AND "
        End If
        Matching.Items.Clear()
        Matching.Items.Add(GlobalVariable1.AItem)
        Return True
    End Function

End Module
