Imports System

Namespace Logger
    ''' <summary>
    ''' The program-wide logger: hands each message to every Logger it holds.
    ''' </summary>
    Public Class AppLogger
        Private Shared mLoggers As New List(Of Logger)

        Public Shared Sub Add(ByVal NewLogger As Logger)
            mLoggers.Add(NewLogger)
        End Sub

        Public Shared Sub Clear()
            mLoggers.Clear()
        End Sub

        '' Each logger applies its own level.
        Public Shared Sub LogMsg(ByVal Level As LogLevel, ByVal Fmt As String, ByVal ParamArray Params As Object())
            For Each OneLogger As Logger In mLoggers
                OneLogger.LogMsg(Level, Fmt, Params)
            Next
        End Sub

        Public Shared Sub LogMsgUncond(ByVal Level As LogLevel, ByVal Fmt As String, ByVal ParamArray Params As Object())
            For Each OneLogger As Logger In mLoggers
                OneLogger.LogMsgUncond(Level, Fmt, Params)
            Next
        End Sub
    End Class
End Namespace
