Imports ArmoryApp.Logger

Public Class LoggerTests
    ''' <summary>Keeps each formatted message; answers or throws as told.</summary>
    Private Class RecordingLogger
        Inherits Logger.Logger
        Public Lines As New List(Of String)
        Public Answer As Boolean = True
        Public Throws As Boolean = False

        Public Sub New(ByVal Level As LogLevel, Optional ByVal AltLogger As Logger.Logger = Nothing)
            MyBase.New(Level, AltLogger)
        End Sub

        Protected Overrides Function LogMessage(ByVal Timestamp As DateTime, ByVal Level As LogLevel, ByVal Fmt As String, ByVal ParamArray Params As Object()) As Boolean
            If Throws Then Throw New IOException("card removed")
            Lines.Add(FormatMessage(Timestamp, Level, Fmt, Params))
            Return Answer
        End Function
    End Class

    <Fact>
    Public Sub LogMsgPassesLevelsAtOrBelowTheCurrentOne()
        Dim Log As New RecordingLogger(LogLevel.ErrorSevere)
        Log.LogMsg(LogLevel.Error, "dropped")
        Log.LogMsg(LogLevel.ErrorSevere, "severe {0}", 1)
        Log.LogMsg(LogLevel.ALWAYS, "always")
        Log.LogMsgUncond(LogLevel.Error, "unconditional")
        Assert.Equal(3, Log.Lines.Count)
        Assert.EndsWith(": ErrorSevere: severe 1", Log.Lines(0))
        Assert.EndsWith(": ALWAYS: always", Log.Lines(1))
        Assert.EndsWith(": Error: unconditional", Log.Lines(2))
        Assert.Matches("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d: ", Log.Lines(0))
    End Sub

    <Fact>
    Public Sub AlternateLoggerGetsWhatThePrimaryDidNotLog()
        Dim Alt As New RecordingLogger(LogLevel.Error)
        Dim Primary As New RecordingLogger(LogLevel.Error, Alt)
        Primary.LogMsg(LogLevel.Error, "kept")
        Assert.Empty(Alt.Lines)
        Primary.Answer = False
        Primary.LogMsg(LogLevel.Error, "refused")
        Primary.Throws = True
        Primary.LogMsg(LogLevel.Error, "thrown {0}", "x")
        Assert.Equal(2, Alt.Lines.Count)
        Assert.EndsWith(": Error: refused", Alt.Lines(0))
        Assert.EndsWith(": Error: thrown x", Alt.Lines(1))
    End Sub

    <Fact>
    Public Sub FileLoggerAppendsALineToItsFile()
        Dim dir As String = NewHandheld(LoadData:=False)
        Dim Log As New FileLogger(LogLevel.Error, dir, "LOG")
        Log.LogMsg(LogLevel.Error, "Exception occurred in:  {0}.{1}", "frmInventory", "btnSave_Click")
        Log.LogMsg(LogLevel.Error, "bad {3}", "only one")
        Dim LogFile As String = Assert.Single(Directory.GetFiles(dir, "LOG*"))
        Dim Lines As String() = File.ReadAllLines(LogFile)
        Assert.Equal(2, Lines.Length)
        Assert.Matches("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d: Error: Exception occurred in:  frmInventory.btnSave_Click$", Lines(0))
        Assert.EndsWith(": Error: Exception in Logger.FormatMessage (Fmt='bad {3}')", Lines(1))
    End Sub

    <Fact>
    Public Sub AppLoggerHandsEachMessageToEveryLogger()
        Dim Severe As New RecordingLogger(LogLevel.ErrorSevere)
        Dim Errors As New RecordingLogger(LogLevel.Error)
        Try
            AppLogger.Add(Severe)
            AppLogger.Add(Errors)
            AppLogger.LogMsg(LogLevel.Error, "filtered")
            AppLogger.LogMsgUncond(LogLevel.Error, "everyone")
            AppLogger.Clear()
            AppLogger.LogMsgUncond(LogLevel.ALWAYS, "nobody")
            Assert.Single(Severe.Lines)
            Assert.Equal(2, Errors.Lines.Count)
            Assert.EndsWith(": Error: everyone", Severe.Lines(0))
        Finally
            AppLogger.Clear()
        End Try
    End Sub
End Class
