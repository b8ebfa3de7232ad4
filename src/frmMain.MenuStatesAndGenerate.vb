' Sets the enabled state of the main form's toolbar tools from the current document and generation
' status, and produces single passwords on demand. Each ...State method covers one group of tools,
' reading the active list through vPasswordLists(vCurrentDocument) or the grid inside
' doclist.ActiveDocument, while DisableAll switches these groups off in one pass. IsGenerating
' stores the generation flag, then either disables the tools and re-enables only the generation
' ones, or hands back to ButtonsState when generation ends. QuickGen swaps a fresh random seed
' into the shared engine for one call and puts the previous seed back afterwards.
Imports Microsoft.Win32
Imports System.Runtime.InteropServices

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Enums and structures "

    ''' <summary>
    ''' Last grid hit-test result; GenerateState enables Regenerate only while this is a cell hit.
    ''' </summary>
    Dim vGridHitType As DataGrid.HitTestType
#End Region

#Region " Windows Form Designer generated code "

    Friend WithEvents fClose As System.Windows.Forms.MenuItem
    Friend WithEvents fSaveas As System.Windows.Forms.MenuItem
    Friend WithEvents eSelectAll As System.Windows.Forms.MenuItem
    Friend WithEvents eInvertSelection As System.Windows.Forms.MenuItem
    Friend WithEvents vSort As System.Windows.Forms.MenuItem
    Friend WithEvents fPageSetup As System.Windows.Forms.MenuItem
    Friend WithEvents fExport As System.Windows.Forms.MenuItem
    Friend WithEvents gMode As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Context-menu Paste item, kept in step with the toolbar Paste button by ClipboardState.
    ''' </summary>
    Friend WithEvents mnuPaste As System.Windows.Forms.MenuItem
#End Region

#Region " Menu state "
    ''' <summary>
    ''' New and Open are only disabled while generating, so they stay usable when this runs for
    ''' other reasons; the loop at the end also disables every tool on the second toolbar, whatever
    ''' its type.
    ''' </summary>
    Private Sub DisableAll()
        DisableDockers()
        If vGenerating Then
            tmMainToolbars.Tools("New").SharedProps.Enabled = False
            tmMainToolbars.Tools("Open").SharedProps.Enabled = False
        End If
        CType(tmMainToolbars.Tools("gMode"), Infragistics.Win.UltraWinToolbars.PopupMenuTool).SharedProps.Enabled = False
        CType(tmMainToolbars.Tools("fSaveAs"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
        CType(tmMainToolbars.Tools("fExport"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
        CType(tmMainToolbars.Tools("fClose"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
        CType(tmMainToolbars.Tools("Save All"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
        CType(tmMainToolbars.Tools("Save"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
        CType(tmMainToolbars.Tools("Print"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
        CType(tmMainToolbars.Tools("Print Preview"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
        CType(tmMainToolbars.Tools("fPageSetup"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
        CType(tmMainToolbars.Tools("eSelectAll"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
        CType(tmMainToolbars.Tools("eInvertSelection"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
        CType(tmMainToolbars.Tools("Sort Ascending"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
        CType(tmMainToolbars.Tools("Sort Descending"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
        CType(tmMainToolbars.Tools("vSort"), Infragistics.Win.UltraWinToolbars.PopupMenuTool).SharedProps.Enabled = False
        CType(tmMainToolbars.Tools("Sort By"), Infragistics.Win.UltraWinToolbars.PopupMenuTool).SharedProps.Enabled = False
        CType(tmMainToolbars.Tools("Delete"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
        CType(tmMainToolbars.Tools("Cut"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
        CType(tmMainToolbars.Tools("copy"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
        CType(tmMainToolbars.Tools("Paste"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
        CType(tmMainToolbars.Tools("Move Up"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
        CType(tmMainToolbars.Tools("Move Down"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
        CType(tmMainToolbars.Tools("Undo"), Infragistics.Win.UltraWinToolbars.PopupControlContainerTool).SharedProps.Enabled = False
        CType(tmMainToolbars.Tools("DoUndo"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
        CType(tmMainToolbars.Tools("Redo"), Infragistics.Win.UltraWinToolbars.PopupControlContainerTool).SharedProps.Enabled = False
        CType(tmMainToolbars.Tools("DoRedo"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
        tmMainToolbars.Tools("Copy to New List").SharedProps.Enabled = False
        tmMainToolbars.Tools("Move to New List").SharedProps.Enabled = False

        Dim vTool As Infragistics.Win.UltraWinToolbars.ToolBase
        ' Toolbars(1) is the generation toolbar that GenerateState re-enables as a whole.
        For Each vTool In tmMainToolbars.Toolbars(1).Tools
            vTool.SharedProps.Enabled = False
        Next
    End Sub
    ''' <summary>
    ''' Only Close checks ActiveDocument; the other lines index vPasswordLists(vCurrentDocument)
    ''' directly, so that entry must exist even when no document is active.
    ''' </summary>
    Private Sub MiscState()
        Dim vHasDocument As Boolean = Not (doclist.ActiveDocument Is Nothing)
        CType(tmMainToolbars.Tools("fClose"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = vHasDocument
        CType(tmMainToolbars.Tools("fSaveas"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = vPasswordLists(vCurrentDocument).DataTable.Rows.Count > 0 And Not vPasswordLists(vCurrentDocument).IsClosed
        CType(tmMainToolbars.Tools("Password Policy Wizard"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = Not vPasswordLists(vCurrentDocument).IsClosed
        CType(tmMainToolbars.Tools("Database Export Wizard"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = vPasswordLists(vCurrentDocument).DataTable.Rows.Count > 0 And Not vPasswordLists(vCurrentDocument).IsClosed
        CType(tmMainToolbars.Tools("fExport"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = vPasswordLists(vCurrentDocument).DataTable.Rows.Count > 0 And Not vPasswordLists(vCurrentDocument).IsClosed
        ' VB And does not short-circuit, so the row count is read even when vHasDocument is False.
        tmMainToolbars.Tools("Search and Replace").SharedProps.Enabled = vHasDocument And (vPasswordLists(vCurrentDocument).DataTable.Rows.Count > 0)
    End Sub
    ''' <summary>
    ''' Generation tools are usable only with at least one document open and no generation running,
    ''' while Stop is the reverse; calling this right after DisableAll leaves just these tools
    ''' re-enabled.
    ''' </summary>
    Private Sub GenerateState()
        Dim vHasDocuments As Boolean = doclist.Documents.Length > 0
        Dim vTool As Infragistics.Win.UltraWinToolbars.ToolBase
        For Each vTool In tmMainToolbars.Toolbars(1).Tools
            vTool.SharedProps.Enabled = vHasDocuments And Not vGenerating
        Next
        CType(tmMainToolbars.Tools("gMode"), Infragistics.Win.UltraWinToolbars.PopupMenuTool).SharedProps.Enabled = vHasDocuments And Not vGenerating
        tmMainToolbars.Tools("Stop").SharedProps.Enabled = vHasDocuments And vGenerating
        ' Regenerate also needs rows and a cell as the last grid hit, e.g. a click on a column
        ' header leaves it disabled.
        If vHasDocuments Then tmMainToolbars.Tools("Regenerate").SharedProps.Enabled = vPasswordLists(vCurrentDocument).DataTable.Rows.Count > 0 And vGridHitType = DataGrid.HitTestType.Cell And Not vGenerating
    End Sub
    ''' <summary>
    ''' Save follows the current list's Modified flag, while Save All looks at all lists through
    ''' ModifiedCount.
    ''' </summary>
    Private Sub SaveState()
        CType(tmMainToolbars.Tools("Save"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = vPasswordLists(vCurrentDocument).Modified And Not vPasswordLists(vCurrentDocument).IsClosed
        CType(tmMainToolbars.Tools("Save All"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = ModifiedCount() > 0
    End Sub
    ''' <summary>
    ''' Printing needs a list that is open and has at least one row.
    ''' </summary>
    Private Sub PrintState()
        Dim vEnabled As Boolean = vPasswordLists(vCurrentDocument).DataTable.Rows.Count > 0 And Not vPasswordLists(vCurrentDocument).IsClosed
        CType(tmMainToolbars.Tools("Print"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = vEnabled
        CType(tmMainToolbars.Tools("Print Preview"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = vEnabled
        CType(tmMainToolbars.Tools("fPageSetup"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = vEnabled
    End Sub
    Private Sub SelectState()
        Dim vEnabled As Boolean = vPasswordLists(vCurrentDocument).DataTable.Rows.Count > 0 And Not vPasswordLists(vCurrentDocument).IsClosed
        CType(tmMainToolbars.Tools("eSelectAll"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = vEnabled
        CType(tmMainToolbars.Tools("eInvertSelection"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = vEnabled
    End Sub
    Private Sub SortState()
        Dim vEnabled As Boolean = vPasswordLists(vCurrentDocument).DataTable.Rows.Count > 0 And Not vPasswordLists(vCurrentDocument).IsClosed
        CType(tmMainToolbars.Tools("Sort Ascending"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = vEnabled
        CType(tmMainToolbars.Tools("Sort Descending"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = vEnabled
        CType(tmMainToolbars.Tools("vSort"), Infragistics.Win.UltraWinToolbars.PopupMenuTool).SharedProps.Enabled = vEnabled
        CType(tmMainToolbars.Tools("Sort By"), Infragistics.Win.UltraWinToolbars.PopupMenuTool).SharedProps.Enabled = vEnabled
    End Sub
    ''' <summary>
    ''' The active document's first child control must be the DataGridEx, otherwise the cast throws.
    ''' </summary>
    Private Sub DeleteState()
        With CType(CType(doclist.ActiveDocument, Control).Controls(0), DataGridEx)
            CType(tmMainToolbars.Tools("Delete"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = (.SelectedRowsCount > 0)
        End With
    End Sub
    ''' <summary>
    ''' Cut and Copy need a selection; Paste depends only on clipboard content, not on the grid.
    ''' </summary>
    Private Sub ClipboardState()
        Dim vEnabled As Boolean = CType(CType(doclist.ActiveDocument, Control).Controls(0), DataGridEx).SelectedRowsCount > 0
        CType(tmMainToolbars.Tools("Cut"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = vEnabled
        CType(tmMainToolbars.Tools("copy"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = vEnabled
        ' GetClipboardData is called twice, once for the toolbar button and once for the context
        ' menu item.
        CType(tmMainToolbars.Tools("Paste"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = Not (GetClipboardData() Is Nothing)
        mnuPaste.Enabled = (Not (GetClipboardData() Is Nothing))
    End Sub
    Private Sub MoveItemsState()
        ' Move Up needs a selection whose SelectedRowsLB is above 0, so a selection containing the
        ' first row cannot move up.
        CType(tmMainToolbars.Tools("Move Up"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = (CType(CType(doclist.ActiveDocument, Control).Controls(0), DataGridEx).SelectedRowsCount > 0) And (CType(CType(doclist.ActiveDocument, Control).Controls(0), DataGridEx).SelectedRowsLB > 0)
        ' Move Down compares SelectedRowsUB with the last row index; with 5 rows and
        ' SelectedRowsUB of 4 the test 4 < 4 fails and the button is disabled.
        CType(tmMainToolbars.Tools("Move Down"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = (CType(CType(doclist.ActiveDocument, Control).Controls(0), DataGridEx).SelectedRowsCount > 0) And (CType(CType(doclist.ActiveDocument, Control).Controls(0), DataGridEx).SelectedRowsUB < vPasswordLists(vCurrentDocument).DataTable.Rows.Count - 1)
        Dim vEnabled As Boolean = (CType(CType(doclist.ActiveDocument, Control).Controls(0), DataGridEx).SelectedRowsCount > 0) And (CType(CType(doclist.ActiveDocument, Control).Controls(0), DataGridEx).SelectedRowsCount > 0)
        tmMainToolbars.Tools("Copy to New List").SharedProps.Enabled = vEnabled
        tmMainToolbars.Tools("Move to New List").SharedProps.Enabled = vEnabled
    End Sub
    ''' <summary>
    ''' Undo is possible once Position has moved past 0, Redo while Position is below Count; with
    ''' Count 3 and Position 3 only Undo is enabled.
    ''' </summary>
    Private Sub UndoRedoState()
        CType(tmMainToolbars.Tools("Undo"), Infragistics.Win.UltraWinToolbars.PopupControlContainerTool).SharedProps.Enabled = vPasswordLists(vCurrentDocument).UndoActions.Position > 0
        ' DoUndo copies the state just written to Undo, so this line must stay after the one
        ' above; the same holds for DoRedo and Redo.
        CType(tmMainToolbars.Tools("DoUndo"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = CType(tmMainToolbars.Tools("Undo"), Infragistics.Win.UltraWinToolbars.PopupControlContainerTool).SharedProps.Enabled
        CType(tmMainToolbars.Tools("Redo"), Infragistics.Win.UltraWinToolbars.PopupControlContainerTool).SharedProps.Enabled = vPasswordLists(vCurrentDocument).UndoActions.Position < vPasswordLists(vCurrentDocument).UndoActions.Count
        CType(tmMainToolbars.Tools("DoRedo"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = CType(tmMainToolbars.Tools("Redo"), Infragistics.Win.UltraWinToolbars.PopupControlContainerTool).SharedProps.Enabled
    End Sub

    Private Sub ShowCombinations()

    End Sub
#End Region

#Region " Other "
    ''' <summary>
    ''' Runs the generation for the mode stored in vGenMode, then refreshes the tools for the
    ''' result.
    ''' </summary>
    Public Sub Generate()
        DoGenerate(vGenMode)
        ButtonsState()
    End Sub

    ''' <summary>
    ''' Returns one generated string for vMode, or Nothing when the size check fails and only the
    ''' message box is shown.
    ''' </summary>
    Private Function QuickGen(ByVal vMode As Main.GenMode) As String

        ' The check adds the quantity to the current row count, so 95 existing rows plus 10
        ' requested is refused unless the insertion mode is OverwriteAll.
        If vPasswordLists(vCurrentDocument).DataTable.Rows.Count + vPasswordsQuantity > 100 And Not vInsertionMode = frmMain.InsertionMode.OverwriteAll Then
            MsgBox("In Trial Version, password list cannot contain more than 100 records! Please decrease the quantity of passwords to generate, or change the insertion mode to Overwrite All.", MsgBoxStyle.OkOnly, "Trial Version Limit")
        Else
            Dim vOldSeed, vNewSeed As Integer
            Dim vRes() As String = Nothing
            ' The engine's seed is shared state; saving it here and restoring it after generation
            ' keeps this one-off call from changing the seed the main generation uses.
            vOldSeed = vEngine.Options.RandomSeed
            vNewSeed = NewRandomSeed()
            vEngine.Options.RandomSeed = vNewSeed
            Select Case vMode
                Case GenMode.Password
                    vRes = vEngine.Passwords(1)
                Case GenMode.Mask
                    ' Column 1 of the selected mask row holds the mask text; a DBNull there falls
                    ' back to a fixed eight-character mask.
                    If vMasksDataTable.Rows(gMasks.CurrentRowIndex)(1) Is DBNull.Value Then
                        vRes = vEngine.Masks(1, "********")
                    Else
                        vRes = vEngine.Masks(1, CStr(vMasksDataTable.Rows(gMasks.CurrentRowIndex)(1)))
                    End If
                Case GenMode.Pronounceable
                    vRes = vEngine.PronounceablePasswords(1)
            End Select
            vEngine.Options.RandomSeed = vOldSeed
            ' Each engine call asks for one result, so element 0 is the only value.
            Return vRes(0)
        End If
        Return Nothing

    End Function

    ''' <summary>
    ''' Builds a seed from four cryptographically random bytes rather than from the clock.
    ''' </summary>
    Private Shared Function NewRandomSeed() As Integer
        Dim vBytes(3) As Byte
        Using vRng As New System.Security.Cryptography.RNGCryptoServiceProvider()
            vRng.GetBytes(vBytes)
        End Using
        ' Masking with Integer.MaxValue clears the sign bit, the Mod keeps the value below
        ' Integer.MaxValue - 1 and the +1 shifts it up, giving a range of 1 to 2147483646; a raw
        ' value of 2147483647 becomes 1 after the Mod and 2 after the shift.
        Return ((BitConverter.ToInt32(vBytes, 0) And Integer.MaxValue) Mod (Integer.MaxValue - 1)) + 1
    End Function

    ''' <summary>
    ''' The flag is set first because DisableAll and GenerateState both read vGenerating.
    ''' </summary>
    Private Sub IsGenerating(ByVal vState As Boolean)

        vGenerating = vState
        If vState Then
            DisableAll()
            GenerateState()
        Else
            ' Tool refresh is skipped until the application has finished initialising, but the
            ' status bar is reset in either case.
            If vAppInitialized Then
                ButtonsState()
                SetGenMode(False)
            End If
            ' Panel 7 holds status text and panel 8 the progress bar, both cleared once generation
            ' stops.
            StatusBar.Panels(7).Text = ""
            StatusBar.Panels(8).ProgressBarInfo.Value = 0
        End If

    End Sub
#End Region
End Class
