' Shared helpers of the option forms, called as GlobalSubs.X or bare.
Public Module GlobalSubs
    ''' <summary>
    ''' Fills a field list of an option form with all fields of the active sheet (gCFAllFields), in
    ''' that order, replacing what the list held. AddGroupByFieldsPost later reads the checked ones.
    ''' </summary>
    Public Sub AddGroupByFieldsPre(ByVal Lst As ListBox)
        Lst.Items.Clear()
        For Each fld As Object In gCFAllFields
            Lst.Items.Add(fld)
        Next
    End Sub
End Module
