Imports System.Windows.Forms
Imports Xunit

Partial Public Class SoundExTests
    ''' <summary>Exact duplicate details of a text holding the word "where": the rows with that text are listed.</summary>
    <Fact>
    Public Sub SoundEx_ExactDuplicateDetails_OfATextHoldingWhere_ListsItsRows()
        Dim a As New AddIn({"Party", "Payee", "Amount"}, {"Somewhere", "Rupert", 100}, {"Robert", "Tymczak", 75}, {"Somewhere", "Smith", 40})
        Dim got = Run(a, Sub(f)
                             Pick(f, "Cbo_SelectFlds", "Party")
                             Check(f, "Rb_Exact", "Rb_Details")
                             AddIn.Ctl(Of TextBox)(f, "Txt_ExactText").Text = "Somewhere"
                         End Sub)
        Assert.Equal({"Somewhere|Rupert|100", "Somewhere|Smith|40"}, got.OrderBy(Function(r) r).ToArray())
    End Sub
End Class
