Option Strict On
Option Explicit On
Option Infer Off

''' <summary> Handles a DataGridView </summary>
Public NotInheritable Class GridManager
    ''' <summary> Maximum rows before add line begin remove </summary>
    Private miMaxRow As Integer = 0

    ''' <summary> The column list to populate </summary>
    Private mlstColumns As ArrayList

    ''' <summary> Reference to the managed datagrid view </summary>
    Public WithEvents Dgv As DataGridView

    ''' <summary> Event for cell double-click </summary>
    Public Event CellDoubleClick As CellDoubleClickHandler

    ''' <summary> Event for parsed cell value </summary>
    Public Event CellValueParsed As CellValueParsedHandler

    ''' <summary> Event for selection change </summary>
    Public Event SelectionChanged As SelectionChangedHandler

    ''' <summary> Event for cell true value change </summary>
    Public Event CellValueChanged As CellValueChangedHandler

    ''' <summary> Delegate for selection change </summary>
    Public Delegate Sub SelectionChangedHandler(ByVal vSender As Object, ByVal vE As EventArgs)

    ''' <summary> Delegate for cell true value change </summary>
    Public Delegate Sub CellValueChangedHandler(ByVal viRow As Integer, ByVal viCol As Integer, ByVal vsNewValue As String)

    ''' <summary> Delegate for parsed cell value </summary>
    Public Delegate Sub CellValueParsedHandler(ByVal viRow As Integer, ByVal viCol As Integer, ByVal voNewValue As String)

    ''' <summary> Delegate for CellDoubleClick </summary>
    Public Delegate Sub CellDoubleClickHandler(ByVal vSender As Object, ByVal vE As DataGridViewCellEventArgs)

    ''' <summary> Creates a new GridManager </summary>
    Public Sub New(ByRef vDgv As DataGridView)
        ' Stores data grid
        IsReadOnly = False
        ' Only the reference is kept. WithEvents hooks the handlers below to this grid, and
        ' assigning another grid to Dgv moves them.
        Dgv = vDgv
        mlstColumns = New ArrayList

        ' Defines max rows
        miMaxRow = 10000
    End Sub

    ''' <summary> Sets maximum row number before removing line </summary>
    ''' <param name="viMaxRow">Maximum row before remove</param>
    Public Sub SetMaxRows(ByVal viMaxRow As Integer)
        ' Zero or negative limits are ignored, so AddRow and InsertRow always work against a cap
        ' of at least 1.
        If viMaxRow <= 0 Then
            Return
        End If

        miMaxRow = viMaxRow
    End Sub

    ''' <summary> Sets full row selection mode </summary>
    Public Sub SetFullRowSelection()
        With Dgv
            ' BuildColumns resets SelectionMode to CellSelect, so this only lasts if it is called
            ' after BuildColumns.
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
        End With
    End Sub

    ''' <summary> Handles CellDoubleClick event </summary>
    Private Sub DGV_CellDoubleClick(ByVal vSender As Object, ByVal vE As DataGridViewCellEventArgs) Handles Dgv.CellDoubleClick
        ' Send double click as select line event
        RaiseEvent CellDoubleClick(vSender, vE)
    End Sub

    ''' <summary> Handles SelectionChanged event </summary>
    Private Sub DGV_SelectionChanged(ByVal vSender As Object, ByVal vE As EventArgs) Handles Dgv.SelectionChanged
        RaiseEvent SelectionChanged(vSender, vE)
    End Sub

    ''' <summary> Gets the managed datagrid view </summary>
    Public Function GetGridControl() As DataGridView
        Return Dgv
    End Function

    ''' <summary> Boolean for IsReadOnly property </summary>
    Public Property IsReadOnly As Boolean

    ''' <summary> Adds a column </summary>
    ''' <param name="vstrLabel">Not Null/Empty column short name/key </param>
    ''' <param name="vstrHdrColLabel">Not Null/Empty column header name/text</param>
    ''' <param name="viWidth">Positive column width in pixels</param>
    ''' <param name="vstrAlign">Align type (Midlle/Left/Right)</param>
    ''' <param name="vstrColType">Column type</param>
    ''' <param name="vstrButtonTitle">Button text</param>
    Public Sub AddColumnDefinition(ByVal vstrLabel As String,
                                   ByVal vstrHdrColLabel As String,
                                   ByVal viWidth As Integer,
                                   ByVal vstrAlign As String,
                                   ByVal vstrColType As String,
                                   ByVal vstrButtonTitle As String
                                  )
        ' Definitions are only stored here; columns appear when BuildColumns runs, in the order
        ' they were added.
        mlstColumns.Add(New GridColumnDefinition(vstrLabel, vstrHdrColLabel, viWidth, vstrAlign, vstrColType, vstrButtonTitle))
    End Sub

    ''' <summary> Adds a column with read only mode </summary>
    ''' <param name="vstrLabel">Not Null/Empty column short name/key </param>
    ''' <param name="vstrHdrColLabel">Not Null/Empty column header name/text</param>
    ''' <param name="viWidth">Positive column width in pixels</param>
    ''' <param name="vstrAlign">Align type (Midlle/Left/Right)</param>
    ''' <param name="vstrColType">Column type</param>
    ''' <param name="vstrButtonTitle">Button text</param>
    ''' <param name="vbReadOnly">Is in read only mode/FALSE</param>
    Public Sub AddColumnDefinitionWithFlag(ByVal vstrLabel As String,
                                           ByVal vstrHdrColLabel As String,
                                           ByVal viWidth As Integer,
                                           ByVal vstrAlign As String,
                                           ByVal vstrColType As String,
                                           ByVal vstrButtonTitle As String,
                                           ByVal vbReadOnly As Boolean
                                          )
        mlstColumns.Add(New GridColumnDefinition(vstrLabel, vstrHdrColLabel, viWidth, vstrAlign, vstrColType, vstrButtonTitle, vbReadOnly))
    End Sub

    ''' <summary> Gets a cell value </summary>
    ''' <param name="viRow">Row index</param>
    ''' <param name="viCol">Column index</param>
    ''' <param name="vsValue">Value obtained</param>
    ''' <returns>True if successful, false otherwise</returns>
    Public Function TryGetCellText(ByVal viRow As Integer,
                                   ByVal viCol As Integer,
                                   ByRef vsValue As String
                                  ) As Boolean
        ' Gets a cell value
        Try
            ' A missing row or column, or a value that cannot be cast to String, is caught and
            ' reported as False with vsValue unchanged. An empty cell yields Nothing and True.
            vsValue = CType(Dgv.Rows(viRow).Cells(viCol).Value, String)
        Catch
            Return False
        End Try

        Return True
    End Function

    ''' <summary> Handles CellParsing event </summary>
    Private Sub DGV_CellParsing(ByVal vSender As Object, ByVal vE As DataGridViewCellParsingEventArgs) Handles Dgv.CellParsing
        ' Returns if event is empty
        If IsNothing(vE) Then
            Return
        End If

        ' Returns if value is nothing
        If IsNothing(vE.Value) Then
            ' Listeners only see non-null parsed values, always converted to text.
            Return
        End If

        ' Raises parsed value
        RaiseEvent CellValueParsed(vE.RowIndex, vE.ColumnIndex, Convert.ToString(vE.Value))
    End Sub

    ''' <summary> Handles CellValueChanged event </summary>
    Private Sub DGV_CellValueChanged(ByVal vSender As Object, ByVal vE As DataGridViewCellEventArgs) Handles Dgv.CellValueChanged
        Dim iRow As Integer
        Dim iCol As Integer
        Dim sVal As String

        ' Returns if event is empty
        If IsNothing(vE) Then
            Return
        End If

        iRow = vE.RowIndex
        iCol = vE.ColumnIndex
        ' Convert.ToString turns a Nothing cell value into an empty string, so listeners never
        ' receive Nothing.
        sVal = Convert.ToString(Dgv.Rows(iRow).Cells(iCol).Value)

        ' Raises changed value
        RaiseEvent CellValueChanged(iRow, iCol, sVal)
    End Sub

    ''' <summary> Adds numbered rows </summary>
    Public Sub FillSampleRows()
        ' This writes ids 1 to 10 into the first column. At least one column must exist, and the
        ' row limit is not applied here.
        For iId As Integer = 1 To 10
            ' Inserts a new row
            Dim oDgvRow As New DataGridViewRow

            oDgvRow.CreateCells(Dgv)

            ' Sets default value
            oDgvRow.Cells(0).Value = iId.ToString()
            Dgv.Rows.Add(oDgvRow)
        Next
    End Sub

    ''' <summary> Creates a new empty row </summary>
    Public Function CreateRow() As DataGridViewRow
        Dim oDgvRow As New DataGridViewRow
        ' Cells follow the grid's current columns, so call this after BuildColumns.
        oDgvRow.CreateCells(Dgv)

        Return oDgvRow
    End Function

    ''' <summary> Adds a new row </summary>
    ''' <param name="vDgvRow">Datagrid view row</param>
    ''' <remark>A new line is inserted on the datagrids end </remark>
    Public Sub AddRow(ByRef vDgvRow As DataGridViewRow)
        ' Checks if datagrid view is at maximum row
        ' Then remove first row
        If GetRowCount() >= miMaxRow Then
            ' At the limit, the oldest row (index 0) is dropped first, keeping a rolling window.
            ' With a limit of 3 and 3 rows, adding one removes row 0 and leaves 3.
            TryRemoveRow(0)
        End If

        ' Inserts datagrid view row
        Dgv.Rows.Add(vDgvRow)
    End Sub

    ''' <summary> Inserts a new line before the specified line </summary>
    ''' <param name="viRow">Datagridview line index </param>
    ''' <param name="vDgvRow">Datagrid view row </param>
    Public Function InsertRow(ByVal viRow As Integer, ByRef vDgvRow As DataGridViewRow) As Boolean
        Dim iRowCount As Integer

        ' Checks for values
        If viRow < 0 Then
            Return False
        End If

        ' Remove the last row if datagrid is overflowing
        iRowCount = GetRowCount()
        If iRowCount >= miMaxRow Then
            ' Here the last row is dropped instead, since inserted rows go earlier. With a limit
            ' of 10 and 10 rows, inserting at 3 removes row 9 and still ends at 10.
            TryRemoveRow(iRowCount - 1)
        End If

        ' Inserts a new line; an index past the end, left by the removal above, appends it
        Dgv.Rows.Insert(Math.Min(viRow, GetRowCount()), vDgvRow)

        Return True
    End Function

    ''' <summary> Gets rows count </summary>
    ''' <returns>Number of rows </returns>
    Public Function GetRowCount() As Integer
        Return Dgv.RowCount
    End Function

    ''' <summary> Moves selected row up </summary>
    ''' <returns> True is success, False otherwise </returns>
    ''' <remarks>If no cell is selected or the first row is selected, no move occurs and false is returned</remarks>
    Public Function MoveSelectedRowUp() As Boolean
        Dim iCurRow As Integer
        Dim iNewRow As Integer

        ' Gets selected row
        iCurRow = GetSelectedRowIndex()
        ' This covers both no selection (-1) and the first row.
        If iCurRow <= 0 Then
            Return False
        End If

        ' The two rows swap their cell values; no row is removed, so no selection event (Mono
        ' raises one while a selected row is being removed) sees the rows half moved.
        iNewRow = iCurRow - 1
        SwapRowValues(iCurRow, iNewRow)

        ' Put selection on new row
        SelectRow(iNewRow)

        Return True
    End Function

    ''' <summary> Moves selected row down </summary>
    ''' <returns> True is success, False otherwise </returns>
    ''' <remarks>If no cell is selected or the last row is selected, no move occurs and false is returned</remarks>
    Public Function MoveSelectedRowDown() As Boolean
        Dim iCurRow As Integer
        Dim iWantedRow As Integer

        ' Gets selected row
        iCurRow = GetSelectedRowIndex()
        If iCurRow < 0 Then Return False

        ' For security
        If iCurRow = GetRowCount() - 1 Then Return False

        ' As in MoveSelectedRowUp, the two rows swap their cell values.
        iWantedRow = iCurRow + 1
        SwapRowValues(iCurRow, iWantedRow)

        ' Put selection on new row
        SelectRow(iCurRow + 1)
        Return True
    End Function

    Private Sub SwapRowValues(ByVal viRowA As Integer, ByVal viRowB As Integer)
        For iColIndex As Integer = 0 To Dgv.ColumnCount - 1
            Dim oValue As Object = Dgv.Rows(viRowA).Cells(iColIndex).Value
            Dgv.Rows(viRowA).Cells(iColIndex).Value = Dgv.Rows(viRowB).Cells(iColIndex).Value
            Dgv.Rows(viRowB).Cells(iColIndex).Value = oValue
        Next
    End Sub

    ''' <summary> Removes a row </summary>
    ''' <param name="viRow">Row index to remove</param>
    Public Function TryRemoveRow(ByVal viRow As Integer) As Boolean
        ' Checks value
        If viRow < 0 Then
            Return False
        End If

        ' Remove the row
        Try
            ' Out-of-range indexes are caught and returned as False.
            Dgv.Rows.RemoveAt(viRow)
        Catch
            Return False
        End Try

        Return True
    End Function

    ''' <summary> Gets the selected row </summary>
    ''' <returns>Selected row index or -1 if no row is selected </returns>
    ''' <remark>Depends if SelectionMode is FullRowSelect / SelectionCell</remark>
    Public Function GetSelectedRowIndex() As Integer
        ' Default return value
        Dim iRowIndex As Integer = -1

        ' Gets the first value
        If Dgv.SelectionMode = DataGridViewSelectionMode.CellSelect Then
            ' MultiSelect is False after BuildColumns, so the first selected cell is the only one.
            For Each oDgvCell As DataGridViewCell In Dgv.SelectedCells
                iRowIndex = oDgvCell.RowIndex
                Exit For
            Next
        Else
            ' Any mode other than CellSelect reads SelectedRows, which is empty unless whole rows
            ' are selected.
            For Each oDgvCell As DataGridViewRow In Dgv.SelectedRows
                iRowIndex = oDgvCell.Index
                Exit For
            Next
        End If

        Return iRowIndex
    End Function

    ''' <summary> Gets the selected column </summary>
    ''' <returns>Selected column index or -1 if no column is selected </returns>
    ''' <remark>Depends if SelectionMode is FullRowSelect / SelectionCell</remark>
    Public Function GetSelectedColumnIndex() As Integer
        ' Default return value
        Dim iColIndex As Integer = -1

        ' Gets the first value
        If Dgv.SelectionMode = DataGridViewSelectionMode.CellSelect Then
            For Each oDgvCell As DataGridViewCell In Dgv.SelectedCells
                iColIndex = oDgvCell.ColumnIndex
                Exit For
            Next
        Else
            ' In FullRowSelect, SelectedColumns is empty, so this returns -1 there.
            For Each oDgvCell As DataGridViewColumn In Dgv.SelectedColumns
                iColIndex = oDgvCell.Index
                Exit For
            Next
        End If

        Return iColIndex
    End Function

    ''' <summary> Selects row </summary>
    ''' <param name="viRowIndex">Row index to select or -1</param>
    Public Sub SelectRow(ByVal viRowIndex As Integer)
        ' Indexes other than -1 must be within the row count; they are not checked here.
        If viRowIndex = -1 Then
            Return
        End If

        If Dgv.SelectionMode = DataGridViewSelectionMode.CellSelect Then
            Dim iColIndex As Integer
            iColIndex = GetSelectedColumnIndex()
            ' With no selected cell, the selection goes to the first column of the row.
            If iColIndex < 0 Then
                iColIndex = 0
            End If

            ' The indexer takes the column first, then the row.
            Dgv(iColIndex, viRowIndex).Selected = True
        Else
            Dgv.ClearSelection()
            Dgv.Rows(viRowIndex).Selected = True
        End If
    End Sub

    ''' <summary> Selects last row </summary>
    Public Sub SelectLastRow()
        Dim iRowIndex As Integer

        ' Gets last index line
        iRowIndex = GetRowCount()

        ' If empty, end user action
        If iRowIndex = 0 Then
            Return
        End If

        SelectRow(iRowIndex - 1)
    End Sub

    ''' <summary> Sets column width auto-size </summary>
    ''' <param name="viColIndex">Column index </param>
    ''' <param name="vbIsAutoSizeEnabled">Enabled auto-size window fill or FALSE</param>
    Public Sub SetColumnAutoFill(ByVal viColIndex As Integer,
                                 ByVal vbIsAutoSizeEnabled As Boolean
                                )
        If vbIsAutoSizeEnabled Then
            ' Fill columns share the width left over after the fixed-width columns.
            Dgv.Columns(viColIndex).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Else
            Dgv.Columns(viColIndex).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        End If
    End Sub

    ''' <summary> Sets background of a row </summary>
    ''' <param name="viRow">Row index </param>
    ''' <param name="voColor">Color to set </param>
    Public Sub SetRowBackColor(ByVal viRow As Integer,
                               ByVal voColor As Drawing.Color
                               )
        Dgv.Rows(viRow).DefaultCellStyle.BackColor = voColor
    End Sub

    ''' <summary> Clears all rows </summary>
    Public Sub ClearRows()
        Dgv.Rows.Clear()
    End Sub

    ''' <summary> Resets grid </summary>
    Public Sub ResetRows()
        Dgv.Rows.Clear()
    End Sub

    ''' <summary> Initialises datagrid </summary>
    Public Sub BuildColumns()
        ' Clear all rows
        ClearRows()

        ' Adds columns from added columns
        For Each oMgdCol As GridColumnDefinition In mlstColumns
            ' Only rows were cleared, so columns already in the grid stay and these are appended
            ' after them. A column type matching none of the branches adds no column, so later
            ' column indexes shift down.
            If oMgdCol.GetColumnType() = GridColumnDefinition.GetIdTextBox() Then
                ' Columns.Add takes name, then header text. The lines below look the column up by
                ' its name, so each definition needs its own name.
                Dgv.Columns.Add(oMgdCol.GetName(), oMgdCol.GetHeaderText())

                ' Set width and alignment
                Dgv.Columns(oMgdCol.GetName()).Width = oMgdCol.GetWidth()
                Dgv.Columns(oMgdCol.GetName()).DefaultCellStyle.Alignment = oMgdCol.GetAlignment()
                ' This column stays read-only even when the grid itself is editable.
                Dgv.Columns(oMgdCol.GetName()).ReadOnly = True
            ElseIf oMgdCol.GetColumnType() = GridColumnDefinition.GetIdTextBoxRw() Then
                Dgv.Columns.Add(oMgdCol.GetName(), oMgdCol.GetHeaderText())

                ' Set width and alignment
                Dgv.Columns(oMgdCol.GetName()).Width = oMgdCol.GetWidth()
                Dgv.Columns(oMgdCol.GetName()).DefaultCellStyle.Alignment = oMgdCol.GetAlignment()
                ' This column is editable only while IsReadOnly is False, since a read-only grid
                ' overrides column settings.
                Dgv.Columns(oMgdCol.GetName()).ReadOnly = False
            ElseIf oMgdCol.GetColumnType() = GridColumnDefinition.GetIdButton() Then
                Dim oBtnCol As New DataGridViewButtonColumn

                oBtnCol.Name = oMgdCol.GetName()
                oBtnCol.HeaderText = oMgdCol.GetHeaderText()
                ' Every button shows the same text, taken from GetButtonText, instead of the cell
                ' value.
                oBtnCol.UseColumnTextForButtonValue = True
                oBtnCol.Text = oMgdCol.GetButtonText()
                Dgv.Columns.Add(oBtnCol)

                ' Sets column width
                Dgv.Columns(oMgdCol.GetName()).Width = oMgdCol.GetWidth()
            ElseIf oMgdCol.GetColumnType() = GridColumnDefinition.GetIdComboBox() Then
                Dim oCboCol As New DataGridViewComboBoxColumn

                oCboCol.Name = oMgdCol.GetName()
                ' The header comes from GridTexts.GetFormatHeader rather than the definition, and
                ' no width is set for this column.
                oCboCol.HeaderText = GridTexts.GetFormatHeader()
                ' A cell value outside these two items raises the grid's DataError event.
                oCboCol.Items.Add(My.Resources.sDecimal)
                oCboCol.Items.Add(My.Resources.sHexa)
                Dgv.Columns.Add(oCboCol)
                Dgv.Columns(oMgdCol.GetName()).ReadOnly = False
            ElseIf oMgdCol.GetColumnType() = GridColumnDefinition.GetIdCheckBox() Then
                Dim oCbCol As New DataGridViewCheckBoxColumn

                oCbCol.Name = oMgdCol.GetName()
                oCbCol.HeaderText = oMgdCol.GetHeaderText()
                Dgv.Columns.Add(oCbCol)

                ' Sets column width
                Dgv.Columns(oMgdCol.GetName()).Width = oMgdCol.GetWidth()
            End If
        Next

        ' Set default cell-view properties
        SetDgvColGridDefaultProperties()
    End Sub

    ''' <summary> Sets datagridview col/grids default properties </summary>
    Private Sub SetDgvColGridDefaultProperties()
        ' Rows are added only through code such as AddRow and InsertRow.
        Dgv.AllowUserToAddRows = False
        Dgv.AllowUserToDeleteRows = False
        ' IsReadOnly is read only at build time, so set it before BuildColumns. A read-only grid
        ' overrides the per-column ReadOnly flags.
        Dgv.ReadOnly = IsReadOnly
        ' Single selection is what lets GetSelectedRowIndex and GetSelectedColumnIndex take the
        ' first item.
        Dgv.MultiSelect = False
        Dgv.AllowUserToResizeRows = False

        ' Sets selection
        Dgv.SelectionMode = DataGridViewSelectionMode.CellSelect
        ' The SelectionMode set just above replaces any earlier SetFullRowSelection call.
        Dgv.EditMode = DataGridViewEditMode.EditOnEnter

        ' Sets color
        Dgv.DefaultCellStyle.SelectionForeColor = Color.Black
        Dgv.DefaultCellStyle.SelectionBackColor = Color.PowderBlue

        ' Sets columns properties
        For Each oDgvCol As DataGridViewColumn In Dgv.Columns
            ' Sets sorting
            oDgvCol.SortMode = DataGridViewColumnSortMode.NotSortable

            ' Sets column alignment
            oDgvCol.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next

        Dgv.RowHeadersVisible = False
        Dgv.Font = New Font("Microsoft Sans Serif", 9.75!)
    End Sub
End Class
