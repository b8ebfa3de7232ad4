Option Strict Off

Imports System.Collections.Generic
Imports System.Data
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.IO
Imports System.Xml
Imports NUnit.Framework
Imports Password_Generator

''' <summary>
''' Printing a password list page by page through the program's own printing path, and its Excel export,
''' which reaches the late-bound "Excel.Application" object. Under Mono, page settings need an installed printer
''' (a CUPS queue), and the grid needs an X display.
''' </summary>
<TestFixture()> _
Public Class PrintExportTests

    <Test()> _
    Public Sub PrintingAListPutsAllItsRowsOnSeveralPages()
        ' The program's own printing path: the printer set up as Print and Print Preview set it
        ' up, the pages drawn by the program's PrintPage handler into a preview.
        Dim f As frmMain = StartProgram()
        Assert.IsTrue(Main.vPrintDocument.PrinterSettings.IsValid, "No printer is installed; Mono cannot lay out pages without one")
        Dim vQuantity As Infragistics.Win.UltraWinToolbars.TextBoxTool = f.tmMainToolbars.Tools("Quantity")
        Dim vKeptQuantity As String = vQuantity.Text
        Dim vRowsBeforeEachNextPage As New List(Of Integer)
        Dim vPage As PrintPageEventHandler = Sub(sender As Object, e As PrintPageEventArgs)
                                                  If e.HasMorePages Then vRowsBeforeEachNextPage.Add(Main.vDataGridPrinter.RowCount)
                                              End Sub
        AddHandler Main.vPrintDocument.PrintPage, vPage
        Try
            vQuantity.Text = "100"
            ClickTool("New")
            ClickTool("Generate")
            GetType(frmMain).GetMethod("SetUpGridPrinter", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, New Object() {False})
            Dim vPreview As New PreviewPrintController
            Main.vPrintDocument.PrintController = vPreview
            Main.vPrintDocument.Print()

            Dim vPages As Integer = vPreview.GetPreviewPageInfo().Length
            Assert.Greater(vPages, 1)
            Assert.AreEqual(vPages - 1, vRowsBeforeEachNextPage.Count)
            ' The last page had room for the rows left, and the job ended with the counters reset
            Dim vRowsLeft As Integer = 100 - vRowsBeforeEachNextPage(vPages - 2)
            Assert.That(vRowsLeft, [Is].InRange(1, vRowsBeforeEachNextPage(0)))
            Assert.AreEqual(0, Main.vDataGridPrinter.RowCount)
        Finally
            RemoveHandler Main.vPrintDocument.PrintPage, vPage
            vQuantity.Text = vKeptQuantity
        End Try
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
        ' Without Excel the program says so in a message box; it is closed, so the test fails on
        ' the missing file instead of waiting.
        Dim vExport As Reflection.MethodInfo = GetType(frmMain).GetMethod("ExportToExcel", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Using New DialogCloser
            vExport.Invoke(Main.vfrmMain, New Object() {Main.vCurrentDocument, vPath})
        End Using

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

        ' A file that cannot be written: the message, and the culture of before
        Dim vCulture As Globalization.CultureInfo = Application.CurrentCulture   ' Mono keeps it apart from the thread's
        Dim vDialogs As New DialogCloser
        Try
            Application.CurrentCulture = New Globalization.CultureInfo("de-DE")
            Threading.Thread.CurrentThread.CurrentCulture = Application.CurrentCulture
            vExport.Invoke(Main.vfrmMain, New Object() {Main.vCurrentDocument, Path.Combine(Path.GetTempPath(), "pg2005-no-folder", "x.xls")})
            Assert.AreEqual("de-DE", Threading.Thread.CurrentThread.CurrentCulture.Name)
            Assert.AreEqual(1, vDialogs.Closed)
        Finally
            vDialogs.Dispose()
            Application.CurrentCulture = vCulture
            Threading.Thread.CurrentThread.CurrentCulture = vCulture
        End Try
    End Sub

    <Test()> _
    Public Sub ExportToCsvQuotesTheValuesThatHoldCommasQuotesOrLineBreaks()
        ' File > Export with a .csv name typed in the dialog, after two cells were edited
        StartProgram()
        ClickTool("New")
        ClickTool("Generate")
        Dim vList As DataTable = Main.vPasswordLists(Main.vCurrentDocument).DataTable
        vList.Rows(0).ItemArray = New String() {"a,b", "say ""hi"""}
        vList.Rows(1).ItemArray = New String() {"two" & vbCrLf & "lines", "plain"}
        Dim vPath As String = Path.Combine(Path.GetTempPath(), "pg2005-export-test.csv")
        Using New DialogCloser(vPath)
            ClickTool("fExport")
        End Using
        Dim vText As String = File.ReadAllText(vPath)
        File.Delete(vPath)

        StringAssert.StartsWith("""a,b"",""say """"hi""""""" & vbCrLf & """two" & vbCrLf & "lines"",plain" & vbCrLf, vText)
    End Sub

    <Test()> _
    Public Sub PageSetupOpenedTwiceKeepsTheMargins()
        ' File > Page Setup in a culture of millimetres, cancelled each time as a user would
        StartProgram()
        ClickTool("New")
        ClickTool("Generate")
        Dim vKept As Margins = CType(Main.vPrintDocument.DefaultPageSettings.Margins.Clone(), Margins)
        Dim vCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Dim vDialogs As New DialogCloser
        Try
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
            ClickTool("fPageSetup")
            ClickTool("fPageSetup")
            Assert.AreEqual(vKept, Main.vPrintDocument.DefaultPageSettings.Margins)
        Finally
            vDialogs.Dispose()
            Threading.Thread.CurrentThread.CurrentCulture = vCulture
            Main.vPrintDocument.DefaultPageSettings.Margins = vKept
        End Try
    End Sub

End Class
