Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The option panes' own tools: the sort toggles, Reset in a grid's right-click menu, and presets
''' read at start.
''' </summary>
<TestFixture()> _
Public Class OptionPaneTests

    ''' <summary>
    ''' Selects the grid's row reached through these labels, right-clicks the grid and picks the
    ''' tool of this key, as the user does.
    ''' </summary>
    Private Shared Sub RightClickTool(ByVal vGrid As PropertyGrid, ByVal vKey As String, ByVal ParamArray vLabels() As String)
        ' Climbs from the selected row to the root so the labels resolve from the top whatever was
        ' selected before; the grid must already have a selected item.
        Dim vRow As GridItem = vGrid.SelectedGridItem
        While vRow.Parent IsNot Nothing
            vRow = vRow.Parent
        End While
        ' Each label is searched below the previous match, so "Default", "Minimum Word Length"
        ' finds that property under Default rather than anywhere in the grid.
        For Each vLabel As String In vLabels
            vRow = Row(vRow, vLabel)
        Next
        vGrid.SelectedGridItem = vRow
        Dim vTool As ToolStripItem = Nothing
        ' The menu is opened before its items are searched; items match by the key of the ToolBase
        ' in their Tag, and the last match wins.
        vGrid.ContextMenuStrip.Show(vGrid, Point.Empty)
        For Each vItem As ToolStripItem In vGrid.ContextMenuStrip.Items
            If TypeOf vItem.Tag Is ToolBase AndAlso CType(vItem.Tag, ToolBase).Key = vKey Then vTool = vItem
        Next
        vTool.PerformClick()
        vGrid.ContextMenuStrip.Close()
    End Sub

    ''' <summary>
    ''' Depth-first search: a child is returned only when its label matches and it is a property
    ''' row, so a category of the same label is skipped but still searched. The first match in grid
    ''' order wins; Nothing if none.
    ''' </summary>
    Private Shared Function Row(ByVal vIn As GridItem, ByVal vLabel As String) As GridItem
        For Each vChild As GridItem In vIn.GridItems
            If vChild.Label = vLabel AndAlso vChild.GridItemType = GridItemType.Property Then Return vChild
            Dim vFound As GridItem = Row(vChild, vLabel)
            If vFound IsNot Nothing Then Return vFound
        Next
        Return Nothing
    End Function

    <Test()> _
    Public Sub EachSortToggleGivesItsOwnSortInEveryPane()
        Dim f As frmMain = StartProgram()
        For Each vGrid As PropertyGrid In New PropertyGrid() {f.pgvPasswordOptions, f.pgvCharacterGroups, f.pgvDictionaries, f.pgvDBDictionaries, f.pgvPronounceable}
            ' The two toggles sit on a toolbar in the grid's parent control.
            Dim vCategorized As ToolStripItem = ToolbarDockingTests.ToolbarItem(vGrid.Parent, "Categorized")
            Dim vAlphabetic As ToolStripItem = ToolbarDockingTests.ToolbarItem(vGrid.Parent, "Alphabetic")
            ' Both are forced checked so every pane starts the click sequence from the same state;
            ' the grid's name in each assert shows which pane failed.
            CType(vCategorized.Tag, StateButtonTool).Checked = True
            CType(vAlphabetic.Tag, StateButtonTool).Checked = True
            vAlphabetic.PerformClick()
            Assert.AreEqual(PropertySort.Categorized, vGrid.PropertySort, vGrid.Name)
            vAlphabetic.PerformClick()
            vCategorized.PerformClick()
            Assert.AreEqual(PropertySort.Alphabetical, vGrid.PropertySort, vGrid.Name)
            vCategorized.PerformClick()
        Next
    End Sub

    <Test()> _
    Public Sub ResetPutsBackTheStartValueInEveryPane()
        Dim f As frmMain = StartProgram()
        ' StartProgram returns the same form each time, so this engine is shared by every test;
        ' its original objects are kept and put back in Finally.
        Dim vEngine As DPGEngine.Engine = Main.vEngine
        Dim vKept() As Object = {vEngine.PasswordOptions.PasswordLength, vEngine.CharacterGroups.Numbers, vEngine.Dictionaries.DefaultDictionary.MinLength, vEngine.DBDictionaries.Dictionaries, vEngine.PronounceableOptions.NumbersPosition}
        Try
            ' Each pane's option is moved off its start value so that Reset has something to undo.
            vEngine.PasswordOptions.PasswordLength = New DPGEngine.LengthRange(6, 8)
            vEngine.CharacterGroups.Numbers = New DPGEngine.CharacterGroup With {.Name = "Numbers", .Characters = "01"}
            vEngine.Dictionaries.DefaultDictionary.MinLength = 3
            vEngine.DBDictionaries.Dictionaries = New DPGEngine.DBDictionariesCollection
            vEngine.DBDictionaries.Dictionaries.Add(New DPGEngine.DBDictionary)
            vEngine.PronounceableOptions.NumbersPosition = DPGEngine.Pronounceable.eNumbersPosition.AtEnd

            ' The label paths follow the grids' display names, not the property names.
            RightClickTool(f.pgvPasswordOptions, "poReset", "Length")
            RightClickTool(f.pgvCharacterGroups, "cgReset", "Numbers")
            RightClickTool(f.pgvDictionaries, "dReset", "Default", "Minimum Word Length")
            RightClickTool(f.pgvDBDictionaries, "dbdReset", "Data-Bound Dictionaries")
            RightClickTool(f.pgvPronounceable, "pnReset", "Numbers Position")

            ' Start values expected after Reset: length 8 to 8, Numbers with no characters and
            ' density 6, minimum word length 1, no data-bound dictionaries, and Mix.
            Assert.AreEqual("8 - 8", vEngine.PasswordOptions.PasswordLength.ToString())
            Assert.AreEqual(New Object() {"", 6}, New Object() {vEngine.CharacterGroups.Numbers.Characters, vEngine.CharacterGroups.Numbers.Density})
            Assert.AreEqual(1, vEngine.Dictionaries.DefaultDictionary.MinLength)
            Assert.AreEqual(0, vEngine.DBDictionaries.Dictionaries.Count)
            Assert.AreEqual(DPGEngine.Pronounceable.eNumbersPosition.Mix, vEngine.PronounceableOptions.NumbersPosition)
        Finally
            vEngine.PasswordOptions.PasswordLength = vKept(0)
            vEngine.CharacterGroups.Numbers = vKept(1)
            vEngine.Dictionaries.DefaultDictionary.MinLength = vKept(2)
            vEngine.DBDictionaries.Dictionaries = vKept(3)
            vEngine.PronounceableOptions.NumbersPosition = vKept(4)
        End Try
    End Sub

    <Test()> _
    Public Sub APresetOfAnotherKindShowsTheMessageAndChangesNothing()
        StartProgram()
        Dim vKept As Dictionary(Of String, Byte()) = ProgramTests.KeepPresetFiles()
        Dim vOptions() As Object = ProgramTests.EngineOptions()
        ' Each message is a modal dialog, closed as the user would
        Dim vDialogs As New DialogCloser
        Try
            ' Each of the four presets, renamed as the one of the next kind
            Main.vfrmMain.SavePresets()
            Dim vNames() As String = {"groups.cgp", "dictionaries.dyp", "dictionaries.dbdyp", "pronounceable.pnp"}
            ' The first file is read before it is overwritten so the rotation can close:
            ' groups.cgp gets the dictionaries.dyp content, and so on, and pronounceable.pnp gets
            ' the old groups.cgp.
            Dim vFirst() As Byte = IO.File.ReadAllBytes(ProgramTests.PresetFile(vNames(0)))
            For i As Integer = 0 To 2
                IO.File.Copy(ProgramTests.PresetFile(vNames(i + 1)), ProgramTests.PresetFile(vNames(i)), True)
            Next
            IO.File.WriteAllBytes(ProgramTests.PresetFile(vNames(3)), vFirst)
            Main.vfrmMain.LoadPresets()

            ' One message per mismatched file is expected, and the options must equal those taken
            ' before loading.
            Assert.AreEqual(4, vDialogs.Closed)
            Assert.AreEqual(vOptions, ProgramTests.EngineOptions())
        Finally
            ' Disposing stops the dialog timer before the options and preset files are put back.
            vDialogs.Dispose()
            ProgramTests.PutBackEngineOptions(vOptions)
            ProgramTests.PutBackPresetFiles(vKept)
        End Try
    End Sub

End Class
