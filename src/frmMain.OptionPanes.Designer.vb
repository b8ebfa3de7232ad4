#Region " Imports "
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.Compatibility.VB6
#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
        Dim Appearance106 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Categorized", "")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Alphabetic", "")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("EA", "")
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Categorized", "")
        Dim Appearance63 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Alphabetic", "")
        Dim Appearance64 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("EA", "")
        Dim Appearance65 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance114 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Mask List")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save Mask List")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete Active Mask")
        Dim LabelTool3 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("Active Mask:")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Mask List")
        Dim Appearance66 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save Mask List")
        Dim Appearance67 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete Active Mask")
        Dim Appearance68 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim LabelTool4 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("Active Mask:")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Username Mask List")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save Username Mask List")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete Active Mask")
        Dim LabelTool5 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("Active Mask:")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Username Mask List")
        Dim Appearance74 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save Username Mask List")
        Dim Appearance75 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete Active Mask")
        Dim Appearance76 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim LabelTool6 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("Active Mask:")
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("tbPasswordOptions")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("tbTMaskOptions")
        Dim UltraToolbar5 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("tbBMaskOptions")
        Dim UltraToolbar8 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("tbUsernameOptions")
        Dim UltraToolbar9 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("tbBUsernameOptions")
        '
        'pgvPasswordOptions
        '
        Me.pgvPasswordOptions.CommandsVisibleIfAvailable = True
        Me.tmMainToolbars.SetContextMenuUltra(Me.pgvPasswordOptions, "cmPO")
        Me.pgvPasswordOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hp.SetHelpKeyword(Me.pgvPasswordOptions, "Windows\PO.htm")
        Me.hp.SetHelpNavigator(Me.pgvPasswordOptions, System.Windows.Forms.HelpNavigator.Topic)
        Me.pgvPasswordOptions.HelpVisible = False
        Me.pgvPasswordOptions.LargeButtons = False
        Me.pgvPasswordOptions.LineColor = System.Drawing.SystemColors.ScrollBar
        Me.pgvPasswordOptions.Location = New System.Drawing.Point(0, 24)
        Me.pgvPasswordOptions.Name = "pgvPasswordOptions"
        Me.pgvPasswordOptions.PropertySort = System.Windows.Forms.PropertySort.Categorized
        Me.hp.SetShowHelp(Me.pgvPasswordOptions, True)
        Me.pgvPasswordOptions.Size = New System.Drawing.Size(220, 100)
        Me.pgvPasswordOptions.TabIndex = 5
        Me.pgvPasswordOptions.Text = "Password Options"
        Me.pgvPasswordOptions.ToolbarVisible = False
        Me.pgvPasswordOptions.ViewBackColor = System.Drawing.SystemColors.Window
        Me.pgvPasswordOptions.ViewForeColor = System.Drawing.SystemColors.WindowText
        '
        'pgvCharacterGroups
        '
        Me.pgvCharacterGroups.CommandsVisibleIfAvailable = True
        Me.tmMainToolbars.SetContextMenuUltra(Me.pgvCharacterGroups, "cmCG")
        Me.pgvCharacterGroups.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hp.SetHelpKeyword(Me.pgvCharacterGroups, "Windows\CG.htm")
        Me.hp.SetHelpNavigator(Me.pgvCharacterGroups, System.Windows.Forms.HelpNavigator.Topic)
        Me.pgvCharacterGroups.HelpVisible = False
        Me.pgvCharacterGroups.LargeButtons = False
        Me.pgvCharacterGroups.LineColor = System.Drawing.SystemColors.ScrollBar
        Me.pgvCharacterGroups.Location = New System.Drawing.Point(0, 24)
        Me.pgvCharacterGroups.Name = "pgvCharacterGroups"
        Me.hp.SetShowHelp(Me.pgvCharacterGroups, True)
        Me.pgvCharacterGroups.Size = New System.Drawing.Size(220, 100)
        Me.pgvCharacterGroups.TabIndex = 4
        Me.pgvCharacterGroups.Text = "Character Groups"
        Me.pgvCharacterGroups.ToolbarVisible = False
        Me.pgvCharacterGroups.ViewBackColor = System.Drawing.SystemColors.Window
        Me.pgvCharacterGroups.ViewForeColor = System.Drawing.SystemColors.WindowText
        '
        'pgvDictionaries
        '
        Me.pgvDictionaries.CommandsVisibleIfAvailable = True
        Me.tmMainToolbars.SetContextMenuUltra(Me.pgvDictionaries, "cmD")
        Me.pgvDictionaries.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hp.SetHelpKeyword(Me.pgvDictionaries, "Windows\D.htm")
        Me.hp.SetHelpNavigator(Me.pgvDictionaries, System.Windows.Forms.HelpNavigator.Topic)
        Me.pgvDictionaries.HelpVisible = False
        Me.pgvDictionaries.LargeButtons = False
        Me.pgvDictionaries.LineColor = System.Drawing.SystemColors.ScrollBar
        Me.pgvDictionaries.Location = New System.Drawing.Point(0, 24)
        Me.pgvDictionaries.Name = "pgvDictionaries"
        Me.pgvDictionaries.PropertySort = System.Windows.Forms.PropertySort.Categorized
        Me.hp.SetShowHelp(Me.pgvDictionaries, True)
        Me.pgvDictionaries.Size = New System.Drawing.Size(212, 276)
        Me.pgvDictionaries.TabIndex = 6
        Me.pgvDictionaries.Text = "Password Options"
        Me.pgvDictionaries.ToolbarVisible = False
        Me.pgvDictionaries.ViewBackColor = System.Drawing.SystemColors.Window
        Me.pgvDictionaries.ViewForeColor = System.Drawing.SystemColors.WindowText
        '
        'pgvDBDictionaries
        '
        Me.pgvDBDictionaries.CommandsVisibleIfAvailable = True
        Me.tmMainToolbars.SetContextMenuUltra(Me.pgvDBDictionaries, "cmDBD")
        Me.pgvDBDictionaries.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hp.SetHelpKeyword(Me.pgvDBDictionaries, "Windows\DBD.htm")
        Me.hp.SetHelpNavigator(Me.pgvDBDictionaries, System.Windows.Forms.HelpNavigator.Topic)
        Me.pgvDBDictionaries.HelpVisible = False
        Me.pgvDBDictionaries.LargeButtons = False
        Me.pgvDBDictionaries.LineColor = System.Drawing.SystemColors.ScrollBar
        Me.pgvDBDictionaries.Location = New System.Drawing.Point(0, 24)
        Me.pgvDBDictionaries.Name = "pgvDBDictionaries"
        Me.pgvDBDictionaries.PropertySort = System.Windows.Forms.PropertySort.Categorized
        Me.hp.SetShowHelp(Me.pgvDBDictionaries, True)
        Me.pgvDBDictionaries.Size = New System.Drawing.Size(212, 276)
        Me.pgvDBDictionaries.TabIndex = 7
        Me.pgvDBDictionaries.Text = "Data-Bound Dictionaries"
        Me.pgvDBDictionaries.ToolbarVisible = False
        Me.pgvDBDictionaries.ViewBackColor = System.Drawing.SystemColors.Window
        Me.pgvDBDictionaries.ViewForeColor = System.Drawing.SystemColors.WindowText
        '
        'pgvPronounceable
        '
        Me.pgvPronounceable.CommandsVisibleIfAvailable = True
        Me.tmMainToolbars.SetContextMenuUltra(Me.pgvPronounceable, "cmPN")
        Me.pgvPronounceable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hp.SetHelpKeyword(Me.pgvPronounceable, "Windows\CG.htm")
        Me.hp.SetHelpNavigator(Me.pgvPronounceable, System.Windows.Forms.HelpNavigator.Topic)
        Me.pgvPronounceable.HelpVisible = False
        Me.pgvPronounceable.LargeButtons = False
        Me.pgvPronounceable.LineColor = System.Drawing.SystemColors.ScrollBar
        Me.pgvPronounceable.Location = New System.Drawing.Point(0, 24)
        Me.pgvPronounceable.Name = "pgvPronounceable"
        Me.hp.SetShowHelp(Me.pgvPronounceable, True)
        Me.pgvPronounceable.Size = New System.Drawing.Size(220, 100)
        Me.pgvPronounceable.TabIndex = 5
        Me.pgvPronounceable.Text = "Character Groups"
        Me.pgvPronounceable.ToolbarVisible = False
        Me.pgvPronounceable.ViewBackColor = System.Drawing.SystemColors.Window
        Me.pgvPronounceable.ViewForeColor = System.Drawing.SystemColors.WindowText
        '
        '_frmMain_Toolbars_Dock_Area_Left
        '
        Me._frmMain_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frmMain_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmMain_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMain_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 46)
        Me._frmMain_Toolbars_Dock_Area_Left.Name = "_frmMain_Toolbars_Dock_Area_Left"
        Me._frmMain_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 539)
        Me._frmMain_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tmMainToolbars
        '
        '_frmMain_Toolbars_Dock_Area_Right
        '
        Me._frmMain_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frmMain_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmMain_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMain_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(888, 46)
        Me._frmMain_Toolbars_Dock_Area_Right.Name = "_frmMain_Toolbars_Dock_Area_Right"
        Me._frmMain_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 539)
        Me._frmMain_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tmMainToolbars
        '
        '_frmMain_Toolbars_Dock_Area_Top
        '
        Me._frmMain_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frmMain_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMain_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMain_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmMain_Toolbars_Dock_Area_Top.Name = "_frmMain_Toolbars_Dock_Area_Top"
        Me._frmMain_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(888, 46)
        Me._frmMain_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tmMainToolbars
        '
        '_frmMain_Toolbars_Dock_Area_Bottom
        '
        Me._frmMain_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frmMain_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmMain_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMain_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 585)
        Me._frmMain_Toolbars_Dock_Area_Bottom.Name = "_frmMain_Toolbars_Dock_Area_Bottom"
        Me._frmMain_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(888, 0)
        Me._frmMain_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tmMainToolbars
        '
        'dcPasswordOptions
        '
        Me.dcPasswordOptions.Controls.Add(Me.pgvPasswordOptions)
        Me.dcPasswordOptions.Controls.Add(Me._dcPasswordOptions_Toolbars_Dock_Area_Left)
        Me.dcPasswordOptions.Controls.Add(Me._dcPasswordOptions_Toolbars_Dock_Area_Right)
        Me.dcPasswordOptions.Controls.Add(Me._dcPasswordOptions_Toolbars_Dock_Area_Top)
        Me.dcPasswordOptions.Controls.Add(Me._dcPasswordOptions_Toolbars_Dock_Area_Bottom)
        Me.dcPasswordOptions.Guid = New System.Guid("c6c76f22-8e21-4ec6-bc9d-8f1c53621452")
        Me.hp.SetHelpKeyword(Me.dcPasswordOptions, "Windows\PO.htm")
        Me.hp.SetHelpNavigator(Me.dcPasswordOptions, System.Windows.Forms.HelpNavigator.Topic)
        Me.dcPasswordOptions.Location = New System.Drawing.Point(0, 25)
        Me.dcPasswordOptions.Name = "dcPasswordOptions"
        Me.hp.SetShowHelp(Me.dcPasswordOptions, True)
        Me.dcPasswordOptions.Size = New System.Drawing.Size(220, 124)
        Me.dcPasswordOptions.TabImage = CType(resources.GetObject("dcPasswordOptions.TabImage"), System.Drawing.Image)
        Me.dcPasswordOptions.TabIndex = 0
        Me.dcPasswordOptions.Text = "Password Options"
        '
        '_dcPasswordOptions_Toolbars_Dock_Area_Left
        '
        Me._dcPasswordOptions_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._dcPasswordOptions_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._dcPasswordOptions_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._dcPasswordOptions_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._dcPasswordOptions_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 24)
        Me._dcPasswordOptions_Toolbars_Dock_Area_Left.Name = "_dcPasswordOptions_Toolbars_Dock_Area_Left"
        Me._dcPasswordOptions_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 100)
        Me._dcPasswordOptions_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UTMPasswordOptions
        '
        'UTMPasswordOptions
        '
        Me.UTMPasswordOptions.DockWithinContainer = Me.dcPasswordOptions
        Me.UTMPasswordOptions.ImageListSmall = Me.IL_MiniToolbars
        Me.UTMPasswordOptions.LockToolbars = True
        Me.UTMPasswordOptions.ShowFullMenusDelay = 500
        Me.UTMPasswordOptions.ShowQuickCustomizeButton = False
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        Appearance114.ImageBackground = CType(resources.GetObject("Appearance114.ImageBackground"), System.Drawing.Image)
        UltraToolbar1.Settings.Appearance = Appearance114
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Settings.PaddingLeft = 3
        UltraToolbar1.ShowInToolbarList = False
        UltraToolbar1.Text = "tbPasswordOptions"
        StateButtonTool1.Checked = True
        StateButtonTool2.Checked = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool1, StateButtonTool2, StateButtonTool3})
        Me.UTMPasswordOptions.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.UTMPasswordOptions.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        Me.UTMPasswordOptions.ToolbarSettings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        StateButtonTool4.Checked = True
        Appearance63.Image = 8
        StateButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance63
        StateButtonTool4.SharedProps.Caption = "Categorized"
        StateButtonTool4.SharedProps.ToolTipText = "Categorized"
        StateButtonTool5.Checked = True
        Appearance64.Image = 7
        StateButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance64
        StateButtonTool5.SharedProps.Caption = "Alphabetic"
        StateButtonTool5.SharedProps.ToolTipText = "Alphabetic"
        Appearance65.Image = 9
        StateButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance65
        StateButtonTool6.SharedProps.Caption = "Expand All"
        StateButtonTool6.SharedProps.ToolTipText = "Expand all properties"
        Me.UTMPasswordOptions.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool4, StateButtonTool5, StateButtonTool6})
        '
        '_dcPasswordOptions_Toolbars_Dock_Area_Right
        '
        Me._dcPasswordOptions_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._dcPasswordOptions_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._dcPasswordOptions_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._dcPasswordOptions_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._dcPasswordOptions_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(220, 24)
        Me._dcPasswordOptions_Toolbars_Dock_Area_Right.Name = "_dcPasswordOptions_Toolbars_Dock_Area_Right"
        Me._dcPasswordOptions_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 100)
        Me._dcPasswordOptions_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UTMPasswordOptions
        '
        '_dcPasswordOptions_Toolbars_Dock_Area_Top
        '
        Me._dcPasswordOptions_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._dcPasswordOptions_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._dcPasswordOptions_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._dcPasswordOptions_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._dcPasswordOptions_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._dcPasswordOptions_Toolbars_Dock_Area_Top.Name = "_dcPasswordOptions_Toolbars_Dock_Area_Top"
        Me._dcPasswordOptions_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(220, 24)
        Me._dcPasswordOptions_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UTMPasswordOptions
        '
        '_dcPasswordOptions_Toolbars_Dock_Area_Bottom
        '
        Me._dcPasswordOptions_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._dcPasswordOptions_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._dcPasswordOptions_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._dcPasswordOptions_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._dcPasswordOptions_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 124)
        Me._dcPasswordOptions_Toolbars_Dock_Area_Bottom.Name = "_dcPasswordOptions_Toolbars_Dock_Area_Bottom"
        Me._dcPasswordOptions_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(220, 0)
        Me._dcPasswordOptions_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UTMPasswordOptions
        '
        'dcMaskOptions
        '
        Me.dcMaskOptions.Controls.Add(Me.gMasks)
        Me.dcMaskOptions.Controls.Add(Me._dcMaskOptions_Toolbars_Dock_Area_Left)
        Me.dcMaskOptions.Controls.Add(Me._dcMaskOptions_Toolbars_Dock_Area_Right)
        Me.dcMaskOptions.Controls.Add(Me._dcMaskOptions_Toolbars_Dock_Area_Top)
        Me.dcMaskOptions.Controls.Add(Me._dcMaskOptions_Toolbars_Dock_Area_Bottom)
        Me.dcMaskOptions.Guid = New System.Guid("e8946416-c81d-4763-b386-152c150aeb2a")
        Me.hp.SetHelpKeyword(Me.dcMaskOptions, "Windows\MO.htm")
        Me.hp.SetHelpNavigator(Me.dcMaskOptions, System.Windows.Forms.HelpNavigator.Topic)
        Me.dcMaskOptions.Location = New System.Drawing.Point(0, 29)
        Me.dcMaskOptions.Name = "dcMaskOptions"
        Me.hp.SetShowHelp(Me.dcMaskOptions, True)
        Me.dcMaskOptions.Size = New System.Drawing.Size(888, 139)
        Me.dcMaskOptions.TabImage = CType(resources.GetObject("dcMaskOptions.TabImage"), System.Drawing.Image)
        Me.dcMaskOptions.TabIndex = 1
        Me.dcMaskOptions.Text = "Masks"
        '
        'gMasks
        '
        Me.gMasks.CaptionVisible = False
        Me.gMasks.DataMember = ""
        Me.gMasks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gMasks.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.hp.SetHelpKeyword(Me.gMasks, "Windows\MO.htm")
        Me.hp.SetHelpNavigator(Me.gMasks, System.Windows.Forms.HelpNavigator.Topic)
        Me.gMasks.Location = New System.Drawing.Point(0, 24)
        Me.gMasks.Name = "gMasks"
        Me.hp.SetShowHelp(Me.gMasks, True)
        Me.gMasks.Size = New System.Drawing.Size(888, 93)
        Me.gMasks.TabIndex = 5
        '
        '_dcMaskOptions_Toolbars_Dock_Area_Left
        '
        Me._dcMaskOptions_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._dcMaskOptions_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._dcMaskOptions_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._dcMaskOptions_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._dcMaskOptions_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 24)
        Me._dcMaskOptions_Toolbars_Dock_Area_Left.Name = "_dcMaskOptions_Toolbars_Dock_Area_Left"
        Me._dcMaskOptions_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 93)
        Me._dcMaskOptions_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UTMMaskOptions
        '
        'UTMMaskOptions
        '
        Me.UTMMaskOptions.DockWithinContainer = Me.dcMaskOptions
        Me.UTMMaskOptions.ImageListSmall = Me.IL_MiniToolbars
        Me.UTMMaskOptions.LockToolbars = True
        Me.UTMMaskOptions.ShowFullMenusDelay = 500
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        UltraToolbar2.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar2.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar2.Settings.PaddingLeft = 3
        UltraToolbar2.Text = "tbTMaskOptions"
        ButtonTool15.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool13, ButtonTool14, ButtonTool15})
        UltraToolbar5.DockedColumn = 0
        UltraToolbar5.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        UltraToolbar5.DockedRow = 0
        UltraToolbar5.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar5.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar5.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar5.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar5.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar5.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar5.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar5.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar5.Text = "tbBMaskOptions"
        UltraToolbar5.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {LabelTool3})
        Me.UTMMaskOptions.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar2, UltraToolbar5})
        Appearance66.Image = 0
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance66
        ButtonTool16.SharedProps.Caption = "Open Mask List"
        ButtonTool16.SharedProps.ToolTipText = "Open Mask List"
        Appearance67.Image = 1
        ButtonTool17.SharedProps.AppearancesSmall.Appearance = Appearance67
        ButtonTool17.SharedProps.Caption = "Save Mask List"
        ButtonTool17.SharedProps.ToolTipText = "Save Mask List"
        Appearance68.Image = 3
        ButtonTool18.SharedProps.AppearancesSmall.Appearance = Appearance68
        ButtonTool18.SharedProps.Caption = "Delete Active Mask"
        ButtonTool18.SharedProps.ToolTipText = "Delete Active Mask"
        LabelTool4.SharedProps.Caption = "Active Mask:"
        Me.UTMMaskOptions.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool16, ButtonTool17, ButtonTool18, LabelTool4})
        '
        '_dcMaskOptions_Toolbars_Dock_Area_Right
        '
        Me._dcMaskOptions_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._dcMaskOptions_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._dcMaskOptions_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._dcMaskOptions_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._dcMaskOptions_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(888, 24)
        Me._dcMaskOptions_Toolbars_Dock_Area_Right.Name = "_dcMaskOptions_Toolbars_Dock_Area_Right"
        Me._dcMaskOptions_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 93)
        Me._dcMaskOptions_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UTMMaskOptions
        '
        '_dcMaskOptions_Toolbars_Dock_Area_Top
        '
        Me._dcMaskOptions_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._dcMaskOptions_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._dcMaskOptions_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._dcMaskOptions_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._dcMaskOptions_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._dcMaskOptions_Toolbars_Dock_Area_Top.Name = "_dcMaskOptions_Toolbars_Dock_Area_Top"
        Me._dcMaskOptions_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(888, 24)
        Me._dcMaskOptions_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UTMMaskOptions
        '
        '_dcMaskOptions_Toolbars_Dock_Area_Bottom
        '
        Me._dcMaskOptions_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._dcMaskOptions_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._dcMaskOptions_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._dcMaskOptions_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._dcMaskOptions_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 117)
        Me._dcMaskOptions_Toolbars_Dock_Area_Bottom.Name = "_dcMaskOptions_Toolbars_Dock_Area_Bottom"
        Me._dcMaskOptions_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(888, 22)
        Me._dcMaskOptions_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UTMMaskOptions
        '
        'dcUsernameOptions
        '
        Me.dcUsernameOptions.Controls.Add(Me.gUMasks)
        Me.dcUsernameOptions.Controls.Add(Me._dcUsernameOptions_Toolbars_Dock_Area_Left)
        Me.dcUsernameOptions.Controls.Add(Me._dcUsernameOptions_Toolbars_Dock_Area_Right)
        Me.dcUsernameOptions.Controls.Add(Me._dcUsernameOptions_Toolbars_Dock_Area_Top)
        Me.dcUsernameOptions.Controls.Add(Me._dcUsernameOptions_Toolbars_Dock_Area_Bottom)
        Me.dcUsernameOptions.Guid = New System.Guid("06fde95a-e818-45fa-afac-c307e8af4254")
        Me.hp.SetHelpKeyword(Me.dcUsernameOptions, "Windows\UO.htm")
        Me.hp.SetHelpNavigator(Me.dcUsernameOptions, System.Windows.Forms.HelpNavigator.Topic)
        Me.dcUsernameOptions.Location = New System.Drawing.Point(0, 29)
        Me.dcUsernameOptions.Name = "dcUsernameOptions"
        Me.hp.SetShowHelp(Me.dcUsernameOptions, True)
        Me.dcUsernameOptions.Size = New System.Drawing.Size(888, 139)
        Me.dcUsernameOptions.TabImage = CType(resources.GetObject("dcUsernameOptions.TabImage"), System.Drawing.Image)
        Me.dcUsernameOptions.TabIndex = 2
        Me.dcUsernameOptions.Text = "Usernames"
        '
        'gUMasks
        '
        Me.gUMasks.CaptionVisible = False
        Me.gUMasks.DataMember = ""
        Me.gUMasks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gUMasks.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.hp.SetHelpKeyword(Me.gUMasks, "Windows\UO.htm")
        Me.hp.SetHelpNavigator(Me.gUMasks, System.Windows.Forms.HelpNavigator.Topic)
        Me.gUMasks.Location = New System.Drawing.Point(0, 24)
        Me.gUMasks.Name = "gUMasks"
        Me.hp.SetShowHelp(Me.gUMasks, True)
        Me.gUMasks.Size = New System.Drawing.Size(888, 93)
        Me.gUMasks.TabIndex = 7
        '
        '_dcUsernameOptions_Toolbars_Dock_Area_Left
        '
        Me._dcUsernameOptions_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._dcUsernameOptions_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._dcUsernameOptions_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._dcUsernameOptions_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._dcUsernameOptions_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 24)
        Me._dcUsernameOptions_Toolbars_Dock_Area_Left.Name = "_dcUsernameOptions_Toolbars_Dock_Area_Left"
        Me._dcUsernameOptions_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 93)
        Me._dcUsernameOptions_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UTMUsernameOptions
        '
        'UTMUsernameOptions
        '
        Me.UTMUsernameOptions.DockWithinContainer = Me.dcUsernameOptions
        Me.UTMUsernameOptions.ImageListSmall = Me.IL_MiniToolbars
        Me.UTMUsernameOptions.LockToolbars = True
        Me.UTMUsernameOptions.ShowFullMenusDelay = 500
        UltraToolbar8.DockedColumn = 0
        UltraToolbar8.DockedRow = 0
        UltraToolbar8.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar8.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar8.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar8.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar8.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar8.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar8.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar8.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar8.Settings.PaddingLeft = 3
        UltraToolbar8.Text = "tbTUsernameOptions"
        ButtonTool21.InstanceProps.IsFirstInGroup = True
        UltraToolbar8.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool19, ButtonTool20, ButtonTool21})
        UltraToolbar9.DockedColumn = 0
        UltraToolbar9.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        UltraToolbar9.DockedRow = 0
        UltraToolbar9.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar9.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar9.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar9.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar9.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar9.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar9.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar9.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar9.Text = "tbBUsernameOptions"
        UltraToolbar9.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {LabelTool5})
        Me.UTMUsernameOptions.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar8, UltraToolbar9})
        Appearance74.Image = 0
        ButtonTool22.SharedProps.AppearancesSmall.Appearance = Appearance74
        ButtonTool22.SharedProps.Caption = "Open Username Mask List"
        ButtonTool22.SharedProps.ToolTipText = "Open Username Mask List"
        Appearance75.Image = 1
        ButtonTool23.SharedProps.AppearancesSmall.Appearance = Appearance75
        ButtonTool23.SharedProps.Caption = "Save Username Mask List"
        ButtonTool23.SharedProps.ToolTipText = "Save Username Mask List"
        Appearance76.Image = 3
        ButtonTool24.SharedProps.AppearancesSmall.Appearance = Appearance76
        ButtonTool24.SharedProps.Caption = "Delete Active Mask"
        ButtonTool24.SharedProps.ToolTipText = "Delete Active Mask"
        LabelTool6.SharedProps.Caption = "Active Mask:"
        Me.UTMUsernameOptions.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool22, ButtonTool23, ButtonTool24, LabelTool6})
        '
        '_dcUsernameOptions_Toolbars_Dock_Area_Right
        '
        Me._dcUsernameOptions_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._dcUsernameOptions_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._dcUsernameOptions_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._dcUsernameOptions_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._dcUsernameOptions_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(888, 24)
        Me._dcUsernameOptions_Toolbars_Dock_Area_Right.Name = "_dcUsernameOptions_Toolbars_Dock_Area_Right"
        Me._dcUsernameOptions_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 93)
        Me._dcUsernameOptions_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UTMUsernameOptions
        '
        '_dcUsernameOptions_Toolbars_Dock_Area_Top
        '
        Me._dcUsernameOptions_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._dcUsernameOptions_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._dcUsernameOptions_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._dcUsernameOptions_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._dcUsernameOptions_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._dcUsernameOptions_Toolbars_Dock_Area_Top.Name = "_dcUsernameOptions_Toolbars_Dock_Area_Top"
        Me._dcUsernameOptions_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(888, 24)
        Me._dcUsernameOptions_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UTMUsernameOptions
        '
        '_dcUsernameOptions_Toolbars_Dock_Area_Bottom
        '
        Me._dcUsernameOptions_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._dcUsernameOptions_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._dcUsernameOptions_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._dcUsernameOptions_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._dcUsernameOptions_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 117)
        Me._dcUsernameOptions_Toolbars_Dock_Area_Bottom.Name = "_dcUsernameOptions_Toolbars_Dock_Area_Bottom"
        Me._dcUsernameOptions_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(888, 22)
        Me._dcUsernameOptions_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UTMUsernameOptions
        '
        'dcCharacterGroups
        '
        Me.dcCharacterGroups.Controls.Add(Me.pgvCharacterGroups)
        Me.dcCharacterGroups.Controls.Add(Me._dcCharacterGroups_Toolbars_Dock_Area_Left)
        Me.dcCharacterGroups.Controls.Add(Me._dcCharacterGroups_Toolbars_Dock_Area_Right)
        Me.dcCharacterGroups.Controls.Add(Me._dcCharacterGroups_Toolbars_Dock_Area_Top)
        Me.dcCharacterGroups.Controls.Add(Me._dcCharacterGroups_Toolbars_Dock_Area_Bottom)
        Me.dcCharacterGroups.Guid = New System.Guid("e96ee616-3762-4969-b861-cdb905af3158")
        Me.hp.SetHelpKeyword(Me.dcCharacterGroups, "Windows\CG.htm")
        Me.hp.SetHelpNavigator(Me.dcCharacterGroups, System.Windows.Forms.HelpNavigator.Topic)
        Me.dcCharacterGroups.Location = New System.Drawing.Point(0, 201)
        Me.dcCharacterGroups.Name = "dcCharacterGroups"
        Me.hp.SetShowHelp(Me.dcCharacterGroups, True)
        Me.dcCharacterGroups.Size = New System.Drawing.Size(220, 124)
        Me.dcCharacterGroups.TabImage = CType(resources.GetObject("dcCharacterGroups.TabImage"), System.Drawing.Image)
        Me.dcCharacterGroups.TabIndex = 3
        Me.dcCharacterGroups.Text = "Character Groups"
        '
        '_dcCharacterGroups_Toolbars_Dock_Area_Left
        '
        Me._dcCharacterGroups_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._dcCharacterGroups_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._dcCharacterGroups_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._dcCharacterGroups_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._dcCharacterGroups_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 24)
        Me._dcCharacterGroups_Toolbars_Dock_Area_Left.Name = "_dcCharacterGroups_Toolbars_Dock_Area_Left"
        Me._dcCharacterGroups_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 100)
        Me._dcCharacterGroups_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UTMCharacterGroups
        '
        'UTMCharacterGroups
        '
        Me.UTMCharacterGroups.DockWithinContainer = Me.dcCharacterGroups
        Me.UTMCharacterGroups.ImageListSmall = Me.IL_MiniToolbars
        Me.UTMCharacterGroups.LockToolbars = True
        Me.UTMCharacterGroups.ShowFullMenusDelay = 500
    End Sub

#End Region
End Class
