Partial Module UndoRedo

    Public Sub Undo(ByVal doc As Integer, ByVal count As Integer)

        ' Steps back count actions in the undo/redo collection, but not past the
        ' initial state of the document (position 0), and puts the table recorded
        ' at that position back into the document

        RestorePosition(doc, -count)

    End Sub

    Public Sub Redo(ByVal doc As Integer, ByVal count As Integer)

        ' Steps forward count actions in the undo/redo collection, but not past the
        ' last action recorded (position Count), and puts the table recorded at that
        ' position back into the document

        RestorePosition(doc, count)

    End Sub

    Private Sub RestorePosition(ByVal doc As Integer, ByVal steps As Integer)

        ' The grid is unbound first, the same way the editing routines of the main
        ' window do before they rewrite the table in bulk. Without a main window
        ' (eg. the tests) there is no grid to unbind.
        If Not Main.vfrmMain Is Nothing Then Main.vfrmMain.DataGridBindState(False)

        Dim vActions As UndoActions = Main.vPasswordLists(doc).UndoActions
        Dim vPosition As Integer = vActions.Position + steps
        If vPosition < 0 Then vPosition = 0
        If vPosition > vActions.Count Then vPosition = vActions.Count

        ' Position 0 is the state the document was created or opened with;
        ' position p is the state after action p, which is item p - 1
        Dim vStoredTable As DataTable
        If vPosition = 0 Then
            vStoredTable = vActions.InitialState
        Else : vStoredTable = vActions(vPosition - 1).DataTable
        End If

        ' The document keeps its own DataTable object, so the grid binding and the
        ' ColumnChanged/ModifiedChanged handlers attached in DoNewDocument stay in place.
        ' Only the rows are replaced by copies of the stored ones, so later edits don't
        ' change the history. ImportRow raises no ColumnChanged event, so no "Edit" step
        ' is recorded while the rows are put back. A stored copy may still hold rows
        ' deleted in the grid; they are imported as deleted and AcceptChanges drops them.
        Dim vDataTable As DataTable = Main.vPasswordLists(doc).DataTable
        Dim vDataRow As DataRow
        vDataTable.Rows.Clear()
        For Each vDataRow In vStoredTable.Rows
            vDataTable.ImportRow(vDataRow)
        Next
        vDataTable.AcceptChanges()

        vActions.Position = vPosition

        If Not Main.vfrmMain Is Nothing Then Main.vfrmMain.DataGridBindState(True)

        ' The title's asterisk and the Save state follow the new position
        DocumentModifiedState(doc)

    End Sub

End Module
