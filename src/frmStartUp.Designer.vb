Partial Public Class frmStartUp
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblHeader = New System.Windows.Forms.Label
        Me.lblTip = New System.Windows.Forms.Label
        Me.chkShowTips = New System.Windows.Forms.CheckBox
        Me.btnNextTip = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblHeader
        '
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeader.Location = New System.Drawing.Point(14, 12)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(392, 24)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "Did you know...?"
        '
        'lblTip
        '
        Me.lblTip.BackColor = System.Drawing.SystemColors.Window
        Me.lblTip.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTip.Location = New System.Drawing.Point(14, 42)
        Me.lblTip.Name = "lblTip"
        Me.lblTip.Padding = New System.Windows.Forms.Padding(8)
        Me.lblTip.Size = New System.Drawing.Size(392, 120)
        Me.lblTip.TabIndex = 1
        '
        'chkShowTips
        '
        Me.chkShowTips.Location = New System.Drawing.Point(14, 174)
        Me.chkShowTips.Name = "chkShowTips"
        Me.chkShowTips.Size = New System.Drawing.Size(200, 20)
        Me.chkShowTips.TabIndex = 2
        Me.chkShowTips.Text = "Show tips at startup"
        '
        'btnNextTip
        '
        Me.btnNextTip.Location = New System.Drawing.Point(250, 171)
        Me.btnNextTip.Name = "btnNextTip"
        Me.btnNextTip.Size = New System.Drawing.Size(75, 25)
        Me.btnNextTip.TabIndex = 3
        Me.btnNextTip.Text = "Next Tip"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(331, 171)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        '
        'frmStartUp
        '
        Me.AcceptButton = Me.btnClose
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(420, 208)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.lblTip)
        Me.Controls.Add(Me.chkShowTips)
        Me.Controls.Add(Me.btnNextTip)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStartUp"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tip of the Day"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents lblTip As System.Windows.Forms.Label
    Friend WithEvents chkShowTips As System.Windows.Forms.CheckBox
    Friend WithEvents btnNextTip As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
