''' <summary>
''' Reads strings from the attached device
''' </summary>
Public NotInheritable Class DeviceReader
    ''' <summary>
    ''' Number of strings read by ReadStrings
    ''' </summary>
    Public Shared ReadOnly RegisterCount As Integer = 5

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Read one string
    ''' </summary>
    ''' <param name="channel">channel</param>
    ''' <param name="index">string index</param>
    ''' <param name="value">read value</param>
    ''' <param name="errorMessage">error message</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ReadString(ByVal channel As Integer, ByVal index As Integer, ByRef value As String, ByRef errorMessage As String) As Boolean
        ' reserved is passed to OpenDevice as its third argument and is not read again here.
        Dim reserved As Integer

        Try
            Dim handle As Integer
            ' A negative count is reported with its number and zero gets its own message. Both
            ' return before a handle is opened, so nothing needs closing, and value keeps whatever
            ' the caller passed in.
            Dim count As Integer = DeviceInterop.GetDeviceCount()
            Dim buffer As String
            Dim result As Integer
            Dim endIndex As Integer

            If count < 0 Then
                errorMessage = String.Format(StringResolver.GetString(-1407421688), count)
                Return False
            End If
            If count = 0 Then
                errorMessage = StringResolver.GetString(-1407421599)
                Return False
            End If

            ' The first argument is always 1. A negative handle means the open failed, and its
            ' number goes into the message.
            handle = DeviceInterop.OpenDevice(1, channel, reserved)
            If handle < 0 Then
                errorMessage = String.Format(StringResolver.GetString(-1407421608), handle)
                Return False
            End If

            ' The buffer is pre-filled with 512 null characters to give the interop call room to
            ' write into.
            buffer = New String(ControlChars.NullChar, 512)
            result = DeviceInterop.ReadDeviceString(handle, CShort(index), buffer)
            ' A nonzero result fails the read, and the handle is closed first so it is not left
            ' open.
            If result <> 0 Then
                errorMessage = String.Format(StringResolver.GetString(-1407421773), result, index)
                DeviceInterop.CloseDevice(handle)
                Return False
            End If

            ' The result is cut at the first match of the resolved marker. If no marker is found,
            ' value becomes empty, not the whole buffer.
            endIndex = buffer.IndexOf(StringResolver.GetString(-1407421714))
            If endIndex = -1 Then
                value = String.Empty
            Else
                value = buffer.Substring(0, endIndex)
            End If

            DeviceInterop.CloseDevice(handle)
        Catch ex As Exception
            ' Errors thrown anywhere in the block are reported through ex.Message.
            errorMessage = String.Format(StringResolver.GetString(-1407421722), ex.Message)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Read all strings
    ''' </summary>
    ''' <param name="channel">channel</param>
    ''' <param name="values">read values</param>
    ''' <param name="errorMessage">error message</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ReadStrings(ByVal channel As Integer, ByRef values As List(Of String), ByRef errorMessage As String) As Boolean
        Dim reserved As Integer

        Try
            Dim i As Integer
            Dim handle As Integer
            Dim count As Integer = DeviceInterop.GetDeviceCount()
            Dim buffer As String
            Dim result As Integer
            Dim endIndex As Integer

            If count < 0 Then
                ' Unlike ReadString, the count and the handle are turned into text with a resolved
                ' format before going into the message.
                errorMessage = String.Format(StringResolver.GetString(-1407421688), count.ToString(StringResolver.GetString(-1407421745)))
                Return False
            End If
            If count = 0 Then
                errorMessage = StringResolver.GetString(-1407421599)
                Return False
            End If

            ' One handle is opened and reused for all reads instead of one per string.
            handle = DeviceInterop.OpenDevice(1, channel, reserved)
            If handle < 0 Then
                errorMessage = String.Format(StringResolver.GetString(-1407421608), handle.ToString(StringResolver.GetString(-1407421745)))
                Return False
            End If

            ' Indices 0 to RegisterCount - 1 are read in order, which is five strings with
            ' RegisterCount = 5.
            For i = 0 To RegisterCount - 1
                buffer = New String(ControlChars.NullChar, 512)
                result = DeviceInterop.ReadDeviceString(handle, CShort(i), buffer)
                ' A failure part-way leaves the earlier strings in values. For example, an error
                ' at i = 3 returns False with three entries already added.
                If result <> 0 Then
                    errorMessage = String.Format(StringResolver.GetString(-1407421773), result, i)
                    DeviceInterop.CloseDevice(handle)
                    Return False
                End If

                endIndex = buffer.IndexOf(StringResolver.GetString(-1407421714))
                If endIndex = -1 Then
                    ' Strings are appended to the caller's list, which is not cleared, so earlier
                    ' items stay ahead of them, and a missing marker adds an empty entry.
                    values.Add(String.Empty)
                Else
                    values.Add(buffer.Substring(0, endIndex))
                End If
            Next

            DeviceInterop.CloseDevice(handle)
        Catch ex As Exception
            errorMessage = String.Format(StringResolver.GetString(-1407421722), ex.Message)
            Return False
        End Try

        Return True
    End Function
End Class
