Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The list grid after rows go away, clicked as a user clicks it.
''' </summary>
<TestFixture()> _
Public Class ListGridTests

    ' A left click on the active list's grid: on row vRow's header, or else on its first cell.
    Private Shared Sub ClickGrid(ByVal vRow As Integer, ByVal vHeader As Boolean)
        Dim vGrid As DataGridEx = CType(Main.vfrmMain.doclist.ActiveDocument.Controls(0), DataGridEx)
        Dim vWindow As IntPtr = vGrid.Handle ' the tests do not show the main window; a click needs the grid's
        Dim vCell As Rectangle = vGrid.GetCellBounds(vRow, 0)
        Dim vArgs As New MouseEventArgs(MouseButtons.Left, 1, If(vHeader, 2, vCell.X + 2), vCell.Y + 2, 0)
        GetType(DataGrid).GetMethod("OnMouseDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(vGrid, New Object() {vArgs})
    End Sub

    Private vQuantity As TextBoxTool
    Private vKept() As Object

    ' New records come selected; the quantity and that option are put back after each test.
    <SetUp()> _
    Public Sub KeepTheQuantityAndSelectNewRecords()
        vQuantity = CType(StartProgram().tmMainToolbars.Tools("Quantity"), TextBoxTool)
        vKept = New Object() {vQuantity.Text, Main.vSelectNewRecords}
        Main.vSelectNewRecords = True
    End Sub

    <TearDown()> _
    Public Sub PutBackTheQuantityAndSelectNewRecords()
        vQuantity.Text = vKept(0)
        Main.vSelectNewRecords = vKept(1)
    End Sub

    ' Generates vCount records into the active list; they come selected.
    Private Sub Generate(ByVal vCount As Integer)
        vQuantity.Text = CStr(vCount)
        ClickTool("Generate")
    End Sub

    <Test()> _
    Public Sub GenerateFewerRowsThenClickACell()
        ClickTool("New")
        ClickTool("imOverwriteAll")
        Generate(50)
        Generate(5)
        ClickGrid(1, False)
        Assert.AreEqual(5, Main.vPasswordLists(Main.vCurrentDocument).DataTable.Rows.Count)
    End Sub

    <Test()> _
    Public Sub DeleteTheLastRowsThenClickARowHeader()
        ClickTool("New")
        Generate(4)
        ClickGrid(0, True)
        ClickTool("eInvertSelection")
        ClickTool("Delete")
        ClickGrid(0, True)
        Assert.AreEqual(1, Main.vPasswordLists(Main.vCurrentDocument).DataTable.Rows.Count)
        Assert.AreEqual(1, CType(Main.vfrmMain.doclist.ActiveDocument.Controls(0), DataGridEx).SelectedRowsCount)
    End Sub

    <Test()> _
    Public Sub CutAfterAnArrowKeyDroppedTheSelectionChangesNothing()
        ' A row header clicked, then Down: the grid drops the selection, Cut stays enabled
        ClickTool("New")
        Generate(4)
        ClickGrid(0, True)
        Dim vGrid As DataGridEx = CType(Main.vfrmMain.doclist.ActiveDocument.Controls(0), DataGridEx)
        GetType(DataGrid).GetMethod("ProcessGridKey", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(vGrid, New Object() {New KeyEventArgs(Keys.Down)})
        Assert.AreEqual(0, vGrid.SelectedRowsCount)
        Dim vSteps As Integer = Main.vPasswordLists(Main.vCurrentDocument).UndoActions.Count
        ClickTool("Cut")
        Assert.AreEqual(4, Main.vPasswordLists(Main.vCurrentDocument).DataTable.Rows.Count)
        Assert.AreEqual(vSteps, Main.vPasswordLists(Main.vCurrentDocument).UndoActions.Count)
    End Sub

End Class
