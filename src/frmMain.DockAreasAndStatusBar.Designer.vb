Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel2 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel3 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim Style1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel4 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel5 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel6 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel7 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim Style3 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Me.rightSandDock.Guid = New System.Guid("719fe056-bb3e-4d13-81a9-2446024c9f3b")
        Me.rightSandDock.LayoutSystem = New TD.SandDock.SplitLayoutSystem(250, 400, System.Windows.Forms.Orientation.Horizontal, New TD.SandDock.LayoutSystemBase() {New TD.SandDock.ControlLayoutSystem(212, 348, New TD.SandDock.DockControl() {Me.dcDictionaries, Me.dcDBDictionaries}, Me.dcDBDictionaries)})
        Me.rightSandDock.Location = New System.Drawing.Point(672, 46)
        Me.rightSandDock.Manager = Me.SandDockManager1
        Me.rightSandDock.Name = "rightSandDock"
        Me.rightSandDock.Size = New System.Drawing.Size(216, 348)
        Me.rightSandDock.TabIndex = 51
        Me.bottomSandDock.Controls.Add(Me.dcOutput)
        Me.bottomSandDock.Controls.Add(Me.dcMaskOptions)
        Me.bottomSandDock.Controls.Add(Me.dcUsernameOptions)
        Me.bottomSandDock.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.bottomSandDock.Guid = New System.Guid("57cbc035-305c-4a4c-a6ab-09c44e6a7780")
        Me.bottomSandDock.LayoutSystem = New TD.SandDock.SplitLayoutSystem(250, 400, System.Windows.Forms.Orientation.Vertical, New TD.SandDock.LayoutSystemBase() {New TD.SandDock.ControlLayoutSystem(888, 187, New TD.SandDock.DockControl() {Me.dcOutput, Me.dcMaskOptions, Me.dcUsernameOptions}, Me.dcMaskOptions)})
        Me.bottomSandDock.Location = New System.Drawing.Point(0, 394)
        Me.bottomSandDock.Manager = Me.SandDockManager1
        Me.bottomSandDock.Name = "bottomSandDock"
        Me.bottomSandDock.Size = New System.Drawing.Size(888, 191)
        Me.bottomSandDock.TabIndex = 52
        Me.topSandDock.Dock = System.Windows.Forms.DockStyle.Top
        Me.topSandDock.Guid = New System.Guid("2bd660d5-e57c-4e42-8e12-96dc723148a1")
        Me.topSandDock.LayoutSystem = New TD.SandDock.SplitLayoutSystem(250, 400)
        Me.topSandDock.Location = New System.Drawing.Point(0, 46)
        Me.topSandDock.Manager = Me.SandDockManager1
        Me.topSandDock.Name = "topSandDock"
        Me.topSandDock.Size = New System.Drawing.Size(888, 0)
        Me.topSandDock.TabIndex = 53
        Me.UltraToolbarsDockArea1.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.UltraToolbarsDockArea1.BackColor = System.Drawing.SystemColors.Control
        Me.UltraToolbarsDockArea1.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me.UltraToolbarsDockArea1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UltraToolbarsDockArea1.Location = New System.Drawing.Point(0, 46)
        Me.UltraToolbarsDockArea1.Name = "UltraToolbarsDockArea1"
        Me.UltraToolbarsDockArea1.Size = New System.Drawing.Size(0, 539)
        Me.UltraToolbarsDockArea1.ToolbarsManager = Me.tmMainToolbars
        Me.UltraToolbarsDockArea2.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.UltraToolbarsDockArea2.BackColor = System.Drawing.SystemColors.Control
        Me.UltraToolbarsDockArea2.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me.UltraToolbarsDockArea2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UltraToolbarsDockArea2.Location = New System.Drawing.Point(888, 46)
        Me.UltraToolbarsDockArea2.Name = "UltraToolbarsDockArea2"
        Me.UltraToolbarsDockArea2.Size = New System.Drawing.Size(0, 539)
        Me.UltraToolbarsDockArea2.ToolbarsManager = Me.tmMainToolbars
        Me.StatusBar.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.StatusBar.FlatMode = True
        Me.StatusBar.Location = New System.Drawing.Point(0, 585)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Padding = New Infragistics.Win.UltraWinStatusBar.UIElementMargins(0, 2, 0, 0)
        UltraStatusPanel1.Text = "Current Status"
        UltraStatusPanel1.Width = 400
        UltraStatusPanel2.Style = Infragistics.Win.UltraWinStatusBar.PanelStyle.KeyState
        UltraStatusPanel2.Width = 35
        UltraStatusPanel3.KeyStateInfo.Key = Infragistics.Win.UltraWinStatusBar.KeyState.CapsLock
        UltraStatusPanel3.Style = Infragistics.Win.UltraWinStatusBar.PanelStyle.KeyState
        UltraStatusPanel3.Width = 35
        Style1.KeyStateInfo.Key = Infragistics.Win.UltraWinStatusBar.KeyState.ScrollLock
        Style1.Style = Infragistics.Win.UltraWinStatusBar.PanelStyle.KeyState
        Style1.Width = 35
        UltraStatusPanel4.KeyStateInfo.Key = Infragistics.Win.UltraWinStatusBar.KeyState.Insert
        UltraStatusPanel4.Style = Infragistics.Win.UltraWinStatusBar.PanelStyle.KeyState
        UltraStatusPanel4.Width = 35
        UltraStatusPanel5.Text = "0:00"
        UltraStatusPanel5.ToolTipText = "Time Elapsed"
        UltraStatusPanel5.Visible = False
        UltraStatusPanel5.Width = 40
        UltraStatusPanel6.Text = "0:00"
        UltraStatusPanel6.ToolTipText = "Time Remaining"
        UltraStatusPanel6.Visible = False
        UltraStatusPanel6.Width = 40
        UltraStatusPanel7.Text = "0%"
        UltraStatusPanel7.ToolTipText = "% Complete"
        UltraStatusPanel7.Width = 40
        Style3.ProgressBarInfo.ShowLabel = False
        Style3.ProgressBarInfo.Style = Infragistics.Win.UltraWinProgressBar.ProgressBarStyle.Continuous
        Style3.Style = Infragistics.Win.UltraWinStatusBar.PanelStyle.Progress
        Style3.Width = 200
        Me.StatusBar.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1, UltraStatusPanel2, UltraStatusPanel3, Style1, UltraStatusPanel4, UltraStatusPanel5, UltraStatusPanel6, UltraStatusPanel7, Style3})
        Me.StatusBar.Size = New System.Drawing.Size(888, 16)
        Me.StatusBar.TabIndex = 64
        Me.StatusBar.Text = "UltraStatusBar1"
        Me.tmElapsed.Interval = 1000
        Me.tmRemaining.Interval = 1000
        Me.cbMasks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMasks.Location = New System.Drawing.Point(216, 0)
        Me.cbMasks.Name = "cbMasks"
        Me.cbMasks.Size = New System.Drawing.Size(64, 21)
        Me.cbMasks.TabIndex = 65
        Me.cbMasks.Visible = False
        Me.cbUmasks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbUmasks.Location = New System.Drawing.Point(296, 0)
        Me.cbUmasks.Name = "cbUmasks"
        Me.cbUmasks.Size = New System.Drawing.Size(56, 21)
        Me.cbUmasks.TabIndex = 66
        Me.cbUmasks.Visible = False
        Me.tGSel.Interval = 15
        Me.tETip.Interval = 1000
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(888, 601)
        Me.Controls.Add(Me.cbUmasks)
        Me.Controls.Add(Me.cbMasks)
        Me.Controls.Add(Me.doclist)
        Me.Controls.Add(Me.leftSandDock)
        Me.Controls.Add(Me.rightSandDock)
        Me.Controls.Add(Me.bottomSandDock)
        Me.Controls.Add(Me.topSandDock)
        Me.Controls.Add(Me.UltraToolbarsDockArea2)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me.UltraToolbarsDockArea1)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.Text = "Password Generator 2005 Trialware"
        CType(Me.tmMainToolbars, System.ComponentModel.ISupportInitialize).EndInit()
        Me.dcPasswordOptions.ResumeLayout(False)
        CType(Me.UTMPasswordOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.dcMaskOptions.ResumeLayout(False)
        CType(Me.gMasks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UTMMaskOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.dcUsernameOptions.ResumeLayout(False)
        CType(Me.gUMasks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UTMUsernameOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.dcCharacterGroups.ResumeLayout(False)
        CType(Me.UTMCharacterGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.dcDictionaries.ResumeLayout(False)
        CType(Me.UTMDictionaries, System.ComponentModel.ISupportInitialize).EndInit()
        Me.dcOutput.ResumeLayout(False)
        Me.dcDBDictionaries.ResumeLayout(False)
        CType(Me.UTMDBDictionaries, System.ComponentModel.ISupportInitialize).EndInit()
        Me.leftSandDock.ResumeLayout(False)
        Me.dcPronounceable.ResumeLayout(False)
        CType(Me.UTMPronounceable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.rightSandDock.ResumeLayout(False)
        Me.bottomSandDock.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
