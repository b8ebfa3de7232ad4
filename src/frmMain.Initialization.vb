' Sets up the main window at startup and creates password list documents. Initialize fills the
' engine's option objects with defaults, seeds and styles the mask and username-mask grids, binds
' property grids to the engine objects, and wires engine, toolbar and print events. It then
' restores saved settings and either opens a .pwl file named on the command line or creates and
' closes a blank document. frmMain_Paint finishes startup once, on the first paint, with the dock
' layout and startup dialogs. SetGenMode maps the Mode combo index to a generation mode and
' enables the matching dock panes. NewDocument builds an empty Password/Username table, and
' DoNewDocument turns it into a list entry, an undo history and a grid tab that share one index
' into vPasswordLists.
Imports System.IO

Imports DPGEngine
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.Resources
Imports System.Threading
Imports System.Data.SqlClient
Imports System.Runtime.Serialization.Formatters.Soap


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Variables "

    Friend WithEvents tmMainToolbars As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    ''' <summary>
    ''' Backing table for the gMasks grid; Initialize gives it its columns and sample rows.
    ''' </summary>
    Dim vMasksDataTable As DataTable
    ''' <summary>
    ''' Backing table for the gUMasks grid, filled the same way with one sample row.
    ''' </summary>
    Dim vUMasksDataTable As DataTable
    Friend WithEvents hp As System.Windows.Forms.HelpProvider
    Friend WithEvents dcPasswordOptions As TD.SandDock.DockControl
    Friend WithEvents dcMaskOptions As TD.SandDock.DockControl
    Friend WithEvents dcUsernameOptions As TD.SandDock.DockControl
    Friend WithEvents dcCharacterGroups As TD.SandDock.DockControl
    Friend WithEvents dcDictionaries As TD.SandDock.DockControl
    Friend WithEvents doclist As TD.SandDock.DocumentContainer

    ''' <summary>
    ''' Starts False so that frmMain_Paint runs its startup steps on the first paint only.
    ''' </summary>
    Private vfrmLoaded As Boolean
    ''' <summary>
    ''' Set True on entry to DoNewDocument and back to False once the new tab is added and active.
    ''' </summary>
    Private vCreatingDocument As Boolean
#End Region

#Region " Initialization Methods "
    Sub Initialize()
        With vEngine.PasswordOptions
            ' Min and Max are both 8, so generated passwords default to a fixed length of 8.
            .PasswordLength.Min = 8
            .PasswordLength.Max = 8
            .CharacterTypeApproximation = PasswordOptions.CharacterTypeApproximationValues.AllAbsolutely
            .GroupOrder = "(luns)"
        End With

        ' With As New in a multi-variable Dim, each of the four names gets its own CharacterGroup
        ' instance, so the With blocks below configure separate objects.
        Dim vNumbers, vLowerCase, vUpperCase, vSpecial As New CharacterGroup

        With vNumbers
            .Name = "Numbers"
            ' Letters get density 10, numbers 6 and special characters 0. These values only seed
            ' the engine and can be changed later in pgvCharacterGroups.
            .Density = 6
        End With
        With vLowerCase
            .Name = "LowerCase"
            .Density = 10
        End With
        With vUpperCase
            .Name = "UpperCase"
            .Density = 10
        End With
        With vSpecial
            .Name = "Special"
            .Density = 0
        End With
        ' Custom groups start as an empty collection rather than Nothing, so later code can add to
        ' it without a null check.
        Dim vCustomGroupsCollection As New CustomGroupsCollection()

        With vEngine.CharacterGroups
            .LowerCase = vLowerCase
            .UpperCase = vUpperCase
            .Numbers = vNumbers
            .Special = vSpecial
            .CustomGroups = vCustomGroupsCollection
        End With

        With vEngine.PronounceableOptions
            ' Note that "y" is in Vowels and not in Consonants.
            .Consonants = "bcdfghjklmnpqrstvwxz"
            .DoubleConsonants = "clmnpst"
            .Vowels = "aeiouy"
            .Numbers = "0123456789"
            .NumbersCount = 2
            .NumbersPosition = Pronounceable.eNumbersPosition.Mix
            .LetterCaseMask = "A"
        End With

        SetStartupStatus("Loading Dictionaries...")

        ' Each built-in dictionary path is built from Application.StartupPath, so the .dic files
        ' are looked up in a Dictionaries folder beside the executable, whatever the working
        ' directory.
        Dim vDefaultDictionary As New Dictionary("Default", Application.StartupPath & "\Dictionaries\default.dic", 1, 100, "")
        Dim vGivenNamesDictionary As New Dictionary("Given Names", Application.StartupPath & "\Dictionaries\gnames.dic", 1, 100, "")
        Dim vFamilyNamesDictionary As New Dictionary("Family Names", Application.StartupPath & "\Dictionaries\fnames.dic", 1, 100, "")
        Dim vMovieCharactersDictionary As New Dictionary("Movie Characters", Application.StartupPath & "\Dictionaries\moviecharacters.dic", 1, 100, "")
        Dim vCustomDictionariesCollection As New CustomDictionariesCollection()

        vEngine.Dictionaries.DefaultDictionary = vDefaultDictionary
        vEngine.Dictionaries.GivenNamesDictionary = vGivenNamesDictionary
        vEngine.Dictionaries.FamilyNamesDictionary = vFamilyNamesDictionary
        vEngine.Dictionaries.MovieCharactersDictionary = vMovieCharactersDictionary
        vEngine.Dictionaries.CustomDictionaries = vCustomDictionariesCollection

        SetStartupStatus("Loading Masks...")

        With vMasksDataTable
            .TableName = "MasksTable"
            ' Columns are added unnamed and then named by index, so the order matters: the
            ' Rows.Add arrays below supply Name first and Mask second.
            .Columns.Add()
            With .Columns(0)
                .Caption = "Name"
                .ColumnName = "Name"
                .DataType = GetType(String)
            End With
            .Columns.Add()
            With .Columns(1)
                .Caption = "Mask"
                .ColumnName = "Mask"
                .DataType = GetType(String)
            End With
            ' Seeds the list with sample masks that the user can pick from.
            .Rows.Add(New String() {"Phone number", "[+1 (]nnn[) ]nnn[-]nn[-]nn"})
            .Rows.Add(New String() {"Simple with word", "A[-]unn"})
            .Rows.Add(New String() {"Random length", "n[-]{u;2,5}"})
            .Rows.Add(New String() {"Random distribution", "(lun)"})
            .Rows.Add(New String() {"Either AxxxB or BxxxA scenario", "<1;u;n>[-]A[-]<1>"})
            .Rows.Add(New String() {"Random length and random distribution", "(lu{n;1,4})"})
            .Rows.Add(New String() {"Advanced combination", "<1;u;n;l>[-](All)[-]{n;1,3}<1>uu<1>"})
            .Rows.Add(New String() {"Advanced combination 2", "<1;u[*](ln);nnnun;l{n,1,5}>[-](All)[-]{n;1,3}<1>uu<1>"})
        End With

        With gMasks

            ' The grid's font is saved before it is switched to Arial 8 so the header row and the
            ' Name column's edit box keep the original font.
            Dim vOriginalFont As System.Drawing.Font = .Font
            .Font = New System.Drawing.Font("Arial", 8.0!)

            .CaptionVisible = False
            .BackgroundColor = System.Drawing.Color.FromArgb(CType(236, Byte), CType(233, Byte), CType(216, Byte))
            .AllowDrop = False
            .ReadOnly = True

            .TableStyles.Add(New System.Windows.Forms.DataGridTableStyle)
            ' A DataGrid table style applies only when its MappingName equals the bound table's
            ' TableName, so this must stay "MasksTable" to match the name set above.
            .TableStyles(0).MappingName = "MasksTable"

            .TableStyles(0).PreferredColumnWidth = 220
            .TableStyles(0).RowHeadersVisible = True
            .TableStyles(0).HeaderFont = vOriginalFont
            .TableStyles(0).AllowSorting = False

            Dim vTS1 As New System.Windows.Forms.DataGridTextBoxColumn
            With vTS1
                .MappingName = "Name"
                .HeaderText = "Name"
                .NullText = ""
                .TextBox.Font = vOriginalFont
            End With
            .TableStyles(0).GridColumnStyles.Add(vTS1)

            Dim vTS2 As New System.Windows.Forms.DataGridTextBoxColumn
            With vTS2
                .MappingName = "Mask"
                .HeaderText = "Mask"
                .NullText = ""
            End With

            .TableStyles(0).GridColumnStyles.Add(vTS2)
            .TableStyles(0).ReadOnly = True

            ' Binding happens after the style is added, so the grid shows the two styled columns
            ' from the start.
            .DataSource = vMasksDataTable
        End With

        ' The handler is attached to the table read back from DataSource, which is
        ' vMasksDataTable, so edits to any mask cell reach MaskColumnChanged.
        AddHandler CType(gMasks.DataSource, DataTable).ColumnChanged, AddressOf MaskColumnChanged

        ' Rows changed in the engine's Output table are passed to GUIFunctions.OutputRowChanged.
        AddHandler vEngine.Output.RowChanged, AddressOf GUIFunctions.OutputRowChanged

        With vUMasksDataTable
            .TableName = "UMasksTable"
            .Columns.Add()
            With .Columns(0)
                .Caption = "Name"
                .ColumnName = "Name"
                .DataType = GetType(String)
            End With
            .Columns.Add()
            With .Columns(1)
                .Caption = "Mask"
                .ColumnName = "Mask"
                .DataType = GetType(String)
            End With
            .Rows.Add(New String() {"Sample Username", "Ann"})
        End With

        ' Same styling as gMasks; the mapping name "UMasksTable" must match the TableName set
        ' above for the style to apply.
        With gUMasks

            Dim vOriginalFont As System.Drawing.Font = .Font
            .Font = New System.Drawing.Font("Arial", 8.0!)

            .CaptionVisible = False
            .BackgroundColor = System.Drawing.Color.FromArgb(CType(236, Byte), CType(233, Byte), CType(216, Byte))
            .AllowDrop = False
            .ReadOnly = True

            .TableStyles.Add(New System.Windows.Forms.DataGridTableStyle)
            .TableStyles(0).MappingName = "UMasksTable"

            .TableStyles(0).PreferredColumnWidth = 220
            .TableStyles(0).RowHeadersVisible = True
            .TableStyles(0).HeaderFont = vOriginalFont
            .TableStyles(0).AllowSorting = False

            Dim vTS1 As New System.Windows.Forms.DataGridTextBoxColumn
            With vTS1
                .MappingName = "Name"
                .HeaderText = "Name"
                .NullText = ""
                .TextBox.Font = vOriginalFont
            End With
            .TableStyles(0).GridColumnStyles.Add(vTS1)

            Dim vTS2 As New System.Windows.Forms.DataGridTextBoxColumn
            With vTS2
                .MappingName = "Mask"
                .HeaderText = "Mask"
                .NullText = ""
            End With

            .TableStyles(0).GridColumnStyles.Add(vTS2)
            .TableStyles(0).ReadOnly = True

            .DataSource = vUMasksDataTable
        End With

        AddHandler CType(gUMasks.DataSource, DataTable).ColumnChanged, AddressOf UMaskColumnChanged

        SetStartupStatus("Loading Presets...")
        ' Presets are loaded only when vSaveSPresets is set.
        If vSaveSPresets Then LoadPresets()

        SetStartupStatus("Loading Interface Objects...")
        ' A PropertyGrid edits its SelectedObject directly, so changes made in these grids go
        ' straight into the engine's option objects.
        pgvPasswordOptions.SelectedObject = vEngine.PasswordOptions
        pgvPasswordOptions.HelpVisible = True
        pgvPasswordOptions.PropertySort = PropertySort.CategorizedAlphabetical

        pgvCharacterGroups.SelectedObject = vEngine.CharacterGroups
        pgvCharacterGroups.HelpVisible = True
        pgvCharacterGroups.PropertySort = PropertySort.CategorizedAlphabetical

        pgvDictionaries.SelectedObject = vEngine.Dictionaries
        pgvDictionaries.HelpVisible = True
        pgvDictionaries.PropertySort = PropertySort.CategorizedAlphabetical

        pgvDBDictionaries.SelectedObject = vEngine.DBDictionaries
        pgvDBDictionaries.HelpVisible = True
        pgvDBDictionaries.PropertySort = PropertySort.CategorizedAlphabetical

        pgvPronounceable.SelectedObject = vEngine.PronounceableOptions
        pgvPronounceable.HelpVisible = True
        pgvPronounceable.PropertySort = PropertySort.CategorizedAlphabetical

        Dim vCurrentUndoList As UndoRedoList

        ' The popup tool is given vUndoList, then its Control is read back as an UndoRedoList so
        ' SelectionComplete can be hooked. vCurrentUndoList is reused for the Redo list below.
        CType(tmMainToolbars.Tools("Undo"), Infragistics.Win.UltraWinToolbars.PopupControlContainerTool).Control = vUndoList
        vCurrentUndoList = CType(tmMainToolbars.Tools("Undo"), Infragistics.Win.UltraWinToolbars.PopupControlContainerTool).Control
        AddHandler vCurrentUndoList.SelectionComplete, AddressOf UndoListClick

        CType(tmMainToolbars.Tools("Redo"), Infragistics.Win.UltraWinToolbars.PopupControlContainerTool).Control = vRedoList
        vCurrentUndoList = CType(tmMainToolbars.Tools("Redo"), Infragistics.Win.UltraWinToolbars.PopupControlContainerTool).Control
        AddHandler vCurrentUndoList.SelectionComplete, AddressOf RedoListClick

        ' Printing goes through vPrintDocument, whose pages are drawn by PrintDocumentPrintPage.
        AddHandler vPrintDocument.PrintPage, AddressOf PrintDocumentPrintPage

        AddHandler vEngine.ErrorOccured, AddressOf EngineErrorOccured
        AddHandler vEngine.WarningCreated, AddressOf EngineWarningCreated


        Dim vMode As Infragistics.Win.UltraWinToolbars.ComboBoxTool = tmMainToolbars.Tools("Mode")
        ' Index 0 is the entry that SetGenMode maps to GenMode.Password, so the form starts in
        ' password mode.
        vMode.SelectedIndex = 0

        hp.HelpNamespace = Application.StartupPath & "\pg2005.chm"
        tmMainToolbars.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.OfficeXP
        tmMainToolbars.SupportThemes = True
        tmMainToolbars.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.True
        tmMainToolbars.Appearance.ImageAlpha = Infragistics.Win.Alpha.Default
        tmMainToolbars.AlphaBlendMode = Infragistics.Win.AlphaBlendMode.Optimized

        ' All three property-grid popup menus share one handler, which syncs their description
        ' toggles just before a menu opens.
        AddHandler CType(tmMainToolbars.Tools("cmPO"), Infragistics.Win.UltraWinToolbars.PopupMenuTool).BeforeToolActivate, AddressOf PropertyGridMenu_BeforeToolActivate
        AddHandler CType(tmMainToolbars.Tools("cmCG"), Infragistics.Win.UltraWinToolbars.PopupMenuTool).BeforeToolActivate, AddressOf PropertyGridMenu_BeforeToolActivate
        AddHandler CType(tmMainToolbars.Tools("cmD"), Infragistics.Win.UltraWinToolbars.PopupMenuTool).BeforeToolActivate, AddressOf PropertyGridMenu_BeforeToolActivate

        AddHandler vEngine.PasswordGenerated, AddressOf PasswordGeneratedH
        AddHandler vEngine.UsernameGenerated, AddressOf UsernameGeneratedH

        IsGenerating(False)

        StatusBar.Panels(0).Text = "Initializing..."

        Render()

        SetStartupStatus("Applying User Settings...")

        LoadMiscSettings()
        OpenToolbarsLayout()


        ' This is read after LoadMiscSettings and OpenToolbarsLayout, so the quantity and the
        ' username toggle reflect the restored toolbar rather than the designer defaults.
        vPasswordsQuantity = CType(CType(tmMainToolbars.Tools("Quantity"), Infragistics.Win.UltraWinToolbars.ComboBoxTool), Infragistics.Win.UltraWinToolbars.TextBoxTool).Text
        vUsernames = CType(tmMainToolbars.Tools("Generate Usernames"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked

        Dim vCmdLn As String

        ' Quotes are stripped so a quoted path such as "C:\My Lists\a.pwl" reaches DoOpen as C:\My
        ' Lists\a.pwl.
        vCmdLn = Replace(Command(), ControlChars.Quote, "")

        ' InStr returns 0 when ".pwl" appears nowhere in the command line, including when the line
        ' is empty. In that case a blank document is created and closed at once.
        If InStr(vCmdLn, ".pwl") = 0 Then
            NewDocument()
            CloseCurrentDocument()
        Else
            DoOpen(vCmdLn)
            ' A list that cannot be read leaves none: the start goes on as with no file given.
            If vPasswordLists.Count = 0 Then NewDocument() : CloseCurrentDocument()
        End If

        ' These steps come after a document exists, either opened or created and closed, so they
        ' see the final list state.
        ShowCombinations()
        MiniDeleteState()

        doclist.Select()
        ' vAppInitialized is set only after the document step, just before ButtonsState runs and
        ' the status changes to Ready.
        vAppInitialized = True
        ButtonsState()
        StatusBar.Panels(0).Text = "Ready"

    End Sub
    ''' <summary>
    ''' Shows an error balloon only when vErrors is set. Only the DBDictionaries source is mapped to
    ''' an anchor control, the second child control of pgvDBDictionaries. tETip is then enabled.
    ''' </summary>
    Private Sub EngineErrorOccured(ByVal vEx As Exception, ByVal vSource As Engine.EWSources)

        If vErrors Then

            Dim vControl As Control

            Select Case vSource
                Case Engine.EWSources.DBDictionaries : vControl = pgvDBDictionaries.Controls(1)
            End Select
            ShowTip(ToolTipEx.TooltipIcon.Error, "Error Has Occured!", vEx.Message, Password_Generator.ToolTipEx.MessageTip.BalloonAlignment.BottomRight, False, vControl, New Point(0, 0))
            tETip.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Shows a warning balloon only when vWarnings is set. The balloon is anchored to the second
    ''' child control of the property grid that matches the source: PasswordOptions, CharacterGroups
    ''' or Pronounceable.
    ''' </summary>
    Private Sub EngineWarningCreated(ByVal vTitle As String, ByVal vDesc As String, ByVal vSource As Engine.EWSources)

        If vWarnings Then

            Dim vControl As Control

            Select Case vSource
                Case Engine.EWSources.PasswordOptions : vControl = pgvPasswordOptions.Controls(1)
                Case Engine.EWSources.CharacterGroups : vControl = pgvCharacterGroups.Controls(1)
                Case Engine.EWSources.Pronounceable : vControl = pgvPronounceable.Controls(1)
            End Select
            ShowTip(ToolTipEx.TooltipIcon.Warning, vTitle, vDesc, Password_Generator.ToolTipEx.MessageTip.BalloonAlignment.BottomRight, False, vControl, New Point(0, 0))
            tETip.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Before one of the cmPO, cmCG or cmD menus opens, sets the three description toggle buttons
    ''' to the current HelpVisible state of their property grids, so the checks match even if help
    ''' was toggled elsewhere.
    ''' </summary>
    Private Sub PropertyGridMenu_BeforeToolActivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.CancelableToolEventArgs)
        CType(tmMainToolbars.Tools("poDescription"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = pgvPasswordOptions.HelpVisible
        CType(tmMainToolbars.Tools("cgDescription"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = pgvCharacterGroups.HelpVisible
        CType(tmMainToolbars.Tools("dDescription"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = pgvDictionaries.HelpVisible
    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub frmMain_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The flag is set before the dialogs are shown. ShowDialog runs its own message loop, and
        ' the Paint events that fire while a dialog is open would otherwise repeat this block.
        If vfrmLoaded = False Then

            SetWindow()


            vfrmLoaded = True
            LoadDockLayout()
            LoadActiveMaskSettings()


            vfrmTrial.ShowDialog()


            ' The update check runs at this point only when the startup tips dialog is not shown.
            If vShowTips = True Then
                vfrmStartUp.ShowDialog()
            Else
                CheckForUpdatesAtStart()
            End If


        End If
    End Sub

    ''' <summary>
    ''' With SetVar True, reads the Mode combo (0 Password, 1 Mask, 2 Pronounceable) and sets both
    ''' vGenMode and the engine's mode. With SetVar False, it only reapplies pane states from the
    ''' current vGenMode and vUsernames. An index outside 0 to 2 leaves the mode unchanged.
    ''' </summary>
    Private Sub SetGenMode(Optional ByVal SetVar As Boolean = True)

        If SetVar = True Then
            Select Case CType(tmMainToolbars.Tools("Mode"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).SelectedIndex
                Case 0
                    vGenMode = GenMode.Password
                    vEngine.GenerationMode = Engine.GenMode.Password
                Case 1
                    vGenMode = GenMode.Mask
                    vEngine.GenerationMode = Engine.GenMode.Mask
                Case 2
                    vGenMode = GenMode.Pronounceable
                    vEngine.GenerationMode = Engine.GenMode.Pronounceable
            End Select
        End If

        dcPasswordOptions.Enabled = (vGenMode = GenMode.Password)
        dcMaskOptions.Enabled = (vGenMode = GenMode.Mask)
        dcUsernameOptions.Enabled = (vUsernames = True)
        ' Dictionaries are needed for mask generation or username generation. For example,
        ' password mode with usernames on still enables the dictionary panes. DB dictionaries
        ' follow the same state.
        dcDictionaries.Enabled = (vGenMode = GenMode.Mask) Or vUsernames = True
        dcDBDictionaries.Enabled = dcDictionaries.Enabled
        dcPronounceable.Enabled = (vGenMode = GenMode.Pronounceable)
        dcCharacterGroups.Enabled = True

        ' The grids are refreshed so their displayed values match the engine objects after a mode
        ' change.
        pgvPasswordOptions.Refresh()
        pgvCharacterGroups.Refresh()
        pgvDictionaries.Refresh()
        pgvDBDictionaries.Refresh()
        pgvPronounceable.Refresh()

        ' Panes are brought forward only when vActivateDockers is set. In mask mode dcDictionaries
        ' is activated last.
        If vActivateDockers = True Then
            Select Case vGenMode
                Case Password_Generator.GenMode.Password
                    dcPasswordOptions.Activate()
                    dcCharacterGroups.Activate()
                Case Password_Generator.GenMode.Mask
                    dcMaskOptions.Activate()
                    dcCharacterGroups.Activate()
                    dcDBDictionaries.Activate()
                    dcDictionaries.Activate()
                Case Password_Generator.GenMode.Pronounceable
                    dcPronounceable.Activate()
            End Select
        End If

    End Sub

    Sub PasswordPolicyWizard()

    End Sub

#End Region

#Region " Password List Recent Record Handling "

    ''' <summary>
    ''' Only open entries count. A list that was closed keeps its SavePath in vPasswordLists but
    ''' does not block reopening the same file. The comparison is exact, so paths that differ only
    ''' in case or form are treated as different.
    ''' </summary>
    Private Function IsAlreadyOpened(ByVal SavePath As String) As Boolean

        For i = 0 To vPasswordLists.Count - 1
            If vPasswordLists(i).SavePath = SavePath And vPasswordLists(i).IsClosed = False Then Return True
        Next

        Return False

    End Function
    ''' <summary>
    ''' Adds a list entry to vPasswordLists, then builds its grid and tab. The entry's index,
    ''' vCurrentDocument, links the list item, its menu item and the tab's Tag. An empty SavePath
    ''' means an untitled document, and a non-empty one is first checked against open lists.
    ''' </summary>
    Private Sub DoNewDocument(ByVal SavePath As String, ByVal dTable As DataTable)

        vCreatingDocument = True

        If SavePath <> "" Then
            If IsAlreadyOpened(SavePath) Then
                MsgBox("File " & SavePath & " is already opened!", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End If

        ' vNewDocuments counts every document created, closed ones included, and entries are
        ' appended, so vNewDocuments - 1 is the new entry's index. For example, the first document
        ' gives vNewDocuments 1, index 0 and the name "Password List 0".
        vNewDocuments += 1
        vCurrentDocument = vNewDocuments - 1

        Dim vDocument As TD.SandDock.DockControl

        ' The undo history and the list each get their own copy of the table, so edits in the grid
        ' do not change the undo history's starting table.
        Dim vUndoActions As New UndoActions(dTable.Copy())

        Dim vPasswordList As New PasswordList()
        With vPasswordList
            .DataTable = dTable.Copy()
            .Modified = False
            .UndoActions = vUndoActions
            ' A fresh document starts unmodified, with its saved position at undo position 0.
            .DocumentSavedUndoPosition = 0
            ' & binds looser than -, so this is "Password List " & (vNewDocuments - 1).
            .DocumentName = "Password List " & vNewDocuments - 1
            .SavePath = SavePath
            .IsClosed = False
        End With
        vPasswordLists.Add(vPasswordList)

        ' The handler is attached to the list's own table copy, the same table the grid binds to
        ' below, so cell edits in the grid raise DataTableColumnChanged.
        AddHandler vPasswordLists(vCurrentDocument).DataTable.ColumnChanged, AddressOf DataTableColumnChanged
        AddHandler vPasswordLists(vCurrentDocument).ModifiedChanged, AddressOf DocumentModified

        ' The returned key is kept on the entry so its document menu item can be found again.
        vPasswordLists(vCurrentDocument).MenuItemKey = AddDocumentMenuItem(vCurrentDocument)

        Dim dataGrid As DataGridEx

        Dim vOriginalFont As System.Drawing.Font


        dataGrid = New DataGridEx
        With dataGrid

            vOriginalFont = .Font
            ' The grid body uses Courier New; the saved original font is used for the header row.
            .Font = New System.Drawing.Font("Courier New", 9.0!)

            .CaptionVisible = False
            .BackgroundColor = System.Drawing.Color.FromArgb(CType(236, Byte), CType(233, Byte), CType(216, Byte))

            .DataSource = vPasswordLists(vCurrentDocument).DataTable
            .AllowDrop = True


            .TableStyles.Add(New System.Windows.Forms.DataGridTableStyle)
            ' "MainTable" must match the TableName set in NewDocument, or the Password/Username
            ' column styles are not applied.
            .TableStyles(0).MappingName = "MainTable"

            .TableStyles(0).PreferredColumnWidth = 150
            .TableStyles(0).RowHeadersVisible = True
            .TableStyles(0).HeaderFont = vOriginalFont
            .TableStyles(0).AllowSorting = False
            .AllowSorting = False

            Dim vTS1 As New System.Windows.Forms.DataGridTextBoxColumn
            With vTS1
                .MappingName = "Password"
                .HeaderText = "Password"
                .NullText = ""
            End With
            .TableStyles(0).GridColumnStyles.Add(vTS1)
            Dim vTS2 As New System.Windows.Forms.DataGridTextBoxColumn
            With vTS2
                .MappingName = "Username"
                .HeaderText = "Username"
                .NullText = ""
            End With
            .TableStyles(0).GridColumnStyles.Add(vTS2)
        End With

        ' Gives every document grid the toolbar manager's "Context" popup as its right-click menu.
        tmMainToolbars.SetContextMenuUltra(dataGrid, "Context")

        AddHandler dataGrid.CurrentCellChanged, AddressOf GridCurrentCellChanged
        AddHandler dataGrid.MouseDown, AddressOf GridMouseDown
        AddHandler dataGrid.MouseUp, AddressOf GridMouseUp
        AddHandler dataGrid.MouseMove, AddressOf GridMouseMove

        ' An untitled tab is named "Password List n", the same as its DocumentName, and only the
        ' MRU menu is refreshed. A saved file's tab shows its path, and the path is added to the
        ' MRU list.
        If SavePath = "" Then
            vDocument = New TD.SandDock.DockControl(dataGrid, "Password List " & vNewDocuments - 1)
            MRUs()
        Else
            vDocument = New TD.SandDock.DockControl(dataGrid, SavePath)
            AddMRU(SavePath)
        End If
        ' The tab's Tag holds the index into vPasswordLists, linking the tab back to its list
        ' entry.
        vDocument.Tag = vCurrentDocument

        doclist.AddDocument(vDocument)
        ' The document just added is last in Documents, so this makes the new tab the active one.
        doclist.ActiveDocument = doclist.Documents(doclist.Documents.Length - 1)

        vCreatingDocument = False
    End Sub
    ''' <summary>
    ''' Builds an empty two-column table and passes a copy of it to DoNewDocument with no save path.
    ''' The table name and column names must match the mapping names that DoNewDocument's grid style
    ''' uses.
    ''' </summary>
    Public Sub NewDocument()
        Dim dTable As New DataTable()
        With dTable
            .TableName = "MainTable"
            .Columns.Add()
            With .Columns(0)
                .Caption = "Password"
                .ColumnName = "Password"
                .DataType = GetType(String)
            End With
            .Columns.Add()
            With .Columns(1)
                .Caption = "Username"
                .ColumnName = "Username"
                .DataType = GetType(String)
            End With
        End With
        DoNewDocument("", dTable.Copy())
    End Sub

#End Region

End Class
