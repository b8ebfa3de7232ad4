Partial Public Class frmTrial
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblHeader = New System.Windows.Forms.Label
        Me.lblLimits = New System.Windows.Forms.Label
        Me.btnOrder = New System.Windows.Forms.Button
        Me.btnContinue = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblHeader
        '
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeader.Location = New System.Drawing.Point(14, 12)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(472, 24)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "Password Generator - Trial Edition"
        '
        'lblLimits
        '
        Me.lblLimits.Location = New System.Drawing.Point(14, 42)
        Me.lblLimits.Name = "lblLimits"
        Me.lblLimits.Size = New System.Drawing.Size(472, 250)
        Me.lblLimits.TabIndex = 1
        Me.lblLimits.Text = "This is the trial edition of Password Generator. It works as the full edition, within these limits:" & vbCrLf & vbCrLf & _
            "- A list holds at most 100 records, and at most 100 passwords are made at a time." & vbCrLf & _
            "- Passwords are at most 8 characters long (Password and Pronounceable modes)." & vbCrLf & _
            "- Characters come only from: lowercase abcdef, uppercase ABCDEF, numbers 0123, special - and _, and the letters of ""trial"" in custom groups." & vbCrLf & _
            "- Pronounceable passwords use only the consonants bcd, the vowels ae, the double consonants lm and the numbers 0123, with at most one number." & vbCrLf & _
            "- Only the Default dictionary is used, with at most 5 words; a data-bound dictionary gives at most 5 records." & vbCrLf & _
            "- Masks and username masks cannot be edited, opened or saved." & vbCrLf & _
            "- The Database Export and User Notification wizards are not available." & vbCrLf & vbCrLf & _
            "Order the full edition to work without these limits."
        '
        'btnOrder
        '
        Me.btnOrder.Location = New System.Drawing.Point(290, 300)
        Me.btnOrder.Name = "btnOrder"
        Me.btnOrder.Size = New System.Drawing.Size(95, 25)
        Me.btnOrder.TabIndex = 2
        Me.btnOrder.Text = "Order Now..."
        '
        'btnContinue
        '
        Me.btnContinue.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnContinue.Location = New System.Drawing.Point(391, 300)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Size = New System.Drawing.Size(95, 25)
        Me.btnContinue.TabIndex = 3
        Me.btnContinue.Text = "Continue"
        '
        'frmTrial
        '
        Me.AcceptButton = Me.btnContinue
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.btnContinue
        Me.ClientSize = New System.Drawing.Size(500, 337)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.lblLimits)
        Me.Controls.Add(Me.btnOrder)
        Me.Controls.Add(Me.btnContinue)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTrial"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Trial Edition"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents lblLimits As System.Windows.Forms.Label
    Friend WithEvents btnOrder As System.Windows.Forms.Button
    Friend WithEvents btnContinue As System.Windows.Forms.Button
End Class
