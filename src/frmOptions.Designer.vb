Partial Public Class frmOptions
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.grpGeneral = New System.Windows.Forms.GroupBox
        Me.chkUnsavedWarning = New System.Windows.Forms.CheckBox
        Me.chkShowTips = New System.Windows.Forms.CheckBox
        Me.chkActivateDockers = New System.Windows.Forms.CheckBox
        Me.chkCopyToClipboard = New System.Windows.Forms.CheckBox
        Me.chkSelectNewRecords = New System.Windows.Forms.CheckBox
        Me.lblMRUsCount = New System.Windows.Forms.Label
        Me.nudMRUsCount = New System.Windows.Forms.NumericUpDown
        Me.grpSave = New System.Windows.Forms.GroupBox
        Me.chkSaveSProperties = New System.Windows.Forms.CheckBox
        Me.chkSaveSGUI = New System.Windows.Forms.CheckBox
        Me.chkSaveSPresets = New System.Windows.Forms.CheckBox
        Me.grpDuplicates = New System.Windows.Forms.GroupBox
        Me.chkDuplicatesPWL = New System.Windows.Forms.CheckBox
        Me.chkDuplicatesCheck = New System.Windows.Forms.CheckBox
        Me.grpBalloons = New System.Windows.Forms.GroupBox
        Me.chkErrors = New System.Windows.Forms.CheckBox
        Me.chkWarnings = New System.Windows.Forms.CheckBox
        Me.chkNotifications = New System.Windows.Forms.CheckBox
        Me.lblNotifyTime = New System.Windows.Forms.Label
        Me.nudNotifyTime = New System.Windows.Forms.NumericUpDown
        Me.lblRenderStyle = New System.Windows.Forms.Label
        Me.cboRenderStyle = New System.Windows.Forms.ComboBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.grpGeneral.SuspendLayout()
        Me.grpSave.SuspendLayout()
        Me.grpDuplicates.SuspendLayout()
        Me.grpBalloons.SuspendLayout()
        CType(Me.nudMRUsCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudNotifyTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpGeneral
        '
        Me.grpGeneral.Controls.Add(Me.chkUnsavedWarning)
        Me.grpGeneral.Controls.Add(Me.chkShowTips)
        Me.grpGeneral.Controls.Add(Me.chkActivateDockers)
        Me.grpGeneral.Controls.Add(Me.chkCopyToClipboard)
        Me.grpGeneral.Controls.Add(Me.chkSelectNewRecords)
        Me.grpGeneral.Controls.Add(Me.lblMRUsCount)
        Me.grpGeneral.Controls.Add(Me.nudMRUsCount)
        Me.grpGeneral.Location = New System.Drawing.Point(12, 12)
        Me.grpGeneral.Name = "grpGeneral"
        Me.grpGeneral.Size = New System.Drawing.Size(436, 168)
        Me.grpGeneral.TabIndex = 0
        Me.grpGeneral.TabStop = False
        Me.grpGeneral.Text = "General"
        '
        'chkUnsavedWarning
        '
        Me.chkUnsavedWarning.Location = New System.Drawing.Point(12, 20)
        Me.chkUnsavedWarning.Name = "chkUnsavedWarning"
        Me.chkUnsavedWarning.Size = New System.Drawing.Size(410, 20)
        Me.chkUnsavedWarning.TabIndex = 0
        Me.chkUnsavedWarning.Text = "Warn before closing a list with unsaved changes"
        '
        'chkShowTips
        '
        Me.chkShowTips.Location = New System.Drawing.Point(12, 42)
        Me.chkShowTips.Name = "chkShowTips"
        Me.chkShowTips.Size = New System.Drawing.Size(410, 20)
        Me.chkShowTips.TabIndex = 1
        Me.chkShowTips.Text = "Show tips at startup"
        '
        'chkActivateDockers
        '
        Me.chkActivateDockers.Location = New System.Drawing.Point(12, 64)
        Me.chkActivateDockers.Name = "chkActivateDockers"
        Me.chkActivateDockers.Size = New System.Drawing.Size(410, 20)
        Me.chkActivateDockers.TabIndex = 2
        Me.chkActivateDockers.Text = "Bring the option panes forward when the mode changes"
        '
        'chkCopyToClipboard
        '
        Me.chkCopyToClipboard.Location = New System.Drawing.Point(12, 86)
        Me.chkCopyToClipboard.Name = "chkCopyToClipboard"
        Me.chkCopyToClipboard.Size = New System.Drawing.Size(410, 20)
        Me.chkCopyToClipboard.TabIndex = 3
        Me.chkCopyToClipboard.Text = "Copy generated passwords to the clipboard"
        '
        'chkSelectNewRecords
        '
        Me.chkSelectNewRecords.Location = New System.Drawing.Point(12, 108)
        Me.chkSelectNewRecords.Name = "chkSelectNewRecords"
        Me.chkSelectNewRecords.Size = New System.Drawing.Size(410, 20)
        Me.chkSelectNewRecords.TabIndex = 4
        Me.chkSelectNewRecords.Text = "Select new records in the list"
        '
        'lblMRUsCount
        '
        Me.lblMRUsCount.Location = New System.Drawing.Point(12, 137)
        Me.lblMRUsCount.Name = "lblMRUsCount"
        Me.lblMRUsCount.Size = New System.Drawing.Size(170, 20)
        Me.lblMRUsCount.TabIndex = 5
        Me.lblMRUsCount.Text = "Recent files in the File menu:"
        '
        'nudMRUsCount
        '
        Me.nudMRUsCount.Location = New System.Drawing.Point(190, 135)
        Me.nudMRUsCount.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudMRUsCount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMRUsCount.Name = "nudMRUsCount"
        Me.nudMRUsCount.Size = New System.Drawing.Size(55, 20)
        Me.nudMRUsCount.TabIndex = 6
        Me.nudMRUsCount.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'grpSave
        '
        Me.grpSave.Controls.Add(Me.chkSaveSProperties)
        Me.grpSave.Controls.Add(Me.chkSaveSGUI)
        Me.grpSave.Controls.Add(Me.chkSaveSPresets)
        Me.grpSave.Location = New System.Drawing.Point(12, 188)
        Me.grpSave.Name = "grpSave"
        Me.grpSave.Size = New System.Drawing.Size(210, 96)
        Me.grpSave.TabIndex = 1
        Me.grpSave.TabStop = False
        Me.grpSave.Text = "Keep between sessions"
        '
        'chkSaveSProperties
        '
        Me.chkSaveSProperties.Location = New System.Drawing.Point(12, 20)
        Me.chkSaveSProperties.Name = "chkSaveSProperties"
        Me.chkSaveSProperties.Size = New System.Drawing.Size(190, 20)
        Me.chkSaveSProperties.TabIndex = 0
        Me.chkSaveSProperties.Text = "Option values"
        '
        'chkSaveSGUI
        '
        Me.chkSaveSGUI.Location = New System.Drawing.Point(12, 42)
        Me.chkSaveSGUI.Name = "chkSaveSGUI"
        Me.chkSaveSGUI.Size = New System.Drawing.Size(190, 20)
        Me.chkSaveSGUI.TabIndex = 1
        Me.chkSaveSGUI.Text = "Window and pane layout"
        '
        'chkSaveSPresets
        '
        Me.chkSaveSPresets.Location = New System.Drawing.Point(12, 64)
        Me.chkSaveSPresets.Name = "chkSaveSPresets"
        Me.chkSaveSPresets.Size = New System.Drawing.Size(190, 20)
        Me.chkSaveSPresets.TabIndex = 2
        Me.chkSaveSPresets.Text = "Presets"
        '
        'grpDuplicates
        '
        Me.grpDuplicates.Controls.Add(Me.chkDuplicatesPWL)
        Me.grpDuplicates.Controls.Add(Me.chkDuplicatesCheck)
        Me.grpDuplicates.Location = New System.Drawing.Point(230, 188)
        Me.grpDuplicates.Name = "grpDuplicates"
        Me.grpDuplicates.Size = New System.Drawing.Size(218, 96)
        Me.grpDuplicates.TabIndex = 2
        Me.grpDuplicates.TabStop = False
        Me.grpDuplicates.Text = "Duplicates"
        '
        'chkDuplicatesPWL
        '
        Me.chkDuplicatesPWL.Location = New System.Drawing.Point(12, 20)
        Me.chkDuplicatesPWL.Name = "chkDuplicatesPWL"
        Me.chkDuplicatesPWL.Size = New System.Drawing.Size(200, 20)
        Me.chkDuplicatesPWL.TabIndex = 0
        Me.chkDuplicatesPWL.Text = "Avoid duplicates in a list"
        '
        'chkDuplicatesCheck
        '
        Me.chkDuplicatesCheck.Location = New System.Drawing.Point(12, 42)
        Me.chkDuplicatesCheck.Name = "chkDuplicatesCheck"
        Me.chkDuplicatesCheck.Size = New System.Drawing.Size(200, 34)
        Me.chkDuplicatesCheck.TabIndex = 1
        Me.chkDuplicatesCheck.Text = "Check new passwords against the list"
        '
        'grpBalloons
        '
        Me.grpBalloons.Controls.Add(Me.chkErrors)
        Me.grpBalloons.Controls.Add(Me.chkWarnings)
        Me.grpBalloons.Controls.Add(Me.chkNotifications)
        Me.grpBalloons.Controls.Add(Me.lblNotifyTime)
        Me.grpBalloons.Controls.Add(Me.nudNotifyTime)
        Me.grpBalloons.Location = New System.Drawing.Point(12, 292)
        Me.grpBalloons.Name = "grpBalloons"
        Me.grpBalloons.Size = New System.Drawing.Size(436, 74)
        Me.grpBalloons.TabIndex = 3
        Me.grpBalloons.TabStop = False
        Me.grpBalloons.Text = "Balloons"
        '
        'chkErrors
        '
        Me.chkErrors.Location = New System.Drawing.Point(12, 20)
        Me.chkErrors.Name = "chkErrors"
        Me.chkErrors.Size = New System.Drawing.Size(120, 20)
        Me.chkErrors.TabIndex = 0
        Me.chkErrors.Text = "Errors"
        '
        'chkWarnings
        '
        Me.chkWarnings.Location = New System.Drawing.Point(140, 20)
        Me.chkWarnings.Name = "chkWarnings"
        Me.chkWarnings.Size = New System.Drawing.Size(120, 20)
        Me.chkWarnings.TabIndex = 1
        Me.chkWarnings.Text = "Warnings"
        '
        'chkNotifications
        '
        Me.chkNotifications.Location = New System.Drawing.Point(268, 20)
        Me.chkNotifications.Name = "chkNotifications"
        Me.chkNotifications.Size = New System.Drawing.Size(150, 20)
        Me.chkNotifications.TabIndex = 2
        Me.chkNotifications.Text = "Notifications"
        '
        'lblNotifyTime
        '
        Me.lblNotifyTime.Location = New System.Drawing.Point(12, 47)
        Me.lblNotifyTime.Name = "lblNotifyTime"
        Me.lblNotifyTime.Size = New System.Drawing.Size(170, 20)
        Me.lblNotifyTime.TabIndex = 3
        Me.lblNotifyTime.Text = "Hide a balloon after (seconds):"
        '
        'nudNotifyTime
        '
        Me.nudNotifyTime.Location = New System.Drawing.Point(190, 45)
        Me.nudNotifyTime.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.nudNotifyTime.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudNotifyTime.Name = "nudNotifyTime"
        Me.nudNotifyTime.Size = New System.Drawing.Size(55, 20)
        Me.nudNotifyTime.TabIndex = 4
        Me.nudNotifyTime.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'lblRenderStyle
        '
        Me.lblRenderStyle.Location = New System.Drawing.Point(12, 379)
        Me.lblRenderStyle.Name = "lblRenderStyle"
        Me.lblRenderStyle.Size = New System.Drawing.Size(170, 20)
        Me.lblRenderStyle.TabIndex = 4
        Me.lblRenderStyle.Text = "Look of the window:"
        '
        'cboRenderStyle
        '
        Me.cboRenderStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRenderStyle.Items.AddRange(New Object() {"Office XP", "Office 2003", "Visual Studio 2005"})
        Me.cboRenderStyle.Location = New System.Drawing.Point(190, 376)
        Me.cboRenderStyle.Name = "cboRenderStyle"
        Me.cboRenderStyle.Size = New System.Drawing.Size(160, 21)
        Me.cboRenderStyle.TabIndex = 5
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(292, 414)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(373, 414)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'frmOptions
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(460, 451)
        Me.Controls.Add(Me.grpGeneral)
        Me.Controls.Add(Me.grpSave)
        Me.Controls.Add(Me.grpDuplicates)
        Me.Controls.Add(Me.grpBalloons)
        Me.Controls.Add(Me.lblRenderStyle)
        Me.Controls.Add(Me.cboRenderStyle)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.grpGeneral.ResumeLayout(False)
        Me.grpSave.ResumeLayout(False)
        Me.grpDuplicates.ResumeLayout(False)
        Me.grpBalloons.ResumeLayout(False)
        CType(Me.nudMRUsCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudNotifyTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents grpGeneral As System.Windows.Forms.GroupBox
    Friend WithEvents chkUnsavedWarning As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowTips As System.Windows.Forms.CheckBox
    Friend WithEvents chkActivateDockers As System.Windows.Forms.CheckBox
    Friend WithEvents chkCopyToClipboard As System.Windows.Forms.CheckBox
    Friend WithEvents chkSelectNewRecords As System.Windows.Forms.CheckBox
    Friend WithEvents lblMRUsCount As System.Windows.Forms.Label
    Friend WithEvents nudMRUsCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents grpSave As System.Windows.Forms.GroupBox
    Friend WithEvents chkSaveSProperties As System.Windows.Forms.CheckBox
    Friend WithEvents chkSaveSGUI As System.Windows.Forms.CheckBox
    Friend WithEvents chkSaveSPresets As System.Windows.Forms.CheckBox
    Friend WithEvents grpDuplicates As System.Windows.Forms.GroupBox
    Friend WithEvents chkDuplicatesPWL As System.Windows.Forms.CheckBox
    Friend WithEvents chkDuplicatesCheck As System.Windows.Forms.CheckBox
    Friend WithEvents grpBalloons As System.Windows.Forms.GroupBox
    Friend WithEvents chkErrors As System.Windows.Forms.CheckBox
    Friend WithEvents chkWarnings As System.Windows.Forms.CheckBox
    Friend WithEvents chkNotifications As System.Windows.Forms.CheckBox
    Friend WithEvents lblNotifyTime As System.Windows.Forms.Label
    Friend WithEvents nudNotifyTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblRenderStyle As System.Windows.Forms.Label
    Friend WithEvents cboRenderStyle As System.Windows.Forms.ComboBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
