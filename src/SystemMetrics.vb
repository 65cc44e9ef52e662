Imports System.Diagnostics

Public NotInheritable Class SystemMetrics
    Dim _currentProcess As Process
    Dim _InstanceName As String
    Dim _ProcessCounter As PerformanceCounter
    Dim _CpuCounter As PerformanceCounter
    Dim _MemCounter As PerformanceCounter
    Dim _PerfCounterInit As Boolean = False


    Public Sub New()
        _InstanceName = String.Empty

        _currentProcess = Process.GetCurrentProcess

    End Sub


    Public Function StartCounters() As Boolean

        ' setupCpu runs in the background and is not awaited, so True is returned at once whatever
        ' the outcome. AreCountersReady reports the real result once setup has ended.
        setupCpu()
        Return True

    End Function

    ''' <summary>
    ''' Asynch method to setup performance counters
    ''' </summary>
    ''' <returns>True if counters could be created</returns>
    Private Async Function setupCpu() As Task(Of Boolean)
        Dim succeeded As Boolean = True

        Await Task.Run(Sub()

                           Try
                               _CpuCounter = New PerformanceCounter(StringResolver.GetString(-1407421568),
                                                                    CounterNames.PRC_TIME,
                                                                    StringResolver.GetString(-1407421447), True)
                               _MemCounter = New PerformanceCounter(StringResolver.GetString(-1407421492),
                                                                    StringResolver.GetString(-1407421478),
                                                                    StringResolver.GetString(-1407421447), True)
                               ' Started without waiting, so its result does not change succeeded.
                               setupProcessCounter()
                           Catch
                               '
                               ' Unable to initialize Perf counters 
                               '
                               succeeded = False
                           End Try

                           ' Takes a first sample so later reads have one to compare with, since
                           ' calculated counters read 0 on their first call. With no counter this
                           ' just returns 0.
                           GetCpuUsage()
                       End Sub)

        ' Stays False until the background work ends, so AreCountersReady reads False during setup
        ' as well as after failure.
        _PerfCounterInit = succeeded
        Return succeeded
    End Function

    ''' <summary>
    ''' Asynch method to setup the counter of current process
    ''' </summary>
    ''' <returns>True if counter could be created</returns>
    Private Async Function setupProcessCounter() As Task(Of Boolean)
        Dim succeeded As Boolean = True

        Await Task.Run(Sub()

                           Try
                               _InstanceName = FindInstanceName(_currentProcess.Id)
                               If _InstanceName <> String.Empty Then
                                   _ProcessCounter = New PerformanceCounter(CounterNames.PROCESS,
                                                                                       CounterNames.PRC_TIME,
                                                                                       _InstanceName, True)
                               Else
                                   succeeded = False
                               End If
                           Catch
                               '
                               ' Unable to initialize Perf counters 
                               '
                               succeeded = False
                           End Try

                           If succeeded AndAlso Not IsNothing(_ProcessCounter) Then
                               _ProcessCounter.NextValue()
                           End If
                       End Sub).ConfigureAwait(False)

        Return succeeded
    End Function


    ''' <summary>
    ''' Determine instance name to be used to identify current 
    ''' process among processes of the same name
    ''' </summary>
    ''' <param name="pid"></param>
    ''' <returns></returns>
    Public Function FindInstanceName(pid As Integer) As String
        Dim result As String = String.Empty

        Try

            ' Several processes can share one name, so the instance is matched by its process-ID
            ' counter value, not by name.
            Dim category = New PerformanceCounterCategory(CounterNames.PROCESS)
            If category.CounterExists(CounterNames.ID_PRC) Then
                Dim instance As String() = category.GetInstanceNames()
                For Each s As String In instance
                    Try
                        Using cnt = New PerformanceCounter(CounterNames.PROCESS, CounterNames.ID_PRC, s, True)
                            If Not IsNothing(cnt) AndAlso Not IsNothing(cnt.RawValue) AndAlso cnt.RawValue = pid Then
                                result = s
                                Exit For
                            End If
                        End Using

                    Catch
                    End Try
                Next
            End If
        Catch
            result = String.Empty
        End Try

        ' Empty when nothing matches or the category cannot be read; callers treat empty as
        ' failure.
        Return result
    End Function

    ''' <summary>
    ''' Determine if Perf is available or not. This routine 
    ''' return rightly only after counters of this class have been 
    ''' initialized.
    ''' </summary>
    ''' <returns>True if Pref is avaiable, otherwise false</returns>
    Public Function AreCountersReady() As Boolean
        Return _PerfCounterInit
    End Function

    ''' <summary>
    ''' Extract latest CPU reading
    ''' </summary>
    ''' <returns></returns>
    Public Function GetCpuUsage() As Single
        If IsNothing(_CpuCounter) Then
            ' 0 until background setup has created the counter, and always 0 if setup failed.
            Return 0.0
        Else
            Return _CpuCounter.NextValue()
        End If
    End Function

    ''' <summary>
    ''' Return current memory usage in percentage 
    ''' </summary>
    ''' <returns>Memory usage in percentage</returns>
    Public Function GetMemoryUsage() As Single
        Dim perc As Single
        Try
            ' Return the amount of memory (in bytes) on the local computer.
            Dim totalMemory As ULong = My.Computer.Info.TotalPhysicalMemory
            ' Returns the amount of memory that is currently available (in bytes) on the local computer.
            Dim availMemory As ULong = My.Computer.Info.AvailablePhysicalMemory
            Dim usedMemory As ULong = totalMemory - availMemory

            ' Example: 8 GiB total and 2 GiB available give 6 / 8 * 100 = 75.
            perc = CSng((usedMemory / totalMemory) * 100.0)
        Catch
            ' Any error while reading gives 0.
            Return (0.0)
        End Try

        Return perc
    End Function

    ''' <summary>
    ''' Extract complement of the memory counter reading
    ''' </summary>
    ''' <returns>100 minus the memory counter reading</returns>
    Public Function GetCpuIdlePercent() As Single
        If IsNothing(_MemCounter) Then
            Return 0.0
        Else
            ' Example: a reading of 30 returns 70.
            Return 100.0F - _MemCounter.NextValue()
        End If
    End Function

    ''' <summary>
    ''' Read processor time of current process
    ''' </summary>
    ''' <returns></returns>
    Public Function GetProcessCpuPercent() As Single
        If IsNothing(_ProcessCounter) Then
            ' Result blocks the caller until the instance search ends; setupProcessCounter does not
            ' resume on the caller's context, so a UI thread can wait here. On failure 0 is
            ' returned, and the next call tries again.
            Dim t As Task(Of Boolean) = setupProcessCounter()
            If Not t.Result Then
                Return 0.0
            End If
        End If

        Return _ProcessCounter.NextValue()

    End Function

    ''' <summary>
    ''' Read private byte mem usage 
    ''' </summary>
    ''' <returns></returns>
    Public Function GetPrivateMemoryMb() As Single
        If IsNothing(_currentProcess) Then
            Return 0.0
        End If
        ' Process keeps the values from its first read; Refresh makes the size current.
        _currentProcess.Refresh()

        ' Bytes are divided twice by 1024, so 52,428,800 bytes gives 50.
        Return CSng(_currentProcess.PrivateMemorySize64 / 1024 / 1024)

    End Function

End Class
