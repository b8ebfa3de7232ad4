''' <summary>
''' The dialogs' jobs through the program: search and replace in the active list, and the options kept
''' by OK and read back at start.
''' </summary>
<TestFixture()> _
Public Class DialogTests

    <Test()> _
    Public Sub ReplaceAndReplaceAllAreOneUndoStepEach()
        StartProgram()
        ClickTool("New")
        ClickTool("Generate")
        Dim vTable As DataTable = Main.vPasswordLists(Main.vCurrentDocument).DataTable
        ' Generated passwords hold no x or y, so these are the only matches.
        vTable.Rows(1)("Password") = "xy1"
        vTable.Rows(3)("Password") = "XY3"
        vTable.Rows(5)("Password") = "xy5"
        vTable.AcceptChanges()
        UndoRedo.AddAction(Main.vCurrentDocument, "Edit Password", UndoAction.ActionType.LargeChange, vTable.Copy())
        Dim vBefore As DataTable = vTable.Copy()
        Dim vActions As UndoActions = Main.vPasswordLists(Main.vCurrentDocument).UndoActions
        ' The main window is never shown here; the grid needs its window to take a current cell.
        Dim vGrid As DataGridEx = CType(Main.vfrmMain.doclist.ActiveDocument.Controls(0), DataGridEx)
        Dim vHandle As IntPtr = vGrid.Handle

        Dim vSearch As frmSearch = Main.vfrmSearch
        vSearch.Show()
        Try
            vSearch.rbPasswords.Checked = True
            vSearch.rbDown.Checked = True
            vSearch.chkMatchCase.Checked = True
            vSearch.txtFind.Text = "xy"
            vSearch.txtReplace.Text = "z"
            ' Find Next stops at row 1; Replace changes it and goes on to row 5 (row 3 differs in case).
            vSearch.btnFindNext.PerformClick()
            vSearch.btnReplace.PerformClick()
            Assert.AreEqual("z1", vTable.Rows(1)("Password"))
            Assert.AreEqual("xy5", vTable.Rows(5)("Password"))
            Assert.AreEqual(5, vGrid.CurrentRowIndex)
            Assert.AreEqual("Replace 1 record", vActions(vActions.Position - 1).Title)
        Finally
            vSearch.Hide()
        End Try

        ' Any case: both rows left change in one step.
        Main.vSearchMatchCase = False
        Assert.AreEqual(2, frmSearch.ReplaceAll("xy", "z"))
        Assert.AreEqual("z3", vTable.Rows(3)("Password"))
        Assert.AreEqual("z5", vTable.Rows(5)("Password"))
        Assert.AreEqual("Replace 2 records", vActions(vActions.Position - 1).Title)

        ClickTool("DoUndo")
        ClickTool("DoUndo")
        For i As Integer = 0 To vBefore.Rows.Count - 1
            Assert.AreEqual(vBefore.Rows(i)("Password"), vTable.Rows(i)("Password"))
        Next
    End Sub

    <Test()> _
    Public Sub OptionsOkPutsThemInForceAndLoadOptionsReadsThemBack()
        StartProgram()
        ' The settings key is put back as it was afterwards (a key is held open only briefly:
        ' Mono's registry drops a key that another handle to it closes).
        Dim vKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(frmOptions.SettingsKey)
        Dim vSaved As New Dictionary(Of String, Object)
        For Each vName As String In vKey.GetValueNames()
            vSaved(vName) = vKey.GetValue(vName)
        Next
        vKey.Close()
        Main.vSelectNewRecords = True
        Main.vMRUsCount = 5
        Main.vRenderStyle = Main.RenderStyle.Office2003
        Main.vfrmMain.Render()
        Try
            Main.vfrmOptions.Show()
            Try
                Main.vfrmOptions.chkSelectNewRecords.Checked = False
                Main.vfrmOptions.nudMRUsCount.Value = 3
                Main.vfrmOptions.cboRenderStyle.SelectedIndex = Main.RenderStyle.OfficeXP
                Main.vfrmOptions.btnOK.PerformClick()
            Finally
                Main.vfrmOptions.Hide()
            End Try
            Assert.IsFalse(Main.vSelectNewRecords)
            Assert.AreEqual(Main.RenderStyle.OfficeXP, Main.vRenderStyle)

            ' As at the next start: the defaults, then what LoadOptions reads.
            Main.vSelectNewRecords = True
            Main.vMRUsCount = 5
            Main.vRenderStyle = Main.RenderStyle.Office2003
            frmOptions.LoadOptions()
            Assert.IsFalse(Main.vSelectNewRecords)
            Assert.AreEqual(3, Main.vMRUsCount)
            Assert.AreEqual(Main.RenderStyle.OfficeXP, Main.vRenderStyle)
        Finally
            Main.vSelectNewRecords = True
            Main.vMRUsCount = 5
            Main.vRenderStyle = Main.RenderStyle.Office2003
            Main.vfrmMain.Render()
            vKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(frmOptions.SettingsKey)
            For Each vName As String In vKey.GetValueNames()
                If vSaved.ContainsKey(vName) Then vKey.SetValue(vName, vSaved(vName)) Else vKey.DeleteValue(vName)
            Next
            vKey.Close()
        End Try
    End Sub

End Class
