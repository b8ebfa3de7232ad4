Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' Starts the program as Sub Main does, without its message loop, and clicks its tools as a user
''' does: through the toolbar and menu items of the toolbar stand-in.
''' </summary>
Module ProgramStart

    Public Function StartProgram() As frmMain
        If Main.vfrmMain IsNot Nothing Then Return Main.vfrmMain
        Main.vEngine = New DPGEngine.Engine
        Main.vPasswordLists = New PasswordLists
        Main.vUndoList = New UndoRedoList(True)
        Main.vRedoList = New UndoRedoList(False)
        Main.vPrintDocument = New System.Drawing.Printing.PrintDocument
        Main.vDataGridPrinter = New DataGridPrinter
        IO.Directory.CreateDirectory(IO.Path.Combine(Application.LocalUserAppDataPath, "Settings"))
        Main.vfrmOptions = New frmOptions
        Main.vfrmSearch = New frmSearch
        Main.vfrmAbout = New frmAbout
        Main.vfrmStartUp = New frmStartUp
        Main.vfrmTrial = New frmTrial
        Main.vfrmMain = New frmMain
        Main.vfrmMain.Initialize()
        Return Main.vfrmMain
    End Function

    ''' <summary>
    ''' Clicks the first item, on a toolbar or in a menu of the form, that shows the tool of this key.
    ''' </summary>
    Public Sub ClickTool(ByVal vKey As String)
        Dim vItem As ToolStripItem = FindItem(StartProgram(), vKey)
        Assert.IsNotNull(vItem, "no item shows the tool " & vKey)
        Assert.IsTrue(vItem.Enabled, "the tool " & vKey & " is disabled")
        vItem.PerformClick()
    End Sub

    Private Function FindItem(ByVal vParent As Control, ByVal vKey As String) As ToolStripItem
        For Each vControl As Control In vParent.Controls
            Dim vItem As ToolStripItem = Nothing
            If TypeOf vControl Is ToolStrip Then vItem = FindItem(CType(vControl, ToolStrip).Items, vKey)
            If vItem Is Nothing Then vItem = FindItem(vControl, vKey)
            If vItem IsNot Nothing Then Return vItem
        Next
        Return Nothing
    End Function

    Private Function FindItem(ByVal vItems As ToolStripItemCollection, ByVal vKey As String) As ToolStripItem
        For Each vItem As ToolStripItem In vItems
            If TypeOf vItem.Tag Is ToolBase AndAlso String.Compare(CType(vItem.Tag, ToolBase).Key, vKey, True) = 0 Then Return vItem
            If TypeOf vItem Is ToolStripMenuItem AndAlso TypeOf vItem.Tag Is PopupMenuTool Then
                ' A menu gets its items when it opens.
                Dim vMenu As ToolStripMenuItem = CType(vItem, ToolStripMenuItem)
                vMenu.ShowDropDown()
                vMenu.HideDropDown()
                Dim vFound As ToolStripItem = FindItem(vMenu.DropDownItems, vKey)
                If vFound IsNot Nothing Then Return vFound
            End If
        Next
        Return Nothing
    End Function

End Module

''' <summary>
''' Closes each modal dialog the program shows while it runs, as the user would, and counts them.
''' Given a path, it first types it into the file name box of the program's file dialog (Mono's)
''' and presses Save.
''' </summary>
Public Class DialogCloser : Inherits Timer

    Public Closed As Integer

    Public Sub New(Optional ByVal vPath As String = Nothing)
        Interval = 200
        AddHandler Tick, Sub()
                             For Each vDialog As Form In New ArrayList(Application.OpenForms)
                                 If vDialog.Modal Then
                                     Closed += 1
                                     If vPath Is Nothing Then
                                         vDialog.Close()
                                     Else
                                         vDialog.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = vPath
                                         vPath = Nothing
                                         vDialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
                                     End If
                                 End If
                             Next
                         End Sub
        Start()
    End Sub

End Class
