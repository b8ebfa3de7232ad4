''' <summary>
''' Shown at every start: tells the trial edition's limits, offers the order page, then continues.
''' </summary>
Partial Public Class frmTrial
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub btnOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrder.Click
        vfrmMain.DoOrder()
    End Sub

End Class
