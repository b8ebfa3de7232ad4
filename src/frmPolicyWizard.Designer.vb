Partial Public Class frmPolicyWizard
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblStep = New System.Windows.Forms.Label
        Me.lblStepText = New System.Windows.Forms.Label
        Me.pnlLength = New System.Windows.Forms.Panel
        Me.lblMin = New System.Windows.Forms.Label
        Me.nudMin = New System.Windows.Forms.NumericUpDown
        Me.lblMax = New System.Windows.Forms.Label
        Me.nudMax = New System.Windows.Forms.NumericUpDown
        Me.pnlGroups = New System.Windows.Forms.Panel
        Me.chkLowerCase = New System.Windows.Forms.CheckBox
        Me.chkUpperCase = New System.Windows.Forms.CheckBox
        Me.chkNumbers = New System.Windows.Forms.CheckBox
        Me.chkSpecial = New System.Windows.Forms.CheckBox
        Me.pnlAll = New System.Windows.Forms.Panel
        Me.chkAllGroups = New System.Windows.Forms.CheckBox
        Me.lblLine = New System.Windows.Forms.Label
        Me.btnBack = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnFinish = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.pnlLength.SuspendLayout()
        Me.pnlGroups.SuspendLayout()
        Me.pnlAll.SuspendLayout()
        CType(Me.nudMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMax, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblStep
        '
        Me.lblStep.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblStep.Location = New System.Drawing.Point(14, 12)
        Me.lblStep.Name = "lblStep"
        Me.lblStep.Size = New System.Drawing.Size(412, 22)
        Me.lblStep.TabIndex = 0
        '
        'lblStepText
        '
        Me.lblStepText.Location = New System.Drawing.Point(14, 40)
        Me.lblStepText.Name = "lblStepText"
        Me.lblStepText.Size = New System.Drawing.Size(412, 40)
        Me.lblStepText.TabIndex = 1
        '
        'pnlLength
        '
        Me.pnlLength.Controls.Add(Me.lblMin)
        Me.pnlLength.Controls.Add(Me.nudMin)
        Me.pnlLength.Controls.Add(Me.lblMax)
        Me.pnlLength.Controls.Add(Me.nudMax)
        Me.pnlLength.Location = New System.Drawing.Point(14, 86)
        Me.pnlLength.Name = "pnlLength"
        Me.pnlLength.Size = New System.Drawing.Size(412, 120)
        Me.pnlLength.TabIndex = 2
        '
        'lblMin
        '
        Me.lblMin.Location = New System.Drawing.Point(0, 6)
        Me.lblMin.Name = "lblMin"
        Me.lblMin.Size = New System.Drawing.Size(130, 20)
        Me.lblMin.TabIndex = 0
        Me.lblMin.Text = "Minimum length:"
        '
        'nudMin
        '
        Me.nudMin.Location = New System.Drawing.Point(140, 4)
        Me.nudMin.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudMin.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMin.Name = "nudMin"
        Me.nudMin.Size = New System.Drawing.Size(55, 20)
        Me.nudMin.TabIndex = 1
        Me.nudMin.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'lblMax
        '
        Me.lblMax.Location = New System.Drawing.Point(0, 38)
        Me.lblMax.Name = "lblMax"
        Me.lblMax.Size = New System.Drawing.Size(130, 20)
        Me.lblMax.TabIndex = 2
        Me.lblMax.Text = "Maximum length:"
        '
        'nudMax
        '
        Me.nudMax.Location = New System.Drawing.Point(140, 36)
        Me.nudMax.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudMax.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMax.Name = "nudMax"
        Me.nudMax.Size = New System.Drawing.Size(55, 20)
        Me.nudMax.TabIndex = 3
        Me.nudMax.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'pnlGroups
        '
        Me.pnlGroups.Controls.Add(Me.chkLowerCase)
        Me.pnlGroups.Controls.Add(Me.chkUpperCase)
        Me.pnlGroups.Controls.Add(Me.chkNumbers)
        Me.pnlGroups.Controls.Add(Me.chkSpecial)
        Me.pnlGroups.Location = New System.Drawing.Point(14, 86)
        Me.pnlGroups.Name = "pnlGroups"
        Me.pnlGroups.Size = New System.Drawing.Size(412, 120)
        Me.pnlGroups.TabIndex = 3
        '
        'chkLowerCase
        '
        Me.chkLowerCase.Location = New System.Drawing.Point(0, 4)
        Me.chkLowerCase.Name = "chkLowerCase"
        Me.chkLowerCase.Size = New System.Drawing.Size(400, 20)
        Me.chkLowerCase.TabIndex = 0
        Me.chkLowerCase.Text = "Lowercase letters"
        '
        'chkUpperCase
        '
        Me.chkUpperCase.Location = New System.Drawing.Point(0, 28)
        Me.chkUpperCase.Name = "chkUpperCase"
        Me.chkUpperCase.Size = New System.Drawing.Size(400, 20)
        Me.chkUpperCase.TabIndex = 1
        Me.chkUpperCase.Text = "Uppercase letters"
        '
        'chkNumbers
        '
        Me.chkNumbers.Location = New System.Drawing.Point(0, 52)
        Me.chkNumbers.Name = "chkNumbers"
        Me.chkNumbers.Size = New System.Drawing.Size(400, 20)
        Me.chkNumbers.TabIndex = 2
        Me.chkNumbers.Text = "Numbers"
        '
        'chkSpecial
        '
        Me.chkSpecial.Location = New System.Drawing.Point(0, 76)
        Me.chkSpecial.Name = "chkSpecial"
        Me.chkSpecial.Size = New System.Drawing.Size(400, 20)
        Me.chkSpecial.TabIndex = 3
        Me.chkSpecial.Text = "Special characters"
        '
        'pnlAll
        '
        Me.pnlAll.Controls.Add(Me.chkAllGroups)
        Me.pnlAll.Location = New System.Drawing.Point(14, 86)
        Me.pnlAll.Name = "pnlAll"
        Me.pnlAll.Size = New System.Drawing.Size(412, 120)
        Me.pnlAll.TabIndex = 4
        '
        'chkAllGroups
        '
        Me.chkAllGroups.Location = New System.Drawing.Point(0, 4)
        Me.chkAllGroups.Name = "chkAllGroups"
        Me.chkAllGroups.Size = New System.Drawing.Size(400, 36)
        Me.chkAllGroups.TabIndex = 0
        Me.chkAllGroups.Text = "Every password holds at least one character of each chosen group"
        '
        'lblLine
        '
        Me.lblLine.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLine.Location = New System.Drawing.Point(0, 214)
        Me.lblLine.Name = "lblLine"
        Me.lblLine.Size = New System.Drawing.Size(440, 2)
        Me.lblLine.TabIndex = 5
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(108, 226)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(75, 25)
        Me.btnBack.TabIndex = 6
        Me.btnBack.Text = "< Back"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(189, 226)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(75, 25)
        Me.btnNext.TabIndex = 7
        Me.btnNext.Text = "Next >"
        '
        'btnFinish
        '
        Me.btnFinish.Location = New System.Drawing.Point(270, 226)
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.Size = New System.Drawing.Size(75, 25)
        Me.btnFinish.TabIndex = 8
        Me.btnFinish.Text = "Finish"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(351, 226)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        '
        'frmPolicyWizard
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(440, 263)
        Me.Controls.Add(Me.lblStep)
        Me.Controls.Add(Me.lblStepText)
        Me.Controls.Add(Me.pnlLength)
        Me.Controls.Add(Me.pnlGroups)
        Me.Controls.Add(Me.pnlAll)
        Me.Controls.Add(Me.lblLine)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnFinish)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPolicyWizard"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Password Policy Wizard"
        Me.pnlLength.ResumeLayout(False)
        Me.pnlGroups.ResumeLayout(False)
        Me.pnlAll.ResumeLayout(False)
        CType(Me.nudMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMax, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblStep As System.Windows.Forms.Label
    Friend WithEvents lblStepText As System.Windows.Forms.Label
    Friend WithEvents pnlLength As System.Windows.Forms.Panel
    Friend WithEvents lblMin As System.Windows.Forms.Label
    Friend WithEvents nudMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMax As System.Windows.Forms.Label
    Friend WithEvents nudMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents pnlGroups As System.Windows.Forms.Panel
    Friend WithEvents chkLowerCase As System.Windows.Forms.CheckBox
    Friend WithEvents chkUpperCase As System.Windows.Forms.CheckBox
    Friend WithEvents chkNumbers As System.Windows.Forms.CheckBox
    Friend WithEvents chkSpecial As System.Windows.Forms.CheckBox
    Friend WithEvents pnlAll As System.Windows.Forms.Panel
    Friend WithEvents chkAllGroups As System.Windows.Forms.CheckBox
    Friend WithEvents lblLine As System.Windows.Forms.Label
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnFinish As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
