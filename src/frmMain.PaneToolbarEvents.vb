' Handles the toolbars above the options property grids, the docked document list, a timed message
' balloon, and copying or moving selected password rows into a new document. Each property-grid
' toolbar handler reads two state buttons by index and turns their checked states into a
' PropertySort, toggles expand or collapse, or calls the matching preset open or save routine. The
' balloon is shared state: ShowTip replaces any current balloon and starts tETip, and that timer
' counts ticks in vTipTicks until vNotifyTime, then disposes the balloon. When the active document
' changes, its Tag is stored in vCurrentDocument, which GridSelectedItems later uses to index
' vPasswordLists when it collects the selected rows.
Imports System.IO
Imports System.Threading
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinStatusBar
Imports ToolTipEx

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counts tETip ticks since the current balloon appeared; ShowTip starts it at -1, and
    ''' tETip_Tick sets it back to -1 when the balloon closes.
    ''' </summary>
    Private vTipTicks As Integer
    ''' <summary>
    ''' Holds the one balloon shown at a time; ShowTip disposes the old one before it creates a
    ''' replacement, so tips never stack.
    ''' </summary>
    Private vBalloon As MessageBalloon

#Region "Properties Grids"

    'Password Options
    Private Sub UTMPasswordOptions_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UTMPasswordOptions.ToolClick
        ' Tool 0 is the categorized toggle and tool 1 the alphabetic toggle. These indexes must
        ' match this toolbar's layout.
        Dim vAlphabetic As Infragistics.Win.UltraWinToolbars.StateButtonTool = UTMPasswordOptions.Toolbars(0).Tools.Item(1)
        Dim vCategorized As Infragistics.Win.UltraWinToolbars.StateButtonTool = UTMPasswordOptions.Toolbars(0).Tools.Item(0)
        ' Runs before every tool key, including keys not handled below: under Mono a Refresh
        ' collapses all items, so after Expand All it would undo the expansion.
        pgvPasswordOptions.Refresh()
        Select Case e.Tool.Key
            Case "Categorized", "Alphabetic"
                ' Stays in effect for the rest of this handler, so an error here is silently
                ' skipped.
                On Error Resume Next
                ' The two toggles give four sorts: both checked gives CategorizedAlphabetical,
                ' only Alphabetic gives Alphabetical, only Categorized gives Categorized, and
                ' neither gives NoSort.
                If vAlphabetic.Checked And vCategorized.Checked Then
                    pgvPasswordOptions.PropertySort = PropertySort.CategorizedAlphabetical
                ElseIf vAlphabetic.Checked And Not vCategorized.Checked Then
                    pgvPasswordOptions.PropertySort = PropertySort.Alphabetical
                ElseIf Not vAlphabetic.Checked And vCategorized.Checked Then
                    pgvPasswordOptions.PropertySort = PropertySort.Categorized
                Else
                    pgvPasswordOptions.PropertySort = PropertySort.NoSort
                End If
            Case "EA"
                ' "EA" is a state button, so its checked state picks expand or collapse and the
                ' grid follows the button instead of flipping on each click.
                If CType(e.Tool, Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
                    pgvPasswordOptions.ExpandAllGridItems()
                Else
                    pgvPasswordOptions.CollapseAllGridItems()
                End If
        End Select
    End Sub

    'Mask Options
    Private Sub UTMMaskOptions_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UTMMaskOptions.ToolClick
        ' Every tool on this toolbar, whatever its key, only shows this message; no mask is
        ' edited, opened or saved here.
        MsgBox("In Trial Version, you cannot edit existing or add new masks! Nor can you open or save mask presets!", MsgBoxStyle.Exclamation, "Trial Version Limit")
    End Sub

    Private Sub gMasks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gMasks.Click
        Try
            ' Sets the caption of the first tool on the second toolbar to column 1 of the clicked
            ' row. The empty Catch swallows an out-of-range CurrentRowIndex or a failed cast and
            ' leaves the old caption, and the tip below is still shown.
            CType(CType(UTMMaskOptions.Toolbars(1).Tools.Item(0), LabelTool).SharedProps, ToolPropsBase).Caption = "Active Mask: " & vMasksDataTable.Rows(gMasks.CurrentRowIndex).Item(1)
        Catch
        End Try
        ' Anchors the balloon on the grid with LeftMiddle alignment at offset (0,0); ShowTip
        ' removes any balloon already shown.
        ShowTip(TooltipIcon.Warning, "Trial Version Limit", "In Trial Version, you cannot edit existing or add new masks! Nor can you open or save mask presets!", MessageTip.BalloonAlignment.LeftMiddle, False, gMasks, New Point(0, 0))
    End Sub

    'Username Options
    Private Sub UTMUsernameOptions_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UTMUsernameOptions.ToolClick
        MsgBox("In Trial Version, you cannot edit existing or add new username masks! Nor can you open or save username mask presets!", MsgBoxStyle.Exclamation, "Trial Version Limit")
    End Sub

    Private Sub gUMasks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gUMasks.Click
        Try
            ' Works the same way as the mask grid click, but reads the username mask table and
            ' sets the username toolbar's label.
            CType(CType(UTMUsernameOptions.Toolbars(1).Tools.Item(0), LabelTool).SharedProps, ToolPropsBase).Caption = "Active Mask: " & vUMasksDataTable.Rows(gUMasks.CurrentRowIndex).Item(1)
        Catch
        End Try
        ShowTip(TooltipIcon.Warning, "Trial Version Limit", "In Trial Version, you cannot edit existing or add new username masks! Nor can you open or save username mask presets!", MessageTip.BalloonAlignment.LeftMiddle, False, gUMasks, New Point(0, 0))
    End Sub

    'Character Groups
    Private Sub UTMCharacterGroups_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UTMCharacterGroups.ToolClick
        ' On this toolbar the sort toggles sit at indexes 3 and 2, not 1 and 0 as on the password
        ' toolbar; these indexes must match the layout.
        Dim vAlphabetic As Infragistics.Win.UltraWinToolbars.StateButtonTool = UTMCharacterGroups.Toolbars(0).Tools.Item(3)
        Dim vCategorized As Infragistics.Win.UltraWinToolbars.StateButtonTool = UTMCharacterGroups.Toolbars(0).Tools.Item(2)
        ' Refreshes before any key is handled, for the same Mono reason given in the password
        ' options handler.
        pgvCharacterGroups.Refresh()
        Select Case e.Tool.Key
            Case "Open Character Group Preset"
                OpenGroupPreset("")
            Case "Save Character Group Preset"
                SaveGroupPreset("")
            Case "Categorized", "Alphabetic"
                On Error Resume Next
                If vAlphabetic.Checked And vCategorized.Checked Then
                    pgvCharacterGroups.PropertySort = PropertySort.CategorizedAlphabetical
                ElseIf vAlphabetic.Checked And Not vCategorized.Checked Then
                    pgvCharacterGroups.PropertySort = PropertySort.Alphabetical
                ElseIf Not vAlphabetic.Checked And vCategorized.Checked Then
                    pgvCharacterGroups.PropertySort = PropertySort.Categorized
                Else
                    pgvCharacterGroups.PropertySort = PropertySort.NoSort
                End If
            Case "EA"
                If CType(e.Tool, Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
                    pgvCharacterGroups.ExpandAllGridItems()
                Else
                    pgvCharacterGroups.CollapseAllGridItems()
                End If
        End Select
    End Sub

    'File Dictionaries
    Private Sub UTMDictionaries_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UTMDictionaries.ToolClick
        ' Uses the same index layout and key dispatch as the character group toolbar, with
        ' dictionary preset keys.
        Dim vAlphabetic As Infragistics.Win.UltraWinToolbars.StateButtonTool = UTMDictionaries.Toolbars(0).Tools.Item(3)
        Dim vCategorized As Infragistics.Win.UltraWinToolbars.StateButtonTool = UTMDictionaries.Toolbars(0).Tools.Item(2)
        pgvDictionaries.Refresh()
        Select Case e.Tool.Key
            Case "Open Dictionary Preset"
                OpenDictionaryPreset("")
            Case "Save Dictionary Preset"
                SaveDictionaryPreset("")
            Case "Categorized", "Alphabetic"
                On Error Resume Next
                If vAlphabetic.Checked And vCategorized.Checked Then
                    pgvDictionaries.PropertySort = PropertySort.CategorizedAlphabetical
                ElseIf vAlphabetic.Checked And Not vCategorized.Checked Then
                    pgvDictionaries.PropertySort = PropertySort.Alphabetical
                ElseIf Not vAlphabetic.Checked And vCategorized.Checked Then
                    pgvDictionaries.PropertySort = PropertySort.Categorized
                Else
                    pgvDictionaries.PropertySort = PropertySort.NoSort
                End If
            Case "EA"
                If CType(e.Tool, Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
                    pgvDictionaries.ExpandAllGridItems()
                Else
                    pgvDictionaries.CollapseAllGridItems()
                End If
        End Select
    End Sub

    'Database Dictionaries
    Private Sub UTMDBDictionaries_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UTMDBDictionaries.ToolClick
        Dim vAlphabetic As Infragistics.Win.UltraWinToolbars.StateButtonTool = UTMDBDictionaries.Toolbars(0).Tools.Item(3)
        Dim vCategorized As Infragistics.Win.UltraWinToolbars.StateButtonTool = UTMDBDictionaries.Toolbars(0).Tools.Item(2)
        pgvDBDictionaries.Refresh()
        ' Uses the same preset keys as the file dictionary toolbar but calls the database
        ' dictionary preset routines.
        Select Case e.Tool.Key
            Case "Open Dictionary Preset"
                OpenDBDictionaryPreset("")
            Case "Save Dictionary Preset"
                SaveDBDictionaryPreset("")
            Case "Categorized", "Alphabetic"
                On Error Resume Next
                If vAlphabetic.Checked And vCategorized.Checked Then
                    pgvDBDictionaries.PropertySort = PropertySort.CategorizedAlphabetical
                ElseIf vAlphabetic.Checked And Not vCategorized.Checked Then
                    pgvDBDictionaries.PropertySort = PropertySort.Alphabetical
                ElseIf Not vAlphabetic.Checked And vCategorized.Checked Then
                    pgvDBDictionaries.PropertySort = PropertySort.Categorized
                Else
                    pgvDBDictionaries.PropertySort = PropertySort.NoSort
                End If
            Case "EA"
                If CType(e.Tool, Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
                    pgvDBDictionaries.ExpandAllGridItems()
                Else
                    pgvDBDictionaries.CollapseAllGridItems()
                End If
        End Select
    End Sub

    'Pronounceable
    Private Sub UTMPronounceable_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UTMPronounceable.ToolClick
        Dim vAlphabetic As Infragistics.Win.UltraWinToolbars.StateButtonTool = UTMPronounceable.Toolbars(0).Tools.Item(3)
        Dim vCategorized As Infragistics.Win.UltraWinToolbars.StateButtonTool = UTMPronounceable.Toolbars(0).Tools.Item(2)
        pgvPronounceable.Refresh()
        ' Preset keys here are routed to the pronounceable options preset routines; sorting and
        ' expanding work as in the other grids.
        Select Case e.Tool.Key
            Case "Open Pronounceable Options Preset"
                OpenPronounceablePreset("")
            Case "Save Pronounceable Options Preset"
                SavePronounceablePreset("")
            Case "Categorized", "Alphabetic"
                On Error Resume Next
                If vAlphabetic.Checked And vCategorized.Checked Then
                    pgvPronounceable.PropertySort = PropertySort.CategorizedAlphabetical
                ElseIf vAlphabetic.Checked And Not vCategorized.Checked Then
                    pgvPronounceable.PropertySort = PropertySort.Alphabetical
                ElseIf Not vAlphabetic.Checked And vCategorized.Checked Then
                    pgvPronounceable.PropertySort = PropertySort.Categorized
                Else
                    pgvPronounceable.PropertySort = PropertySort.NoSort
                End If
            Case "EA"
                If CType(e.Tool, Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
                    pgvPronounceable.ExpandAllGridItems()
                Else
                    pgvPronounceable.CollapseAllGridItems()
                End If
        End Select
    End Sub

#End Region

    'Docking
    Private Sub doclist_DocumentClosing(ByVal sender As System.Object, ByVal e As TD.SandDock.DocumentClosingEventArgs) Handles doclist.DocumentClosing
        ' Passes the closing dock control to CloseDocument before the close goes ahead.
        CloseDocument(e.DockControl)
    End Sub

    Private Sub doclist_ActiveDocumentChanged(ByVal sender As System.Object, ByVal e As TD.SandDock.ActiveDocumentEventArgs) Handles doclist.ActiveDocumentChanged
        ' With no document left, vCurrentDocument is reset to 0, then the buttons are updated and
        ' everything is disabled.
        If doclist.ActiveDocument Is Nothing Then
            vCurrentDocument = 0
            ButtonsState()
            DisableAll()
        Else
            ' The document's Tag holds its index. GridSelectedItems uses vCurrentDocument to pick
            ' the matching entry in vPasswordLists, so every document needs its Tag set when it is
            ' created.
            vCurrentDocument = CType(doclist.ActiveDocument, Control).Tag
            DocumentMenuItemsCheckState()
            ' Sets the menu check states and turns generation mode off first, then ButtonsState
            ' updates the toolbar buttons.
            SetGenMode(False)
            ButtonsState()
        End If
    End Sub

    'Selected Items Growing Timer
    Private Sub tGSel_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tGSel.Tick
        ' Only advances vTGSCount; this handler never stops the timer.
        vTGSCount += 1
    End Sub

    Private Sub frmMain_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub frmMain_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

    'ESTimer
    Private Sub tETip_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tETip.Tick
        ' ShowTip sets vTipTicks to -1, so with a vNotifyTime of 5 the sixth tick reaches 5,
        ' disposes the balloon and stops the timer.
        vTipTicks += 1
        If vTipTicks = vNotifyTime Then
            vTipTicks = -1
            If Not vBalloon Is Nothing Then
                vBalloon.Dispose()
            End If
            tETip.Enabled = False
        End If
    End Sub

    Private Sub UTMDictionaries_AfterToolActivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles UTMDictionaries.AfterToolActivate
        Select Case e.Tool.Key
            Case "Save Dictionary Preset"
                ' Runs when the tool is activated, before the save itself, and only while
                ' notifications are on; the balloon uses BottomLeft alignment at offset (33,-13)
                ' from the grid.
                If vNotifications = True Then
                    ShowTip(TooltipIcon.Info, "Please Note", "Saving Dictionary Preset does not save the words contained in the dictionaries!", MessageTip.BalloonAlignment.BottomLeft, False, pgvDictionaries, New Point(33, -13))
                End If
        End Select
    End Sub

    Private Sub UTMDBDictionaries_AfterToolActivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles UTMDBDictionaries.AfterToolActivate
        Select Case e.Tool.Key
            Case "Save Dictionary Preset"
                If vNotifications = True Then
                    ' Shows the same note as the file dictionary toolbar, anchored on the database
                    ' dictionary grid.
                    ShowTip(TooltipIcon.Info, "Please Note", "Saving Dictionary Preset does not save the words contained in the dictionaries!", MessageTip.BalloonAlignment.BottomLeft, False, pgvDBDictionaries, New Point(33, -13))
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Disposes the balloon but leaves vBalloon and the timer as they are.
    ''' </summary>
    Public Sub DestroyTip()
        If Not vBalloon Is Nothing Then
            vBalloon.Dispose()
        End If
    End Sub

    Public Sub ShowTip(ByVal vType As TooltipIcon, ByVal vCaption As String, ByVal vText As String, ByVal vAlign As MessageTip.BalloonAlignment, ByVal vUseAP As Boolean, ByVal vParent As Control, ByVal vPosition As Point)
        ' Stops the timer first so that a pending tick cannot dispose the new balloon while it is
        ' being built; the timer restarts only after Show.
        tETip.Enabled = False
        If Not vBalloon Is Nothing Then vBalloon.Dispose()
        ' Restarts the count at -1, so each new balloon gets the full vNotifyTime ticks however
        ' long the previous one was shown.
        vTipTicks = -1
        vBalloon = New MessageBalloon
        With vBalloon
            .Align = vAlign
            .TitleIcon = vType
            .UseAbsolutePositioning = vUseAP
            .Title = vCaption
            .Text = vText
            .CustomPosition = vPosition
            ' Sets the parent last, just before Show, after alignment, icon, text and position are
            ' in place.
            .Parent = vParent
            .Show()
        End With
        tETip.Enabled = True
    End Sub

    'Stop Generating
    Public Sub StopGeneration()
        ' Forwards the stop request to vEngine.
        vEngine.StopGeneration()
    End Sub

    'DataGrid Selected Items to DataTable
    Private Function GridSelectedItems() As DataTable
        ' Builds a two-column string table, Password and Username, from the rows selected in the
        ' active document's grid.
        Dim cGrid As DataGridEx
        Dim c As Integer
        Dim cSel() As Object
        Dim GridTable As New DataTable
        GridTable.TableName = "MainTable"
        GridTable.Columns.Add()
        With GridTable.Columns.Item(0)
            .Caption = "Password"
            .ColumnName = "Password"
            .DataType = GetType(String)
        End With
        GridTable.Columns.Add()
        With GridTable.Columns.Item(1)
            .Caption = "Username"
            .ColumnName = "Username"
            .DataType = GetType(String)
        End With
        ' Takes the active document's first child control as its grid; the selected entries are
        ' row indexes into that document's DataTable in vPasswordLists.
        cGrid = doclist.ActiveDocument.Controls(0)
        cSel = cGrid.SelectedRows
        ' Output row c is filled from source row cSel(c), so rows follow selection order. For
        ' example, a selection of {4, 1} gives row 0 from source row 4 and row 1 from source row
        ' 1. An empty array (UBound -1) gives a table with columns but no rows.
        For c = 0 To UBound(cSel)
            ' Adds a blank row first so that Rows(c) exists before its two cells are assigned.
            GridTable.Rows.Add(New String() {"", ""})
            GridTable.Rows(c).Item(0) = vPasswordLists(vCurrentDocument).DataTable.Rows(cSel(c)).Item(0)
            GridTable.Rows(c).Item(1) = vPasswordLists(vCurrentDocument).DataTable.Rows(cSel(c)).Item(1)
        Next
        Return GridTable
    End Function

    'Copy to New Document
    Private Sub CopyToNewList()
        ' Hands a copy to the new document; the current list is left unchanged.
        DoNewDocument("", GridSelectedItems().Copy())
    End Sub

    'Move to New Document
    Private Sub MoveToNewList()
        ' Captures the selected rows before DoDelete runs, so the new document still gets them
        ' after they are removed from the current list.
        Dim TableCopy As DataTable = GridSelectedItems().Copy()
        DoDelete(False, False, True)
        ' Copies again so the new document gets its own table, separate from TableCopy.
        DoNewDocument("", TableCopy.Copy())
    End Sub

    'Set Status Bar Text
    Private Sub SetSBText(ByVal vText As String)
        ' Writes only to the first status bar panel, replacing its text.
        StatusBar.Panels(0).Text = vText
    End Sub
End Class
