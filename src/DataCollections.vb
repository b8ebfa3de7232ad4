''' <summary>
''' One open password list document. It holds the data, undo history, save location, menu entry and
''' closed flag.
''' </summary>
Public Class PasswordList

    ' Broadcast an event when the Modified state of the document changes
    Public Event ModifiedChanged(ByVal vState As Boolean)

    Private _DataTable As DataTable
    Public Property [DataTable]() As DataTable
        Get
            Return Me._DataTable
        End Get
        Set(ByVal value As DataTable)
            Me._DataTable = value
        End Set
    End Property

    ' Flag if document has been modified or not - a modification should be
    'detected to set the flag. When the flag is set, this should raise an
    'event to tell all interested parties of the Undo Position in the
    'Undo/Redo Collection for this document in relation to the position in the
    'Undo/Redo Collection that the document was last saved.
    Private _Modified As Boolean
    ''' <summary>
    ''' The setter raises ModifiedChanged on every assignment, even when the value does not change.
    ''' </summary>
    Public Property [Modified]() As Boolean
        Get
            Return Me._Modified
        End Get
        Set(ByVal value As Boolean)
            Me._Modified = value

            ' Broadcast an event to say that the Modified state has changed
            ' This is handled by frmMain's DocumentModified
            RaiseEvent ModifiedChanged(value)
        End Set
    End Property

    ' Collection of currently available Undo actions
    Private _UndoActions As UndoActions
    Public Property [UndoActions]() As UndoActions
        Get
            Return Me._UndoActions
        End Get
        Set(ByVal value As UndoActions)
            Me._UndoActions = value
        End Set
    End Property

    ' Position in Undo Collection that the document was last saved
    Private _DocumentSavedUndoPosition As Integer
    ''' <summary>
    ''' Compared with UndoActions.Position to decide Modified. When they are equal, the document
    ''' counts as unmodified.
    ''' </summary>
    Public Property [DocumentSavedUndoPosition]() As Integer
        Get
            Return Me._DocumentSavedUndoPosition
        End Get
        Set(ByVal value As Integer)
            Me._DocumentSavedUndoPosition = value
        End Set
    End Property

    Private _DocumentName As String
    Public Property [DocumentName]() As String
        Get
            Return Me._DocumentName
        End Get
        Set(ByVal value As String)
            Me._DocumentName = value
        End Set
    End Property

    Private _SavePath As String
    Public Property [SavePath]() As String
        Get
            Return Me._SavePath
        End Get
        Set(ByVal value As String)
            Me._SavePath = value
        End Set
    End Property

    Private _MenuItemIndex As Integer
    Public Property [MenuItemIndex]() As Integer
        Get
            Return Me._MenuItemIndex
        End Get
        Set(ByVal value As Integer)
            Me._MenuItemIndex = value
        End Set
    End Property

    Private _MenuItemKey As String
    Public Property [MenuItemKey]() As String
        Get
            Return Me._MenuItemKey
        End Get
        Set(ByVal value As String)
            Me._MenuItemKey = value
        End Set
    End Property


    Private _IsClosed As Boolean
    Public Property [IsClosed]() As Boolean
        Get
            Return Me._IsClosed
        End Get
        Set(ByVal value As Boolean)
            Me._IsClosed = value
        End Set
    End Property

End Class

''' <summary>
''' Typed list of open documents. Items go in and come out as PasswordList.
''' </summary>
Public Class PasswordLists
    Inherits CollectionBase

    Public Default Property Item(ByVal Index As Integer) As PasswordList
        Get
            ' Throws InvalidCastException if the list holds anything other than a PasswordList.
            Return CType(List.Item(Index), PasswordList)
        End Get
        Set(ByVal value As PasswordList)
            List.Item(Index) = value
        End Set
    End Property

    Public Function Add(ByVal pl As PasswordList) As Integer
        ' Returns the index at which the document was stored.
        Return List.Add(pl)
    End Function

    Public Sub Insert(ByVal Index As Integer, ByVal pl As PasswordList)
        List.Insert(Index, pl)
    End Sub

    Public Overloads Sub Clear()
        MyBase.Clear()
    End Sub

    Public Sub Remove(ByVal pl As PasswordList)
        List.Remove(pl)
    End Sub

    Public Function Contains(ByVal pl As PasswordList) As Boolean
        Return List.Contains(pl)
    End Function

    Public Function IndexOf(ByVal pl As PasswordList) As Integer
        Return List.IndexOf(pl)
    End Function

End Class

''' <summary>
''' Typed list of DataView objects, in the same pattern as PasswordLists.
''' </summary>
Public Class DataViews
    Inherits CollectionBase

    Public Default Property Item(ByVal Index As Integer) As DataView
        Get
            Return CType(List.Item(Index), DataView)
        End Get
        Set(ByVal value As DataView)
            List.Item(Index) = value
        End Set
    End Property

    Public Function Add(ByVal dv As DataView) As Integer
        Return List.Add(dv)
    End Function

    Public Sub Insert(ByVal Index As Integer, ByVal dv As DataView)
        List.Insert(Index, dv)
    End Sub

    Public Overloads Sub Clear()
        MyBase.Clear()
    End Sub

    Public Sub Remove(ByVal dv As DataView)
        List.Remove(dv)
    End Sub

    Public Function Contains(ByVal dv As DataView) As Boolean
        Return List.Contains(dv)
    End Function

    Public Function IndexOf(ByVal dv As DataView) As Integer
        Return List.IndexOf(dv)
    End Function

End Class
