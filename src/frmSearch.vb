''' <summary>
''' Edit > Search and Replace: finds text in the passwords, usernames or both of the active list and
''' replaces it. The form is made once (Sub Main) and shown modeless; closing it only hides it.
''' Where, direction and case follow vSearchWhere, vSearchDir and vSearchMatchCase.
''' </summary>
Partial Public Class frmSearch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row of the last match, so the next search starts past it (-1: none yet).
    ''' </summary>
    Private vLastFound As Integer = -1

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region " Search over a list "

    ''' <summary>
    ''' The columns vSearchWhere names.
    ''' </summary>
    Private Shared Function SearchColumns() As String()
        Select Case vSearchWhere
            Case "Passwords" : Return New String() {"Password"}
            Case "Usernames" : Return New String() {"Username"}
            Case Else : Return New String() {"Password", "Username"}
        End Select
    End Function

    Private Shared Function CompareMode() As CompareMethod
        If vSearchMatchCase Then Return CompareMethod.Binary
        Return CompareMethod.Text
    End Function

    ''' <summary>
    ''' The first searched column of the row that holds vText, or "" when none does.
    ''' </summary>
    Public Shared Function MatchColumn(ByVal vRow As DataRow, ByVal vText As String) As String
        For Each vColumn As String In SearchColumns()
            If InStr(vRow(vColumn).ToString(), vText, CompareMode()) > 0 Then Return vColumn
        Next
        Return ""
    End Function

    ''' <summary>
    ''' The first row from vStart on, going the way vSearchDir says, that holds vText; -1 when none does.
    ''' </summary>
    Public Shared Function FindRow(ByVal vTable As DataTable, ByVal vStart As Integer, ByVal vText As String) As Integer
        Dim vStep As Integer = 1
        If vSearchDir = "Up" Then vStep = -1
        Dim i As Integer = vStart
        Do While i >= 0 And i < vTable.Rows.Count
            If MatchColumn(vTable.Rows(i), vText) <> "" Then Return i
            i += vStep
        Loop
        Return -1
    End Function

    ''' <summary>
    ''' Replaces vText by vNewText in the searched columns of the row; True when something changed.
    ''' </summary>
    Public Shared Function ReplaceInRow(ByVal vRow As DataRow, ByVal vText As String, ByVal vNewText As String) As Boolean
        Dim vChanged As Boolean = False
        For Each vColumn As String In SearchColumns()
            Dim vValue As String = vRow(vColumn).ToString()
            If InStr(vValue, vText, CompareMode()) > 0 Then
                vRow(vColumn) = Replace(vValue, vText, vNewText, 1, -1, CompareMode())
                vChanged = True
            End If
        Next
        Return vChanged
    End Function

    ''' <summary>
    ''' Replaces in every record of the active list, as one undo step; returns the number of
    ''' records changed.
    ''' </summary>
    Public Shared Function ReplaceAll(ByVal vText As String, ByVal vNewText As String) As Integer
        Return ReplaceIn(vPasswordLists(vCurrentDocument).DataTable.Rows, vText, vNewText)
    End Function

    ''' <summary>
    ''' Replaces in the given records of the active list, as one undo step; returns the number of
    ''' records changed.
    ''' </summary>
    Private Shared Function ReplaceIn(ByVal vRows As IEnumerable, ByVal vText As String, ByVal vNewText As String) As Integer
        Dim vCount As Integer = 0
        WatchEdits(False)
        Try
            For Each vRow As DataRow In vRows
                If ReplaceInRow(vRow, vText, vNewText) Then vCount += 1
            Next
        Finally
            WatchEdits(True)
        End Try
        If vCount > 0 Then RecordReplace(vCount)
        Return vCount
    End Function

    ''' <summary>
    ''' One undo step holding the list after the change, as the other edits record it.
    ''' </summary>
    Private Shared Sub RecordReplace(ByVal vCount As Integer)
        vPasswordLists(vCurrentDocument).DataTable.AcceptChanges()
        Dim vTitle As String = "Replace " & vCount & " records"
        If vCount = 1 Then vTitle = "Replace 1 record"
        UndoRedo.AddAction(vCurrentDocument, vTitle, UndoAction.ActionType.LargeChange, vPasswordLists(vCurrentDocument).DataTable.Copy)
    End Sub

#End Region

#Region " Form "

    Private Sub frmSearch_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        ' Owned by the main window, so it stays above it.
        If Me.Owner Is Nothing Then Me.Owner = vfrmMain
        rbPasswords.Checked = (vSearchWhere = "Passwords")
        rbUsernames.Checked = (vSearchWhere = "Usernames")
        rbBoth.Checked = (vSearchWhere <> "Passwords" And vSearchWhere <> "Usernames")
        rbUp.Checked = (vSearchDir = "Up")
        rbDown.Checked = (vSearchDir <> "Up")
        chkMatchCase.Checked = vSearchMatchCase
        vLastFound = -1
        txtFind.Select()
    End Sub

    Private Sub frmSearch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The user closing the form hides it for the next use.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    Private Sub Where_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbPasswords.CheckedChanged, rbUsernames.CheckedChanged, rbBoth.CheckedChanged
        If rbPasswords.Checked Then vSearchWhere = "Passwords"
        If rbUsernames.Checked Then vSearchWhere = "Usernames"
        If rbBoth.Checked Then vSearchWhere = "Both"
    End Sub

    Private Sub Direction_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbUp.CheckedChanged, rbDown.CheckedChanged
        If rbUp.Checked Then vSearchDir = "Up"
        If rbDown.Checked Then vSearchDir = "Down"
    End Sub

    Private Sub chkMatchCase_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMatchCase.CheckedChanged
        vSearchMatchCase = chkMatchCase.Checked
    End Sub

    Private Sub txtFind_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFind.TextChanged
        vLastFound = -1
    End Sub

    Private Sub btnFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindNext.Click
        If CanSearch() Then FindNext()
    End Sub

    Private Sub btnReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplace.Click
        If Not CanSearch() Then Exit Sub
        Dim vTable As DataTable = vPasswordLists(vCurrentDocument).DataTable
        ' The match found last is replaced while it is still the current row; then the next one is found.
        If vLastFound > -1 And vLastFound < vTable.Rows.Count And ActiveGrid().CurrentRowIndex = vLastFound Then
            ReplaceIn(New DataRow() {vTable.Rows(vLastFound)}, txtFind.Text, txtReplace.Text)
        End If
        FindNext()
    End Sub

    Private Sub btnReplaceAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplaceAll.Click
        If Not CanSearch() Then Exit Sub
        Dim vCount As Integer = ReplaceAll(txtFind.Text, txtReplace.Text)
        If vCount = 0 Then
            NotFound()
        Else
            MsgBox("Replaced in " & vCount & " record(s).", MsgBoxStyle.Information, Me.Text)
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' The grid of the active list, or Nothing when no list is open.
    ''' </summary>
    Private Function ActiveGrid() As DataGridEx
        If vfrmMain.doclist.ActiveDocument Is Nothing Then Return Nothing
        Return CType(vfrmMain.doclist.ActiveDocument.Controls(0), DataGridEx)
    End Function

    Private Function CanSearch() As Boolean
        If ActiveGrid() Is Nothing Then
            MsgBox("There is no open password list to search.", MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End If
        If txtFind.Text = "" Then
            MsgBox("Type the text to find.", MsgBoxStyle.Exclamation, Me.Text)
            txtFind.Select()
            Return False
        End If
        Return True
    End Function

    Private Sub NotFound()
        MsgBox("""" & txtFind.Text & """ was not found.", MsgBoxStyle.Information, Me.Text)
    End Sub

    ''' <summary>
    ''' Selects the next match in the grid and scrolls to it.
    ''' </summary>
    Private Sub FindNext()
        Dim vGrid As DataGridEx = ActiveGrid()
        Dim vTable As DataTable = vPasswordLists(vCurrentDocument).DataTable
        Dim vStart As Integer = vGrid.CurrentRowIndex
        If vStart = vLastFound Then
            If vSearchDir = "Up" Then vStart -= 1 Else vStart += 1
        End If
        Dim vRow As Integer = FindRow(vTable, vStart, txtFind.Text)
        If vRow = -1 Then
            NotFound()
            Exit Sub
        End If
        For i As Integer = 0 To vTable.Rows.Count - 1
            If vGrid.IsSelected(i) Then vGrid.UnSelect(i)
        Next
        vGrid.CurrentCell = New DataGridCell(vRow, vTable.Columns(MatchColumn(vTable.Rows(vRow), txtFind.Text)).Ordinal)
        vGrid.ScrollToRow(vRow)
        vGrid.Select(vRow)
        ' As after a row-header click, so the program's selection commands see the row.
        vGrid.vRowHeaderClick = True
        vLastFound = vRow
    End Sub

    ''' <summary>
    ''' frmMain records an "Edit" undo step for a cell changed after a click in the grid; a
    ''' replacement records its own single step, so that handler is off while it writes.
    ''' </summary>
    Private Shared Sub WatchEdits(ByVal vOn As Boolean)
        If vOn Then
            AddHandler vPasswordLists(vCurrentDocument).DataTable.ColumnChanged, AddressOf vfrmMain.DataTableColumnChanged
        Else
            RemoveHandler vPasswordLists(vCurrentDocument).DataTable.ColumnChanged, AddressOf vfrmMain.DataTableColumnChanged
        End If
    End Sub

#End Region

End Class
