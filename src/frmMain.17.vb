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
