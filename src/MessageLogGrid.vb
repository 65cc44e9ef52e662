''' <summary>
''' Shows log entries in a three-column grid of date/time, level and message, with the newest entry
''' on top. Double-clicking a row opens a detail window, which is created once and reused. While
''' that window is visible, a change of grid selection refreshes it from the selected row's cells.
''' AddMessageRow moves itself onto the grid's UI thread, so rows can be added from any thread.
''' </summary>
Public NotInheritable Class MessageLogGrid
    Private m_Grid As GridManager

    ''' <summary>
    ''' Created lazily on the first double-click on a data row and kept for reuse; it is Nothing
    ''' until then.
    ''' </summary>
    Private m_LogDetailForm As LogForm

    Private Delegate Sub AddMessageHandler(ByVal a_LogItem As LogEntry)

    Public Sub New(ByRef a_DataGridView As DataGridView)
        m_Grid = New GridManager(a_DataGridView)
        AddHandler m_Grid.CellDoubleClick, AddressOf Grid_CellDoubleClick
        AddHandler m_Grid.SelectionChanged, AddressOf Grid_SelectionChanged
        With m_Grid
            .AddColumnDefinition(StringResolver.GetString(-1407433422), StringResolver.GetString(-1407433469), 160, StringResolver.GetString(-1407430613), StringResolver.GetString(-1407430606), String.Empty)
            .AddColumnDefinition(StringResolver.GetString(-1407433448), StringResolver.GetString(-1407433363), 100, StringResolver.GetString(-1407430613), StringResolver.GetString(-1407430606), String.Empty)
            .AddColumnDefinition(StringResolver.GetString(-1407433376), StringResolver.GetString(-1407433354), 500, StringResolver.GetString(-1407430442), StringResolver.GetString(-1407430606), String.Empty)
            .BuildColumns()
            ' 300 is passed as the grid's row limit. Column 2, which holds the message, is set to
            ' auto-fill right after this block.
            .SetMaxRows(300)
            .SetFullRowSelection()
        End With
        SetColumnAutoFill(2, True)
    End Sub

    Private Sub Grid_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The row index is read late-bound through two property names on the sender, so the
        ' sender's type is not checked at compile time.
        Dim rowIdx As Integer = CInt(CallByName(CallByName(sender, StringResolver.GetString(-1407433403), CallType.Get), StringResolver.GetString(-1407433389), CallType.Get))
        If rowIdx < 0 OrElse
            IsNothing(m_LogDetailForm) OrElse
            Not m_LogDetailForm.Visible Then
            Return
        End If
        UpdateLogDetailForm(rowIdx)
    End Sub

    Private Sub Grid_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        Dim rowIdx As Integer = e.RowIndex
        If rowIdx < 0 Then
            Return
        End If
        If IsNothing(m_LogDetailForm) Then
            m_LogDetailForm = New LogForm()
        End If
        ' A window that is already open is left as it is; Grid_SelectionChanged keeps it in step
        ' with the selection.
        If m_LogDetailForm.Visible Then
            Return
        End If

        m_LogDetailForm.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        m_LogDetailForm.Show()
        ' TopMost is set after Show so that the detail window stays above other windows.
        m_LogDetailForm.TopMost = True
        UpdateLogDetailForm(rowIdx)
    End Sub

    Private Sub UpdateLogDetailForm(ByVal a_RowIndex As Integer)
        Dim dateTimeText As String = String.Empty
        ' The TryGetCellText results are not checked, so a cell that cannot be read leaves its
        ' text empty.
        m_Grid.TryGetCellText(a_RowIndex, 0, dateTimeText)

        Dim levelText As String = String.Empty
        m_Grid.TryGetCellText(a_RowIndex, 1, levelText)

        Dim messageText As String = String.Empty
        m_Grid.TryGetCellText(a_RowIndex, 2, messageText)

        m_LogDetailForm.SetLogInfo(dateTimeText, levelText, messageText)
    End Sub

    Public Sub SetColumnAutoFill(ByVal a_columnIndex As Integer, ByVal a_isEnabled As Boolean)
        m_Grid.SetColumnAutoFill(a_columnIndex, a_isEnabled)
    End Sub

    Public Sub AddMessage(ByVal a_LogItem As LogEntry)
        AddMessageRow(a_LogItem)
    End Sub

    Public Sub AddMessageRow(ByVal a_LogItem As LogEntry)
        ' When called from a non-UI thread, the same method is re-issued on the grid's thread
        ' through Invoke, and the row is built there.
        If m_Grid.GetGridControl().InvokeRequired Then
            m_Grid.GetGridControl().Invoke(New AddMessageHandler(AddressOf AddMessageRow), New Object() {a_LogItem})
        Else
            Dim _DataGridViewRow As DataGridViewRow = m_Grid.CreateRow()
            _DataGridViewRow.Cells(0).Value = a_LogItem.GetDateTimeStr()
            _DataGridViewRow.Cells(1).Value = a_LogItem.GetLogLevelStr()
            _DataGridViewRow.Cells(2).Value = a_LogItem.GetMessage()
            Dim lv As String = a_LogItem.GetLogLevelStr()
            Dim c As Color
            ' Rows are tinted by the level's string form. WARNING and NOTICE share one colour, and
            ' any unlisted level, such as INFO, stays white.
            Select Case lv
                Case LogLevel.FATAL.ToString
                    c = Drawing.Color.MistyRose
                Case LogLevel.ERROR.ToString
                    c = Drawing.Color.Bisque
                Case LogLevel.WARNING.ToString
                    c = Drawing.Color.LemonChiffon
                Case LogLevel.NOTICE.ToString
                    c = Drawing.Color.LemonChiffon
                Case Else
                    c = Drawing.Color.White
            End Select
            ' Inserting at index 0 keeps the newest entry at the top, which is why the colour is
            ' applied to row 0.
            m_Grid.InsertRow(0, _DataGridViewRow)
            m_Grid.SetRowBackColor(0, c)
        End If
    End Sub

    Public Sub ClearRows()
        m_Grid.ResetRows()
    End Sub

    Public Sub OpenLogFolder()
        Dim a_dirPath As String = LogService.GetLogDirectory()
        ' The folder is opened only if it already exists or could be created.
        If Not IfNotExistsThenCreateDirectory(a_dirPath) Then
            Return
        End If
        Process.Start(a_dirPath)
    End Sub

    Private Function IfNotExistsThenCreateDirectory(ByVal a_dirPath As String) As Boolean
        Try
            If Not IO.Directory.Exists(a_dirPath) Then
                IO.Directory.CreateDirectory(a_dirPath)
            End If
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
End Class
