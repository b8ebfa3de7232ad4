' Stand-in for Microsoft Excel (the "Excel.Application" automation server), a host program that
' cannot be had here. frmMain.ExportToExcel reaches it late-bound through
' CreateObject("Excel.Application"), which finds this class by its ProgId. It holds only what
' that method uses: Workbooks.Add, Worksheets(1), Range("A1").Value, Range(...).Resize(rows,
' columns).Value = array, SaveAs(path) and Quit. SaveAs really writes the cells that were set,
' as a SpreadsheetML 2003 (XML spreadsheet) file that Excel and LibreOffice open.

Imports System.Runtime.InteropServices
Imports System.Xml

<ProgId("Excel.Application"), ComVisible(True)> _
Public Class ExcelApplication

    Private _Workbooks As New ExcelWorkbooks

    Public ReadOnly Property Workbooks() As ExcelWorkbooks
        Get
            Return Me._Workbooks
        End Get
    End Property

    Public Sub Quit()
        ' Nothing is left open: every workbook is written when it is saved
    End Sub

    Public Class ExcelWorkbooks

        Public Function Add() As ExcelWorkbook
            Return New ExcelWorkbook
        End Function

    End Class

    Public Class ExcelWorkbook

        ' A new workbook has one worksheet
        Private _Sheet As New ExcelWorksheet

        Public ReadOnly Property Worksheets(ByVal Index As Integer) As ExcelWorksheet
            Get
                Return Me._Sheet
            End Get
        End Property

        Public Sub SaveAs(ByVal Filename As String)
            ' Writes the used cells as rows of a single worksheet, row and column numbers
            ' kept (cells never set stay empty)
            Dim vSettings As New XmlWriterSettings
            vSettings.Indent = True
            Dim w As XmlWriter = XmlWriter.Create(Filename, vSettings)
            Dim ss As String = "urn:schemas-microsoft-com:office:spreadsheet"
            w.WriteStartDocument()
            w.WriteProcessingInstruction("mso-application", "progid=""Excel.Sheet""")
            w.WriteStartElement("Workbook", ss)
            w.WriteAttributeString("xmlns", "ss", Nothing, ss)
            w.WriteStartElement("Worksheet", ss)
            w.WriteAttributeString("Name", ss, "Sheet1")
            w.WriteStartElement("Table", ss)
            Dim vRow, vColumn As Integer
            For vRow = 1 To Me._Sheet.LastRow
                w.WriteStartElement("Row", ss)
                w.WriteAttributeString("Index", ss, CStr(vRow))
                For vColumn = 1 To Me._Sheet.LastColumn
                    If Me._Sheet.Cells.ContainsKey(New Point(vColumn, vRow)) Then
                        w.WriteStartElement("Cell", ss)
                        w.WriteAttributeString("Index", ss, CStr(vColumn))
                        w.WriteStartElement("Data", ss)
                        w.WriteAttributeString("Type", ss, "String")
                        w.WriteString(Me._Sheet.Cells(New Point(vColumn, vRow)))
                        w.WriteEndElement()
                        w.WriteEndElement()
                    End If
                Next
                w.WriteEndElement()
            Next
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndDocument()
            w.Close()
        End Sub

    End Class

    Public Class ExcelWorksheet

        ' Cell texts by (column, row), both counted from 1
        Friend Cells As New Dictionary(Of Point, String)
        Friend LastRow, LastColumn As Integer

        Public ReadOnly Property Range(ByVal Cell As String) As ExcelRange
            Get
                ' A single-cell address such as "B12": column letters, then the row number
                Dim vLetters As String = Cell.TrimEnd("0123456789".ToCharArray).ToUpper
                Dim vColumn As Integer = 0
                Dim c As Char
                For Each c In vLetters
                    vColumn = vColumn * 26 + (Asc(c) - Asc("A"c) + 1)
                Next
                Return New ExcelRange(Me, CInt(Cell.Substring(vLetters.Length)), vColumn, 1, 1)
            End Get
        End Property

    End Class

    Public Class ExcelRange

        Private _Sheet As ExcelWorksheet
        Private _Row, _Column, _Rows, _Columns As Integer

        Friend Sub New(ByVal Sheet As ExcelWorksheet, ByVal Row As Integer, ByVal Column As Integer, _
                       ByVal Rows As Integer, ByVal Columns As Integer)
            Me._Sheet = Sheet
            Me._Row = Row
            Me._Column = Column
            Me._Rows = Rows
            Me._Columns = Columns
        End Sub

        ''' <summary>
        ''' The same top left cell, with the given number of rows and columns.
        ''' </summary>
        Public Function Resize(ByVal RowSize As Integer, ByVal ColumnSize As Integer) As ExcelRange
            Return New ExcelRange(Me._Sheet, Me._Row, Me._Column, RowSize, ColumnSize)
        End Function

        ''' <summary>
        ''' Setting a single value fills every cell of the range with it; setting a two-dimensional
        ''' array puts item (r, c) into the cell r rows down and c columns across.
        ''' </summary>
        Public WriteOnly Property Value() As Object
            Set(ByVal value As Object)
                Dim r, c As Integer
                For r = 0 To Me._Rows - 1
                    For c = 0 To Me._Columns - 1
                        If TypeOf value Is Array Then
                            Me._Sheet.Cells(New Point(Me._Column + c, Me._Row + r)) = CStr(CType(value, Array).GetValue(r, c))
                        Else
                            Me._Sheet.Cells(New Point(Me._Column + c, Me._Row + r)) = CStr(value)
                        End If
                        If Me._Row + r > Me._Sheet.LastRow Then Me._Sheet.LastRow = Me._Row + r
                        If Me._Column + c > Me._Sheet.LastColumn Then Me._Sheet.LastColumn = Me._Column + c
                    Next
                Next
            End Set
        End Property

    End Class

End Class
