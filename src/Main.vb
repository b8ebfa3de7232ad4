''' <summary>
''' The program's start and the variables every part of it shares.
''' </summary>
Module Main

#Region " Enumerations "
    ''' <summary>
    ''' These members carry no explicit numbers, so they are 0, 1 and 2 in the order written.
    ''' </summary>
    Public Enum GenMode
        Password
        Mask
        Pronounceable
    End Enum

    Public Enum RenderStyle
        OfficeXP
        Office2003
        VisualStudio2005
    End Enum

    Public Enum SortOption
        SortPassword = 0
        SortUsername = 1
    End Enum
#End Region

#Region " Variables "
    Public vEngine As DPGEngine.Engine
    Public vPasswordLists As PasswordLists
    Public vCurrentDocument As Integer
    Public vNewDocuments As Integer
    ''' <summary>
    ''' This and the option values below hold their initializers only until frmOptions.LoadOptions
    ''' runs in Main.
    ''' </summary>
    Public vPasswordsQuantity As Integer = 10
    Public vGenMode As GenMode = GenMode.Password
    Public vUsernames As Boolean
    Public vAppInitialized As Boolean
    Public vGenerating As Boolean
    Public vMRUs() As String

    Public vUndoList As UndoRedoList
    Public vRedoList As UndoRedoList
    Public vPrintDocument As System.Drawing.Printing.PrintDocument
    Public vDataGridPrinter As DataGridPrinter

    Public vfrmMain As frmMain
    Public vfrmOptions As frmOptions
    Public vfrmSearch As frmSearch
    Public vfrmAbout As frmAbout
    Public vfrmStartUp As frmStartUp
    Public vfrmTrial As frmTrial

    'Program Options
    Public vRenderStyle As RenderStyle = RenderStyle.Office2003
    Public vUnsavedWarning As Boolean = True
    Public vSaveSProperties As Boolean = True
    Public vSaveSGUI As Boolean = True
    Public vSaveSPresets As Boolean = True
    Public vShowTips As Boolean = True
    Public vErrors As Boolean = True
    Public vWarnings As Boolean = True
    Public vNotifications As Boolean = True
    Public vNotifyTime As Integer = 5
    Public vActivateDockers As Boolean = True
    Public vCopyToClipboard As Boolean = False
    Public vDuplicatesPWL As Boolean = True
    Public vDuplicatesCheck As Boolean = True
    Public vSelectNewRecords As Boolean = True
    Public vMRUsCount As Integer = 5

    Public vNoLastUpdateCheck As Boolean = True
    ''' <summary>
    ''' This value is read only while vNoLastUpdateCheck is False; otherwise the start-up check runs
    ''' regardless of it.
    ''' </summary>
    Public vLastUpdateCheck As Date

    'Search and Replace
    Public vSearchWhere As String = "Both"
    Public vSearchDir As String = "Down"
    Public vSearchMatchCase As Boolean
#End Region

    ''' <summary>
    ''' The shared objects are created first, then the options are loaded, and only then are the
    ''' forms built. So every form constructor sees the engine, the lists and the loaded option
    ''' values.
    ''' </summary>
    Sub Main()
        Application.EnableVisualStyles()

        vEngine = New DPGEngine.Engine
        vPasswordLists = New PasswordLists
        vUndoList = New UndoRedoList(True)
        vRedoList = New UndoRedoList(False)
        vPrintDocument = New System.Drawing.Printing.PrintDocument
        vDataGridPrinter = New DataGridPrinter

        ' This runs before any form exists, so the option variables already hold their loaded
        ' values when the forms are built.
        frmOptions.LoadOptions()
        ' CreateDirectory also creates any missing parent folders and does nothing when the folder
        ' already exists.
        IO.Directory.CreateDirectory(IO.Path.Combine(Application.LocalUserAppDataPath, "Settings"))

        vfrmOptions = New frmOptions
        vfrmSearch = New frmSearch
        vfrmAbout = New frmAbout
        vfrmStartUp = New frmStartUp
        vfrmTrial = New frmTrial

        vfrmMain = New frmMain
        ' Shown before Initialize: SetStartupStatus shows its progress in the window's status bar, and
        ' Mono binds a list's grid to its table only once the grid's window exists, so a list
        ' opened from the command line needs the window created.
        vfrmMain.Show()
        vfrmMain.Initialize()
        ' The form is already shown; Run only starts the message loop, which ends when this form
        ' closes.
        Application.Run(vfrmMain)
    End Sub

End Module
