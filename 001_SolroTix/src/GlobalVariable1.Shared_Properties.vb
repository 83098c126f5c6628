' Members of GlobalVariable1 that its files and the forms use.
Partial Public Class GlobalVariable1

    ''' <summary>Item type of the concurrent result bags (the CtableAry / SubsetAry import aliases).</summary>
    Public Class EnumData
    End Class

    ''' <summary>
    ''' Workbook the drill-downs of DrilDown read. It is never set, so GetContentFromDB123Jet falls
    ''' back to the active workbook (s).
    ''' </summary>
    Public Shared Outputfilepath As String

    ''' <summary>The imported workbook the character-analysis result reads: the active workbook (s).</summary>
    Public Shared ReadOnly Property ImportedExcelSheetPath As String
        Get
            Return s
        End Get
    End Property

    ''' <summary>obriVo is the product's other name; its forms read the same BI / TS selection flags.</summary>
    Public Shared ReadOnly Property obriVo_BI_SelectState As Boolean
        Get
            Return eCAAT_BI_SelectState
        End Get
    End Property

    Public Shared ReadOnly Property obriVo_TS_SelectState As Boolean
        Get
            Return eCAAT_TS_SelectState
        End Get
    End Property

    ''' <summary>The result DataSet the MVF form writes to its sheet: the current result (cDs).</summary>
    Public Shared ReadOnly Property gFullAsText As DataSet
        Get
            Return cDs
        End Get
    End Property

    ''' <summary>Releases a COM object of the Excel interop (GetCommentsImportExcel).</summary>
    Private Shared Sub Releaseobject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
        Catch ex As Exception
        Finally
            GC.Collect()
        End Try
    End Sub
End Class
