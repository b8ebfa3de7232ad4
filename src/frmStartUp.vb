''' <summary>
''' Help > Tip of the Day, also shown at start while vShowTips is set.
''' </summary>
Partial Public Class frmStartUp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ShowNextTip steps through the tips in this order and wraps around, so adding or removing a
    ''' tip needs no other change.
    ''' </summary>
    Private Shared ReadOnly vTips() As String = { _
        "Press F5 or click Generate to fill the active list with new passwords. The Quantity box says how many are made at a time.", _
        "The Mode box on the Generate toolbar switches between Password, Mask and Pronounceable generation. Each mode has its own options pane.", _
        "The Insertion Mode menu says where new passwords go: Overwrite All replaces the list, Overwrite Selected replaces the selected records, Insert puts them at the current row and Append adds them at the end.", _
        "In Mask mode every password follows the active mask: l, u, n and s stand for a lowercase letter, an uppercase letter, a number and a special character, A for a word from the dictionaries, and [text] for text as it stands.", _
        "The arrow beside the Undo button drops down the list of your changes: pick one to undo it and every change after it in one go.", _
        "File > Export saves the active list as plain text, CSV, XML or a Microsoft Excel file.", _
        "The toolbar of an options pane saves its settings as a preset and opens them again later, so you can keep a set of options for each kind of password.", _
        "Edit > Search and Replace (Ctrl+F) finds text in the passwords, the usernames or both, and replaces it in one step that Undo takes back.", _
        "Turn on Generate Usernames to make a username beside each password, built from the active username mask."}

    ''' <summary>
    ''' Random.Next(n) picks from 0 to n - 1. ShowNextTip advances before it shows, so the first tip
    ''' shown is the one after the pick. With 9 tips and a pick of 8, tip 0 is shown first.
    ''' </summary>
    Private vTip As Integer = New Random().Next(vTips.Length)

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmStartUp_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Every showing moves on one tip, so reopening the form never repeats the tip shown last.
        If Not Me.Visible Then Exit Sub
        chkShowTips.Checked = vShowTips
        ShowNextTip()
    End Sub

    Private Sub ShowNextTip()
        ' Mod wraps the index: with 9 tips, (8 + 1) Mod 9 gives 0.
        vTip = (vTip + 1) Mod vTips.Length
        lblTip.Text = vTips(vTip)
    End Sub

    Private Sub btnNextTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextTip.Click
        ShowNextTip()
    End Sub

    Private Sub chkShowTips_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowTips.CheckedChanged
        ' Only a change by the user is kept (showing the form sets the box to the same value).
        If chkShowTips.Checked <> vShowTips Then
            vShowTips = chkShowTips.Checked
            ' The value is written at once under the same name LoadOptions reads, so it holds at
            ' the next start without passing through the Options dialog.
            SetKeyValue(frmOptions.SettingsKey, "ShowTips", vShowTips)
        End If
    End Sub

End Class
