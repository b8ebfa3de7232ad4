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

    ''' <summary>
    ''' frmMain_Closing ends with Application.Exit, which under Mono raises Closing again for this
    ''' form; .NET does not enter it a second time, and neither does this.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        If vInClosing Then Exit Sub
        vInClosing = True
        MyBase.OnClosing(e)
        vInClosing = False
    End Sub

    ''' <summary>
    ''' Shows start-up progress in the status bar's first panel.
    ''' </summary>
    Private Sub SetSpStatus(ByVal vText As String)
        StatusBar.Panels(0).Text = vText
        StatusBar.Update()
    End Sub

    Public Sub DoOrder()
        Process.Start("http://www.vendor.example/Products/PasswordGenerator/order.aspx")
    End Sub

End Class
