Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        vMasksDataTable = New DataTable
        vUMasksDataTable = New DataTable
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Under Mono a form whose client area is all covered by its child windows gets no Paint of
    ''' its own, so this asks for one: frmMain_Paint holds the first-show steps.
    ''' </summary>
    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Invalidate()
    End Sub

    Private vInClosing As Boolean
    Private vInWmClose As Boolean

    ''' <summary>
    ''' Marks the handling of WM_CLOSE (the close box, Alt+F4, Close()), the one message that
    ''' raises Closing in .NET.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If m.Msg <> &H10 Then
            MyBase.WndProc(m)
            Exit Sub
        End If
        vInWmClose = True
        Try
            MyBase.WndProc(m)
        Finally
            vInWmClose = False
        End Try
    End Sub

    ''' <summary>
    ''' In .NET, Application.Exit raises FormClosing but not Closing. Mono's raises Closing too, so
    ''' DoExit (File > Exit) would run frmMain_Closing and ask the order question a second time,
    ''' and frmMain_Closing, which ends with Application.Exit, would enter itself again. Closing
    ''' is let through only for WM_CLOSE, once.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        If vInClosing Or Not vInWmClose Then Exit Sub
        vInClosing = True
        MyBase.OnClosing(e)
        vInClosing = False
    End Sub

    ''' <summary>
    ''' Shows start-up progress in the status bar's first panel.
    ''' </summary>
    Private Sub SetStartupStatus(ByVal vText As String)
        StatusBar.Panels(0).Text = vText
        StatusBar.Update()
    End Sub

    ''' <summary>
    ''' Resets the grid's selected property to its default. Mono's grid resets no property shown as
    ''' an expandable object (a range, a character group): it takes one whose text cannot be typed
    ''' for read-only. Such a property is then reset here through its descriptor, as .NET's grid
    ''' does; after .NET's own reset there is nothing left to reset.
    ''' </summary>
    Private Sub ResetSelectedProperty(ByVal vGrid As PropertyGrid)
        Dim vItem As GridItem = vGrid.SelectedGridItem
        vGrid.ResetSelectedProperty()
        If vItem Is Nothing OrElse vItem.PropertyDescriptor Is Nothing Then Exit Sub
        Dim vOwner As Object = If(vItem.Parent.GridItemType = GridItemType.Property, vItem.Parent.Value, vGrid.SelectedObject)
        If vItem.PropertyDescriptor.IsReadOnly OrElse Not vItem.PropertyDescriptor.CanResetValue(vOwner) Then Exit Sub
        vItem.PropertyDescriptor.ResetValue(vOwner)
        vGrid.Invalidate(True)
        ' Mono shows the selected row's new text only once the selection moves.
        vGrid.SelectedGridItem = vItem.Parent
        vGrid.SelectedGridItem = vItem
    End Sub

    Public Sub DoOrder()
        OpenAddress("http://www.vendor.example/Products/PasswordGenerator/order.aspx")
    End Sub

End Class
