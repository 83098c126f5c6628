' Lets the user choose which ribbon groups appear, either by ticking six panel check boxes or by
' marking individual functions in a tri-state tree of favourites. On load, the six check boxes are
' filled from the shared PanelStatus_Arry, and the favourites tree is built in code inside
' Group_FavouriteMenu. When OK is pressed in panel mode, each box's check state is written to a
' panel table in a local OLE DB (ACE) database and mirrored as "1"/"0" strings under a per-user
' registry key. The matching ribbon groups are then shown or hidden, and a shared enable/disable
' routine runs. Svr_sCAAT_Active switches all of this to a second database file, registry subkey
' and routine. In favourites mode the ribbon groups are made visible and the green-marked tree
' nodes are copied into three shared lists.
Option Compare Text

Imports System.Data.OleDb

''' <summary>
''' The form keeps only the tree control and a few node references. Everything it reads or writes
''' lives outside it: PanelStatus_Arry, Svr_sCAAT_Active, the favourite lists, QuickTip, the ribbon,
''' the database and the registry.
''' </summary>
Public Class Frm_PanelSettingOptions

    ''' <summary>
    ''' Created and filled by Load_TreeViewDetails during Load, and stays Nothing until then.
    ''' StoreSelectedFavouriteMenu walks this control, so it only gives results after the form has
    ''' loaded.
    ''' </summary>
    Private m_ctlTriStateTreeView As TriStateTreeView
    ''' <summary>
    ''' Scratch references reused while the tree is built: each AddTreeNode result is assigned to
    ''' one of these and then tagged. After load they point at the last root, category and function
    ''' created, which are "eCAAT", "Documents" and "Sample Data".
    ''' </summary>
    Public Mainnode, Parentnode, childnode, childnode1 As TreeNode
    Public childCount As Integer = 0
    Public SelGroupName As String = Nothing

    ''' <summary>
    ''' Closes without saving anything, so the database rows, registry values, ribbon visibility and
    ''' favourite lists all keep their previous state.
    ''' </summary>
    Private Sub Btn_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Applies the chosen mode. Panel mode writes the six boxes to the database, then to the
    ''' registry and the ribbon, then calls the shared enable/disable routine. Favourites mode shows
    ''' every group and collects the marked tree nodes. The form closes in either case.
    ''' </summary>
    Private Sub Btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles Btn_OK.Click
        ' In sCAAT mode the whole OK sequence, including closing the form, is done by
        ' Code_for_sCAAT_OK_button_Click_event, so nothing in the Else branch runs.
        If Svr_sCAAT_Active = True Then
            Call Code_for_sCAAT_OK_button_Click_event()
        Else

            ' Panel mode: the six check boxes alone decide what is stored and which groups are
            ' shown.
            If Rb_NormalMenu.Checked = True Then

                ' These placeholder objects are replaced inside the Try. They are created here so
                ' the Catch can still call Close on a valid object if the real constructor or Open
                ' throws.
                Dim MDB_Conn As New OleDbConnection
                Dim MDB_Cmd As New OleDbCommand
                Try
                    ' Opens the panel settings database at a fixed path through the ACE OLE DB
                    ' provider. If the file or provider is missing, Open throws and the Catch
                    ' skips every update below.
                    MDB_Conn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    MDB_Conn.Open()

                    ' OLE DB parameters are positional ("?"), so the name passed to AddWithValue
                    ' is only a label. Rows Sc_No 1 to 6 receive Curate, Profile, Analyse,
                    ' Investigate, Documents and Utilities in that order, the same order as
                    ' PanelStatus_Arry indexes 0 to 5 on load.
                    Dim Query_Sel As String = "Update [eCAATPanel_Details] Set [Panel_Status]=? where [Sc_No]=1"
                    MDB_Cmd = New OleDbCommand(Query_Sel, MDB_Conn)
                    ' CInt of a CheckState gives 0 for Unchecked, 1 for Checked and 2 for
                    ' Indeterminate. A ticked Curate box therefore stores 1 in Panel_Status of row
                    ' Sc_No = 1.
                    MDB_Cmd.Parameters.AddWithValue("@Panel_Status", CInt(Ch_Curate.CheckState))
                    MDB_Cmd.ExecuteNonQuery()

                    ' Each row gets a fresh command on the same open connection. The previous
                    ' command object is simply replaced.
                    Query_Sel = "Update [eCAATPanel_Details] Set [Panel_Status]=? where [Sc_No]=2"
                    MDB_Cmd = New OleDbCommand(Query_Sel, MDB_Conn)
                    MDB_Cmd.Parameters.AddWithValue("@Panel_Status", CInt(Ch_Profile.CheckState))
                    MDB_Cmd.ExecuteNonQuery()

                    Query_Sel = "Update [eCAATPanel_Details] Set [Panel_Status]=? where [Sc_No]=3"
                    MDB_Cmd = New OleDbCommand(Query_Sel, MDB_Conn)
                    MDB_Cmd.Parameters.AddWithValue("@Panel_Status", CInt(Ch_Analyse.CheckState))
                    MDB_Cmd.ExecuteNonQuery()

                    Query_Sel = "Update [eCAATPanel_Details] Set [Panel_Status]=? where [Sc_No]=4"
                    MDB_Cmd = New OleDbCommand(Query_Sel, MDB_Conn)
                    MDB_Cmd.Parameters.AddWithValue("@Panel_Status", CInt(Ch_Investigate.CheckState))
                    MDB_Cmd.ExecuteNonQuery()

                    Query_Sel = "Update [eCAATPanel_Details] Set [Panel_Status]=? where [Sc_No]=5"
                    MDB_Cmd = New OleDbCommand(Query_Sel, MDB_Conn)
                    MDB_Cmd.Parameters.AddWithValue("@Panel_Status", CInt(Ch_Documents.CheckState))
                    MDB_Cmd.ExecuteNonQuery()

                    Query_Sel = "Update [eCAATPanel_Details] Set [Panel_Status]=? where [Sc_No]=6"
                    MDB_Cmd = New OleDbCommand(Query_Sel, MDB_Conn)
                    MDB_Cmd.Parameters.AddWithValue("@Panel_Status", CInt(Ch_Utilities.CheckState))
                    MDB_Cmd.ExecuteNonQuery()
                    ' Reached only when all six updates succeed. The connection is then closed
                    ' before the registry step.
                    MDB_Cmd.Cancel()
                    MDB_Conn.Close()
                Catch ex As Exception
                    ' No transaction wraps the updates, so any that already ran stay written. If
                    ' row 4 fails, rows 1 to 3 hold the new values and rows 4 to 6 keep the old
                    ' ones, and the error is swallowed.
                    MDB_Conn.Close()
                End Try

                Try
                    ' The relative subkey under HKEY_CURRENT_USER\Software that receives the six
                    ' gReP values in normal mode. sCAAT mode uses a different subkey, so the two
                    ' modes keep separate copies.
                    Dim path As String = "MicrosoftWave3XL\\JavaVM"
                    ' Opened writable so CreateSubKey can add a child. If this returns Nothing or
                    ' throws, the Catch below also skips every ribbon visibility change in this
                    ' block.
                    Dim rkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
                    Dim softwareKey As Microsoft.Win32.RegistryKey = rkey
                    ' CreateSubKey opens the subkey if it exists or creates it if not. rkey now
                    ' holds the child, and softwareKey keeps the parent handle so it can be closed
                    ' immediately.
                    rkey = rkey.CreateSubKey(path)
                    softwareKey.Close()

                    ' Each box drives two things in the same step: the visibility of its ribbon
                    ' group and a string value "1" or "0". gReP1 to gReP6 follow the same order as
                    ' the Sc_No rows above.
                    If Ch_Curate.Checked = True Then
                        Globals.Ribbons.Ribbon1.Group_Curate.Visible = True
                        ' register the number  
                        rkey.SetValue("gReP1", "1")
                    Else
                        Globals.Ribbons.Ribbon1.Group_Curate.Visible = False
                        rkey.SetValue("gReP1", "0")
                    End If

                    ' Profile box: shows or hides Group_Profile and stores "1" or "0" under gReP2.
                    If Ch_Profile.Checked = True Then
                        Globals.Ribbons.Ribbon1.Group_Profile.Visible = True
                        ' register the number  
                        rkey.SetValue("gReP2", "1")
                    Else
                        Globals.Ribbons.Ribbon1.Group_Profile.Visible = False
                        rkey.SetValue("gReP2", "0")
                    End If

                    ' Analyse box: shows or hides Group_Analyse and stores "1" or "0" under gReP3.
                    If Ch_Analyse.Checked = True Then
                        Globals.Ribbons.Ribbon1.Group_Analyse.Visible = True
                        ' register the number  
                        rkey.SetValue("gReP3", "1")
                    Else
                        Globals.Ribbons.Ribbon1.Group_Analyse.Visible = False
                        rkey.SetValue("gReP3", "0")
                    End If

                    ' Investigate box: shows or hides Group_Investigate and stores "1" or "0"
                    ' under gReP4.
                    If Ch_Investigate.Checked = True Then
                        Globals.Ribbons.Ribbon1.Group_Investigate.Visible = True
                        ' register the number  
                        rkey.SetValue("gReP4", "1")
                    Else
                        Globals.Ribbons.Ribbon1.Group_Investigate.Visible = False
                        rkey.SetValue("gReP4", "0")
                    End If

                    If Ch_Documents.Checked = True Then
                        Globals.Ribbons.Ribbon1.Group_Utilities.Visible = True
                        ' register the number  
                        rkey.SetValue("gReP5", "1")
                    Else
                        Globals.Ribbons.Ribbon1.Group_Utilities.Visible = False
                        rkey.SetValue("gReP5", "0")
                    End If

                    If Ch_Utilities.Checked = True Then
                        Globals.Ribbons.Ribbon1.Group_Utilities.Visible = True
                        ' register the number  
                        rkey.SetValue("gReP6", "1")
                    Else
                        Globals.Ribbons.Ribbon1.Group_Utilities.Visible = False
                        rkey.SetValue("gReP6", "0")
                    End If
                    ' Releases the subkey handle. It is skipped if anything above throws, because
                    ' the Catch only swallows the error.
                    rkey.Close()

                Catch ex As Exception
                End Try

                ' Runs after both the database and registry steps whether or not either of them
                ' failed, because both Catch blocks swallow their exceptions.
                Call eCAAT_PanelEnableDisable()
            ElseIf Rb_FavouriteMenu.Checked = True Then
                'Store Selected Favourite Menu Details

                Globals.Ribbons.Ribbon1.Group_Curate.Visible = True
                ' Favourites mode does not honour the six boxes. It makes every ribbon group
                ' visible and leaves the database, registry and check boxes unchanged.
                Globals.Ribbons.Ribbon1.Group_Profile.Visible = True
                Globals.Ribbons.Ribbon1.Group_Analyse.Visible = True
                Globals.Ribbons.Ribbon1.Group_Investigate.Visible = True
                Globals.Ribbons.Ribbon1.Group_Utilities.Visible = True
                Globals.Ribbons.Ribbon1.Group_Utilities.Visible = True
                ' Collects the green-marked tree nodes into the shared favourite lists after the
                ' groups are shown.
                Call StoreSelectedFavouriteMenu()

            End If
            ' Reached for both radio buttons, and also when neither is checked, in which case the
            ' form just closes.
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Opens a compiled help file at a fixed topic. Both the file and the topic depend on which
    ''' mode is active.
    ''' </summary>
    Private Sub Btn_Help_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Help.Click
        If Svr_sCAAT_Active = True Then
            ' sCAAT mode opens its own help file at the menu customisation topic.
            Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "CustomizeMenu.html")
        ElseIf Svr_sCAAT_Active = False Then
            ' Normal mode opens the standard help file at the "by panel" topic.
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ByPanel.html")
        End If
    End Sub

    ''' <summary>
    ''' Restores the six check boxes from the shared status array, then builds the favourites tree.
    ''' The tree is built on every load.
    ''' </summary>
    Private Sub Frm_PanelSettingOptions_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' Sets the shared QuickTip value first, before anything that might fail.
        QuickTip = "By Panel"

        Try
            ' Index 0 maps to Curate, and indexes 1 to 5 map to the boxes below in database row
            ' order. Only an element equal to "1" ticks a box; "0", any other text or Nothing
            ' leaves it unchecked.
            If PanelStatus_Arry(0) = "1" Then
                Ch_Curate.Checked = True
            Else
                Ch_Curate.Checked = False
            End If

            ' Index 1 maps to Profile, with the same "1"-only rule.
            If PanelStatus_Arry(1) = "1" Then
                Ch_Profile.Checked = True
            Else
                Ch_Profile.Checked = False
            End If

            If PanelStatus_Arry(2) = "1" Then
                Ch_Analyse.Checked = True
            Else
                Ch_Analyse.Checked = False
            End If

            ' Index 3 maps to Investigate.
            If PanelStatus_Arry(3) = "1" Then
                Ch_Investigate.Checked = True
            Else
                Ch_Investigate.Checked = False
            End If

            If PanelStatus_Arry(4) = "1" Then
                Ch_Documents.Checked = True
            Else
                Ch_Documents.Checked = False
            End If

            ' Index 5 maps to Utilities. If the array is Nothing or has fewer than six elements,
            ' the exception stops the remaining assignments, and those boxes keep their designer
            ' values.
            If PanelStatus_Arry(5) = "1" Then
                Ch_Utilities.Checked = True
            Else
                Ch_Utilities.Checked = False
            End If
        Catch ex As Exception
        End Try

        ' Sits outside the Try, so the tree is still built when reading the status array fails.
        Call Load_TreeViewDetails()
    End Sub

    ''' <summary>
    ''' The two radio buttons switch between the panel check boxes and the favourites tree. Normally
    ''' one button's handler sees Checked and the other sees unchecked, and both agree on which
    ''' group box shows.
    ''' </summary>
    Private Sub Rb_NormalMenu_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_NormalMenu.CheckedChanged
        ' Normal menu selected: the check-box group is shown and usable, and the tree group is
        ' hidden.
        If Rb_NormalMenu.Checked = True Then
            Group_NormalMenu.Enabled = True
            Group_NormalMenu.Visible = True
            Group_FavouriteMenu.Visible = False
        Else
            Group_NormalMenu.Enabled = False
            Group_FavouriteMenu.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the handler above, written from the favourites button's point of view.
    ''' </summary>
    Private Sub Rb_FavouriteMenu_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_FavouriteMenu.CheckedChanged
        ' Favourites selected: the check-box group is disabled and hidden, and the tree group is
        ' shown.
        If Rb_FavouriteMenu.Checked = True Then
            Group_NormalMenu.Enabled = False
            Group_NormalMenu.Visible = False
            Group_FavouriteMenu.Visible = True
        Else
            Group_NormalMenu.Enabled = True
            Group_NormalMenu.Visible = True
            Group_FavouriteMenu.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Uses the Windows Shell to copy the contents of a fixed zip archive into a fixed folder on
    ''' drive D. This is independent of the panel settings.
    ''' </summary>
    Private Sub Btn_UnZip_Click(sender As System.Object, e As System.EventArgs) Handles Btn_UnZip.Click
        ' Shell32 is the Windows Shell COM automation library. It presents a zip archive as a
        ' folder whose Items can be copied.
        Dim shel As New Shell32.Shell
        ' CreateDirectory does nothing if the folder already exists, so repeated clicks reuse the
        ' same destination.
        IO.Directory.CreateDirectory("D:\TestUnZip")

        ' NameSpace returns a Shell folder object for the destination path, and the next line does
        ' the same for the archive.
        Dim DestinationFolder As Shell32.Folder = shel.NameSpace("D:\TestUnZip")
        Dim ZipFolder As Shell32.Folder = shel.NameSpace("D:\eCAAT_Setup_Patch_15.12.01.01.zip")
        ' Copies every top-level item of the archive into the destination folder. The second
        ' argument is passed to the Shell as copy options.
        DestinationFolder.CopyHere(ZipFolder.Items, 4)
    End Sub

    ''' <summary>
    ''' Builds the favourites tree entirely in code. The root node "eCAAT" is followed by six
    ''' category nodes, Curate, Profile, Analyse, Investigate, Utility and Documents, each with a
    ''' flat list of function nodes. The tree is then expanded.
    ''' </summary>
    Private Sub Load_TreeViewDetails()
        '// Add the TriStateTreeView control and dock it to fill the form
        '//------------------------------------------------------------------
        m_ctlTriStateTreeView = New TriStateTreeView(StateImageList)

        ' The control is parented to the favourites group box, and Dock Fill sizes it to that
        ' box's client area. The Left and Top values are then overridden by docking.
        Group_FavouriteMenu.Controls.Add(m_ctlTriStateTreeView)
        m_ctlTriStateTreeView.Left = 0
        m_ctlTriStateTreeView.Top = 0
        m_ctlTriStateTreeView.Dock = DockStyle.Fill

        '// Now let's add some nodes
        '//--------------------------------
        Mainnode = m_ctlTriStateTreeView.AddTreeNode(m_ctlTriStateTreeView.Nodes, "eCAAT", 1, CheckBoxState.Unchecked)
        ' Each node gets a Tag. The Tag, not the displayed Text, is what
        ' StoreSelectedFavouriteMenu records as the identifier for categories and functions.
        Mainnode.Tag = "eCAAT"

        ' A single Try covers every category. If any AddTreeNode call throws, the remaining nodes
        ' are not added, but the tree is still expanded and shown with what was built.
        Try
            '      '********** Curate ********************
            Parentnode = m_ctlTriStateTreeView.AddTreeNode(Mainnode.Nodes, "Curate", 1, CheckBoxState.Unchecked)
            ' Category nodes use image index 1 and function nodes use 2. Every node starts
            ' Unchecked.
            Parentnode.Tag = "Curate"

            '//------Remove-----------
            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Objects / Iamges", 2, CheckBoxState.Unchecked)
            ' Text and Tag can differ. Here the label "Objects / Iamges" is what the user sees,
            ' while "Curate-Remove-Delete-Objects/Images" is what gets stored when the node is
            ' marked.
            childnode.Tag = "Curate-Remove-Delete-Objects/Images"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Top 'X' Rows", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Remove-Delete-Top 'X' Rows"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Empty Rows", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Remove-Delete-Empty Rows"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Empty Columns", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Remove-Delete-Empty Columns"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "All Blank Sheets", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Remove-Delete-All Blank Sheets"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "External Links", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Remove-Delete-External links"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Hidden Rows/Columns", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Remove-Delete-Hidden Rows/Columns"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Ending Empty Rows/Columns", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Remove-Delete-Ending Empty Rows/Columns"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Remove Non Alphabetic Characters", 2, CheckBoxState.Unchecked)
            ' Tags are hyphen-joined paths such as "Curate-Remove-Remove Non Numeric Characters".
            ' Sub-group names like Remove, Transform or Search exist only inside these strings; in
            ' the tree every function is a direct child of its category.
            childnode.Tag = "Curate-Remove-Remove Non Alphabetic Characters"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Remove Non Numeric Characters", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Remove-Remove Non Numeric Characters"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Remove Non AlphaNumeric Characters", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Remove-Remove Non AlphaNumeric Characters"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Remove Multiple Spaces", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Remove-RemoveMultipleSpaces"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Remove All Spaces", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Remove-RemoveAllSpaces"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Remove Leading Spaces", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Remove-RemoveLeadingSpaces"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Remove Trailing Spaces", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Remove-RemoveTrailingSpaces"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Remove Leading & Trailing Spaces", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Remove-RemoveLeadingAndTrailingSpaces"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Remove Specified Characters", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Remove-RemoveSpecifiedCharacters"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Remove Leading 'X' Characters", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Remove-Remove Leading 'X' Characters"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Remove Ending 'X' Characters", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Remove-Remove Ending 'X' Characters"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Remove All From 'X' Characters", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Remove-Remove All From 'X' Characters"

            '======Transform========
            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Convert File Format", 2, CheckBoxState.Unchecked)
            ' The Transform functions are added to the same Curate parent. Only the tag prefix
            ' "Curate-Transform-Convert" sets them apart from the Remove functions above.
            childnode.Tag = "Curate-Transform-Convert-Convert FIle Format"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Formula To Values", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Transform-Convert-Formula To Values"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Apply Formula To Cells", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Transform-Convert-Apply Formula To Cells"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Fill With Leading Zeros", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Transform-Convert-Fill With Leading Zeros"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Convert To Numeric", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Transform-Convert-ConvertToNumeric"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Convert To Character", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Transform-Convert-ConvertToCharacter"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Convert To Date", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Transform-Convert-ConvertToDate"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Convert To Currency", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Transform-Convert-ConvertToCurrency"

            '=====Format======
            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Lower Case", 2, CheckBoxState.Unchecked)
            ' The case-formatting functions also hang directly under Curate. Their tags carry the
            ' "Curate-Transform-Format" prefix.
            childnode.Tag = "Curate-Transform-Format-LowerCase"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Upper Case", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Transform-Format-UpperCase"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Title Case", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Transform-Format-TitleCase"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Sentence Case", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Transform-Format-SentenceCase"

            '================================================================================
            'Search

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Find By Column", 2, CheckBoxState.Unchecked)
            ' The Search functions are the last Curate children. The display text "Find By Column"
            ' differs from the tag suffix "ByColumn".
            childnode.Tag = "Curate-Search-ByColumn"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Find All Values", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Search-FindAllValues"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "SearchByRows", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Search-SearchByRows"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Search By Values", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Search-SearchByValues"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Replace(Multiple)", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Curate-Search-ReplaceMultiple"


            '******************** Profile ********************
            Parentnode = m_ctlTriStateTreeView.AddTreeNode(Mainnode.Nodes, "Profile", 1, CheckBoxState.Unchecked)
            ' Parentnode now points at the Profile category, so every following function is added
            ' under Profile until Parentnode is reassigned.
            Parentnode.Tag = "Profile"

            '====Stratify====
            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Field Statistics", 2, CheckBoxState.Unchecked)
            ' Every Profile tag uses the "Profile-Data-" prefix, including the stratify, summarise
            ' and column-property functions.
            childnode.Tag = "Profile-Data-FieldStatistics"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Stratify Numeric", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Profile-Data-StratifyNumeric"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Stratify Date", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Profile-Data-StratifyDate"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Stratify Character", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Profile-Data-StratifyCharacter"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Stratify Keyfield", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Profile-Data-StratifyKeyfield"
            '====Summarize====
            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Quick Summarize", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Profile-Data-QuickSummarize"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Keyfield Summarize", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Profile-Data-KeyfieldSummarize"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Count", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Profile-Data-Count"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Sum", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Profile-Data-Sum"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Cumulative Total", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Profile-Data-CumulativeTotal"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Classify", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Profile-Data-Classify"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Aging", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Profile-Data-Aging"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Top Last X Records", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Profile-Data-TopLastXRecords"

            '==========Column Properties=========
            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Column Properties", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Profile-Data-ColumnProperties"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Hide/Unhide Column", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Profile-Data-Hide/Unhide Column"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Hide/Unhide Sheets", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Profile-Data-Hide/Unhide Sheets"

            '******************** Analyse ********************
            Parentnode = m_ctlTriStateTreeView.AddTreeNode(Mainnode.Nodes, "Analyse", 1, CheckBoxState.Unchecked)
            ' Analyse tags have only two parts, the category and the function, for example
            ' "Analyse-GapsNumeric".
            Parentnode.Tag = "Analyse"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Identify Changes", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Analyse-IdentifyChanges"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Out Of Values", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Analyse-OutOfValues"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Out Of Mask", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Analyse-OutOfmask"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Sequence", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Analyse-Sequence"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Date Difference", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Analyse-DateDifference"

            '=======Gaps===========

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Gaps Numeric", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Analyse-GapsNumeric"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Gaps Date", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Analyse-GapsDate"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Gaps Character", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Analyse-GapsCharacter"

            '=======Duplicates=====
            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Identify Duplicates", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Analyse-DuplicatesIdentify"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Identify Unique", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Analyse-DuplicatesUnique"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Remove Duplicates", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Analyse-RemoveDuplicates"

            '=======Filter & Selection=====
            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Dynamic Filter", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Analyse-DynamicFilter"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Selected Filter", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Analyse-SelectedFilter"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Clear Filter", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Analyse-ClearFilter"

            '======Sampling=======
            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Systematic", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Analyse-Systematic"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Random", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Analyse-Random"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Stratified Random", 2, CheckBoxState.Unchecked)
            ' The label "Stratified Random" is stored under the longer tag
            ' "Analyse-StratifiedRandomSampling".
            childnode.Tag = "Analyse-StratifiedRandomSampling"

            '=======Split=======
            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Split Sheet By Group", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Analyse-SplitSheetByGroup"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Split Sheet By Date", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Analyse-SplitSheetByDate"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Split Sheet By Segment", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Analyse-SplitSheetBySegment"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Split Sheet By Values", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Analyse-Split Sheet By Values"

            '******************** Investigate ********************
            Parentnode = m_ctlTriStateTreeView.AddTreeNode(Mainnode.Nodes, "Investigate", 1, CheckBoxState.Unchecked)
            ' Investigate category, covering the analysis, join and auditing functions in one flat
            ' list.
            Parentnode.Tag = "Investigate"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Benfords Law", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Investigate-BenfordsLaw"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Trend Analysis", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Investigate-Trend Analysis"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Time Series", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Investigate-TimeSeries"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Correlation", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Investigate-Correlation"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Numeric Analysis", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Investigate-NumericAnalysis"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Character Analysis", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Investigate-CharacterAnalysis"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Pareto Analysis", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Investigate-ParetoAnalysis"

            '========JOIN========

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Join Files", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Investigate-JoinFiles"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Relate Files", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Investigate-RelateFiles"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Compare Files", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Investigate-CompareFiles"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Append Files", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Investigate-AppendFiles"

            '======Auditing===========
            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Authentication Check", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Investigate-AuthenticationCheck"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Analytical Review", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Investigate-AnalyticalReview"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Debit and Credit Column", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Investigate-DebitandCreditColumn"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Query By Values", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Investigate-QueryByValues"

            '******************** Utility ********************
            Parentnode = m_ctlTriStateTreeView.AddTreeNode(Mainnode.Nodes, "Utility", 1, CheckBoxState.Unchecked)
            ' Utility category. Its tags use "Utility-" even though the check box and ribbon group
            ' are named Utilities.
            Parentnode.Tag = "Utility"

            '=======Arrange========
            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Re-Arrange", 2, CheckBoxState.Unchecked)
            ' The label "Re-Arrange" is stored as "Utility-ArrangeColumns".
            childnode.Tag = "Utility-ArrangeColumns"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Combine Columns", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Utility-CombineColumns"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Split Column", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Utility-SplitColumn"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Add Date Column", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Utility-AddDateColumn"


            '******************** Document Viewing ********************
            Parentnode = m_ctlTriStateTreeView.AddTreeNode(Mainnode.Nodes, "Documents", 1, CheckBoxState.Unchecked)
            ' Documents category. This is the last node added before the tree is expanded.
            Parentnode.Tag = "Documents"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Enterprise Info", 2, CheckBoxState.Unchecked)
            ' The label "Enterprise Info" is stored as "Documents-ViewOrganization", and "Log
            ' Files" below is stored as "Documents-ViewAuditLog".
            childnode.Tag = "Documents-ViewOrganization"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Log Files", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Documents-ViewAuditLog"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Rerun Task", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Documents-RerunTask"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Index Sheets", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Documents-IndexSheets"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Index Workbook", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Documents-IndexWorkbook"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Open Index Workbook", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Documents-OpenIndexWorkbook"

            childnode = m_ctlTriStateTreeView.AddTreeNode(Parentnode.Nodes, "Sample Data", 2, CheckBoxState.Unchecked)
            childnode.Tag = "Documents-SampleFiles"

        Catch ex As Exception
        End Try
        
        '// Finally expand them all
        '//--------------------------------
        m_ctlTriStateTreeView.ExpandAll()
    End Sub

    ''' <summary>
    ''' Walks the favourites tree and records marked nodes into three shared lists.
    ''' FavouriteMenuSelectedList gets the tag of each parent that has marked children.
    ''' FavouriteFunctionSelectedList and FavouriteFunctionSelectedTag get each marked node's Text
    ''' and Tag, at matching positions.
    ''' </summary>
    Private Sub StoreSelectedFavouriteMenu()
        ' All three lists are cleared first, so pressing OK again replaces the previous selection
        ' instead of appending to it.
        FavouriteMenuSelectedList.Clear()
        FavouriteFunctionSelectedList.Clear()
        FavouriteFunctionSelectedTag.Clear()

        Try
            ' Nesting depth follows the tree as built. The top level is the single "eCAAT" root,
            ' then the categories, then the functions, then a fourth level that stays empty in
            ' this form.
            For Each Parent As TreeNode In m_ctlTriStateTreeView.Nodes
                Dim Isparent = False
                Try
                    ' A node counts as marked only when its ForeColor equals Color.Green. Its
                    ' check state is not read anywhere in this walk.
                    If Parent.ForeColor = Color.Green Then
                        FavouriteMenuSelectedList.Add(Parent.Tag)
                    Else
                    End If
                Catch ex As Exception
                End Try

                ' Category level. A marked category adds its Text and Tag to the function lists.
                For Each child As TreeNode In Parent.Nodes
                    Dim IsChild = False
                    Try
                        If child.ForeColor = Color.Green Then
                            ' Isparent makes the root's tag enter the menu list at most once,
                            ' however many categories under it are marked.
                            If Isparent = False Then
                                FavouriteMenuSelectedList.Add(Parent.Tag)
                            End If
                            FavouriteFunctionSelectedList.Add(child.Text)
                            FavouriteFunctionSelectedTag.Add(child.Tag)
                            Isparent = True
                        Else
                        End If
                    Catch ex As Exception
                    End Try

                    ' Function level, handled the same way one level down. IsChild makes a
                    ' category's tag enter the menu list once. If only "Empty Rows" and "Sum" are
                    ' green, the menu list becomes ["Curate", "Profile"], the text list ["Empty
                    ' Rows", "Sum"] and the tag list ["Curate-Remove-Delete-Empty Rows",
                    ' "Profile-Data-Sum"].
                    For Each childchild As TreeNode In child.Nodes
                        Dim IsChildChild = False
                        ' No inner Try guards this level or the one below it. An exception here
                        ' ends the whole walk through the outer Catch, leaving the lists partly
                        ' filled.
                        If childchild.ForeColor = Color.Green Then
                            If IsChild = False Then
                                FavouriteMenuSelectedList.Add(child.Tag)
                            End If
                            FavouriteFunctionSelectedList.Add(childchild.Text)
                            FavouriteFunctionSelectedTag.Add(childchild.Tag)
                            IsChild = True
                        Else
                        End If

                        ' Fourth level, matching the pattern above. The tree built in
                        ' Load_TreeViewDetails has no nodes this deep, so this loop finds nothing
                        ' there.
                        For Each ChildChildChild As TreeNode In childchild.Nodes
                            If ChildChildChild.ForeColor = Color.Green Then
                                If IsChildChild = False Then
                                    FavouriteMenuSelectedList.Add(childchild.Tag)
                                End If
                                FavouriteFunctionSelectedList.Add(ChildChildChild.Text)
                                FavouriteFunctionSelectedTag.Add(ChildChildChild.Tag)
                                IsChildChild = True
                            Else
                            End If
                        Next
                    Next
                Next
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' sCAAT counterpart of the OK handler. It has the same structure but uses a different database
    ''' file, a different registry subkey and a different enable/disable routine, and it closes the
    ''' form itself.
    ''' </summary>
    Private Sub Code_for_sCAAT_OK_button_Click_event()
        If Rb_NormalMenu.Checked = True Then

            Dim PRK_Conn As New OleDbConnection
            Dim PRK_Cmd As New OleDbCommand
            Try
                ' Same table layout as the normal database, but stored in a separate file. The
                ' settings of the two modes do not mix.
                PRK_Conn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.prk;Jet OLEDB:Database Password=;")
                PRK_Conn.Open()

                ' Rows Sc_No 1 to 5 take the Curate, Profile, Analyse, Investigate and Documents
                ' boxes, each as 0, 1 or 2 from CheckState.
                Dim Query_Sel As String = "Update [eCAATPanel_Details] Set [Panel_Status]=? where [Sc_No]=1"
                PRK_Cmd = New OleDbCommand(Query_Sel, PRK_Conn)
                PRK_Cmd.Parameters.AddWithValue("@Panel_Status", CInt(Ch_Curate.CheckState))
                PRK_Cmd.ExecuteNonQuery()

                Query_Sel = "Update [eCAATPanel_Details] Set [Panel_Status]=? where [Sc_No]=2"
                PRK_Cmd = New OleDbCommand(Query_Sel, PRK_Conn)
                PRK_Cmd.Parameters.AddWithValue("@Panel_Status", CInt(Ch_Profile.CheckState))
                PRK_Cmd.ExecuteNonQuery()

                Query_Sel = "Update [eCAATPanel_Details] Set [Panel_Status]=? where [Sc_No]=3"
                PRK_Cmd = New OleDbCommand(Query_Sel, PRK_Conn)
                PRK_Cmd.Parameters.AddWithValue("@Panel_Status", CInt(Ch_Analyse.CheckState))
                PRK_Cmd.ExecuteNonQuery()

                Query_Sel = "Update [eCAATPanel_Details] Set [Panel_Status]=? where [Sc_No]=4"
                PRK_Cmd = New OleDbCommand(Query_Sel, PRK_Conn)
                PRK_Cmd.Parameters.AddWithValue("@Panel_Status", CInt(Ch_Investigate.CheckState))
                PRK_Cmd.ExecuteNonQuery()

                Query_Sel = "Update [eCAATPanel_Details] Set [Panel_Status]=? where [Sc_No]=5"
                PRK_Cmd = New OleDbCommand(Query_Sel, PRK_Conn)
                PRK_Cmd.Parameters.AddWithValue("@Panel_Status", CInt(Ch_Documents.CheckState))
                PRK_Cmd.ExecuteNonQuery()

                ' Row Sc_No = 7 is always set to 1, whatever the check boxes say. No parameter is
                ' needed for it.
                Query_Sel = "Update [eCAATPanel_Details] Set [Panel_Status]=1 where [Sc_No]=7"
                PRK_Cmd = New OleDbCommand(Query_Sel, PRK_Conn)
                PRK_Cmd.ExecuteNonQuery()

                PRK_Cmd.Cancel()
                PRK_Conn.Close()
            Catch ex As Exception
                ' As in normal mode, updates that already ran stay written and the error is
                ' swallowed, so the registry step still runs.
                PRK_Conn.Close()
            End Try

            Try
                ' sCAAT mode writes the gReP values under its own subkey, next to the normal-mode
                ' one under HKEY_CURRENT_USER\Software.
                Dim path As String = "MicrosoftWave3XL\\JavaSVM"
                Dim rkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
                Dim softwareKey As Microsoft.Win32.RegistryKey = rkey
                rkey = rkey.CreateSubKey(path)
                softwareKey.Close()

                ' The ribbon visibility and registry value rules are the same as in normal mode:
                ' "1" when ticked, "0" otherwise.
                If Ch_Curate.Checked = True Then
                    Globals.Ribbons.Ribbon1.Group_Curate.Visible = True
                    ' register the number  
                    rkey.SetValue("gReP1", "1")
                Else
                    Globals.Ribbons.Ribbon1.Group_Curate.Visible = False
                    rkey.SetValue("gReP1", "0")
                End If

                If Ch_Profile.Checked = True Then
                    Globals.Ribbons.Ribbon1.Group_Profile.Visible = True
                    ' register the number  
                    rkey.SetValue("gReP2", "1")
                Else
                    Globals.Ribbons.Ribbon1.Group_Profile.Visible = False
                    rkey.SetValue("gReP2", "0")
                End If

                If Ch_Analyse.Checked = True Then
                    Globals.Ribbons.Ribbon1.Group_Analyse.Visible = True
                    ' register the number  
                    rkey.SetValue("gReP3", "1")
                Else
                    Globals.Ribbons.Ribbon1.Group_Analyse.Visible = False
                    rkey.SetValue("gReP3", "0")
                End If

                If Ch_Investigate.Checked = True Then
                    Globals.Ribbons.Ribbon1.Group_Investigate.Visible = True
                    ' register the number  
                    rkey.SetValue("gReP4", "1")
                Else
                    Globals.Ribbons.Ribbon1.Group_Investigate.Visible = False
                    rkey.SetValue("gReP4", "0")
                End If

                If Ch_Documents.Checked = True Then
                    Globals.Ribbons.Ribbon1.Group_Utilities.Visible = True
                    ' register the number  
                    rkey.SetValue("gReP5", "1")
                Else
                    Globals.Ribbons.Ribbon1.Group_Utilities.Visible = False
                    rkey.SetValue("gReP5", "0")
                End If

                If Ch_Utilities.Checked = True Then
                    Globals.Ribbons.Ribbon1.Group_Utilities.Visible = True
                    ' register the number  
                    rkey.SetValue("gReP6", "1")
                Else
                    Globals.Ribbons.Ribbon1.Group_Utilities.Visible = False
                    rkey.SetValue("gReP6", "0")
                End If
                ' Releases the subkey handle when every step above succeeded.
                rkey.Close()

            Catch ex As Exception
            End Try
            ''================Enable / Disable======================

            Call eCAAT_PanelEnableDisable_For_sCAAT()

        ElseIf Rb_FavouriteMenu.Checked = True Then
            'Store Selected Favourite Menu Details
            
            Globals.Ribbons.Ribbon1.Group_Curate.Visible = True
            Globals.Ribbons.Ribbon1.Group_Profile.Visible = True
            Globals.Ribbons.Ribbon1.Group_Analyse.Visible = True
            Globals.Ribbons.Ribbon1.Group_Investigate.Visible = True
            Globals.Ribbons.Ribbon1.Group_Utilities.Visible = True
            Globals.Ribbons.Ribbon1.Group_Utilities.Visible = True
            ' Favourites mode runs the same tree walk as normal mode and fills the same shared
            ' lists.
            Call StoreSelectedFavouriteMenu()

        End If
        ' This call closes the form for sCAAT mode. Btn_OK_Click does not reach its own Close in
        ' this case.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Performs the same walk with the same green-colour rule as StoreSelectedFavouriteMenu. It
    ''' clears and fills the same three shared lists, so a call to either one replaces the other's
    ''' result.
    ''' </summary>
    Private Sub StoreSelectedFavouriteMenu_For_SCAAT()
        FavouriteMenuSelectedList.Clear()
        FavouriteFunctionSelectedList.Clear()
        FavouriteFunctionSelectedTag.Clear()

        Try
            For Each Parent As TreeNode In m_ctlTriStateTreeView.Nodes
                Dim Isparent = False
                Try
                    If Parent.ForeColor = Color.Green Then
                        FavouriteMenuSelectedList.Add(Parent.Tag)
                    Else
                    End If
                Catch ex As Exception
                End Try

                For Each child As TreeNode In Parent.Nodes
                    Dim IsChild = False
                    Try
                        If child.ForeColor = Color.Green Then
                            If Isparent = False Then
                                FavouriteMenuSelectedList.Add(Parent.Tag)
                            End If
                            FavouriteFunctionSelectedList.Add(child.Text)
                            FavouriteFunctionSelectedTag.Add(child.Tag)
                            Isparent = True
                        Else
                        End If
                    Catch ex As Exception
                    End Try

                    For Each childchild As TreeNode In child.Nodes
                        Dim IsChildChild = False
                        If childchild.ForeColor = Color.Green Then
                            If IsChild = False Then
                                FavouriteMenuSelectedList.Add(child.Tag)
                            End If
                            FavouriteFunctionSelectedList.Add(childchild.Text)
                            FavouriteFunctionSelectedTag.Add(childchild.Tag)
                            IsChild = True
                        Else
                        End If

                        For Each ChildChildChild As TreeNode In childchild.Nodes
                            If ChildChildChild.ForeColor = Color.Green Then
                                If IsChildChild = False Then
                                    FavouriteMenuSelectedList.Add(childchild.Tag)
                                End If
                                FavouriteFunctionSelectedList.Add(ChildChildChild.Text)
                                FavouriteFunctionSelectedTag.Add(ChildChildChild.Tag)
                                IsChildChild = True
                            Else
                            End If
                        Next
                    Next
                Next
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shows the tip dialog modally. Using disposes it once the dialog is closed.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(sender As System.Object, e As System.EventArgs) Handles Btn_QuickTip.Click
        Using TipOfTheDay As New Frm_TipOftheDay()
            TipOfTheDay.ShowDialog()
        End Using
    End Sub
End Class
