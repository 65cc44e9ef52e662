' Polls a group of devices on a fixed interval. Initialize builds one client per configured device
' and keeps only those that connect. Start then requests data from all of them at once and again
' on every timer tick, and Stop halts the timer. Log entries from clients are forwarded unchanged
' through LogNotify, while the manager's own messages are prefixed with the group name. Initialize
' must run before Start, since Start refuses to run with no connected clients.
Imports System.Net.Mail
Imports System.Windows.Forms
Imports System.Xml.Serialization

Public NotInheritable Class DevicePollManager
    Private _group As DeviceGroup
    Private _clients As List(Of DeviceClient)
    Private _updateIntervalTimer As Timers.Timer

    Public Event LogNotify As DeviceLogHandler

    Public Sub New(ByVal group As DeviceGroup)
        Me._group = group
        Me._clients = New List(Of DeviceClient)
        Me._updateIntervalTimer = New Timers.Timer

        ' System.Timers.Timer raises Elapsed on a thread-pool thread, so RequestData runs off the
        ' UI thread.
        AddHandler Me._updateIntervalTimer.Elapsed,
            Sub(sender, e)
                Me.SendSigfoxAll()
                Return
            End Sub

        With Me._updateIntervalTimer
            .AutoReset = True
            ' Interval is in milliseconds, so UpdateIntervalSec 30 gives 30000, and AutoReset
            ' keeps the timer firing until it is stopped.
            .Interval = Me._group.UpdateIntervalSec * 1000
        End With
    End Sub

    Public Sub AddLogHandler(ByVal handler As DeviceLogHandler)
        AddHandler LogNotify, handler
    End Sub

    Public Sub RemoveLogHandler(ByVal handler As DeviceLogHandler)
        RemoveHandler LogNotify, handler
    End Sub

    Public Function Initialize() As Boolean
        Return Me.CreateDeviceObjectList()
    End Function

    Private Function CreateDeviceObjectList() As Boolean
        If (IsNothing(Me._group)) Then Return False

        Me._clients.Clear()

        Dim client As DeviceClient
        For Each appDevice In Me._group.DeviceList
            client = New DeviceClient(Me._group.Login, Me._group.Password, appDevice)
            AddHandler client.MessageReceived, New DeviceClient.MessageHandler(AddressOf Me.PassthroughSigfoxDeviceLogNotify)
            ' Clients that fail to connect are skipped, yet the method still returns True, even
            ' when none connected.
            If (client.TryConnect() = False) Then
                Continue For
            End If

            Me._clients.Add(client)
        Next

        Return True
    End Function

    Private Sub SendSigfoxAll()
        For Each device In Me._clients
            device.RequestData()
        Next
    End Sub

    Public Function Start() As Boolean
        If (Me._clients.Count < 1) Then
            Me.RaiseLogNotify(LogLevel.WARNING, StringResolver.GetString(-1407429370))
            Return False
        End If

        ' The first request goes out immediately rather than after a full interval.
        Me.SendSigfoxAll()
        Me._updateIntervalTimer.Start()

        Return True
    End Function

    Public Function [Stop]() As Boolean
        ' Clients stay connected, so a later Start resumes polling without calling Initialize
        ' again.
        Me._updateIntervalTimer.Stop()

        Return True
    End Function

    Private Sub PassthroughSigfoxDeviceLogNotify(ByRef log As LogEntry)
        RaiseEvent LogNotify(log)
        Return
    End Sub

    Private Sub RaiseLogNotify(ByVal level As LogLevel, ByVal msg As String)
        ' Group "North" with message "x" gives "North x".
        Dim logMessage As String = String.Format("{0} {1}",
                                                 Me._group.Name,
                                                 msg)
        RaiseEvent LogNotify(New LogEntry(level, logMessage))
        Return
    End Sub

    Public Sub Dispose()
        For Each device In Me._clients
            device.Reset()
        Next

        Me._updateIntervalTimer.Stop()
        Me._updateIntervalTimer.Close()
        Me._updateIntervalTimer.Dispose()

        Return
    End Sub

    Public Delegate Sub DeviceLogHandler(ByRef log As LogEntry)
End Class
