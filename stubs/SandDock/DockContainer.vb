' Stand-in for the SandDock docking library (TD.SandDock, not available here): the containers.
' A DockContainer sits at an edge of the form and shows the groups of its LayoutSystem, each as a
' caption over the pane in front and a tab per open pane; with every pane closed it shrinks to
' nothing; with every open pane auto-hidden (Collapsible) it is a strip of their tabs, and a click on
' one shows that pane over the form until the focus leaves it. The DocumentContainer fills the rest
' of the form and shows its documents as tabs with a close button; once a split mode is set, each
' document is a group of its own beside the others.
Imports System.Drawing
Imports System.Windows.Forms
Imports TD.SandDock.Rendering

Namespace TD.SandDock

    Public Class DockContainer
        Inherits Control

        Private mLayout As SplitLayoutSystem
        Private mManager As SandDockManager
        ' The last non-zero width and height, to show the container with again.
        Private mExtent As Size
        ' Auto-hidden: the strip's thickness, and the pane shown from it.
        Private Const StripSize As Integer = 22
        Private mShown As DockControl

        Public Property Guid As System.Guid

        Public Property LayoutSystem() As SplitLayoutSystem
            Get
                Return mLayout
            End Get
            Set(ByVal value As SplitLayoutSystem)
                mLayout = value
                mLayout.Container = Me
                For Each vGroup As ControlLayoutSystem In Groups()
                    vGroup.Container = Me
                Next
                Rebuild()
            End Set
        End Property

        Public Property Manager() As SandDockManager
            Get
                Return mManager
            End Get
            Set(ByVal value As SandDockManager)
                mManager = value
                If value IsNot Nothing Then value.Register(Me)
            End Set
        End Property

        Friend Overridable Function Groups() As List(Of ControlLayoutSystem)
            Dim vGroups As New List(Of ControlLayoutSystem)
            If mLayout IsNot Nothing Then
                For Each vChild As LayoutSystemBase In mLayout.Children
                    If TypeOf vChild Is ControlLayoutSystem Then vGroups.Add(CType(vChild, ControlLayoutSystem))
                Next
            End If
            Return vGroups
        End Function

        Private Function OpenPanes() As IEnumerable(Of DockControl)
            Return Groups().SelectMany(Function(g) g.Panes).Where(Function(p) p.IsOpen)
        End Function

        Private Function AutoHidden() As Boolean
            Dim vOpen As IEnumerable(Of DockControl) = OpenPanes()
            Return vOpen.Any() AndAlso vOpen.All(Function(p) p.Collapsible)
        End Function

        ' Puts every open pane into its group, takes closed ones out, and hides empty groups.
        Friend Overridable Sub Rebuild()
            Dim vAnyOpen As Boolean = False
            Dim vHidden As Boolean = AutoHidden()
            SuspendLayout()
            For Each vGroup As ControlLayoutSystem In Groups()
                Dim vOpen As New List(Of DockControl)
                For Each vPane As DockControl In vGroup.Panes
                    If vPane.IsOpen Then
                        vOpen.Add(vPane)
                    ElseIf vPane.Parent IsNot Nothing Then
                        vPane.Parent.Controls.Remove(vPane)
                    End If
                Next
                If vOpen.Count = 0 Then
                    If vGroup.Group IsNot Nothing Then Controls.Remove(vGroup.Group)
                Else
                    vAnyOpen = True
                    If Not vOpen.Contains(vGroup.SelectedControl) Then vGroup.SelectedControl = vOpen(0)
                    If vGroup.Group Is Nothing Then
                        vGroup.Group = New PaneGroup(TypeOf Me Is DocumentContainer)
                        AddHandler vGroup.Group.Leave, AddressOf ShownLeft
                    End If
                    vGroup.Group.ShowPanes(vOpen, vGroup.SelectedControl)
                    If vHidden Then
                        ' Auto-hidden: only the group of the pane shown from the strip, on the form.
                        vGroup.Group.Parent = If(vOpen.Contains(mShown), Parent, Nothing)
                    ElseIf vGroup.Group.Parent IsNot Me Then
                        Controls.Add(vGroup.Group)
                    End If
                End If
            Next
            ' An edge container without an open pane shrinks away.
            Select Case Dock
                Case DockStyle.Left, DockStyle.Right
                    Width = If(vAnyOpen, If(vHidden, StripSize, mExtent.Width), 0)
                    Visible = vAnyOpen
                Case DockStyle.Top, DockStyle.Bottom
                    Height = If(vAnyOpen, If(vHidden, StripSize, mExtent.Height), 0)
                    Visible = vAnyOpen
            End Select
            ' The shown pane lies beside the strip, over what is next to it.
            If vHidden AndAlso mShown IsNot Nothing AndAlso mShown.IsOpen Then
                Select Case Dock
                    Case DockStyle.Left : mShown.Home.Group.SetBounds(Right, Top, mExtent.Width, Height)
                    Case DockStyle.Right : mShown.Home.Group.SetBounds(Left - mExtent.Width, Top, mExtent.Width, Height)
                    Case DockStyle.Top : mShown.Home.Group.SetBounds(Left, Bottom, Width, mExtent.Height)
                    Case DockStyle.Bottom : mShown.Home.Group.SetBounds(Left, Top - mExtent.Height, Width, mExtent.Height)
                End Select
                mShown.Home.Group.BringToFront()
            End If
            Invalidate()
            ResumeLayout(True)
        End Sub

        ' The strip's tabs, one per open pane, along the edge.
        Private Function StripTabs() As Dictionary(Of DockControl, Rectangle)
            Dim vTabs As New Dictionary(Of DockControl, Rectangle)
            Dim vPos As Integer = 2
            For Each vPane As DockControl In OpenPanes()
                Dim w As Integer = TextRenderer.MeasureText(vPane.TabText, Font).Width + 12
                vTabs.Add(vPane, If(Dock = DockStyle.Left OrElse Dock = DockStyle.Right, New Rectangle(2, vPos, StripSize - 4, w), New Rectangle(vPos, 2, w, StripSize - 4)))
                vPos += w + 2
            Next
            Return vTabs
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Not AutoHidden() Then Return
            Dim vFormat As New StringFormat()
            vFormat.Alignment = StringAlignment.Center
            vFormat.LineAlignment = StringAlignment.Center
            For Each vTab As KeyValuePair(Of DockControl, Rectangle) In StripTabs()
                Dim r As Rectangle = vTab.Value
                e.Graphics.FillRectangle(If(vTab.Key Is mShown, SystemBrushes.Window, SystemBrushes.Control), r)
                e.Graphics.DrawRectangle(SystemPens.ControlDark, r)
                ' An upright tab reads from top to bottom.
                If r.Height > r.Width Then
                    e.Graphics.TranslateTransform(r.Right, r.Top)
                    e.Graphics.RotateTransform(90)
                    r = New Rectangle(0, 0, r.Height, r.Width)
                End If
                e.Graphics.DrawString(vTab.Key.TabText, Font, SystemBrushes.ControlText, r, vFormat)
                e.Graphics.ResetTransform()
            Next
        End Sub

        ' A click on a tab of the strip shows that pane and puts the focus in it (on the strip if
        ' nothing in the pane takes it); a pane shown before goes back as the focus leaves it.
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If Not AutoHidden() Then Return
            For Each vTab As KeyValuePair(Of DockControl, Rectangle) In StripTabs()
                If vTab.Value.Contains(e.Location) Then
                    [Select]()
                    mShown = vTab.Key
                    vTab.Key.Activate()
                    vTab.Key.Home.Group.SelectNextControl(Nothing, True, True, True, False)
                    Exit For
                End If
            Next
        End Sub

        Private Sub ShownLeft(ByVal sender As Object, ByVal e As EventArgs)
            If mShown Is Nothing OrElse mShown.Home.Group.Contains(FindForm().ActiveControl) Then Return
            mShown = Nothing
            Rebuild()
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            MyBase.OnLeave(e)
            ShownLeft(Me, e)
        End Sub

        Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
            MyBase.OnSizeChanged(e)
            If AutoHidden() Then Return
            If Width > 0 Then mExtent.Width = Width
            If Height > 0 Then mExtent.Height = Height
        End Sub

        ' The designer's ResumeLayout(False) leaves the groups unarranged.
        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            Rebuild()
        End Sub

        ' The designer may add a pane before the layout that lists it.
        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If TypeOf e.Control Is DockControl AndAlso mLayout IsNot Nothing Then Rebuild()
        End Sub

        ' Shares the room among the shown groups in proportion to their designer sizes, leaving a
        ' gap on the side that faces the middle of the form.
        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim vShown As New List(Of ControlLayoutSystem)
            Dim vTotal As Integer = 0
            Dim vStacked As Boolean = mLayout Is Nothing OrElse mLayout.SplitMode = Orientation.Horizontal
            For Each vGroup As ControlLayoutSystem In Groups()
                If vGroup.Group IsNot Nothing AndAlso vGroup.Group.Parent Is Me Then
                    vShown.Add(vGroup)
                    vTotal += Math.Max(1, If(vStacked, vGroup.WorkingSize.Height, vGroup.WorkingSize.Width))
                End If
            Next
            Dim r As Rectangle = ClientRectangle
            Select Case Dock
                Case DockStyle.Left : r.Width -= 4
                Case DockStyle.Right : r.X += 4 : r.Width -= 4
                Case DockStyle.Top : r.Height -= 4
                Case DockStyle.Bottom : r.Y += 4 : r.Height -= 4
            End Select
            Dim vRoom As Integer = If(vStacked, r.Height, r.Width) - 4 * (vShown.Count - 1)
            Dim vPos As Integer = If(vStacked, r.Y, r.X)
            For i As Integer = 0 To vShown.Count - 1
                Dim vGroup As ControlLayoutSystem = vShown(i)
                Dim vSize As Integer = vRoom * Math.Max(1, If(vStacked, vGroup.WorkingSize.Height, vGroup.WorkingSize.Width)) \ vTotal
                If i = vShown.Count - 1 Then vSize = If(vStacked, r.Bottom, r.Right) - vPos
                If vStacked Then
                    vGroup.Group.SetBounds(r.X, vPos, r.Width, vSize)
                Else
                    vGroup.Group.SetBounds(vPos, r.Y, vSize, r.Height)
                End If
                vPos += vSize + 4
            Next
        End Sub

    End Class

    Public Class DocumentClosingEventArgs
        Inherits EventArgs

        Private ReadOnly mDockControl As DockControl

        Public Sub New(ByVal dockControl As DockControl)
            mDockControl = dockControl
        End Sub

        Public ReadOnly Property DockControl() As DockControl
            Get
                Return mDockControl
            End Get
        End Property
    End Class

    Public Class ActiveDocumentEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub DocumentClosingEventHandler(ByVal sender As Object, ByVal e As DocumentClosingEventArgs)
    Public Delegate Sub ActiveDocumentEventHandler(ByVal sender As Object, ByVal e As ActiveDocumentEventArgs)

    Public Class DocumentContainer
        Inherits DockContainer

        Public Event DocumentClosing As DocumentClosingEventHandler
        Public Event ActiveDocumentChanged As ActiveDocumentEventHandler

        ' The documents form one tab group of their own.
        Private ReadOnly mDocuments As New ControlLayoutSystem(250, 400, New DockControl() {}, Nothing)
        Private mActive As DockControl

        Public Sub New()
            mDocuments.Container = Me
            Dock = DockStyle.Fill
            BackColor = SystemColors.AppWorkspace
        End Sub

        ' Split: a group of its own for each document, in tab order.
        Private ReadOnly mViews As New Dictionary(Of DockControl, ControlLayoutSystem)

        Friend Overrides Function Groups() As List(Of ControlLayoutSystem)
            If LayoutSystem Is Nothing OrElse Not LayoutSystem.Split Then Return New List(Of ControlLayoutSystem)(New ControlLayoutSystem() {mDocuments})
            For Each vDocument As DockControl In mDocuments.Panes
                If Not mViews.ContainsKey(vDocument) Then
                    mViews.Add(vDocument, New ControlLayoutSystem(250, 400, New DockControl() {}, vDocument) With {.Container = Me})
                    mViews(vDocument).Panes.Add(vDocument)
                End If
            Next
            Return mDocuments.Panes.Select(Function(d) mViews(d)).ToList()
        End Function

        Public Property Renderer As RendererBase

        Public Property DockingManager As DockingManager

        ' The documents in tab order.
        Public ReadOnly Property Documents() As DockControl()
            Get
                Return mDocuments.Panes.ToArray()
            End Get
        End Property

        Public Property ActiveDocument() As DockControl
            Get
                Return mActive
            End Get
            Set(ByVal value As DockControl)
                If value IsNot Nothing AndAlso mDocuments.Panes.Contains(value) Then value.Activate()
            End Set
        End Property

        ' The new document comes to the front.
        Public Sub AddDocument(ByVal dc As DockControl)
            mDocuments.Panes.Add(dc)
            dc.Home = mDocuments
            dc.Activate()
        End Sub

        ' The tab to the right of a removed active document (else the one to its left) comes to the front.
        Public Sub RemoveDocument(ByVal dc As DockControl)
            Dim i As Integer = mDocuments.Panes.IndexOf(dc)
            If i < 0 Then Return
            mDocuments.Panes.RemoveAt(i)
            mViews.Remove(dc)
            dc.Home = Nothing
            If dc.Parent IsNot Nothing Then dc.Parent.Controls.Remove(dc)
            If mDocuments.SelectedControl Is dc AndAlso mDocuments.Panes.Count > 0 Then
                mDocuments.SelectedControl = mDocuments.Panes(Math.Min(i, mDocuments.Panes.Count - 1))
            End If
            Rebuild()
        End Sub

        Friend Overrides Sub Rebuild()
            ' Groups no longer shown (the tab group once split, the group of a closed document) leave.
            For Each vOld As PaneGroup In Controls.OfType(Of PaneGroup)().Except(Groups().Select(Function(g) g.Group)).ToArray()
                Controls.Remove(vOld)
            Next
            MyBase.Rebuild()
            Dim vActive As DockControl = Nothing
            If mDocuments.Panes.Count > 0 Then vActive = mDocuments.SelectedControl
            If vActive IsNot mActive Then
                mActive = vActive
                RaiseEvent ActiveDocumentChanged(Me, New ActiveDocumentEventArgs())
            End If
        End Sub

        ' The close button beside the tabs asks the program to close the active document.
        Friend Sub CloseActiveDocument()
            If mActive IsNot Nothing Then RaiseEvent DocumentClosing(Me, New DocumentClosingEventArgs(mActive))
        End Sub

    End Class

    ' The on-screen part of one group: a caption (panes) and a tab strip (at the bottom for panes when
    ' more than one is open, at the top with a close button for documents), around the pane in front.
    Friend Class PaneGroup
        Inherits Panel

        Private Const CaptionHeight As Integer = 18
        Private Const TabHeight As Integer = 22
        Private ReadOnly mForDocuments As Boolean
        Private ReadOnly mContent As New Panel()
        Private mPanes As New List(Of DockControl)
        Private mSelected As DockControl

        Public Sub New(ByVal forDocuments As Boolean)
            mForDocuments = forDocuments
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            mContent.Dock = DockStyle.Fill
            Controls.Add(mContent)
        End Sub

        Friend Sub ShowPanes(ByVal panes As List(Of DockControl), ByVal selected As DockControl)
            mPanes = panes
            mSelected = selected
            For Each vPane As DockControl In panes
                If vPane.Parent IsNot mContent Then mContent.Controls.Add(vPane)
                vPane.Dock = DockStyle.Fill
                vPane.Visible = vPane Is selected
            Next
            If mForDocuments Then
                Padding = New Padding(0, TabHeight, 0, 0)
            Else
                Padding = New Padding(0, CaptionHeight, 0, If(panes.Count > 1, TabHeight, 0))
            End If
            Invalidate()
        End Sub

        Private Function TabBounds() As List(Of Rectangle)
            Dim vBounds As New List(Of Rectangle)
            Dim vWidths As New List(Of Integer)
            Dim vTotal As Integer = 0
            For Each vPane As DockControl In mPanes
                Dim w As Integer = TextRenderer.MeasureText(vPane.TabText, Font).Width + 12
                If vPane.TabImage IsNot Nothing Then w += 18
                vWidths.Add(w)
                vTotal += w
            Next
            ' Too many tabs for the strip: all get narrower (none runs under the close button).
            Dim vRoom As Integer = Width - If(mForDocuments, 28, 4)
            Dim x As Integer = 2
            Dim y As Integer = If(mForDocuments, 3, Height - TabHeight)
            For Each w As Integer In vWidths
                If vTotal + vWidths.Count > vRoom Then w = Math.Max(1, w * (vRoom - vWidths.Count) \ vTotal)
                vBounds.Add(New Rectangle(x, y, w, TabHeight - 3))
                x += w + 1
            Next
            Return vBounds
        End Function

        Private Function CloseBounds() As Rectangle
            Return New Rectangle(Width - 22, 4, 16, 15)
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.Clear(SystemColors.Control)
            Dim vFormat As New StringFormat(StringFormatFlags.NoWrap)
            vFormat.LineAlignment = StringAlignment.Center
            vFormat.Trimming = StringTrimming.EllipsisCharacter
            If Not mForDocuments AndAlso mSelected IsNot Nothing Then
                Dim vCaption As New Rectangle(0, 0, Width, CaptionHeight)
                g.FillRectangle(If(mSelected.Enabled, SystemBrushes.ActiveCaption, SystemBrushes.InactiveCaption), vCaption)
                vCaption.Inflate(-4, 0)
                Using vBold As New Font(Font, FontStyle.Bold)
                    g.DrawString(mSelected.Text, vBold, If(mSelected.Enabled, SystemBrushes.ActiveCaptionText, SystemBrushes.GrayText), vCaption, vFormat)
                End Using
            End If
            If mForDocuments OrElse mPanes.Count > 1 Then
                Dim vBounds As List(Of Rectangle) = TabBounds()
                For i As Integer = 0 To mPanes.Count - 1
                    Dim vPane As DockControl = mPanes(i)
                    Dim r As Rectangle = vBounds(i)
                    If vPane Is mSelected Then
                        g.FillRectangle(If(TypeOf Parent Is DocumentContainer AndAlso vPane IsNot CType(Parent, DocumentContainer).ActiveDocument, SystemBrushes.Control, SystemBrushes.Window), r)
                        g.DrawRectangle(SystemPens.ControlDark, r)
                    Else
                        g.DrawLine(SystemPens.ControlDark, r.Right, r.Top + 3, r.Right, r.Bottom - 3)
                    End If
                    Dim vText As Rectangle = Rectangle.FromLTRB(r.Left + 5, r.Top, r.Right - 2, r.Bottom)
                    If vPane.TabImage IsNot Nothing Then
                        g.DrawImage(vPane.TabImage, r.Left + 4, r.Top + (r.Height - 16) \ 2, 16, 16)
                        vText.X += 18
                        vText.Width -= 18
                    End If
                    g.DrawString(vPane.TabText, Font, If(vPane.Enabled, SystemBrushes.ControlText, SystemBrushes.GrayText), vText, vFormat)
                Next
                If mForDocuments Then
                    Dim c As Rectangle = CloseBounds()
                    g.DrawRectangle(SystemPens.ControlDark, c)
                    c.Inflate(-4, -4)
                    Using vPen As New Pen(SystemColors.ControlText, 2)
                        g.DrawLine(vPen, c.Left, c.Top, c.Right, c.Bottom)
                        g.DrawLine(vPen, c.Left, c.Bottom, c.Right, c.Top)
                    End Using
                End If
            End If
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If mForDocuments AndAlso CloseBounds().Contains(e.Location) Then
                mSelected.Activate()
                CType(Parent, DocumentContainer).CloseActiveDocument()
                Return
            End If
            If Not mForDocuments AndAlso mPanes.Count < 2 Then Return
            Dim vBounds As List(Of Rectangle) = TabBounds()
            For i As Integer = 0 To mPanes.Count - 1
                If vBounds(i).Contains(e.Location) Then
                    mPanes(i).Activate()
                    Return
                End If
            Next
        End Sub

    End Class

End Namespace
