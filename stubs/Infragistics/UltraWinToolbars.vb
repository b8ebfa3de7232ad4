' Stand-in for the Infragistics UltraWinToolbars library (not available here): a toolbars manager
' that shows its toolbars, menus and tools with plain Windows Forms ToolStrips, as far as the
' program uses it. Root tools live in the manager's Tools; the tools placed on toolbars and in
' popup menus are instances that share the root tool of the same key (found without regard to
' case). Events are raised with the root tool.
Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Linq
Imports System.Windows.Forms

Namespace Infragistics.Win.UltraWinToolbars

    ''' <summary>
    ''' Designer code fills Tools, Toolbars and OptionSets between BeginInit and EndInit. Once a
    ''' container is set and no init is open, each change rebuilds every toolbar as a ToolStrip in
    ''' the dock area of its position. Popup menus are instead filled from their tools each time
    ''' they open. A change to a root tool's shared properties is pushed to every item recorded for
    ''' it, and clicks, edits and mouse enter or leave on those items come back through handlers
    ''' that raise the manager's events. A message filter, registered when the container is set,
    ''' turns Alt and a letter into menu access and handles the tools' shortcut keys.
    ''' </summary>
    Public Enum DockedPosition : Top : Bottom : Left : Right : End Enum
    Public Enum GrabHandleStyle : [Default] : [Double] : End Enum
    Public Enum StateButtonMenuDisplayStyle : [Default] : DisplayToolImage : End Enum
    Public Enum ToolDisplayStyle : [Default] : ImageAndText : End Enum
    Public Enum ToolbarStyle : [Default] : OfficeXP : End Enum

    Public Class ToolEventArgs : Inherits EventArgs
        Public Sub New(tool As ToolBase)
            Me.Tool = tool
        End Sub
        Public ReadOnly Property Tool As ToolBase
    End Class

    Public Class ToolClickEventArgs : Inherits ToolEventArgs
        Public Sub New(tool As ToolBase)
            MyBase.New(tool)
        End Sub
    End Class

    Public Class CancelableToolEventArgs : Inherits CancelEventArgs
        Public Sub New(tool As ToolBase)
            Me.Tool = tool
        End Sub
        Public ReadOnly Property Tool As ToolBase
    End Class

    Public Class BeforeToolDropdownEventArgs : Inherits CancelableToolEventArgs
        Public Sub New(tool As ToolBase)
            MyBase.New(tool)
        End Sub
    End Class

    Public Delegate Sub ToolEventHandler(sender As Object, e As ToolEventArgs)
    Public Delegate Sub ToolClickEventHandler(sender As Object, e As ToolClickEventArgs)
    Public Delegate Sub CancelableToolEventHandler(sender As Object, e As CancelableToolEventArgs)
    Public Delegate Sub BeforeToolDropdownEventHandler(sender As Object, e As BeforeToolDropdownEventArgs)

    Public Class ToolAppearances
        Public Property Appearance As AppearanceBase = New Infragistics.Win.Appearance
        Public Property HotTrackAppearance As AppearanceBase = New Infragistics.Win.Appearance
    End Class

    ''' <summary>
    ''' These settings, like the appearances here, are only stored and no strip reads them: docking,
    ''' floating, hiding, padding, spacing and colours stay as Windows Forms draws them, whereas the
    ''' library applies them to its toolbars.
    ''' </summary>
    Public MustInherit Class ToolbarSettingsBase
        Public Property AllowCustomize As DefaultableBoolean
        Public Property AllowDockBottom As DefaultableBoolean
        Public Property AllowDockLeft As DefaultableBoolean
        Public Property AllowDockRight As DefaultableBoolean
        Public Property AllowDockTop As DefaultableBoolean
        Public Property AllowFloating As DefaultableBoolean
        Public Property AllowHiding As DefaultableBoolean
        Public Property Appearance As AppearanceBase = New Infragistics.Win.Appearance
        Public Property FillEntireRow As DefaultableBoolean
        Public Property GrabHandleStyle As GrabHandleStyle
        ' Set to Nothing, it gives a new default appearance the next time it is read.
        Public Property HotTrackAppearance As AppearanceBase
            Get
                If mHotTrackAppearance Is Nothing Then mHotTrackAppearance = New Infragistics.Win.Appearance
                Return mHotTrackAppearance
            End Get
            Set(value As AppearanceBase)
                mHotTrackAppearance = value
            End Set
        End Property
        Private mHotTrackAppearance As AppearanceBase
        Public Property PaddingBottom As Integer
        Public Property PaddingLeft As Integer
        Public Property PaddingRight As Integer
        Public Property PaddingTop As Integer
        Public Property ToolAppearance As AppearanceBase = New Infragistics.Win.Appearance
        Public Property ToolSpacing As Integer
    End Class

    Public Class ToolbarSettings : Inherits ToolbarSettingsBase
    End Class

    Public Class MenuSettings
        Public ReadOnly Property IconAreaAppearance As AppearanceBase = New Infragistics.Win.Appearance
    End Class

    Public Class InstanceProps
        Public Property IsFirstInGroup As Boolean
    End Class

    ' Properties shared by every instance of a tool; a change shows at once on each instance.
    Public MustInherit Class ToolPropsBase
        Friend mTool As ToolBase
        Private mCaption As String = ""
        Public ReadOnly Property AppearancesLarge As New ToolAppearances
        Public ReadOnly Property AppearancesSmall As New ToolAppearances
        Public Property DisplayStyle As ToolDisplayStyle

        Public Property Caption As String
            Get
                Return mCaption
            End Get
            Set(value As String)
                mCaption = value
                mTool.Refresh()
            End Set
        End Property
    End Class

    Public MustInherit Class ToolBaseSharedProps : Inherits ToolPropsBase
        Private mEnabled As Boolean = True
        Private mVisible As Boolean = True
        Private mShortcut As Shortcut
        Private mToolTipText As String = ""
        ''' <summary>
        ''' Only stored: AddTool places another instance whatever its value, whereas the library
        ''' keeps a tool that disallows multiple instances to a single one.
        ''' </summary>
        Public Property AllowMultipleInstances As Boolean = True
        ''' <summary>
        ''' No customize dialog exists here, so Category, CustomizerCaption and ShowInCustomizer are
        ''' only stored, where the library uses them to list tools in its customizer.
        ''' </summary>
        Public Property Category As String = ""
        Public Property CustomizerCaption As String = ""
        Public Property ShowInCustomizer As Boolean = True
        Public Property Tag As Object
        Public Property Width As Integer

        Public Property Enabled As Boolean
            Get
                Return mEnabled
            End Get
            Set(value As Boolean)
                mEnabled = value
                mTool.Refresh()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                mTool.Refresh()
            End Set
        End Property

        Public Property Shortcut As Shortcut
            Get
                Return mShortcut
            End Get
            Set(value As Shortcut)
                mShortcut = value
                mTool.Refresh()
            End Set
        End Property

        Public Property ToolTipText As String
            Get
                Return mToolTipText
            End Get
            Set(value As String)
                mToolTipText = value
                mTool.Refresh()
            End Set
        End Property
    End Class

    Public NotInheritable Class SharedProps : Inherits ToolBaseSharedProps
        Friend Sub New(tool As ToolBase)
            mTool = tool
        End Sub
    End Class

    Public MustInherit Class ToolBase
        Friend mColl As ToolsCollectionBase            ' the collection holding this tool
        Friend mItems As New List(Of ToolStripItem)    ' the items showing this (root) tool
        Private mShared As SharedProps

        Protected Sub New(key As String)
            Me.Key = key
            mShared = New SharedProps(Me)
        End Sub

        Public ReadOnly Property Key As String
        Public ReadOnly Property InstanceProps As New InstanceProps

        Public ReadOnly Property SharedProps As SharedProps
            Get
                Return Root().mShared
            End Get
        End Property

        ' In the coordinates of the form holding the manager's container: the instance last
        ' activated, or else the first one shown.
        Public ReadOnly Property Bounds As Rectangle
            Get
                Dim r As ToolBase = Root()
                Dim m As UltraToolbarsManager = Manager()
                If m Is Nothing Then Return Rectangle.Empty
                Dim item As ToolStripItem = If(r.mItems.Contains(m.mActiveItem), m.mActiveItem, r.mItems.FirstOrDefault())
                If item Is Nothing OrElse item.Owner Is Nothing Then Return Rectangle.Empty
                Dim p As Point = m.DockWithinContainer.FindForm().PointToClient(item.Owner.PointToScreen(item.Bounds.Location))
                Return New Rectangle(p, item.Bounds.Size)
            End Get
        End Property

        Friend Function Manager() As UltraToolbarsManager
            Return If(mColl Is Nothing, Nothing, mColl.Manager())
        End Function

        ' The root tool of this key, or the tool itself while it is not (yet) bound to one.
        Friend Function Root() As ToolBase
            Dim m As UltraToolbarsManager = Manager()
            Dim r As ToolBase = If(m Is Nothing, Nothing, m.Tools.Find(Key))
            Return If(r, Me)
        End Function

        Friend Sub Refresh()
            For Each item As ToolStripItem In mItems
                Manager().UpdateItem(Me, item)
            Next
        End Sub
    End Class

    Public Class ButtonTool : Inherits ToolBase
        Public Sub New(key As String)
            MyBase.New(key)
        End Sub
    End Class

    Public Class LabelTool : Inherits ToolBase
        Public Sub New(key As String)
            MyBase.New(key)
        End Sub
    End Class

    Public Class StateButtonTool : Inherits ToolBase
        Private mChecked As Boolean

        Public Sub New(key As String)
            MyBase.New(key)
        End Sub

        Public Sub New(key As String, optionSetKey As String)
            MyBase.New(key)
            Me.OptionSetKey = optionSetKey
        End Sub

        Public Property MenuDisplayStyle As StateButtonMenuDisplayStyle
        Public Property OptionSetKey As String = ""

        ' Checking a tool of an option set unchecks the other tools of that set.
        Public Property Checked As Boolean
            Get
                Return CType(Root(), StateButtonTool).mChecked
            End Get
            Set(value As Boolean)
                Dim r As StateButtonTool = CType(Root(), StateButtonTool)
                If r.mChecked = value Then Return
                r.mChecked = value
                Dim os As OptionSet = r.OptionSet()
                If value AndAlso os IsNot Nothing Then
                    For Each sb As StateButtonTool In r.Manager().Tools.mList.OfType(Of StateButtonTool)()
                        If sb IsNot r AndAlso sb.mChecked AndAlso sb.OptionSet() Is os Then
                            sb.mChecked = False
                            sb.Refresh()
                        End If
                    Next
                End If
                r.Refresh()
            End Set
        End Property

        Friend Function OptionSet() As OptionSet
            Return If(Manager() Is Nothing, Nothing, Manager().OptionSets.Find(OptionSetKey, Key))
        End Function

        ' A click flips the state, except on the checked tool of a set that does not allow all up.
        Friend Sub ClickToggle()
            Dim os As OptionSet = OptionSet()
            If Checked AndAlso os IsNot Nothing AndAlso Not os.AllowAllUp Then Return
            Checked = Not Checked
        End Sub
    End Class

    Public Class PopupMenuTool : Inherits ToolBase
        Public Event BeforeToolActivate As CancelableToolEventHandler

        Public Sub New(key As String)
            MyBase.New(key)
            Tools = New ToolsCollection(Me)
        End Sub

        Public ReadOnly Property Tools As ToolsCollection

        Friend Sub OnBeforeToolActivate(e As CancelableToolEventArgs)
            RaiseEvent BeforeToolActivate(Me, e)
        End Sub
    End Class

    ' A drop-down button showing Control in a ToolStripDropDown.
    Public Class PopupControlContainerTool : Inherits ToolBase
        Private mControl As System.Windows.Forms.Control
        Private mDropDown As ToolStripDropDown

        Public Sub New(key As String)
            MyBase.New(key)
        End Sub

        Public Property Control As System.Windows.Forms.Control
            Get
                Return CType(Root(), PopupControlContainerTool).mControl
            End Get
            Set(value As System.Windows.Forms.Control)
                Dim r As PopupControlContainerTool = CType(Root(), PopupControlContainerTool)
                r.mControl = value
                r.DropDown().Items.Clear()
                r.DropDown().Items.Add(New ToolStripControlHost(value))
            End Set
        End Property

        Public Sub ClosePopup()
            CType(Root(), PopupControlContainerTool).DropDown().Close()
        End Sub

        Friend Function DropDown() As ToolStripDropDown
            If mDropDown Is Nothing Then mDropDown = New ToolStripDropDown
            Return mDropDown
        End Function
    End Class

    Public Class TextBoxTool : Inherits ToolBase
        Private mText As String = ""

        Public Sub New(key As String)
            MyBase.New(key)
        End Sub

        ' A change, by the user or by code, raises the manager's ToolValueChanged.
        Public Property Text As String
            Get
                Return CType(Root(), TextBoxTool).mText
            End Get
            Set(value As String)
                Dim r As TextBoxTool = CType(Root(), TextBoxTool)
                If r.mText = value Then Return
                r.mText = value
                r.Refresh()
                If r.Manager() IsNot Nothing Then r.Manager().OnToolValueChanged(r)
            End Set
        End Property
    End Class

    ' The selected index is the list item whose text is the tool's text.
    Public Class ComboBoxTool : Inherits TextBoxTool
        Public Sub New(key As String)
            MyBase.New(key)
        End Sub

        Public Property DropDownStyle As DropDownStyle
        Public Property ValueList As ValueList

        Public Property SelectedIndex As Integer
            Get
                Dim r As ComboBoxTool = CType(Root(), ComboBoxTool)
                If r.ValueList Is Nothing Then Return -1
                Return r.ValueList.ValueListItems.mList.FindIndex(Function(v) String.Equals(v.DisplayText, r.Text, StringComparison.OrdinalIgnoreCase))
            End Get
            Set(value As Integer)
                Text = If(value < 0, "", CType(Root(), ComboBoxTool).ValueList.ValueListItems.mList(value).DisplayText)
            End Set
        End Property
    End Class

    Public MustInherit Class ToolsCollectionBase
        Implements IEnumerable
        Friend mList As New List(Of ToolBase)

        Public ReadOnly Property Count As Integer
            Get
                Return mList.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As ToolBase
            Get
                Return mList(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(key As String) As ToolBase
            Get
                Dim t As ToolBase = Find(key)
                If t Is Nothing Then Throw New ArgumentException("No tool with the key '" & key & "'.", "key")
                Return t
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mList.GetEnumerator()
        End Function

        Friend Function Find(key As String) As ToolBase
            Return mList.Find(Function(t) String.Equals(t.Key, key, StringComparison.OrdinalIgnoreCase))
        End Function

        Friend Sub Insert(tool As ToolBase)
            tool.mColl = Me
            mList.Add(tool)
        End Sub

        Friend Sub RemoveKey(key As String)
            mList.RemoveAll(Function(t) String.Equals(t.Key, key, StringComparison.OrdinalIgnoreCase))
        End Sub

        Friend MustOverride Function Manager() As UltraToolbarsManager
    End Class

    ' The tools of a toolbar, a popup menu or an option set: instances of root tools.
    Public Class ToolsCollection : Inherits ToolsCollectionBase
        Private mOwner As Object

        Friend Sub New(owner As Object)
            mOwner = owner
        End Sub

        Public Sub AddRange(tools As ToolBase())
            For Each t As ToolBase In tools
                Insert(t)
            Next
            Changed()
        End Sub

        ' Adds a new instance of the root tool with this key.
        Public Function AddTool(key As String) As ToolBase
            Dim r As ToolBase = Manager().Tools(key)
            Dim t As ToolBase = CType(Activator.CreateInstance(r.GetType(), r.Key), ToolBase)
            Insert(t)
            Changed()
            Return t
        End Function

        Friend Overrides Function Manager() As UltraToolbarsManager
            If TypeOf mOwner Is UltraToolbar Then Return CType(mOwner, UltraToolbar).mManager
            If TypeOf mOwner Is OptionSet Then Return CType(mOwner, OptionSet).mManager
            Return CType(mOwner, ToolBase).Manager()
        End Function

        ' Popup menus are filled when they open; only a toolbar needs its strip rebuilt.
        Private Sub Changed()
            If TypeOf mOwner Is UltraToolbar AndAlso Manager() IsNot Nothing Then Manager().RequestBuild()
        End Sub
    End Class

    Public Class RootToolsCollection : Inherits ToolsCollectionBase
        Private mManager As UltraToolbarsManager

        Friend Sub New(manager As UltraToolbarsManager)
            mManager = manager
        End Sub

        Public Function Add(tool As ToolBase) As Integer
            AddRange(New ToolBase() {tool})
            Return mList.Count - 1
        End Function

        Public Sub AddRange(tools As ToolBase())
            For Each t As ToolBase In tools
                If Find(t.Key) IsNot Nothing Then Throw New ArgumentException("A tool with the key '" & t.Key & "' already exists.", "tools")
                Insert(t)
            Next
            ' Instances on a toolbar that refer to these tools need the strips rebuilt.
            If mManager.Toolbars.mList.Any(Function(tb) tools.Any(Function(t) tb.Tools.Find(t.Key) IsNot Nothing)) Then mManager.RequestBuild()
        End Sub

        ' Removes the root tool of this key and all its instances.
        Public Sub Remove(tool As ToolBase)
            Dim r As ToolBase = Find(tool.Key)
            If r Is Nothing Then Return
            mList.Remove(r)
            mManager.RootToolRemoved(r)
            r.mColl = Nothing
        End Sub

        Friend Overrides Function Manager() As UltraToolbarsManager
            Return mManager
        End Function
    End Class

    Public Class OptionSet
        Friend mKey As String
        Friend mManager As UltraToolbarsManager

        Public Sub New(key As String)
            mKey = key
            Tools = New ToolsCollection(Me)
        End Sub

        Public Property AllowAllUp As Boolean = True
        Public ReadOnly Property Tools As ToolsCollection
    End Class

    Public Class OptionSetCollection
        Private mManager As UltraToolbarsManager
        Friend mList As New List(Of OptionSet)

        Friend Sub New(manager As UltraToolbarsManager)
            mManager = manager
        End Sub

        Public Function Add(os As OptionSet) As Integer
            os.mManager = mManager
            mList.Add(os)
            Return mList.Count - 1
        End Function

        Default Public ReadOnly Property Item(key As String) As OptionSet
            Get
                Return mList.Find(Function(o) String.Equals(o.mKey, key, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        ' The set named by setKey, or else the set whose Tools hold the tool's key.
        Friend Function Find(setKey As String, toolKey As String) As OptionSet
            If setKey <> "" Then Return Item(setKey)
            Return mList.Find(Function(o) o.Tools.Find(toolKey) IsNot Nothing)
        End Function
    End Class

    Public Class ToolbarsCollection
        Implements IEnumerable
        Private mManager As UltraToolbarsManager
        Friend mList As New List(Of UltraToolbar)

        Friend Sub New(manager As UltraToolbarsManager)
            mManager = manager
        End Sub

        Public Sub AddRange(toolbars As UltraToolbar())
            For Each tb As UltraToolbar In toolbars
                tb.mManager = mManager
                mList.Add(tb)
            Next
            mManager.RequestBuild()
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As UltraToolbar
            Get
                Return mList(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mList.GetEnumerator()
        End Function
    End Class

    Public Class UltraToolbar
        Friend mKey As String
        Friend mManager As UltraToolbarsManager
        Friend mStrip As ToolStrip
        Friend mVisible As Boolean = True

        Public Sub New(key As String)
            mKey = key
            Tools = New ToolsCollection(Me)
        End Sub

        Public Property DockedColumn As Integer
        Public Property DockedPosition As DockedPosition
        Public Property DockedRow As Integer
        ''' <summary>
        ''' FloatingSize is only stored. No toolbar floats here, and the strips hide their grips, so
        ''' none can be dragged to another row or area as in the library.
        ''' </summary>
        Public Property FloatingSize As Size
        Public Property IsMainMenuBar As Boolean
        Public ReadOnly Property Settings As New ToolbarSettings
        ''' <summary>
        ''' No toolbar list or customize menu is offered here, so ShowInToolbarList and Text are
        ''' only stored, whereas the library shows them in its list of toolbars.
        ''' </summary>
        Public Property ShowInToolbarList As Boolean = True
        Public Property Text As String = ""
        Public ReadOnly Property Tools As ToolsCollection

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                If mStrip Is Nothing Then Return
                mStrip.Visible = value
                If mStrip.Parent IsNot Nothing Then mStrip.Parent.PerformLayout()
            End Set
        End Property
    End Class

    ' Holds the strips of the toolbars docked at its position, row by row (DockedRow, then
    ' DockedColumn), and sizes itself to them.
    Public Class UltraToolbarsDockArea : Inherits System.Windows.Forms.Control
        Private mPosition As DockedPosition
        Private mManager As UltraToolbarsManager

        Public Sub New()
            DockedPosition = DockedPosition.Top
        End Sub

        Public Property DockedPosition As DockedPosition
            Get
                Return mPosition
            End Get
            Set(value As DockedPosition)
                mPosition = value
                Dock = CType(CInt(value) + 1, DockStyle)   ' Top, Bottom, Left, Right as in DockStyle
            End Set
        End Property

        Public Property ToolbarsManager As UltraToolbarsManager
            Get
                Return mManager
            End Get
            Set(value As UltraToolbarsManager)
                mManager = value
                value.AddArea(Me)
            End Set
        End Property

        Friend ReadOnly Property Horizontal As Boolean
            Get
                Return mPosition = DockedPosition.Top OrElse mPosition = DockedPosition.Bottom
            End Get
        End Property

        ' Sizes and rectangles are worked out as in a top area and turned for a side area.
        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim strips As List(Of ToolStrip) = Controls.OfType(Of ToolStrip)().Where(Function(s) ToolbarOf(s).Visible).OrderBy(Function(s) ToolbarOf(s).DockedRow).ThenBy(Function(s) ToolbarOf(s).DockedColumn).ToList()
            Dim sizes As List(Of Size) = strips.Select(Function(s) StripSize(s)).ToList()
            Dim room As Integer = Turn(Size).Width
            Dim rowStart, along, thick As Integer
            For i As Integer = 0 To strips.Count - 1
                ' A strip that does not fit on the rest of its row starts a new one.
                If i > 0 AndAlso (ToolbarOf(strips(i)).DockedRow <> ToolbarOf(strips(i - 1)).DockedRow OrElse along + sizes(i).Width > room) Then
                    rowStart += thick : along = 0 : thick = 0
                End If
                Dim ps As Size = sizes(i)
                ' The last strip of a row takes the rest of it (tools that do not fit go to the
                ' strip's overflow menu).
                If i = strips.Count - 1 OrElse ToolbarOf(strips(i + 1)).DockedRow <> ToolbarOf(strips(i)).DockedRow OrElse along + ps.Width + sizes(i + 1).Width > room Then ps.Width = room - along
                strips(i).Bounds = Turn(New Rectangle(along, rowStart, ps.Width, ps.Height))
                along += ps.Width
                thick = Math.Max(thick, ps.Height)
            Next
            Size = Turn(New Size(Turn(Size).Width, rowStart + thick))
        End Sub

        ' From the items' own sizes (a strip's preferred height follows its current height under Mono).
        Private Function StripSize(s As ToolStrip) As Size
            Dim r As New Size(0, 0)
            For Each item As ToolStripItem In s.Items
                If Not item.Available Then Continue For
                Dim ps As Size = Turn(item.GetPreferredSize(Size.Empty) + item.Margin.Size)
                r = New Size(r.Width + ps.Width, Math.Max(r.Height, ps.Height))
            Next
            Return r + Turn(s.Padding.Size)
        End Function

        Private Function Turn(s As Size) As Size
            Return If(Horizontal, s, New Size(s.Height, s.Width))
        End Function

        Private Function Turn(r As Rectangle) As Rectangle
            Return If(Horizontal, r, New Rectangle(r.Y, r.X, r.Height, r.Width))
        End Function

        Private Shared Function ToolbarOf(s As ToolStrip) As UltraToolbar
            Return CType(s.Tag, UltraToolbar)
        End Function
    End Class

    ' Mono's strips take a mnemonic without Alt too (a typed letter fired a tool); here, as in
    ' the library, only with Alt.
    Friend Class Bar : Inherits ToolStrip
        Public Sub New()
            MyBase.New()
        End Sub

        Protected Overrides Function ProcessMnemonic(charCode As Char) As Boolean
            Return (ModifierKeys And Keys.Alt) = Keys.Alt AndAlso MyBase.ProcessMnemonic(charCode)
        End Function
    End Class

    ' The menu bar opens a menu only from the manager's PreFilterMessage, whatever has the focus.
    Friend Class MenuBar : Inherits MenuStrip
        Protected Overrides Function ProcessMnemonic(charCode As Char) As Boolean
            Return False
        End Function

        Friend Function OpenMenu(charCode As Char) As Boolean
            Return MyBase.ProcessMnemonic(charCode)
        End Function
    End Class

    Public Class UltraToolbarsManager : Inherits Component
        Implements ISupportInitialize, IMessageFilter
        Private mContainer As System.Windows.Forms.Control
        Private mAreas As New List(Of UltraToolbarsDockArea)
        Private mInit As Integer
        Private mFiltering As Boolean
        Private mUpdating As Boolean
        Friend mActiveItem As ToolStripItem

        Public Event ToolClick As ToolClickEventHandler
        Public Event ToolValueChanged As ToolEventHandler
        Public Event AfterToolActivate As ToolEventHandler
        Public Event AfterToolDeactivate As ToolEventHandler
        Public Event BeforeToolDropdown As BeforeToolDropdownEventHandler

        Public Sub New(container As IContainer)
            container.Add(Me)
            Tools = New RootToolsCollection(Me)
            Toolbars = New ToolbarsCollection(Me)
            OptionSets = New OptionSetCollection(Me)
        End Sub

        Public ReadOnly Property Tools As RootToolsCollection
        Public ReadOnly Property Toolbars As ToolbarsCollection
        Public ReadOnly Property OptionSets As OptionSetCollection
        Public ReadOnly Property ActiveTool As ToolBase
        Public ReadOnly Property ToolbarSettings As New ToolbarSettings
        Public ReadOnly Property MenuSettings As New MenuSettings
        Public ReadOnly Property Appearance As AppearanceBase = New Infragistics.Win.Appearance
        ''' <summary>
        ''' These settings are only stored and never read, so the strips look and act the same
        ''' whatever they hold. In the library they set alpha blending, lock toolbars in place,
        ''' delay full menus, draw menu shadows, show the quick customize button, choose the drawing
        ''' style and use themes.
        ''' </summary>
        Public Property AlphaBlendMode As AlphaBlendMode
        Public Property ImageListSmall As ImageList
        Public Property LockToolbars As Boolean
        Public Property ShowFullMenusDelay As Integer
        Public Property ShowMenuShadows As DefaultableBoolean
        Public Property ShowQuickCustomizeButton As Boolean = True
        ''' <summary>
        ''' Ignored: tooltips never include the shortcut, whereas the library adds it when this is
        ''' True.
        ''' </summary>
        Public Property ShowShortcutsInToolTips As Boolean
        Public Property Style As ToolbarStyle
        Public Property SupportThemes As Boolean = True

        Public Property DockWithinContainer As System.Windows.Forms.Control
            Get
                Return mContainer
            End Get
            Set(value As System.Windows.Forms.Control)
                mContainer = value
                If Not mFiltering Then Application.AddMessageFilter(Me)
                mFiltering = True
                RequestBuild()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            mInit += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            mInit -= 1
            RequestBuild()
        End Sub

        ' Makes the popup menu tool of this key the control's right-click menu.
        Public Sub SetContextMenuUltra(control As System.Windows.Forms.Control, popupMenuToolKey As String)
            Dim cms As New ContextMenuStrip
            cms.Items.Add(New ToolStripMenuItem)   ' replaced by the tools when it opens
            AddHandler cms.Opening, Sub(s, e) OpenPopup(Tools(popupMenuToolKey), cms)
            control.ContextMenuStrip = cms
            control.ContextMenu = Nothing   ' a menu of the control's own (Mono's PropertyGrid has one) hides this one
        End Sub

        ' The layout: per toolbar its key, visibility, docked position, row and column; then per
        ' state button and text or combo box tool its key and value (checked state or text).
        Public Sub SaveAsBinary(stream As Stream, saveUserCustomizations As Boolean)
            ' saveUserCustomizations is ignored, and the stream gets only this short layout, not
            ' the library's binary format. Only LoadFromBinary of this stub can read it back.
            Dim w As New BinaryWriter(stream)
            w.Write(Toolbars.mList.Count)
            For Each tb As UltraToolbar In Toolbars
                w.Write(tb.mKey)
                w.Write(tb.Visible)
                w.Write(CInt(tb.DockedPosition))
                w.Write(tb.DockedRow)
                w.Write(tb.DockedColumn)
            Next
            Dim values As List(Of ToolBase) = Tools.mList.Where(Function(t) TypeOf t Is StateButtonTool OrElse TypeOf t Is TextBoxTool).ToList()
            w.Write(values.Count)
            For Each t As ToolBase In values
                w.Write(t.Key)
                w.Write(If(TypeOf t Is TextBoxTool, CType(t, TextBoxTool).Text, CStr(CType(t, StateButtonTool).Checked)))
            Next
            w.Flush()
        End Sub

        ' Reads what SaveAsBinary wrote (bytes after it are left alone). Values go through the
        ' tools' properties, so a changed text raises ToolValueChanged.
        Public Sub LoadFromBinary(stream As Stream)
            ' A stream written by the library's SaveAsBinary is not in this format, and reading
            ' one here fails or gives wrong values.
            Dim r As New BinaryReader(stream)
            For i As Integer = 1 To r.ReadInt32()
                Dim key As String = r.ReadString()
                Dim tb As UltraToolbar = Toolbars.mList.Find(Function(t) String.Equals(t.mKey, key, StringComparison.OrdinalIgnoreCase))
                Dim visible As Boolean = r.ReadBoolean()
                Dim position As DockedPosition = CType(r.ReadInt32(), DockedPosition)
                Dim row As Integer = r.ReadInt32()
                Dim column As Integer = r.ReadInt32()
                If tb Is Nothing Then Continue For
                tb.mVisible = visible
                tb.DockedPosition = position
                tb.DockedRow = row
                tb.DockedColumn = column
            Next
            RequestBuild()
            For i As Integer = 1 To r.ReadInt32()
                Dim t As ToolBase = Tools.Find(r.ReadString())
                Dim value As String = r.ReadString()
                If TypeOf t Is TextBoxTool Then CType(t, TextBoxTool).Text = value
                If TypeOf t Is StateButtonTool Then CType(t, StateButtonTool).Checked = CBool(value)
            Next
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If mFiltering Then Application.RemoveMessageFilter(Me)
            mFiltering = False
            MyBase.Dispose(disposing)
        End Sub

        Friend Sub AddArea(area As UltraToolbarsDockArea)
            mAreas.Add(area)
            RequestBuild()
        End Sub

        ' The strips are (re)built once the designer code is through (EndInit) and on changes.
        Friend Sub RequestBuild()
            If mInit = 0 AndAlso mContainer IsNot Nothing Then Build()
        End Sub

        Private Sub Build()
            For Each a As UltraToolbarsDockArea In mAreas
                For Each s As ToolStrip In a.Controls.OfType(Of ToolStrip)().ToArray()
                    ClearItems(s.Items)
                    a.Controls.Remove(s)
                    s.Dispose()
                Next
            Next
            For Each tb As UltraToolbar In Toolbars
                Dim s As ToolStrip = If(tb.IsMainMenuBar, New MenuBar(), New Bar())
                s.Dock = DockStyle.None
                s.AutoSize = False
                s.GripStyle = ToolStripGripStyle.Hidden
                s.Tag = tb
                s.Visible = tb.Visible
                AddItems(s.Items, tb.Tools, tb.IsMainMenuBar)
                Dim area As UltraToolbarsDockArea = mAreas.Find(Function(a) a.DockedPosition = tb.DockedPosition)
                If area Is Nothing Then
                    area = New UltraToolbarsDockArea With {.DockedPosition = tb.DockedPosition}
                    mAreas.Add(area)
                    mContainer.Controls.Add(area)
                End If
                If Not area.Horizontal Then s.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
                tb.mStrip = s
                area.Controls.Add(s)
            Next
            For Each a As UltraToolbarsDockArea In mAreas
                a.PerformLayout()
            Next
        End Sub

        Private Sub AddItems(items As ToolStripItemCollection, tools As ToolsCollectionBase, inMenu As Boolean)
            For Each inst As ToolBase In tools
                If inst.InstanceProps.IsFirstInGroup AndAlso items.Count > 0 Then items.Add(New ToolStripSeparator)
                AddItem(inst.Root(), inMenu, items)
            Next
        End Sub

        Private Sub ClearItems(items As ToolStripItemCollection)
            For Each item As ToolStripItem In items.Cast(Of ToolStripItem)().ToArray()
                If TypeOf item.Tag Is ToolBase Then CType(item.Tag, ToolBase).mItems.Remove(item)
                If (TypeOf item Is ToolStripMenuItem OrElse TypeOf item Is ToolStripDropDownButton) AndAlso CType(item, ToolStripDropDownItem).HasDropDownItems Then ClearItems(CType(item, ToolStripDropDownItem).DropDownItems)
            Next
            items.Clear()
        End Sub

        Private Sub AddItem(t As ToolBase, inMenu As Boolean, items As ToolStripItemCollection)
            Dim item As ToolStripItem
            If TypeOf t Is PopupMenuTool Then
                Dim dd As ToolStripDropDownItem = If(inMenu, CType(New ToolStripMenuItem(), ToolStripDropDownItem), New ToolStripDropDownButton())
                dd.DropDownItems.Add(New ToolStripMenuItem)   ' replaced by the tools when it opens
                AddHandler dd.DropDownOpening, AddressOf PopupOpening
                item = dd
            ElseIf TypeOf t Is PopupControlContainerTool AndAlso Not inMenu Then
                Dim sb As New ToolStripSplitButton
                sb.DropDown = CType(t, PopupControlContainerTool).DropDown()
                AddHandler sb.ButtonClick, AddressOf ItemClick
                AddHandler sb.DropDownOpening, AddressOf PopupOpening
                item = sb
            ElseIf TypeOf t Is ComboBoxTool Then
                Dim ct As ComboBoxTool = CType(t, ComboBoxTool)
                Dim cb As New ToolStripComboBox
                If ct.ValueList IsNot Nothing Then cb.Items.AddRange(ct.ValueList.ValueListItems.mList.Select(Function(v) v.DisplayText).ToArray())
                cb.DropDownStyle = If(ct.DropDownStyle = DropDownStyle.DropDown, ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList)
                AddHandler cb.SelectedIndexChanged, AddressOf ValueEdited
                AddHandler cb.TextChanged, AddressOf ValueEdited
                item = cb
            ElseIf TypeOf t Is TextBoxTool Then
                item = New ToolStripTextBox
                AddHandler item.TextChanged, AddressOf ValueEdited
            ElseIf TypeOf t Is LabelTool Then
                item = New ToolStripLabel
            Else
                item = If(inMenu, CType(New ToolStripMenuItem(), ToolStripItem), New ToolStripButton())
                AddHandler item.Click, AddressOf ItemClick
            End If
            item.Tag = t
            If t.SharedProps.Width > 0 AndAlso TypeOf item Is ToolStripControlHost Then item.Size = New Size(t.SharedProps.Width, item.Height)
            item.Image = ImageOf(t)
            If Not inMenu AndAlso item.Image IsNot Nothing AndAlso t.SharedProps.DisplayStyle <> ToolDisplayStyle.ImageAndText Then item.DisplayStyle = ToolStripItemDisplayStyle.Image
            AddHandler item.MouseEnter, AddressOf ItemEnter
            AddHandler item.MouseLeave, AddressOf ItemLeave
            t.mItems.Add(item)
            items.Add(item)
            UpdateItem(t, item)
        End Sub

        ' The appearance's Image: an Image, or an index into ImageListSmall. An image without a
        ' visible pixel (art missing here) counts as none, so the tool shows its caption.
        Private Function ImageOf(t As ToolBase) As Image
            Dim img As Object = t.SharedProps.AppearancesSmall.Appearance.Image
            Dim r As Image = Nothing
            If TypeOf img Is Image Then r = CType(img, Image)
            If TypeOf img Is Integer AndAlso ImageListSmall IsNot Nothing AndAlso CInt(img) >= 0 AndAlso CInt(img) < ImageListSmall.Images.Count Then r = ImageListSmall.Images(CInt(img))
            Dim b As Bitmap = TryCast(r, Bitmap)
            If b Is Nothing Then Return r
            Dim clear As Integer = If(ImageListSmall Is Nothing, 0, ImageListSmall.TransparentColor.ToArgb())
            For x As Integer = 0 To b.Width - 1
                For y As Integer = 0 To b.Height - 1
                    If b.GetPixel(x, y).A > 0 AndAlso b.GetPixel(x, y).ToArgb() <> clear Then Return r
                Next
            Next
            Return Nothing
        End Function

        ' Shows the tool's current state on one of its items.
        Friend Sub UpdateItem(t As ToolBase, item As ToolStripItem)
            Dim sp As SharedProps = t.SharedProps
            Dim wasUpdating As Boolean = mUpdating
            mUpdating = True
            ' Shown in menus (Mono measures no ShortcutKeyDisplayString); PreFilterMessage sees the key first.
            If TypeOf item Is ToolStripMenuItem Then CType(item, ToolStripMenuItem).ShortcutKeys = CType(sp.Shortcut, Keys)
            If TypeOf item Is ToolStripComboBox AndAlso CType(item, ToolStripComboBox).DropDownStyle = ComboBoxStyle.DropDownList Then
                CType(item, ToolStripComboBox).SelectedIndex = CType(t, ComboBoxTool).SelectedIndex
            ElseIf TypeOf t Is TextBoxTool Then
                If item.Text <> CType(t, TextBoxTool).Text Then item.Text = CType(t, TextBoxTool).Text
            Else
                item.Text = sp.Caption
            End If
            item.Enabled = sp.Enabled
            item.Available = sp.Visible
            If Not TypeOf item Is ToolStripMenuItem Then item.ToolTipText = If(sp.ToolTipText <> "", sp.ToolTipText, sp.Caption.Replace("&&", ChrW(1)).Replace("&", "").Replace(ChrW(1), "&"))
            If TypeOf t Is StateButtonTool AndAlso TypeOf item Is ToolStripMenuItem Then CType(item, ToolStripMenuItem).Checked = CType(t, StateButtonTool).Checked
            If TypeOf t Is StateButtonTool AndAlso TypeOf item Is ToolStripButton Then CType(item, ToolStripButton).Checked = CType(t, StateButtonTool).Checked
            mUpdating = wasUpdating
        End Sub

        Private Sub ItemClick(sender As Object, e As EventArgs)
            PerformToolClick(CType(CType(sender, ToolStripItem).Tag, ToolBase))
        End Sub

        ' A state button flips first, then ToolClick is raised.
        Private Sub PerformToolClick(t As ToolBase)
            If TypeOf t Is StateButtonTool Then CType(t, StateButtonTool).ClickToggle()
            RaiseEvent ToolClick(Me, New ToolClickEventArgs(t))
        End Sub

        Private Sub ItemEnter(sender As Object, e As EventArgs)
            mActiveItem = CType(sender, ToolStripItem)
            _ActiveTool = CType(mActiveItem.Tag, ToolBase)
            RaiseEvent AfterToolActivate(Me, New ToolEventArgs(_ActiveTool))
        End Sub

        Private Sub ItemLeave(sender As Object, e As EventArgs)
            RaiseEvent AfterToolDeactivate(Me, New ToolEventArgs(CType(CType(sender, ToolStripItem).Tag, ToolBase)))
        End Sub

        ' Text typed or an entry picked in a combo or text box (which becomes the active tool).
        Private Sub ValueEdited(sender As Object, e As EventArgs)
            If mUpdating Then Return
            mActiveItem = CType(sender, ToolStripItem)
            _ActiveTool = CType(mActiveItem.Tag, ToolBase)
            CType(_ActiveTool, TextBoxTool).Text = mActiveItem.Text
        End Sub

        Private Sub PopupOpening(sender As Object, e As EventArgs)
            Dim dd As ToolStripDropDownItem = CType(sender, ToolStripDropDownItem)
            OpenPopup(CType(dd.Tag, ToolBase), dd.DropDown)
        End Sub

        ' Raises BeforeToolDropdown (and a popup menu's BeforeToolActivate), then fills a popup
        ' menu from its tools.
        Private Sub OpenPopup(t As ToolBase, menu As ToolStripDropDown)
            ' Cancel on these arguments is never read, so the drop-down opens anyway, whereas the
            ' library keeps it closed when a handler sets Cancel.
            RaiseEvent BeforeToolDropdown(Me, New BeforeToolDropdownEventArgs(t))
            Dim popup As PopupMenuTool = TryCast(t, PopupMenuTool)
            If popup Is Nothing Then Return
            popup.OnBeforeToolActivate(New CancelableToolEventArgs(popup))
            ClearItems(menu.Items)
            AddItems(menu.Items, popup.Tools, True)
            If menu.Items.Count = 0 Then menu.Items.Add(New ToolStripMenuItem With {.Enabled = False})
            menu.PerformLayout()   ' else Mono keeps a menu filled while opening too narrow
        End Sub

        ' Shortcut keys of the tools, for keys pressed in the form holding the container. Under
        ' Mono without a window manager no window has the focus after a dialog closes, until a
        ' click gives it one: keys then come without a window, and count for that form.
        Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            If m.Msg <> &H100 AndAlso m.Msg <> &H104 Then Return False   ' WM_KEYDOWN, WM_SYSKEYDOWN
            Dim target As System.Windows.Forms.Control = System.Windows.Forms.Control.FromChildHandle(m.HWnd)
            If m.HWnd = IntPtr.Zero AndAlso Form.ActiveForm Is Nothing Then target = mContainer
            If mContainer Is Nothing OrElse target Is Nothing OrElse target.FindForm() IsNot mContainer.FindForm() Then Return False
            Dim keyData As Integer = CInt(m.WParam.ToInt64() And Keys.KeyCode) Or CInt(Control.ModifierKeys)
            ' Alt and a letter of the menu bar open its menu, before a toolbar button of that letter.
            If keyData >= (Keys.Alt Or Keys.A) AndAlso keyData <= (Keys.Alt Or Keys.Z) Then
                For Each tb As UltraToolbar In Toolbars
                    If TypeOf tb.mStrip Is MenuBar AndAlso tb.mStrip.Visible AndAlso CType(tb.mStrip, MenuBar).OpenMenu(ChrW(keyData And &HFF)) Then Return True
                Next
            End If
            Dim t As ToolBase = Tools.mList.Find(Function(x) x.SharedProps.Shortcut <> Shortcut.None AndAlso CInt(x.SharedProps.Shortcut) = keyData AndAlso x.SharedProps.Enabled)
            If t Is Nothing Then Return False
            PerformToolClick(t)
            Return True
        End Function

        Friend Sub OnToolValueChanged(t As ToolBase)
            RaiseEvent ToolValueChanged(Me, New ToolEventArgs(t))
        End Sub

        Friend Sub RootToolRemoved(r As ToolBase)
            For Each tb As UltraToolbar In Toolbars
                tb.Tools.RemoveKey(r.Key)
            Next
            For Each p As PopupMenuTool In Tools.mList.OfType(Of PopupMenuTool)()
                p.Tools.RemoveKey(r.Key)
            Next
            For Each os As OptionSet In OptionSets.mList
                os.Tools.RemoveKey(r.Key)
            Next
            For Each item As ToolStripItem In r.mItems
                If item.Owner IsNot Nothing Then item.Owner.Items.Remove(item)
            Next
            r.mItems.Clear()
        End Sub
    End Class

End Namespace
