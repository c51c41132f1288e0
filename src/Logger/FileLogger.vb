Imports System
Imports System.IO

Namespace Logger
    ''' <summary>
    ''' Appends each message as one line to a log file in Directory, named Prefix and the date.
    ''' </summary>
    Public Class FileLogger
        Inherits Logger

        Protected mFileName As String

        Public Sub New(ByVal LogLevel As LogLevel, ByVal Directory As String, ByVal Prefix As String)
            MyBase.New(LogLevel)
            mFileName = Directory & Prefix & DateTime.Now.ToString("yyyyMMdd") & ".txt"
        End Sub

        Protected Friend Overrides Function LogMessage(ByVal Timestamp As DateTime, ByVal Level As LogLevel, ByVal Fmt As String, ByVal ParamArray Params As Object()) As Boolean
            File.AppendAllText(mFileName, FormatMessage(Timestamp, Level, Fmt, Params) & Environment.NewLine)
            Return True
        End Function
    End Class
End Namespace
