' Manages the main form's recent-files list, its Windows menu and its saved layouts. AddMRU keeps
' the recent-files list in the registry and then reloads it. A group of methods creates, checks,
' renames and removes one Windows-menu state button per open document, finding each one by the key
' stored as MenuItemKey in vPasswordLists. DoExit asks whether to order, closes the documents, and
' then saves presets, toolbar and dock layouts and other settings before ending the application.
' LoadLayouts restores the saved layouts only when vSaveSGUI is set.
Imports System.IO
Imports TD.SandDock
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents dcOutput As TD.SandDock.DockControl
    ''' <summary>
    ''' DoExit sets this when the user cancels, and a True value at its check stops the exit before
    ''' anything is saved.
    ''' </summary>
    Dim vCloseAllCanceled As Boolean

    ''' <summary>
    ''' Makes Path the newest entry, either by moving it or by adding it. It then rewrites the whole
    ''' list under the per-version registry key as values "1".."n" in array order, oldest first with
    ''' Path last, and reloads the list through MRUs.
    ''' </summary>
    Private Sub AddMRU(ByVal Path As String)
        If vMRUs Is Nothing Then
            MRUs()
        End If
        Dim vLastIndex As Integer = UBound(vMRUs)
        Dim arr As String() = vMRUs
        If vMRUs IsNot Nothing Then
            If Not ItemExists(vMRUs, Path) Then
                Array.Reverse(arr)   ' oldest first, as in the other branch; arr and vMRUs are the same array
                If UBound(vMRUs) + 1 >= vMRUsCount Then
                    ' ReDim Preserve allocates a new array, so from here arr no longer shares
                    ' storage with the reversed vMRUs that the copy reads. Example with vMRUsCount
                    ' 4 and four stored entries: arr is cut to three slots, the copy starts at 3 +
                    ' 2 - 4 = 1 and takes three entries, which drops the oldest, and a fourth slot
                    ' is then added for Path.
                    ReDim Preserve arr(vMRUsCount - 2)
                    Array.Copy(vMRUs, UBound(vMRUs) + 2 - vMRUsCount, arr, 0, vMRUsCount - 1)   ' the newest vMRUsCount - 1 entries, also when vMRUsCount was lowered
                    ReDim Preserve arr(vMRUsCount - 1)
                Else
                    ReDim Preserve arr(vLastIndex + 1)
                End If
                arr(UBound(arr)) = Path
            Else
                ' A path already in the list is removed from its old place first, so it appears
                ' only once and, after the reverse and append, ends up newest.
                arr = DeleteFromArray(arr, (Path))
                Array.Reverse(arr)
                ReDim Preserve arr(UBound(arr) + 1)
                arr(UBound(arr)) = Path
            End If
            ' The key is deleted and refilled so that no numbered values left over from a longer
            ' old list survive.
            My.Computer.Registry.CurrentUser.DeleteSubKey("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\MRUS")
            For I As Integer = 0 To UBound(arr)
                GetKey("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\MRUS").SetValue(CStr(I + 1), (arr(I)))
            Next
        End If
        MRUs()
    End Sub
    ''' <summary>
    ''' An unsaved document uses its name as the key, and a saved one uses its path plus its index,
    ''' so two tabs of the same file get distinct keys.
    ''' </summary>
    Private Function AddDocumentMenuItem(ByVal doc As Integer) As String
        Dim strKey As String

        If vPasswordLists(doc).SavePath = "" Then
            strKey = vPasswordLists(doc).DocumentName
        Else
            strKey = vPasswordLists(doc).SavePath & doc
        End If

        Dim state As New StateButtonTool(strKey)
        state.MenuDisplayStyle = StateButtonMenuDisplayStyle.DisplayToolImage

        If vPasswordLists(doc).SavePath = "" Then
            state.SharedProps.Caption = vPasswordLists(doc).DocumentName
        Else
            state.SharedProps.Caption = vPasswordLists(doc).SavePath
        End If

        state.SharedProps.Tag = "window"

        state.SharedProps.ShowInCustomizer = False
        tmMainToolbars.Tools.Add(state)
        CType(tmMainToolbars.Tools("Windows"), PopupMenuTool).Tools.AddTool(strKey)
        ' The Windows option set makes the document buttons mutually exclusive, so checking the
        ' new one unchecks the others.
        tmMainToolbars.OptionSets("Windows").Tools.AddTool(strKey)
        CType(tmMainToolbars.Tools(strKey), StateButtonTool).Checked = True
        ' The other menu methods find the tool through vPasswordLists(doc).MenuItemKey, so the
        ' returned key is meant to be stored there.
        Return strKey
    End Function

    Private Sub DocumentMenuItemsCheckState()
        ' Each document tab's Tag holds its index into vPasswordLists, and checking the active
        ' document's button moves the single check there through the option set.
        CType(tmMainToolbars.Tools(vPasswordLists(CType(doclist.ActiveDocument.Tag, Integer)).MenuItemKey), StateButtonTool).Checked = True
    End Sub
    Private Sub UpdateDocumentMenuItem(ByVal doc As Integer, ByVal title As String)
        ' Only the caption changes and the key stays the same, so later lookups by MenuItemKey
        ' still find the tool.
        CType(tmMainToolbars.Tools(vPasswordLists(doc).MenuItemKey), StateButtonTool).SharedProps.Caption = title
    End Sub
    Private Sub RemoveDocumentMenuItem(ByVal doc As Integer)
        tmMainToolbars.Tools.Remove(tmMainToolbars.Tools(vPasswordLists(doc).MenuItemKey))
    End Sub
    ''' <summary>
    ''' Returns the first document whose tab text matches exactly, or Nothing when none does.
    ''' </summary>
    Private Function GetDocumentByTitle(ByVal title As String) As DockControl
        For Each dc As DockControl In doclist.Documents
            If dc.TabText = title Then
                Return dc
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Matches on the Tag index that links a tab to its vPasswordLists entry, and returns Nothing
    ''' when no tab has it.
    ''' </summary>
    Private Function GetDocumentByIndex(ByVal index As Integer) As DockControl
        For Each dc As DockControl In doclist.Documents
            If CType(dc.Tag, Integer) = index Then
                Return dc
            End If
        Next
        Return Nothing
    End Function
    Private Sub DoExit()
        vCloseAllCanceled = False
        ' Yes orders and then closes the documents, No only closes them, and Cancel aborts the
        ' exit.
        Select Case MessageBox.Show("Would you like to buy Password Generator 2005 now?", "Order Password Generator 2005", MessageBoxButtons.YesNoCancel)
            Case DialogResult.Yes
                DoOrder()
                CloseAllDocuments(True)
                ' The flag is forced False after Yes so this path always goes on to save and exit,
                ' while after No it stays as CloseAllDocuments leaves it.
                vCloseAllCanceled = False
            Case DialogResult.No
                CloseAllDocuments(False)
            Case DialogResult.Cancel
                vCloseAllCanceled = True
        End Select

        If vCloseAllCanceled Then
            Exit Sub
        End If

        ' Settings are saved only after the documents are closed, and before Application.Exit ends
        ' the message loop.
        SavePresets()
        SaveLayouts()
        SaveMiscSettings()
        Application.Exit()
    End Sub
    ''' <summary>
    ''' Writes six preset files into the Settings folder under the per-user application data path,
    ''' while LoadPresets reads four of them back.
    ''' </summary>
    Public Sub SavePresets()
        SaveMaskList(Application.LocalUserAppDataPath & "\Settings\mask.pml")
        SaveUMaskList(Application.LocalUserAppDataPath & "\Settings\umask.pml")
        SaveGroupPreset(Application.LocalUserAppDataPath & "\Settings\groups.cgp")
        SaveDictionaryPreset(Application.LocalUserAppDataPath & "\Settings\dictionaries.dyp")
        SaveDBDictionaryPreset(Application.LocalUserAppDataPath & "\Settings\dictionaries.dbdyp")
        SavePronounceablePreset(Application.LocalUserAppDataPath & "\Settings\pronounceable.pnp")
    End Sub
    Public Sub LoadPresets()
        OpenGroupPreset(Application.LocalUserAppDataPath & "\Settings\groups.cgp")
        OpenDictionaryPreset(Application.LocalUserAppDataPath & "\Settings\dictionaries.dyp")
        OpenDBDictionaryPreset(Application.LocalUserAppDataPath & "\Settings\dictionaries.dbdyp")
        OpenPronounceablePreset(Application.LocalUserAppDataPath & "\Settings\pronounceable.pnp")
    End Sub
    Public Sub SaveToolbarsLayout()
        Dim vStream As Stream
        vStream = New FileStream(Application.LocalUserAppDataPath & "\Settings\toolbars.lay", FileMode.OpenOrCreate)
        vStream.Seek(0, SeekOrigin.Begin)
        tmMainToolbars.SaveAsBinary(vStream, True)
        vStream.Close()
    End Sub
    Public Sub OpenToolbarsLayout()
        Dim vStream As Stream = Nothing
        ' Any failure, such as a missing file, is ignored and the toolbars keep their current
        ' layout, and Finally closes the file whenever it was opened.
        Try
            vStream = New FileStream(Application.LocalUserAppDataPath & "\Settings\toolbars.lay", FileMode.Open)
            vStream.Seek(0, SeekOrigin.Begin)
            tmMainToolbars.LoadFromBinary(vStream)
        Catch ex As Exception

        Finally
            If vStream IsNot Nothing Then
                vStream.Close()
            End If
        End Try
    End Sub
    Public Sub SaveDockLayout()
        Dim strLayout As String = SandDockManager1.GetLayout
        ' A layout string of 230 characters or fewer is not written, which leaves any earlier
        ' docks.lay in place, and otherwise StreamWriter replaces the file's content.
        If Len(strLayout) > 230 Then
            Dim sw As New StreamWriter(Application.LocalUserAppDataPath & "\Settings\docks.lay")
            sw.Write(strLayout)
            sw.Close()
        End If
    End Sub
    Public Sub SaveToolbarLayout()

    End Sub
    Public Sub LoadToolbarLayout()

    End Sub
    Public Sub LoadDockLayout()
        ' A missing or unreadable layout is ignored, and the menu checks below are synced in every
        ' case.
        Try
            ' Using closes the file also when SetLayout throws on a stale or damaged layout.
            Using sr As New StreamReader(Application.LocalUserAppDataPath & "\Settings\docks.lay")
                If sr Is Nothing = False Then
                    SandDockManager1.SetLayout(sr.ReadToEnd)
                    sr.Close()
                End If
            End Using
        Catch

        End Try
        ' A pane counts as shown when its dock control has a Parent, so each pane's state button
        ' reflects what the restored layout actually displays.
        CType(tmMainToolbars.Tools("Password Options"), StateButtonTool).Checked = Not dcPasswordOptions.Parent Is Nothing
        CType(tmMainToolbars.Tools("Mask Options"), StateButtonTool).Checked = Not dcMaskOptions.Parent Is Nothing
        CType(tmMainToolbars.Tools("Username Options"), StateButtonTool).Checked = Not dcUsernameOptions.Parent Is Nothing
        CType(tmMainToolbars.Tools("Character Groups"), StateButtonTool).Checked = Not dcCharacterGroups.Parent Is Nothing
        CType(tmMainToolbars.Tools("Dictionaries"), StateButtonTool).Checked = Not dcDictionaries.Parent Is Nothing
        CType(tmMainToolbars.Tools("Pronounceable Options"), StateButtonTool).Checked = Not dcPronounceable.Parent Is Nothing
        CType(tmMainToolbars.Tools("Data-Bound Dictionaries"), StateButtonTool).Checked = Not dcDBDictionaries.Parent Is Nothing
        CType(tmMainToolbars.Tools("Output"), StateButtonTool).Checked = Not dcOutput.Parent Is Nothing
    End Sub
    Public Sub SaveLayouts()
        ' Toolbars are saved before docks, and each goes to its own file under Settings.
        SaveToolbarsLayout()
        SaveDockLayout()
    End Sub
    Public Sub LoadLayouts()
        ' With vSaveSGUI off nothing is restored, and the pane checks are not resynced here.
        If vSaveSGUI Then
            OpenToolbarsLayout()
            LoadDockLayout()
        End If
    End Sub
End Class
