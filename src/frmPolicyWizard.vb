''' <summary>
''' Tools > Password Policy Wizard: takes the user through the password length, the character groups
''' and whether every group must appear, then puts them into the engine's password options and
''' switches to Password mode. Cancel changes nothing. The trial's limits stay with the engine.
''' </summary>
Partial Public Class frmPolicyWizard
    Inherits System.Windows.Forms.Form

    Private Shared ReadOnly vTitles() As String = {"Step 1 of 3: Password length", "Step 2 of 3: Character groups", "Step 3 of 3: Every group in each password"}
    Private Shared ReadOnly vTexts() As String = { _
        "How long may a password be? (In the trial edition a password has at most 8 characters.)", _
        "Which kinds of characters may a password hold? Choose at least one group.", _
        "Must each password hold a character of every chosen group? Finish puts the policy into the password options and switches to Password mode."}

    Private vPage As Integer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmPolicyWizard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The engine's current policy; the length boxes allow 1 to 8, as the trial does.
        With vEngine.PasswordOptions
            nudMin.Value = Math.Max(1, Math.Min(8, .PasswordLength.Min))
            nudMax.Value = Math.Max(1, Math.Min(8, .PasswordLength.Max))
            chkAllGroups.Checked = (.CharacterTypeApproximation = DPGEngine.PasswordOptions.CharacterTypeApproximationValues.AllAbsolutely)
        End With
        With vEngine.CharacterGroups
            chkLowerCase.Checked = .LowerCase.Density > 0
            chkUpperCase.Checked = .UpperCase.Density > 0
            chkNumbers.Checked = .Numbers.Density > 0
            chkSpecial.Checked = .Special.Density > 0
        End With
        ShowPage(0)
    End Sub

    Private Sub ShowPage(ByVal vNewPage As Integer)
        vPage = vNewPage
        lblStep.Text = vTitles(vPage)
        lblStepText.Text = vTexts(vPage)
        pnlLength.Visible = (vPage = 0)
        pnlGroups.Visible = (vPage = 1)
        pnlAll.Visible = (vPage = 2)
        btnBack.Enabled = (vPage > 0)
        btnNext.Enabled = (vPage < 2)
        btnFinish.Enabled = (vPage = 2)
        If vPage = 2 Then Me.AcceptButton = btnFinish Else Me.AcceptButton = btnNext
    End Sub

    ' The minimum never passes the maximum.
    Private Sub nudMin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudMin.ValueChanged
        If nudMax.Value < nudMin.Value Then nudMax.Value = nudMin.Value
    End Sub

    Private Sub nudMax_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudMax.ValueChanged
        If nudMin.Value > nudMax.Value Then nudMin.Value = nudMax.Value
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ShowPage(vPage - 1)
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        If vPage = 1 And Not (chkLowerCase.Checked Or chkUpperCase.Checked Or chkNumbers.Checked Or chkSpecial.Checked) Then
            MsgBox("Choose at least one character group.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        ShowPage(vPage + 1)
    End Sub

    Private Sub btnFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinish.Click
        With vEngine.PasswordOptions
            .PasswordLength.Min = CInt(nudMin.Value)
            .PasswordLength.Max = CInt(nudMax.Value)
            If chkAllGroups.Checked Then
                .CharacterTypeApproximation = DPGEngine.PasswordOptions.CharacterTypeApproximationValues.AllAbsolutely
            Else
                .CharacterTypeApproximation = DPGEngine.PasswordOptions.CharacterTypeApproximationValues.None
            End If
        End With
        UseGroup(vEngine.CharacterGroups.LowerCase, chkLowerCase.Checked)
        UseGroup(vEngine.CharacterGroups.UpperCase, chkUpperCase.Checked)
        UseGroup(vEngine.CharacterGroups.Numbers, chkNumbers.Checked)
        UseGroup(vEngine.CharacterGroups.Special, chkSpecial.Checked)

        ' Mode index 0 is Password; the program's value-changed handler calls SetGenMode.
        CType(vfrmMain.tmMainToolbars.Tools("Mode"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).SelectedIndex = 0
        vfrmMain.pgvPasswordOptions.Refresh()
        vfrmMain.pgvCharacterGroups.Refresh()
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' A group not chosen gets density 0 (not used); a chosen group that was not used gets 10.
    ''' </summary>
    Private Shared Sub UseGroup(ByVal vGroup As DPGEngine.CharacterGroup, ByVal vUse As Boolean)
        If Not vUse Then
            vGroup.Density = 0
        ElseIf vGroup.Density = 0 Then
            vGroup.Density = 10
        End If
    End Sub

End Class
