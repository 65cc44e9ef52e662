Public NotInheritable Class SingleInstanceGuard
  ''' <summary>
  ''' Checks that no other instance of the app is running
  ''' </summary>
  ''' <returns></returns>
  Public Shared Function IsSingleInstance() As Boolean
    Dim processName As String = Process.GetCurrentProcess.ProcessName
    Dim processesList As Process() = Process.GetProcessesByName(processName)

    ' The list includes this process, so index 0 alone means no other copy is running.
    If (UBound(processesList) > 0) Then
      Return False
    End If

    Return True

  End Function
End Class
