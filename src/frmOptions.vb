''' <summary>
''' Tools > Options: the program options kept in Module Main. OK puts them in force, keeps them in the
''' registry and applies the render style; Cancel changes nothing. LoadOptions reads them back at start.
''' </summary>
Partial Public Class frmOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The program's settings key (LoadMiscSettings and SaveMiscSettings of frmMain use the same one).
    ''' </summary>
    Friend Shared ReadOnly SettingsKey As String = "SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\"

    ''' <summary>
    ''' Both LoadOptions and SaveOptions are Shared and work on the Main variables, so they can run
    ''' without an instance of this form; only ShowValues and ApplyValues need the controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Reads the options into the Main variables. A value that is not in the registry keeps the
    ''' variable's default.
    ''' </summary>
    Public Shared Sub LoadOptions()
        ' Each read passes the variable's current value as its default, so this must run after the
        ' variables hold their defaults. A value that is present but cannot be converted (for
        ' example "abc" for a Boolean) makes CBool or CInt throw, and the options after it are not
        ' read.
        vUnsavedWarning = ReadBoolean("UnsavedWarning", vUnsavedWarning)
        vSaveSProperties = ReadBoolean("SaveSProperties", vSaveSProperties)
        vSaveSGUI = ReadBoolean("SaveSGUI", vSaveSGUI)
        vSaveSPresets = ReadBoolean("SaveSPresets", vSaveSPresets)
        vShowTips = ReadBoolean("ShowTips", vShowTips)
        vErrors = ReadBoolean("Errors", vErrors)
        vWarnings = ReadBoolean("Warnings", vWarnings)
        vNotifications = ReadBoolean("Notifications", vNotifications)
        vNotifyTime = ReadInteger("NotifyTime", vNotifyTime)
        vActivateDockers = ReadBoolean("ActivateDockers", vActivateDockers)
        vCopyToClipboard = ReadBoolean("CopyToClipboard", vCopyToClipboard)
        vDuplicatesPWL = ReadBoolean("DuplicatesPWL", vDuplicatesPWL)
        vDuplicatesCheck = ReadBoolean("DuplicatesCheck", vDuplicatesCheck)
        vSelectNewRecords = ReadBoolean("SelectNewRecords", vSelectNewRecords)
        vMRUsCount = ReadInteger("MRUsCount", vMRUsCount)
        ' The render style goes through ReadInteger with its number as the default, and the stored
        ' number is cast back to RenderStyle without checking that it names a member of the enum.
        vRenderStyle = CType(ReadInteger("RenderStyle", vRenderStyle), RenderStyle)
    End Sub

    ''' <summary>
    ''' Writes the Main variables under the names LoadOptions reads.
    ''' </summary>
    Public Shared Sub SaveOptions()
        ' Each name here must match the one in LoadOptions. If a name is renamed on one side only,
        ' the saved value is never found and the variable keeps its default.
        SetKeyValue(SettingsKey, "UnsavedWarning", vUnsavedWarning)
        SetKeyValue(SettingsKey, "SaveSProperties", vSaveSProperties)
        SetKeyValue(SettingsKey, "SaveSGUI", vSaveSGUI)
        SetKeyValue(SettingsKey, "SaveSPresets", vSaveSPresets)
        SetKeyValue(SettingsKey, "ShowTips", vShowTips)
        SetKeyValue(SettingsKey, "Errors", vErrors)
        SetKeyValue(SettingsKey, "Warnings", vWarnings)
        SetKeyValue(SettingsKey, "Notifications", vNotifications)
        SetKeyValue(SettingsKey, "NotifyTime", vNotifyTime)
        SetKeyValue(SettingsKey, "ActivateDockers", vActivateDockers)
        SetKeyValue(SettingsKey, "CopyToClipboard", vCopyToClipboard)
        SetKeyValue(SettingsKey, "DuplicatesPWL", vDuplicatesPWL)
        SetKeyValue(SettingsKey, "DuplicatesCheck", vDuplicatesCheck)
        SetKeyValue(SettingsKey, "SelectNewRecords", vSelectNewRecords)
        SetKeyValue(SettingsKey, "MRUsCount", vMRUsCount)
        SetKeyValue(SettingsKey, "RenderStyle", vRenderStyle)
    End Sub

    ''' <summary>
    ''' GetKeyValue gives "" for a value that is missing, which yields vDefault. Any other text goes
    ''' to CBool: "True" gives True, "False" gives False, and a numeric string gives False for 0 and
    ''' True otherwise.
    ''' </summary>
    Private Shared Function ReadBoolean(ByVal vName As String, ByVal vDefault As Boolean) As Boolean
        Dim vValue As String = GetKeyValue(SettingsKey, vName, False)
        If vValue = "" Then Return vDefault
        Return CBool(vValue)
    End Function

    ''' <summary>
    ''' Same pattern as ReadBoolean. CInt("12") gives 12, a decimal string is rounded to the nearest
    ''' Integer, and text that is not a number throws.
    ''' </summary>
    Private Shared Function ReadInteger(ByVal vName As String, ByVal vDefault As Integer) As Integer
        Dim vValue As String = GetKeyValue(SettingsKey, vName, False)
        If vValue = "" Then Return vDefault
        Return CInt(vValue)
    End Function

    ''' <summary>
    ''' Puts the current Main variables into the controls.
    ''' </summary>
    Public Sub ShowValues()
        ' This runs on every showing, so the boxes always start from the values in force. Edits
        ' left from an earlier Cancel are dropped.
        chkUnsavedWarning.Checked = vUnsavedWarning
        chkSaveSProperties.Checked = vSaveSProperties
        chkSaveSGUI.Checked = vSaveSGUI
        chkSaveSPresets.Checked = vSaveSPresets
        chkShowTips.Checked = vShowTips
        chkErrors.Checked = vErrors
        chkWarnings.Checked = vWarnings
        chkNotifications.Checked = vNotifications
        ' NumericUpDown.Value throws when it is set outside Minimum..Maximum, so the stored number
        ' is clamped first. For example, with a range of 1 to 60 a stored 0 shows as 1, and that
        ' clamped value is what OK keeps.
        nudNotifyTime.Value = Math.Max(nudNotifyTime.Minimum, Math.Min(nudNotifyTime.Maximum, vNotifyTime))
        chkActivateDockers.Checked = vActivateDockers
        chkCopyToClipboard.Checked = vCopyToClipboard
        chkDuplicatesPWL.Checked = vDuplicatesPWL
        chkDuplicatesCheck.Checked = vDuplicatesCheck
        chkSelectNewRecords.Checked = vSelectNewRecords
        nudMRUsCount.Value = Math.Max(nudMRUsCount.Minimum, Math.Min(nudMRUsCount.Maximum, vMRUsCount))
        ' The list holds the styles in the enum's order.
        cboRenderStyle.SelectedIndex = vRenderStyle
    End Sub

    ''' <summary>
    ''' Sets the Main variables from the controls.
    ''' </summary>
    Public Sub ApplyValues()
        ' Only OK calls this, so the Main variables change only when the user accepts the dialog.
        vUnsavedWarning = chkUnsavedWarning.Checked
        vSaveSProperties = chkSaveSProperties.Checked
        vSaveSGUI = chkSaveSGUI.Checked
        vSaveSPresets = chkSaveSPresets.Checked
        vShowTips = chkShowTips.Checked
        vErrors = chkErrors.Checked
        vWarnings = chkWarnings.Checked
        vNotifications = chkNotifications.Checked
        vNotifyTime = CInt(nudNotifyTime.Value)
        vActivateDockers = chkActivateDockers.Checked
        vCopyToClipboard = chkCopyToClipboard.Checked
        vDuplicatesPWL = chkDuplicatesPWL.Checked
        vDuplicatesCheck = chkDuplicatesCheck.Checked
        vSelectNewRecords = chkSelectNewRecords.Checked
        vMRUsCount = CInt(nudMRUsCount.Value)
        ' The list index is taken as the enum's number. If nothing is selected, SelectedIndex is
        ' -1 and that number is stored as it is.
        vRenderStyle = CType(cboRenderStyle.SelectedIndex, RenderStyle)
    End Sub

    Private Sub frmOptions_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' VisibleChanged fires on hiding as well as showing; only a showing refreshes the
        ' controls.
        If Me.Visible Then ShowValues()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The order matters. The variables must hold the new values before SaveOptions writes
        ' them, and Render must come after so it uses the new render style.
        ApplyValues()
        SaveOptions()
        vfrmMain.Render()
        ' Setting DialogResult on a form shown with ShowDialog hides it and returns OK to the
        ' caller.
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
