Imports Infragistics.Win.UltraWinToolbars
Imports Microsoft.Win32

''' <summary>
''' The main window's jobs, run through the program's own code as a user starts them.
''' </summary>
<TestFixture()> _
Public Class ProgramTests

    ''' <summary>
    ''' Two tools do the work: New adds a list, and Generate fills it. The list's DataTable is
    ''' captured once, right after New, so the later counts pass only if undo and redo change the
    ''' rows of that same table object.
    ''' </summary>
    <Test()> _
    Public Sub NewListThenGenerateFillsItUndoEmptiesItAndRedoFillsItAgain()
        StartProgram()
        ClickTool("New")
        ' Read after New, so vCurrentDocument is the index of the list New just made.
        Dim vList As DataTable = Main.vPasswordLists(Main.vCurrentDocument).DataTable
        ClickTool("Generate")
        ' The expected count is whatever vPasswordsQuantity holds at the time, so the test does
        ' not depend on the user's saved quantity.
        Assert.AreEqual(Main.vPasswordsQuantity, vList.Rows.Count)
        ' Only the first row is matched: eight characters, each a letter a to f in either case or
        ' a digit 0 to 3.
        StringAssert.IsMatch("^[a-fA-F0-3]{8}$", CStr(vList.Rows(0)("Password")))
        ' A single undo takes back the whole generation, leaving zero rows, and a single redo
        ' brings back the full count.
        ClickTool("DoUndo")
        Assert.AreEqual(0, vList.Rows.Count)
        ClickTool("DoRedo")
        Assert.AreEqual(Main.vPasswordsQuantity, vList.Rows.Count)
    End Sub

    <Test()> _
    Public Sub SettingsSavedAtExitComeBackAtTheNextStart()
        Dim vForm As frmMain = StartProgram()
        Dim vQuantity As TextBoxTool = CType(vForm.tmMainToolbars.Tools("Quantity"), TextBoxTool)
        Dim vKey As String = frmOptions.SettingsKey
        ' Every value under the settings key is copied first, so the Finally block can rewrite the
        ' key with exactly those names and values.
        Dim vKept As Dictionary(Of String, Object) = KeepValues(vKey)
        Dim vKeptQuantity As String = vQuantity.Text
        Try
            ClickTool("New")
            ClickTool("Mask")
            ClickTool("imAppend")
            ' The saved state is Mask mode, append and quantity 20; each is changed again before
            ' the load, so the asserts can pass only if LoadMiscSettings brought the values back.
            vQuantity.Text = "20"
            RunPrivate("SaveMiscSettings")   ' at exit
            ClickTool("Password")
            ClickTool("imOverwriteAll")
            vQuantity.Text = "30"
            RunPrivate("LoadMiscSettings")   ' at the next start

            Assert.AreEqual(GenMode.Mask, Main.vGenMode)
            Assert.AreEqual(20, Main.vPasswordsQuantity)
            Assert.IsTrue(CType(vForm.tmMainToolbars.Tools("imAppend"), StateButtonTool).Checked)
            ' With append restored, the second generation adds to the first: 20 + 20 = 40 rows.
            ' With overwrite-all it would stay at 20.
            ClickTool("Generate")
            ClickTool("Generate")
            Assert.AreEqual(40, Main.vPasswordLists(Main.vCurrentDocument).DataTable.Rows.Count)
        Finally
            ' The tools are clicked back to Password and overwrite-all even when an assert fails,
            ' and the registry is rewritten last.
            ClickTool("Password")
            ClickTool("imOverwriteAll")
            vQuantity.Text = vKeptQuantity
            PutBackValues(vKey, vKept)
        End Try
    End Sub

    <Test()> _
    Public Sub PresetsSavedAtExitComeBackAtTheNextStart()
        StartProgram()
        ' The preset files are kept because SavePresets overwrites them, and the engine's four
        ' option objects are kept because this test replaces them.
        Dim vKept As Dictionary(Of String, Byte()) = KeepPresetFiles()
        Dim vOptions() As Object = EngineOptions()
        Try
            With Main.vEngine
                ' A Numbers density of 0 is later checked through generation: no generated
                ' password may hold a digit.
                .CharacterGroups.Numbers.Density = 0
                .Dictionaries.DefaultDictionary.MinLength = 3
                .DBDictionaries.Dictionaries.Add(New DPGEngine.DBDictionary With {.Name = "Words", .Query = "SELECT w FROM t"})
                .PronounceableOptions.NumbersCount = 0
            End With
            Main.vfrmMain.SavePresets()          ' at exit
            ' New default option objects drop the changed values, so the asserts below can only be
            ' met by what LoadPresets reads from the files.
            Main.vEngine.CharacterGroups = New DPGEngine.CharacterGroupsOptions
            Main.vEngine.Dictionaries = New DPGEngine.DictionariesOptions
            Main.vEngine.DBDictionaries = New DPGEngine.DBDictionariesOptions
            Main.vEngine.PronounceableOptions = New DPGEngine.Pronounceable
            Main.vfrmMain.LoadPresets()          ' at the next start

            With Main.vEngine
                Assert.AreEqual(0, .CharacterGroups.Numbers.Density)
                Assert.AreEqual(3, .Dictionaries.DefaultDictionary.MinLength)
                Assert.AreEqual("SELECT w FROM t", .DBDictionaries.Dictionaries(0).Query)
                Assert.AreEqual(0, .PronounceableOptions.NumbersCount)
            End With
            ClickTool("New")
            ClickTool("Generate")
            For Each vRow As DataRow In Main.vPasswordLists(Main.vCurrentDocument).DataTable.Rows
                StringAssert.DoesNotMatch("[0-9]", CStr(vRow("Password")))
            Next
        Finally
            ' Option objects are put back before the files; both steps run even when an assert
            ' fails.
            PutBackEngineOptions(vOptions)
            PutBackPresetFiles(vKept)
        End Try
    End Sub

    <Test()> _
    Public Sub RecentFilesShowTheNewestFirstUpToTheSetNumber()
        ' Lists opened one after another as File > Open does; before the seventh, Tools > Options
        ' lowers the number of recent files from 5 to 2.
        Dim vForm As frmMain = StartProgram()
        ' The Recent Files popup is read in menu order, top first, which is what the user sees.
        Dim vMenu As PopupMenuTool = CType(vForm.tmMainToolbars.Tools("Recent Files"), PopupMenuTool)
        Dim vKey As String = Replace(frmOptions.SettingsKey, "Misc\\", "MRUS")   ' the program's key (it holds the program's version)
        ' The same registry helpers keep and restore the recent-file entries as in the settings
        ' test.
        Dim vKept As Dictionary(Of String, Object) = KeepValues(vKey)
        ' Kept because the loop sets vMRUsCount before every open.
        Dim vKeptCount As Integer = Main.vMRUsCount
        ' The number of each list the menu shows, from the top
        Dim vShown As Func(Of String) = Function()
                                            Dim vNumbers As String = ""
                                            For Each vTool As ToolBase In vMenu.Tools
                                                ' The last character of each caption's file name is
                                                ' that list's number, e.g. "pg2005-recent-6.pwl"
                                                ' gives "6". Numbers 1 to 7 are single digits, so
                                                ' each entry adds one character.
                                                vNumbers &= Right(IO.Path.GetFileNameWithoutExtension(vTool.SharedProps.Caption), 1)
                                            Next
                                            Return vNumbers
                                        End Function
        ' Empty lists: the grid of a window never shown has no rows to select under Mono
        Dim vList As New DataTable("MainTable")
        ' Both column names are written with the schema, so DoOpen can read the table back.
        vList.Columns.Add("Password")
        vList.Columns.Add("Username")
        ' An error in the program's open shows as a message, which is closed as the user would.
        Dim vDialogs As New DialogCloser
        Try
            ' Opens 1 to 6 run with a limit of 5, so the sixth open pushes list 1 out and the menu
            ' shows 65432. The seventh open runs with a limit of 2, so only 7 and 6 remain.
            For i As Integer = 1 To 7
                Dim vPath As String = IO.Path.Combine(IO.Path.GetTempPath(), "pg2005-recent-" & i & ".pwl")
                vList.WriteXml(vPath, XmlWriteMode.WriteSchema)
                Main.vMRUsCount = If(i < 7, 5, 2)
                vForm.DoOpen(vPath)
                ' The file is deleted as soon as it has been opened; the menu holds only its path.
                IO.File.Delete(vPath)
                If i = 6 Then Assert.AreEqual("65432", vShown())
            Next
            Assert.AreEqual("76", vShown())
        Finally
            vDialogs.Dispose()
            Main.vMRUsCount = vKeptCount
            PutBackValues(vKey, vKept)
            ' The registry values are back before MRUs runs, so that step works from the kept
            ' entries, not from this test's.
            RunPrivate("MRUs")
        End Try
    End Sub

    ' Mono's own: sets the command line the process was started with, which Command() reads.
    Private Declare Function mono_runtime_set_main_args Lib "__Internal" (ByVal vCount As Integer, ByVal vArgs() As String) As Integer

    <Test()> _
    Public Sub AListOnTheCommandLineThatCannotBeReadShowsAMessageAndTheStartGoesOn()
        ' The program starts anew, as "PasswordGenerator.exe <list>" with a list that is not there;
        ' the message is closed, as the user would.
        Dim vArgs() As String = Environment.GetCommandLineArgs()
        ' The earlier program's windows (a balloon may show) go with it
        For Each vWindow As Form In New ArrayList(Application.OpenForms)
            ' The forms are copied into an ArrayList first, because disposing a form removes it
            ' from Application.OpenForms while the loop walks that collection.
            vWindow.Dispose()
        Next
        ' What a new process starts with
        Main.vfrmMain = Nothing : Main.vNewDocuments = 0 : Main.vAppInitialized = False : Main.vMRUs = Nothing
        ' Two arguments: the runtime's own first one, and a path under the temp folder that
        ' nothing creates.
        mono_runtime_set_main_args(2, New String() {vArgs(0), IO.Path.Combine(IO.Path.GetTempPath(), "pg2005-missing.pwl")})
        ' Created before StartProgram, so the message raised during start is closed and start can
        ' go on.
        Dim vDialogs As New DialogCloser
        Try
            StartProgram()
        Finally
            vDialogs.Dispose()
            ' The real command line comes back in Finally, whether or not StartProgram throws.
            mono_runtime_set_main_args(vArgs.Length, vArgs)
        End Try

        ' Exactly one message was closed, start still finished, and the unreadable list opened no
        ' document.
        Assert.AreEqual(1, vDialogs.Closed)
        Assert.IsTrue(Main.vAppInitialized)
        Assert.AreEqual(0, Main.vfrmMain.doclist.Documents.Length)
    End Sub

#Region " The user's settings, kept and put back around a test "

    ' Runs one of frmMain's private steps, those the program takes at exit and at start only.
    Private Shared Sub RunPrivate(ByVal vName As String)
        ' Only non-public instance methods are searched, and Invoke passes no arguments, so the
        ' named step must take no parameters. An unknown name leaves GetMethod returning Nothing,
        ' and the Invoke call then throws.
        GetType(frmMain).GetMethod(vName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main.vfrmMain, Nothing)
    End Sub

    Private Shared Function KeepValues(ByVal vKeyPath As String) As Dictionary(Of String, Object)
        Dim vValues As New Dictionary(Of String, Object)
        ' CreateSubKey opens the key, or creates it when it is absent, so a first run yields an
        ' empty dictionary instead of an error.
        Dim vKey As RegistryKey = Registry.CurrentUser.CreateSubKey(vKeyPath)
        For Each vName As String In vKey.GetValueNames()
            vValues(vName) = vKey.GetValue(vName)
        Next
        vKey.Close()
        Return vValues
    End Function

    ''' <summary>
    ''' Two passes leave the key with exactly the kept names. The first deletes any value the test
    ''' added; the second writes back each kept value.
    ''' </summary>
    Private Shared Sub PutBackValues(ByVal vKeyPath As String, ByVal vValues As Dictionary(Of String, Object))
        Dim vKey As RegistryKey = Registry.CurrentUser.CreateSubKey(vKeyPath)
        For Each vName As String In vKey.GetValueNames()
            If Not vValues.ContainsKey(vName) Then vKey.DeleteValue(vName)
        Next
        For Each vValue As KeyValuePair(Of String, Object) In vValues
            ' SetValue without a value kind infers the registry kind from the object's type; for
            ' example, an Integer is stored as a DWord and a String as a string.
            vKey.SetValue(vValue.Key, vValue.Value)
        Next
        vKey.Close()
    End Sub

    Friend Shared Function PresetFile(ByVal vName As String) As String
        Return IO.Path.Combine(IO.Path.Combine(Application.LocalUserAppDataPath, "Settings"), vName)
    End Function

    ' The files SavePresets writes; a missing one is kept as Nothing.
    Friend Shared Function KeepPresetFiles() As Dictionary(Of String, Byte())
        Dim vFiles As New Dictionary(Of String, Byte())
        For Each vName As String In New String() {"mask.pml", "umask.pml", "groups.cgp", "dictionaries.dyp", "dictionaries.dbdyp", "pronounceable.pnp"}
            ' A missing file is kept as Nothing, so PutBackPresetFiles deletes a file that
            ' SavePresets created during the test.
            If IO.File.Exists(PresetFile(vName)) Then vFiles(vName) = IO.File.ReadAllBytes(PresetFile(vName)) Else vFiles(vName) = Nothing
        Next
        Return vFiles
    End Function

    Friend Shared Sub PutBackPresetFiles(ByVal vFiles As Dictionary(Of String, Byte()))
        For Each vFile As KeyValuePair(Of String, Byte()) In vFiles
            ' File.Delete does not throw when the file is already absent.
            If vFile.Value Is Nothing Then IO.File.Delete(PresetFile(vFile.Key)) Else IO.File.WriteAllBytes(PresetFile(vFile.Key), vFile.Value)
        Next
    End Sub

    Friend Shared Function EngineOptions() As Object()
        With Main.vEngine
            ' Holds references to the current objects, in the order PutBackEngineOptions reads
            ' them back by index 0 to 3.
            Return New Object() {.CharacterGroups, .Dictionaries, .DBDictionaries, .PronounceableOptions}
        End With
    End Function

    Friend Shared Sub PutBackEngineOptions(ByVal vOptions() As Object)
        With Main.vEngine
            .CharacterGroups = vOptions(0)
            .Dictionaries = vOptions(1)
            .DBDictionaries = vOptions(2)
            .PronounceableOptions = vOptions(3)
        End With
    End Sub

#End Region

End Class
