' Stand-in for the ToolTipEx balloon library (not available here): a balloon with an icon, a bold
' title and a text, pointing at a spot on a control (or on the screen), shown until it is disposed.
' It is a borderless topmost window shown without activation (and disabled), so the control being
' edited keeps the focus. There is deliberately no TooltipIcon here (see the program's src/ToolTipEx.vb).
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace ToolTipEx

    Public Class MessageTip
        ' Where the balloon lies as seen from the spot it points at; it turns to the other side
        ' when there is no room on the screen.
        Public Enum BalloonAlignment
            BottomLeft
            BottomCenter
            BottomRight
            LeftMiddle
        End Enum
    End Class

    Public Class MessageBalloon
        Implements IDisposable

        Private mWindow As BalloonWindow

        Public Property Align As MessageTip.BalloonAlignment = MessageTip.BalloonAlignment.BottomRight
        Public Property TitleIcon As ToolTipIcon
        Public Property UseAbsolutePositioning As Boolean
        Public Property Title As String = ""
        Public Property Text As String = ""
        ' In client coordinates of Parent, or screen coordinates with UseAbsolutePositioning.
        Public Property CustomPosition As Point
        Public Property Parent As Control

        Public Sub Show()
            Dim vAt As Point = CustomPosition
            If Not UseAbsolutePositioning Then
                ' Without a control the balloon points into the active form (without a window
                ' manager none is active: then into the first form opened).
                Dim vAnchor As Control = Parent
                If vAnchor Is Nothing Then vAnchor = Form.ActiveForm
                If vAnchor Is Nothing AndAlso Application.OpenForms.Count > 0 Then vAnchor = Application.OpenForms(0)
                If vAnchor IsNot Nothing Then vAt = vAnchor.PointToScreen(CustomPosition)
            End If
            Dispose()
            mWindow = New BalloonWindow(Title, Text, TitleIcon, Align, vAt)
            mWindow.Show()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If mWindow IsNot Nothing Then
                mWindow.Close()
                mWindow.Dispose()
                mWindow = Nothing
            End If
        End Sub

    End Class

    Friend Class BalloonWindow
        Inherits Form

        Private Const StemLength As Integer = 14
        Private Const Inset As Integer = 8
        Private Const Radius As Integer = 7
        Private ReadOnly mTitle As String
        Private ReadOnly mText As String
        Private ReadOnly mIcon As Icon
        Private ReadOnly mTitleFont As Font
        Private mTitleSize As SizeF
        Private mBody As Rectangle
        Private mOutline As GraphicsPath

        Public Sub New(ByVal title As String, ByVal text As String, ByVal icon As ToolTipIcon, ByVal align As MessageTip.BalloonAlignment, ByVal at As Point)
            mTitle = title
            mText = text
            Select Case icon
                Case ToolTipIcon.Info : mIcon = SystemIcons.Information
                Case ToolTipIcon.Warning : mIcon = SystemIcons.Warning
                Case ToolTipIcon.Error : mIcon = SystemIcons.Error
            End Select
            FormBorderStyle = FormBorderStyle.None
            ShowInTaskbar = False
            TopMost = True
            StartPosition = FormStartPosition.Manual
            BackColor = SystemColors.Info
            ForeColor = SystemColors.InfoText
            ' Mono focuses every form it shows (ShowWithoutActivation notwithstanding) unless it is disabled.
            Enabled = False
            mTitleFont = New Font(Font, FontStyle.Bold)

            ' The body holds the icon and title on one line and the text (wrapped at 300 pixels) below.
            Dim vTextSize As SizeF
            Using g As Graphics = CreateGraphics()
                mTitleSize = g.MeasureString(mTitle, mTitleFont, 300)
                vTextSize = g.MeasureString(mText, Font, 300)
            End Using
            Dim vIconWidth As Integer = If(mIcon Is Nothing, 0, 20)
            Dim vBodySize As New Size(CInt(Math.Ceiling(Math.Max(vIconWidth + mTitleSize.Width, vTextSize.Width))) + 2 * Inset,
                                      CInt(Math.Ceiling(Math.Max(16, mTitleSize.Height) + 4 + vTextSize.Height)) + 2 * Inset)

            ' Horizontal and vertical side of the balloon: -1 left/above, 0 centred, 1 right/below.
            Dim h As Integer, v As Integer
            Select Case align
                Case MessageTip.BalloonAlignment.BottomLeft : h = -1 : v = 1
                Case MessageTip.BalloonAlignment.BottomCenter : h = 0 : v = 1
                Case MessageTip.BalloonAlignment.BottomRight : h = 1 : v = 1
                Case MessageTip.BalloonAlignment.LeftMiddle : h = -1 : v = 0
            End Select
            Dim vScreen As Rectangle = Screen.FromPoint(at).WorkingArea
            Dim vBody As Rectangle = Place(at, vBodySize, h, v, vScreen)
            If (v = 1 AndAlso vBody.Bottom > vScreen.Bottom) OrElse (v = -1 AndAlso vBody.Top < vScreen.Top) Then v = -v
            If (h = 1 AndAlso vBody.Right > vScreen.Right) OrElse (h = -1 AndAlso vBody.Left < vScreen.Left) Then h = -h
            vBody = Place(at, vBodySize, h, v, vScreen)

            Dim vBounds As Rectangle = Rectangle.Union(vBody, New Rectangle(at, New Size(1, 1)))
            vBounds.Inflate(1, 1)
            Bounds = vBounds
            mBody = New Rectangle(vBody.X - vBounds.X, vBody.Y - vBounds.Y, vBody.Width - 1, vBody.Height - 1)
            mOutline = Outline(mBody, New Point(at.X - vBounds.X, at.Y - vBounds.Y), h, v)
            Region = New Region(mOutline)
        End Sub

        ' The body's screen rectangle for the given sides: the stem leaves it 20 pixels from the
        ' corner (or from the middle) towards the spot. Along the stem's edge the body is kept on the
        ' screen as far as the stem allows.
        Private Shared Function Place(ByVal at As Point, ByVal size As Size, ByVal h As Integer, ByVal v As Integer, ByVal screen As Rectangle) As Rectangle
            Dim x As Integer, y As Integer
            If v = 0 Then
                x = If(h < 0, at.X - StemLength - size.Width, at.X + StemLength)
                y = Math.Min(Math.Max(at.Y - size.Height \ 2, screen.Top), screen.Bottom - size.Height)
                y = Math.Max(Math.Min(y, at.Y - 20), at.Y + 20 - size.Height)
            Else
                x = If(h > 0, at.X - 20, If(h < 0, at.X + 20 - size.Width, at.X - size.Width \ 2))
                x = Math.Min(Math.Max(x, screen.Left), screen.Right - size.Width)
                x = Math.Max(Math.Min(x, at.X - 20), at.X + 20 - size.Width)
                y = If(v > 0, at.Y + StemLength, at.Y - StemLength - size.Height)
            End If
            Return New Rectangle(New Point(x, y), size)
        End Function

        ' The rounded body with the stem on the side that faces the tip.
        Private Shared Function Outline(ByVal b As Rectangle, ByVal tip As Point, ByVal h As Integer, ByVal v As Integer) As GraphicsPath
            Dim p As New GraphicsPath()
            Dim d As Integer = 2 * Radius
            p.AddArc(b.Left, b.Top, d, d, 180, 90)
            If v > 0 Then p.AddLines(New Point() {New Point(tip.X - 8, b.Top), tip, New Point(tip.X + 8, b.Top)})
            p.AddArc(b.Right - d, b.Top, d, d, 270, 90)
            If v = 0 AndAlso h < 0 Then p.AddLines(New Point() {New Point(b.Right, tip.Y - 8), tip, New Point(b.Right, tip.Y + 8)})
            p.AddArc(b.Right - d, b.Bottom - d, d, d, 0, 90)
            If v < 0 Then p.AddLines(New Point() {New Point(tip.X + 8, b.Bottom), tip, New Point(tip.X - 8, b.Bottom)})
            p.AddArc(b.Left, b.Bottom - d, d, d, 90, 90)
            If v = 0 AndAlso h > 0 Then p.AddLines(New Point() {New Point(b.Left, tip.Y + 8), tip, New Point(b.Left, tip.Y - 8)})
            p.CloseFigure()
            Return p
        End Function

        Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides ReadOnly Property CreateParams() As CreateParams
            Get
                Const WS_EX_TOPMOST As Integer = &H8, WS_EX_TOOLWINDOW As Integer = &H80, WS_EX_NOACTIVATE As Integer = &H8000000
                Dim cp As CreateParams = MyBase.CreateParams
                cp.ExStyle = cp.ExStyle Or WS_EX_TOPMOST Or WS_EX_TOOLWINDOW Or WS_EX_NOACTIVATE
                Return cp
            End Get
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.FillPath(SystemBrushes.Info, mOutline)
            g.DrawPath(SystemPens.InfoText, mOutline)
            Dim x As Integer = mBody.X + Inset
            Dim y As Integer = mBody.Y + Inset
            If mIcon IsNot Nothing Then
                g.DrawIcon(mIcon, New Rectangle(x, y, 16, 16))
                x += 20
            End If
            Using vBrush As New SolidBrush(ForeColor)
                g.DrawString(mTitle, mTitleFont, vBrush, New RectangleF(x, y, mTitleSize.Width + 1, mTitleSize.Height))
                y += CInt(Math.Max(16, mTitleSize.Height)) + 4
                g.DrawString(mText, Font, vBrush, New RectangleF(mBody.X + Inset, y, mBody.Width - 2 * Inset + 2, mBody.Bottom - y))
            End Using
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                mTitleFont.Dispose()
                mOutline.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
