' Saves the main window's options and pane state, closes password-list documents with an optional
' save prompt, switches a document grid's data binding on and off, and exports a list to text,
' CSV, XML or a spreadsheet. Each open document is a dock control whose Tag holds its index into
' vPasswordLists, and the close and export routines find the list through that index. Closing a
' document empties its table and undo history and flags the entry as closed instead of removing
' it. The export routine picks its format from the chosen file name and passes values through
' CsvField for CSV quoting.
Imports System.IO
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinStatusBar
Imports TD

Imports DPGEngine 'Utility Namespaces
Imports OpenSmtp.Mail

Imports System.Runtime.Serialization.Formatters.Soap

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " Variables "

    ''' <summary>
    ''' Saved under the "InsertionMode" value name by SaveMiscSettings along with the other options.
    ''' </summary>
    Private vInsertionMode As InsertionMode 'Current Insertion Mode (Global)

#End Region

#Region " Global Code "

#Region " Menu Handlers "

    Private Sub SaveMiscSettings()
        'Password Generator Options
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "CharacterTypeApproximation", vEngine.PasswordOptions.CharacterTypeApproximation)
        ' The length range is stored as two separate values, LenMin and LenMax.
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "LenMin", vEngine.PasswordOptions.PasswordLength.Min)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "LenMax", vEngine.PasswordOptions.PasswordLength.Max)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "GroupOrder", vEngine.PasswordOptions.GroupOrder)
        ' The selected row of each mask grid is stored as its row index.
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "MaskSI", gMasks.CurrentRowIndex)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "UMaskSI", gUMasks.CurrentRowIndex)

        ' The cast requires the "sbPassword" tool to be a state button; its checked state is
        ' stored as the text "True" or "False", not as the Boolean itself.
        If CType(tmMainToolbars.Tools("sbPassword"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
            SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "PasswordMode", "True")
        Else
            SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "PasswordMode", "False")
        End If

        ' ..., and others (not covered in Engine)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "Quantity", vPasswordsQuantity)
        ' These values are held only on the form, not in the engine's password options.
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "GenMode", vGenMode)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "Usernames", vUsernames)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "InsertionMode", vInsertionMode)

        'Program Options
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "Toolbar1", tmMainToolbars.Toolbars(0).Visible)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "Toolbar2", tmMainToolbars.Toolbars(1).Visible)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "StatusBar", StatusBar.Visible)

        'Dockables Options
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvPasswordOptionsHelp", pgvPasswordOptions.HelpVisible)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvCharacterGroupsHelp", pgvCharacterGroups.HelpVisible)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvDictionariesHelp", pgvDictionaries.HelpVisible)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvDBDictionariesHelp", pgvDBDictionaries.HelpVisible)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvPronounceableHelp", pgvPronounceable.HelpVisible)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvPasswordOptionsSort", pgvPasswordOptions.PropertySort)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvCharacterGroupsSort", pgvCharacterGroups.PropertySort)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvDictionariesSort", pgvDictionaries.PropertySort)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvDBDictionariesSort", pgvDBDictionaries.PropertySort)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvPronounceableSort", pgvPronounceable.PropertySort)
        ' The expand button is tool index 2 on the password options toolbar and index 4 on the
        ' other four, so adding or moving tools changes which button is read.
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvPasswordOptionsExpand", CType(UTMPasswordOptions.Toolbars(0).Tools(2), StateButtonTool).Checked)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvCharacterGroupsExpand", CType(UTMCharacterGroups.Toolbars(0).Tools(4), StateButtonTool).Checked)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvDictionariesExpand", CType(UTMDictionaries.Toolbars(0).Tools(4), StateButtonTool).Checked)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvDBDictionariesExpand", CType(UTMDBDictionaries.Toolbars(0).Tools(4), StateButtonTool).Checked)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "pgvPronounceableExpand", CType(UTMPronounceable.Toolbars(0).Tools(4), StateButtonTool).Checked)

        'Window State
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "wHeight", Me.Height)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "wWidth", Me.Width)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "wLeft", Me.Left)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "wTop", Me.Top)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "wState", WindowState.ToString)

        'Datagrids
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "MWidth1", gMasks.TableStyles(0).GridColumnStyles(0).Width)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "MWidth2", gMasks.TableStyles(0).GridColumnStyles(1).Width)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "UMWidth1", gUMasks.TableStyles(0).GridColumnStyles(0).Width)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "UMWidth2", gUMasks.TableStyles(0).GridColumnStyles(1).Width)

        'Find/Replace
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "SearchWhere", vSearchWhere)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "SearchDir", vSearchDir)
        SetKeyValue("SOFTWARE\\Valmelor\\Password Generator\\Trial\\" & Strings.Left(Application.ProductVersion, 8) & "\\Settings\\Misc\\", "SearchMatchCase", vSearchMatchCase)
    End Sub
#End Region

#Region " Shortcut Routines "

#Region " File routines "

    ''' <summary>
    ''' Closes the given document, taking its Tag as the index into vPasswordLists. A prompt appears
    ''' only when the list is modified and unsaved-change warnings are on. It names the save path
    ''' when there is one, otherwise the document name. Yes saves before closing, No closes without
    ''' saving, and Cancel returns and leaves the document open.
    ''' </summary>
    Private Sub CloseDocument(ByVal dc As TD.SandDock.DockControl)
        Dim vList As Integer = dc.Tag

        If (vPasswordLists(vList).Modified = True) And (vUnsavedWarning = True) Then
            Dim vReply As MsgBoxResult

            If vPasswordLists(vList).SavePath = "" Then
                vReply = MsgBox("Do you want to save changes to " & vPasswordLists(vList).DocumentName & "?", MsgBoxStyle.YesNoCancel)
            Else
                vReply = MsgBox("Do you want to save changes to " & vPasswordLists(vList).SavePath & "?", MsgBoxStyle.YesNoCancel)
            End If

            Select Case vReply
                Case MsgBoxResult.Yes

                    Save(vList, False)

                Case MsgBoxResult.No

                Case MsgBoxResult.Cancel

                    Exit Sub
            End Select
        End If

        ' The rows, the undo history and the undo baseline's rows are emptied and the entry is
        ' flagged closed. The entry itself stays in vPasswordLists, so the indices held by other
        ' documents' Tags keep pointing at their own lists.
        vPasswordLists(vList).DataTable.Rows.Clear()
        vPasswordLists(vList).UndoActions.Clear()
        vPasswordLists(vList).UndoActions.InitialState.Rows.Clear()
        vPasswordLists(vList).IsClosed = True

        ' The menu entry and then the dock control are removed last, only after any save has run.
        RemoveDocumentMenuItem(vList)

        doclist.RemoveDocument(dc)
    End Sub

    ''' <summary>
    ''' Follows the same steps as CloseDocument, applied to doclist.ActiveDocument, which must not
    ''' be Nothing when this runs.
    ''' </summary>
    Private Sub CloseCurrentDocument()
        Dim vList As Integer = doclist.ActiveDocument.Tag

        If (vPasswordLists(vList).Modified = True) And (vUnsavedWarning = True) Then
            Dim vReply As MsgBoxResult

            If vPasswordLists(vList).SavePath = "" Then
                vReply = MsgBox("Do you want to save changes to " & vPasswordLists(vList).DocumentName & "?", MsgBoxStyle.YesNoCancel)
            Else
                vReply = MsgBox("Do you want to save changes to " & vPasswordLists(vList).SavePath & "?", MsgBoxStyle.YesNoCancel)
            End If

            Select Case vReply
                Case MsgBoxResult.Yes

                    Save(vList, False)

                Case MsgBoxResult.No

                Case MsgBoxResult.Cancel

                    Exit Sub
            End Select
        End If

        vPasswordLists(vList).DataTable.Rows.Clear()
        vPasswordLists(vList).UndoActions.Clear()
        vPasswordLists(vList).UndoActions.InitialState.Rows.Clear()
        vPasswordLists(vList).IsClosed = True

        RemoveDocumentMenuItem(vList)

        doclist.RemoveDocument(doclist.ActiveDocument)
    End Sub

    ''' <summary>
    ''' Closes each document in turn with the same steps as CloseDocument. Silent skips every
    ''' prompt, so modified lists are closed without saving. vCloseAllCanceled is reset at the start
    ''' so an earlier cancel does not carry over. It is set True when the user cancels a prompt, and
    ''' the loop then stops.
    ''' </summary>
    Private Sub CloseAllDocuments(Optional ByVal Silent As Boolean = False)
        vCloseAllCanceled = False

        Dim dc As TD.SandDock.DockControl
        Dim vList As Integer

        For Each dc In doclist.Documents
            vList = dc.Tag

            ' For example, with three documents where only the second is modified and the user
            ' cancels its prompt, the first is closed, the second and third stay open, and the
            ' flag reads True.
            If (vPasswordLists(vList).Modified = True) And Not Silent And (vUnsavedWarning = True) Then
                Dim vReply As MsgBoxResult

                If vPasswordLists(vList).SavePath = "" Then
                    vReply = MsgBox("Do you want to save changes to " & vPasswordLists(vList).DocumentName & "?", MsgBoxStyle.YesNoCancel)
                Else
                    vReply = MsgBox("Do you want to save changes to " & vPasswordLists(vList).SavePath & "?", MsgBoxStyle.YesNoCancel)
                End If

                Select Case vReply
                    Case MsgBoxResult.Yes
                        vCloseAllCanceled = False
                        Save(vList, False)
                    Case MsgBoxResult.No
                        vCloseAllCanceled = False
                    Case MsgBoxResult.Cancel
                        vCloseAllCanceled = True
                        Exit Sub
                End Select
            End If

            vPasswordLists(vList).DataTable.Rows.Clear()
            vPasswordLists(vList).UndoActions.Clear()
            vPasswordLists(vList).UndoActions.InitialState.Rows.Clear()
            vPasswordLists(vList).IsClosed = True

            RemoveDocumentMenuItem(vList)

            doclist.RemoveDocument(dc)
        Next
    End Sub

#End Region

#Region " View Mode "

    ''' <summary>
    ''' False detaches the active document's grid, taken as that document's first control, from its
    ''' table. True attaches it to the table of vCurrentDocument, so that index must match the
    ''' active document.
    ''' </summary>
    Public Sub DataGridBindState(ByVal isBound As Boolean)
        Dim aDataGrid As DataGridEx = doclist.ActiveDocument.Controls(0)

        ' Unbinding casts the current DataSource to a DataTable to count its rows, so it must only
        ' run while the grid is bound; on an unbound grid the count lookup fails.
        If Not isBound Then
            With aDataGrid
                ' With the grid unbound, the table can be changed in bulk without the grid
                ' redrawing on each row.
                ' Its rows are unselected first, while they exist, as .NET does on unbinding; Mono keeps them.
                For i As Integer = 0 To CType(.DataSource, DataTable).DefaultView.Count - 1
                    .UnSelect(i)
                Next
                .DataSource = Nothing
            End With
        Else
            With aDataGrid
                .DataSource = vPasswordLists(vCurrentDocument).DataTable
                ' Refresh redraws the grid at once with the table's current rows.
                .Refresh()
            End With
        End If
    End Sub

#End Region

#Region " Tools Menu "

    ''' <summary>
    ''' Exports the list at index doc to a file chosen in a save dialog. The dialog starts in the
    ''' Lists folder under the startup path, asks before overwriting, and appends .txt when the user
    ''' types no extension. The chosen filter is never read; only the file name's ending decides the
    ''' format. Cancelling the dialog writes nothing.
    ''' </summary>
    Private Sub Export(ByVal doc As Integer)
        Dim vDialogResult As System.Windows.Forms.DialogResult
        Dim fDSave As New SaveFileDialog
        Dim i As Integer

        Dim vExtension, vText As String
        Dim vDataSet As DataSet

        vText = ""

        With fDSave
            .Title = "Export Password List to..."
            .CheckPathExists = True
            .InitialDirectory = Path.Combine(Application.StartupPath, "Lists")
            .Filter = "Plain Text (*.txt)|*.txt|CSV File (*.csv)|*.csv|XML (*.xml)|*.xml|Microsoft Excel (*.xls)|*.xls"
            .DefaultExt = "txt"
            .OverwritePrompt = True
        End With

        vDialogResult = fDSave.ShowDialog()

        If vDialogResult = DialogResult.OK Then
            vText = ""
            ' The format comes from the last four characters of the name, in any case, so only
            ' .txt, .csv, .xml and .xls match; any other ending writes no file.
            vExtension = LCase(Microsoft.VisualBasic.Right(fDSave.FileName, 4))

            If vExtension = ".txt" Then
                ' With an empty table the loop does not run, and an empty file is written.
                For i = 0 To vPasswordLists(doc).DataTable.Rows.Count - 1
                    ' Each row becomes column 0, a tab and column 1, with a CRLF between rows and
                    ' none after the last; rows ("a","b") and ("c","d") give a, tab, b, CRLF, c,
                    ' tab, d.
                    If i < vPasswordLists(doc).DataTable.Rows.Count - 1 Then
                        vText &= vPasswordLists(doc).DataTable.Rows(i)(0) & vbTab & vPasswordLists(doc).DataTable.Rows(i)(1) & vbCrLf
                    Else
                        vText &= vPasswordLists(doc).DataTable.Rows(i)(0) & vbTab & vPasswordLists(doc).DataTable.Rows(i)(1)
                    End If
                Next

                WriteToFile(vText, fDSave.FileName, False) 'no cursor change
            ElseIf vExtension = ".csv" Then
                ' The CSV rows follow the same layout with no trailing line break, and an empty
                ' table again gives an empty file.
                For i = 0 To vPasswordLists(doc).DataTable.Rows.Count - 1
                    If i < vPasswordLists(doc).DataTable.Rows.Count - 1 Then
                        ' Values are joined by a comma, each quoted where it holds a comma, a quote or a line break.
                        vText &= CsvField(vPasswordLists(doc).DataTable.Rows(i)(0)) & "," & CsvField(vPasswordLists(doc).DataTable.Rows(i)(1)) & vbCrLf
                    Else
                        vText &= CsvField(vPasswordLists(doc).DataTable.Rows(i)(0)) & "," & CsvField(vPasswordLists(doc).DataTable.Rows(i)(1))
                    End If
                Next

                WriteToFile(vText, fDSave.FileName, False) 'no cursor change
            ElseIf vExtension = ".xml" Then
                ' WriteXml belongs to DataSet, so a table with no DataSet is first added to a new
                ' one. The table then belongs to that DataSet, and a later XML export of the same
                ' list takes the second branch, which writes the whole DataSet, including any
                ' other tables in it.
                If vPasswordLists(doc).DataTable.DataSet Is Nothing Then
                    vDataSet = New DataSet()
                    vDataSet.Tables.Add(vPasswordLists(doc).DataTable)
                    vDataSet.WriteXml(fDSave.FileName)
                Else
                    vPasswordLists(doc).DataTable.DataSet.WriteXml(fDSave.FileName)
                End If
            ElseIf vExtension = ".xls" Then
                ' The spreadsheet is written by ExportToExcel from the document index and the
                ' chosen path.
                ExportToExcel(doc, fDSave.FileName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A value as one CSV field: quoted, its quotes doubled, when it holds a comma, a quote or a
    ''' line break. An empty cell gives an empty field.
    ''' </summary>
    Private Function CsvField(ByVal vValue As Object) As String
        Dim vText As String = Convert.ToString(vValue)
        ' A value with none of the four special characters is returned as it is, so abc stays abc.
        If vText.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) = -1 Then Return vText
        ' Otherwise the quotes are doubled and the whole value is wrapped in quotes, so a"b,c
        ' becomes "a""b,c".
        Return """" & Replace(vText, """", """""") & """"
    End Function
#End Region

#End Region

#End Region
End Class
