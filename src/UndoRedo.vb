''' <summary>
''' One entry in a document's undo history.
''' </summary>
Public Class UndoAction

    Public Enum ActionType
        LargeChange
        SortOrder
    End Enum

    Public Property [Title]() As String
        Get
            Return Me._title
        End Get
        Set(ByVal value As String)
            Me._title = value
        End Set
    End Property
    Private _title As String

    Public Property [Type]() As ActionType
        Get
            Return Me._type
        End Get
        Set(ByVal value As ActionType)
            Me._type = value
        End Set
    End Property
    Private _type As ActionType

    Public Property [DataTable]() As DataTable
        Get
            Return Me._DataTable
        End Get
        Set(ByVal value As DataTable)
            Me._DataTable = value
        End Set
    End Property
    Private _DataTable As New DataTable

    Public Sub New()
        ' Creates new instance defaults
    End Sub

    Public Sub New(ByVal Title As String, ByVal Type As ActionType, _
                   Optional ByVal DataTable As DataTable = Nothing)
        ' Creates a new instance based on some params
        ' If there is a major change, then a DataTable will be passed that
        ' will record a backup of the DataTable for this document
        ' eg. a password has been inserted for all selected users

        Me.Title = Title
        Me.Type = Type
        ' When no table is passed, this sets DataTable to Nothing and replaces the empty table
        ' from the field initializer. Sorting actions rely on this, since they keep no backup.
        Me.DataTable = DataTable
    End Sub

End Class

''' <summary>
''' Undo history for one document. Position is the number of actions currently applied: 0 means
''' none, and Count means there is nothing left to redo.
''' </summary>
Public Class UndoActions
    Inherits CollectionBase

    Private _position As Integer = 0
    ''' <summary>
    ''' Loop counter used by Add.
    ''' </summary>
    Private i As Integer = 0

    Public Default Property Item(ByVal Index As Integer) As UndoAction
        Get
            Return CType(List.Item(Index), UndoAction)
        End Get
        Set(ByVal value As UndoAction)
            List.Item(Index) = value
        End Set
    End Property

    Public Property [InitialState]() As DataTable
        Get
            Return Me._InitialState
        End Get
        Set(ByVal value As DataTable)
            Me._InitialState = value
        End Set
    End Property
    Private _InitialState As DataTable

    Public Sub New(ByVal InitialState As DataTable)
        MyBase.New()
        Me._InitialState = InitialState
    End Sub

    Public Function Add(ByVal ua As UndoAction) As Integer

        ' If not at the end of the collection when adding an Undo Action
        ' then remove all actions from that point onwards
        If Me.Position < Me.Count Then
            ' Count is read once when the loop starts, so the loop runs Count - Position times and
            ' removes the item at Position each time. For example, with Count 5 and Position 3 it
            ' removes two items and leaves 3. The new action then makes Count and Position both 4.
            For i = Me.Position + 1 To Me.Count
                Me.RemoveAt(Me.Position)
            Next
        End If

        Dim idx As Integer = List.Add(ua)
        Me.Position = Me.Count
        Return idx
    End Function

    ''' <summary>
    ''' Insert and Remove leave Position unchanged.
    ''' </summary>
    Public Sub Insert(ByVal Index As Integer, ByVal ua As UndoAction)
        List.Insert(Index, ua)
    End Sub

    Public Overloads Sub Clear()
        MyBase.Clear()
    End Sub

    Public Sub Remove(ByVal ua As UndoAction)
        List.Remove(ua)
    End Sub

    Public Function Contains(ByVal ua As UndoAction) As Boolean
        Return List.Contains(ua)
    End Function

    Public Function IndexOf(ByVal ua As UndoAction) As Integer
        Return List.IndexOf(ua)
    End Function

    Public Property [Position]() As Integer
        Get
            Return Me._position
        End Get
        Set(ByVal value As Integer)
            Me._position = value
        End Set
    End Property

End Class

Module UndoRedo

    Public Sub AddAction(ByVal doc As Integer, ByVal title As String, ByVal type As UndoAction.ActionType, _
        Optional ByVal DataTable As DataTable = Nothing)

        ' Adds an action to the undo/redo collection object
        ' Creates a new action class
        ' Adds the title of the class
        ' Adds the type of action, a LargeChange or an action on an existing action
        ' eg. Sorting the DataGrid is an action on an existing DataView and 
        '       doesn't require a DataTable backup

        Main.vPasswordLists(Main.vCurrentDocument).UndoActions.Add(New UndoAction(title, type, DataTable))

        ' Check and make sure that the Modified state for the document has been 
        ' set correctly. This has to be called explicitly as data manipulation
        ' to the UndoActions collection hasn't been defined as an event.
        DocumentModifiedState(doc)

    End Sub

    Public Sub RemoveActions(ByVal doc As Integer)

        ' Removes all actions from the undo/redo collection that were ahead of
        ' the current undo position. eg. user has carried out a few actions 
        ' and then Undo's a few, then starts carrying out another action.
        ' The other actions that were undone, now need to be cleared from the collection
        ' since a new set of actions is now being carried out

        Dim vRemoveIndex As Integer

        ' Keeps indexes 0 to Position - 1, the applied actions, so Position actions remain. For
        ' example, with Count 5 and Position 2 it removes indexes 4, 3 and then 2.
        For vRemoveIndex = Main.vPasswordLists(Main.vCurrentDocument).UndoActions.Count - 1 To _
            Main.vPasswordLists(Main.vCurrentDocument).UndoActions.Position Step -1
            Main.vPasswordLists(Main.vCurrentDocument).UndoActions.RemoveAt(vRemoveIndex)
        Next

    End Sub

    Public Sub SetUndoPosition(ByVal doc As Integer, ByVal pos As Integer)

        ' Set the position of the UndoActions list object to the first action to be Undone

        Main.vPasswordLists(Main.vCurrentDocument).UndoActions.Position = pos

    End Sub

    Public Sub DocumentModifiedState(ByVal doc As Integer)

        ' Compares the current position of the UndoAction list object against the position
        ' that that document was saved. If they are the same, then the document is considered
        ' un-modified and a flag in the PasswordList object is set to that effect.
        ' The document title bar then does not show the extra asterisk, and on closure of 
        ' the document, the warning message won't be shown.
        ' If the positions are different, then the modified flag is set to true

        If Main.vPasswordLists(doc).DocumentSavedUndoPosition = _
            Main.vPasswordLists(doc).UndoActions.Position Then
            Main.vPasswordLists(doc).Modified = False
        Else : Main.vPasswordLists(doc).Modified = True
        End If

    End Sub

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
