' Stand-in for the Infragistics UltraWinStatusBar and UltraWinProgressBar libraries (not available
' here): a status bar that paints its panels itself (text, key state, progress), as far as the
' program uses it.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Infragistics.Win.UltraWinProgressBar

    Public Enum ProgressBarStyle : [Default] : Continuous : End Enum

End Namespace

Namespace Infragistics.Win.UltraWinStatusBar

    Public Enum PanelStyle : Text : KeyState : Progress : End Enum
    Public Enum KeyState : NumLock : CapsLock : ScrollLock : Insert : End Enum

    Public Class UIElementMargins
        Friend mLeft, mTop, mRight, mBottom As Integer

        Public Sub New(left As Integer, top As Integer, right As Integer, bottom As Integer)
            mLeft = left : mTop = top : mRight = right : mBottom = bottom
        End Sub
    End Class

    Public Class KeyStateInfo
        Public Property Key As KeyState
    End Class

    Public Class ProgressBarInfo
        Friend mPanel As UltraStatusPanel
        Private mValue As Integer

        Public Property ShowLabel As Boolean = True
        Public Property Style As UltraWinProgressBar.ProgressBarStyle

        ' 0 to 100.
        Public Property Value As Integer
            Get
                Return mValue
            End Get
            Set(value As Integer)
                mValue = value
                mPanel.Changed()
            End Set
        End Property
    End Class

    Public Class UltraStatusPanel
        Friend mBar As UltraStatusBar
        Private mText As String = ""

        Public Sub New()
            ProgressBarInfo = New ProgressBarInfo With {.mPanel = Me}
        End Sub

        Public ReadOnly Property KeyStateInfo As New KeyStateInfo
        Public ReadOnly Property ProgressBarInfo As ProgressBarInfo
        Public Property Style As PanelStyle
        Public Property ToolTipText As String = ""
        Public Property Visible As Boolean = True
        Public Property Width As Integer = 100

        Public Property Text As String
            Get
                Return mText
            End Get
            Set(value As String)
                mText = value
                Changed()
            End Set
        End Property

        Friend Sub Changed()
            If mBar IsNot Nothing Then mBar.Invalidate()
        End Sub
    End Class

    Public Class StatusPanelsCollection
        Private mBar As UltraStatusBar
        Friend mList As New List(Of UltraStatusPanel)

        Friend Sub New(bar As UltraStatusBar)
            mBar = bar
        End Sub

        Public Sub AddRange(panels As UltraStatusPanel())
            For Each p As UltraStatusPanel In panels
                p.mBar = mBar
                mList.Add(p)
            Next
            mBar.Invalidate()
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As UltraStatusPanel
            Get
                Return mList(index)
            End Get
        End Property
    End Class

    ' Docks at the bottom; the panels are laid out left to right with their widths. Update()
    ' (Control.Update) paints a change at once, also while no message loop runs.
    Public Class UltraStatusBar : Inherits Control
        Implements IMessageFilter
        Private WithEvents mTimer As New Timer With {.Interval = 250}
        Private mTip As New ToolTip
        Private mTipText As String = ""
        Private mKeyStates As String = ""
        Private mInsert As Boolean

        Public Sub New()
            Panels = New StatusPanelsCollection(Me)
            Dock = DockStyle.Bottom
            DoubleBuffered = True
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        Public ReadOnly Property Panels As StatusPanelsCollection
        ''' <summary>
        ''' In this stub BorderStyle and FlatMode only keep their values: OnPaint never reads them
        ''' and always draws a solid border around each panel. In the Infragistics bar these
        ''' properties change how the bar is drawn.
        ''' </summary>
        Public Property BorderStyle As UIElementBorderStyle
        Public Property FlatMode As Boolean
        Public Shadows Property Padding As New UIElementMargins(0, 0, 0, 0)

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            mTimer.Start()
            Application.AddMessageFilter(Me)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then mTimer.Dispose() : mTip.Dispose() : Application.RemoveMessageFilter(Me)
            MyBase.Dispose(disposing)
        End Sub

        ' Repaints when a shown key state has changed.
        Private Sub mTimer_Tick(sender As Object, e As EventArgs) Handles mTimer.Tick
            Dim states As String = ""
            For Each k As KeyState In [Enum].GetValues(GetType(KeyState))
                states &= If(IsOn(k), "1", "0")
            Next
            If states <> mKeyStates Then mKeyStates = states : Invalidate()
        End Sub

        Private Function IsOn(k As KeyState) As Boolean
            If k = KeyState.Insert Then Return mInsert
            Return IsKeyLocked(New Keys() {Keys.NumLock, Keys.CapsLock, Keys.Scroll}(k))
        End Function

        ' The Insert state is counted from the key presses (Mono only reports the lock keys).
        Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            If m.Msg = &H100 AndAlso m.WParam.ToInt64() = Keys.Insert Then mInsert = Not mInsert
            Return False
        End Function

        Private Function PanelBounds() As List(Of KeyValuePair(Of UltraStatusPanel, Rectangle))
            Dim list As New List(Of KeyValuePair(Of UltraStatusPanel, Rectangle))
            Dim x As Integer = Padding.mLeft
            For Each p As UltraStatusPanel In Panels.mList
                If Not p.Visible Then Continue For
                list.Add(New KeyValuePair(Of UltraStatusPanel, Rectangle)(p, New Rectangle(x, Padding.mTop, p.Width, Height - Padding.mTop - Padding.mBottom - 1)))
                x += p.Width + 2
            Next
            Return list
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            For Each pb As KeyValuePair(Of UltraStatusPanel, Rectangle) In PanelBounds()
                Dim p As UltraStatusPanel = pb.Key
                Dim r As Rectangle = pb.Value
                ControlPaint.DrawBorder(g, r, SystemColors.ControlDark, ButtonBorderStyle.Solid)
                Dim inner As Rectangle = Rectangle.Inflate(r, -2, -2)
                Dim centre As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter
                Select Case p.Style
                    Case PanelStyle.Progress
                        Dim v As Integer = Math.Max(0, Math.Min(100, p.ProgressBarInfo.Value))
                        g.FillRectangle(SystemBrushes.Highlight, inner.X, inner.Y, inner.Width * v \ 100, inner.Height)
                        If p.ProgressBarInfo.ShowLabel Then TextRenderer.DrawText(g, v & "%", Font, inner, ForeColor, centre)
                    Case PanelStyle.KeyState
                        Dim k As KeyState = p.KeyStateInfo.Key
                        TextRenderer.DrawText(g, New String() {"NUM", "CAPS", "SCRL", "INS"}(k), Font, inner, If(IsOn(k), ForeColor, SystemColors.GrayText), centre)
                    Case Else
                        TextRenderer.DrawText(g, p.Text, Font, inner, ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                End Select
            Next
        End Sub

        ' The tooltip of the panel under the pointer.
        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim tip As String = ""
            For Each pb As KeyValuePair(Of UltraStatusPanel, Rectangle) In PanelBounds()
                If pb.Value.Contains(e.Location) Then tip = pb.Key.ToolTipText
            Next
            If tip <> mTipText Then mTipText = tip : mTip.SetToolTip(Me, tip)
        End Sub
    End Class

End Namespace
