''' <summary>
''' Help > About: the program's name, version and edition.
''' </summary>
Partial Public Class frmAbout
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        lblVersion.Text = "Version " & Application.ProductVersion
    End Sub

End Class
