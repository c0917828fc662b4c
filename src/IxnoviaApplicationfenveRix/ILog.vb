''' <summary>
''' Contract for adding one log message at a given LogTypes severity.
''' </summary>
Public Interface ILog
    Sub AddLogEntry(Level As LogTypes, Message As String)
End Interface
