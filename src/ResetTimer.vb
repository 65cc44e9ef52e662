''' <summary>
''' Combines a one-shot 30-minute System.Timers.Timer with license checks. Elapsed is raised once
''' for each StartTimer call, since AutoReset is off, and Timers.Timer raises it on a thread-pool
''' thread. Expired is raised whenever LicenseGuard reports a state change while the license is
''' invalid. IsIdle is True exactly when the license is invalid.
''' </summary>
Public NotInheritable Class ResetTimer

    Public Event Elapsed As ElapsedCallback
    Public Event Expired As ExpiredCallback

#Region "Class Constructors"
    Public Sub New()
        AddHandler m_timer.Elapsed, AddressOf DoElapsed
        With m_timer
            .AutoReset = False
            .Enabled = False
            ' 30 min × 60 s × 1000 ms = 1800000.
            .Interval = 1800000 '30min
        End With

        AddHandler LicenseGuard.StateChanged,
            Sub()
                If LicenseGuard.IsLicenseValid() Then
                    'ライセンスが有効なら動作不要
                Else
                    RaiseEvent Expired()
                End If
            End Sub
    End Sub
#End Region

#Region "Public methods"
    Public Function TryReadValue(config As DeviceConfig, ByRef message As String) As Boolean
        ' Asks LicenseGuard whether the config's total device count is allowed; the message is
        ' passed ByRef and comes back through the caller's variable.
        Return LicenseGuard.CanAddDevices(config.GetTotalDeviceCount(), message)
    End Function
    Public Function IsIdle() As Boolean
        If LicenseGuard.IsLicenseValid() Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Sub StartTimer()
        m_timer.Start()
    End Sub
    Public Sub StopTimer()
        m_timer.Stop()
    End Sub
#End Region

#Region "Event procedures"
    Private Sub DoElapsed()
        RaiseEvent Elapsed()
    End Sub
#End Region

#Region "Properties"
    Public Function GetTimeoutSeconds() As Integer
        Return 30
    End Function
#End Region

#Region "Delegates"
    Public Delegate Sub ElapsedCallback()
    Public Delegate Sub ExpiredCallback()
#End Region

#Region "Private field"
    Private m_timer As New Timers.Timer

#End Region
End Class
