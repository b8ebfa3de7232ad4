Partial Public Class frmSearch
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblFind = New System.Windows.Forms.Label
        Me.txtFind = New System.Windows.Forms.TextBox
        Me.lblReplace = New System.Windows.Forms.Label
        Me.txtReplace = New System.Windows.Forms.TextBox
        Me.grpWhere = New System.Windows.Forms.GroupBox
        Me.rbPasswords = New System.Windows.Forms.RadioButton
        Me.rbUsernames = New System.Windows.Forms.RadioButton
        Me.rbBoth = New System.Windows.Forms.RadioButton
        Me.grpDirection = New System.Windows.Forms.GroupBox
        Me.rbUp = New System.Windows.Forms.RadioButton
        Me.rbDown = New System.Windows.Forms.RadioButton
        Me.chkMatchCase = New System.Windows.Forms.CheckBox
        Me.btnFindNext = New System.Windows.Forms.Button
        Me.btnReplace = New System.Windows.Forms.Button
        Me.btnReplaceAll = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.grpWhere.SuspendLayout()
        Me.grpDirection.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblFind
        '
        Me.lblFind.Location = New System.Drawing.Point(12, 15)
        Me.lblFind.Name = "lblFind"
        Me.lblFind.Size = New System.Drawing.Size(85, 20)
        Me.lblFind.TabIndex = 0
        Me.lblFind.Text = "Find what:"
        '
        'txtFind
        '
        Me.txtFind.Location = New System.Drawing.Point(100, 12)
        Me.txtFind.Name = "txtFind"
        Me.txtFind.Size = New System.Drawing.Size(220, 20)
        Me.txtFind.TabIndex = 1
        '
        'lblReplace
        '
        Me.lblReplace.Location = New System.Drawing.Point(12, 45)
        Me.lblReplace.Name = "lblReplace"
        Me.lblReplace.Size = New System.Drawing.Size(85, 20)
        Me.lblReplace.TabIndex = 2
        Me.lblReplace.Text = "Replace with:"
        '
        'txtReplace
        '
        Me.txtReplace.Location = New System.Drawing.Point(100, 42)
        Me.txtReplace.Name = "txtReplace"
        Me.txtReplace.Size = New System.Drawing.Size(220, 20)
        Me.txtReplace.TabIndex = 3
        '
        'grpWhere
        '
        Me.grpWhere.Controls.Add(Me.rbPasswords)
        Me.grpWhere.Controls.Add(Me.rbUsernames)
        Me.grpWhere.Controls.Add(Me.rbBoth)
        Me.grpWhere.Location = New System.Drawing.Point(12, 74)
        Me.grpWhere.Name = "grpWhere"
        Me.grpWhere.Size = New System.Drawing.Size(150, 90)
        Me.grpWhere.TabIndex = 4
        Me.grpWhere.TabStop = False
        Me.grpWhere.Text = "Search in"
        '
        'rbPasswords
        '
        Me.rbPasswords.Location = New System.Drawing.Point(12, 18)
        Me.rbPasswords.Name = "rbPasswords"
        Me.rbPasswords.Size = New System.Drawing.Size(130, 20)
        Me.rbPasswords.TabIndex = 0
        Me.rbPasswords.Text = "Passwords"
        '
        'rbUsernames
        '
        Me.rbUsernames.Location = New System.Drawing.Point(12, 40)
        Me.rbUsernames.Name = "rbUsernames"
        Me.rbUsernames.Size = New System.Drawing.Size(130, 20)
        Me.rbUsernames.TabIndex = 1
        Me.rbUsernames.Text = "Usernames"
        '
        'rbBoth
        '
        Me.rbBoth.Location = New System.Drawing.Point(12, 62)
        Me.rbBoth.Name = "rbBoth"
        Me.rbBoth.Size = New System.Drawing.Size(130, 20)
        Me.rbBoth.TabIndex = 2
        Me.rbBoth.Text = "Both"
        '
        'grpDirection
        '
        Me.grpDirection.Controls.Add(Me.rbUp)
        Me.grpDirection.Controls.Add(Me.rbDown)
        Me.grpDirection.Location = New System.Drawing.Point(170, 74)
        Me.grpDirection.Name = "grpDirection"
        Me.grpDirection.Size = New System.Drawing.Size(150, 66)
        Me.grpDirection.TabIndex = 5
        Me.grpDirection.TabStop = False
        Me.grpDirection.Text = "Direction"
        '
        'rbUp
        '
        Me.rbUp.Location = New System.Drawing.Point(12, 18)
        Me.rbUp.Name = "rbUp"
        Me.rbUp.Size = New System.Drawing.Size(130, 20)
        Me.rbUp.TabIndex = 0
        Me.rbUp.Text = "Up"
        '
        'rbDown
        '
        Me.rbDown.Location = New System.Drawing.Point(12, 40)
        Me.rbDown.Name = "rbDown"
        Me.rbDown.Size = New System.Drawing.Size(130, 20)
        Me.rbDown.TabIndex = 1
        Me.rbDown.Text = "Down"
        '
        'chkMatchCase
        '
        Me.chkMatchCase.Location = New System.Drawing.Point(176, 144)
        Me.chkMatchCase.Name = "chkMatchCase"
        Me.chkMatchCase.Size = New System.Drawing.Size(144, 20)
        Me.chkMatchCase.TabIndex = 6
        Me.chkMatchCase.Text = "Match case"
        '
        'btnFindNext
        '
        Me.btnFindNext.Location = New System.Drawing.Point(332, 10)
        Me.btnFindNext.Name = "btnFindNext"
        Me.btnFindNext.Size = New System.Drawing.Size(90, 25)
        Me.btnFindNext.TabIndex = 7
        Me.btnFindNext.Text = "Find Next"
        '
        'btnReplace
        '
        Me.btnReplace.Location = New System.Drawing.Point(332, 40)
        Me.btnReplace.Name = "btnReplace"
        Me.btnReplace.Size = New System.Drawing.Size(90, 25)
        Me.btnReplace.TabIndex = 8
        Me.btnReplace.Text = "Replace"
        '
        'btnReplaceAll
        '
        Me.btnReplaceAll.Location = New System.Drawing.Point(332, 70)
        Me.btnReplaceAll.Name = "btnReplaceAll"
        Me.btnReplaceAll.Size = New System.Drawing.Size(90, 25)
        Me.btnReplaceAll.TabIndex = 9
        Me.btnReplaceAll.Text = "Replace All"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(332, 139)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 25)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "Close"
        '
        'frmSearch
        '
        Me.AcceptButton = Me.btnFindNext
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(434, 176)
        Me.Controls.Add(Me.lblFind)
        Me.Controls.Add(Me.txtFind)
        Me.Controls.Add(Me.lblReplace)
        Me.Controls.Add(Me.txtReplace)
        Me.Controls.Add(Me.grpWhere)
        Me.Controls.Add(Me.grpDirection)
        Me.Controls.Add(Me.chkMatchCase)
        Me.Controls.Add(Me.btnFindNext)
        Me.Controls.Add(Me.btnReplace)
        Me.Controls.Add(Me.btnReplaceAll)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSearch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Search and Replace"
        Me.grpWhere.ResumeLayout(False)
        Me.grpDirection.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblFind As System.Windows.Forms.Label
    Friend WithEvents txtFind As System.Windows.Forms.TextBox
    Friend WithEvents lblReplace As System.Windows.Forms.Label
    Friend WithEvents txtReplace As System.Windows.Forms.TextBox
    Friend WithEvents grpWhere As System.Windows.Forms.GroupBox
    Friend WithEvents rbPasswords As System.Windows.Forms.RadioButton
    Friend WithEvents rbUsernames As System.Windows.Forms.RadioButton
    Friend WithEvents rbBoth As System.Windows.Forms.RadioButton
    Friend WithEvents grpDirection As System.Windows.Forms.GroupBox
    Friend WithEvents rbUp As System.Windows.Forms.RadioButton
    Friend WithEvents rbDown As System.Windows.Forms.RadioButton
    Friend WithEvents chkMatchCase As System.Windows.Forms.CheckBox
    Friend WithEvents btnFindNext As System.Windows.Forms.Button
    Friend WithEvents btnReplace As System.Windows.Forms.Button
    Friend WithEvents btnReplaceAll As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
