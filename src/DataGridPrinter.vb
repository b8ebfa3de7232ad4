Imports System.Drawing.Printing

''' <summary>
''' Prints a password list page by page. Each DrawDataGrid call draws one page of DataTable,
''' inside the margins of PrintDocument's default page settings: the column titles of the grid,
''' the rows from RowCount on in the grid's font, and the page number at the bottom.
''' </summary>
Public Class DataGridPrinter

    ' The grid the list is shown in; its column titles and font are used for printing
    Private _DataGrid As DataGrid
    Public Property DataGrid() As DataGrid
        Get
            Return Me._DataGrid
        End Get
        Set(ByVal value As DataGrid)
            Me._DataGrid = value
        End Set
    End Property

    Private _PrintDocument As PrintDocument
    Public Property PrintDocument() As PrintDocument
        Get
            Return Me._PrintDocument
        End Get
        Set(ByVal value As PrintDocument)
            Me._PrintDocument = value
            ' Mono's print preview leaves its own page collector on the document as its
            ' PrintController, and every later preview or print would go there instead; each
            ' preview and print sets the printer up through here, so it starts from the printer.
            value.PrintController = New StandardPrintController
        End Set
    End Property

    ' The rows to print
    Private _DataTable As DataTable
    Public Property DataTable() As DataTable
        Get
            Return Me._DataTable
        End Get
        Set(ByVal value As DataTable)
            Me._DataTable = value
        End Set
    End Property

    ' Number printed at the bottom of the page drawn next
    Private _PageNumber As Integer = 1
    Public Property PageNumber() As Integer
        Get
            Return Me._PageNumber
        End Get
        Set(ByVal value As Integer)
            Me._PageNumber = value
        End Set
    End Property

    ' Number of rows printed so far; the page drawn next starts with this row
    Private _RowCount As Integer
    Public Property RowCount() As Integer
        Get
            Return Me._RowCount
        End Get
        Set(ByVal value As Integer)
            Me._RowCount = value
        End Set
    End Property

    ''' <summary>
    ''' Draws the next page and returns True while rows are left for further pages.
    ''' </summary>
    Public Function DrawDataGrid(ByVal g As Graphics) As Boolean
        ' The area inside the margins, from the paper size (Mono's PageSettings.Bounds already
        ' leaves the margins out, .NET's does not, so Bounds is not used)
        Dim vSettings As PageSettings = Me.PrintDocument.DefaultPageSettings
        Dim vWidth As Integer = vSettings.PaperSize.Width
        Dim vHeight As Integer = vSettings.PaperSize.Height
        If vSettings.Landscape Then
            vWidth = vSettings.PaperSize.Height
            vHeight = vSettings.PaperSize.Width
        End If
        Dim vBounds As New Rectangle(vSettings.Margins.Left, vSettings.Margins.Top, _
            vWidth - vSettings.Margins.Left - vSettings.Margins.Right, _
            vHeight - vSettings.Margins.Top - vSettings.Margins.Bottom)

        ' The page is drawn in hundredths of an inch. A printer's Graphics in its own unit
        ' (Display) is in hundredths of an inch, but under Mono it then measures and clips text
        ' in points and leaves out text low on the page, so a printer's page is drawn in points
        ' scaled by 0.72 (the same page on .NET). A preview page is an image, one pixel to the
        ' hundredth of an inch, which Mono draws right in its own unit and wrong in points.
        ' Heights are taken at 100 dpi, in hundredths of an inch, whatever the unit. Mono hands
        ' the same Graphics to every page, so its state is put back at the end.
        Dim vState As Drawing2D.GraphicsState = g.Save()
        If Not Me.PrintDocument.PrintController.IsPreview Then
            g.PageUnit = GraphicsUnit.Point
            g.ScaleTransform(0.72F, 0.72F)
        End If

        Dim vColumns As GridColumnStylesCollection = Me.DataGrid.TableStyles(0).GridColumnStyles
        Dim vFont As Font = Me.DataGrid.Font
        Dim vHeaderFont As New Font(Me.DataGrid.TableStyles(0).HeaderFont, FontStyle.Bold)
        Dim vLineHeight As Single = vFont.GetHeight(100) + 4
        Dim vColumnWidth As Single = vBounds.Width / vColumns.Count
        Dim vFormat As New StringFormat(StringFormatFlags.NoWrap)
        vFormat.Trimming = StringTrimming.EllipsisCharacter
        Dim vY As Single = vBounds.Top
        Dim i As Integer

        ' Column titles, underlined
        For i = 0 To vColumns.Count - 1
            g.DrawString(vColumns(i).HeaderText, vHeaderFont, Brushes.Black, _
                New RectangleF(vBounds.Left + i * vColumnWidth, vY, vColumnWidth, vLineHeight), vFormat)
        Next
        vY += vHeaderFont.GetHeight(100) + 4
        g.DrawLine(Pens.Black, vBounds.Left, vY, vBounds.Right, vY)
        vY += 4

        ' Rows, as many as fit above the page number line; the cells are found by the
        ' columns' mapping names (empty cells print as nothing)
        Dim vBottom As Single = vBounds.Bottom - vFont.GetHeight(100) - 8
        Dim vFirstRow As Integer = Me.RowCount
        Do While Me.RowCount < Me.DataTable.Rows.Count And vY + vLineHeight <= vBottom
            For i = 0 To vColumns.Count - 1
                g.DrawString(Me.DataTable.Rows(Me.RowCount)(vColumns(i).MappingName).ToString, vFont, Brushes.Black, _
                    New RectangleF(vBounds.Left + i * vColumnWidth, vY, vColumnWidth, vLineHeight), vFormat)
            Next
            vY += vLineHeight
            Me.RowCount += 1
        Loop

        ' Page number, centred below the rows
        Dim vPageFormat As New StringFormat
        vPageFormat.Alignment = StringAlignment.Center
        g.DrawString("Page " & Me.PageNumber, vFont, Brushes.Black, _
            New RectangleF(vBounds.Left, vBounds.Bottom - vFont.GetHeight(100), vBounds.Width, vFont.GetHeight(100) + 4), vPageFormat)

        vHeaderFont.Dispose()
        g.Restore(vState)
        ' A page with no room for a row ends the printing rather than asking for pages forever.
        Return Me.RowCount > vFirstRow And Me.RowCount < Me.DataTable.Rows.Count
    End Function

End Class
