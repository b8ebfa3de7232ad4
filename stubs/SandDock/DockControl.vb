' Stand-in for the SandDock docking library (TD.SandDock, not available here): a dockable pane or a
' document. It lives in a tab group of its container; Close takes it out (Parent becomes Nothing),
' Open puts it back in the group it came from, Activate brings an open one to the front.
Imports System.Drawing
Imports System.Windows.Forms

Namespace TD.SandDock

    Public Class DockControl
        Inherits Panel

        Private mTabText As String = ""
        Private mTabImage As Image
        Private mCollapsible As Boolean
        ' The group the pane belongs to, and whether it is shown there.
        Friend Home As ControlLayoutSystem
        Friend IsOpen As Boolean = True

        Public Sub New()
        End Sub

        ' A document: the control fills the pane and stays Controls(0).
        Public Sub New(ByVal control As Control, ByVal text As String)
            control.Dock = DockStyle.Fill
            Controls.Add(control)
            Me.Text = text
        End Sub

        Public Property Guid As System.Guid = System.Guid.NewGuid()

        ' The tab caption; without one of its own the tab shows Text.
        Public Property TabText() As String
            Get
                If mTabText = "" Then Return Text
                Return mTabText
            End Get
            Set(ByVal value As String)
                mTabText = value
                Changed()
            End Set
        End Property

        Public Property TabImage() As Image
            Get
                Return mTabImage
            End Get
            Set(ByVal value As Image)
                mTabImage = value
                Changed()
            End Set
        End Property

        ' Auto-hidden: with every open pane of its container so, the container shows them as tabs
        ' on a strip at its edge (Auto Hide All).
        Public Property Collapsible() As Boolean
            Get
                Return mCollapsible
            End Get
            Set(ByVal value As Boolean)
                mCollapsible = value
                Changed()
            End Set
        End Property

        Public Sub Open()
            If IsOpen Then Return
            IsOpen = True
            If Home IsNot Nothing Then Home.SelectedControl = Me
            Changed()
        End Sub

        Public Sub Close()
            IsOpen = False
            If Parent IsNot Nothing Then Parent.Controls.Remove(Me)
            Changed()
        End Sub

        ' A closed pane stays closed (the program activates the panes of a mode whether or not
        ' the user has closed them).
        Public Sub Activate()
            If Not IsOpen Then Return
            If Home IsNot Nothing Then Home.SelectedControl = Me
            Changed()
        End Sub

        ' A click into a document shown beside others (split layout) makes it the active one.
        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            MyBase.OnEnter(e)
            If Home IsNot Nothing AndAlso Home.SelectedControl IsNot Me Then Activate()
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            Changed()
        End Sub

        Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
            MyBase.OnEnabledChanged(e)
            Changed()
        End Sub

        ' Lets the container show the new state (tabs, caption, which pane is in front).
        Private Sub Changed()
            If Home IsNot Nothing AndAlso Home.Container IsNot Nothing Then Home.Container.Rebuild()
        End Sub

    End Class

End Namespace
