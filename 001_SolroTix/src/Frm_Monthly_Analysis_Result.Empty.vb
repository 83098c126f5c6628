Imports SolroTix.DataSet1TableAdapters
Imports Microsoft.Office.Interop
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports WincerConfig
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports WINCER_Style
Imports Newtonsoft.Json

Partial Public Class Frm_Monthly_Analysis_Result
    Inherits System.Windows.Forms.Form

End Class
