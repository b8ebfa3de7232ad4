' Fills the form's status bar from two kinds of UI events: toolbar tools becoming active and edits
' in property grids. When a toolbar tool activates, its key selects a one-line description that
' SetSBText displays. When the tool deactivates, the idle text is restored, so the two toolbar
' handlers take turns writing the same status bar. Edits in five property grids call ShowTip to
' pop a warning balloon about trial-version limits, anchored to a child control of the grid that
' raised the event. None of these handlers reads or changes the edited values; they only display
' text.
Imports System.IO.Path
Imports System.IO
Imports System.Windows.Forms
Imports System.Security.AccessControl
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Serialization.Formatters.Soap
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.Win32
Imports System.Deployment.Application
Imports System.ComponentModel.Design

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Four ways newly generated records can be placed in the list. The status texts for the
    ''' im-prefixed tool keys below describe these same four behaviors.
    ''' </summary>
    Private Enum InsertionMode
        OverwriteAll
        OverwriteSelected
        Insert
        Append
    End Enum

    'sets info about the active tool in informational status bar div after user clicks on a toolbar tool
    Private Sub tmMainToolbars_AfterToolActivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles tmMainToolbars.AfterToolActivate

        ' The tool's string Key is compared with each Case label in turn, and the first match
        ' wins. A key must be spelled exactly as on the tool, spaces included, to get its text.
        ' Different keys can share a message: "Mode" and "gMode" both show the mode-selection
        ' text.
        Select Case e.Tool.Key

            Case "New" : SetSBText("Create new password list.")
            Case "Open" : SetSBText("Open existing password list.")
            Case "Save" : SetSBText("Save active password list to file on disk.")
            Case "Save All" : SetSBText("Save all opened password lists to files on disk.")

            Case "Print" : SetSBText("Print out password list.")
            Case "Print Preview" : SetSBText("Preview how the password list will print.")

            Case "Cut" : SetSBText("Cut selected records to clipboard.")
            Case "Copy" : SetSBText("Copy selected records to clipboard.")
            Case "Paste" : SetSBText("Paste records or text from clipboard to password list.")
            Case "Delete" : SetSBText("Delete selected records from the password list.")

            Case "Undo" : SetSBText("Undo previous action.")
            Case "Redo" : SetSBText("Redo the action that has been undone.")

            Case "Move Up" : SetSBText("Move selected records one row upwards.")
            Case "Move Down" : SetSBText("Move selected records one row downwards.")
            Case "Sort Ascending" : SetSBText("Sort all records in the password list, ascending.")
            Case "Sort Descending" : SetSBText("Sort all records in the password list, descending.")

            ' Quantity, Mode, Insertion Mode and Generate Usernames are settings rather than
            ' actions, so their text says what the setting controls.
            Case "Generate" : SetSBText("Generate passwords (and usernames) according to specified criteria.")
            Case "Quantity" : SetSBText("Determines how many passwords (and usernames) will be generated.")
            Case "Mode" : SetSBText("Select the password generation mode.")
            Case "Insertion Mode" : SetSBText("Select new record insertion mode.")
            Case "Generate Usernames" : SetSBText("If checked, usernames will be generated.")

            ' The sb keys correspond to the sort-column choices. The im keys correspond by meaning
            ' to the InsertionMode members.
            Case "sbPassword" : SetSBText("Records will be sorted by password column.")
            Case "sbUsername" : SetSBText("Records will be sorted by username column.")
            Case "imOverwriteAll" : SetSBText("Overwrites all records in the password list with newely generated records.")
            Case "imOverwriteSelected" : SetSBText("Overwrites selected records in the password list with newely generated records.")
            Case "imInsert" : SetSBText("Inserts newely generated records right after the active row.")
            Case "imAppend" : SetSBText("Appends newely generated records to the password list.")
            Case "Password" : SetSBText("Generate passwords in the Password password generation mode.")
            Case "Mask" : SetSBText("Generate passwords in the Mask password generation mode.")

            ' These keys carry short prefixes that are part of the literal key, so "fClose" only
            ' matches a tool whose key is exactly "fClose".
            Case "fClose" : SetSBText("Close active password list.")
            Case "fSaveas" : SetSBText("Save active password list to disk under different file name.")
            Case "fExport" : SetSBText("Save active password list to disk in different format.")
            Case "fPageSetup" : SetSBText("Change paper, header and footer, orientation, and margins for this password list.")
            Case "fExit" : SetSBText("Exit Password Generator 2005.")

            Case "eSelectAll" : SetSBText("Select all records.")
            Case "eInvertSelection" : SetSBText("Invert active selection.")

            Case "gMode" : SetSBText("Select the password generation mode.")
            Case "tOptions" : SetSBText("Enables you to change program settings.")

            Case "wAutoHideAll" : SetSBText("Auto-hide all dockers.")
            Case "wHorizontalLayout" : SetSBText("Use horizontal split layout.")
            Case "wVerticalLayout" : SetSBText("Use vertical split layout.")
            Case "wCloseAllDocuments" : SetSBText("Close all password lists.")

            Case "hContents" : SetSBText("Display help.")
            Case "hIndex" : SetSBText("Display help and activate Index tab.")
            Case "hSearch" : SetSBText("Display help and activate Search tab.")
            Case "hValmelorHome" : SetSBText("Visit Valmelor website.")
            Case "hPWGenHome" : SetSBText("Visit Password Generator 2005 website.")
            Case "hBugReport" : SetSBText("Send a bug report by e-mail.")
            Case "hComment" : SetSBText("Send your comment by e-mail.")
            Case "hSuggestion" : SetSBText("Send your suggestion, or feature request by e-mail.")
            Case "hOrdering" : SetSBText("Display ordering information.")
            Case "hAbout" : SetSBText("Display program information, including version number, and copyright.")

            Case "vtStandard" : SetSBText("Display the Standard toolbar.")
            Case "vtGenerate" : SetSBText("Display the Generate toolbar.")
            ' Docker keys reuse the docker's display name as the key, with no prefix.
            Case "Password Options" : SetSBText("Display the Password Options docker.")
            Case "Mask Options" : SetSBText("Display the Mask docker.")
            Case "Username Options" : SetSBText("Display the Usernames docker.")
            Case "Character Groups" : SetSBText("Display the Character Groups docker.")
            Case "Dictionaries" : SetSBText("Display the Dictionaries docker.")
            Case "Information" : SetSBText("Display the Information docker.")
            Case "Output" : SetSBText("Display the Output docker.")

            Case "Status Bar" : SetSBText("Show or hide the status bar.")
            Case "Tip of the Day" : SetSBText("Show the Start Up screen and the Tip of the Day.")
            Case "Check for Updates" : SetSBText("Check for updates on the Internet.")
            Case "Contact and Support Information" : SetSBText("Display contact and support information.")

            Case "Regenerate" : SetSBText("Regenerate selected password or username according to the specified criteria.")
            Case "Password Policy Wizard" : SetSBText("Run the Password Policy Wizard to design a new password policy.")
            Case "Database Export Wizard" : SetSBText("Run the Database Export Wizard to save active password list's records to the database.")
            Case "Change Product Edition" : SetSBText("Purchase a different edition of Password Generator 2005 on the Internet.")

            Case "Pronounceable Options" : SetSBText("Display the Pronounceable Options docker.")
            Case "Data-Bound Dictionaries" : SetSBText("Display the Data-Bound Dictionaries docker.")

            Case "Pronounceable" : SetSBText("Generate passwords in the Pronounceable password generation mode.")

            Case "Stop" : SetSBText("Immediately stop the generation of passwords or usernames.")

            Case "Copy to New List" : SetSBText("Copy selected records to the new password list.")
            Case "Move to New List" : SetSBText("Move selected records to the new password list.")

            Case "Search and Replace" : SetSBText("Performs search (and replacement) of a specified string within active password list.")

            Case "User Notification Wizard" : SetSBText("Run the User Notification Wizard to notify users about their new login information.")

            ' Any key not listed, including a tool added without a matching case, blanks the
            ' status bar instead of leaving the previous tool's text.
            Case Else

                SetSBText("")

        End Select

    End Sub
    'clears info active tool info after user deactivates a toolbar tool
    Private Sub tmMainToolbars_AfterToolDeactivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles tmMainToolbars.AfterToolDeactivate

        ' Restores the idle text when a tool loses activation, so a description shows only while
        ' its tool is active. Without this, the last description would stay visible.
        SetSBText("Ready")

    End Sub

    ''' <summary>
    ''' Reacts only to edits of the Characters property; changes to other properties in this grid
    ''' show nothing.
    ''' </summary>
    Private Sub pgvCharacterGroups_PropertyValueChanged1(ByVal s As System.Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles pgvCharacterGroups.PropertyValueChanged

        If e.ChangedItem.Label = "Characters" Then
            ' Passes ShowTip the icon, title, a multi-line body joined with vbNewLine, the balloon
            ' alignment, a False flag, an anchor control and a point. Controls(1) is the grid's
            ' second child control, so the grid must have at least two children or the index
            ' throws. New Point(0, 0) places the tip at that control's origin.
            ShowTip(ToolTipEx.TooltipIcon.Warning, "Trial Version Limit", "In Trial Version, characters property is subject to the following limits:" + vbNewLine + " - Allowed lowercase characters: abcdef" + vbNewLine + " - Allowed uppercase characters: ABCDEF" + vbNewLine + " - Allowed numerical characters: 0123" + vbNewLine + " - Allowed special characters: -_" + vbNewLine + " - Allowed custom group characters: trial", ToolTipEx.MessageTip.BalloonAlignment.BottomRight, False, pgvCharacterGroups.Controls(1), New Point(0, 0))
        End If

    End Sub

    Private Sub pgvPasswordOptions_PropertyValueChanged1(ByVal s As System.Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles pgvPasswordOptions.PropertyValueChanged

        ' Or is not short-circuiting, so both label comparisons run; with plain string comparisons
        ' that costs nothing. The tip appears when either Maximum or Length changes.
        If e.ChangedItem.Label = "Maximum" Or e.ChangedItem.Label = "Length" Then
            ShowTip(ToolTipEx.TooltipIcon.Warning, "Trial Version Limit", "In Trial Version, the maximum password length is limited to 8 characters!", ToolTipEx.MessageTip.BalloonAlignment.BottomRight, False, pgvPasswordOptions.Controls(1), New Point(0, 0))
        End If

    End Sub

    Private Sub pgvPronounceable_PropertyValueChanged(ByVal s As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles pgvPronounceable.PropertyValueChanged

        ' This grid maps three groups of labels to three different messages. A label outside all
        ' three groups falls through with no tip.
        Select Case e.ChangedItem.Label

            Case "Numbers Count"

                ShowTip(ToolTipEx.TooltipIcon.Warning, "Trial Version Limit", "In Trial Version, you can have only one numerical character in a pronounceable password!", ToolTipEx.MessageTip.BalloonAlignment.BottomRight, False, pgvPronounceable.Controls(1), New Point(0, 0))

            ' One Case lists four labels, so a change to any of them shows the same combined
            ' message covering all four character sets.
            Case "Consonants", "Vowels", "Double Consonants", "Numbers"

                ShowTip(ToolTipEx.TooltipIcon.Warning, "Trial Version Limit", "In Trial Version, characters property is subject to the following limits:" + vbNewLine + " - Allowed consonants: bcd" + vbNewLine + " - Allowed vowels: ae" + vbNewLine + " - Allowed double consonants: lm" + vbNewLine + " - Allowed numbers: 0123", ToolTipEx.MessageTip.BalloonAlignment.BottomRight, False, pgvPronounceable.Controls(1), New Point(0, 0))

            ' Same wording as the length tip in the password options handler; the two only stay in
            ' step if they are edited together.
            Case "Length", "Maximum"

                ShowTip(ToolTipEx.TooltipIcon.Warning, "Trial Version Limit", "In Trial Version, the maximum password length is limited to 8 characters!", ToolTipEx.MessageTip.BalloonAlignment.BottomRight, False, pgvPronounceable.Controls(1), New Point(0, 0))

        End Select

    End Sub

    ''' <summary>
    ''' No label check: every property change in this grid shows the dictionary limits tip, whatever
    ''' was edited.
    ''' </summary>
    Private Sub pgvDictionaries_PropertyValueChanged(ByVal s As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles pgvDictionaries.PropertyValueChanged

        ShowTip(ToolTipEx.TooltipIcon.Warning, "Trial Version Limit", "In Trial Version, Dictionaries module is subject to the following limits:" + vbNewLine + " - Only Default dictionary is present" + vbNewLine + " - Maximum number of words in a dictionary is 5", ToolTipEx.MessageTip.BalloonAlignment.BottomRight, False, pgvDictionaries.Controls(1), New Point(0, 0))

    End Sub

    ''' <summary>
    ''' Also unconditional, and anchored like the others to the grid's second child control at its
    ''' origin.
    ''' </summary>
    Private Sub pgvDBDictionaries_PropertyValueChanged(ByVal s As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles pgvDBDictionaries.PropertyValueChanged

        ShowTip(ToolTipEx.TooltipIcon.Warning, "Trial Version Limit", "In Trial Version, Data-Bound Dictionaries module is subject to the following limits:" + vbNewLine + " - Maximum number of records in a data-bound dictionary is 5", ToolTipEx.MessageTip.BalloonAlignment.BottomRight, False, pgvDBDictionaries.Controls(1), New Point(0, 0))

    End Sub

End Class
