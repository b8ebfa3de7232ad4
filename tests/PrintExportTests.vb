Option Strict Off

Imports System.Collections.Generic
Imports System.Data
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Xml
Imports NUnit.Framework
Imports Password_Generator

''' <summary>
''' Printing a password list page by page through DataGridPrinter, and the program's Excel export,
''' which reaches the late-bound "Excel.Application" object. Under Mono, page settings need an installed printer
''' (a CUPS queue), and the grid needs an X display.
''' </summary>
<TestFixture()> _
Public Class PrintExportTests

    Private Shared Function HundredRows() As DataTable
        Dim dTable As New DataTable("MainTable")
        dTable.Columns.Add("Password", GetType(String))
        dTable.Columns.Add("Username", GetType(String))
        For i As Integer = 1 To 100
            dTable.Rows.Add(New String() {"pass" & i, "user" & i})
        Next
        Return dTable
    End Function

    Private Shared Function NewGrid(ByVal dTable As DataTable) As DataGridEx
        ' The grid DoNewDocument makes, with the same table style
        Dim vGrid As New DataGridEx
        vGrid.Font = New Font("Courier New", 9.0!)
        vGrid.DataSource = dTable
        vGrid.TableStyles.Add(New DataGridTableStyle)
        vGrid.TableStyles(0).MappingName = "MainTable"
        For Each vName As String In New String() {"Password", "Username"}
            Dim vColumn As New DataGridTextBoxColumn
            vColumn.MappingName = vName
            vColumn.HeaderText = vName
            vGrid.TableStyles(0).GridColumnStyles.Add(vColumn)
        Next
        Return vGrid
    End Function

    ''' <summary>
    ''' Prints the table into a print preview the way PrintPreview and PrintDocumentPrintPage do,
    ''' and returns RowCount after each page.
    ''' </summary>
    Private Shared Function PrintRowCounts(ByVal vPrinter As DataGridPrinter) As List(Of Integer)
        Dim vRowCounts As New List(Of Integer)
        Dim vDocument As PrintDocument = vPrinter.PrintDocument
        vDocument.PrintController = New PreviewPrintController
        AddHandler vDocument.PrintPage, _
            Sub(sender As Object, e As PrintPageEventArgs)
                Dim vMore As Boolean = vPrinter.DrawDataGrid(e.Graphics)
                vRowCounts.Add(vPrinter.RowCount)
                ' A printer that never runs out of pages would never end the job
                e.HasMorePages = vMore And vRowCounts.Count < 50
                vPrinter.PageNumber += 1
            End Sub
        vDocument.Print()
        Return vRowCounts
    End Function

    Private Shared Function NewPrinter(ByVal vDocument As PrintDocument) As DataGridPrinter
        Assert.IsTrue(vDocument.PrinterSettings.IsValid, "No printer is installed; Mono cannot lay out pages without one")
        Dim vPrinter As New DataGridPrinter
        vPrinter.DataTable = HundredRows()
        vPrinter.DtataGrid = NewGrid(vPrinter.DataTable)
        vPrinter.PrintDocument = vDocument
        vPrinter.PageNumber = 1
        vPrinter.RowCount = 0
        Return vPrinter
    End Function

    <Test()> _
    Public Sub HundredRowsTakeSeveralPagesAndEveryRowIsPrintedOnce()
        Dim vRowCounts As List(Of Integer) = PrintRowCounts(NewPrinter(New PrintDocument))

        Assert.Greater(vRowCounts.Count, 1)
        Assert.Greater(vRowCounts(0), 0)
        For i As Integer = 1 To vRowCounts.Count - 1
            Assert.Greater(vRowCounts(i), vRowCounts(i - 1))
        Next
        Assert.AreEqual(100, vRowCounts(vRowCounts.Count - 1))
    End Sub

    <Test()> _
    Public Sub WiderMarginsLeaveFewerRowsOnAPage()
        Dim vFirstPage As Integer = PrintRowCounts(NewPrinter(New PrintDocument))(0)

        Dim vDocument As New PrintDocument
        vDocument.DefaultPageSettings.Margins = New Margins(100, 100, 300, 300)
        Dim vRowCounts As List(Of Integer) = PrintRowCounts(NewPrinter(vDocument))

        Assert.Less(vRowCounts(0), vFirstPage)
        Assert.AreEqual(100, vRowCounts(vRowCounts.Count - 1))
    End Sub

    <Test()> _
    Public Sub PrintingAfterAPreviewPutsEveryPageOnThePrinterDownToItsNumber()
        ' Mono's print preview leaves its own page collector on the document; the printer set
        ' up again prints to the printer, here into a file.
        Dim vFile As String = Path.Combine(Path.GetTempPath(), "pg2005-print-test.ps")
        File.Delete(vFile)
        Dim vDocument As New PrintDocument
        vDocument.PrintController = New PreviewPrintController
        vDocument.PrinterSettings.PrintToFile = True
        vDocument.PrinterSettings.PrintFileName = vFile
        Dim vPrinter As DataGridPrinter = NewPrinter(vDocument)
        AddHandler vDocument.PrintPage, _
            Sub(sender As Object, e As PrintPageEventArgs)
                e.HasMorePages = vPrinter.DrawDataGrid(e.Graphics)
                vPrinter.PageNumber += 1
            End Sub
        vDocument.Print()

        ' The PostScript names the box of what was drawn on each page, in points from the foot
        ' of the paper: the page number, an inch and a bit above it, has to be in each box.
        Dim vBoxes As MatchCollection = Regex.Matches(File.ReadAllText(vFile), "%%PageBoundingBox: \d+ (\d+)")
        File.Delete(vFile)
        Assert.Greater(vBoxes.Count, 1)
        For Each vBox As Match In vBoxes
            Assert.Less(CInt(vBox.Groups(1).Value), 144)
        Next
    End Sub

    <Test()> _
    Public Sub ExportToExcelWritesTheHeaderAndTheRows()
        ' frmMain's .xls export, which reaches Excel (here its stand-in) by CreateObject
        StartProgram()
        ClickTool("New")
        For i As Integer = 0 To 2
            Main.vPasswordLists(Main.vCurrentDocument).DataTable.Rows.Add(New String() {"pass" & i, "user" & i})
        Next
        Dim vPath As String = Path.Combine(Path.GetTempPath(), "pg2005-export-test.xls")
        ' Without Excel the program says so in a message box; the timer closes it, so the test
        ' fails on the missing file instead of waiting.
        Dim vTimer As New Timer With {.Interval = 500}
        AddHandler vTimer.Tick, Sub()
                                    For Each vDialog As Form In New ArrayList(Application.OpenForms)
                                        If vDialog.Modal Then vDialog.Close()
                                    Next
                                End Sub
        vTimer.Start()
        GetType(frmMain).GetMethod("ExportToExcel", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main.vfrmMain, New Object() {Main.vCurrentDocument, vPath})
        vTimer.Dispose()

        ' Read back as a SpreadsheetML workbook: four rows of two cells
        Dim vXml As New XmlDocument
        vXml.Load(vPath)
        Dim vNames As New XmlNamespaceManager(vXml.NameTable)
        vNames.AddNamespace("ss", "urn:schemas-microsoft-com:office:spreadsheet")
        Dim vRows As XmlNodeList = vXml.SelectNodes("/ss:Workbook/ss:Worksheet/ss:Table/ss:Row", vNames)
        Dim vCells As New List(Of String)
        For Each vRow As XmlNode In vRows
            Dim vTexts As New List(Of String)
            For Each vData As XmlNode In vRow.SelectNodes("ss:Cell/ss:Data", vNames)
                vTexts.Add(vData.InnerText)
            Next
            vCells.Add(String.Join(",", vTexts.ToArray()))
        Next
        File.Delete(vPath)

        Assert.AreEqual(New String() {"Password,Username", "pass0,user0", "pass1,user1", "pass2,user2"}, vCells.ToArray())
    End Sub

    <Test()> _
    Public Sub PageSetupOpenedTwiceKeepsTheMargins()
        ' File > Page Setup in a culture of millimetres, cancelled each time by the timer as a user would
        StartProgram()
        ClickTool("New")
        ClickTool("Generate")
        Dim vKept As Margins = CType(Main.vPrintDocument.DefaultPageSettings.Margins.Clone(), Margins)
        Dim vCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Dim vTimer As New Timer With {.Interval = 500}
        AddHandler vTimer.Tick, Sub()
                                    For Each vDialog As Form In New ArrayList(Application.OpenForms)
                                        If vDialog.Modal Then vDialog.Close()
                                    Next
                                End Sub
        Try
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
            vTimer.Start()
            ClickTool("fPageSetup")
            ClickTool("fPageSetup")
            Assert.AreEqual(vKept, Main.vPrintDocument.DefaultPageSettings.Margins)
        Finally
            vTimer.Dispose()
            Threading.Thread.CurrentThread.CurrentCulture = vCulture
            Main.vPrintDocument.DefaultPageSettings.Margins = vKept
        End Try
    End Sub

End Class
