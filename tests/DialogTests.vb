Imports NUnit.Framework

' The search and replace over a list and the options kept in the registry.
<TestFixture>
Public Class DialogTests

    ' A list of three records as the active document, with its undo history.
    Private Shared Function NewList() As DataTable
        Dim vTable As New DataTable("MainTable")
        vTable.Columns.Add("Password", GetType(String))
        vTable.Columns.Add("Username", GetType(String))
        vTable.Rows.Add("abAB", "xab")
        vTable.Rows.Add("cdef", "AB")
        vTable.Rows.Add("ab12", "none")
        vTable.AcceptChanges()
        Main.vPasswordLists = New PasswordLists
        Main.vPasswordLists.Add(New PasswordList With {.DataTable = vTable, .UndoActions = New UndoActions(vTable.Copy())})
        Main.vCurrentDocument = 0
        Return vTable
    End Function

    <Test>
    Public Sub ReplaceAllIsOneUndoStep()
        Dim vTable As DataTable = NewList()
        Dim vActions As UndoActions = Main.vPasswordLists(0).UndoActions

        ' Passwords and usernames, match case: "AB" is left alone; record 0 counts once.
        Main.vSearchWhere = "Both"
        Main.vSearchMatchCase = True
        Assert.AreEqual(2, frmSearch.ReplaceAll("ab", "Z"))
        Assert.AreEqual("ZAB", vTable.Rows(0)("Password"))
        Assert.AreEqual("xZ", vTable.Rows(0)("Username"))
        Assert.AreEqual("AB", vTable.Rows(1)("Username"))
        Assert.AreEqual("Z12", vTable.Rows(2)("Password"))
        Assert.AreEqual(1, vActions.Count)
        Assert.AreEqual("Replace 2 records", vActions(0).Title)
        Assert.AreEqual("ZAB", vActions(0).DataTable.Rows(0)("Password"))

        ' Usernames only, any case.
        Main.vSearchWhere = "Usernames"
        Main.vSearchMatchCase = False
        Assert.AreEqual(1, frmSearch.ReplaceAll("ab", "-"))
        Assert.AreEqual("-", vTable.Rows(1)("Username"))
        Assert.AreEqual("ZAB", vTable.Rows(0)("Password"))
        Assert.AreEqual(2, vActions.Count)
        Assert.AreEqual("Replace 1 record", vActions(1).Title)

        ' Nothing found: no change and no undo step.
        Assert.AreEqual(0, frmSearch.ReplaceAll("qq", "x"))
        Assert.AreEqual(2, vActions.Count)

        ' Find goes the way vSearchDir says from the row given.
        Main.vSearchWhere = "Passwords"
        Main.vSearchDir = "Up"
        Assert.AreEqual(0, frmSearch.FindRow(vTable, 1, "zab"))
        Main.vSearchDir = "Down"
        Assert.AreEqual(2, frmSearch.FindRow(vTable, 1, "z"))
        Assert.AreEqual(-1, frmSearch.FindRow(vTable, 1, "zab"))
    End Sub

    <Test>
    Public Sub OptionsComeBackFromTheRegistry()
        ' The program's settings key is put back as it was afterwards (a key is held open only
        ' briefly: Mono's registry drops a key that another handle to it closes).
        Dim vKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(frmOptions.SettingsKey)
        Dim vSaved As New Dictionary(Of String, Object)
        For Each vName As String In vKey.GetValueNames()
            vSaved(vName) = vKey.GetValue(vName)
        Next
        vKey.Close()
        Try
            SaveAndLoad()
        Finally
            vKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(frmOptions.SettingsKey)
            For Each vName As String In vKey.GetValueNames()
                If vSaved.ContainsKey(vName) Then vKey.SetValue(vName, vSaved(vName)) Else vKey.DeleteValue(vName)
            Next
            vKey.Close()
        End Try
    End Sub

    Private Sub SaveAndLoad()
        Main.vUnsavedWarning = False
        Main.vCopyToClipboard = True
        Main.vNotifyTime = 9
        Main.vMRUsCount = 3
        Main.vRenderStyle = Main.RenderStyle.VisualStudio2005
        Using vForm As New frmOptions
            ' What the dialog shows, then what OK sets before it saves.
            vForm.ShowValues()
            Main.vUnsavedWarning = True
            Main.vCopyToClipboard = False
            Main.vNotifyTime = 5
            Main.vMRUsCount = 5
            Main.vRenderStyle = Main.RenderStyle.Office2003
            vForm.ApplyValues()
        End Using
        frmOptions.SaveOptions()

        Main.vUnsavedWarning = True
        Main.vCopyToClipboard = False
        Main.vNotifyTime = 5
        Main.vMRUsCount = 5
        Main.vRenderStyle = Main.RenderStyle.Office2003
        frmOptions.LoadOptions()

        Assert.IsFalse(Main.vUnsavedWarning)
        Assert.IsTrue(Main.vCopyToClipboard)
        Assert.AreEqual(9, Main.vNotifyTime)
        Assert.AreEqual(3, Main.vMRUsCount)
        Assert.AreEqual(Main.RenderStyle.VisualStudio2005, Main.vRenderStyle)
    End Sub

End Class
