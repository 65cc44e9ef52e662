''' <summary>
''' Describes one grid column: name, header text, width, alignment and, optionally, a column type,
''' button text and read-only flag. The three constructors map an alignment string the same way,
''' comparing it with three resource strings for left, centre and right and falling back to left for
''' anything else. They store the other values through the public setters. The shared GetId
''' functions return the column-type strings, and the setters let every value be changed later
''' without any checks.
''' </summary>
Public NotInheritable Class GridColumnDefinition
    Private _name As String
    Private _headerText As String
    Private _width As Integer
    ''' <summary>
    ''' Always MiddleLeft, MiddleCenter or MiddleRight after construction, unless SetAlignment is
    ''' called later.
    ''' </summary>
    Private _alignment As DataGridViewContentAlignment
    Private _columnType As String
    Private _buttonText As String
    Private _readOnly As Boolean

    ''' <summary>
    ''' Column type and button text stay Nothing here, and the read-only flag stays False.
    ''' </summary>
    Public Sub New(ByVal name As String, ByVal headerText As String, ByVal width As Integer, ByVal alignment As String)
        Me.SetName(name)
        Me.SetHeaderText(headerText)
        Me.SetWidth(width)
        ' A string matching none of the three falls to Case Else. Because Case Else and the first
        ' case both give MiddleLeft, only the centre and right strings change the result.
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
    ''' The read-only flag stays False here too, and only the seven-argument overload sets it.
    ''' </summary>
    Public Sub New(ByVal name As String, ByVal headerText As String, ByVal width As Integer, ByVal alignment As String, ByVal columnType As String, ByVal buttonText As String)
        Me.SetName(name)
        Me.SetHeaderText(headerText)
        Me.SetWidth(width)
        ' This is the same mapping as in the first constructor, so a change to the alignment
        ' strings must be made in all three constructors.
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
        Me.SetColumnType(columnType)
        Me.SetButtonText(buttonText)
    End Sub

    ''' <summary>
    ''' The only constructor that takes the read-only flag.
    ''' </summary>
    Public Sub New(ByVal name As String, ByVal headerText As String, ByVal width As Integer, ByVal alignment As String, ByVal columnType As String, ByVal buttonText As String, ByVal isReadOnly As Boolean)
        Me.SetName(name)
        Me.SetHeaderText(headerText)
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
        Me.SetColumnType(columnType)
        Me.SetButtonText(buttonText)
        Me.SetReadOnly(isReadOnly)
    End Sub

    ''' <summary>
    ''' Column type of a read-only text column. The log grid passes this same resource string.
    ''' </summary>
    Public Shared Function GetIdTextBox() As String
        ' Unlike the other GetId functions, this one resolves a resource string on each call
        ' instead of returning a literal.
        Return StringResolver.GetString(-1407430606)
    End Function

    ''' <summary>
    ''' Column type of an editable text column.
    ''' </summary>
    Public Shared Function GetIdTextBoxRw() As String
        ' Returns the literal "Default"; code that compares column types should use these
        ' functions rather than repeat the text.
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

    Public Function GetName() As String
        Return Me._name
    End Function

    Public Sub SetName(ByVal value As String)
        Me._name = value
    End Sub

    Public Function GetHeaderText() As String
        Return Me._headerText
    End Function

    Public Sub SetHeaderText(ByVal value As String)
        Me._headerText = value
    End Sub

    Public Function GetWidth() As Integer
        Return Me._width
    End Function

    Public Sub SetWidth(ByVal value As Integer)
        ' There is no range check, so a zero or negative width is stored as given.
        Me._width = value
    End Sub

    Public Function GetAlignment() As DataGridViewContentAlignment
        Return Me._alignment
    End Function

    Public Sub SetAlignment(ByVal value As DataGridViewContentAlignment)
        ' Any enum value is accepted here, not only the three that the constructors choose.
        Me._alignment = value
    End Sub

    Public Function GetColumnType() As String
        Return Me._columnType
    End Function

    Public Sub SetColumnType(ByVal value As String)
        ' Accepts any string, including Nothing, which the four-argument constructor leaves in
        ' place.
        Me._columnType = value
    End Sub

    Public Function GetButtonText() As String
        Return Me._buttonText
    End Function

    Public Sub SetButtonText(ByVal value As String)
        Me._buttonText = value
    End Sub

    Public Function GetReadOnly() As Boolean
        Return Me._readOnly
    End Function

    Public Sub SetReadOnly(ByVal value As Boolean)
        ' Columns built with the shorter constructors can be made read-only only through this
        ' setter.
        Me._readOnly = value
    End Sub
End Class
