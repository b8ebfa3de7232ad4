' Partial form code that turns generator output into rows of the active password list and routes
' grid, menu, print and window events to the form's state-refresh helpers. DoGenerate gets
' passwords, and optionally usernames, from Main.vEngine. It can replace duplicates and copy the
' result to the clipboard, then writes rows according to vInsertionMode and records a whole-table
' snapshot with UndoRedo. The grid mouse handlers share vGridMouseDown, vGridHitType and the tGSel
' counters, so a left-drag on the row header keeps the cursor inside the grid and scrolls near its
' edges. vGridChangedByUser is set by user interaction and cleared once DataTableColumnChanged has
' recorded the next edit, so only edits that follow user input become undo steps.
Imports System.IO
Imports System.Threading
Imports System.Xml.Serialization
Imports System.Runtime.Serialization.Formatters.Soap
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports ToolTipEx

Partial Public Class frmMain
    'Forms
    Inherits System.Windows.Forms.Form

    'Private Declarations
    Private vGridMouseDown As Boolean
    ''' <summary>
    ''' Re-entrancy flag for the mask ColumnChanged handlers: True while a handler is writing the
    ''' value back into the row itself, so the nested event only commits the row.
    ''' </summary>
    Private vMakeChanges As Boolean
    ''' <summary>
    ''' vTGSCount and vTGSCur are both reset on grid mouse down. GridMouseMove scrolls only when
    ''' they differ, then copies vTGSCount into vTGSCur, so at most one scroll step happens per
    ''' change of vTGSCount.
    ''' </summary>
    Private vTGSCount As Integer
    Private vTGSCur As Integer

    ''' <summary>
    ''' Context-menu items that show or hide the description pane of the dictionaries, character
    ''' groups and password options property grids.
    ''' </summary>
    Friend WithEvents pgvdDescription As System.Windows.Forms.MenuItem
    Friend WithEvents pgvcDescription As System.Windows.Forms.MenuItem
    Friend WithEvents pgvpDescription As System.Windows.Forms.MenuItem

    ''' <summary>
    ''' Grid context-menu items whose Enabled state CMC_Popup sets from the last right-clicked
    ''' column.
    ''' </summary>
    Friend WithEvents mnuRegenerate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCut As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.MenuItem

    'Generation
    Private Sub DoGenerate(ByVal vMode As Main.GenMode)
        ' The limit counts existing rows plus the requested quantity, e.g. 95 rows + 10 requested
        ' = 105 > 100, which stops generation. Overwrite All is exempt because it clears the list
        ' before adding rows.
        If (Main.vPasswordLists(Main.vCurrentDocument).DataTable.Rows.Count + Main.vPasswordsQuantity > 100) And (vInsertionMode <> InsertionMode.OverwriteAll) Then
            MsgBox("In Trial Version, password list cannot contain more than 100 records! Please decrease the quantity of passwords to generate, or change the insertion mode to Overwrite All.", MsgBoxStyle.Exclamation, "Trial Version Limit")
            Exit Sub
        End If

        ' IsGenerating brackets only the engine calls; it is switched off again before the grid is
        ' touched.
        IsGenerating(True)
        StatusBar.Panels(0).Text = "Generating passwords..."
        Dim vGrid As DataGridEx
        Dim vPosition As Integer
        Dim vItem As Integer
        Dim vFirstNewRow As Integer
        Dim vPasswords() As String
        Dim vMax As Integer
        Select Case vMode
            Case Main.GenMode.Password
                vPasswords = Main.vEngine.Passwords(Main.vPasswordsQuantity)
            Case Main.GenMode.Mask
                ' The mask text comes from column 1 of the row selected in the masks grid; an
                ' empty (DBNull) cell falls back to the "********" mask.
                If vMasksDataTable.Rows(gMasks.CurrentRowIndex).Item(1) Is Convert.DBNull Then
                    vPasswords = Main.vEngine.Masks(Main.vPasswordsQuantity, "********")
                Else
                    vPasswords = Main.vEngine.Masks(Main.vPasswordsQuantity, CType(vMasksDataTable.Rows(gMasks.CurrentRowIndex).Item(1), String))
                End If
            Case Main.GenMode.Pronounceable
                vPasswords = Main.vEngine.PronounceablePasswords(Main.vPasswordsQuantity)
        End Select
        Dim vQuantity As Integer
        Dim vUsernames() As String
        ' Usernames are produced only while the "Generate Usernames" toolbar button is checked.
        ' Otherwise vUsernames stays Nothing, and every later branch uses that to choose the
        ' password-only path.
        If CType(tmMainToolbars.Tools("Generate Usernames"), StateButtonTool).Checked Then
            StatusBar.Panels(0).Text = "Generating usernames..."
            If vUMasksDataTable.Rows(gUMasks.CurrentRowIndex).Item(1) Is Convert.DBNull Then
                vUsernames = Main.vEngine.Usernames(Main.vPasswordsQuantity, "Ann")
            Else
                vUsernames = Main.vEngine.Usernames(Main.vPasswordsQuantity, CType(vUMasksDataTable.Rows(gUMasks.CurrentRowIndex).Item(1), String))
            End If
        End If
        IsGenerating(False)
        If Not vUsernames Is Nothing Then
            ' vMax is the length of the longer of the two arrays, e.g. 5 passwords and 3 usernames
            ' give vMax = 5.
            If UBound(vPasswords, 1) >= UBound(vUsernames, 1) Then
                vMax = UBound(vPasswords, 1) + 1
            Else
                vMax = UBound(vUsernames, 1) + 1
            End If
        Else
            vMax = UBound(vPasswords, 1) + 1
        End If
        ' vQuantity is the password count before any padding and is used only in the undo
        ' description.
        vQuantity = UBound(vPasswords, 1) + 1
        StatusBar.Panels(0).Text = "Refreshing password list..."

        'Avoiding duplicates
        If Main.vDuplicatesPWL And Main.vDuplicatesCheck Then
            Dim vData() As Object = DataTableToArray(Main.vPasswordLists(Main.vCurrentDocument).DataTable)
            For i As Integer = 0 To UBound(vPasswords, 1)
                If Array.IndexOf(vData, vPasswords(i)) > -1 Then vPasswords(i) = QuickGen(Main.vGenMode)
            Next
        End If

        'Refreshing passwords
        If Not vUsernames Is Nothing Then
            ' ReDim Preserve brings both arrays to vMax, so the shorter one gains Nothing entries
            ' at the end. With 5 passwords and 3 usernames, usernames 3 and 4 become Nothing, and
            ' later row or clipboard writes can index both arrays safely.
            ReDim Preserve vUsernames(vMax - 1)
            ReDim Preserve vPasswords(vMax - 1)
        End If

        If Main.vCopyToClipboard Then
            If Not vUsernames Is Nothing Then
                ' Each clipboard line is "password - username"; a padded Nothing username just
                ' leaves the text after the dash empty.
                Dim vClipboardLines(vMax - 1) As String
                For i As Integer = 0 To vMax - 1
                    vClipboardLines(i) = vPasswords(i) & " - " & vUsernames(i)
                Next
                ' The True argument keeps the data on the clipboard after the application exits.
                Clipboard.SetDataObject(ArrayToString(vClipboardLines, vbCrLf), True)
            Else
                Clipboard.SetDataObject(ArrayToString(vPasswords, vbCrLf), True)
            End If
        End If

        ' The grid is the first control of the active document; its selection and current row
        ' drive the insertion modes below.
        vGrid = CType(doclist.ActiveDocument.Controls(0), DataGridEx)

        Select Case vInsertionMode
            Case InsertionMode.OverwriteAll
                ' Binding is switched off while rows are cleared and added, then switched back on
                ' before the new rows are selected.
                DataGridBindState(False)
                Main.vPasswordLists(Main.vCurrentDocument).DataTable.Rows.Clear()
                ' The first new row index is 0 here because the list was cleared, and the old row
                ' count in Append.
                vFirstNewRow = 0
                If vUsernames Is Nothing Then
                    For vItem = 0 To UBound(vPasswords, 1)
                        Main.vPasswordLists(Main.vCurrentDocument).DataTable.Rows.Add(New String() {vPasswords(vItem), ""})
                    Next
                Else
                    For vItem = 0 To UBound(vPasswords, 1)
                        Main.vPasswordLists(Main.vCurrentDocument).DataTable.Rows.Add(New String() {vPasswords(vItem), vUsernames(vItem)})
                    Next
                End If
                DataGridBindState(True)
                ' Each new row is selected by index, and vRowHeaderClick is set so the grid treats
                ' the result like a row-header selection.
                If Main.vSelectNewRecords Then
                    For vItem = 0 To UBound(vPasswords, 1)
                        vGrid.Select(vFirstNewRow + vItem)
                    Next
                    vGrid.vRowHeaderClick = True
                End If
            Case InsertionMode.OverwriteSelected
                ' Overwrite Selected first removes the selected rows, then inserts at the current
                ' row exactly as Insert mode does.
                DoDelete(False, True, False)
                vPosition = vGrid.CurrentRowIndex
                ' With no current row, CurrentRowIndex is negative, so insertion falls back to the
                ' top of the list.
                If vPosition < 0 Then vPosition = 0
                If vUsernames Is Nothing Then
                    Insert(vPasswords, vPosition, False)
                Else
                    ' With usernames, each password and its username are joined by a tab into one
                    ' string per row before being passed to Insert.
                    Insert(MergeArrays(vPasswords, vUsernames, vbTab), vPosition, False)
                End If
            Case InsertionMode.Insert
                vPosition = vGrid.CurrentRowIndex
                If vPosition < 0 Then vPosition = 0
                If vUsernames Is Nothing Then
                    Insert(vPasswords, vPosition, False)
                Else
                    Insert(MergeArrays(vPasswords, vUsernames, vbTab), vPosition, False)
                End If
            Case InsertionMode.Append
                DataGridBindState(False)
                ' New rows go after the existing ones, so their first index equals the old row
                ' count; e.g. 40 rows means the new rows start at 40.
                vFirstNewRow = Main.vPasswordLists(Main.vCurrentDocument).DataTable.Rows.Count
                If vUsernames Is Nothing Then
                    For vItem = 0 To UBound(vPasswords, 1)
                        Main.vPasswordLists(Main.vCurrentDocument).DataTable.Rows.Add(New String() {vPasswords(vItem), ""})
                    Next
                Else
                    For vItem = 0 To UBound(vPasswords, 1)
                        Main.vPasswordLists(Main.vCurrentDocument).DataTable.Rows.Add(New String() {vPasswords(vItem), vUsernames(vItem)})
                    Next
                End If
                DataGridBindState(True)
                If Main.vSelectNewRecords Then
                    For vItem = 0 To UBound(vPasswords, 1)
                        vGrid.Select(vFirstNewRow + vItem)
                    Next
                    vGrid.vRowHeaderClick = True
                End If
        End Select

        ' The singular label depends on the requested quantity, while the plural label reports the
        ' actual number of generated passwords. The undo entry stores a full copy of the table as
        ' it is after the change.
        If Main.vPasswordsQuantity = 1 Then
            UndoRedo.AddAction(Main.vCurrentDocument, "Generate 1 password", UndoAction.ActionType.LargeChange, Main.vPasswordLists(Main.vCurrentDocument).DataTable.Copy)
        Else
            UndoRedo.AddAction(Main.vCurrentDocument, "Generate " & vQuantity & " passwords", UndoAction.ActionType.LargeChange, Main.vPasswordLists(Main.vCurrentDocument).DataTable.Copy)
        End If

        StatusBar.Panels(0).Text = "Ready"
    End Sub

    'Undo & Redo
    Private Sub MaskColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        ' Only column 1 of the mask table is handled. Writing the proposed value back into the row
        ' raises this event again; that nested call sees vMakeChanges set, commits the row with
        ' AcceptChanges and clears the flag.
        If e.Column.Ordinal = 1 Then
            Dim vOldValue As String
            If Not vMakeChanges Then
                Dim vNewValue As String = e.ProposedValue
                If vOldValue <> vNewValue Then
                    vMakeChanges = True
                    e.Row(e.Column.Ordinal) = vNewValue
                Else
                    e.Row.AcceptChanges()
                End If
            Else
                e.Row.AcceptChanges()
                vMakeChanges = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same write-back-then-commit sequence as MaskColumnChanged, applied to the username mask
    ''' table and sharing the same vMakeChanges flag.
    ''' </summary>
    Private Sub UMaskColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        If e.Column.Ordinal = 1 Then
            Dim vOldValue As String
            If Not vMakeChanges Then
                Dim vNewValue As String = e.ProposedValue
                If vOldValue <> vNewValue Then
                    vMakeChanges = True
                    e.Row(e.Column.Ordinal) = vNewValue
                Else
                    e.Row.AcceptChanges()
                End If
            Else
                e.Row.AcceptChanges()
                vMakeChanges = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' The popup is closed first, then UndoRedo undoes as many actions as the undo list reports.
    ''' UndoRedoState then refreshes the undo and redo tools.
    ''' </summary>
    Private Sub UndoListClick(ByVal Sender As Object, ByVal E As EventArgs)
        CType(tmMainToolbars.Tools("Undo"), PopupControlContainerTool).ClosePopup()
        UndoRedo.Undo(Main.vCurrentDocument, Main.vUndoList.ActionsCount)
        UndoRedoState()
    End Sub
    ''' <summary>
    ''' Mirror of UndoListClick: redoes as many actions as the redo list reports, then refreshes the
    ''' tool states.
    ''' </summary>
    Private Sub RedoListClick(ByVal Sender As Object, ByVal E As EventArgs)
        CType(tmMainToolbars.Tools("Redo"), PopupControlContainerTool).ClosePopup()
        UndoRedo.Redo(Main.vCurrentDocument, Main.vRedoList.ActionsCount)
        UndoRedoState()
    End Sub

    'Clipboard & Move
    Public Sub DataTableColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        ' Only the first column change after a user action is recorded, because the flag is
        ' cleared right after the snapshot. Later programmatic changes add no undo entries until
        ' the next mouse down or cell change.
        If vGridChangedByUser Then
            If vRegenerate Then
                ' Changes are committed before the table is copied, so each undo snapshot holds
                ' accepted rows. vRegenerate only changes the action label, from "Edit" to
                ' "Regenerate".
                Main.vPasswordLists(Main.vCurrentDocument).DataTable.AcceptChanges()
                UndoRedo.AddAction(Main.vCurrentDocument, "Regenerate " & e.Column.ColumnName, UndoAction.ActionType.LargeChange, Main.vPasswordLists(Main.vCurrentDocument).DataTable.Copy)
                UndoRedoState()
            Else
                Main.vPasswordLists(Main.vCurrentDocument).DataTable.AcceptChanges()
                UndoRedo.AddAction(Main.vCurrentDocument, "Edit " & e.Column.ColumnName, UndoAction.ActionType.LargeChange, Main.vPasswordLists(Main.vCurrentDocument).DataTable.Copy)
                UndoRedoState()
            End If
            vGridChangedByUser = False
        End If
    End Sub

    'Grids
    Private Sub GridMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        vGridMouseDown = True
        vGridChangedByUser = True
        ' The drag counters are reset and the tGSel timer starts, so the row-header drag in
        ' GridMouseMove begins from a clean state.
        vTGSCount = 0
        vTGSCur = 0
        tGSel.Enabled = True
        Dim vGrid As DataGridEx = CType(doclist.ActiveDocument.Controls(0), DataGridEx)
        Dim vHTI As DataGrid.HitTestInfo
        vHTI = vGrid.HitTest(e.X, e.Y)
        ' The hit type is kept for GridMouseMove, which acts only when the press landed on a row
        ' header.
        vGridHitType = vHTI.Type
        GenerateState()
        ' On right-click, the hit row and column are stored for CMC_Popup and the clicked cell
        ' becomes current, so context-menu actions apply to it.
        If e.Button = MouseButtons.Right Then
            vhtiRow = vHTI.Row
            vhtiColumn = vHTI.Column
            vGrid.CurrentCell = New DataGridCell(vHTI.Row, vHTI.Column)
        End If
    End Sub

    Private Sub GridMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        vGridMouseDown = False
        tGSel.Enabled = False
        ' Releases the drag's cursor clip by widening it to the bounds of the screen that contains
        ' point (1,1).
        Dim vScreen As New Point(1, 1)
        Cursor.Clip = Screen.GetBounds(vScreen)
        ' Refreshes the move, clipboard and delete tool states from the selection that exists
        ' after the mouse is released.
        MoveItemsState()
        ClipboardState()
        DeleteState()
    End Sub

    Private Sub GridMouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        If (vGridHitType = DataGrid.HitTestType.RowHeader) And (e.Button = MouseButtons.Left) And (vGridMouseDown = True) Then
            Dim vGrid As DataGridEx = CType(sender, DataGridEx)
            With vGrid
                ' During a row-header drag, the cursor is confined to the grid, inset by 3 pixels
                ' on each side, on screen.
                Cursor.Clip = .RectangleToScreen(New Rectangle(.Left + 3, .Top + 3, .Width - 6, .Height - 6))
                If vTGSCur <> vTGSCount Then
                    ' The hit test uses x = 10, inside the row header, to find the row under the
                    ' cursor. Within 15 pixels of the bottom edge the grid scrolls one row down;
                    ' within 15 pixels of the top it scrolls one row up.
                    Dim vHTI As DataGrid.HitTestInfo = vGrid.HitTest(10, e.Y)
                    If .Height - e.Y < 15 Then
                        vGrid.ScrollToRow(vHTI.Row + 1)
                    ElseIf e.Y < 15 Then
                        vGrid.ScrollToRow(vHTI.Row - 1)
                    End If
                    vTGSCur = vTGSCount
                End If
            End With
        End If
    End Sub

    Private Sub GridCurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs)
        vGridChangedByUser = True
    End Sub

    'Document Title
    Private Sub DocumentModified(ByVal vState As Boolean)
        DoclistTitlesRefresh()
        SaveState()
    End Sub

    'Printing
    Private Sub PrintDocumentPrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' DrawDataGrid reports whether rows remain. The page number advances only when it does;
        ' after the last page the page number and row counter are reset so the next print job
        ' starts from the first row.
        Dim vHasMorePages As Boolean = Main.vDataGridPrinter.DrawDataGrid(e.Graphics)
        'If your application comes with its own print preview dialog you will
        'need to set the "HasMorePages" property of the print page event arguments 
        'each time a page is printed to let the application know whether to 
        'print more pages.
        If vHasMorePages Then
            e.HasMorePages = True
            Main.vDataGridPrinter.PageNumber = Main.vDataGridPrinter.PageNumber + 1
        Else
            Main.vDataGridPrinter.PageNumber = 1
            Main.vDataGridPrinter.RowCount = 0
        End If
    End Sub

    'Menu File
    Private Sub MRUMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The MRU item's text is passed to DoOpen as the document path.
        Dim vMenuItem As MenuItem = CType(sender, MenuItem)
        DoOpen(vMenuItem.Text)
    End Sub

    Private Sub MenuItem_Draw(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)
    End Sub

    Private Sub MenuItem_Measure(ByVal sender As Object, ByVal e As System.Windows.Forms.MeasureItemEventArgs)
    End Sub

    'Capture RowHeaderClick
    Private Sub gMasks_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles gMasks.MouseDown
        ' Records whether the masks grid was pressed on a row header (vRowHeaderM) before
        ' MiniDeleteState refreshes the delete tool.
        Dim vHTI As DataGrid.HitTestInfo
        vHTI = gMasks.HitTest(e.X, e.Y)
        If vHTI.Type = DataGrid.HitTestType.RowHeader Then
            vRowHeaderM = True
        Else
            vRowHeaderM = False
        End If
        MiniDeleteState()
    End Sub
    Private Sub gUMasks_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles gUMasks.MouseDown
        ' Same row-header capture for the username masks grid, stored in vRowHeaderU.
        Dim vHTI As DataGrid.HitTestInfo
        vHTI = gUMasks.HitTest(e.X, e.Y)
        If vHTI.Type = DataGrid.HitTestType.RowHeader Then
            vRowHeaderU = True
        Else
            vRowHeaderU = False
        End If
        MiniDeleteState()
    End Sub

    'Other window procedures
    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Yes closes all documents and always lets the form close. No lets CloseAllDocuments set
        ' vCloseAllCanceled, which then cancels the close. Cancel always keeps the form open.
        vCloseAllCanceled = False
        Select Case MessageBox.Show("Would you like to buy Password Generator 2005 now?", "Order Password Generator 2005", MessageBoxButtons.YesNoCancel)
            Case DialogResult.Yes
                DoOrder()
                CloseAllDocuments(True)
                vCloseAllCanceled = False
            Case DialogResult.No
                CloseAllDocuments(False)
                e.Cancel = vCloseAllCanceled
            Case DialogResult.Cancel
                e.Cancel = True
                vCloseAllCanceled = True
        End Select
        ' Presets, layouts and miscellaneous settings are saved in every case, including a
        ' canceled close, before Application.Exit runs only for a close that was not canceled.
        SavePresets()
        SaveLayouts()
        SaveMiscSettings()
        If vCloseAllCanceled = False Then Application.Exit()
    End Sub

    'Property Change Handlers
    Private Sub pgvPasswordOptions_PropertyValueChanged(ByVal s As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs)
        ' Any change in the password options or character groups recomputes the combination count
        ' shown by ShowCombinations.
        ShowCombinations()
    End Sub
    Private Sub pgvCharacterGroups_PropertyValueChanged(ByVal s As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs)
        ShowCombinations()
    End Sub

    'CMC Menu Item Handlers
    Private Sub mnuSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectAll()
    End Sub
    Private Sub mnuRegenerate_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Regenerate()
    End Sub
    Private Sub mnuCut_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        CutWS()
    End Sub
    Private Sub mnuCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        CopyWS()
    End Sub
    Private Sub mnuPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        PasteWS()
    End Sub
    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        DeleteWS()
    End Sub
    Private Sub CMC_Popup(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Items are enabled only when the right-click hit column 0 or 1; vhtiColumn is -1 when no
        ' cell was hit. Paste also requires GetClipboardData to return something.
        mnuPaste.Enabled = Not GetClipboardData() Is Nothing And (vhtiColumn > -1 And vhtiColumn < 2)
        mnuRegenerate.Enabled = vhtiColumn > -1 And vhtiColumn < 2
        mnuCopy.Enabled = vhtiColumn > -1 And vhtiColumn < 2
        mnuCut.Enabled = vhtiColumn > -1 And vhtiColumn < 2
        mnuDelete.Enabled = vhtiColumn > -1 And vhtiColumn < 2
    End Sub

    'Properties Grid CM Handlers
    Private Sub pgvdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        pgvDictionaries.ResetSelectedProperty()
    End Sub
    Private Sub pgvdDescription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The check mark is toggled first and then copied to HelpVisible, so the menu and the
        ' description pane stay in step.
        pgvdDescription.Checked = Not pgvdDescription.Checked
        pgvDictionaries.HelpVisible = pgvdDescription.Checked
    End Sub
    Private Sub cmpgvd_Popup(ByVal sender As Object, ByVal e As System.EventArgs)
        ' On popup the check mark is re-read from HelpVisible, which covers changes made outside
        ' this menu.
        pgvdDescription.Checked = pgvDictionaries.HelpVisible
    End Sub
    Private Sub pgvcReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        pgvCharacterGroups.ResetSelectedProperty()
    End Sub
    Private Sub pgvcDescription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Same toggle-and-copy step for the character groups grid's description pane.
        pgvcDescription.Checked = Not pgvcDescription.Checked
        pgvCharacterGroups.HelpVisible = pgvcDescription.Checked
    End Sub
    Private Sub cmpgvc_Popup(ByVal sender As Object, ByVal e As System.EventArgs)
        pgvcDescription.Checked = pgvCharacterGroups.HelpVisible
    End Sub
    Private Sub pgvpReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        pgvPasswordOptions.ResetSelectedProperty()
    End Sub
    Private Sub pgvpDescription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Same toggle-and-copy step for the password options grid's description pane.
        pgvpDescription.Checked = Not pgvpDescription.Checked
        pgvPasswordOptions.HelpVisible = pgvpDescription.Checked
    End Sub
    Private Sub cmpgvp_Popup(ByVal sender As Object, ByVal e As System.EventArgs)
        pgvpDescription.Checked = pgvPasswordOptions.HelpVisible
    End Sub
End Class
