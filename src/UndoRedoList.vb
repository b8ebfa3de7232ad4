''' <summary>
''' Drop-down list of the Undo or Redo toolbar button. It lists the actions that can be undone
''' (newest first) or redone (next first) by their titles. Pointing at an item marks it and all
''' items above it; a click picks them, sets ActionsCount and raises SelectionComplete.
''' </summary>
Public Class UndoRedoList
    Inherits System.Windows.Forms.UserControl

    Public Event SelectionComplete As EventHandler

    Private WithEvents lbActions As New ListBox
    Private lCount As New Label

    ' True for the Undo list, False for the Redo list
    Private vIsUndoList As Boolean
    ' Number of items marked, counted from the top of the list
    Private vMarked As Integer
    Private vActionsCount As Integer
    Private vActions As UndoActions

    Public Sub New(ByVal IsUndoList As Boolean)
        MyBase.New()
        vIsUndoList = IsUndoList

        With lCount
            .Dock = DockStyle.Bottom
            .Height = 20
            .TextAlign = ContentAlignment.MiddleCenter
            .BorderStyle = BorderStyle.FixedSingle
        End With
        With lbActions
            .Dock = DockStyle.Fill
            .IntegralHeight = False
            .SelectionMode = SelectionMode.None
            .DrawMode = DrawMode.OwnerDrawFixed
            .BackColor = SystemColors.Window
        End With
        Me.Controls.Add(lbActions)
        Me.Controls.Add(lCount)
        Me.Size = New Size(200, 150)
        ' A drop-down host sizes the control by its preferred size, which under Mono does
        ' not count the docked list; the minimum size keeps it at 200 x 150
        Me.MinimumSize = Me.Size
    End Sub

    ''' <summary>
    ''' The document's undo history; setting it refills the list from the current position.
    ''' </summary>
    Public Property Actions() As UndoActions
        Get
            Return vActions
        End Get
        Set(ByVal value As UndoActions)
            vActions = value
            Dim i As Integer
            lbActions.Items.Clear()
            If vIsUndoList Then
                For i = vActions.Position - 1 To 0 Step -1
                    lbActions.Items.Add(vActions(i).Title)
                Next
            Else
                For i = vActions.Position To vActions.Count - 1
                    lbActions.Items.Add(vActions(i).Title)
                Next
            End If
            Mark(1)
        End Set
    End Property

    ''' <summary>
    ''' Number of actions picked with the last click.
    ''' </summary>
    Public ReadOnly Property ActionsCount() As Integer
        Get
            Return vActionsCount
        End Get
    End Property

    Private Sub Mark(ByVal count As Integer)
        ' Marks the first count items (no more than the list holds) and shows the count
        If count > lbActions.Items.Count Then count = lbActions.Items.Count
        vMarked = count
        Dim vVerb As String = "Redo "
        If vIsUndoList Then vVerb = "Undo "
        If count = 1 Then
            lCount.Text = vVerb & "1 action"
        Else : lCount.Text = vVerb & count & " actions"
        End If
        lbActions.Invalidate()
    End Sub

    Private Sub lbActions_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles lbActions.DrawItem
        If e.Index < 0 Then Exit Sub
        If e.Index < vMarked Then
            e.Graphics.FillRectangle(SystemBrushes.Highlight, e.Bounds)
            e.Graphics.DrawString(CStr(lbActions.Items(e.Index)), e.Font, SystemBrushes.HighlightText, e.Bounds.X + 2, e.Bounds.Y)
        Else
            e.Graphics.FillRectangle(SystemBrushes.Window, e.Bounds)
            e.Graphics.DrawString(CStr(lbActions.Items(e.Index)), e.Font, SystemBrushes.WindowText, e.Bounds.X + 2, e.Bounds.Y)
        End If
    End Sub

    Private Sub lbActions_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lbActions.MouseMove
        ' The item under the pointer and all items above it are marked
        Dim vIndex As Integer = lbActions.IndexFromPoint(e.Location)
        If vIndex >= 0 And vIndex + 1 <> vMarked Then Mark(vIndex + 1)
    End Sub

    Private Sub lbActions_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lbActions.MouseUp
        ' A click on an item picks it and all items above it
        Dim vIndex As Integer = lbActions.IndexFromPoint(e.Location)
        If vIndex >= 0 Then
            Mark(vIndex + 1)
            vActionsCount = vMarked
            RaiseEvent SelectionComplete(Me, EventArgs.Empty)
        End If
    End Sub

End Class
