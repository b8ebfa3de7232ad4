Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Dim TtbCharacterGroups As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("tbCharacterGroups")
        Dim TbbOpenCharacterGroupPreset As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Character Group Preset")
        Dim TbbSaveCharacterGroupPreset As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save Character Group Preset")
        Dim TsbCharacterGroupsCategorized As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Categorized", "")
        Dim TsbCharacterGroupsAlphabetic As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Alphabetic", "")
        Dim TneCharacterGroupsEA As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("EA", "")
        Dim RttbbOpenCharacterGroupPreset As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Character Group Preset")
        Dim OpenCharacterGroupPresetAppearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim RttbbSaveCharacterGroupPreset As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save Character Group Preset")
        Dim SaveCharacterGroupPresetAppearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim RtsbCharacterGroupsCategorized As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Categorized", "")
        Dim CharacterGroupsCategorizedAppearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim RtsbCharacterGroupsAlphabetic As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Alphabetic", "")
        Dim CharacterGroupsAlphabeticAppearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim RtneCharacterGroupsEA As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("EA", "")
        Dim CharacterGroupsExpandAllAppearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TtbDictionaries As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("tbDictionaries")
        Dim TbbOpenDictionaryPreset As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Dictionary Preset")
        Dim TbbSaveDictionaryPreset As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save Dictionary Preset")
        Dim TsbDictionariesCategorized As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Categorized", "")
        Dim TsbDictionariesAlphabetic As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Alphabetic", "")
        Dim TneDictionariesEA As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("EA", "")
        Dim RttbbOpenDictionaryPreset As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Dictionary Preset")
        Dim OpenDictionaryPresetAppearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim RttbbSaveDictionaryPreset As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save Dictionary Preset")
        Dim SaveDictionaryPresetAppearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim RtsbDictionariesCategorized As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Categorized", "")
        Dim DictionariesCategorizedAppearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim RtsbDictionariesAlphabetic As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Alphabetic", "")
        Dim DictionariesAlphabeticAppearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim RtneDictionariesEA As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("EA", "")
        Dim DictionariesExpandAllAppearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TtbDBDictionaries As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("tbDictionaries")
        Dim TbbOpenDBDictionaryPreset As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Dictionary Preset")
        Dim TbbSaveDBDictionaryPreset As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save Dictionary Preset")
        Dim TsbDBDictionariesCategorized As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Categorized", "")
        Dim TsbDBDictionariesAlphabetic As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Alphabetic", "")
        Dim TneDBDictionariesEA As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("EA", "")
        Dim RttbbOpenDBDictionaryPreset As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Dictionary Preset")
        Dim OpenDBDictionaryPresetAppearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim RttbbSaveDBDictionaryPreset As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save Dictionary Preset")
        Dim SaveDBDictionaryPresetAppearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim RtsbDBDictionariesCategorized As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Categorized", "")
        Dim DBDictionariesCategorizedAppearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim RtsbDBDictionariesAlphabetic As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Alphabetic", "")
        Dim DBDictionariesAlphabeticAppearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim RtneDBDictionariesEA As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("EA", "")
        Dim DBDictionariesExpandAllAppearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TtbPronounceable As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("tbCharacterGroups")
        Dim TbbOpenPronounceableOptionsPreset As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Pronounceable Options Preset")
        Dim TbbSavePronounceableOptionsPreset As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save Pronounceable Options Preset")
        Dim TsbPronounceableCategorized As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Categorized", "")
        Dim TsbPronounceableAlphabetic As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Alphabetic", "")
        Dim TnePronounceableEA As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("EA", "")
        Dim RttbbOpenPronounceableOptionsPreset As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Pronounceable Options Preset")
        Dim OpenPronounceableOptionsPresetAppearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim RttbbSavePronounceableOptionsPreset As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save Pronounceable Options Preset")
        Dim SavePronounceableOptionsPresetAppearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim RtsbPronounceableCategorized As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Categorized", "")
        Dim PronounceableCategorizedAppearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim RtsbPronounceableAlphabetic As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Alphabetic", "")
        Dim PronounceableAlphabeticAppearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim RtnePronounceableEA As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("EA", "")
        Dim PronounceableExpandAllAppearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        TtbCharacterGroups.DockedColumn = 0
        TtbCharacterGroups.DockedRow = 0
        TtbCharacterGroups.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.False
        TtbCharacterGroups.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.False
        TtbCharacterGroups.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.False
        TtbCharacterGroups.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.False
        TtbCharacterGroups.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.True
        TtbCharacterGroups.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.False
        TtbCharacterGroups.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.False
        TtbCharacterGroups.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.True
        TtbCharacterGroups.Settings.PaddingLeft = 3
        TtbCharacterGroups.Text = "tbCharacterGroups"
        TsbCharacterGroupsCategorized.Checked = True
        TsbCharacterGroupsCategorized.InstanceProps.IsFirstInGroup = True
        TsbCharacterGroupsAlphabetic.Checked = True
        TtbCharacterGroups.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {TbbOpenCharacterGroupPreset, TbbSaveCharacterGroupPreset, TsbCharacterGroupsCategorized, TsbCharacterGroupsAlphabetic, TneCharacterGroupsEA})
        Me.UTMCharacterGroups.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {TtbCharacterGroups})
        OpenCharacterGroupPresetAppearance.Image = 0
        RttbbOpenCharacterGroupPreset.SharedProps.AppearancesSmall.Appearance = OpenCharacterGroupPresetAppearance
        RttbbOpenCharacterGroupPreset.SharedProps.Caption = "Open Character Group Preset"
        RttbbOpenCharacterGroupPreset.SharedProps.ToolTipText = "Open Character Group Preset"
        SaveCharacterGroupPresetAppearance.Image = 1
        RttbbSaveCharacterGroupPreset.SharedProps.AppearancesSmall.Appearance = SaveCharacterGroupPresetAppearance
        RttbbSaveCharacterGroupPreset.SharedProps.Caption = "Save Character Group Preset"
        RttbbSaveCharacterGroupPreset.SharedProps.ToolTipText = "Save Character Group Preset"
        RtsbCharacterGroupsCategorized.Checked = True
        CharacterGroupsCategorizedAppearance.Image = 8
        RtsbCharacterGroupsCategorized.SharedProps.AppearancesSmall.Appearance = CharacterGroupsCategorizedAppearance
        RtsbCharacterGroupsCategorized.SharedProps.Caption = "Categorized"
        RtsbCharacterGroupsCategorized.SharedProps.ToolTipText = "Categorized"
        RtsbCharacterGroupsAlphabetic.Checked = True
        CharacterGroupsAlphabeticAppearance.Image = 7
        RtsbCharacterGroupsAlphabetic.SharedProps.AppearancesSmall.Appearance = CharacterGroupsAlphabeticAppearance
        RtsbCharacterGroupsAlphabetic.SharedProps.Caption = "Alphabetic"
        RtsbCharacterGroupsAlphabetic.SharedProps.ToolTipText = "Alphabetic"
        CharacterGroupsExpandAllAppearance.Image = 9
        RtneCharacterGroupsEA.SharedProps.AppearancesSmall.Appearance = CharacterGroupsExpandAllAppearance
        RtneCharacterGroupsEA.SharedProps.Caption = "Expand All"
        RtneCharacterGroupsEA.SharedProps.ToolTipText = "Expand all properties"
        Me.UTMCharacterGroups.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {RttbbOpenCharacterGroupPreset, RttbbSaveCharacterGroupPreset, RtsbCharacterGroupsCategorized, RtsbCharacterGroupsAlphabetic, RtneCharacterGroupsEA})
        '
        '_dcCharacterGroups_Toolbars_Dock_Area_Right
        '
        Me._dcCharacterGroups_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._dcCharacterGroups_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._dcCharacterGroups_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._dcCharacterGroups_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._dcCharacterGroups_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(220, 24)
        Me._dcCharacterGroups_Toolbars_Dock_Area_Right.Name = "_dcCharacterGroups_Toolbars_Dock_Area_Right"
        Me._dcCharacterGroups_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 100)
        Me._dcCharacterGroups_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UTMCharacterGroups
        '
        '_dcCharacterGroups_Toolbars_Dock_Area_Top
        '
        Me._dcCharacterGroups_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._dcCharacterGroups_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._dcCharacterGroups_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._dcCharacterGroups_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._dcCharacterGroups_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._dcCharacterGroups_Toolbars_Dock_Area_Top.Name = "_dcCharacterGroups_Toolbars_Dock_Area_Top"
        Me._dcCharacterGroups_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(220, 24)
        Me._dcCharacterGroups_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UTMCharacterGroups
        '
        '_dcCharacterGroups_Toolbars_Dock_Area_Bottom
        '
        Me._dcCharacterGroups_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._dcCharacterGroups_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._dcCharacterGroups_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._dcCharacterGroups_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._dcCharacterGroups_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 124)
        Me._dcCharacterGroups_Toolbars_Dock_Area_Bottom.Name = "_dcCharacterGroups_Toolbars_Dock_Area_Bottom"
        Me._dcCharacterGroups_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(220, 0)
        Me._dcCharacterGroups_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UTMCharacterGroups
        '
        'dcDictionaries
        '
        Me.dcDictionaries.Controls.Add(Me.pgvDictionaries)
        Me.dcDictionaries.Controls.Add(Me._dcDictionaries_Toolbars_Dock_Area_Left)
        Me.dcDictionaries.Controls.Add(Me._dcDictionaries_Toolbars_Dock_Area_Right)
        Me.dcDictionaries.Controls.Add(Me._dcDictionaries_Toolbars_Dock_Area_Top)
        Me.dcDictionaries.Controls.Add(Me._dcDictionaries_Toolbars_Dock_Area_Bottom)
        Me.dcDictionaries.Guid = New System.Guid("340d90a9-46b1-4039-9866-90eb05330b3a")
        Me.hp.SetHelpKeyword(Me.dcDictionaries, "Windows\D.htm")
        Me.hp.SetHelpNavigator(Me.dcDictionaries, System.Windows.Forms.HelpNavigator.Topic)
        Me.dcDictionaries.Location = New System.Drawing.Point(4, 25)
        Me.dcDictionaries.Name = "dcDictionaries"
        Me.hp.SetShowHelp(Me.dcDictionaries, True)
        Me.dcDictionaries.Size = New System.Drawing.Size(212, 300)
        Me.dcDictionaries.TabImage = CType(resources.GetObject("dcDictionaries.TabImage"), System.Drawing.Image)
        Me.dcDictionaries.TabIndex = 4
        Me.dcDictionaries.Text = "Words & Dictionaries"
        '
        '_dcDictionaries_Toolbars_Dock_Area_Left
        '
        Me._dcDictionaries_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._dcDictionaries_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._dcDictionaries_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._dcDictionaries_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._dcDictionaries_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 24)
        Me._dcDictionaries_Toolbars_Dock_Area_Left.Name = "_dcDictionaries_Toolbars_Dock_Area_Left"
        Me._dcDictionaries_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 276)
        Me._dcDictionaries_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UTMDictionaries
        '
        'UTMDictionaries
        '
        Me.UTMDictionaries.DockWithinContainer = Me.dcDictionaries
        Me.UTMDictionaries.ImageListSmall = Me.IL_MiniToolbars
        Me.UTMDictionaries.LockToolbars = True
        Me.UTMDictionaries.ShowFullMenusDelay = 500
        TtbDictionaries.DockedColumn = 0
        TtbDictionaries.DockedRow = 0
        TtbDictionaries.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.False
        TtbDictionaries.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.False
        TtbDictionaries.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.False
        TtbDictionaries.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.False
        TtbDictionaries.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.True
        TtbDictionaries.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.False
        TtbDictionaries.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.False
        TtbDictionaries.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.True
        TtbDictionaries.Settings.PaddingLeft = 3
        TtbDictionaries.Text = "tbDictionaries"
        TsbDictionariesCategorized.Checked = True
        TsbDictionariesCategorized.InstanceProps.IsFirstInGroup = True
        TsbDictionariesAlphabetic.Checked = True
        TtbDictionaries.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {TbbOpenDictionaryPreset, TbbSaveDictionaryPreset, TsbDictionariesCategorized, TsbDictionariesAlphabetic, TneDictionariesEA})
        Me.UTMDictionaries.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {TtbDictionaries})
        OpenDictionaryPresetAppearance.Image = 0
        RttbbOpenDictionaryPreset.SharedProps.AppearancesSmall.Appearance = OpenDictionaryPresetAppearance
        RttbbOpenDictionaryPreset.SharedProps.Caption = "Open Dictionary Preset"
        RttbbOpenDictionaryPreset.SharedProps.ToolTipText = "Open Character Group Preset"
        SaveDictionaryPresetAppearance.Image = 1
        RttbbSaveDictionaryPreset.SharedProps.AppearancesSmall.Appearance = SaveDictionaryPresetAppearance
        RttbbSaveDictionaryPreset.SharedProps.Caption = "Save Dictionary Preset"
        RttbbSaveDictionaryPreset.SharedProps.ToolTipText = "Save Character Group Preset"
        RtsbDictionariesCategorized.Checked = True
        DictionariesCategorizedAppearance.Image = 8
        RtsbDictionariesCategorized.SharedProps.AppearancesSmall.Appearance = DictionariesCategorizedAppearance
        RtsbDictionariesCategorized.SharedProps.Caption = "Categorized"
        RtsbDictionariesCategorized.SharedProps.ToolTipText = "Categorized"
        RtsbDictionariesAlphabetic.Checked = True
        DictionariesAlphabeticAppearance.Image = 7
        RtsbDictionariesAlphabetic.SharedProps.AppearancesSmall.Appearance = DictionariesAlphabeticAppearance
        RtsbDictionariesAlphabetic.SharedProps.Caption = "Alphabetic"
        RtsbDictionariesAlphabetic.SharedProps.ToolTipText = "Alphabetic"
        DictionariesExpandAllAppearance.Image = 9
        RtneDictionariesEA.SharedProps.AppearancesSmall.Appearance = DictionariesExpandAllAppearance
        RtneDictionariesEA.SharedProps.Caption = "Expand All"
        RtneDictionariesEA.SharedProps.ToolTipText = "Expand all properties"
        Me.UTMDictionaries.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {RttbbOpenDictionaryPreset, RttbbSaveDictionaryPreset, RtsbDictionariesCategorized, RtsbDictionariesAlphabetic, RtneDictionariesEA})
        '
        '_dcDictionaries_Toolbars_Dock_Area_Right
        '
        Me._dcDictionaries_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._dcDictionaries_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._dcDictionaries_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._dcDictionaries_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._dcDictionaries_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(212, 24)
        Me._dcDictionaries_Toolbars_Dock_Area_Right.Name = "_dcDictionaries_Toolbars_Dock_Area_Right"
        Me._dcDictionaries_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 276)
        Me._dcDictionaries_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UTMDictionaries
        '
        '_dcDictionaries_Toolbars_Dock_Area_Top
        '
        Me._dcDictionaries_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._dcDictionaries_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._dcDictionaries_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._dcDictionaries_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._dcDictionaries_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._dcDictionaries_Toolbars_Dock_Area_Top.Name = "_dcDictionaries_Toolbars_Dock_Area_Top"
        Me._dcDictionaries_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(212, 24)
        Me._dcDictionaries_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UTMDictionaries
        '
        '_dcDictionaries_Toolbars_Dock_Area_Bottom
        '
        Me._dcDictionaries_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._dcDictionaries_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._dcDictionaries_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._dcDictionaries_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._dcDictionaries_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 300)
        Me._dcDictionaries_Toolbars_Dock_Area_Bottom.Name = "_dcDictionaries_Toolbars_Dock_Area_Bottom"
        Me._dcDictionaries_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(212, 0)
        Me._dcDictionaries_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UTMDictionaries
        '
        'dcOutput
        '
        Me.dcOutput.Controls.Add(Me.lOutput)
        Me.dcOutput.Guid = New System.Guid("03bdcc16-b17e-4cce-b576-a3ade5c125e7")
        Me.hp.SetHelpKeyword(Me.dcOutput, "Windows\O.htm")
        Me.hp.SetHelpNavigator(Me.dcOutput, System.Windows.Forms.HelpNavigator.Topic)
        Me.dcOutput.Location = New System.Drawing.Point(0, 29)
        Me.dcOutput.Name = "dcOutput"
        Me.hp.SetShowHelp(Me.dcOutput, True)
        Me.dcOutput.Size = New System.Drawing.Size(888, 139)
        Me.dcOutput.TabImage = CType(resources.GetObject("dcOutput.TabImage"), System.Drawing.Image)
        Me.dcOutput.TabIndex = 5
        Me.dcOutput.Text = "Output"
        '
        'lOutput
        '
        Me.lOutput.AllowColumnReorder = True
        Me.lOutput.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.cTime, Me.cEvent})
        Me.lOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hp.SetHelpKeyword(Me.lOutput, "Windows\O.htm")
        Me.hp.SetHelpNavigator(Me.lOutput, System.Windows.Forms.HelpNavigator.Topic)
        Me.lOutput.HideSelection = False
        Me.lOutput.Location = New System.Drawing.Point(0, 0)
        Me.lOutput.MultiSelect = False
        Me.lOutput.Name = "lOutput"
        Me.hp.SetShowHelp(Me.lOutput, True)
        Me.lOutput.Size = New System.Drawing.Size(888, 139)
        Me.lOutput.TabIndex = 1
        Me.lOutput.View = System.Windows.Forms.View.Details
        '
        'cTime
        '
        Me.cTime.Text = "Time"
        Me.cTime.Width = 120
        '
        'cEvent
        '
        Me.cEvent.Text = "Event"
        Me.cEvent.Width = 300
        '
        'doclist
        '
        Me.doclist.Cursor = System.Windows.Forms.Cursors.Default
        Me.doclist.Guid = New System.Guid("a91252dd-deaa-4010-b777-e53cefc0fa90")
        Me.hp.SetHelpKeyword(Me.doclist, "Windows\TabbedMDI.htm")
        Me.hp.SetHelpNavigator(Me.doclist, System.Windows.Forms.HelpNavigator.Topic)
        Me.doclist.LayoutSystem = New TD.SandDock.SplitLayoutSystem(250, 400)
        Me.doclist.Location = New System.Drawing.Point(224, 46)
        Me.doclist.Manager = Nothing
        Me.doclist.Name = "doclist"
        Me.doclist.Renderer = New TD.SandDock.Rendering.WhidbeyRenderer
        Me.hp.SetShowHelp(Me.doclist, True)
        Me.doclist.Size = New System.Drawing.Size(448, 348)
        Me.doclist.TabIndex = 54
        '
        'dcDBDictionaries
        '
        Me.dcDBDictionaries.Controls.Add(Me.pgvDBDictionaries)
        Me.dcDBDictionaries.Controls.Add(Me._dcDBDictionaries_Toolbars_Dock_Area_Left)
        Me.dcDBDictionaries.Controls.Add(Me._dcDBDictionaries_Toolbars_Dock_Area_Right)
        Me.dcDBDictionaries.Controls.Add(Me._dcDBDictionaries_Toolbars_Dock_Area_Top)
        Me.dcDBDictionaries.Controls.Add(Me._dcDBDictionaries_Toolbars_Dock_Area_Bottom)
        Me.dcDBDictionaries.Guid = New System.Guid("59f83b60-edb8-42b0-9c2a-1590ca5d5f56")
        Me.hp.SetHelpKeyword(Me.dcDBDictionaries, "Windows\DBD.htm")
        Me.hp.SetHelpNavigator(Me.dcDBDictionaries, System.Windows.Forms.HelpNavigator.Topic)
        Me.dcDBDictionaries.Location = New System.Drawing.Point(4, 25)
        Me.dcDBDictionaries.Name = "dcDBDictionaries"
        Me.hp.SetShowHelp(Me.dcDBDictionaries, True)
        Me.dcDBDictionaries.Size = New System.Drawing.Size(212, 300)
        Me.dcDBDictionaries.TabImage = CType(resources.GetObject("dcDBDictionaries.TabImage"), System.Drawing.Image)
        Me.dcDBDictionaries.TabIndex = 5
        Me.dcDBDictionaries.Text = "Data-Bound Dictionaries"
        '
        '_dcDBDictionaries_Toolbars_Dock_Area_Left
        '
        Me._dcDBDictionaries_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._dcDBDictionaries_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._dcDBDictionaries_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._dcDBDictionaries_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._dcDBDictionaries_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 24)
        Me._dcDBDictionaries_Toolbars_Dock_Area_Left.Name = "_dcDBDictionaries_Toolbars_Dock_Area_Left"
        Me._dcDBDictionaries_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 276)
        Me._dcDBDictionaries_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UTMDBDictionaries
        '
        'UTMDBDictionaries
        '
        Me.UTMDBDictionaries.DockWithinContainer = Me.dcDBDictionaries
        Me.UTMDBDictionaries.ImageListSmall = Me.IL_MiniToolbars
        Me.UTMDBDictionaries.LockToolbars = True
        Me.UTMDBDictionaries.ShowFullMenusDelay = 500
        TtbDBDictionaries.DockedColumn = 0
        TtbDBDictionaries.DockedRow = 0
        TtbDBDictionaries.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.False
        TtbDBDictionaries.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.False
        TtbDBDictionaries.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.False
        TtbDBDictionaries.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.False
        TtbDBDictionaries.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.True
        TtbDBDictionaries.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.False
        TtbDBDictionaries.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.False
        TtbDBDictionaries.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.True
        TtbDBDictionaries.Settings.PaddingLeft = 3
        TtbDBDictionaries.Text = "tbDictionaries"
        TsbDBDictionariesCategorized.Checked = True
        TsbDBDictionariesCategorized.InstanceProps.IsFirstInGroup = True
        TsbDBDictionariesAlphabetic.Checked = True
        TtbDBDictionaries.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {TbbOpenDBDictionaryPreset, TbbSaveDBDictionaryPreset, TsbDBDictionariesCategorized, TsbDBDictionariesAlphabetic, TneDBDictionariesEA})
        Me.UTMDBDictionaries.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {TtbDBDictionaries})
        OpenDBDictionaryPresetAppearance.Image = 0
        RttbbOpenDBDictionaryPreset.SharedProps.AppearancesSmall.Appearance = OpenDBDictionaryPresetAppearance
        RttbbOpenDBDictionaryPreset.SharedProps.Caption = "Open Data-Bound Dictionary Preset"
        RttbbOpenDBDictionaryPreset.SharedProps.ToolTipText = "Open Character Group Preset"
        SaveDBDictionaryPresetAppearance.Image = 1
        RttbbSaveDBDictionaryPreset.SharedProps.AppearancesSmall.Appearance = SaveDBDictionaryPresetAppearance
        RttbbSaveDBDictionaryPreset.SharedProps.Caption = "Save Data-Bound Dictionary Preset"
        RttbbSaveDBDictionaryPreset.SharedProps.ToolTipText = "Save Character Group Preset"
        RtsbDBDictionariesCategorized.Checked = True
        DBDictionariesCategorizedAppearance.Image = 8
        RtsbDBDictionariesCategorized.SharedProps.AppearancesSmall.Appearance = DBDictionariesCategorizedAppearance
        RtsbDBDictionariesCategorized.SharedProps.Caption = "Categorized"
        RtsbDBDictionariesCategorized.SharedProps.ToolTipText = "Categorized"
        RtsbDBDictionariesAlphabetic.Checked = True
        DBDictionariesAlphabeticAppearance.Image = 7
        RtsbDBDictionariesAlphabetic.SharedProps.AppearancesSmall.Appearance = DBDictionariesAlphabeticAppearance
        RtsbDBDictionariesAlphabetic.SharedProps.Caption = "Alphabetic"
        RtsbDBDictionariesAlphabetic.SharedProps.ToolTipText = "Alphabetic"
        DBDictionariesExpandAllAppearance.Image = 9
        RtneDBDictionariesEA.SharedProps.AppearancesSmall.Appearance = DBDictionariesExpandAllAppearance
        RtneDBDictionariesEA.SharedProps.Caption = "Expand All"
        RtneDBDictionariesEA.SharedProps.ToolTipText = "Expand all properties"
        Me.UTMDBDictionaries.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {RttbbOpenDBDictionaryPreset, RttbbSaveDBDictionaryPreset, RtsbDBDictionariesCategorized, RtsbDBDictionariesAlphabetic, RtneDBDictionariesEA})
        '
        '_dcDBDictionaries_Toolbars_Dock_Area_Right
        '
        Me._dcDBDictionaries_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._dcDBDictionaries_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._dcDBDictionaries_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._dcDBDictionaries_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._dcDBDictionaries_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(212, 24)
        Me._dcDBDictionaries_Toolbars_Dock_Area_Right.Name = "_dcDBDictionaries_Toolbars_Dock_Area_Right"
        Me._dcDBDictionaries_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 276)
        Me._dcDBDictionaries_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UTMDBDictionaries
        '
        '_dcDBDictionaries_Toolbars_Dock_Area_Top
        '
        Me._dcDBDictionaries_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._dcDBDictionaries_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._dcDBDictionaries_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._dcDBDictionaries_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._dcDBDictionaries_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._dcDBDictionaries_Toolbars_Dock_Area_Top.Name = "_dcDBDictionaries_Toolbars_Dock_Area_Top"
        Me._dcDBDictionaries_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(212, 24)
        Me._dcDBDictionaries_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UTMDBDictionaries
        '
        '_dcDBDictionaries_Toolbars_Dock_Area_Bottom
        '
        Me._dcDBDictionaries_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._dcDBDictionaries_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._dcDBDictionaries_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._dcDBDictionaries_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._dcDBDictionaries_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 300)
        Me._dcDBDictionaries_Toolbars_Dock_Area_Bottom.Name = "_dcDBDictionaries_Toolbars_Dock_Area_Bottom"
        Me._dcDBDictionaries_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(212, 0)
        Me._dcDBDictionaries_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UTMDBDictionaries
        '
        'cmc
        '
        Me.cmc.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRegenerate, Me.MenuItem9, Me.mnuCut, Me.mnuCopy, Me.mnuPaste, Me.mnuDelete, Me.MenuItem20, Me.mnuSelectAll})
        '
        'SandDockManager1
        '
        Me.SandDockManager1.OwnerForm = Me
        Me.SandDockManager1.Renderer = New TD.SandDock.Rendering.Office2003Renderer
        '
        'leftSandDock
        '
        Me.leftSandDock.Controls.Add(Me.dcPasswordOptions)
        Me.leftSandDock.Controls.Add(Me.dcCharacterGroups)
        Me.leftSandDock.Controls.Add(Me.dcPronounceable)
        Me.leftSandDock.Dock = System.Windows.Forms.DockStyle.Left
        Me.leftSandDock.Guid = New System.Guid("17dc2e0c-596f-4409-8bbd-a2100eaf7da8")
        Me.leftSandDock.LayoutSystem = New TD.SandDock.SplitLayoutSystem(250, 400, System.Windows.Forms.Orientation.Horizontal, New TD.SandDock.LayoutSystemBase() {New TD.SandDock.ControlLayoutSystem(220, 172, New TD.SandDock.DockControl() {Me.dcPasswordOptions, Me.dcPronounceable}, Me.dcPronounceable), New TD.SandDock.ControlLayoutSystem(220, 172, New TD.SandDock.DockControl() {Me.dcCharacterGroups}, Me.dcCharacterGroups)})
        Me.leftSandDock.Location = New System.Drawing.Point(0, 46)
        Me.leftSandDock.Manager = Me.SandDockManager1
        Me.leftSandDock.Name = "leftSandDock"
        Me.leftSandDock.Size = New System.Drawing.Size(224, 348)
        Me.leftSandDock.TabIndex = 50
        '
        'dcPronounceable
        '
        Me.dcPronounceable.Controls.Add(Me.pgvPronounceable)
        Me.dcPronounceable.Controls.Add(Me._dcPronounceable_Toolbars_Dock_Area_Left)
        Me.dcPronounceable.Controls.Add(Me._dcPronounceable_Toolbars_Dock_Area_Right)
        Me.dcPronounceable.Controls.Add(Me._dcPronounceable_Toolbars_Dock_Area_Top)
        Me.dcPronounceable.Controls.Add(Me._dcPronounceable_Toolbars_Dock_Area_Bottom)
        Me.dcPronounceable.Guid = New System.Guid("4458b447-4dd8-4a5d-ae8e-0468b0e96e9e")
        Me.dcPronounceable.Location = New System.Drawing.Point(0, 25)
        Me.dcPronounceable.Name = "dcPronounceable"
        Me.dcPronounceable.Size = New System.Drawing.Size(220, 124)
        Me.dcPronounceable.TabImage = CType(resources.GetObject("dcPronounceable.TabImage"), System.Drawing.Image)
        Me.dcPronounceable.TabIndex = 4
        Me.dcPronounceable.Text = "Pronounceable Options"
        '
        '_dcPronounceable_Toolbars_Dock_Area_Left
        '
        Me._dcPronounceable_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._dcPronounceable_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._dcPronounceable_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._dcPronounceable_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._dcPronounceable_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 24)
        Me._dcPronounceable_Toolbars_Dock_Area_Left.Name = "_dcPronounceable_Toolbars_Dock_Area_Left"
        Me._dcPronounceable_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 100)
        Me._dcPronounceable_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UTMPronounceable
        '
        'UTMPronounceable
        '
        Me.UTMPronounceable.DockWithinContainer = Me.dcPronounceable
        Me.UTMPronounceable.ImageListSmall = Me.IL_MiniToolbars
        Me.UTMPronounceable.LockToolbars = True
        Me.UTMPronounceable.ShowFullMenusDelay = 500
        TtbPronounceable.DockedColumn = 0
        TtbPronounceable.DockedRow = 0
        TtbPronounceable.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.False
        TtbPronounceable.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.False
        TtbPronounceable.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.False
        TtbPronounceable.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.False
        TtbPronounceable.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.True
        TtbPronounceable.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.False
        TtbPronounceable.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.False
        TtbPronounceable.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.True
        TtbPronounceable.Settings.PaddingLeft = 3
        TtbPronounceable.Text = "tbCharacterGroups"
        TsbPronounceableCategorized.Checked = True
        TsbPronounceableCategorized.InstanceProps.IsFirstInGroup = True
        TsbPronounceableAlphabetic.Checked = True
        TtbPronounceable.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {TbbOpenPronounceableOptionsPreset, TbbSavePronounceableOptionsPreset, TsbPronounceableCategorized, TsbPronounceableAlphabetic, TnePronounceableEA})
        Me.UTMPronounceable.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {TtbPronounceable})
        OpenPronounceableOptionsPresetAppearance.Image = 0
        RttbbOpenPronounceableOptionsPreset.SharedProps.AppearancesSmall.Appearance = OpenPronounceableOptionsPresetAppearance
        RttbbOpenPronounceableOptionsPreset.SharedProps.Caption = "Open Pronounceable Options Preset"
        RttbbOpenPronounceableOptionsPreset.SharedProps.ToolTipText = "Open Character Group Preset"
        SavePronounceableOptionsPresetAppearance.Image = 1
        RttbbSavePronounceableOptionsPreset.SharedProps.AppearancesSmall.Appearance = SavePronounceableOptionsPresetAppearance
        RttbbSavePronounceableOptionsPreset.SharedProps.Caption = "Save Pronounceable Options Preset"
        RttbbSavePronounceableOptionsPreset.SharedProps.ToolTipText = "Save Character Group Preset"
        RtsbPronounceableCategorized.Checked = True
        PronounceableCategorizedAppearance.Image = 8
        RtsbPronounceableCategorized.SharedProps.AppearancesSmall.Appearance = PronounceableCategorizedAppearance
        RtsbPronounceableCategorized.SharedProps.Caption = "Categorized"
        RtsbPronounceableCategorized.SharedProps.ToolTipText = "Categorized"
        RtsbPronounceableAlphabetic.Checked = True
        PronounceableAlphabeticAppearance.Image = 7
        RtsbPronounceableAlphabetic.SharedProps.AppearancesSmall.Appearance = PronounceableAlphabeticAppearance
        RtsbPronounceableAlphabetic.SharedProps.Caption = "Alphabetic"
        RtsbPronounceableAlphabetic.SharedProps.ToolTipText = "Alphabetic"
        PronounceableExpandAllAppearance.Image = 9
        RtnePronounceableEA.SharedProps.AppearancesSmall.Appearance = PronounceableExpandAllAppearance
        RtnePronounceableEA.SharedProps.Caption = "Expand All"
        RtnePronounceableEA.SharedProps.ToolTipText = "Expand all properties"
        Me.UTMPronounceable.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {RttbbOpenPronounceableOptionsPreset, RttbbSavePronounceableOptionsPreset, RtsbPronounceableCategorized, RtsbPronounceableAlphabetic, RtnePronounceableEA})
        '
        '_dcPronounceable_Toolbars_Dock_Area_Right
        '
        Me._dcPronounceable_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._dcPronounceable_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._dcPronounceable_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._dcPronounceable_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._dcPronounceable_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(220, 24)
        Me._dcPronounceable_Toolbars_Dock_Area_Right.Name = "_dcPronounceable_Toolbars_Dock_Area_Right"
        Me._dcPronounceable_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 100)
        Me._dcPronounceable_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UTMPronounceable
        '
        '_dcPronounceable_Toolbars_Dock_Area_Top
        '
        Me._dcPronounceable_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._dcPronounceable_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._dcPronounceable_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._dcPronounceable_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._dcPronounceable_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._dcPronounceable_Toolbars_Dock_Area_Top.Name = "_dcPronounceable_Toolbars_Dock_Area_Top"
        Me._dcPronounceable_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(220, 24)
        Me._dcPronounceable_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UTMPronounceable
        '
        '_dcPronounceable_Toolbars_Dock_Area_Bottom
        '
        Me._dcPronounceable_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._dcPronounceable_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._dcPronounceable_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._dcPronounceable_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._dcPronounceable_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 124)
        Me._dcPronounceable_Toolbars_Dock_Area_Bottom.Name = "_dcPronounceable_Toolbars_Dock_Area_Bottom"
        Me._dcPronounceable_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(220, 0)
        Me._dcPronounceable_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UTMPronounceable
        '
        'rightSandDock
        '
        Me.rightSandDock.Controls.Add(Me.dcDictionaries)
        Me.rightSandDock.Controls.Add(Me.dcDBDictionaries)
        Me.rightSandDock.Dock = System.Windows.Forms.DockStyle.Right
    End Sub

#End Region

End Class
