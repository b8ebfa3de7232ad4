' Stand-in for the SandDock docking library (TD.SandDock, not available here): the layout systems that
' tell a container which panes it shows. A ControlLayoutSystem is one tabbed group of panes; a
' SplitLayoutSystem lines its groups up side by side (Vertical) or one above the other (Horizontal).
Imports System.Drawing
Imports System.Windows.Forms

Namespace TD.SandDock

    Public Enum DockingManager
        Standard
        Whidbey
    End Enum

    Public MustInherit Class LayoutSystemBase
        ' The size the designer gave; groups share their container in proportion to it.
        Friend WorkingSize As Size
    End Class

    Public Class ControlLayoutSystem
        Inherits LayoutSystemBase

        ' Every pane of the group in tab order, closed ones included.
        Friend ReadOnly Panes As New List(Of DockControl)
        Friend SelectedControl As DockControl
        Friend Container As DockContainer
        Friend Group As PaneGroup

        Public Sub New(ByVal w As Integer, ByVal h As Integer, ByVal controls() As DockControl, ByVal selectedControl As DockControl)
            WorkingSize = New Size(w, h)
            For Each vPane As DockControl In controls
                Panes.Add(vPane)
                vPane.Home = Me
            Next
            Me.SelectedControl = selectedControl
        End Sub
    End Class

    Public Class SplitLayoutSystem
        Inherits LayoutSystemBase

        Friend ReadOnly Children As New List(Of LayoutSystemBase)
        Friend Container As DockContainer
        ' Set once the program sets a split mode: a document container then splits its documents.
        Friend Split As Boolean
        Private mSplitMode As Orientation = Orientation.Horizontal

        Public Sub New(ByVal w As Integer, ByVal h As Integer)
            WorkingSize = New Size(w, h)
        End Sub

        Public Sub New(ByVal w As Integer, ByVal h As Integer, ByVal splitMode As Orientation, ByVal children() As LayoutSystemBase)
            Me.New(w, h)
            mSplitMode = splitMode
            Me.Children.AddRange(children)
        End Sub

        Public Property SplitMode() As Orientation
            Get
                Return mSplitMode
            End Get
            Set(ByVal value As Orientation)
                mSplitMode = value
                Split = True
                If Container IsNot Nothing Then
                    Container.Rebuild()
                    Container.PerformLayout()
                End If
            End Set
        End Property
    End Class

End Namespace
