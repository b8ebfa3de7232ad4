' Restores the main form's saved state from settings keys: generator options, toolbar selections,
' property grid layout, update-check date, search options, active masks and window bounds. Every
' value is read with GetKeyValue from one Misc key whose path holds the first eight characters of
' the product version, so versions that differ in those characters read separate keys.
' LoadMiscSettings applies its groups only when vSaveSProperties or vSaveSGUI allow, then calls
' SetPGTBSort so the sort buttons match the sorts it restored. LoadActiveMaskSettings needs the
' mask tables already filled, because its labels read the rows at the restored indices.
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.Security
Imports System.Runtime.Serialization.Formatters.Soap
Imports Microsoft.Win32
Imports DPGEngine
Imports System.Data.OleDb
Imports System.Configuration

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " Form-Specific Variables "
#End Region

#Region " Input/Output Procedures "
    ''' <summary>
    ''' Values are read and applied one at a time in a fixed order inside one Try with an empty
    ''' Catch, so a value that fails to convert (for example CInt on non-numeric text) silently ends
    ''' the load. Settings applied before that point stay, and later ones, including the SetPGTBSort
    ''' call, are skipped.
    ''' </summary>
    Private Sub LoadMiscSettings()
        ' vTempBool is reused for three different flags: password mode, the usernames button and
        ' the password-options expand state.
        Dim vTempStr As String, vTempInt As Integer, vTempBool, vCGExpand, vDExpand, vDBDExpand, vPExpand As Boolean
        Try
            'Password and Username Options
            If vSaveSProperties Then
                If GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "CharacterTypeApproximation", False) = "" Then Exit Sub
                vEngine.PasswordOptions.CharacterTypeApproximation = CInt(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "CharacterTypeApproximation", False)) 'Character Type Approximation
                vEngine.PasswordOptions.PasswordLength.Min = CInt(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "LenMin", False)) 'Minimum Length
                vEngine.PasswordOptions.PasswordLength.Max = CInt(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "LenMax", False)) 'Maximum Length
                vEngine.PasswordOptions.GroupOrder = GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "GroupOrder", False) 'Character Type Order
                ' The grid is refreshed after the four engine options are set, so it shows the
                ' loaded values.
                pgvPasswordOptions.Refresh()
                'Main Toolbar
                vTempBool = GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "PasswordMode", False) 'Password/Username mode buttons
                ' The stored text is converted to Boolean implicitly. True checks the password
                ' button; any other value checks the username button.
                If vTempBool = True Then
                    CType(tmMainToolbars.Tools("sbPassword"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
                Else
                    CType(tmMainToolbars.Tools("sbUsername"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
                End If
                ' The quantity is kept both as toolbar text and in vPasswordsQuantity, so the two
                ' start out matching.
                vTempInt = GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "Quantity", False) 'Password Quantity
                CType(tmMainToolbars.Tools("Quantity"), Infragistics.Win.UltraWinToolbars.TextBoxTool).Text = CStr(vTempInt)
                vPasswordsQuantity = vTempInt 'Save to variable
                vGenMode = GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "GenMode", False) 'Generation Mode
                ' Each mode maps to a combo index: Password to 0, Mask to 1, Pronounceable to 2.
                ' Any other stored value still goes into vGenMode, but the combo selection is left
                ' unchanged.
                Select Case vGenMode
                    Case GenMode.Password : CType(tmMainToolbars.Tools("Mode"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).SelectedIndex = 0
                    Case GenMode.Mask : CType(tmMainToolbars.Tools("Mode"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).SelectedIndex = 1
                    Case GenMode.Pronounceable : CType(tmMainToolbars.Tools("Mode"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).SelectedIndex = 2
                End Select
                vTempBool = GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "Usernames", False) 'Generate Usernames button setting
                ' The button and vUsernames get the same flag, so the toolbar and the variable
                ' agree after loading.
                CType(tmMainToolbars.Tools("Generate Usernames"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = vTempBool
                vUsernames = vTempBool
                ' Stored values 0 to 3 each check one of the four insertion-mode buttons. Any
                ' other number checks none of them, and SetInsertionMode still runs.
                Select Case CInt(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "InsertionMode", False))
                    Case 0
                        CType(tmMainToolbars.Tools("imOverwriteAll"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
                    Case 1
                        CType(tmMainToolbars.Tools("imOverwriteSelected"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
                    Case 2
                        CType(tmMainToolbars.Tools("imInsert"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
                    Case 3
                        CType(tmMainToolbars.Tools("imAppend"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
                End Select
                ' Runs only after the matching button has been checked.
                SetInsertionMode()
            End If
            'GUI State
            If vSaveSGUI Then
                ' Toolbars are addressed by position, so reordering the toolbars changes which
                ' stored flag applies to which toolbar.
                tmMainToolbars.Toolbars(0).Visible = CBool(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "Toolbar1", False))
                tmMainToolbars.Toolbars(1).Visible = CBool(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "Toolbar2", False))
                StatusBar.Visible = CBool(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "StatusBar", False))
                pgvPasswordOptions.HelpVisible = CBool(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvPasswordOptionsHelp", False))
                pgvCharacterGroups.HelpVisible = CBool(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvCharacterGroupsHelp", False))
                pgvDictionaries.HelpVisible = CBool(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvDictionariesHelp", False))
                pgvDBDictionaries.HelpVisible = CBool(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvDBDictionariesHelp", False))
                pgvPronounceable.HelpVisible = CBool(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvPronounceableHelp", False))
                'Property Grid Sort
                pgvPasswordOptions.PropertySort = CInt(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvPasswordOptionsSort", False))
                pgvCharacterGroups.PropertySort = CInt(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvCharacterGroupsSort", False))
                pgvDictionaries.PropertySort = CInt(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvDictionariesSort", False))
                pgvDBDictionaries.PropertySort = CInt(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvDBDictionariesSort", False))
                pgvPronounceable.PropertySort = CInt(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvPronounceableSort", False))
                'Property Grid expand state
                vTempBool = CBool(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvPasswordOptionsExpand", False))
                vCGExpand = CBool(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvCharacterGroupsExpand", False))
                vDExpand = CBool(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvDictionariesExpand", False))
                vDBDExpand = CBool(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvDBDictionariesExpand", False))
                vPExpand = CBool(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvPronounceableExpand", False))
                ' The expand button is tool 2 on the password-options toolbar but tool 4 on the
                ' other four toolbars.
                CType(UTMPasswordOptions.Toolbars(0).Tools(2), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = vTempBool
                CType(UTMCharacterGroups.Toolbars(0).Tools(4), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = vCGExpand
                CType(UTMDictionaries.Toolbars(0).Tools(4), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = vDExpand
                CType(UTMDBDictionaries.Toolbars(0).Tools(4), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = vDBDExpand
                CType(UTMPronounceable.Toolbars(0).Tools(4), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = vPExpand
                ' Grids are only expanded, never collapsed, so a False flag leaves a grid in
                ' whatever state it already has.
                If vTempBool = True Then pgvPasswordOptions.ExpandAllGridItems()
                If vCGExpand = True Then pgvCharacterGroups.ExpandAllGridItems()
                If vDExpand = True Then pgvDictionaries.ExpandAllGridItems()
                If vDBDExpand = True Then pgvDBDictionaries.ExpandAllGridItems()
                If vPExpand = True Then pgvPronounceable.ExpandAllGridItems()
                'Mask width
                gMasks.TableStyles(0).GridColumnStyles(0).Width = CInt(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "MWidth1", False))
                gMasks.TableStyles(0).GridColumnStyles(1).Width = CInt(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "MWidth2", False))
                gUMasks.TableStyles(0).GridColumnStyles(0).Width = CInt(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "UMWidth1", False))
                gUMasks.TableStyles(0).GridColumnStyles(1).Width = CInt(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "UMWidth2", False))
            End If
            'Check for updates
            vTempStr = GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "LastUpdateCheck", False) 'Check for updates setting
            ' This block runs whether or not either save flag is set. An empty value or one that
            ' CDate cannot parse both set vNoLastUpdateCheck, so a missing or bad date counts as
            ' "never checked".
            If vTempStr = "" Then
                vNoLastUpdateCheck = True
            Else
                ' The inner Try keeps a bad date from reaching the outer Catch, which would
                ' otherwise skip the search options and SetPGTBSort.
                Try
                    vLastUpdateCheck = CDate(vTempStr)
                    vNoLastUpdateCheck = False
                Catch
                    vNoLastUpdateCheck = True
                End Try
            End If
            'Last used options
            If vSaveSProperties Then
                ' Each search option is replaced only when a non-empty value is stored, so
                ' otherwise the current value is kept.
                vTempStr = GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "SearchWhere", False)
                If vTempStr <> "" Then vSearchWhere = vTempStr
                vTempStr = GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "SearchDir", False)
                If vTempStr <> "" Then vSearchDir = vTempStr
                vTempStr = GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "SearchMatchCase", False)
                If vTempStr <> "" Then vSearchMatchCase = CBool(vTempStr)
            End If
            ' Runs last so the sort buttons match the PropertySort values restored above.
            SetPGTBSort()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Restores the selected row of both mask grids, then captions the active-mask labels from
    ''' column 1 of the current rows. The mask data tables must already hold rows at those indices
    ''' before this is called.
    ''' </summary>
    Private Sub LoadActiveMaskSettings()
        ' If reading or setting either index fails, the grids keep their current rows. The labels
        ' below are still set from whichever rows are current.
        Try 'Mask Index
            gMasks.CurrentRowIndex = CInt(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "MaskSI", False)) 'read mask index
            gUMasks.CurrentRowIndex = CInt(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "UMaskSI", False)) 'read mask index
        Catch
        End Try
        'Active Mask Labels
        CType(UTMMaskOptions.Toolbars(1).Tools(0), Infragistics.Win.UltraWinToolbars.LabelTool).SharedProps.Caption = "Active Mask: " & vMasksDataTable.Rows(gMasks.CurrentRowIndex).Item(1)
        CType(UTMUsernameOptions.Toolbars(1).Tools(0), Infragistics.Win.UltraWinToolbars.LabelTool).SharedProps.Caption = "Active Mask: " & vUMasksDataTable.Rows(gUMasks.CurrentRowIndex).Item(1)
    End Sub
    ''' <summary>
    ''' Applies the saved window state to vfrmMain. An empty wState or the text "Maximized"
    ''' maximizes the form. Any other text restores a normal window with the saved bounds. For
    ''' example, "Normal" with wWidth 800 gives a normal window 800 pixels wide. Unlike the methods
    ''' above, it has no Try, so a bad bound value raises to the caller.
    ''' </summary>
    Private Sub SetWindow()
        Dim vTempStr As String
        'Form properties
        vTempStr = GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "wState", False) 'Window State
        If vTempStr <> "" Then
            If vTempStr <> "Maximized" Then
                ' The state is set to Normal before the bounds, so the width, height and position
                ' are applied to a normal window.
                vfrmMain.WindowState = FormWindowState.Normal
                vfrmMain.Width = CInt(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "wWidth", False)) 'Window Width
                vfrmMain.Height = CInt(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "wHeight", False)) 'Window Height
                vfrmMain.Left = CInt(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "wLeft", False)) 'Window Left
                vfrmMain.Top = CInt(GetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "wTop", False)) 'Window Top
            Else
                vfrmMain.WindowState = FormWindowState.Maximized
            End If
        Else
            vfrmMain.WindowState = FormWindowState.Maximized
        End If
    End Sub
#End Region

#Region " Miscellaneous Procedures "
    ''' <summary>
    ''' Syncs two sort buttons per grid with that grid's PropertySort for the password-options,
    ''' character-groups and dictionaries grids. Categorized sorts check the categorized button,
    ''' alphabetical sorts check the alphabetic button, CategorizedAlphabetical checks both, and
    ''' NoSort clears both.
    ''' </summary>
    Private Sub SetPGTBSort()
        Dim vPOCategorized, vPOAlphabetic, vCGCategorized, vCGAlphabetic, vDCategorized, vDAlphabetic As Infragistics.Win.UltraWinToolbars.StateButtonTool
        ' The tools are assigned to StateButtonTool variables without an explicit cast. The
        ' password-options buttons are tools 0 and 1, and the other two toolbars use tools 2 and
        ' 3.
        vPOCategorized = UTMPasswordOptions.Toolbars(0).Tools(0)
        vPOAlphabetic = UTMPasswordOptions.Toolbars(0).Tools(1)
        vCGCategorized = UTMCharacterGroups.Toolbars(0).Tools(2)
        vCGAlphabetic = UTMCharacterGroups.Toolbars(0).Tools(3)
        vDCategorized = UTMDictionaries.Toolbars(0).Tools(2)
        vDAlphabetic = UTMDictionaries.Toolbars(0).Tools(3)

        ' A sort value outside these four cases leaves both buttons as they were.
        Select Case pgvPasswordOptions.PropertySort 'Select settings
            Case PropertySort.NoSort : vPOCategorized.Checked = False : vPOAlphabetic.Checked = False
            Case PropertySort.Categorized : vPOCategorized.Checked = True : vPOAlphabetic.Checked = False
            Case PropertySort.Alphabetical : vPOCategorized.Checked = False : vPOAlphabetic.Checked = True
            Case PropertySort.CategorizedAlphabetical : vPOCategorized.Checked = True : vPOAlphabetic.Checked = True
        End Select
        Select Case pgvCharacterGroups.PropertySort
            Case PropertySort.NoSort : vCGCategorized.Checked = False : vCGAlphabetic.Checked = False
            Case PropertySort.Categorized : vCGCategorized.Checked = True : vCGAlphabetic.Checked = False
            Case PropertySort.Alphabetical : vCGCategorized.Checked = False : vCGAlphabetic.Checked = True
            Case PropertySort.CategorizedAlphabetical : vCGCategorized.Checked = True : vCGAlphabetic.Checked = True
        End Select
        Select Case pgvDictionaries.PropertySort
            Case PropertySort.NoSort : vDCategorized.Checked = False : vDAlphabetic.Checked = False
            Case PropertySort.Categorized : vDCategorized.Checked = True : vDAlphabetic.Checked = False
            Case PropertySort.Alphabetical : vDCategorized.Checked = False : vDAlphabetic.Checked = True
            Case PropertySort.CategorizedAlphabetical : vDCategorized.Checked = True : vDAlphabetic.Checked = True
        End Select
    End Sub
#End Region

End Class
