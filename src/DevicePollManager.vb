Imports System.Net.Mail
Imports System.Windows.Forms
Imports System.Xml.Serialization

''' <summary>
''' Polls every connected device of one group on a repeating timer.
''' </summary>
Public NotInheritable Class DevicePollManager
    Private _sigfoxDevCtrl As DeviceGroup
    Private _sigfoxDevGroup As List(Of DeviceClient)
    Private _updateIntervalTimer As Timers.Timer

    Public Event LogNotify As DeviceLogHandler

    Public Sub New(ByVal sigfoxControl As DeviceGroup)
        Me._sigfoxDevCtrl = sigfoxControl
        Me._sigfoxDevGroup = New List(Of DeviceClient)
        Me._updateIntervalTimer = New Timers.Timer

        ' Elapsed runs on a pool thread, so RequestData and log handlers run off the UI thread.
        ' With AutoReset, a slow round can overlap the next one.
        AddHandler Me._updateIntervalTimer.Elapsed,
            Sub(sender, e)
                Me.SendSigfoxAll()
                Return
            End Sub

        With Me._updateIntervalTimer
            .AutoReset = True
            ' Read once here, seconds to milliseconds, e.g. 30 gives 30000. Later changes are
            ' ignored, and a value of zero or less throws.
            .Interval = Me._sigfoxDevCtrl.UpdateIntervalSec * 1000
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
        If (IsNothing(Me._sigfoxDevCtrl)) Then Return False

        ' Cleared so that calling Initialize again does not duplicate devices.
        Me._sigfoxDevGroup.Clear()

        Dim sigfoxDevice As DeviceClient
        For Each appDevice In Me._sigfoxDevCtrl.DeviceList
            sigfoxDevice = New DeviceClient(Me._sigfoxDevCtrl.Login, Me._sigfoxDevCtrl.Password, appDevice)
            ' The listener is attached before TryConnect, so any messages raised while connecting
            ' are forwarded.
            AddHandler sigfoxDevice.MessageReceived, New DeviceClient.MessageHandler(AddressOf Me.PassthroughSigfoxDeviceLogNotify)
            ' Devices that fail to connect are dropped. True is still returned even if none
            ' connected, and Start reports that case.
            If (sigfoxDevice.TryConnect() = False) Then
                Continue For
            End If

            Me._sigfoxDevGroup.Add(sigfoxDevice)
        Next

        Return True
    End Function

    Private Sub SendSigfoxAll()
        For Each device In Me._sigfoxDevGroup
            device.RequestData()
        Next
    End Sub

    Public Function Start() As Boolean
        If (Me._sigfoxDevGroup.Count < 1) Then
            Me.RaiseLogNotify(LogLevel.WARNING, StringResolver.GetString(-1407429370))
            Return False
        End If

        ' Polls once at once, because the timer's first tick comes only after a full interval.
        Me.SendSigfoxAll()
        Me._updateIntervalTimer.Start()

        Return True
    End Function

    ''' <summary>
    ''' Only halts the timer, and devices are kept, so Start can resume.
    ''' </summary>
    Public Function [Stop]() As Boolean
        Me._updateIntervalTimer.Stop()

        Return True
    End Function

    Private Sub PassthroughSigfoxDeviceLogNotify(ByRef log As LogEntry)
        RaiseEvent LogNotify(log)
        Return
    End Sub

    Private Sub RaiseLogNotify(ByVal level As LogLevel, ByVal msg As String)
        Dim logMessage As String = String.Format("{0} {1}",
                                                 Me._sigfoxDevCtrl.Name,
                                                 msg)
        RaiseEvent LogNotify(New LogEntry(level, logMessage))
        Return
    End Sub

    ''' <summary>
    ''' The timer is released here, so this object cannot be started again.
    ''' </summary>
    Public Sub Dispose()
        For Each device In Me._sigfoxDevGroup
            device.Reset()
        Next

        Me._updateIntervalTimer.Stop()
        Me._updateIntervalTimer.Close()
        Me._updateIntervalTimer.Dispose()

        Return
    End Sub

    Public Delegate Sub DeviceLogHandler(ByRef log As LogEntry)
End Class
