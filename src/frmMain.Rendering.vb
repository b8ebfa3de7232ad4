' Applies one of three visual styles, taken from Main.vRenderStyle, to the form's docking windows,
' toolbar managers and property grids, and rebuilds the recent-files menu from registry values.
' Render is the entry point. It sets renderers and toolbar styles for the chosen style, then calls
' RenderPropertyGrids and, once vAppInitialized is set, ButtonsState. The Office XP and Office
' 2003 branches call CancelCustomRender first, which strips the bitmaps, grab handles and
' hot-track colors that only the Visual Studio 2005 branch adds. MRUs keeps the form's vMRUs array
' and the recent-files popup in step, removing the buttons it added on an earlier call before
' reading the list again.
Imports System.Drawing.Printing, System.IO, System.Xml.Serialization

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Public Subs & Funcs "

    ''' <summary>
    ''' Render can be called again whenever the style changes, because each branch assigns every
    ''' renderer and toolbar style it manages. If Main.vRenderStyle matches none of the three cases,
    ''' docking and toolbars are left as they were. The property grids and the button states below
    ''' are still refreshed in that case.
    ''' </summary>
    Public Sub Render()
        Select Case Main.vRenderStyle
            ' Office XP pairs the Everett docking renderer with the default toolbar style.
            ' CancelCustomRender runs first because the Visual Studio 2005 branch leaves
            ' background bitmaps, double grab handles and hot-track colors on the toolbars, and
            ' these would otherwise stay under the new style.
            Case Main.RenderStyle.OfficeXP
                'Custom render.
                CancelCustomRender()

                'Dockable windows renderer.
                doclist.Renderer = New TD.SandDock.Rendering.EverettRenderer

                'Docking manager.
                doclist.DockingManager = TD.SandDock.DockingManager.Standard
                ' In every branch the document list and the main dock manager are given the same
                ' docking manager, so the two stay in step.
                SandDockManager1.DockingManager = TD.SandDock.DockingManager.Standard

                'Docking manager renderer.
                SandDockManager1.Renderer = New TD.SandDock.Rendering.EverettRenderer

                'Main toolbars renderer.
                tmMainToolbars.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Default

                'Document toolbars renderer.
                UTMPasswordOptions.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Default
                ' Each of the seven document toolbar managers gets the same style as the main one.
                ' A manager added to the form has to be added here in all three branches, to the
                ' Visual Studio 2005 loops and bitmaps, and to CancelCustomRender.
                UTMMaskOptions.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Default
                UTMUsernameOptions.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Default
                UTMCharacterGroups.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Default
                UTMDictionaries.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Default
                UTMDBDictionaries.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Default
                UTMPronounceable.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Default

            ' Office 2003 uses the Office2003 docking renderer together with the OfficeXP toolbar
            ' style. Like Office XP, it first clears the Visual Studio 2005 customizations.
            Case Main.RenderStyle.Office2003
                'Custom render.
                CancelCustomRender()

                'Dockable windows renderer.
                doclist.Renderer = New TD.SandDock.Rendering.Office2003Renderer

                'Docking manager.
                doclist.DockingManager = TD.SandDock.DockingManager.Standard
                SandDockManager1.DockingManager = TD.SandDock.DockingManager.Standard

                'Docking manager renderer.
                SandDockManager1.Renderer = New TD.SandDock.Rendering.Office2003Renderer

                'Main toolbars renderer.
                tmMainToolbars.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.OfficeXP

                'Document toolbars renderer.
                UTMPasswordOptions.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.OfficeXP
                UTMMaskOptions.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.OfficeXP
                UTMUsernameOptions.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.OfficeXP
                UTMCharacterGroups.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.OfficeXP
                UTMDictionaries.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.OfficeXP
                UTMDBDictionaries.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.OfficeXP
                UTMPronounceable.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.OfficeXP

            ' Visual Studio 2005 does not call CancelCustomRender. It sets the Whidbey docking
            ' renderer and the default toolbar style. It then adds bitmaps, grab handles, padding
            ' and hot-track colors on top, all of which the other two branches have to undo.
            Case Main.RenderStyle.VisualStudio2005
                'Dockable windows renderer.
                doclist.Renderer = New TD.SandDock.Rendering.WhidbeyRenderer

                'Docking manager.
                doclist.DockingManager = TD.SandDock.DockingManager.Whidbey
                SandDockManager1.DockingManager = TD.SandDock.DockingManager.Whidbey

                'Docking manager renderer.
                SandDockManager1.Renderer = New TD.SandDock.Rendering.WhidbeyRenderer

                'Main toolbars renderer.
                tmMainToolbars.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Default

                'Document toolbars renderer.
                UTMPasswordOptions.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Default
                UTMMaskOptions.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Default
                UTMUsernameOptions.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Default
                UTMCharacterGroups.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Default
                UTMDictionaries.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Default
                UTMDBDictionaries.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Default
                UTMPronounceable.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Default

                'Main toolbars background.
                tmMainToolbars.Toolbars(2).Settings.Appearance.ImageBackground = Image.FromFile(Application.StartupPath & "/Data/2005mb.bmp")

                ' Every main toolbar gets double grab handles, top padding 0, bottom padding 4,
                ' right padding 2 and fixed hot-track back and border colors. The same six
                ' settings are repeated for each document manager below, so a change here belongs
                ' in all eight loops.
                For Each tbprop As Infragistics.Win.UltraWinToolbars.UltraToolbar In tmMainToolbars.Toolbars
                    tbprop.Settings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.Double
                    tbprop.Settings.PaddingTop = 0
                    tbprop.Settings.PaddingBottom = 4
                    tbprop.Settings.PaddingRight = 2
                    tbprop.Settings.HotTrackAppearance.BackColor = Color.FromArgb(193, 210, 238)
                    tbprop.Settings.HotTrackAppearance.BorderColor = Color.FromArgb(43, 106, 197)
                Next

                ' Toolbar index 2, which gets its own background bitmap just above, is set back to
                ' padding 1 at top and bottom. This must come after the loop, or the loop would
                ' reset it to 0 and 4. Together with the bitmap line, it needs the main manager to
                ' hold at least three toolbars, or the indexing fails.
                tmMainToolbars.Toolbars(2).Settings.PaddingTop = 1
                tmMainToolbars.Toolbars(2).Settings.PaddingBottom = 1

                'Document toolbars
                For Each tbProp As Infragistics.Win.UltraWinToolbars.UltraToolbar In UTMPasswordOptions.Toolbars
                    ' These are the same settings as for the main toolbars, here applied to each
                    ' toolbar of the password-options manager.
                    tbProp.Settings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.Double
                    tbProp.Settings.PaddingTop = 0
                    tbProp.Settings.PaddingBottom = 4
                    tbProp.Settings.PaddingRight = 2
                    tbProp.Settings.HotTrackAppearance.BackColor = Color.FromArgb(193, 210, 238)
                    tbProp.Settings.HotTrackAppearance.BorderColor = Color.FromArgb(43, 106, 197)
                Next

                For Each tbProp As Infragistics.Win.UltraWinToolbars.UltraToolbar In UTMMaskOptions.Toolbars
                    tbProp.Settings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.Double
                    tbProp.Settings.PaddingTop = 0
                    tbProp.Settings.PaddingBottom = 4
                    tbProp.Settings.PaddingRight = 2
                    tbProp.Settings.HotTrackAppearance.BackColor = Color.FromArgb(193, 210, 238)
                    tbProp.Settings.HotTrackAppearance.BorderColor = Color.FromArgb(43, 106, 197)
                Next

                For Each tbProp As Infragistics.Win.UltraWinToolbars.UltraToolbar In UTMUsernameOptions.Toolbars
                    tbProp.Settings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.Double
                    tbProp.Settings.PaddingTop = 0
                    tbProp.Settings.PaddingBottom = 4
                    tbProp.Settings.PaddingRight = 2
                    tbProp.Settings.HotTrackAppearance.BackColor = Color.FromArgb(193, 210, 238)
                    tbProp.Settings.HotTrackAppearance.BorderColor = Color.FromArgb(43, 106, 197)
                Next

                For Each tbProp As Infragistics.Win.UltraWinToolbars.UltraToolbar In UTMCharacterGroups.Toolbars
                    tbProp.Settings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.Double
                    tbProp.Settings.PaddingTop = 0
                    tbProp.Settings.PaddingBottom = 4
                    tbProp.Settings.PaddingRight = 2
                    tbProp.Settings.HotTrackAppearance.BackColor = Color.FromArgb(193, 210, 238)
                    tbProp.Settings.HotTrackAppearance.BorderColor = Color.FromArgb(43, 106, 197)
                Next

                For Each tbProp As Infragistics.Win.UltraWinToolbars.UltraToolbar In UTMDictionaries.Toolbars
                    tbProp.Settings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.Double
                    tbProp.Settings.PaddingTop = 0
                    tbProp.Settings.PaddingBottom = 4
                    tbProp.Settings.PaddingRight = 2
                    tbProp.Settings.HotTrackAppearance.BackColor = Color.FromArgb(193, 210, 238)
                    tbProp.Settings.HotTrackAppearance.BorderColor = Color.FromArgb(43, 106, 197)
                Next

                For Each tbProp As Infragistics.Win.UltraWinToolbars.UltraToolbar In UTMDBDictionaries.Toolbars
                    tbProp.Settings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.Double
                    tbProp.Settings.PaddingTop = 0
                    tbProp.Settings.PaddingBottom = 4
                    tbProp.Settings.PaddingRight = 2
                    tbProp.Settings.HotTrackAppearance.BackColor = Color.FromArgb(193, 210, 238)
                    tbProp.Settings.HotTrackAppearance.BorderColor = Color.FromArgb(43, 106, 197)
                Next

                ' This is the last of the seven document-manager loops, and each uses identical
                ' values. Keeping them identical keeps hot tracking the same on every toolbar of
                ' the form.
                For Each tbProp As Infragistics.Win.UltraWinToolbars.UltraToolbar In UTMPronounceable.Toolbars
                    tbProp.Settings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.Double
                    tbProp.Settings.PaddingTop = 0
                    tbProp.Settings.PaddingBottom = 4
                    tbProp.Settings.PaddingRight = 2
                    tbProp.Settings.HotTrackAppearance.BackColor = Color.FromArgb(193, 210, 238)
                    tbProp.Settings.HotTrackAppearance.BorderColor = Color.FromArgb(43, 106, 197)
                Next

                'Menus background.
                tmMainToolbars.MenuSettings.IconAreaAppearance.ImageBackground = Image.FromFile(Application.StartupPath & "/Data/2005mbv.bmp")
                ' The icon-area bitmap for drop-down menus is aligned to the left.
                tmMainToolbars.MenuSettings.IconAreaAppearance.ImageHAlign = Infragistics.Win.HAlign.Left

                'Toolbars background.
                tmMainToolbars.Toolbars(0).Settings.Appearance.ImageBackground = Image.FromFile(Application.StartupPath & "/Data/2005tb.bmp")
                ' Each call loads the bitmap from the Data folder under the startup path as a
                ' separate Image. If the file is missing, Image.FromFile throws and nothing here
                ' catches it, so Render stops with some toolbars already restyled. Using index 1
                ' on the main, mask and username managers requires those managers to hold at least
                ' two toolbars.
                tmMainToolbars.Toolbars(1).Settings.Appearance.ImageBackground = Image.FromFile(Application.StartupPath & "/Data/2005tb.bmp")
                UTMPasswordOptions.Toolbars(0).Settings.Appearance.ImageBackground = Image.FromFile(Application.StartupPath & "/Data/2005tb.bmp")
                UTMMaskOptions.Toolbars(0).Settings.Appearance.ImageBackground = Image.FromFile(Application.StartupPath & "/Data/2005tb.bmp")
                UTMMaskOptions.Toolbars(1).Settings.Appearance.ImageBackground = Image.FromFile(Application.StartupPath & "/Data/2005tb.bmp")
                UTMUsernameOptions.Toolbars(0).Settings.Appearance.ImageBackground = Image.FromFile(Application.StartupPath & "/Data/2005tb.bmp")
                UTMUsernameOptions.Toolbars(1).Settings.Appearance.ImageBackground = Image.FromFile(Application.StartupPath & "/Data/2005tb.bmp")
                UTMCharacterGroups.Toolbars(0).Settings.Appearance.ImageBackground = Image.FromFile(Application.StartupPath & "/Data/2005tb.bmp")
                UTMDictionaries.Toolbars(0).Settings.Appearance.ImageBackground = Image.FromFile(Application.StartupPath & "/Data/2005tb.bmp")
                UTMDBDictionaries.Toolbars(0).Settings.Appearance.ImageBackground = Image.FromFile(Application.StartupPath & "/Data/2005tb.bmp")
                UTMPronounceable.Toolbars(0).Settings.Appearance.ImageBackground = Image.FromFile(Application.StartupPath & "/Data/2005tb.bmp")

        End Select

        'Property grids renders.
        RenderPropertyGrids()

        'Enables/disables buttons.
        If vAppInitialized Then ButtonsState()

    End Sub

    ''' <summary>
    ''' This undoes what the Visual Studio 2005 branch of Render adds. It clears each background
    ''' bitmap that branch loads, at the same toolbar indexes, so the same toolbar-count
    ''' requirements apply. It also resets the grab handle and hot-track appearance on every toolbar
    ''' of all eight managers. Padding is not changed here.
    ''' </summary>
    Private Sub CancelCustomRender()
        'Main toolbars background.
        tmMainToolbars.Toolbars(2).Settings.Appearance.ImageBackground = Nothing

        'Menus background.
        tmMainToolbars.MenuSettings.IconAreaAppearance.ImageBackground = Nothing

        'Toolbars background.
        tmMainToolbars.Toolbars(0).Settings.Appearance.ImageBackground = Nothing
        ' The set of toolbars cleared here has to match the list loaded in Render, toolbar for
        ' toolbar, or a bitmap survives a style switch.
        tmMainToolbars.Toolbars(1).Settings.Appearance.ImageBackground = Nothing
        UTMPasswordOptions.Toolbars(0).Settings.Appearance.ImageBackground = Nothing
        UTMMaskOptions.Toolbars(0).Settings.Appearance.ImageBackground = Nothing
        UTMMaskOptions.Toolbars(1).Settings.Appearance.ImageBackground = Nothing
        UTMUsernameOptions.Toolbars(0).Settings.Appearance.ImageBackground = Nothing
        UTMUsernameOptions.Toolbars(1).Settings.Appearance.ImageBackground = Nothing
        UTMCharacterGroups.Toolbars(0).Settings.Appearance.ImageBackground = Nothing
        UTMDictionaries.Toolbars(0).Settings.Appearance.ImageBackground = Nothing
        UTMDBDictionaries.Toolbars(0).Settings.Appearance.ImageBackground = Nothing
        UTMPronounceable.Toolbars(0).Settings.Appearance.ImageBackground = Nothing

        'Main toolbars.
        For Each tbProp As Infragistics.Win.UltraWinToolbars.UltraToolbar In tmMainToolbars.Toolbars
            ' Default gives the grab handle back to the toolbar style chosen in Render.
            tbProp.Settings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.Default
            ' Assigning Nothing drops the hot-track colors set by the Visual Studio 2005 branch.
            tbProp.Settings.HotTrackAppearance = Nothing
        Next

        'Document toolbars
        For Each tbProp As Infragistics.Win.UltraWinToolbars.UltraToolbar In UTMPasswordOptions.Toolbars
            tbProp.Settings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.Default
            tbProp.Settings.HotTrackAppearance = Nothing
        Next

        For Each tbProp As Infragistics.Win.UltraWinToolbars.UltraToolbar In UTMMaskOptions.Toolbars
            tbProp.Settings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.Default
            tbProp.Settings.HotTrackAppearance = Nothing
        Next

        For Each tbProp As Infragistics.Win.UltraWinToolbars.UltraToolbar In UTMUsernameOptions.Toolbars
            tbProp.Settings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.Default
            tbProp.Settings.HotTrackAppearance = Nothing
        Next

        For Each tbProp As Infragistics.Win.UltraWinToolbars.UltraToolbar In UTMCharacterGroups.Toolbars
            tbProp.Settings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.Default
            tbProp.Settings.HotTrackAppearance = Nothing
        Next

        For Each tbProp As Infragistics.Win.UltraWinToolbars.UltraToolbar In UTMDictionaries.Toolbars
            tbProp.Settings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.Default
            tbProp.Settings.HotTrackAppearance = Nothing
        Next

        For Each tbProp As Infragistics.Win.UltraWinToolbars.UltraToolbar In UTMDBDictionaries.Toolbars
            tbProp.Settings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.Default
            tbProp.Settings.HotTrackAppearance = Nothing
        Next

        For Each tbProp As Infragistics.Win.UltraWinToolbars.UltraToolbar In UTMPronounceable.Toolbars
            tbProp.Settings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.Default
            tbProp.Settings.HotTrackAppearance = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Colors the five property grids to match the chosen style, and is called from Render after
    ''' the docking and toolbar changes. Office XP and Visual Studio 2005 share one set of colors
    ''' and Office 2003 uses another. Any other style leaves the grids unchanged.
    ''' </summary>
    Private Sub RenderPropertyGrids()
        Select Case Main.vRenderStyle
            ' Back and fore colors go back to the Control defaults, while the help area and the
            ' grid lines get fixed colors.
            Case Main.RenderStyle.OfficeXP, Main.RenderStyle.VisualStudio2005
                With Me.pgvPasswordOptions
                    .BackColor = System.Windows.Forms.Control.DefaultBackColor
                    .HelpBackColor = Color.FromArgb(236, 233, 216)
                    .LineColor = Color.FromArgb(212, 208, 200)
                    .ForeColor = System.Windows.Forms.Control.DefaultForeColor
                End With
                With Me.pgvCharacterGroups
                    .BackColor = System.Windows.Forms.Control.DefaultBackColor
                    .HelpBackColor = Color.FromArgb(236, 233, 216)
                    .LineColor = Color.FromArgb(212, 208, 200)
                    .ForeColor = System.Windows.Forms.Control.DefaultForeColor
                End With
                With Me.pgvDictionaries
                    .BackColor = System.Windows.Forms.Control.DefaultBackColor
                    .HelpBackColor = Color.FromArgb(236, 233, 216)
                    .LineColor = Color.FromArgb(212, 208, 200)
                    .ForeColor = System.Windows.Forms.Control.DefaultForeColor
                End With
                With Me.pgvDBDictionaries
                    .BackColor = System.Windows.Forms.Control.DefaultBackColor
                    .HelpBackColor = Color.FromArgb(236, 233, 216)
                    .LineColor = Color.FromArgb(212, 208, 200)
                    .ForeColor = System.Windows.Forms.Control.DefaultForeColor
                End With
                With Me.pgvPronounceable
                    .BackColor = System.Windows.Forms.Control.DefaultBackColor
                    .HelpBackColor = Color.FromArgb(236, 233, 216)
                    .LineColor = Color.FromArgb(212, 208, 200)
                    .ForeColor = System.Windows.Forms.Control.DefaultForeColor
                End With

            ' The background, help area and lines all get one color. ForeColor is not set in this
            ' branch, so each grid keeps the fore color it already had.
            Case Main.RenderStyle.Office2003
                With Me.pgvPasswordOptions
                    .BackColor = Color.FromArgb(216, 232, 252)
                    .HelpBackColor = Color.FromArgb(216, 232, 252)
                    .LineColor = Color.FromArgb(216, 232, 252)
                End With
                With Me.pgvCharacterGroups
                    .BackColor = Color.FromArgb(216, 232, 252)
                    .HelpBackColor = Color.FromArgb(216, 232, 252)
                    .LineColor = Color.FromArgb(216, 232, 252)
                End With
                With Me.pgvDictionaries
                    .BackColor = Color.FromArgb(216, 232, 252)
                    .HelpBackColor = Color.FromArgb(216, 232, 252)
                    .LineColor = Color.FromArgb(216, 232, 252)
                End With
                With Me.pgvDBDictionaries
                    .BackColor = Color.FromArgb(216, 232, 252)
                    .HelpBackColor = Color.FromArgb(216, 232, 252)
                    .LineColor = Color.FromArgb(216, 232, 252)
                End With
                With Me.pgvPronounceable
                    .BackColor = Color.FromArgb(216, 232, 252)
                    .HelpBackColor = Color.FromArgb(216, 232, 252)
                    .LineColor = Color.FromArgb(216, 232, 252)
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds the recent-files popup. It removes the buttons made on a previous call, reloads
    ''' vMRUs from registry values, and adds one button per path. The removal must come before the
    ''' additions, because each button key is "mru" plus the path and adding a key that already
    ''' exists would fail.
    ''' </summary>
    Private Sub MRUs()
        ' The popup is found by its key in the main toolbars manager, and it must exist there for
        ' the rest of the method to work.
        Dim mnuRecentFiles As Infragistics.Win.UltraWinToolbars.PopupMenuTool = tmMainToolbars.Tools("Recent Files")
        Dim arrValueNames() As String
        Dim intX As Integer
        Dim btnMRU As Infragistics.Win.UltraWinToolbars.ButtonTool

        ' On the first call vMRUs is Nothing and no buttons exist yet, so removal is skipped.
        If vMRUs IsNot Nothing Then
            ' Each recent-file entry of the menu is removed, found by its tag from the end of the
            ' menu; a path skipped as a duplicate below has no entry, so vMRUs may hold more.
            For intX = mnuRecentFiles.Tools.Count - 1 To 0 Step -1
                ' Removal goes through the manager's root Tools collection, where the additions
                ' below register each key. The loop walks backwards so that removing an entry does
                ' not shift entries not yet visited.
                If mnuRecentFiles.Tools(intX).SharedProps.Tag = "mru" Then tmMainToolbars.Tools.Remove(mnuRecentFiles.Tools(intX))
            Next
        End If

        ' The key path includes the first eight characters of the product version, so versions
        ' that differ there keep separate lists. Only the count of value names is used from this
        ' call. Each value is then read by a number as its name, so the names are expected to be 1
        ' to n.
        arrValueNames = MiscFunctions.GetKey("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Microsoft.VisualBasic.Left(Application.ProductVersion, 8) & "\\Settings\\MRUS").GetValueNames
        ' ReDim Preserve gives vMRUs one slot per value and drops any older entries beyond the new
        ' size. With no values, UBound is -1 and the array becomes empty rather than Nothing, so
        ' the loops below do nothing.
        ReDim Preserve vMRUs(UBound(arrValueNames))
        ' For example, with three values intX runs 0, 1, 2 and reads the names "3", "2", "1", so
        ' vMRUs(0) holds the value named "3". The registry key is opened again for each value.
        If UBound(arrValueNames) >= 0 Then
            'Read MRUs.
            For intX = 0 To UBound(arrValueNames)
                ' Values are read by name from the last, "n", down to "1", so the newest comes
                ' first (GetValueNames keeps no order under Mono).
                vMRUs(intX) = CStr(MiscFunctions.GetKey("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Microsoft.VisualBasic.Left(Application.ProductVersion, 8) & "\\Settings\\MRUS").GetValue(CStr(UBound(arrValueNames) + 1 - intX)))
            Next intX
        End If
        'Add MRUs to menu.
        If vMRUs IsNot Nothing Then
            ' Each path becomes a button whose key is "mru" plus the path and whose caption is the
            ' path itself.
            For intX = 0 To UBound(vMRUs)
                btnMRU = New Infragistics.Win.UltraWinToolbars.ButtonTool("mru" & vMRUs(intX))
                btnMRU.SharedProps.Caption = vMRUs(intX)
                ' With AllowMultipleInstances off and ShowInCustomizer off, the button is kept out
                ' of the customizer and limited to a single instance.
                btnMRU.SharedProps.AllowMultipleInstances = False
                btnMRU.SharedProps.ShowInCustomizer = False
                ' The removal loop at the top of the next call looks for this tag. Other tools in
                ' the popup do not carry it, so they stay.
                btnMRU.SharedProps.Tag = "mru"
                ' Adding a second button with a key that already exists throws, so a path listed
                ' twice appears once. The empty Catch also swallows any other failure from either
                ' call and leaves that path out of the menu, so the popup may list fewer paths
                ' than vMRUs holds.
                Try
                    tmMainToolbars.Tools.Add(btnMRU)
                    ' AddTool places an instance of the root tool registered on the line above
                    ' into the popup. Entries follow the order of vMRUs.
                    mnuRecentFiles.Tools.AddTool("mru" & vMRUs(intX))
                Catch ex As Exception
                End Try
            Next
        End If
    End Sub

#End Region

#Region " Form Controls "

    ''' <summary>
    ''' These fields hold the main dock manager and the password-options toolbar manager that Render
    ''' and CancelCustomRender restyle. WithEvents lets Handles clauses in the class bind to their
    ''' events.
    ''' </summary>
    Friend WithEvents SandDockManager1 As TD.SandDock.SandDockManager
    Friend WithEvents UTMPasswordOptions As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager

#End Region

End Class
