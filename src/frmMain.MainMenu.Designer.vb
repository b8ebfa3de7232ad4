Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Dim optionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("SortBy")
        Dim optionSet2 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("InsertionMode")
        Dim optionSet3 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Mode")
        Dim optionSet4 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Mode2")
        Dim optionSet5 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("Windows")
        Dim ultraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Standard")
        Dim appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim buttonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim buttonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open")
        Dim buttonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim buttonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save All")
        Dim buttonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim buttonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print Preview")
        Dim buttonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cut")
        Dim buttonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Copy")
        Dim buttonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Paste")
        Dim buttonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim popupControlContainerTool1 As Infragistics.Win.UltraWinToolbars.PopupControlContainerTool = New Infragistics.Win.UltraWinToolbars.PopupControlContainerTool("Undo")
        Dim popupControlContainerTool2 As Infragistics.Win.UltraWinToolbars.PopupControlContainerTool = New Infragistics.Win.UltraWinToolbars.PopupControlContainerTool("Redo")
        Dim buttonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move Up")
        Dim buttonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move Down")
        Dim buttonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Sort Ascending")
        Dim buttonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Sort Descending")
        Dim popupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Sort By")
        Dim ultraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Generate")
        Dim appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim buttonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Generate")
        Dim buttonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Stop")
        Dim comboBoxTool1 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("Quantity")
        Dim comboBoxTool2 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("Mode")
        Dim popupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Insertion Mode")
        Dim stateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Generate Usernames", "")
        Dim ultraToolbar3 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Main Menu")
        Dim appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim popupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mFile")
        Dim popupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("MenuItem16")
        Dim popupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("MenuItem37")
        Dim popupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mGenerate")
        Dim popupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("MenuItem50")
        Dim popupMenuTool8 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mWindow")
        Dim popupMenuTool9 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("MenuItem69")
        Dim popupMenuTool10 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Context")
        Dim popupMenuTool11 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("cmPO")
        Dim popupMenuTool12 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("cmCG")
        Dim popupMenuTool13 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("cmD")
        Dim popupMenuTool14 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("cmDBD")
        Dim popupMenuTool15 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("cmPN")
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mFile = New System.Windows.Forms.MenuItem
        Me.fNew = New System.Windows.Forms.MenuItem
        Me.fOpen = New System.Windows.Forms.MenuItem
        Me.fClose = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.fSave = New System.Windows.Forms.MenuItem
        Me.fSaveas = New System.Windows.Forms.MenuItem
        Me.fSaveAll = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.fExport = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.fPageSetup = New System.Windows.Forms.MenuItem
        Me.fPrintPreview = New System.Windows.Forms.MenuItem
        Me.fPrint = New System.Windows.Forms.MenuItem
        Me.fMRUSeparator = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.fExit = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.eUndo = New System.Windows.Forms.MenuItem
        Me.eRedo = New System.Windows.Forms.MenuItem
        Me.MenuItem19 = New System.Windows.Forms.MenuItem
        Me.eCut = New System.Windows.Forms.MenuItem
        Me.eCopy = New System.Windows.Forms.MenuItem
        Me.ePaste = New System.Windows.Forms.MenuItem
        Me.eDelete = New System.Windows.Forms.MenuItem
        Me.MenuItem24 = New System.Windows.Forms.MenuItem
        Me.eSelectAll = New System.Windows.Forms.MenuItem
        Me.eInvertSelection = New System.Windows.Forms.MenuItem
        Me.MenuItem27 = New System.Windows.Forms.MenuItem
        Me.eMoveUp = New System.Windows.Forms.MenuItem
        Me.eMoveDown = New System.Windows.Forms.MenuItem
        Me.MenuItem37 = New System.Windows.Forms.MenuItem
        Me.vSort = New System.Windows.Forms.MenuItem
        Me.vSortAscending = New System.Windows.Forms.MenuItem
        Me.VSortDescending = New System.Windows.Forms.MenuItem
        Me.vSortBy = New System.Windows.Forms.MenuItem
        Me.vSBPassword = New System.Windows.Forms.MenuItem
        Me.vSBUsername = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuItem39 = New System.Windows.Forms.MenuItem
        Me.vToolbarsStandard = New System.Windows.Forms.MenuItem
        Me.vToolbarsGenerate = New System.Windows.Forms.MenuItem
        Me.MenuItem43 = New System.Windows.Forms.MenuItem
        Me.vDockersPasswordOptions = New System.Windows.Forms.MenuItem
        Me.vDockersMaskOptions = New System.Windows.Forms.MenuItem
        Me.vDockersUsernameOptions = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.vDockersCharacterGroups = New System.Windows.Forms.MenuItem
        Me.vDockersDictionaries = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.vDockersInformation = New System.Windows.Forms.MenuItem
        Me.vDockersOutput = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.vStatusBar = New System.Windows.Forms.MenuItem
        Me.mGenerate = New System.Windows.Forms.MenuItem
        Me.gGenerate = New System.Windows.Forms.MenuItem
        Me.gMode = New System.Windows.Forms.MenuItem
        Me.gModePassword = New System.Windows.Forms.MenuItem
        Me.gModeMask = New System.Windows.Forms.MenuItem
        Me.gInsertionMode = New System.Windows.Forms.MenuItem
        Me.gIMOverwriteAll = New System.Windows.Forms.MenuItem
        Me.gIMOverwriteSelected = New System.Windows.Forms.MenuItem
        Me.gIMInsert = New System.Windows.Forms.MenuItem
        Me.gIMAppend = New System.Windows.Forms.MenuItem
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.gGUsernames = New System.Windows.Forms.MenuItem
        Me.MenuItem50 = New System.Windows.Forms.MenuItem
        Me.tOptions = New System.Windows.Forms.MenuItem
        Me.mWindow = New System.Windows.Forms.MenuItem
        Me.wAutoHideAll = New System.Windows.Forms.MenuItem
        Me.wHorizontalLayout = New System.Windows.Forms.MenuItem
        Me.wVerticalLayout = New System.Windows.Forms.MenuItem
        Me.wCloseAllDocuments = New System.Windows.Forms.MenuItem
        Me.MenuItem67 = New System.Windows.Forms.MenuItem
        Me.MenuItem69 = New System.Windows.Forms.MenuItem
        Me.MenuItem70 = New System.Windows.Forms.MenuItem
        Me.MenuItem71 = New System.Windows.Forms.MenuItem
        Me.MenuItem72 = New System.Windows.Forms.MenuItem
        Me.MenuItem73 = New System.Windows.Forms.MenuItem
        Me.MenuItem74 = New System.Windows.Forms.MenuItem
        Me.MenuItem78 = New System.Windows.Forms.MenuItem
        Me.MenuItem77 = New System.Windows.Forms.MenuItem
        Me.MenuItem83 = New System.Windows.Forms.MenuItem
        Me.MenuItem79 = New System.Windows.Forms.MenuItem
        Me.MenuItem80 = New System.Windows.Forms.MenuItem
        Me.MenuItem81 = New System.Windows.Forms.MenuItem
        Me.MenuItem82 = New System.Windows.Forms.MenuItem
        Me.MenuItem84 = New System.Windows.Forms.MenuItem
        Me.MenuItem75 = New System.Windows.Forms.MenuItem
        Me.MenuItem85 = New System.Windows.Forms.MenuItem
        Me.MenuItem86 = New System.Windows.Forms.MenuItem
        Me.MenuItem76 = New System.Windows.Forms.MenuItem
        Me.IL_Toolbar = New System.Windows.Forms.ImageList(Me.components)
        Me.pgvdReset = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.pgvdDescription = New System.Windows.Forms.MenuItem
        Me.pgvcReset = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.pgvcDescription = New System.Windows.Forms.MenuItem
        Me.pgvpReset = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.pgvpDescription = New System.Windows.Forms.MenuItem
        Me.mnuRegenerate = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.mnuCut = New System.Windows.Forms.MenuItem
        Me.mnuCopy = New System.Windows.Forms.MenuItem
        Me.mnuPaste = New System.Windows.Forms.MenuItem
        Me.mnuDelete = New System.Windows.Forms.MenuItem
        Me.MenuItem20 = New System.Windows.Forms.MenuItem
        Me.mnuSelectAll = New System.Windows.Forms.MenuItem
        Me.IL_MiniToolbars = New System.Windows.Forms.ImageList(Me.components)
        Me.cmpgvc = New System.Windows.Forms.ContextMenu
        Me.cmpgvd = New System.Windows.Forms.ContextMenu
        Me.cmpgvp = New System.Windows.Forms.ContextMenu
        Me.tmMainToolbars = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.pgvPasswordOptions = New System.Windows.Forms.PropertyGrid
        Me.pgvCharacterGroups = New System.Windows.Forms.PropertyGrid
        Me.pgvDictionaries = New System.Windows.Forms.PropertyGrid
        Me.pgvDBDictionaries = New System.Windows.Forms.PropertyGrid
        Me.pgvPronounceable = New System.Windows.Forms.PropertyGrid
        Me._frmMain_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMain_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMain_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMain_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.hp = New System.Windows.Forms.HelpProvider
        Me.dcPasswordOptions = New TD.SandDock.DockControl
        Me._dcPasswordOptions_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UTMPasswordOptions = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._dcPasswordOptions_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._dcPasswordOptions_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._dcPasswordOptions_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.dcMaskOptions = New TD.SandDock.DockControl
        Me.gMasks = New System.Windows.Forms.DataGrid
        Me._dcMaskOptions_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UTMMaskOptions = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._dcMaskOptions_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._dcMaskOptions_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._dcMaskOptions_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.dcUsernameOptions = New TD.SandDock.DockControl
        Me.gUMasks = New System.Windows.Forms.DataGrid
        Me._dcUsernameOptions_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UTMUsernameOptions = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._dcUsernameOptions_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._dcUsernameOptions_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._dcUsernameOptions_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.dcCharacterGroups = New TD.SandDock.DockControl
        Me._dcCharacterGroups_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UTMCharacterGroups = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._dcCharacterGroups_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._dcCharacterGroups_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._dcCharacterGroups_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.dcDictionaries = New TD.SandDock.DockControl
        Me._dcDictionaries_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UTMDictionaries = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._dcDictionaries_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._dcDictionaries_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._dcDictionaries_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.dcOutput = New TD.SandDock.DockControl
        Me.lOutput = New System.Windows.Forms.ListView
        Me.cTime = New System.Windows.Forms.ColumnHeader
        Me.cEvent = New System.Windows.Forms.ColumnHeader
        Me.doclist = New TD.SandDock.DocumentContainer
        Me.dcDBDictionaries = New TD.SandDock.DockControl
        Me._dcDBDictionaries_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UTMDBDictionaries = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._dcDBDictionaries_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._dcDBDictionaries_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._dcDBDictionaries_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.cmc = New System.Windows.Forms.ContextMenu
        Me.SandDockManager1 = New TD.SandDock.SandDockManager
        Me.leftSandDock = New TD.SandDock.DockContainer
        Me.dcPronounceable = New TD.SandDock.DockControl
        Me._dcPronounceable_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UTMPronounceable = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._dcPronounceable_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._dcPronounceable_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._dcPronounceable_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.rightSandDock = New TD.SandDock.DockContainer
        Me.bottomSandDock = New TD.SandDock.DockContainer
        Me.topSandDock = New TD.SandDock.DockContainer
        Me.UltraToolbarsDockArea1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraToolbarsDockArea2 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.StatusBar = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.tmElapsed = New System.Windows.Forms.Timer(Me.components)
        Me.tmRemaining = New System.Windows.Forms.Timer(Me.components)
        Me.cbMasks = New System.Windows.Forms.ComboBox
        Me.cbUmasks = New System.Windows.Forms.ComboBox
        Me.tGSel = New System.Windows.Forms.Timer(Me.components)
        Me.TTError = New System.Windows.Forms.ToolTip(Me.components)
        Me.tETip = New System.Windows.Forms.Timer(Me.components)
        CType(Me.tmMainToolbars, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.dcPasswordOptions.SuspendLayout()
        CType(Me.UTMPasswordOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.dcMaskOptions.SuspendLayout()
        CType(Me.gMasks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UTMMaskOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.dcUsernameOptions.SuspendLayout()
        CType(Me.gUMasks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UTMUsernameOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.dcCharacterGroups.SuspendLayout()
        CType(Me.UTMCharacterGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.dcDictionaries.SuspendLayout()
        CType(Me.UTMDictionaries, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.dcOutput.SuspendLayout()
        Me.dcDBDictionaries.SuspendLayout()
        CType(Me.UTMDBDictionaries, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.leftSandDock.SuspendLayout()
        Me.dcPronounceable.SuspendLayout()
        CType(Me.UTMPronounceable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.rightSandDock.SuspendLayout()
        Me.bottomSandDock.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mFile, Me.MenuItem16, Me.MenuItem37, Me.mGenerate, Me.MenuItem50, Me.mWindow, Me.MenuItem69})
        '
        'mFile
        '
        Me.mFile.Index = 0
        Me.mFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.fNew, Me.fOpen, Me.fClose, Me.MenuItem5, Me.fSave, Me.fSaveas, Me.fSaveAll, Me.MenuItem13, Me.fExport, Me.MenuItem8, Me.fPageSetup, Me.fPrintPreview, Me.fPrint, Me.fMRUSeparator, Me.MenuItem10, Me.fExit})
        Me.mFile.Text = "&File"
        '
        'fNew
        '
        Me.fNew.Index = 0
        Me.fNew.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.fNew.Text = "&New"
        '
        'fOpen
        '
        Me.fOpen.Index = 1
        Me.fOpen.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.fOpen.Text = "&Open..."
        '
        'fClose
        '
        Me.fClose.Index = 2
        Me.fClose.Shortcut = System.Windows.Forms.Shortcut.CtrlF4
        Me.fClose.Text = "&Close"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 3
        Me.MenuItem5.Text = "-"
        '
        'fSave
        '
        Me.fSave.Index = 4
        Me.fSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.fSave.Text = "&Save"
        '
        'fSaveas
        '
        Me.fSaveas.Index = 5
        Me.fSaveas.Text = "Save &As..."
        '
        'fSaveAll
        '
        Me.fSaveAll.Index = 6
        Me.fSaveAll.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftS
        Me.fSaveAll.Text = "Save A&ll"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 7
        Me.MenuItem13.Text = "-"
        '
        'fExport
        '
        Me.fExport.Index = 8
        Me.fExport.Text = "Export..."
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 9
        Me.MenuItem8.Text = "-"
        '
        'fPageSetup
        '
        Me.fPageSetup.Index = 10
        Me.fPageSetup.Text = "Page Set&up..."
        '
        'fPrintPreview
        '
        Me.fPrintPreview.Index = 11
        Me.fPrintPreview.Text = "Print P&review..."
        '
        'fPrint
        '
        Me.fPrint.Index = 12
        Me.fPrint.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.fPrint.Text = "&Print..."
        '
        'fMRUSeparator
        '
        Me.fMRUSeparator.Index = 13
        Me.fMRUSeparator.Text = "-"
        Me.fMRUSeparator.Visible = False
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 14
        Me.MenuItem10.Text = "-"
        '
        'fExit
        '
        Me.fExit.Index = 15
        Me.fExit.Shortcut = System.Windows.Forms.Shortcut.AltF4
        Me.fExit.Text = "&Exit"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 1
        Me.MenuItem16.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.eUndo, Me.eRedo, Me.MenuItem19, Me.eCut, Me.eCopy, Me.ePaste, Me.eDelete, Me.MenuItem24, Me.eSelectAll, Me.eInvertSelection, Me.MenuItem27, Me.eMoveUp, Me.eMoveDown})
        Me.MenuItem16.Text = "&Edit"
        '
        'eUndo
        '
        Me.eUndo.Index = 0
        Me.eUndo.Shortcut = System.Windows.Forms.Shortcut.CtrlZ
        Me.eUndo.Text = "&Undo"
        '
        'eRedo
        '
        Me.eRedo.Index = 1
        Me.eRedo.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftZ
        Me.eRedo.Text = "&Redo"
        '
        'MenuItem19
        '
        Me.MenuItem19.Index = 2
        Me.MenuItem19.Text = "-"
        '
        'eCut
        '
        Me.eCut.Index = 3
        Me.eCut.Shortcut = System.Windows.Forms.Shortcut.CtrlX
        Me.eCut.Text = "Cu&t"
        '
        'eCopy
        '
        Me.eCopy.Index = 4
        Me.eCopy.Shortcut = System.Windows.Forms.Shortcut.CtrlC
        Me.eCopy.Text = "&Copy"
        '
        'ePaste
        '
        Me.ePaste.Index = 5
        Me.ePaste.Shortcut = System.Windows.Forms.Shortcut.CtrlV
        Me.ePaste.Text = "&Paste"
        '
        'eDelete
        '
        Me.eDelete.Index = 6
        Me.eDelete.Shortcut = System.Windows.Forms.Shortcut.Del
        Me.eDelete.Text = "&Delete"
        '
        'MenuItem24
        '
        Me.MenuItem24.Index = 7
        Me.MenuItem24.Text = "-"
        '
        'eSelectAll
        '
        Me.eSelectAll.Index = 8
        Me.eSelectAll.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Me.eSelectAll.Text = "Select &All"
        '
        'eInvertSelection
        '
        Me.eInvertSelection.Index = 9
        Me.eInvertSelection.Text = "&Invert Selection"
        '
        'MenuItem27
        '
        Me.MenuItem27.Index = 10
        Me.MenuItem27.Text = "-"
        '
        'eMoveUp
        '
        Me.eMoveUp.Index = 11
        Me.eMoveUp.Text = "Move U&p"
        '
        'eMoveDown
        '
        Me.eMoveDown.Index = 12
        Me.eMoveDown.Text = "Move Do&wn"
        '
        'MenuItem37
        '
        Me.MenuItem37.Index = 2
        Me.MenuItem37.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.vSort, Me.vSortBy, Me.MenuItem6, Me.MenuItem39, Me.MenuItem43, Me.MenuItem15, Me.vStatusBar})
        Me.MenuItem37.Text = "&View"
        '
        'vSort
        '
        Me.vSort.Index = 0
        Me.vSort.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.vSortAscending, Me.VSortDescending})
        Me.vSort.Text = "Sort"
        '
        'vSortAscending
        '
        Me.vSortAscending.Index = 0
        Me.vSortAscending.Text = "&Ascending"
        '
        'VSortDescending
        '
        Me.VSortDescending.Index = 1
        Me.VSortDescending.Text = "&Descending"
        '
        'vSortBy
        '
        Me.vSortBy.Index = 1
        Me.vSortBy.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.vSBPassword, Me.vSBUsername})
        Me.vSortBy.Text = "Sort By"
        '
        'vSBPassword
        '
        Me.vSBPassword.Checked = True
        Me.vSBPassword.Index = 0
        Me.vSBPassword.Text = "Password"
        '
        'vSBUsername
        '
        Me.vSBUsername.Index = 1
        Me.vSBUsername.Text = "Username"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 2
        Me.MenuItem6.Text = "-"
        '
        'MenuItem39
        '
        Me.MenuItem39.Index = 3
        Me.MenuItem39.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.vToolbarsStandard, Me.vToolbarsGenerate})
        Me.MenuItem39.Text = "&Toolbars"
        '
        'vToolbarsStandard
        '
        Me.vToolbarsStandard.Checked = True
        Me.vToolbarsStandard.Index = 0
        Me.vToolbarsStandard.Text = "Standard"
        '
        'vToolbarsGenerate
        '
        Me.vToolbarsGenerate.Checked = True
        Me.vToolbarsGenerate.Index = 1
        Me.vToolbarsGenerate.Text = "Generate"
        '
        'MenuItem43
        '
        Me.MenuItem43.Index = 4
        Me.MenuItem43.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.vDockersPasswordOptions, Me.vDockersMaskOptions, Me.vDockersUsernameOptions, Me.MenuItem2, Me.vDockersCharacterGroups, Me.vDockersDictionaries, Me.MenuItem3, Me.vDockersInformation, Me.vDockersOutput})
        Me.MenuItem43.Text = "&Dockers"
        '
        'vDockersPasswordOptions
        '
        Me.vDockersPasswordOptions.Checked = True
        Me.vDockersPasswordOptions.Index = 0
        Me.vDockersPasswordOptions.Text = "Password Options"
        '
        'vDockersMaskOptions
        '
        Me.vDockersMaskOptions.Checked = True
        Me.vDockersMaskOptions.Index = 1
        Me.vDockersMaskOptions.Text = "Mask Options"
        '
        'vDockersUsernameOptions
        '
        Me.vDockersUsernameOptions.Checked = True
        Me.vDockersUsernameOptions.Index = 2
        Me.vDockersUsernameOptions.Text = "Username Options"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 3
        Me.MenuItem2.Text = "-"
        '
        'vDockersCharacterGroups
        '
        Me.vDockersCharacterGroups.Checked = True
        Me.vDockersCharacterGroups.Index = 4
        Me.vDockersCharacterGroups.Text = "Character Groups"
        '
        'vDockersDictionaries
        '
        Me.vDockersDictionaries.Checked = True
        Me.vDockersDictionaries.Index = 5
        Me.vDockersDictionaries.Text = "Dictionaries"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 6
        Me.MenuItem3.Text = "-"
        '
        'vDockersInformation
        '
        Me.vDockersInformation.Checked = True
        Me.vDockersInformation.Index = 7
        Me.vDockersInformation.Text = "Information"
        '
        'vDockersOutput
        '
        Me.vDockersOutput.Checked = True
        Me.vDockersOutput.Index = 8
        Me.vDockersOutput.Text = "Output"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 5
        Me.MenuItem15.Text = "-"
        '
        'vStatusBar
        '
        Me.vStatusBar.Checked = True
        Me.vStatusBar.Index = 6
        Me.vStatusBar.Text = "Status &Bar"
        '
        'mGenerate
        '
        Me.mGenerate.Index = 3
        Me.mGenerate.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.gGenerate, Me.gMode, Me.gInsertionMode, Me.MenuItem17, Me.gGUsernames})
        Me.mGenerate.Text = "&Generate"
        '
        'gGenerate
        '
        Me.gGenerate.Index = 0
        Me.gGenerate.Shortcut = System.Windows.Forms.Shortcut.F5
        Me.gGenerate.Text = "&Generate"
        '
        'gMode
        '
        Me.gMode.Index = 1
        Me.gMode.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.gModePassword, Me.gModeMask})
        Me.gMode.Text = "Mode"
        '
        'gModePassword
        '
        Me.gModePassword.Checked = True
        Me.gModePassword.Index = 0
        Me.gModePassword.Text = "&Password"
        '
        'gModeMask
        '
        Me.gModeMask.Index = 1
        Me.gModeMask.Text = "&Mask"
        '
        'gInsertionMode
        '
        Me.gInsertionMode.Index = 2
        Me.gInsertionMode.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.gIMOverwriteAll, Me.gIMOverwriteSelected, Me.gIMInsert, Me.gIMAppend})
        Me.gInsertionMode.Text = "Insertion Mode"
        '
        'gIMOverwriteAll
        '
        Me.gIMOverwriteAll.Checked = True
        Me.gIMOverwriteAll.Index = 0
        Me.gIMOverwriteAll.Text = "Overwrite &All"
        '
        'gIMOverwriteSelected
        '
        Me.gIMOverwriteSelected.Index = 1
        Me.gIMOverwriteSelected.Text = "Overwrite &Selected"
        '
        'gIMInsert
        '
        Me.gIMInsert.Index = 2
        Me.gIMInsert.Text = "&Insert"
        '
        'gIMAppend
        '
        Me.gIMAppend.Index = 3
        Me.gIMAppend.Text = "&Append"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 3
        Me.MenuItem17.Text = "-"
        '
        'gGUsernames
        '
        Me.gGUsernames.Index = 4
        Me.gGUsernames.Text = "Generate &Usernames"
        '
        'MenuItem50
        '
        Me.MenuItem50.Index = 4
        Me.MenuItem50.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.tOptions})
        Me.MenuItem50.Text = "&Tools"
        '
        'tOptions
        '
        Me.tOptions.Index = 0
        Me.tOptions.Text = "&Options..."
        '
        'mWindow
        '
        Me.mWindow.Index = 5
        Me.mWindow.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.wAutoHideAll, Me.wHorizontalLayout, Me.wVerticalLayout, Me.wCloseAllDocuments, Me.MenuItem67})
        Me.mWindow.Text = "&Window"
        '
        'wAutoHideAll
        '
        Me.wAutoHideAll.Index = 0
        Me.wAutoHideAll.Text = "A&uto Hide All"
        '
        'wHorizontalLayout
        '
        Me.wHorizontalLayout.Index = 1
        Me.wHorizontalLayout.Text = "Hori&zontal Layout"
        '
        'wVerticalLayout
        '
        Me.wVerticalLayout.Index = 2
        Me.wVerticalLayout.Text = "&Vertical Layout"
        '
        'wCloseAllDocuments
        '
        Me.wCloseAllDocuments.Index = 3
        Me.wCloseAllDocuments.Text = "C&lose All Documents"
        '
        'MenuItem67
        '
        Me.MenuItem67.Index = 4
        Me.MenuItem67.Text = "-"
        '
        'MenuItem69
        '
        Me.MenuItem69.Index = 6
        Me.MenuItem69.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem70, Me.MenuItem71, Me.MenuItem72, Me.MenuItem73, Me.MenuItem74, Me.MenuItem75, Me.MenuItem85, Me.MenuItem86, Me.MenuItem76})
        Me.MenuItem69.Text = "&Help"
        '
        'MenuItem70
        '
        Me.MenuItem70.Index = 0
        Me.MenuItem70.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.MenuItem70.Text = "&Contents..."
        '
        'MenuItem71
        '
        Me.MenuItem71.Index = 1
        Me.MenuItem71.Text = "&Index..."
        '
        'MenuItem72
        '
        Me.MenuItem72.Index = 2
        Me.MenuItem72.Text = "&Search..."
        '
        'MenuItem73
        '
        Me.MenuItem73.Index = 3
        Me.MenuItem73.Text = "-"
        '
        'MenuItem74
        '
        Me.MenuItem74.Index = 4
        Me.MenuItem74.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem78, Me.MenuItem77, Me.MenuItem83, Me.MenuItem79, Me.MenuItem80, Me.MenuItem81, Me.MenuItem82, Me.MenuItem84})
        Me.MenuItem74.Text = "Password Generator On The &Web"
        '
        'MenuItem78
        '
        Me.MenuItem78.Index = 0
        Me.MenuItem78.Text = "&Valmelor Home..."
        '
        'MenuItem77
        '
        Me.MenuItem77.Index = 1
        Me.MenuItem77.Text = "Password Generator &Home..."
        '
        'MenuItem83
        '
        Me.MenuItem83.Index = 2
        Me.MenuItem83.Text = "-"
        '
        'MenuItem79
        '
        Me.MenuItem79.Index = 3
        Me.MenuItem79.Text = "Submit &Bug Report..."
        '
        'MenuItem80
        '
        Me.MenuItem80.Index = 4
        Me.MenuItem80.Text = "Submit &Comment..."
        '
        'MenuItem81
        '
        Me.MenuItem81.Index = 5
        Me.MenuItem81.Text = "Submit &Suggestion..."
        '
        'MenuItem82
        '
        Me.MenuItem82.Index = 6
        Me.MenuItem82.Text = "-"
        '
        'MenuItem84
        '
        Me.MenuItem84.Index = 7
        Me.MenuItem84.Text = "&Ordering Information..."
        '
        'MenuItem75
        '
        Me.MenuItem75.Index = 5
        Me.MenuItem75.Text = "-"
        '
        'MenuItem85
        '
        Me.MenuItem85.Index = 6
        Me.MenuItem85.Text = "&Register..."
        '
        'MenuItem86
        '
        Me.MenuItem86.Index = 7
        Me.MenuItem86.Text = "-"
        '
        'MenuItem76
        '
        Me.MenuItem76.Index = 8
        Me.MenuItem76.Text = "&About Password Generator..."
        '
        'IL_Toolbar
        '
        Me.IL_Toolbar.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.IL_Toolbar.ImageSize = New System.Drawing.Size(16, 16)
        Me.IL_Toolbar.ImageStream = CType(resources.GetObject("IL_Toolbar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.IL_Toolbar.TransparentColor = System.Drawing.Color.White
        '
        'pgvdReset
        '
        Me.pgvdReset.Index = 0
        Me.pgvdReset.Text = "Reset"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.Text = "-"
        '
        'pgvdDescription
        '
        Me.pgvdDescription.Index = 2
        Me.pgvdDescription.Text = "Description"
        '
        'pgvcReset
        '
        Me.pgvcReset.Index = 0
        Me.pgvcReset.Text = "Reset"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.Text = "-"
        '
        'pgvcDescription
        '
        Me.pgvcDescription.Index = 2
        Me.pgvcDescription.Text = "Description"
        '
        'pgvpReset
        '
        Me.pgvpReset.Index = 0
        Me.pgvpReset.Text = "Reset"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 1
        Me.MenuItem7.Text = "-"
        '
        'pgvpDescription
        '
        Me.pgvpDescription.Index = 2
        Me.pgvpDescription.Text = "Description"
        '
        'mnuRegenerate
        '
        Me.mnuRegenerate.Index = 0
        Me.mnuRegenerate.Text = "&Regenerate"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 1
        Me.MenuItem9.Text = "-"
        '
        'mnuCut
        '
        Me.mnuCut.Index = 2
        Me.mnuCut.Text = "C&ut"
        '
        'mnuCopy
        '
        Me.mnuCopy.Index = 3
        Me.mnuCopy.Text = "&Copy"
        '
        'mnuPaste
        '
        Me.mnuPaste.Index = 4
        Me.mnuPaste.Text = "&Paste"
        '
        'mnuDelete
        '
        Me.mnuDelete.Index = 5
        Me.mnuDelete.Text = "&Delete"
        '
        'MenuItem20
        '
        Me.MenuItem20.Index = 6
        Me.MenuItem20.Text = "-"
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Index = 7
        Me.mnuSelectAll.Text = "Select &All"
        '
        'IL_MiniToolbars
        '
        Me.IL_MiniToolbars.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.IL_MiniToolbars.ImageSize = New System.Drawing.Size(16, 16)
        Me.IL_MiniToolbars.ImageStream = CType(resources.GetObject("IL_MiniToolbars.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.IL_MiniToolbars.TransparentColor = System.Drawing.Color.White
        '
        'cmpgvc
        '
        Me.cmpgvc.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pgvcReset, Me.MenuItem1, Me.pgvcDescription})
        '
        'cmpgvd
        '
        Me.cmpgvd.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pgvdReset, Me.MenuItem4, Me.pgvdDescription})
        '
        'cmpgvp
        '
        Me.cmpgvp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pgvpReset, Me.MenuItem7, Me.pgvpDescription})
        '
        'tmMainToolbars
        '
        Me.tmMainToolbars.DockWithinContainer = Me
        Me.tmMainToolbars.ImageListSmall = Me.IL_Toolbar
        optionSet1.AllowAllUp = False
        optionSet2.AllowAllUp = False
        optionSet3.AllowAllUp = False
        optionSet4.AllowAllUp = False
        optionSet5.AllowAllUp = False
        Me.tmMainToolbars.OptionSets.Add(optionSet1)
        Me.tmMainToolbars.OptionSets.Add(optionSet2)
        Me.tmMainToolbars.OptionSets.Add(optionSet3)
        Me.tmMainToolbars.OptionSets.Add(optionSet4)
        Me.tmMainToolbars.OptionSets.Add(optionSet5)
        Me.tmMainToolbars.ShowFullMenusDelay = 500
        Me.tmMainToolbars.ShowMenuShadows = Infragistics.Win.DefaultableBoolean.[True]
        Me.tmMainToolbars.ShowShortcutsInToolTips = True
        Me.tmMainToolbars.SupportThemes = False
        ultraToolbar1.DockedColumn = 0
        ultraToolbar1.DockedRow = 1
        ultraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[True]
        appearance1.ForegroundAlpha = Infragistics.Win.Alpha.Transparent
        appearance1.ImageBackground = CType(resources.GetObject("Appearance1.ImageBackground"), System.Drawing.Image)
        ultraToolbar1.Settings.Appearance = appearance1
        ultraToolbar1.Text = "Standard"
        buttonTool5.InstanceProps.IsFirstInGroup = True
        buttonTool7.InstanceProps.IsFirstInGroup = True
        popupControlContainerTool1.InstanceProps.IsFirstInGroup = True
        buttonTool11.InstanceProps.IsFirstInGroup = True
        buttonTool13.InstanceProps.IsFirstInGroup = True
        ultraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {buttonTool1, buttonTool2, buttonTool3, buttonTool4, buttonTool5, buttonTool6, buttonTool7, buttonTool8, buttonTool9, buttonTool10, popupControlContainerTool1, popupControlContainerTool2, buttonTool11, buttonTool12, buttonTool13, buttonTool14, popupMenuTool1})
        ultraToolbar2.DockedColumn = 1
        ultraToolbar2.DockedRow = 1
        ultraToolbar2.FloatingSize = New System.Drawing.Size(255, 22)
        ultraToolbar2.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[True]
        appearance2.ForegroundAlpha = Infragistics.Win.Alpha.Transparent
        appearance2.ImageBackground = CType(resources.GetObject("Appearance2.ImageBackground"), System.Drawing.Image)
        ultraToolbar2.Settings.Appearance = appearance2
        ultraToolbar2.Text = "Generate"
        ultraToolbar2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {buttonTool15, buttonTool16, comboBoxTool1, comboBoxTool2, popupMenuTool2, stateButtonTool1})
        ultraToolbar3.DockedColumn = 0
        ultraToolbar3.DockedRow = 0
        ultraToolbar3.FloatingSize = New System.Drawing.Size(287, 22)
        ultraToolbar3.IsMainMenuBar = True
        ultraToolbar3.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[True]
        appearance3.ForegroundAlpha = Infragistics.Win.Alpha.Transparent
        appearance3.ImageBackground = CType(resources.GetObject("Appearance3.ImageBackground"), System.Drawing.Image)
        ultraToolbar3.Settings.Appearance = appearance3
        appearance4.ForegroundAlpha = Infragistics.Win.Alpha.Transparent
        ultraToolbar3.Settings.ToolAppearance = appearance4
        ultraToolbar3.Settings.ToolSpacing = 5
        ultraToolbar3.Text = "Main Menu"
        ultraToolbar3.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {popupMenuTool3, popupMenuTool4, popupMenuTool5, popupMenuTool6, popupMenuTool7, popupMenuTool8, popupMenuTool9, popupMenuTool10, popupMenuTool11, popupMenuTool12, popupMenuTool13, popupMenuTool14, popupMenuTool15})
        Me.tmMainToolbars.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {ultraToolbar1, ultraToolbar2, ultraToolbar3})
        Me.tmMainToolbars.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[True]
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()

    End Sub

#End Region

End Class
