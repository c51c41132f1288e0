''' <summary>
''' Main menu form of the handheld app, shown maximized. On load it fills the shared collections of
''' assets, qualification definitions, employees and locations, then starts the RFID reader, shows
''' the assembly version and sets up file logging. Its buttons open the badge, asset and inventory
''' screens as modal dialogs, each created and disposed within its click handler, or exit the
''' application. Each handler catches its own exceptions and logs them through Logger.AppLogger with
''' the form and method name.
''' </summary>
Public Class frmMain

    Private Declare Sub GetSystemTime Lib "coredll" (ByRef lpSystemTime As SYSTEMTIME)
    Private Declare Function SetSystemTime Lib "coredll" (ByRef lpSystemTime As SYSTEMTIME) As Boolean
    ''' <summary>
    ''' Eight Int16 fields in this order mirror the native SYSTEMTIME layout, so the coredll calls
    ''' can fill or read it when it is passed ByRef.
    ''' </summary>
    Private Structure SYSTEMTIME
        Dim year As Int16
        Dim month As Int16
        Dim dayOfWeek As Int16
        Dim day As Int16
        Dim hour As Int16
        Dim minute As Int16
        Dim second As Int16
        Dim milliseconds As Int16
    End Structure

    Private Sub SetTheCPUTime()
        Try
            Dim st As SYSTEMTIME
            ' GetSystemTime fills st with the current time in UTC, not local time.
            GetSystemTime(st)
            st.hour += 1
        Catch ex As Exception
            Logger.AppLogger.LogMsg(Logger.LogLevel.Error, "Exception occurred in:  {0}.{1}.  Error = {2}", Me.Name, "SetTheCPUTime", ex.ToString)
        End Try
    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.WindowState = FormWindowState.Maximized
        Try

            AllAssets = LoadAllAssets()
            AllQualDEFS = LoadAllQualDefs()
            AllEmployees = LoadAllEmployees()
            LoadAllLocations()

            Dim errCode As Integer
            ' On failure InitRFID returns False and sets errCode through its ByRef argument. Only
            ' a message box is shown and loading carries on.
            If NordetorFunctions.InitRFID(errCode) = False Then
                MsgBox("InitRFID failed: ErrorCode=" & errCode, , "InitRFID")
            End If

            Dim ver As String = System.Reflection.Assembly.GetExecutingAssembly.FullName
            Dim ix As Integer = ver.IndexOf("Version=") + 8
            ver = ver.Substring(ix, ver.IndexOf(",", ix) - ix)

            Me.lblVersion.Text = "ver: " & ver

            Call SetTheCPUTime()


            ' The file logger is set up only after the data loads and RFID start, so messages
            ' logged earlier in this method go through whatever AppLogger held before this point.
            Logger.AppLogger.Clear()
            Logger.AppLogger.Add(New Logger.FileLogger(appLogLevel, HandHeldDirectory, "LOG"))

            Logger.AppLogger.LogMsgUncond(Logger.LogLevel.ALWAYS, "Starting NORVOVIK Armory Handheld applicaton version: {0}", ver)

        Catch ex As Exception
            Logger.AppLogger.LogMsg(Logger.LogLevel.Error, "Exception occurred in:  {0}.{1}.  Error = {2}", Me.Name, "frmMain_Load", ex.ToString)
            MsgBox("Error in frmMain_Load:  " & ex.Message)
        End Try
    End Sub


    Private Sub btnReadBadge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadBadge.Click
        Try
            Dim f As New frmReadBadge
            ' Using disposes the dialog when the block ends, even if ShowDialog throws, and the
            ' exception then reaches the Catch.
            Using f
                Dim d As DialogResult = f.ShowDialog()
                If d = DialogResult.OK Then
                End If
                f.Close()
            End Using
            f.Dispose()
            f = Nothing
        Catch ex As Exception
            Logger.AppLogger.LogMsg(Logger.LogLevel.Error, "Exception occurred in:  {0}.{1}.  Error = {2}", Me.Name, "btnReadBadge_Click", ex.ToString)
        End Try
    End Sub

    Private Sub btnReadAsset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadAsset.Click
        Dim f As New frmReadAsset
        Try
            Using f
                Dim d As DialogResult = f.ShowDialog()
                If d = DialogResult.OK Then
                End If
                f.Close()
            End Using
            f.Dispose()
            f = Nothing
        Catch ex As Exception
            Logger.AppLogger.LogMsg(Logger.LogLevel.Error, "Exception occurred in:  {0}.{1}.  Error = {2}", Me.Name, "btnReadAsset_Click", ex.ToString)
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Application.Exit()
    End Sub

    Private Sub btnInventory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInventory.Click
        Try
            Dim invent As New frmInventory
            ' ShowDialog blocks until the inventory form closes. Dispose then frees its controls,
            ' because a closed modal form is not disposed automatically.
            invent.ShowDialog()
            invent.Dispose()
            invent = Nothing
        Catch ex As Exception
            Logger.AppLogger.LogMsg(Logger.LogLevel.Error, "Exception occurred in:  {0}.{1}.  Error = {2}", Me.Name, "btnInventory_Click", ex.ToString)
            MsgBox(ex.Message)
        End Try
    End Sub


    Dim NowScanning As Boolean
    Dim LastTagID As String

    Private Sub btnScoring_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScoring.Click
    End Sub

End Class
