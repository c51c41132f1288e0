Imports System
Imports system.text
Imports system.string

Namespace Logger
    ''' <summary>
    ''' Subclasses write the message. Returning False, or throwing, from LogMessage passes the
    ''' message to the alternate logger.
    ''' </summary>
    Public MustInherit Class Logger
        '' Default log level and alternate logger; the constructors may override them.

        Protected mCurrentLogLevel As LogLevel = LogLevel.Error

        Protected mAltLogger As Logger = Nothing

        Protected mTimestampFormat As String = "yyyy-MM-dd HH:mm:ss"

        '' Sub-classes of the Logger class implement the actual writing of a message.
        Protected Friend MustOverride Function LogMessage(ByVal Timestamp As DateTime, ByVal Level As LogLevel, ByVal Fmt As String, ByVal ParamArray Params As Object()) As Boolean


        '' Constructors
        Public Sub New()
            mCurrentLogLevel = LogLevel.Error
            mAltLogger = Nothing
        End Sub

        Public Sub New(ByVal AltLogger As Logger)
            mCurrentLogLevel = LogLevel.Error
            mAltLogger = AltLogger
        End Sub


        ''' <summary>
        ''' Both level constructors set the level through the property, not the field.
        ''' </summary>
        Public Sub New(ByVal LogLevel As LogLevel)
            Me.CurrentLogLevel = LogLevel
            mAltLogger = Nothing
        End Sub

        Public Sub New(ByVal LogLevel As LogLevel, ByVal AltLogger As Logger)
            Me.CurrentLogLevel = LogLevel
            mAltLogger = AltLogger
        End Sub

        '' Properties
        Public Property CurrentLogLevel() As LogLevel
            Get
                Return mCurrentLogLevel
            End Get
            Set(ByVal Value As LogLevel)
                mCurrentLogLevel = Value
            End Set
        End Property

        Public Property TimestampFormat() As String
            Get
                Return mTimestampFormat
            End Get
            Set(ByVal Value As String)
                mTimestampFormat = Value
            End Set
        End Property

        '' The following set of method overloads is the key part of the logging "framework."
        Public Sub LogMsg(ByVal Level As LogLevel, ByVal Fmt As String, ByVal ParamArray Params As Object())
            ' A message is written only when its level compares at or below the current level.
            ' With the default Error, only Error and levels ordered before it pass.
            If Level <= Me.mCurrentLogLevel Then
                Me.LogMsgUncond(Level, Fmt, Params)
            End If
        End Sub

        Public Sub LogMsgUncond(ByVal Level As LogLevel, ByVal Fmt As String, ByVal ParamArray Params As Object())
            Try
                ' The timestamp is taken once here, so the alternate logger records the same time.
                Me.LogTheMessage(DateTime.Now, Level, Fmt, Params)
            Catch e As Exception
                '' Shouldn't be able to hit this, but let's be safe
            End Try
        End Sub

        '' Hands the message to this logger; if it was not logged, the alternate
        '' logger (if any) gets it instead.
        Protected Sub LogTheMessage(ByVal Timestamp As DateTime, ByVal Level As LogLevel, ByVal Fmt As String, ByVal ParamArray Params As Object())
            Dim MsgDone As Boolean = False

            '' If an Exception is thrown, assume the message was not logged.
            Try
                MsgDone = LogMessage(Timestamp, Level, Fmt, Params)
            Catch
            End Try

            If Not MsgDone AndAlso mAltLogger IsNot Nothing Then
                ' LogMessage is called directly, so the alternate logger's own alternate is never
                ' tried. Its exceptions reach the empty catch in LogMsgUncond and are dropped.
                mAltLogger.LogMessage(Timestamp, Level, Fmt, Params)
            End If
        End Sub

        '' This function is responsible for formatting the message with timestamp and level.
        Protected Function FormatMessage(ByVal Timestamp As DateTime, ByVal Level As LogLevel, ByVal Fmt As String, ByVal ParamArray Params As Object()) As String
            Dim Msg As String = "?"
            Try
                Msg = String.Format(Fmt, Params)
            Catch
                ' Level fills {0} and is unused. {1} shows the format string that failed, and the
                ' parameters are lost.
                Msg = String.Format("Exception in Logger.FormatMessage (Fmt='{1}')", Level, Fmt)
            End Try
            ' The output is the timestamp in mTimestampFormat, then the level name, then the text,
            ' joined by ": ".
            Dim CompositeMsg As String = String.Format("{0}: {1}: {2}", _
                            Timestamp.ToString(mTimestampFormat), Level, Msg)

            Return CompositeMsg
        End Function

    End Class
End Namespace
