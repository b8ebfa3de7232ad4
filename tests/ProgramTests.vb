''' <summary>
''' The main window's jobs, run through the program's own code as a user starts them.
''' </summary>
<TestFixture()> _
Public Class ProgramTests

    <Test()> _
    Public Sub NewListThenGenerateFillsItAndUndoEmptiesIt()
        StartProgram()
        ClickTool("New")
        Dim vList As DataTable = Main.vPasswordLists(Main.vCurrentDocument).DataTable
        ClickTool("Generate")
        Assert.AreEqual(Main.vPasswordsQuantity, vList.Rows.Count)
        StringAssert.IsMatch("^[a-fA-F0-3]{8}$", CStr(vList.Rows(0)("Password")))
        ClickTool("DoUndo")
        Assert.AreEqual(0, vList.Rows.Count)
    End Sub

End Class
