' Handles reordering records in the active password list, loading and saving the password and
' username mask lists as XML, regenerating or editing one grid cell, and several toolbar and
' status-bar helpers. Mask lists follow a two-step path: the Open and Save routines show a file
' dialog only when no path is given, then pass the path to a Do routine that reads or writes
' through a DataSet. A loaded mask table is rebound to its grid by unbinding and then binding it,
' and MaskColumnChanged is attached to the new table. The cell methods act on the cell held in
' vhtiRow and vhtiColumn, so those must be set before the methods are called. The progress
' callbacks update the status bar only while vGenerating is True.
Imports System.Text
Imports System.IO
Imports System.Drawing.Printing
Imports System.Data
Imports System.Web.Mail
Imports System.Runtime.Serialization.Formatters.Soap.SoapFormatter

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' These two flags decide whether the delete tool in the mask and username option toolbars is
    ''' enabled; MiniDeleteState reads them.
    ''' </summary>
    Private vRowHeaderM As Boolean
    Private vRowHeaderU As Boolean
    ''' <summary>
    ''' Row and column of the cell that Regenerate, CutWS, CopyWS, PasteWS and DeleteWS act on;
    ''' column 0 gets a password, any other column a username.
    ''' </summary>
    Private vhtiRow As Integer
    Private vhtiColumn As Integer
    ''' <summary>
    ''' True only while Regenerate writes its single cell, and reset straight after.
    ''' </summary>
    Private vRegenerate As Boolean
    ''' <summary>
    ''' Last item number reported by the password and username progress callbacks.
    ''' </summary>
    Private vCurPW As Integer
    Private vCurUN As Integer

#Region "Sub"

    ''' <summary>
    ''' Moves the grid's selected rows as a block so that its edge lands on pos, and packs the
    ''' unselected rows into the remaining slots. Only columns 0 and 1 are copied. The table is
    ''' rebound, the moved rows are reselected and a full table copy is pushed to undo.
    ''' </summary>
    Public Sub MoveItems(ByVal pos As Integer)

        vGridChangedByUser = False
        ' The flag is cleared before this check, so it is cleared even when pos is out of range
        ' and nothing moves.
        If pos < 0 Or pos > Main.vPasswordLists(Main.vCurrentDocument).DataTable.Rows.Count - 1 Then Exit Sub

        ' A snapshot is needed because rows are overwritten in place; every value is read from the
        ' copy, never from the table being rewritten.
        Dim vTable As DataTable = Main.vPasswordLists(Main.vCurrentDocument).DataTable.Copy
        Dim vGrid As DataGridEx = CType(doclist.ActiveDocument.Controls(0), DataGridEx)
        Dim vRowLB As Integer = vGrid.SelectedRowsLB
        Dim vRowUB As Integer = vGrid.SelectedRowsUB
        Dim vSelection() As Object = vGrid.SelectedRows
        Dim vNotSelectedRows() As Object = vGrid.NotSelectedRows
        ' Holds the destination index of each selected row; any index not found here is filled
        ' with an unselected row.
        Dim vIndexes(UBound(vSelection)) As Integer
        Dim i As Integer = 0
        Dim j As Integer = -1

        Dim vIndex As Integer = vGrid.CurrentRowIndex
        ' The grid is unbound while rows are rewritten and bound again only after AcceptChanges.
        DataGridBindState(False)

        ' Moving up shifts every selected row by LB - pos. Example: selection {2,3} with pos 0
        ' shifts by 2, so rows land at 0 and 1, and indexes 2 onward take the unselected rows in
        ' the order NotSelectedRows gives them.
        If pos < vRowLB Then

            j = -1
            For i = 0 To UBound(vSelection)
                Main.vPasswordLists(Main.vCurrentDocument).DataTable.Rows(vSelection(i) - (vRowLB - pos))(0) = vTable.Rows(vSelection(i))(0)
                Main.vPasswordLists(Main.vCurrentDocument).DataTable.Rows(vSelection(i) - (vRowLB - pos))(1) = vTable.Rows(vSelection(i))(1)
                vIndexes(i) = vSelection(i) - (vRowLB - pos)
            Next

            ' j walks NotSelectedRows in step with the free slots, so the unselected rows keep
            ' their relative order.
            For i = 0 To Main.vPasswordLists(Main.vCurrentDocument).DataTable.Rows.Count - 1
                If Array.IndexOf(vIndexes, i) = -1 Then
                    j += 1
                    Main.vPasswordLists(Main.vCurrentDocument).DataTable.Rows(i)(0) = vTable.Rows(vNotSelectedRows(j))(0)
                    Main.vPasswordLists(Main.vCurrentDocument).DataTable.Rows(i)(1) = vTable.Rows(vNotSelectedRows(j))(1)
                End If
            Next

        Else

            ' Moving down shifts by pos - UB. Example: selection {2,3} in six rows with pos 5
            ' shifts by 2, so the rows land at 4 and 5.
            j = -1
            For i = 0 To UBound(vSelection)
                Main.vPasswordLists(Main.vCurrentDocument).DataTable.Rows(vSelection(i) + (pos - vRowUB))(0) = vTable.Rows(vSelection(i))(0)
                Main.vPasswordLists(Main.vCurrentDocument).DataTable.Rows(vSelection(i) + (pos - vRowUB))(1) = vTable.Rows(vSelection(i))(1)
                vIndexes(i) = vSelection(i) + (pos - vRowUB)
            Next

            For i = 0 To Main.vPasswordLists(Main.vCurrentDocument).DataTable.Rows.Count - 1
                If Array.IndexOf(vIndexes, i) = -1 Then
                    j += 1
                    Main.vPasswordLists(Main.vCurrentDocument).DataTable.Rows(i)(0) = vTable.Rows(vNotSelectedRows(j))(0)
                    Main.vPasswordLists(Main.vCurrentDocument).DataTable.Rows(i)(1) = vTable.Rows(vNotSelectedRows(j))(1)
                End If
            Next
        End If

        Main.vPasswordLists(Main.vCurrentDocument).DataTable.AcceptChanges()

        DataGridBindState(True)
        
        ' The same offset used for the data is applied to the selection and to the current row, so
        ' the highlight follows the moved rows.
        If pos < vRowLB Then
            For i = 0 To UBound(vSelection)
                vGrid.Select(vSelection(i) - (vRowLB - pos))
            Next

            vGrid.CurrentRowIndex = vIndex - (vRowLB - pos)
        Else
            For i = 0 To UBound(vSelection)
                vGrid.Select(vSelection(i) + (pos - vRowUB))
            Next

            vGrid.CurrentRowIndex = vIndex + (pos - vRowUB)
        End If

        ' UBound > 0 means more than one row was selected. The label says down only when pos is
        ' past UB, so a move that ends at UB is recorded as up.
        If UBound(vSelection) > 0 Then
            If pos > vRowUB Then
                UndoRedo.AddAction(Main.vCurrentDocument, "Move down " & UBound(vSelection) + 1 & " records", UndoAction.ActionType.LargeChange, Main.vPasswordLists(Main.vCurrentDocument).DataTable.Copy)
            Else
                UndoRedo.AddAction(Main.vCurrentDocument, "Move up " & UBound(vSelection) + 1 & " records", UndoAction.ActionType.LargeChange, Main.vPasswordLists(Main.vCurrentDocument).DataTable.Copy)
            End If
        Else
            If pos > vRowUB Then
                UndoRedo.AddAction(Main.vCurrentDocument, "Move down 1 record", UndoAction.ActionType.LargeChange, Main.vPasswordLists(Main.vCurrentDocument).DataTable.Copy)
            Else
                UndoRedo.AddAction(Main.vCurrentDocument, "Move up 1 record", UndoAction.ActionType.LargeChange, Main.vPasswordLists(Main.vCurrentDocument).DataTable.Copy)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The first checked button wins, checked in this order; if none is checked, vInsertionMode
    ''' keeps its previous value.
    ''' </summary>
    Private Sub SetInsertionMode()

        If CType(tmMainToolbars.Tools("imOverwriteAll"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
            vInsertionMode = InsertionMode.OverwriteAll
        ElseIf CType(tmMainToolbars.Tools("imOverwriteSelected"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
            vInsertionMode = InsertionMode.OverwriteSelected
        ElseIf CType(tmMainToolbars.Tools("imInsert"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
            vInsertionMode = InsertionMode.Insert
        ElseIf CType(tmMainToolbars.Tools("imAppend"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
            vInsertionMode = InsertionMode.Append
        End If

    End Sub

    ''' <summary>
    ''' With no path, a file dialog chooses the file. With a path, the list is opened only if the
    ''' file exists, and a missing file is silently ignored.
    ''' </summary>
    Private Sub OpenUMaskList(Optional ByVal vPath As String = "")

        Dim PMLOpenDialog As New OpenFileDialog
        Dim vResult As DialogResult

        If vPath = "" Then

            With PMLOpenDialog
                .CheckFileExists = True
                .CheckPathExists = True
                .DefaultExt = "pml"
                .Filter = "Mask Lists (*.pml)|*.pml"
                .InitialDirectory = Application.StartupPath + "\Mask Lists"
                .Multiselect = False
                .Title = "Open Username Mask List..."
            End With

            vResult = PMLOpenDialog.ShowDialog

            If vResult = DialogResult.OK Then
                DoOpenUMaskList(PMLOpenDialog.FileName)
            End If

        Else

            If File.Exists(vPath) = True Then
                DoOpenUMaskList(vPath)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Any read error, including a file with no table, is shown as a message and leaves the current
    ''' username mask list in place.
    ''' </summary>
    Private Sub DoOpenUMaskList(ByVal vPath As String)

        Dim vDataSet As New DataSet

        Try
            vDataSet.ReadXml(vPath)

            ' The copy has no DataSet, which is why the save routines check for one. It is taken
            ' before the grid is unbound, so a file with no table leaves the current list bound.
            vUMasksDataTable = vDataSet.Tables(0).Copy
            UMasksBindState(False)
            UMasksBindState(True)
            ' The handler is attached to the new table each time a list is loaded, because the
            ' grid now holds a different DataTable.
            AddHandler CType(gUMasks.DataSource, DataTable).ColumnChanged, AddressOf MaskColumnChanged
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    Private Sub OpenMaskList(Optional ByVal vPath As String = "")

        Dim PMLOpenDialog As New OpenFileDialog
        Dim vResult As DialogResult

        If vPath = "" Then

            With PMLOpenDialog
                .CheckFileExists = True
                .CheckPathExists = True
                .DefaultExt = "pml"
                .Filter = "Mask Lists (*.pml)|*.pml"
                .InitialDirectory = Application.StartupPath + "\Mask Lists"
                .Multiselect = False
                .Title = "Open Mask List..."
            End With

            vResult = PMLOpenDialog.ShowDialog

            If vResult = DialogResult.OK Then
                DoOpenMaskList(PMLOpenDialog.FileName)
            End If

        Else

            If File.Exists(vPath) = True Then
                DoOpenMaskList(vPath)
            End If

        End If

    End Sub

    ''' <summary>
    ''' The same steps as the username version, for the password mask grid; the copied table has no
    ''' DataSet, which the save routine depends on.
    ''' </summary>
    Private Sub DoOpenMaskList(ByVal vPath As String)

        Dim vDataSet As New DataSet

        Try
            vDataSet.ReadXml(vPath)

            vMasksDataTable = vDataSet.Tables(0).Copy
            MasksBindState(False)
            MasksBindState(True)
            AddHandler CType(gMasks.DataSource, DataTable).ColumnChanged, AddressOf MaskColumnChanged
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' A given path is written directly with no dialog, existence check or overwrite prompt.
    ''' </summary>
    Private Sub SaveUMaskList(Optional ByVal vPath As String = "")

        Dim PMLSaveDialog As New SaveFileDialog
        Dim vResult As DialogResult

        If vPath = "" Then

            With PMLSaveDialog
                .AddExtension = True
                .DefaultExt = "pml"
                .Filter = "Mask Lists (*.pml)|*.pml"
                .InitialDirectory = Application.StartupPath + "\Mask Lists"
                .OverwritePrompt = True
                .Title = "Save Username Mask List as..."
            End With

            vResult = PMLSaveDialog.ShowDialog

            If vResult = DialogResult.OK Then
                DoSaveUMaskList(PMLSaveDialog.FileName)
            End If

        Else

            DoSaveUMaskList(vPath)
        End If

    End Sub

    ''' <summary>
    ''' A DataTable can belong to only one DataSet, so a loaded or new table is first added to a
    ''' fresh DataSet. After the first save the table stays in that DataSet, and later saves take
    ''' the Else branch.
    ''' </summary>
    Private Sub DoSaveUMaskList(ByVal vPath As String)

        Dim vDataSet As New DataSet

        If vUMasksDataTable.DataSet Is Nothing Then
            vDataSet.Tables.Add(vUMasksDataTable)
            vDataSet.WriteXml(vPath)
        Else
            vUMasksDataTable.DataSet.WriteXml(vPath)
        End If

    End Sub

    Private Sub SaveMaskList(Optional ByVal vPath As String = "")

        Dim PMLSaveDialog As New SaveFileDialog
        Dim vResult As DialogResult

        If vPath = "" Then

            With PMLSaveDialog
                .AddExtension = True
                .DefaultExt = "pml"
                .Filter = "Mask Lists (*.pml)|*.pml"
                .InitialDirectory = Application.StartupPath + "\Mask Lists"
                .OverwritePrompt = True
                .Title = "Save Mask List as..."
            End With

            vResult = PMLSaveDialog.ShowDialog

            If vResult = DialogResult.OK Then
                DoSaveMaskList(PMLSaveDialog.FileName)
            End If

        Else

            DoSaveMaskList(vPath)
        End If

    End Sub

    Private Sub DoSaveMaskList(ByVal vPath As String)

        Dim vDataSet As New DataSet

        If vMasksDataTable.DataSet Is Nothing Then
            vDataSet.Tables.Add(vMasksDataTable)
            vDataSet.WriteXml(vPath)
        Else
            vMasksDataTable.DataSet.WriteXml(vPath)
        End If

    End Sub

    ''' <summary>
    ''' Passing False and then True rebinds the grid to the current vMasksDataTable and puts the
    ''' cursor on row 0 when there are any rows.
    ''' </summary>
    Private Sub MasksBindState(ByVal st As Boolean)

        If st = True Then
            gMasks.DataSource = vMasksDataTable
            If vMasksDataTable.Rows.Count > 0 Then gMasks.CurrentRowIndex = 0
        Else
            gMasks.DataSource = Nothing
        End If

    End Sub

    Private Sub UMasksBindState(ByVal st As Boolean)

        If st = True Then
            gUMasks.DataSource = vUMasksDataTable
            If vUMasksDataTable.Rows.Count > 0 Then gUMasks.CurrentRowIndex = 0
        Else
            gUMasks.DataSource = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Generates one value for the stored cell: column 0 follows vGenMode, and other columns use
    ''' the current username mask. A DBNull mask falls back to "********" for passwords or "Ann" for
    ''' usernames.
    ''' </summary>
    Private Sub Regenerate()

        Dim vPassList() As String
        Select Case vhtiColumn
            Case 0
                Select Case vGenMode
                    Case GenMode.Password
                        vPassList = vEngine.Passwords(1)
                    Case GenMode.Mask
                        ' The mask comes from column 1 of the row under the mask grid's cursor.
                        If vMasksDataTable.Rows(gMasks.CurrentRowIndex)(1) Is System.Convert.DBNull Then
                            vPassList = vEngine.Masks(1, "********")
                        Else
                            vPassList = vEngine.Masks(1, vMasksDataTable.Rows(gMasks.CurrentRowIndex)(1))
                        End If
                    Case GenMode.Pronounceable
                        vPassList = vEngine.PronounceablePasswords(1)
                End Select

            Case Else
                If vUMasksDataTable.Rows(gUMasks.CurrentRowIndex)(1) Is System.Convert.DBNull Then
                    vPassList = vEngine.Usernames(1, "Ann")
                Else
                    vPassList = vEngine.Usernames(1, vUMasksDataTable.Rows(gUMasks.CurrentRowIndex)(1))
                End If
        End Select

        ' Both flags are raised only for the single write below, so handlers that run during it
        ' can tell that a regeneration is in progress.
        vRegenerate = True
        vGridChangedByUser = True
        ' When the target row is one past the end, an empty row is appended first so that the cell
        ' can be written.
        If Main.vPasswordLists(Main.vCurrentDocument).DataTable.Rows.Count - 1 < vhtiRow Then Main.vPasswordLists(Main.vCurrentDocument).DataTable.Rows.Add(New String() {})
        Main.vPasswordLists(Main.vCurrentDocument).DataTable.Rows(vhtiRow)(vhtiColumn) = vPassList(0)
        vRegenerate = False
        vGridChangedByUser = False
    End Sub

    ''' <summary>
    ''' Copies the cell's text to the Clipboard, then blanks the cell.
    ''' </summary>
    Public Sub CutWS()

        Dim vGrid As DataGridEx = CType(doclist.ActiveDocument.Controls(0), DataGridEx)
        Clipboard.SetDataObject(vGrid.Item(vhtiRow, vhtiColumn).ToString)
        vGrid.Item(vhtiRow, vhtiColumn) = ""

    End Sub

    Public Sub CopyWS()

        Dim vGrid As DataGridEx = CType(doclist.ActiveDocument.Controls(0), DataGridEx)
        Clipboard.SetDataObject(vGrid.Item(vhtiRow, vhtiColumn).ToString)

    End Sub

    Public Sub PasteWS()

        Dim vGrid As DataGridEx = CType(doclist.ActiveDocument.Controls(0), DataGridEx)
        ' Passing True lets the Clipboard convert its contents to text when possible.
        vGrid.Item(vhtiRow, vhtiColumn) = Clipboard.GetDataObject.GetData("Text", True)

    End Sub

    Public Sub DeleteWS()

        Dim vGrid As DataGridEx = CType(doclist.ActiveDocument.Controls(0), DataGridEx)
        vGrid.Item(vhtiRow, vhtiColumn) = ""

    End Sub

    ''' <summary>
    ''' Tool index 2 in the first toolbar of each options manager is the delete tool that these
    ''' flags control.
    ''' </summary>
    Private Sub MiniDeleteState()

        CType(CType(UTMMaskOptions.Toolbars(0).Tools(2), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps, Infragistics.Win.UltraWinToolbars.ToolBaseSharedProps).Enabled = vRowHeaderM
        CType(CType(UTMUsernameOptions.Toolbars(0).Tools(2), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps, Infragistics.Win.UltraWinToolbars.ToolBaseSharedProps).Enabled = vRowHeaderU

    End Sub

    ''' <summary>
    ''' Each reported item lets pending UI messages run, then shows progress as a percentage of
    ''' vPasswordsQuantity. Example: item 25 of 200 gives 12.5, which CInt rounds to 12, shown as
    ''' 12%.
    ''' </summary>
    Private Sub PasswordGeneratedH(ByVal vPassword As String, ByVal vNum As Integer)

        If vGenerating = True Then
            Application.DoEvents()
            vCurPW = vNum
            StatusBar.Panels(7).Text = CInt(vNum / vPasswordsQuantity * 100) & "%"
            StatusBar.Panels(8).ProgressBarInfo.Value = vNum / vPasswordsQuantity * 100
            StatusBar.Update()
        End If

    End Sub

    ''' <summary>
    ''' Uses vPasswordsQuantity as its total in the same way as the password callback.
    ''' </summary>
    Private Sub UsernameGeneratedH(ByVal vUsername As String, ByVal vNum As Integer)

        If vGenerating = True Then
            Application.DoEvents()
            vCurUN = vNum
            StatusBar.Panels(7).Text = CInt(vNum / vPasswordsQuantity * 100) & "%"
            StatusBar.Panels(8).ProgressBarInfo.Value = vNum / vPasswordsQuantity * 100
            StatusBar.Update()
        End If

    End Sub

    ''' <summary>
    ''' The undo, move, clipboard and delete states need an active document and are skipped without
    ''' one; the remaining states are refreshed in every case.
    ''' </summary>
    Private Sub ButtonsState()

        If Not doclist.ActiveDocument Is Nothing Then
            UndoRedoState()
            MoveItemsState()
            ClipboardState()
            DeleteState()
        End If
        SortState()
        SelectState()
        PrintState()
        SaveState()
        GenerateState()
        MiscState()
        OpenState()

    End Sub

    ''' <summary>
    ''' Disables all seven option dockers together.
    ''' </summary>
    Private Sub DisableDockers()

        dcPasswordOptions.Enabled = False
        dcMaskOptions.Enabled = False
        dcUsernameOptions.Enabled = False
        dcCharacterGroups.Enabled = False
        dcDictionaries.Enabled = False
        dcDBDictionaries.Enabled = False
        dcPronounceable.Enabled = False

    End Sub

#End Region

    ''' <summary>
    ''' New and Open are disabled for as long as generation is running.
    ''' </summary>
    Private Sub OpenState()

        Dim st As Boolean = Not vGenerating

        tmMainToolbars.Tools("New").SharedProps.Enabled = st
        tmMainToolbars.Tools("Open").SharedProps.Enabled = st

    End Sub

#Region "Facilities"

    ''' <summary>
    ''' Joins matching elements with MergeString; the result length comes from ArrayA, so ArrayB
    ''' needs at least as many elements. Example: {"a","b"} and {"1","2"} with ":" give
    ''' {"a:1","b:2"}.
    ''' </summary>
    Private Function MergeArrays(ByVal ArrayA() As Object, ByVal ArrayB() As Object, ByVal MergeString As Object) As String()

        Dim vMerged() As String = New String(UBound(ArrayA)) {}
        Dim i As Integer

        For i = 0 To UBound(ArrayA)
            vMerged(i) = ArrayA(i) & MergeString & ArrayB(i)
        Next

        Return vMerged

    End Function

    Private Function GetClipboardData() As String()
        ' Retrieves the data that the user copied or cut to the 
        ' Clipboard.

        Dim Data As String = ""
        Dim RetData() As String

        ' Retrieves an IDataObject that the user copied or cut to 
        ' the Clipboard.
        Dim iData As IDataObject = Clipboard.GetDataObject()

        ' If the IDataObject is not Nothing, try to retrieve 
        ' a string.
        If Not iData Is Nothing Then
            ' Returns Nothing when the Clipboard holds no text.
            Data = iData.GetData(GetType(String))
            If Data = "" Then Return Nothing
            ' A single trailing CRLF is removed so that Split yields no empty last line; "x" CRLF
            ' "y" CRLF gives {"x","y"}.
            If Data.EndsWith(vbCrLf) Then Data = Strings.Left(Data, Len(Data) - 2)
            RetData = Split(Data, vbCrLf)
            Return RetData
        Else
            ' RetData was never assigned here, so the function returns Nothing when there is no
            ' Clipboard object.
            Return RetData
        End If

    End Function

    ''' <summary>
    ''' Counts open documents whose list is flagged as modified; each document's Tag is the key into
    ''' vPasswordLists.
    ''' </summary>
    Private Function ModifiedCount() As Integer

        Dim vCount As Integer = 0
        Dim vDoc As TD.SandDock.DockControl

        For Each vDoc In doclist.Documents

            If vPasswordLists(vDoc.Tag).Modified = True Then
                vCount += 1
            End If

        Next

        Return vCount

    End Function

#End Region

End Class
