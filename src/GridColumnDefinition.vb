''' <summary>
''' Settings for one DataGridView column. The three constructors share the same alignment mapping,
''' which must be kept the same in each.
''' </summary>
Public NotInheritable Class GridColumnDefinition
    Private _headerText As String
    Private _dataPropertyName As String
    Private _width As Integer
    Private _alignment As DataGridViewContentAlignment
    Private _formatString As String
    Private _notes As String
    Private _visible As Boolean

    ''' <summary>
    ''' Format string and notes stay Nothing here. Visible stays False, so this column is hidden
    ''' unless SetVisible is called.
    ''' </summary>
    Public Sub New(ByVal headerText As String, ByVal dataPropertyName As String, ByVal width As Integer, ByVal alignment As String)
        Me.SetHeaderText(headerText)
        Me.SetDataPropertyName(dataPropertyName)
        Me.SetWidth(width)
        ' Matched against three resource strings. Any other text falls back to MiddleLeft.
        Select Case alignment
            Case StringResolver.GetString(-1407430442)
                Me.SetAlignment(DataGridViewContentAlignment.MiddleLeft)
            Case StringResolver.GetString(-1407430613)
                Me.SetAlignment(DataGridViewContentAlignment.MiddleCenter)
            Case StringResolver.GetString(-1407430594)
                Me.SetAlignment(DataGridViewContentAlignment.MiddleRight)
            Case Else
                Me.SetAlignment(DataGridViewContentAlignment.MiddleLeft)
        End Select
    End Sub

    ''' <summary>
    ''' Visible stays False here too, and only the seven-argument overload sets it.
    ''' </summary>
    Public Sub New(ByVal headerText As String, ByVal dataPropertyName As String, ByVal width As Integer, ByVal alignment As String, ByVal formatString As String, ByVal notes As String)
        Me.SetHeaderText(headerText)
        Me.SetDataPropertyName(dataPropertyName)
        Me.SetWidth(width)
        Select Case alignment
            Case StringResolver.GetString(-1407430442)
                Me.SetAlignment(DataGridViewContentAlignment.MiddleLeft)
            Case StringResolver.GetString(-1407430613)
                Me.SetAlignment(DataGridViewContentAlignment.MiddleCenter)
            Case StringResolver.GetString(-1407430594)
                Me.SetAlignment(DataGridViewContentAlignment.MiddleRight)
            Case Else
                Me.SetAlignment(DataGridViewContentAlignment.MiddleLeft)
        End Select
        Me.SetFormatString(formatString)
        Me.SetNotes(notes)
    End Sub

    ''' <summary>
    ''' The only constructor that takes visibility.
    ''' </summary>
    Public Sub New(ByVal headerText As String, ByVal dataPropertyName As String, ByVal width As Integer, ByVal alignment As String, ByVal formatString As String, ByVal notes As String, ByVal visible As Boolean)
        Me.SetHeaderText(headerText)
        Me.SetDataPropertyName(dataPropertyName)
        Me.SetWidth(width)
        Select Case alignment
            Case StringResolver.GetString(-1407430442)
                Me.SetAlignment(DataGridViewContentAlignment.MiddleLeft)
            Case StringResolver.GetString(-1407430613)
                Me.SetAlignment(DataGridViewContentAlignment.MiddleCenter)
            Case StringResolver.GetString(-1407430594)
                Me.SetAlignment(DataGridViewContentAlignment.MiddleRight)
            Case Else
                Me.SetAlignment(DataGridViewContentAlignment.MiddleLeft)
        End Select
        Me.SetFormatString(formatString)
        Me.SetNotes(notes)
        Me.SetVisible(visible)
    End Sub

    ''' <summary>
    ''' Column type of a read-only text column. The log grid passes this same resource string.
    ''' </summary>
    Public Shared Function GetIdTextBox() As String
        Return StringResolver.GetString(-1407430606)
    End Function

    ''' <summary>
    ''' Column type of an editable text column.
    ''' </summary>
    Public Shared Function GetIdTextBoxRw() As String
        Return "Default"
    End Function

    Public Shared Function GetIdButton() As String
        Return "Button"
    End Function

    Public Shared Function GetIdComboBox() As String
        Return "ComboBox"
    End Function

    Public Shared Function GetIdCheckBox() As String
        Return "CheckBox"
    End Function

    Public Function GetHeaderText() As String
        Return Me._headerText
    End Function

    Public Sub SetHeaderText(ByVal value As String)
        Me._headerText = value
    End Sub

    Public Function GetDataPropertyName() As String
        Return Me._dataPropertyName
    End Function

    Public Sub SetDataPropertyName(ByVal value As String)
        Me._dataPropertyName = value
    End Sub

    Public Function GetWidth() As Integer
        Return Me._width
    End Function

    Public Sub SetWidth(ByVal value As Integer)
        Me._width = value
    End Sub

    Public Function GetAlignment() As DataGridViewContentAlignment
        Return Me._alignment
    End Function

    Public Sub SetAlignment(ByVal value As DataGridViewContentAlignment)
        Me._alignment = value
    End Sub

    Public Function GetFormatString() As String
        Return Me._formatString
    End Function

    Public Sub SetFormatString(ByVal value As String)
        Me._formatString = value
    End Sub

    Public Function GetNotes() As String
        Return Me._notes
    End Function

    Public Sub SetNotes(ByVal value As String)
        Me._notes = value
    End Sub

    Public Function GetVisible() As Boolean
        Return Me._visible
    End Function

    Public Sub SetVisible(ByVal value As Boolean)
        Me._visible = value
    End Sub
End Class
