Namespace Logger
    ''' <summary>
    ''' Lower values are more important. Logger.LogMsg passes a message whose level is at or below
    ''' the logger's current level.
    ''' </summary>
    Public Enum LogLevel
        ALWAYS = 0
        ErrorSevere = 1
        [Error] = 2
    End Enum
End Namespace
