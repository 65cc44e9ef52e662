''' <summary>
''' Called by HttpExchange when its round trip completes, times out or fails; the argument is the
''' HttpExchange itself.
''' </summary>
Public Delegate Sub ResultCallback(ByVal result As Object)
