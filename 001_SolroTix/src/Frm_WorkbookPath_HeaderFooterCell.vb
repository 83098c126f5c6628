''' <summary>
''' A dialog that writes the active workbook's full path and/or file name into the active cell and
''' into one header or footer section of the active sheet, through the Excel application object.
''' Three check boxes choose the targets, and each has its own radio-button group that picks a
''' section or a text form. The CheckedChanged and Click handlers keep each box and its group in
''' step: checking a box selects a default option, and picking an option checks the box. OK reads
''' the workbook names, requires at least one target, writes cell, header and footer in that order,
''' then reports and closes. Other buttons blank every header or footer section, open a help topic
''' chosen by the mode flags, or show the tip dialog.
''' </summary>
Public Class Frm_WorkbookPath_HeaderFooterCell


#Region "Form Events"

    ''' <summary>
    ''' Every branch assigns the same QuickTip text, so the mode flags make no difference here.
    ''' </summary>
    Private Sub Frm_WorkbookPath_HeaderFooterCell_Load(sender As Object, e As EventArgs) Handles Me.Load
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Insert Workbook Path & Name"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Insert Workbook Path & Name"
        Else
            QuickTip = "Insert Workbook Path & Name"
        End If
        ' The active cell address is read once, when the form loads. If there is no active cell,
        ' the exception is swallowed and the caption keeps its designer text.
        Try
            Chk_WFP_CellValue.Text = "Insert Workbook File Name and Path in Active Cell :" & Globals.ThisAddIn.Application.ActiveWindow.ActiveCell.Address
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Control Events"

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        Try
            Dim WorkbookPath As String = Nothing
            Dim WorkbookName As String = Nothing
            Try
                ' FullName includes the file name, so for C:\Data\Book1.xlsx the path is
                ' "C:\Data\Book1.xlsx" and the name is "Book1.xlsx". With no active workbook, the
                ' member access throws, and the method exits before anything is written.
                WorkbookPath = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                WorkbookName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Catch ex As Exception
                MessageBox.Show("Workbook Path is not available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try
            ' And evaluates all three operands. The message appears only when no target box is
            ' checked.
            If Chk_WFP_Header.Checked = False And Chk_WFP_Footer.Checked = False And Chk_WFP_CellValue.Checked = False Then
                MessageBox.Show("Please select any one insert options.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The cell is written first, then the header, then the footer. If a later write
            ' throws, earlier writes stay, the outer Catch reports the error, and no success message
            ' is shown.
            If Chk_WFP_CellValue.Checked = True Then

                ' Only one option in the group can be checked. If none is, the cell is left
                ' unchanged. For the example above, the combined form gives "Workbook Path :
                ' C:\Data\Book1.xlsx", a tab, then "File Name : Book1.xlsx".
                If Rb_CellInsertFileName.Checked = True Then
                    Globals.ThisAddIn.Application.ActiveWindow.ActiveCell.Value = "File Name : " & WorkbookName
                ElseIf Rb_CellInsertFileNamePath.Checked = True Then
                    Globals.ThisAddIn.Application.ActiveWindow.ActiveCell.Value = "Workbook Path : " & WorkbookPath & vbTab & "File Name : " & WorkbookName
                ElseIf Rb_CellInsertPath.Checked = True Then
                    Globals.ThisAddIn.Application.ActiveWindow.ActiveCell.Value = "Workbook Path : " & WorkbookPath
                End If

            End If
            If Chk_WFP_Header.Checked = True Then
                ' Header and footer always get the combined path-and-name text. Only the chosen
                ' section is overwritten, and the other two keep their contents.
                If Rb_HeaderLeftSection.Checked = True Then
                    Globals.ThisAddIn.Application.ActiveSheet.PageSetup.LeftHeader = "Workbook Path : " & WorkbookPath & vbTab & "File Name : " & WorkbookName
                ElseIf Rb_HeaderMiddleSection.Checked = True Then
                    Globals.ThisAddIn.Application.ActiveSheet.PageSetup.CenterHeader = "Workbook Path : " & WorkbookPath & vbTab & "File Name : " & WorkbookName
                ElseIf Rb_HeaderRightSection.Checked = True Then
                    Globals.ThisAddIn.Application.ActiveSheet.PageSetup.RightHeader = "Workbook Path : " & WorkbookPath & vbTab & "File Name : " & WorkbookName
                End If

            End If
            If Chk_WFP_Footer.Checked = True Then
                If Rb_FooterLeftSection.Checked = True Then
                    Globals.ThisAddIn.Application.ActiveSheet.PageSetup.LeftFooter = "Workbook Path : " & WorkbookPath & vbTab & "File Name : " & WorkbookName
                ElseIf Rb_FooterMiddleSection.Checked = True Then
                    Globals.ThisAddIn.Application.ActiveSheet.PageSetup.CenterFooter = "Workbook Path : " & WorkbookPath & vbTab & "File Name : " & WorkbookName
                ElseIf Rb_FooterRightSection.Checked = True Then
                    Globals.ThisAddIn.Application.ActiveSheet.PageSetup.RightFooter = "Workbook Path : " & WorkbookPath & vbTab & "File Name : " & WorkbookName
                End If

            End If

            ' This line is reached only if no write threw.
            MessageBox.Show("File path and file name inserted successfully.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Btn_ClearHeader_Click(sender As Object, e As EventArgs) Handles Btn_ClearHeader.Click
        Try
            ' Assigning Nothing blanks each section. All three are cleared whatever radio is
            ' selected, and any failure, such as having no active sheet, is silently ignored.
            Globals.ThisAddIn.Application.ActiveSheet.PageSetup.LeftHeader = Nothing
            Globals.ThisAddIn.Application.ActiveSheet.PageSetup.CenterHeader = Nothing
            Globals.ThisAddIn.Application.ActiveSheet.PageSetup.RightHeader = Nothing
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_ClearFooter_Click(sender As Object, e As EventArgs) Handles Btn_ClearFooter.Click
        Try
            Globals.ThisAddIn.Application.ActiveSheet.PageSetup.LeftFooter = Nothing
            Globals.ThisAddIn.Application.ActiveSheet.PageSetup.CenterFooter = Nothing
            Globals.ThisAddIn.Application.ActiveSheet.PageSetup.RightFooter = Nothing
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        ' BI is tested first, so it wins when both flags are set. TS mode opens a different topic
        ' name from the other two modes.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "InsertWorkbookPathName.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "InsertWorkbookPath.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "InsertWorkbookPathName.html")
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all three header options. Click fires after the option is already
    ''' checked, so the first branch is the usual path. Checking the box can raise
    ''' Chk_WFP_Header_CheckedChanged, which selects Left by default, so the clicked option is
    ''' checked again afterwards to keep the user's choice.
    ''' </summary>
    Private Sub Rb_HeaderLeftSection_Click(sender As Object, e As EventArgs) Handles Rb_HeaderLeftSection.Click, Rb_HeaderMiddleSection.Click, Rb_HeaderRightSection.Click
        If Rb_HeaderLeftSection.Checked = True Or Rb_HeaderMiddleSection.Checked = True Or Rb_HeaderRightSection.Checked = True Then
            Chk_WFP_Header.Checked = True
            CType(sender, RadioButton).Checked = True
        Else
            Chk_WFP_Header.Checked = False
        End If
    End Sub

    Private Sub Rb_FooterLeftSection_Click(sender As Object, e As EventArgs) Handles Rb_FooterLeftSection.Click, Rb_FooterMiddleSection.Click, Rb_FooterRightSection.Click
        If Rb_FooterLeftSection.Checked = True Or Rb_FooterMiddleSection.Checked = True Or Rb_FooterRightSection.Checked = True Then
            Chk_WFP_Footer.Checked = True
            CType(sender, RadioButton).Checked = True
        Else
            Chk_WFP_Footer.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires only on a real change, so the Left default is applied when the box goes
    ''' from unchecked to checked. It is not applied when a radio click sets the box while it is
    ''' already checked. Unchecking clears the whole group.
    ''' </summary>
    Private Sub Chk_WFP_Header_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_WFP_Header.CheckedChanged
        If Chk_WFP_Header.Checked = False Then
            Rb_HeaderRightSection.Checked = False
            Rb_HeaderMiddleSection.Checked = False
            Rb_HeaderLeftSection.Checked = False
        ElseIf Chk_WFP_Header.Checked = True Then
            Rb_HeaderLeftSection.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' This mirrors the header logic for the footer group, with Left as the default section.
    ''' </summary>
    Private Sub Chk_WFP_Footer_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_WFP_Footer.CheckedChanged
        If Chk_WFP_Footer.Checked = False Then
            Rb_FooterRightSection.Checked = False
            Rb_FooterMiddleSection.Checked = False
            Rb_FooterLeftSection.Checked = False
        ElseIf Chk_WFP_Footer.Checked = True Then
            Rb_FooterLeftSection.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' For the cell, the path-only option is the default selected when the box is checked.
    ''' </summary>
    Private Sub Chk_WFP_CellValue_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_WFP_CellValue.CheckedChanged
        If Chk_WFP_CellValue.Checked = False Then
            Rb_CellInsertPath.Checked = False
            Rb_CellInsertFileName.Checked = False
            Rb_CellInsertFileNamePath.Checked = False
        ElseIf Chk_WFP_CellValue.Checked = True Then
            Rb_CellInsertPath.Checked = True
        End If
    End Sub

#End Region

    ''' <summary>
    ''' This follows the same pattern as the header handler. The sender is re-checked after the box
    ''' is set, so the default chosen in Chk_WFP_CellValue_CheckedChanged does not replace the
    ''' clicked option.
    ''' </summary>
    Private Sub Rb_CellInsertPath_Click(sender As Object, e As EventArgs) Handles Rb_CellInsertPath.Click, Rb_CellInsertFileNamePath.Click, Rb_CellInsertFileName.Click
        If Rb_CellInsertPath.Checked = True Or Rb_CellInsertFileNamePath.Checked = True Or Rb_CellInsertFileName.Checked = True Then
            Chk_WFP_CellValue.Checked = True
            CType(sender, RadioButton).Checked = True
        Else
            Chk_WFP_CellValue.Checked = False
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using _Frm_TipOftheDay As New Frm_TipOftheDay
            _Frm_TipOftheDay.ShowDialog()
        End Using
    End Sub
End Class
