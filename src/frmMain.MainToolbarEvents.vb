' Routes clicks and value changes from the main UltraWinToolbars manager to the form's document,
' editing, generation, docking-window and help actions. ToolClick dispatches on the clicked tool's
' key and falls back to the tool's shared Tag for recent-file and window-list entries, then
' refreshes button state. Many toggles copy a StateButtonTool's Checked value onto a docker,
' toolbar, status bar or property grid's help pane, and BeforeToolDropdown copies state back onto
' buttons before a menu opens. ToolValueChanged keeps the Mode combo box and the three mode
' buttons in step and caps Quantity at 100. Handlers share state held in Main, such as
' vCurrentDocument, vPasswordLists and vAppInitialized.
#Region " Imports "

Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinTree
Imports ToolTipEx
Imports ToolTipEx.MessageTip
Imports System.ComponentModel.Design
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Password_Generator.Dictionaries
Imports Password_Generator.UndoRedo
Imports Password_Generator.GUIFunctions
Imports Password_Generator.Main
Imports TD.SandDock
Imports System.Data.OleDb
Imports Infragistics.Win.Misc
Imports Infragistics.Win

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Variables "

    ''' <summary>
    ''' Menu items whose names match tool keys dispatched below; WithEvents lets Handles clauses
    ''' attach to their events.
    ''' </summary>
    Friend WithEvents fExit As System.Windows.Forms.MenuItem
    Friend WithEvents tOptions As System.Windows.Forms.MenuItem
    Friend WithEvents wAutoHideAll As System.Windows.Forms.MenuItem
    Friend WithEvents wCloseAllDocuments As System.Windows.Forms.MenuItem
    Friend WithEvents wHorizontalLayout As System.Windows.Forms.MenuItem
    Friend WithEvents wVerticalLayout As System.Windows.Forms.MenuItem

#End Region

#Region " Undo/Redo "

#End Region

#Region " Toolbar Events "

    ''' <summary>
    ''' Each case keys off e.Tool.Key, so renaming a tool in the toolbar designer silently drops it
    ''' into the Case Else tag lookup.
    ''' </summary>
    Private Sub tmMainToolbars_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tmMainToolbars.ToolClick

        If Not Main.vAppInitialized Then Exit Sub 'do nothing before the app is done initializing

        ' grid stays Nothing when no document is open; otherwise it is the first control hosted in
        ' the active document window.
        Dim grid As DataGridEx = Nothing
        If doclist.ActiveDocument IsNot Nothing Then grid = CType(doclist.ActiveDocument.Controls(0), DataGridEx)

        Select Case e.Tool.Key
            Case "New" : NewDocument()
            Case "Open" : Open()
            Case "fClose" : CloseCurrentDocument()
            Case "Save" : Save(Main.vCurrentDocument, False)
            Case "fSaveas" : Save(Main.vCurrentDocument, True)
            Case "Save All" : SaveAll()
            Case "fExport" : Export(Main.vCurrentDocument)
            Case "fPageSetup" : PageSetup()
            Case "Print" : Print()
            Case "Print Preview" : PrintPreview()
            Case "fExit" : DoExit()
            Case "DoUndo" : UndoRedo.Undo(Main.vCurrentDocument, 1)
            Case "DoRedo" : UndoRedo.Redo(Main.vCurrentDocument, 1)
            Case "Cut" : Cut()
            Case "Copy" : Copy()
            Case "Paste" : Paste()
            Case "Delete" : Delete()
            ' Passes the index one above the topmost selected row; with rows 3 to 5 selected,
            ' MoveItems gets 2, and Move Down gets 6.
            Case "Move Up" : MoveItems(grid.SelectedRowsLB - 1)
            Case "Move Down" : MoveItems(grid.SelectedRowsUB + 1)
            ' Same single-step undo as the DoUndo key, reached from a second tool.
            Case "Undo" : UndoRedo.Undo(Main.vCurrentDocument, 1)
            Case "Redo" : UndoRedo.Redo(Main.vCurrentDocument, 1)
            Case "eSelectAll" : SelectAll()
            Case "eInvertSelection"
                ' When vRowHeaderClick is False, every row is selected rather than toggled; only
                ' afterwards does inversion flip each row's state.
                If grid.vRowHeaderClick = False Then
                    For i As Integer = 0 To vPasswordLists(vCurrentDocument).DataTable.Rows.Count - 1
                        grid.Select(i)
                    Next
                Else
                    For i As Integer = 0 To vPasswordLists(vCurrentDocument).DataTable.Rows.Count - 1
                        If grid.IsSelected(i) Then
                            grid.UnSelect(i)
                        Else
                            grid.Select(i)
                        End If
                    Next
                End If
                ' Setting the flag makes the next invert toggle rows instead of selecting them
                ' all.
                grid.vRowHeaderClick = True
                ' The selection changed, so the move, clipboard and delete tools are re-enabled or
                ' disabled to match it.
                MoveItemsState()
                ClipboardState()
                DeleteState()
            Case "Copy to New List" : CopyToNewList()
            Case "Move to New List" : MoveToNewList()
            Case "Search and Replace"
                Main.vfrmSearch.Show()
            Case "Sort Ascending"
                ' The sbPassword button decides the sort field; when it is not checked, usernames
                ' are sorted.
                If CType(tmMainToolbars.Tools("sbPassword"), StateButtonTool).Checked Then
                    Sort(Windows.Forms.SortOrder.Ascending, SortOption.SortPassword)
                Else
                    Sort(Windows.Forms.SortOrder.Ascending, SortOption.SortUsername)
                End If
            Case "Sort Descending"
                If CType(tmMainToolbars.Tools("sbPassword"), StateButtonTool).Checked Then
                    Sort(Windows.Forms.SortOrder.Descending, SortOption.SortPassword)
                Else
                    Sort(Windows.Forms.SortOrder.Descending, SortOption.SortUsername)
                End If
            ' Empty cases like this one stop these keys from reaching the Tag lookup in Case Else;
            ' they still get the ButtonsState refresh at the end.
            Case "sbPassword", "sbUsername"
            ' Toolbar 0 and toolbar 1 are shown or hidden to match the button's new checked state.
            Case "vtStandard" : tmMainToolbars.Toolbars(0).Visible = CType(e.Tool, StateButtonTool).Checked
            Case "vtGenerate" : tmMainToolbars.Toolbars(1).Visible = CType(e.Tool, StateButtonTool).Checked
            Case "Password Options"
                ' The button is already toggled when ToolClick fires, so Checked means the docker
                ' should now be open.
                If CType(e.Tool, StateButtonTool).Checked Then
                    dcPasswordOptions.Open()
                Else
                    dcPasswordOptions.Close()
                End If
            Case "Mask Options"
                If CType(e.Tool, StateButtonTool).Checked Then
                    dcMaskOptions.Open()
                Else
                    dcMaskOptions.Close()
                End If
            Case "Username Options"
                If CType(e.Tool, StateButtonTool).Checked Then
                    dcUsernameOptions.Open()
                Else
                    dcUsernameOptions.Close()
                End If
            Case "Character Groups"
                If CType(e.Tool, StateButtonTool).Checked Then
                    dcCharacterGroups.Open()
                Else
                    dcCharacterGroups.Close()
                End If
            Case "Dictionaries"
                If CType(e.Tool, StateButtonTool).Checked Then
                    dcDictionaries.Open()
                Else
                    dcDictionaries.Close()
                End If
            Case "Information"
            Case "Data-Bound Dictionaries"
                If CType(e.Tool, StateButtonTool).Checked Then
                    dcDBDictionaries.Open()
                Else
                    dcDBDictionaries.Close()
                End If
            Case "Pronounceable Options"
                If CType(e.Tool, StateButtonTool).Checked Then
                    dcPronounceable.Open()
                Else
                    dcPronounceable.Close()
                End If

            Case "Output"
                If CType(e.Tool, StateButtonTool).Checked Then
                    dcOutput.Open()
                Else
                    dcOutput.Close()
                End If
            Case "Status Bar"
                StatusBar.Visible = CType(e.Tool, StateButtonTool).Checked
            Case "Generate" : Generate()
            Case "Stop" : StopGeneration()
            Case "Regenerate" : Regenerate()
            ' Maps the checked mode button to the Mode combo index 0, 1 or 2; the Mode case in
            ' ToolValueChanged maps those indices back onto the buttons.
            Case "Password", "Mask", "Pronounceable"
                If CType(tmMainToolbars.Tools("Password"), StateButtonTool).Checked Then
                    CType(tmMainToolbars.Tools("Mode"), ComboBoxTool).SelectedIndex = 0
                ElseIf CType(tmMainToolbars.Tools("Mask"), StateButtonTool).Checked Then
                    CType(tmMainToolbars.Tools("Mode"), ComboBoxTool).SelectedIndex = 1
                ElseIf CType(tmMainToolbars.Tools("Pronounceable"), StateButtonTool).Checked Then
                    CType(tmMainToolbars.Tools("Mode"), ComboBoxTool).SelectedIndex = 2
                End If
            Case "imOverwriteAll", "imOverwriteSelected", "imInsert", "imAppend"
                SetInsertionMode()
            Case "Generate Usernames"
                ' The global flag follows the button before SetGenMode runs, so the mode is set
                ' with the new value.
                Main.vUsernames = CType(tmMainToolbars.Tools("Generate Usernames"), StateButtonTool).Checked
                SetGenMode(True)
                ' The username docker is brought forward only when usernames are on and
                ' vActivateDockers is set.
                If Main.vUsernames And Main.vActivateDockers Then dcUsernameOptions.Activate()
            Case "tOptions" : Main.vfrmOptions.ShowDialog()
            Case "Configurations Manager"
            Case "Password Policy Wizard" : PasswordPolicyWizard()
            Case "Database Export Wizard"
                MsgBox("Database Export Wizard is not available in Trial Version! It is included in Professional Edition.", MsgBoxStyle.Exclamation, "Trial Version Limit")
            Case "User Notification Wizard"
                MsgBox("User Notification Wizard is not available in Trial Version! It is included in Professional Edition.", MsgBoxStyle.Exclamation, "Trial Version Limit")
            Case "wAutoHideAll"
                dcPasswordOptions.Collapsible = True : dcMaskOptions.Collapsible = True
                dcPasswordOptions.Refresh() : dcUsernameOptions.Collapsible = True
                dcCharacterGroups.Collapsible = True : dcDictionaries.Collapsible = True
                dcOutput.Collapsible = True
                dcDBDictionaries.Collapsible = True : dcPronounceable.Collapsible = True
            Case "wHorizontalLayout" : doclist.LayoutSystem.SplitMode = Windows.Forms.Orientation.Horizontal
            Case "wVerticalLayout" : doclist.LayoutSystem.SplitMode = Windows.Forms.Orientation.Vertical
            Case "wCloseAllDocuments" : CloseAllDocuments(False)
            ' The help file is looked up in the application's startup folder.
            Case "hContents" : Help.ShowHelp(Me, Application.StartupPath & "\pg2005.chm")
            Case "hIndex" : OpenHelp(HelpNavigator.Index)
            Case "hSearch" : OpenHelp(HelpNavigator.Find)
            Case "Buy Password Generator 2005"
                DoOrder()
            Case "Tip of the Day"
                ' ShowDialog throws on a form that is already visible, so the start-up form is
                ' hidden first.
                vfrmStartUp.Visible = False
                vfrmStartUp.ShowDialog()
            Case "hValmelorHome" : OpenAddress("http://www.vendor.example")
            Case "hPWGenHome" : OpenAddress("http://www.vendor.example/Products/PasswordGenerator/default.aspx")
            Case "Check for Updates" : CheckForUpdates()
            Case "Change Product Edition" : GUIFunctions.ChangeProductEdition()
            Case "hBugReport" : OpenAddress("mailto:bugs@vendor.example?Subject=Password Generator 2005 Bug Report")
            Case "hComment" : OpenAddress("mailto:suggestions@vendor.example?Subject=Password Generator 2005 User Comment")
            Case "hSuggestion" : OpenAddress("mailto:suggestions@vendor.example?Subject=Password Generator 2005 Suggestion")
            Case "hOrdering" : OpenHelp(HelpNavigator.Topic, "OrderInfo.htm")
            Case "Contact and Support Information" : OpenHelp(HelpNavigator.Topic, "ContactSupport.htm")
            Case "hAbout" : Main.vfrmAbout.ShowDialog()
            Case "poReset" : ResetSelectedProperty(pgvPasswordOptions)
            Case "poDescription" : pgvPasswordOptions.HelpVisible = CType(e.Tool, StateButtonTool).Checked
            Case "cgReset" : ResetSelectedProperty(pgvCharacterGroups)
            Case "cgDescription" : pgvCharacterGroups.HelpVisible = CType(e.Tool, StateButtonTool).Checked
            Case "dReset" : ResetSelectedProperty(pgvDictionaries)
            Case "dDescription" : pgvDictionaries.HelpVisible = CType(e.Tool, StateButtonTool).Checked
            Case "dbdReset" : ResetSelectedProperty(pgvDBDictionaries)
            Case "dbdDescription" : pgvDBDictionaries.HelpVisible = CType(e.Tool, StateButtonTool).Checked
            Case "pnReset" : ResetSelectedProperty(pgvPronounceable)
            Case "pnDescription" : pgvPronounceable.HelpVisible = CType(e.Tool, StateButtonTool).Checked
            Case Else
                Select Case e.Tool.SharedProps.Tag
                    ' Drops the first three characters of the key; a 12-character key gives DoOpen
                    ' its last 9 characters.
                    Case "mru" : DoOpen(Strings.Right(e.Tool.Key, Strings.Len(e.Tool.Key) - 3))
                    Case "window"
                        ' While vCreatingDocument is True, window-list clicks leave the active document
                        ' unchanged.
                        If vCreatingDocument = True Then Exit Select
                        ' The window-list button's caption is used as the document title to find.
                        doclist.ActiveDocument = GetDocumentByTitle(CType(e.Tool, StateButtonTool).SharedProps.Caption)
                    Case Else : Exit Select
                End Select
        End Select

        ' Runs after every key, including empty cases and unmatched tags.
        If Main.vAppInitialized Then ButtonsState()

    End Sub

    ''' <summary>
    ''' Keeps the Mode combo and its buttons in step and validates the Quantity box.
    ''' </summary>
    Private Sub tmMainToolbars_ToolValueChanged(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles tmMainToolbars.ToolValueChanged

        Dim vvalue As Integer

        Select Case e.Tool.Key
            Case "Mode"
                ' Each button is checked only when its index is selected, so an index outside 0 to
                ' 2 leaves all three unchecked.
                CType(tmMainToolbars.Tools("Password"), StateButtonTool).Checked = _
                    (CType(tmMainToolbars.Tools("Mode"), ComboBoxTool).SelectedIndex = 0)
                CType(tmMainToolbars.Tools("Mask"), StateButtonTool).Checked = _
                    (CType(tmMainToolbars.Tools("Mode"), ComboBoxTool).SelectedIndex = 1)
                CType(tmMainToolbars.Tools("Pronounceable"), StateButtonTool).Checked = _
                    (CType(tmMainToolbars.Tools("Mode"), ComboBoxTool).SelectedIndex = 2)
                SetGenMode(True)
            Case "Quantity"
                ' Text that is not a whole number (an empty box too) leaves the quantity as it was.
                ' Values of 100 or below, zero and negatives included, are taken as they are.
                If Not Integer.TryParse(CType(tmMainToolbars.Tools("Quantity"), ComboBoxTool).Text, vvalue) Then Exit Select
                ' An entry of 250 sets vPasswordsQuantity to 100 and rewrites the box text to 100
                ' before the warning tip appears.
                If vvalue > 100 Then
                    vPasswordsQuantity = 100
                    CType(tmMainToolbars.Tools("Quantity"), ComboBoxTool).Text = 100.ToString
                    ' The tip points at the horizontal centre of the active tool, 10 pixels below
                    ' its top; for X 200 and Width 61, CInt rounds 30.5 to 30, giving x 230.
                    ShowTip(TooltipIcon.Warning, "Trial Version Limit", "In Trial Version, you cannot generate more than 100 passwords at a time!", _
                        BalloonAlignment.BottomCenter, False, Me, New Point(tmMainToolbars.ActiveTool.Bounds.X + _
                        CInt(tmMainToolbars.ActiveTool.Bounds.Width / 2), tmMainToolbars.ActiveTool.Bounds.Y + 10))
                Else
                    vPasswordsQuantity = vvalue
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Refreshes menu contents just before a dropdown opens, so they reflect state changed
    ''' elsewhere.
    ''' </summary>
    Private Sub tmMainToolbars_BeforeToolDropdown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.BeforeToolDropdownEventArgs) Handles tmMainToolbars.BeforeToolDropdown

        Select Case e.Tool.Key
            ' The undo dropdown lists the current document's stored undo actions.
            Case "Undo" : Main.vUndoList.Actions = Main.vPasswordLists(Main.vCurrentDocument).UndoActions
            Case "Redo" : Main.vRedoList.Actions = Main.vPasswordLists(Main.vCurrentDocument).UndoActions
            ' The description button is set from the grid's HelpVisible, so it stays correct even
            ' if the help pane was toggled without this button.
            Case "cmPO" : CType(tmMainToolbars.Tools("poDescription"), StateButtonTool).Checked = pgvPasswordOptions.HelpVisible
            Case "cmPN" : CType(tmMainToolbars.Tools("pnDescription"), StateButtonTool).Checked = pgvPronounceable.HelpVisible
            Case "cmCG" : CType(tmMainToolbars.Tools("cgDescription"), StateButtonTool).Checked = pgvCharacterGroups.HelpVisible
            Case "cmD" : CType(tmMainToolbars.Tools("dDescription"), StateButtonTool).Checked = pgvDictionaries.HelpVisible
            Case "cmDBD" : CType(tmMainToolbars.Tools("dbdDescription"), StateButtonTool).Checked = pgvDBDictionaries.HelpVisible
        End Select

    End Sub

#End Region

End Class
