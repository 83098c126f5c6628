Imports System.Windows.Forms
Imports Xunit

Partial Public Class CurateTests

    ''' <summary>Runs Specific/Special Character(s) on the Name column of a's sheet with the picker's boxes of those names
    ''' ticked.</summary>
    Private Shared Sub RemoveTicked(a As AddIn, ParamArray boxes As String())
        ' The OK opens the character picker modally; it is clicked after this answer returns, so the harness can answer the picker.
        Press(a, "Mnu_AdvancedCharacterRemoval", Sub(f)
                                                     AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_SelectFlds"), "Name")
                                                     f.BeginInvoke(New MethodInvoker(Sub() AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()))
                                                 End Sub, Sub(f)
                                                              For Each b In boxes
                                                                  AddIn.Ctl(Of CheckBox)(f, b).Checked = True
                                                              Next
                                                              AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                              If Not f.IsDisposed Then f.Close()
                                                          End Sub)
    End Sub

    ''' <summary>The Ø box removes the symbol also where no space follows it (only "Ø " was removed).</summary>
    <Fact>
    Public Sub Mnu_AdvancedCharacterRemoval_SlashedO_RemovesTheSymbolWithoutASpaceAfterIt()
        Dim a As New AddIn({"Name", "Amount"}, {"xØy", 1}, {"Øz", 2}, {"Ø w", 3}, {"ab", 4})
        RemoveTicked(a, "Chk_S20")
        Assert.True({"xy", "z", " w", "ab"}.SequenceEqual(Col(a, 1)), Dump(a))
    End Sub

    ''' <summary>The control code box ^^ (ASCII 30) removes "^^" (it looked for "^^[k]").</summary>
    <Fact>
    Public Sub Mnu_AdvancedCharacterRemoval_CaretCode30_RemovesCaretCaret()
        Dim a As New AddIn({"Name", "Amount"}, {"a^^b", 1}, {"^^", 2}, {"c^d", 3}, {"ef", 4})
        RemoveTicked(a, "Chk_ASCII_31")
        Assert.True({"ab", "", "c^d", "ef"}.SequenceEqual(Col(a, 1)), Dump(a))
    End Sub
End Class
