Imports System.Collections.Generic
Imports System.Data
Imports NUnit.Framework
Imports Password_Generator

''' <summary>
''' Undo and redo on a password list in Main.vPasswordLists, without the main window: the undo
''' steps are recorded with UndoRedo.AddAction the way the editing routines record them.
''' </summary>
<TestFixture()> _
Public Class UndoRedoTests

    Private vDoc As Integer
    Private vList As PasswordList

    Private Shared Function NewTable() As DataTable
        ' The same table NewDocument makes
        Dim dTable As New DataTable("MainTable")
        dTable.Columns.Add("Password", GetType(String))
        dTable.Columns.Add("Username", GetType(String))
        Return dTable
    End Function

    Private Function Passwords() As String
        Dim vText As String = ""
        For Each vRow As DataRow In vList.DataTable.Rows
            vText &= CStr(vRow("Password")) & " "
        Next
        Return vText.Trim()
    End Function

    <SetUp()> _
    Public Sub NewDocumentWithThreeSteps()
        ' A document as DoNewDocument sets it up, then three generations of one password each
        If Main.vPasswordLists Is Nothing Then Main.vPasswordLists = New PasswordLists
        Dim dTable As DataTable = NewTable()
        vList = New PasswordList()
        vList.DataTable = dTable.Copy()
        vList.UndoActions = New UndoActions(dTable.Copy())
        vList.DocumentSavedUndoPosition = 0
        vDoc = Main.vPasswordLists.Add(vList)
        Main.vCurrentDocument = vDoc

        For Each vPassword As String In New String() {"aaa", "bbb", "ccc"}
            vList.DataTable.Rows.Add(New String() {vPassword, ""})
            UndoRedo.AddAction(vDoc, "Generate 1 password", UndoAction.ActionType.LargeChange, vList.DataTable.Copy)
        Next
    End Sub

    <Test()> _
    Public Sub CountsBeyondTheHistoryStopAtItsEnds()
        UndoRedo.Undo(vDoc, 10)
        Assert.AreEqual(0, vList.UndoActions.Position)
        Assert.AreEqual("", Passwords())

        UndoRedo.Redo(vDoc, 10)
        Assert.AreEqual(3, vList.UndoActions.Position)
        Assert.AreEqual("aaa bbb ccc", Passwords())
    End Sub

    <Test()> _
    Public Sub TheListKeepsItsTableAndEditsDoNotChangeTheHistory()
        Dim vTable As DataTable = vList.DataTable
        Dim vColumnChanges As Integer = 0
        AddHandler vTable.ColumnChanged, Sub(sender As Object, e As DataColumnChangeEventArgs) vColumnChanges += 1

        UndoRedo.Undo(vDoc, 1)
        ' Same object (the grid and the ColumnChanged handler stay attached), and putting the
        ' rows back is no edit
        Assert.AreSame(vTable, vList.DataTable)
        Assert.AreEqual(0, vColumnChanges)

        ' An edit after the undo must not reach the stored step
        vList.DataTable.Rows(0)("Password") = "zzz"
        UndoRedo.Undo(vDoc, 1)
        UndoRedo.Redo(vDoc, 1)
        Assert.AreEqual("aaa bbb", Passwords())
    End Sub

    <Test()> _
    Public Sub ModifiedFollowsTheSavedPosition()
        ' Saved at position 3, as DoSave records it
        vList.DocumentSavedUndoPosition = vList.UndoActions.Position
        UndoRedo.DocumentModifiedState(vDoc)
        Assert.IsFalse(vList.Modified)

        Dim vStates As New List(Of Boolean)
        AddHandler vList.ModifiedChanged, Sub(vState As Boolean) vStates.Add(vState)

        UndoRedo.Undo(vDoc, 1)
        Assert.IsTrue(vList.Modified)
        UndoRedo.Redo(vDoc, 1)
        Assert.IsFalse(vList.Modified)
        ' The title and the Save tool follow the ModifiedChanged event
        Assert.AreEqual(New Boolean() {True, False}, vStates.ToArray())
    End Sub

End Class
