''' <summary>
''' Interface helpers called from the main window's handlers.
''' </summary>
Module GUIFunctions

    ''' <summary>
    ''' Writes each row the engine adds to its Output table into the Output pane.
    ''' </summary>
    Public Sub OutputRowChanged(ByVal sender As Object, ByVal e As DataRowChangeEventArgs)
        If e.Action <> DataRowAction.Add Then Exit Sub
        Dim vItem As ListViewItem = vfrmMain.lOutput.Items.Add(CStr(e.Row(0)))
        vItem.SubItems.Add(CStr(e.Row(1)))
        vItem.EnsureVisible()
    End Sub

    Public Sub ChangeProductEdition()
        vfrmMain.OpenAddress("http://www.vendor.example/Products/PasswordGenerator/editions.aspx")
    End Sub

End Module
