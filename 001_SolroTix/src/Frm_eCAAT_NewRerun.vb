' Declares the controls and fields of a Windows Forms form, with no logic of its own: layout
' panels, grids named for usage statistics, auto-run and saved templates, a checkbox, label and
' textbox for a template name, a combo box of saved template names, and a clear button. Each
' control is a Friend WithEvents field, so event handlers in other parts of this partial class can
' attach to it through Handles clauses. Two private string fields hold state that those parts
' share.
Imports System.Management

Imports System.Net.NetworkInformation
Imports System.Net.WebRequestMethods
Imports System.Net.Http
Imports System.Security.Cryptography
Imports System.Runtime.CompilerServices
Imports ExpandableGridView
Imports Newtonsoft.Json

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_eCAAT_NewRerun
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These numbered column fields are plain designer-created columns, and each shows only once it
    ''' is added to a grid's Columns collection.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn60 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn61 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn62 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn63 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn64 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn65 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn66 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DGV_UsageStatistics As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn68 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NoofTimes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Dgv_AutoRun As System.Windows.Forms.DataGridView
    Friend WithEvents Chk_SaveTemplate As System.Windows.Forms.CheckBox
    Friend WithEvents Lbl_TemplateName As System.Windows.Forms.Label
    Friend WithEvents Txt_SaveTemplate As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Cbo_SavedTemplateNames As System.Windows.Forms.ComboBox
    Friend WithEvents DGV_MultipleRerun_Savetemplate As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn24 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
    Friend WithEvents Btn_ClearSavedTemplates As Button

    ''' <summary>
    ''' Dim at class scope makes Cp and CurrentFilePath Private fields, visible only within this
    ''' partial class, and both hold Nothing until some code assigns them.
    ''' </summary>
    Dim Cp As String
    Dim CurrentFilePath As String

End Class
