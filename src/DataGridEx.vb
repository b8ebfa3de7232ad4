''' <summary>
''' A DataGrid that reports which rows are selected by testing each row index with IsSelected
''' against the DataTable held in DataSource, which must be a DataTable for the implicit cast to
''' succeed. The MouseDown handler sets vRowHeaderClick from a hit test. SelectedRowsCount,
''' SelectedRows, SelectedRowsDT and NotSelectedRows give 0 or Nothing unless the last mouse-down
''' hit a row header. SelectedRowsLB and SelectedRowsUB skip that check. ScrollToRow reuses the
''' grid's own vertical scroll handler.
''' </summary>
Public Class DataGridEx
    Inherits System.Windows.Forms.DataGrid

    ' keeps track whether a row header has been clicked
    Public vRowHeaderClick As Boolean = False


    ReadOnly Property SelectedRowsCount() As Integer
        Get
            ' Rows picked by clicking cells are not counted, because any click outside a row
            ' header clears the flag and the count is 0.
            If vRowHeaderClick Then
                Dim vSelectedRowEnum, vCount As Integer
                Dim vTempDT As DataTable
                vTempDT = DataSource
                For vSelectedRowEnum = 0 To vTempDT.Rows.Count - 1
                    If IsSelected(vSelectedRowEnum) Then
                        vCount += 1
                    End If
                Next
                Return vCount
            Else : Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' If no row is selected, the loop runs to its end and vRow ends as Rows.Count. For example, 3
    ''' rows with none selected returns 3.
    ''' </summary>
    ReadOnly Property SelectedRowsLB() As Integer
        Get
            Dim vTempDT As DataTable
            Dim vRow As Integer
            vTempDT = DataSource
            For vRow = 0 To vTempDT.Rows.Count - 1
                If IsSelected(vRow) Then
                    Exit For
                End If
            Next
            Return vRow
        End Get
    End Property

    ''' <summary>
    ''' If no row is selected, the downward loop ends with vRow at -1.
    ''' </summary>
    ReadOnly Property SelectedRowsUB() As Integer
        Get
            Dim vTempDT As DataTable
            Dim vRow As Integer
            vTempDT = DataSource
            For vRow = vTempDT.Rows.Count - 1 To 0 Step -1
                If IsSelected(vRow) Then
                    Exit For
                End If
            Next
            Return vRow
        End Get
    End Property

    ReadOnly Property SelectedRows() As Array
        Get
            If vRowHeaderClick Then
                Dim vSelectedRowEnum As Integer
                Dim vTempSelectedRows As String = ""
                Dim vTempDT As DataTable
                vTempDT = DataSource
                For vSelectedRowEnum = 0 To vTempDT.Rows.Count - 1
                    If IsSelected(vSelectedRowEnum) Then
                        ' With rows 1 and 3 selected, this builds "1,3,", which becomes the string
                        ' array {"1","3"}. The indices are returned as strings, not integers.
                        vTempSelectedRows &= CStr(vSelectedRowEnum) & ","
                    End If
                Next
                ' No row gives an empty array; otherwise the comma after the last index is dropped.
                If vTempSelectedRows = "" Then Return New String() {}
                vTempSelectedRows = Strings.Left(vTempSelectedRows, Len(vTempSelectedRows) - 1)
                Return Split(vTempSelectedRows, ",")
            Else : Return Nothing
            End If
        End Get
    End Property

    ReadOnly Property SelectedRowsDT() As DataTable
        Get
            If vRowHeaderClick Then
                Dim vSelectedRowEnum As Integer
                Dim vTempSelectedRows As String = ""
                Dim vTempDT As DataTable
                Dim vTempNewDT As DataTable
                vTempDT = DataSource
                vTempNewDT = New DataTable("SelectedRecords")
                vTempNewDT.Columns.Add(New DataColumn("password", GetType(System.String)))
                vTempNewDT.Columns.Add(New DataColumn("username", GetType(System.String)))
                ' Grid rows are counted in the order of the table's view, which the grid shows.
                For vSelectedRowEnum = 0 To vTempDT.DefaultView.Count - 1
                    If IsSelected(vSelectedRowEnum) Then
                        ' The ItemArray values are placed by position, so the source's first two
                        ' columns land in password and username.
                        vTempNewDT.Rows.Add(vTempDT.DefaultView(vSelectedRowEnum).Row.ItemArray)
                    End If
                Next
                Return vTempNewDT
            Else : Return Nothing
            End If
        End Get
    End Property

    ReadOnly Property NotSelectedRows() As Array
        Get
            If vRowHeaderClick Then
                Dim vSelectedRowEnum As Integer
                Dim vTempNotSelectedRows As String = ""
                Dim vTempDT As DataTable
                vTempDT = DataSource
                For vSelectedRowEnum = 0 To vTempDT.Rows.Count - 1
                    ' This is the complement of SelectedRows, built in the same way. With 4 rows
                    ' and rows 1 and 3 selected, it gives {"0","2"}.
                    If Not IsSelected(vSelectedRowEnum) Then
                        vTempNotSelectedRows &= CStr(vSelectedRowEnum) & ","
                    End If
                Next
                If vTempNotSelectedRows = "" Then Return New String() {}
                vTempNotSelectedRows = Strings.Left(vTempNotSelectedRows, Len(vTempNotSelectedRows) - 1)
                Return Split(vTempNotSelectedRows, ",")
            Else : Return Nothing
            End If
        End Get
    End Property

    ' Scroll the specified row into view
    Public Sub ScrollToRow(ByVal theRow As Integer)
        ' Any error raised by the scroll call is ignored, and the method simply returns.
        On Error Resume Next

        ' Kick the scroll event handler with EndScroll to scroll the specified row to the top of the visible area in the grid
        If Not Me.DataSource Is Nothing Then
            ' theRow is passed as the scroll event's new value, so the handler treats it as the
            ' target row position.
            GridVScrolled(Me, New ScrollEventArgs(ScrollEventType.EndScroll, theRow))
        End If
    End Sub

    Private Sub MouseDownHandler(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles Me.MouseDown
        ' Retrieve the dbGrid. 
        Dim dbGrid As System.Windows.Forms.DataGrid = _
            CType(sender, System.Windows.Forms.DataGrid)
        Dim p As System.Drawing.Point = New System.Drawing.Point(e.X, e.Y)

        Dim hti As System.Windows.Forms.DataGrid.HitTestInfo = _
           dbGrid.HitTest(p)

        ' A hit on a cell, the caption or empty space clears the flag. After that, the selection
        ' properties stop reporting rows until a row header is clicked again.
        If hti.Type = DataGrid.HitTestType.RowHeader Then
            vRowHeaderClick = True
        Else : vRowHeaderClick = False
        End If
    End Sub



End Class
