''' <summary>
''' Opens compiled help files with the WinForms Help class, with one public method for each help
''' file path held in shared globals. Every method reads the shared gReHelpVal to choose between the
''' table of contents and the search page. A caller must therefore set that value, and the path the
''' method uses, before calling it. Failures from ShowHelp are caught and shown in an error box
''' instead of reaching the caller.
''' </summary>
Public Class FrmHelpForm

    ''' <summary>
    ''' Nothing runs on load; help opens only when one of the HelpFileLoad methods is called.
    ''' </summary>
    Private Sub FrmHelpForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' A gReHelpVal of 1 opens the table of contents and 2 opens the search page. Any other value
    ''' opens nothing. An exception from ShowHelp, such as for a help file that is missing, is shown
    ''' to the user. All the variants below follow this same pattern.
    ''' </summary>
    Public Sub HelpFileLoad()
        Try
            ' gReHelpVal is read fresh on each call, so changing it between calls switches the
            ' page that opens.
            If gReHelpVal = 1 Then
                ' Passing Me makes this form the parent of the help window.
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.TableOfContents, "")

            ElseIf gReHelpVal = 2 Then
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Find, "")

            End If
        Catch ex As Exception
            ' The exception message is shown with the error icon and the method then returns
            ' normally, so callers cannot tell that help failed to open.
            MessageBox.Show(ex.Message, "Help", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as HelpFileLoad, with gReHelpFile_BI as the path.
    ''' </summary>
    Public Sub HelpFileLoad_BI()
        Try

            If gReHelpVal = 1 Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.TableOfContents, "")

            ElseIf gReHelpVal = 2 Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Find, "")

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Help", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub




    ''' <summary>
    ''' Uses gReHelpFile_TS as the help path.
    ''' </summary>
    Public Sub HelpFileLoad_TS()
        Try
            If gReHelpVal = 1 Then
                Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.TableOfContents, "")

            ElseIf gReHelpVal = 2 Then
                Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Find, "")

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Help", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Uses gReHelpFile_eCPro as the help path.
    ''' </summary>
    Public Sub HelpFileLoad_eCPro()
        Try
            If gReHelpVal = 1 Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.TableOfContents, "")

            ElseIf gReHelpVal = 2 Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Find, "")

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Help", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Uses gReHelpFile_TCPro as the help path.
    ''' </summary>
    Public Sub HelpFileLoad_TCPro()
        Try
            If gReHelpVal = 1 Then
                Help.ShowHelp(Me, gReHelpFile_TCPro, HelpNavigator.TableOfContents, "")

            ElseIf gReHelpVal = 2 Then
                Help.ShowHelp(Me, gReHelpFile_TCPro, HelpNavigator.Find, "")

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Help", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Reads TCTgReHelpFile, the same path HelpFileLoad_AutoTCP reads, so both methods open the
    ''' same file.
    ''' </summary>
    Public Sub HelpFileLoad_AutoTCE()
        Try
            If gReHelpVal = 1 Then
                Help.ShowHelp(Me, TCTgReHelpFile, HelpNavigator.TableOfContents, "")

            ElseIf gReHelpVal = 2 Then
                Help.ShowHelp(Me, TCTgReHelpFile, HelpNavigator.Find, "")

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Help", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Shares TCTgReHelpFile with HelpFileLoad_AutoTCE, so changing that global changes what both
    ''' methods open.
    ''' </summary>
    Public Sub HelpFileLoad_AutoTCP()
        Try
            If gReHelpVal = 1 Then
                Help.ShowHelp(Me, TCTgReHelpFile, HelpNavigator.TableOfContents, "")

            ElseIf gReHelpVal = 2 Then
                Help.ShowHelp(Me, TCTgReHelpFile, HelpNavigator.Find, "")

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Help", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Uses gReHelpFile_AutoeCPro as the help path.
    ''' </summary>
    Public Sub HelpFileLoad_AutoECPro()
        Try
            If gReHelpVal = 1 Then
                Help.ShowHelp(Me, gReHelpFile_AutoeCPro, HelpNavigator.TableOfContents, "")

            ElseIf gReHelpVal = 2 Then
                Help.ShowHelp(Me, gReHelpFile_AutoeCPro, HelpNavigator.Find, "")

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Help", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Uses Auto_sCAAT_gReHelpFile as the help path.
    ''' </summary>
    Public Sub HelpFileLoad_AutoSCAAT()
        Try
            If gReHelpVal = 1 Then
                Help.ShowHelp(Me, Auto_sCAAT_gReHelpFile, HelpNavigator.TableOfContents, "")

            ElseIf gReHelpVal = 2 Then
                Help.ShowHelp(Me, Auto_sCAAT_gReHelpFile, HelpNavigator.Find, "")

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Help", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Uses eCTgReHelpFile as the help path.
    ''' </summary>
    Public Sub HelpFileLoad_AutoECE()
        Try
            If gReHelpVal = 1 Then
                Help.ShowHelp(Me, eCTgReHelpFile, HelpNavigator.TableOfContents, "")

            ElseIf gReHelpVal = 2 Then
                Help.ShowHelp(Me, eCTgReHelpFile, HelpNavigator.Find, "")

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Help", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
