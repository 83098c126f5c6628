' Handlers for the ribbon's Help menu and for the text-cleaning items under the Curate group;
' Option Compare Text makes every string comparison here case-insensitive, including the button Id
' matches and the "Yes" flag checks. The Feedback handler turns the clicked button's Id into a tab
' number, checks the license, and tests the network. It then looks up the customer for
' Feedback_serialkey in the CRM database and opens the feedback form with what it found; without a
' license it opens the contact page instead. The other help items open a web page, or write an
' embedded PDF under pfFolderPath and open it. Each cleaning handler runs the same steps in order:
' storage and instance guard, confirmation, GFName, LoadGlobalVariables gated by CheckVal, a modal
' form, then shared-state resets, usage tracking, display restore and a background Add_MixPanel
' call.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Windows
Imports WINCER_PF

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase


#Region "Help"
    ''' <summary>
    ''' Submenu to inform about Feedback
    ''' </summary>
    Private Sub Mnu_Help_Feedback_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        ' Stays 0 when the Id matches no case, and that 0 is passed to both the license check and
        ' the form; each string literal below is converted implicitly to its Integer value, so
        ' "14" becomes 14.
        Dim Which_Tabname As Integer = 0
        ' Set to 0 on every click, before the registry license check below runs.
        Check_for_Demo_Paid_License = 0 'FromRibbon Tab
        Dim BT As Microsoft.Office.Tools.Ribbon.RibbonButton
        ' sender is converted implicitly to a RibbonButton so its Id can pick the tab number;
        ' several menu buttons share this one handler.
        BT = sender
        ' Matching ignores case, and the first equal case wins; for example, a click on
        ' Mnu_TCE_Feedback gives Which_Tabname = 2.
        Select Case BT.Id
            Case "Mnu_Help_Feedback"
                Which_Tabname = "1"
            Case "Mnu_TCE_Feedback"
                Which_Tabname = "2"
            Case "Mnu_AutoECE_Feedback"
                Which_Tabname = "3"
            Case "Mnu_BI_Help_Feedback"
                Which_Tabname = "4"
            Case "Mnu_TS_Help_Feedback"
                Which_Tabname = "5"
            Case "Mnu_AutoTCE_Feedback"
                Which_Tabname = "6"
            Case "Mnu_SCHelp_Feedback"
                Which_Tabname = "7"
            Case "Mnu_ECPro_FeedBack"
                Which_Tabname = "8"
            Case "Mnu_TCAATProOnline_Feedback"
                Which_Tabname = "9"
            Case "Mnu_AutoECP_Feedback"
                Which_Tabname = "10"
            Case "Mnu_AutoTCP_Feedback"
                Which_Tabname = "11"
            Case "Mnu_AutoSC_Feedback"
                Which_Tabname = "12"
            Case "Mnu_GCHelp_Feedback "
                Which_Tabname = "14"
        End Select

        ' The progress window opens before any slow work, and every path below closes it before
        ' showing a message, the form or the browser.
        processThread.Show("Checking Internet connection,Please wait")
        Try
            ' Any failure while choosing the connection string is swallowed, so
            ' CRM_Connection_String keeps whatever value it already had, and the query below can
            ' still fail on it.
            Check_for_Which_CRM_Connection_String_to_Use()
        Catch ex As Exception

        End Try

        ' Only a True result leads to the network check, the CRM lookup and the feedback form; any
        ' other result goes to the contact page.
        If Check_from_registry_for_Paid_or_Demo_License(Which_Tabname) = True Then

            ' The customer fields start as Nothing and stay Nothing when no row matches, so the
            ' form can receive empty customer details.
            Dim MyReader As SqlDataReader
            Dim Str As String
            Dim CustomerID As String = Nothing
            Dim CustomerName As String = Nothing
            Dim CustomerEmailid As String = Nothing

            Dim Cust_RegEmailId As String = Nothing

            'Check whether Connected to the Internet
            Try

                ' IsAvailable only reports whether some network connection is up; it does not
                ' prove the database server can be reached, which is why the query below has its
                ' own Catch.
                If My.Computer.Network.IsAvailable Then 'Try Network Connected
                Else
                    processThread.Close()
                    MessageBox.Show("There is no internet connection. Internet connection is required.", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If '(Network Connected)
            Catch ex As Exception
                processThread.Close()
                MessageBox.Show("There is no internet connection. Internet connection is required.", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try

            Try
                ' Using disposes the connection even when Open or the query throws; the Catch then
                ' closes the progress window, shows the exception text and returns without opening
                ' the form.
                Using myConnection As SqlConnection = New SqlConnection(CRM_Connection_String)
                    myConnection.Open()

                    'Check in CRM
                    Str = "select SerialNoKey_MST_New_Logic.Cust_ID,SerialNoKey_MST_New_Logic.Reg_EmailID ,Customer_Mst .Cust_Name  from   SerialNoKey_MST_New_Logic Join Customer_Mst on SerialNoKey_MST_New_Logic.Cust_ID = Customer_Mst .Cust_Id  where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"
                    Using comm As New SqlCommand(Str, myConnection)
                        ' If() substitutes an empty string when Feedback_serialkey is Nothing, so
                        ' the parameter always carries a value and the query just returns no rows.
                        comm.Parameters.AddWithValue("@SerialNo", If(Feedback_serialkey, String.Empty))
                        MyReader = comm.ExecuteReader()
                        ' If several rows match the serial number, each pass overwrites the
                        ' fields, so the last row read wins; column 0 is Cust_ID, 1 is Reg_EmailID
                        ' and 2 is Cust_Name, matching the select list.
                        Do While MyReader.Read()
                            CustomerID = MyReader(0).ToString
                            CustomerName = MyReader(2).ToString
                            Cust_RegEmailId = MyReader(1).ToString
                        Loop
                        MyReader.Close()
                    End Using

                    myConnection.Close()
                End Using
            Catch ex As Exception
                processThread.Close()
                MessageBox.Show(ex.Message, "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try
            ' Closed before ShowDialog so the progress window does not stay on screen behind the
            ' modal form.
            processThread.Close()
            'Open Feedback Form
            Dim f1 As New Frm_Customer_Feedback
            f1.Cust_ID = CustomerID
            f1.Cust_reg_Emailid = Cust_RegEmailId
            f1.Cust_Name = CustomerName
            ' Hands on the tab number chosen from the button Id, for example 8 for
            ' Mnu_ECPro_FeedBack.
            f1.From_WhichTab = Which_Tabname
            f1.ShowDialog()

        Else
            processThread.Close()

            ' Unlicensed path: Process.Start with a web address opens it in the default browser,
            ' and no feedback form is shown.
            System.Diagnostics.Process.Start("https://vendor-site.example/AboutUs/Contact-Us.aspx")
        End If
    End Sub


    ''' <summary>
    ''' Submenu to inform about ContactUs
    ''' </summary>
    Private Sub Mnu_Help_ContactUs_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        System.Diagnostics.Process.Start("https://vendor-site.example/AboutUs/Contact-Us.aspx")
    End Sub

    ''' <summary>
    ''' Submenu to Access Videos
    ''' </summary>
    Private Sub Mnu_AutoECE_Videos_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        ' Each video handler here only passes a product page address to Process.Start, which opens
        ' it in the default browser; nothing is checked first, and an error from Process.Start is
        ' not caught.
        System.Diagnostics.Process.Start("https://vendor-site.example/Products/AutoeCAATEnt.aspx")
    End Sub


    Private Sub Mnu_AutoECP_Videos_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        System.Diagnostics.Process.Start("https://vendor-site.example/Products/AutoeCAATPro.aspx")
    End Sub

    Private Sub Mnu_TCE_Videos_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        System.Diagnostics.Process.Start("https://vendor-site.example/Products/T-CAAT.aspx#T-CAATVideos")
    End Sub

    Private Sub Mnu_TCAATProOnlineVideos_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        System.Diagnostics.Process.Start("https://vendor-site.example/Products/T-CAATPro.aspx#T-CAATProVideos")
    End Sub


    Private Sub Mnu_GCHelp_Vidoes_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        System.Diagnostics.Process.Start("https://vendor-site.example/Products/GSTCAAT.aspx")
    End Sub


    Private Sub Mnu_SCHelp_Vidoes_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        System.Diagnostics.Process.Start("https://vendor-site.example/Products/SCAAT.aspx")
    End Sub


    Private Sub Mnu_Help_eCAATVideos_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        System.Diagnostics.Process.Start("https://vendor-site.example/Products/eCAATEnt.aspx#eCAATEntVideos")
    End Sub


    ''' <summary>
    ''' Menu About Us
    ''' </summary>
    Private Sub Mnu_ABoutUs_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_ABoutUs.Click
        Dim FrmaboutUs = New FrmUs
        ' Set before ShowDialog so the form can read the value when it loads; the call blocks
        ' until the form closes.
        FrmaboutUs.AboutUs_From_Which_Tab = 1
        FrmaboutUs.ShowDialog()
    End Sub

    Private Sub Help_Getting_Started_Document_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        Try
            ' Deleting first and then writing again means the PDF on disk is always the copy
            ' embedded in the resources, so an old or edited file from an earlier run is replaced.
            If System.IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\Getting_Started_eCAAT_Rel_7_0.pdf") Then
                System.IO.File.Delete(pfFolderPath & "\PRISAREX\eCAAT\Getting_Started_eCAAT_Rel_7_0.pdf")
            End If
            ' True right after a successful delete; if the delete throws, for example because the
            ' file is open in a viewer, the empty Catch ends the handler and nothing opens.
            If System.IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\Getting_Started_eCAAT_Rel_7_0.pdf") = False Then
                SavefromResources(pfFolderPath & "\PRISAREX\eCAAT\Getting_Started_eCAAT_Rel_7_0.pdf", My.Resources.Getting_Started_eCAAT_Rel_7_0)
            End If
            ' Opens the PDF with its default file association; any failure, such as a missing
            ' folder or no PDF viewer, is swallowed silently.
            System.Diagnostics.Process.Start(pfFolderPath & "\PRISAREX\eCAAT\Getting_Started_eCAAT_Rel_7_0.pdf")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Mnu_Guidelines_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        Try
            ' Same delete, write and open steps as the Getting Started handler, using the
            ' guidelines PDF resource.
            If System.IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\Guidelines_for_Using_eCAAT.pdf") Then
                System.IO.File.Delete(pfFolderPath & "\PRISAREX\eCAAT\Guidelines_for_Using_eCAAT.pdf")
            End If

            If System.IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\Guidelines_for_Using_eCAAT.pdf") = False Then
                SavefromResources(pfFolderPath & "\PRISAREX\eCAAT\Guidelines_for_Using_eCAAT.pdf", My.Resources.Guidelines_for_Using_eCAAT)
            End If
            System.Diagnostics.Process.Start(pfFolderPath & "\PRISAREX\eCAAT\Guidelines_for_Using_eCAAT.pdf")
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Submenu to Access FAQ
    ''' </summary>
    Private Sub Mnu_Help_FAQ_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_Help_FAQ.Click
        Try
            ' Same delete, write and open steps, using the FAQ PDF resource; this handler is wired
            ' through Handles rather than at run time.
            If System.IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\SelveTec_Software_FAQs.pdf") Then
                System.IO.File.Delete(pfFolderPath & "\PRISAREX\eCAAT\SelveTec_Software_FAQs.pdf")
            End If

            If System.IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\SelveTec_Software_FAQs.pdf") = False Then
                SavefromResources(pfFolderPath & "\PRISAREX\eCAAT\SelveTec_Software_FAQs.pdf", My.Resources.SelveTec_Software_FAQs)
            End If
            System.Diagnostics.Process.Start(pfFolderPath & "\PRISAREX\eCAAT\SelveTec_Software_FAQs.pdf")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Menu Buy Online 
    ''' </summary>
    Private Sub BuyOnline_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        ' Opens the online store page in the default browser without any license or network check.
        System.Diagnostics.Process.Start("https://www.vendor-site.example/store/buy-Online.html")
    End Sub

#End Region

    ''' <summary>
    ''' Handles Remove All NA character Menu Item.
    ''' </summary>
    Private Sub Mnu_RemoveNACharacter_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_RemoveNACharacter.Click

        'Check the file is stored in one drive.
        Try
            ' The two shared flags are read right after Verify_WhetherFileSavedInOneDrive; "Yes"
            ' in either, in any letter case, ends the handler with no prompt. If the check throws,
            ' the empty Catch lets the handler carry on.
            Verify_WhetherFileSavedInOneDrive()
            'File Stored in one drive
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try


        Dim D1 As New DialogResult
        ' Any answer but Yes returns here, before GFName or any other shared state is changed.
        D1 = MessageBox.Show("This Function remove's Non-Alphabetic Character in the selected range/selected fields.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)

        If D1 = System.Windows.Forms.DialogResult.Yes Then

        Else
            Exit Sub
        End If

        ' GFName is set before LoadGlobalVariables runs, so the function name is already in place
        ' while the globals load.
        GFName = "Remove Non Alphabetic Characters"
        ''------------- To load global variables------------''
        Try
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            ' When CheckVal is 1 the form is not opened; otherwise CheckVal is reset to 0, the
            ' progress bar ended and the form shown modally. An exception is swallowed, and the
            ' steps after this Try still run.
            If CheckVal = 1 Then


            Else
                CheckVal = 0
                EndProgressBar()
                Dim Frm_RemoveNAplhacharacters = New Frm_RemoveNonAlphabeticCharacter()
                Frm_RemoveNAplhacharacters.ShowDialog()
            End If
        Catch ex As Exception

        End Try
        ' Runs after the form closes, and also when it was skipped or an exception occurred, so
        ' the three select-state flags always end up False.
        eCAAT_BI_SelectState = False
        eCAAT_Pro_SelectState = False
        eCAAT_TS_SelectState = False
        ' The function is recorded as used even when CheckVal or an exception stopped the form
        ' from opening.
        eCAAT_UpdateMostUsedFunctions("Non-Alphabetic Characters")

        ' Reached on every path past the confirmation, so it runs whether or not any cleaning took
        ' place.
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' Task.Run starts the tracking call on the thread pool without waiting for it; the Try
            ' only catches errors raised while starting the task, not errors thrown inside
            ' Add_MixPanel.
            Task.Run(Function() Add_MixPanel(Mnu_RemoveNACharacter.Label, Group_Curate.Label, Mnu_Cells.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Handles Remove All NN character Menu Item.
    ''' </summary>
    Private Sub Mnu_RemoveNNCharacter_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_RemoveNNCharacter.Click

        'Check the file is stored in one drive.
        Try
            Verify_WhetherFileSavedInOneDrive()
            'File Stored in one drive
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try


        Dim D1 As New DialogResult
        ' Cleared before the prompts so a value from an earlier run never carries over; a No on
        ' the first prompt returns with it left as Nothing.
        Retain_Sp_Char = Nothing
        D1 = MessageBox.Show("This Function remove's Non-Numeric Character in the selected range/selected fields.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)

        If D1 = System.Windows.Forms.DialogResult.Yes Then
            Dim D2 As New DialogResult
            ' The second answer sets the mode to "Retain" on Yes or "Remove" on No, which decides
            ' whether full stops and minus signs survive the cleaning.
            D2 = MessageBox.Show("Do you want to retain '.'(full stop) and '-' (negative sign)?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If D2 = System.Windows.Forms.DialogResult.Yes Then
                Retain_Sp_Char = "Retain"
            Else
                Retain_Sp_Char = "Remove"
            End If
        Else
            Exit Sub
        End If

        GFName = "Remove Non Numeric Characters"
        ''------------- To load global variables------------''
        Try
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            If CheckVal = 1 Then


            Else
                CheckVal = 0
                EndProgressBar()
                Dim Frm_RemoveNNcharacters = New Frm_RemoveNonNumericCharacters()
                Frm_RemoveNNcharacters.ShowDialog()
            End If
        Catch ex As Exception

        End Try
        ' As in the non-alphabetic handler, the three select-state flags are cleared on every path
        ' past the confirmation.
        eCAAT_BI_SelectState = False
        eCAAT_Pro_SelectState = False
        eCAAT_TS_SelectState = False
        eCAAT_UpdateMostUsedFunctions("Non-Numeric Characters")

        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_RemoveNNCharacter.Label, Group_Curate.Label, Mnu_Cells.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Handles Remove All NAN character Menu Item.
    ''' </summary>
    Private Sub Mnu_RemoveNANCharacter_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_RemoveNANCharacter.Click
        'Check the file is stored in one drive.
        Try
            ' Same storage and instance guard as the other cleaning handlers; a failure inside the
            ' check does not block the function.
            Verify_WhetherFileSavedInOneDrive()
            'File Stored in one drive
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try


        Dim D1 As New DialogResult
        D1 = MessageBox.Show("This Function remove's Non-Alpha Numeric Character in the selected range/selected fields.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)

        If D1 = System.Windows.Forms.DialogResult.Yes Then

        Else
            Exit Sub
        End If


        GFName = "Remove Non-Alpha Numeric Characters"
        ''------------- To load global variables------------''
        Try
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            ' CheckVal = 1 skips the form; any other value is reset to 0 before the form opens.
            If CheckVal = 1 Then

            Else
                CheckVal = 0
                EndProgressBar()
                Dim Frm_RemoveNANcharacters = New Frm_RemoveNonAlphaNumericCharacter()
                Frm_RemoveNANcharacters.ShowDialog()
            End If
        Catch ex As Exception

        End Try
        ' This handler and the space handlers after it leave the select-state flags unchanged,
        ' unlike the non-alphabetic and non-numeric handlers.
        eCAAT_UpdateMostUsedFunctions("Non-AlphaNumeric Characters")
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_RemoveNANCharacter.Label, Group_Curate.Label, Mnu_Cells.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Handles Remove All Spaces Menu Item.
    ''' </summary>
    Private Sub Mnu_RemoveAllSpaces_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_RemoveAllSpaces.Click
        'Check the file is stored in one drive.
        Try
            ' Same guard; a "Yes" in either flag exits before the prompt.
            Verify_WhetherFileSavedInOneDrive()
            'File Stored in one drive
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try


        Dim D1 As New DialogResult
        D1 = MessageBox.Show("This Function remove's All Blank spaces in the selected range/selected fields.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)

        If D1 = System.Windows.Forms.DialogResult.Yes Then

        Else
            Exit Sub
        End If

        GFName = "Remove All Spaces"
        ''------------- To load global variables------------''
        Try
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            ' Same CheckVal gate; an exception here still lets tracking and the display restore
            ' below run.
            If CheckVal = 1 Then


            Else
                CheckVal = 0
                EndProgressBar()
                Dim Frm_RemoveAllSpaces = New Frm_RemoveAllSpaces()
                Frm_RemoveAllSpaces.ShowDialog()
            End If
        Catch ex As Exception

        End Try
        eCAAT_UpdateMostUsedFunctions("All Spaces")

        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' Passes this button's label with the Curate group and Cells menu labels, so each
            ' cleaning item is logged under its own name.
            Task.Run(Function() Add_MixPanel(Mnu_RemoveAllSpaces.Label, Group_Curate.Label, Mnu_Cells.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Handles Remove Multiple Spaces Menu Item.
    ''' </summary>
    Private Sub Mnu_RemoveMultipleSpaces_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_RemoveMultipleSpaces.Click
        'Check the file is stored in one drive.
        Try
            Verify_WhetherFileSavedInOneDrive()
            'File Stored in one drive
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try


        Dim D1 As New DialogResult
        D1 = MessageBox.Show("This Function remove's Multiple spaces in the selected range/selected fields.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)

        If D1 = System.Windows.Forms.DialogResult.Yes Then

        Else
            Exit Sub
        End If

        GFName = "Remove Multiple Spaces"
        ''------------- To load global variables------------''
        Try
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            ' Same CheckVal gate as the other cleaning handlers, opening the multiple-spaces form.
            If CheckVal = 1 Then

            Else
                CheckVal = 0
                EndProgressBar()
                Dim Frm_RemoveMultioleSpaces = New Frm_RemoveMultipleSpaces()
                Frm_RemoveMultioleSpaces.ShowDialog()
            End If
        Catch ex As Exception

        End Try
        eCAAT_UpdateMostUsedFunctions("Multiple Spaces")

        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' Same background tracking call, using the multiple-spaces button label.
            Task.Run(Function() Add_MixPanel(Mnu_RemoveMultipleSpaces.Label, Group_Curate.Label, Mnu_Cells.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Handles Remove Trailing Spaces Menu Item.
    ''' </summary>
    Private Sub Mnu_RemoveTrailigSpaces_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_RemoveTrailigSpaces.Click
        'Check the file is stored in one drive.
        Try
            Verify_WhetherFileSavedInOneDrive()
            'File Stored in one drive
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try


        Dim D1 As New DialogResult
        D1 = MessageBox.Show("This Function remove's Trailing spaces in the selected range/selected fields.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)

        If D1 = System.Windows.Forms.DialogResult.Yes Then

        Else
            Exit Sub
        End If


        GFName = "Remove Trailing Spaces"
        ''------------- To load global variables------------''
        Try
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            ' Same CheckVal gate; the trailing-spaces form is shown modally, so the steps below
            ' wait until it closes.
            If CheckVal = 1 Then

            Else
                CheckVal = 0
                EndProgressBar()
                Dim Frm_RemoveTrailingSpaces = New Frm_RemoveTrailingSpaces()
                Frm_RemoveTrailingSpaces.ShowDialog()
            End If
        Catch ex As Exception

        End Try
        eCAAT_UpdateMostUsedFunctions("Trailing Spaces")

        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' Uses the Mnu_RemoveTrailigSpaces button label as it stands, together with the group
            ' and menu labels.
            Task.Run(Function() Add_MixPanel(Mnu_RemoveTrailigSpaces.Label, Group_Curate.Label, Mnu_Cells.Label))
        Catch ex As Exception

        End Try
    End Sub


End Class
