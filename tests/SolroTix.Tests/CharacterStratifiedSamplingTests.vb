Imports System.Windows.Forms
Imports Xunit

Partial Public Class SamplingTests

    ''' <summary>Letter bands under a condition, on a sheet with a row whose party starts with a digit: that row fails the
    ''' condition, so no Null stratum shows it.</summary>
    <Fact>
    Public Sub Mnu_Sampl_SatCharacterB_UnderACondition_KeepsARowStartingWithADigitOutWhenItFailsTheCondition()
        Dim a = Settled(New AddIn({"Party", "Amount"}, {"Acme", 100}, {"Bolt", 50}, {"Nova", 25}, {"Zeta", 10}, {"1st", 7}))
        Dim got As List(Of String()) = Nothing
        a.Press("Mnu_Sampl_SatCharacterB", Then_("FrmStratifiedRandomCharacter",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboCharStratFieldToStrat").SelectedItem = "Party"
                    AddIn.Ctl(Of TextBox)(f, "txtResultCharStratIncrementValue").Text = "13"
                    AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                    AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "Amount > 20"
                    Click(f, "buttonOk")
                End Sub, "FrmNavigate",
                Sub(f) got = Rows(f)))
        Assert.True(got IsNot Nothing, String.Join("|", a.Messages) & Failure)
        ' Amount > 20 keeps Acme 100, Bolt 50 (a-m: 2 rows, 150 of 175) and Nova 25 (n-z); Zeta 10 and 1st 7 fail it.
        Assert.Equal({"Strata 1 a OR m", "Strata 2 n OR z"}, got.Select(Function(r) r(0)).ToArray())
        Assert.StartsWith("Strata 1 a OR m|2|66.66", String.Join("|", got(0)))
        Assert.StartsWith("Strata 2 n OR z|1|33.33", String.Join("|", got(1)))
    End Sub

    ''' <summary>Letter bands under a condition whose value holds the word "where": the row the condition leaves out
    ''' stays out of its stratum.</summary>
    <Fact>
    Public Sub Mnu_Sampl_SatCharacterB_UnderAConditionOnAValueHoldingWhere_LeavesThatRowOut()
        Dim a = Settled(New AddIn({"Party", "Amount"}, {"Acme", 100}, {"Bolt", 50}, {"Somewhere", 25}, {"Zeta", 10}))
        Dim got As List(Of String()) = Nothing
        a.Press("Mnu_Sampl_SatCharacterB", Then_("FrmStratifiedRandomCharacter",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboCharStratFieldToStrat").SelectedItem = "Party"
                    AddIn.Ctl(Of TextBox)(f, "txtResultCharStratIncrementValue").Text = "13"
                    AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                    AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "[Party] <> 'Somewhere'"
                    Click(f, "buttonOk")
                End Sub, "FrmNavigate",
                Sub(f) got = Rows(f)))
        Assert.True(got IsNot Nothing, String.Join("|", a.Messages) & Failure)
        ' Somewhere 25 fails the condition: a-m keeps Acme 100 and Bolt 50, n-z only Zeta 10.
        Assert.Equal({"Strata 1 a OR m", "Strata 2 n OR z"}, got.Select(Function(r) r(0)).ToArray())
        Assert.StartsWith("Strata 2 n OR z|1|33.33", String.Join("|", got(1)))
        Assert.EndsWith("|10|6.25", String.Join("|", got(1)))
    End Sub

    ''' <summary>Parties from Acme to Core, first letters two apart: the increment offered is at least 1, so Fill lays one
    ''' band a letter.</summary>
    <Fact>
    Public Sub Mnu_Sampl_SatCharacterB_FirstLettersCloseTogether_FillsABandALetter()
        Dim a = Settled(New AddIn({"Party", "Amount"}, {"Acme", 100}, {"Bolt", 50}, {"Core", 25}))
        Dim increment As String = Nothing
        Dim bands As New List(Of String)
        a.Press("Mnu_Sampl_SatCharacterB", OnlyTo("FrmStratifiedRandomCharacter",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboCharStratFieldToStrat").SelectedItem = "Party"
                    increment = AddIn.Ctl(Of TextBox)(f, "txtResultCharStratIncrementValue").Text
                    AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                    For Each row As DataGridViewRow In AddIn.Ctl(Of DataGridView)(f, "dgIntervals").Rows
                        If Not row.IsNewRow Then bands.Add(row.Cells(0).Value & "-" & row.Cells(1).Value)
                    Next
                    f.Close()
                End Sub))
        Assert.Equal("1", increment)
        Assert.Equal(26, bands.Count)
        Assert.Equal({"a-a", "b-b", "z-z"}, {bands(0), bands(1), bands(25)})
    End Sub
End Class
