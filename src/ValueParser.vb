''' <summary>
''' Pulls one integer out of a received packet's data text by the entry's conversion parameter, then
''' reports it with the entry's name. ParseData must run before GetParsedValue, Describe or
''' GetDisplayText give a parsed result. m_value starts at -1 and keeps its old value when the
''' parameter matches no case. Only one case sets m_valueText, and once set it makes GetDisplayText
''' show that text instead of the integer.
''' </summary>
Public NotInheritable Class ValueParser

    Private m_entry As MessageValueItem
    Private m_value As Integer = -1
    Private m_valueText As String = Nothing

    Public Sub New(entry As MessageValueItem)
        m_entry = entry
    End Sub

    Public Sub ParseData(packet As ReceivedPacket)
        Dim valueText As String = String.Empty
        Dim cnvParam As String = m_entry.CnvParam
        Select Case cnvParam
            Case StringResolver.GetString(-1407419212)
                ' Mid is 1-based, so Mid(data, 5, 4) takes characters 5 to 8. CInt throws if the
                ' long from ToLong is outside the Integer range.
                valueText = Mid(packet.data, 5, 4)
                m_value = CInt(SafeConverter.ToLong(valueText))
            Case StringResolver.GetString(-1407419260)
                valueText = Mid(packet.data, 9, 4)
                m_value = CInt(SafeConverter.ToLong(valueText))
            Case StringResolver.GetString(-1407419244)
                valueText = Mid(packet.data, 15, 2)
                Dim flagValue As Integer = CInt(SafeConverter.ToLong(valueText))
                ' The two-character field at position 15 counts as 1 when it is 0 or 1, and any
                ' other number gives 0; the next case uses 0 or 2 instead.
                If flagValue = 0 OrElse flagValue = 1 Then
                    m_value = 1
                Else
                    m_value = 0
                End If
            Case StringResolver.GetString(-1407419164)
                valueText = Mid(packet.data, 15, 2)
                Dim flagValue As Integer = CInt(SafeConverter.ToLong(valueText))
                If flagValue = 0 OrElse flagValue = 2 Then
                    m_value = 1
                Else
                    m_value = 0
                End If
            Case StringResolver.GetString(-1407419148)
                valueText = Mid(packet.data, 13, 2)
                Dim charText As String = SafeConverter.ToCharString(valueText)
                ' Text that matches neither resolver string leaves m_value as it was, unlike the
                ' later character cases, which fall back to 0.
                If charText = StringResolver.GetString(-1407419366) Then
                    m_value = 1
                ElseIf charText = StringResolver.GetString(-1407419374) Then
                    m_value = 0
                End If
            Case StringResolver.GetString(-1407419197)
                valueText = Mid(packet.data, 1, 4)
                m_value = CInt(SafeConverter.ToLong(valueText))
            Case StringResolver.GetString(-1407419182)
                valueText = Mid(packet.data, 5, 4)
                m_value = CInt(SafeConverter.ToLong(valueText))
            Case StringResolver.GetString(-1407419359)
                valueText = Mid(packet.data, 9, 2)
                Dim charText As String = SafeConverter.ToCharString(valueText)
                If charText = StringResolver.GetString(-1407419366) Then
                    m_value = 1
                Else
                    m_value = 0
                End If
            Case StringResolver.GetString(-1407419378)
                valueText = Mid(packet.data, 9, 2)
                Dim charText As String = SafeConverter.ToCharString(valueText)
                If charText = StringResolver.GetString(-1407419286) Then
                    m_value = 1
                Else
                    m_value = 0
                End If
            Case StringResolver.GetString(-1407418642)
                valueText = Mid(packet.data, 1, 4)
                m_value = CInt(SafeConverter.ToLong(valueText))
                ' The same four characters give m_value through ToLong and m_valueText through
                ' ParseHexShort, and the display shows the latter. Nothing clears m_valueText, so
                ' it stays for later ParseData calls on this instance.
                m_valueText = CStr(CInt(SafeConverter.ParseHexShort(valueText)))
            Case StringResolver.GetString(-1407418659)
                valueText = Mid(packet.data, 5, 4)
                m_value = CInt(SafeConverter.ToLong(valueText))
            Case StringResolver.GetString(-1407418865)
                valueText = Mid(packet.data, 9, 2)
                m_value = CInt(SafeConverter.ToLong(valueText))
            Case StringResolver.GetString(-1407418753)
                valueText = Mid(packet.data, 11, 4)
                m_value = CInt(SafeConverter.ToLong(valueText))
        End Select
    End Sub

    Public Function GetValueName() As String
        Return m_entry.ValueName
    End Function

    Public Function GetCnvParam() As String
        Return m_entry.CnvParam
    End Function

    Public Function GetParsedValue() As Integer
        Return m_value
    End Function

    Public Function GetAddress() As Integer
        Return m_entry.Address
    End Function

    Public Function Describe() As String
        ' Shows the value name, the conversion parameter and the current integer, which is still
        ' -1 before any parse that sets it.
        Return String.Format(StringResolver.GetString(-1407419294), m_entry.ValueName, m_entry.CnvParam, m_value.ToString())
    End Function

    Public Function GetDisplayText() As String
        ' Uses the same resolver format as EtcDevice.GetIdString.
        If IsNothing(m_valueText) Then
            Return String.Format(StringResolver.GetString(-1407429474), m_entry.ValueName, m_value.ToString())
        Else
            Return String.Format(StringResolver.GetString(-1407429474), m_entry.ValueName, m_valueText.ToString())
        End If
    End Function
End Class
