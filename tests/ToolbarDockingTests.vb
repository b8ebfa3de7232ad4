Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars
Imports TD.SandDock

''' <summary>
''' The main window's toolbars, panes, document tabs and balloons, used as a user uses them:
''' through the items the toolbar stand-in shows, the container's tabs and the program's own
''' layout routines.
''' </summary>
<TestFixture()> _
Public Class ToolbarDockingTests

    ''' <summary>
    ''' The toolbar item (not in a menu) under vParent that shows the tool of this key.
    ''' </summary>
    Friend Shared Function ToolbarItem(ByVal vParent As Control, ByVal vKey As String) As ToolStripItem
        ' Depth-first walk of the control tree. Within each ToolStrip only the top-level Items are
        ' checked, so items inside drop-downs are never found. Keys match case-insensitively, the
        ' first match wins, and Nothing means no match anywhere.
        For Each vControl As Control In vParent.Controls
            If TypeOf vControl Is ToolStrip Then
                For Each vItem As ToolStripItem In CType(vControl, ToolStrip).Items
                    ' Each shown item carries the ToolBase it stands for in its Tag.
                    If TypeOf vItem.Tag Is ToolBase AndAlso String.Compare(CType(vItem.Tag, ToolBase).Key, vKey, True) = 0 Then Return vItem
                Next
            End If
            ' Every child is searched, a ToolStrip's own child controls included.
            Dim vFound As ToolStripItem = ToolbarItem(vControl, vKey)
            If vFound IsNot Nothing Then Return vFound
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Calls a control's or item's protected On... method, as a mouse event does.
    ''' </summary>
    Private Shared Sub Raise(ByVal vTarget As Object, ByVal vMethod As String, ByVal vArgs As EventArgs)
        ' Finds the non-public instance method whose single parameter is exactly the argument's
        ' runtime type, e.g. CancelEventArgs for OnOpening. Protected methods inherited from base
        ' classes are found too.
        vTarget.GetType().GetMethod(vMethod, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Type() {vArgs.GetType()}, Nothing).Invoke(vTarget, New Object() {vArgs})
    End Sub

    Private Shared Function Balloons() As Form()
        ' Only visible forms whose type name is BalloonWindow count, so a hidden balloon that is
        ' not yet disposed is ignored.
        Return Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "BalloonWindow" AndAlso f.Visible).ToArray()
    End Function

    Private Shared Function SettingsFile(ByVal vName As String) As String
        ' The same Settings folder that holds the preset files.
        Return Path.Combine(Path.Combine(Application.LocalUserAppDataPath, "Settings"), vName)
    End Function

    <Test()> _
    Public Sub ModeBoxAndGenerateUsernamesSwitchThePanes()
        Dim f As frmMain = StartProgram()
        Dim vMode As ToolStripComboBox = CType(ToolbarItem(f, "Mode"), ToolStripComboBox)

        ' Index 1 is Mask. The asserts follow the change through vGenMode, the engine's mode,
        ' which panes are enabled and the Mask button.
        vMode.SelectedIndex = 1
        Assert.AreEqual(GenMode.Mask, Main.vGenMode)
        Assert.AreEqual(DPGEngine.Engine.GenMode.Mask, Main.vEngine.GenerationMode)
        Assert.IsTrue(f.dcMaskOptions.Enabled)
        Assert.IsFalse(f.dcPasswordOptions.Enabled)
        Assert.IsTrue(CType(f.tmMainToolbars.Tools("Mask"), StateButtonTool).Checked)

        ' The starting toggle depends on saved settings, so each check is relative to it, and two
        ' clicks return to it.
        Dim vUsernames As Boolean = Main.vUsernames
        ClickTool("Generate Usernames")
        Assert.AreEqual(Not vUsernames, Main.vUsernames)
        Assert.AreEqual(Main.vUsernames, f.dcUsernameOptions.Enabled)
        ClickTool("Generate Usernames")
        Assert.AreEqual(vUsernames, Main.vUsernames)
        Assert.AreEqual(vUsernames, f.dcUsernameOptions.Enabled)

        vMode.SelectedIndex = 0
        Assert.AreEqual(GenMode.Password, Main.vGenMode)
        Assert.IsTrue(f.dcPasswordOptions.Enabled)
        Assert.IsFalse(f.dcMaskOptions.Enabled)
    End Sub

    <Test()> _
    Public Sub PointingAtAToolShowsItsStatusText()
        Dim f As frmMain = StartProgram()
        Dim vNew As ToolStripItem = ToolbarItem(f, "New")
        ' Entering the item puts the tool's status text in the first panel; leaving it puts back
        ' "Ready".
        Raise(vNew, "OnMouseEnter", EventArgs.Empty)
        Assert.AreEqual("Create new password list.", f.StatusBar.Panels(0).Text)
        Raise(vNew, "OnMouseLeave", EventArgs.Empty)
        Assert.AreEqual("Ready", f.StatusBar.Panels(0).Text)
    End Sub

    <Test()> _
    Public Sub QuantityBoxTakesTypedValuesAndCutsOnesOver100WithABalloon()
        Dim f As frmMain = StartProgram()
        Dim vBox As ToolStripComboBox = CType(ToolbarItem(f, "Quantity"), ToolStripComboBox)
        ' Both kept values are restored in Finally, even when an assert fails.
        Dim vNotifyTime As Integer = Main.vNotifyTime
        Dim vQuantity As String = vBox.Text
        Try
            vBox.Text = "20"
            ClickTool("New")
            ClickTool("Generate")
            Assert.AreEqual(20, Main.vPasswordLists(Main.vCurrentDocument).DataTable.Rows.Count)
            ' A cleared box, or text that is no number, keeps the quantity
            vBox.Text = ""
            vBox.Text = "abc"
            Assert.AreEqual(20, Main.vPasswordsQuantity)

            ' 150 is over the limit, so the quantity is cut to 100, the box text is rewritten to
            ' "100" and one balloon appears.
            vBox.Text = "150"
            Assert.AreEqual(100, Main.vPasswordsQuantity)
            Assert.AreEqual("100", vBox.Text)
            Assert.AreEqual(1, Balloons().Length)
            ' A new balloon replaces the old one
            vBox.Text = "150"
            Assert.AreEqual(1, Balloons().Length)

            ' It goes away after vNotifyTime ticks of tETip
            Main.vNotifyTime = 0
            Dim vUntil As Date = Now.AddSeconds(5)
            While Balloons().Length > 0 AndAlso Now < vUntil
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            End While
            Assert.AreEqual(0, Balloons().Length)
        Finally
            Main.vNotifyTime = vNotifyTime
            vBox.Text = vQuantity
        End Try
    End Sub

    <Test()> _
    Public Sub UndoDropDownListsTheStepsAndUndoesUpToThePickedOne()
        Dim f As frmMain = StartProgram()
        ClickTool("New")
        Dim vList As DataTable = Main.vPasswordLists(Main.vCurrentDocument).DataTable
        ClickTool("Generate")
        ClickTool("Generate")

        Dim vUndo As ToolStripSplitButton = CType(ToolbarItem(f, "Undo"), ToolStripSplitButton)
        ' Showing the drop-down fills vUndoList. Its ListBox holds one title per step, here two
        ' identical ones, e.g. "Generate 20 passwords" when the quantity is 20.
        vUndo.ShowDropDown()
        Dim vActions As ListBox = Main.vUndoList.Controls.OfType(Of ListBox)().First()
        Assert.AreSame(Main.vUndoList, CType(vUndo.DropDownItems(0), ToolStripControlHost).Control)
        Dim vTitle As String = "Generate " & Main.vPasswordsQuantity & " passwords"
        Assert.AreEqual(New Object() {vTitle, vTitle}, vActions.Items.Cast(Of Object)().ToArray())

        ' Releasing the mouse 5 px in and 2 px down inside the second item picks it. Undoing up to
        ' it takes back both generations, leaving zero rows, and closes the drop-down.
        Dim vSecond As Rectangle = vActions.GetItemRectangle(1)
        Raise(vActions, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, vSecond.X + 5, vSecond.Y + 2, 0))
        Assert.AreEqual(0, vList.Rows.Count)
        Assert.IsFalse(vUndo.DropDown.Visible)
    End Sub

    <Test()> _
    Public Sub GridRightClickMenuRunsTheContextTools()
        Dim f As frmMain = StartProgram()
        ClickTool("New")
        ClickTool("Generate")
        Dim vGrid As DataGridEx = CType(f.doclist.ActiveDocument.Controls(0), DataGridEx)
        ' Row 0 is unselected first so that Select All has something to change.
        vGrid.UnSelect(0)

        Dim vMenu As ContextMenuStrip = vGrid.ContextMenuStrip
        ' Raised before the search because the items tagged with tools are present once the menu
        ' opens; First throws if no item has the key eSelectAll.
        Raise(vMenu, "OnOpening", New System.ComponentModel.CancelEventArgs())
        Dim vSelectAll As ToolStripItem = vMenu.Items.Cast(Of ToolStripItem)().First(Function(i) TypeOf i.Tag Is ToolBase AndAlso CType(i.Tag, ToolBase).Key = "eSelectAll")
        vSelectAll.PerformClick()
        Assert.IsTrue(vGrid.IsSelected(0))
    End Sub

    <Test()> _
    Public Sub HiddenToolbarAndToolValuesComeBackFromTheSavedLayout()
        ' The layout file is opened without truncating: an older, longer file leaves bytes behind
        Dim f As frmMain = StartProgram()
        ' Shown, as the View menu says (LoadMiscSettings may have hidden it without the menu)
        f.tmMainToolbars.Toolbars(1).Visible = True
        CType(f.tmMainToolbars.Tools("vtGenerate"), StateButtonTool).Checked = True
        ' A 1000-byte file of 255s is longer than the saved layout, so the bytes beyond it stay in
        ' place while OpenToolbarsLayout reads.
        File.WriteAllBytes(SettingsFile("toolbars.lay"), Enumerable.Repeat(CByte(255), 1000).ToArray())
        Dim vUsernames As Boolean = Main.vUsernames
        ' The state saved is toolbar 1 hidden and the username toggle flipped.
        ClickTool("vtGenerate")
        ClickTool("Generate Usernames")
        f.SaveToolbarsLayout()
        ' Both are flipped back before loading, so the asserts after OpenToolbarsLayout can only
        ' be met from the file.
        ClickTool("vtGenerate")
        ClickTool("Generate Usernames")
        Assert.IsTrue(f.tmMainToolbars.Toolbars(1).Visible)

        f.OpenToolbarsLayout()
        Assert.IsFalse(f.tmMainToolbars.Toolbars(1).Visible)
        Assert.IsFalse(CType(f.tmMainToolbars.Tools("vtGenerate"), StateButtonTool).Checked)
        ' Initialize reads the username toggle back from the restored toolbar
        Assert.AreEqual(Not vUsernames, CType(f.tmMainToolbars.Tools("Generate Usernames"), StateButtonTool).Checked)
        ' Clicking both again shows the toolbar and returns vUsernames to its starting value.
        ClickTool("vtGenerate")
        ClickTool("Generate Usernames")
        Assert.IsTrue(f.tmMainToolbars.Toolbars(1).Visible)
        Assert.AreEqual(vUsernames, Main.vUsernames)
    End Sub

    <Test()> _
    Public Sub ClosedPaneStaysClosedWhenItsModeComesUpAndThroughTheDockLayout()
        Dim f As frmMain = StartProgram()
        ' Ensures the pane is open, so the next click closes it; a closed pane has no Parent.
        If f.dcCharacterGroups.Parent Is Nothing Then ClickTool("Character Groups")
        ClickTool("Character Groups")
        Assert.IsNull(f.dcCharacterGroups.Parent)
        Try
            ' Mask and Password mode bring their panes (Character Groups among them) forward
            Dim vMode As ToolStripComboBox = CType(ToolbarItem(f, "Mode"), ToolStripComboBox)
            ' Mask, then Password, each bringing its panes forward; the closed pane must stay
            ' closed.
            vMode.SelectedIndex = 1
            vMode.SelectedIndex = 0
            Assert.IsNull(f.dcCharacterGroups.Parent)

            ' Saved while the pane is closed. The pane is then reopened, so only LoadDockLayout
            ' can close it again; the Password Options pane stays docked through the load.
            f.SaveDockLayout()
            ClickTool("Character Groups")
            Assert.IsNotNull(f.dcCharacterGroups.Parent)
            f.LoadDockLayout()
            Assert.IsNull(f.dcCharacterGroups.Parent)
            Assert.IsFalse(CType(f.tmMainToolbars.Tools("Character Groups"), StateButtonTool).Checked)
            Assert.IsNotNull(f.dcPasswordOptions.Parent)
        Finally
            ' Reopens the pane for later tests when an assert fails midway.
            If f.dcCharacterGroups.Parent Is Nothing Then ClickTool("Character Groups")
        End Try
    End Sub

    <Test()> _
    Public Sub EachTabGeneratesIntoItsOwnList()
        Dim f As frmMain = StartProgram()
        ClickTool("New")
        Dim vFirst As Integer = Main.vCurrentDocument
        ClickTool("New")
        Dim vSecond As Integer = Main.vCurrentDocument
        ClickTool("Generate")
        ' The second list's passwords, joined with spaces, are compared at the end to show that
        ' generating into the first list left them untouched.
        Dim vSecondList As String = String.Join(" ", Main.vPasswordLists(vSecond).DataTable.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))))

        ' The first list's tab comes to the front, as the Window menu brings it
        f.doclist.ActiveDocument = Array.Find(f.doclist.Documents, Function(d) CInt(d.Tag) = vFirst)
        ' Activating a tab updates vCurrentDocument from the document's Tag, which holds the
        ' list's index.
        Assert.AreEqual(vFirst, Main.vCurrentDocument)
        Assert.AreEqual(vFirst, CInt(f.doclist.ActiveDocument.Tag))
        ClickTool("Generate")
        Assert.AreEqual(Main.vPasswordsQuantity, Main.vPasswordLists(vFirst).DataTable.Rows.Count)
        Assert.AreEqual(vSecondList, String.Join(" ", Main.vPasswordLists(vSecond).DataTable.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0)))))
    End Sub

    <Test()> _
    Public Sub ContainerCloseButtonClosesTheActiveDocument()
        Dim f As frmMain = StartProgram()
        ClickTool("New")
        Dim vFirst As Integer = Main.vCurrentDocument
        ClickTool("New")
        Dim vSecond As Integer = Main.vCurrentDocument
        Dim vDocument As DockControl = f.doclist.ActiveDocument

        Dim vTabs As Control = vDocument.Parent.Parent
        ' A press 14 px from the right edge and 11 px from the top of the tab strip (the
        ' document's grandparent). It closes the active second document, marks its list closed and
        ' brings the first list back as active.
        Raise(vTabs, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, vTabs.Width - 14, 11, 0))
        Assert.IsFalse(f.doclist.Documents.Contains(vDocument))
        Assert.IsTrue(Main.vPasswordLists(vSecond).IsClosed)
        Assert.AreEqual(vFirst, Main.vCurrentDocument)
        Assert.AreEqual(vFirst, CInt(f.doclist.ActiveDocument.Tag))
    End Sub

End Class
