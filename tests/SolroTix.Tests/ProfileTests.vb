Imports System.Windows.Forms
Imports Xunit

''' <summary>The Profile group's jobs, run from the ribbon through the add-in's own code.</summary>
Public Class ProfileTests

    Private Shared Function Rows() As Object()()
        Return {New Object() {"Party", "Region", "Amount"},
                New Object() {"Acme", "North", 100},
                New Object() {"Bolt", "South", 50},
                New Object() {"Acme", "South", 25},
                New Object() {"Bolt", "North", 10},
                New Object() {"Acme", "North", 5}}
    End Function

    ''' <summary>Presses the button once the harness's answer has returned, so the forms and messages the click opens
    ''' are answered too.</summary>
    Private Shared Sub Click(f As Form, button As String)
        f.BeginInvoke(New Action(Sub() AddIn.Ctl(Of Button)(f, button).PerformClick()))
    End Sub

    ''' <summary>The grid's header and rows as "cell|cell|..." lines.</summary>
    Private Shared Function GridRows(f As Form) As List(Of String)
        Dim g = AddIn.Ctl(Of DataGridView)(f, "DataGridView1")
        Dim lines As New List(Of String) From {String.Join("|", g.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.HeaderText))}
        lines.AddRange(g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
            Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)))))
        Return lines
    End Function

    <Fact>
    Public Sub Mnu_Classify_GroupsCharacterColumnWithCountAndSum()
        Dim a As New AddIn(Rows())
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_Classify",
                Sub(f)
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboAnalysisClassifyClassification"), "Party")
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lvSelFlds"), "Amount")
                    Click(f, "cmdOK")
                End Sub,
                Sub(f)
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        ' Acme: 100 + 25 + 5 in 3 rows; Bolt: 50 + 10 in 2 rows; shares of the total 190.
        Assert.Equal("ClassifyOn_Party|CountOfParty|SumOfAmount|PercentageOfAmount", grid(0))
        Assert.Equal("Acme|3|130|68.42", grid(1).Substring(0, 16))
        Assert.Equal("Bolt|2|60|31.57", grid(2).Substring(0, 15))
        Assert.Equal(3, grid.Count)
    End Sub

    ''' <summary>The character-field jobs refuse a sheet with no character column, with the handler's own message.</summary>
    <Fact>
    Public Sub CharacterJobs_NoCharacterColumn_SayNoCharacterFieldAvailable()
        Dim a As New AddIn({"Amount", "Qty"}, {100, 1}, {50, 2})
        a.Press("Mnu_Classify")
        Assert.Equal({"No Character Field Available."}, a.Messages)
    End Sub
End Class
