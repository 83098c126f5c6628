Imports System.Windows.Forms
Imports Xunit

Partial Public Class ProfileTests

    ''' <summary>Stratify - Character with a sum field and a condition: rows that start with a digit are kept in the
    ''' Null stratum only when they meet the condition too.</summary>
    <Fact>
    Public Sub Mnu_SatCharacterB_WithACondition_FiltersTheNullStratumToo()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 100}, {"1st", 50}, {"2nd", 5}, {"Bolt", 10})
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_SatCharacterB",
                Sub(f)
                    AddIn.Ctl(Of TextBox)(f, "txtIncrementValue").Text = "13"
                    AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                    AddIn.Ctl(Of CheckBox)(f, "chkCount").Checked = True
                    AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "[Amount] > 20"
                    Click(f, "buttonOk")
                End Sub,
                Sub(f)
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        ' Amount > 20: Acme 100 (a-m) and 1st 50 (Null); 2nd 5 and Bolt 10 are left out. Null: 1 of 2 rows, 50 of 150.
        Assert.Equal(1, grid.Where(Function(l) l.StartsWith("Null|")).Count())
        Assert.StartsWith("Null|1|50|50|33.3", grid.First(Function(l) l.StartsWith("Null|")))
    End Sub
End Class
