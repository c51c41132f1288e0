' Runs a maximized badge-reading screen that polls for a tag, matches it against AllEmployees and
' shows the matching employee's name and ID. tmrMain does the polling and turns itself off during
' each tick, staying off after a match until ClearScreen turns it back on. tmrScanning blinks the
' status label only while tmrMain is on, so the blinking shows that polling is active. The matched
' record is kept in TagRecord, which the qualification button passes on to frmEditUserQual.
Imports Microsoft.Win32
Imports ArmoryApp.GLOBALS
Imports ArmoryApp.Logger
Imports ArmoryApp.Logger.AppLogger

Partial Public Class frmReadBadge

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private LastTagID As String = ""
    Private NowScanning As Boolean
    Private TagRecord As MiscClasses.EmployeeRecord
    Private TagWritten As Boolean = False
    Private DefaultBackgroud As Drawing.Color

    ''' <summary>
    ''' Stops and disposes both timers so that no tick can reach controls that are being torn down.
    ''' </summary>
    Private Sub frmReadBadge_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            tmrMain.Enabled = False
            tmrMain.Dispose()
            tmrMain = Nothing
            tmrScanning.Enabled = False
            tmrScanning.Dispose()
            tmrScanning = Nothing

        Catch ex As Exception
            LogMsg(LogLevel.Error, "Exception occurred in:  {0}.{1}.  Error = {2}", Me.Name, "frmReadBadge_Closing", ex.ToString)
        End Try

    End Sub

    Private Sub frmReadBadge_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Stores the label's original color before tmrScanning starts, because the blink
            ' handler restores this value whenever the status text is not "Looking".
            DefaultBackgroud = lblStatus.BackColor

            Me.WindowState = FormWindowState.Maximized
            tmrMain.Enabled = True
            tmrScanning.Enabled = True
        Catch ex As Exception
            LogMsg(LogLevel.Error, "Exception occurred in:  {0}.{1}.  Error = {2}", Me.Name, "frmReadBadge_Load", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Besides blanking the fields, this hides the qualification button so it cannot open a stale
    ''' record, and it turns polling back on after a match had stopped it.
    ''' </summary>
    Private Sub ClearScreen()
        Try
            lblTagID.Text = String.Empty
            lblOfficerName.Text = String.Empty
            lblEmployeeID.Text = String.Empty
            btnNewQualification.Visible = False
            tmrMain.Enabled = True
        Catch ex As Exception
            LogMsg(LogLevel.Error, "Exception occurred in:  {0}.{1}.  Error = {2}", Me.Name, "ClearScreen", ex.ToString)
        End Try
    End Sub

    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ClearScreen()
    End Sub

    Private Sub btnNewQualification_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewQualification.Click
        Try
            ' The button only becomes visible after a tick sets TagRecord, so the record is
            ' present here; EmployeeId is converted with CInt.
            Using f As New frmEditUserQual(CInt(TagRecord.EmployeeId))
                f.ShowDialog()
            End Using
        Catch ex As Exception
            LogMsg(LogLevel.Error, "Exception occurred in:  {0}.{1}.  Error = {2}", Me.Name, "btnNewQualification_Click", ex.ToString)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub tmrMain_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrMain.Tick
        Dim TagID As String
        Dim RecordFound As Boolean = False
        Dim OneRec As MiscClasses.EmployeeRecord = Nothing
        Try
            ' Turns the timer off for the whole tick so a slow read cannot start another tick;
            ' each path below that should keep polling turns it back on.
            tmrMain.Enabled = False
            lblStatus.Text = "Looking for Badge"
            TagID = MiscClasses.GetTagID()
            lblTagID.Text = TagID
            If TagID <> "" Then
                MakeHighBeep()
                RecordFound = False
                ' The loop does not stop at the first match, so if several records share a tag,
                ' the last one in the list is the one shown.
                For Each OneRec In AllEmployees
                    If OneRec.TagID = TagID Then
                        TagRecord = OneRec
                        lblOfficerName.Text = TagRecord.FullName
                        lblEmployeeID.Text = TagRecord.EmployeeId
                        RecordFound = True
                        lblStatus.Text = "Badge Aquired"
                        btnNewQualification.Visible = True
                    End If
                Next
                ' An unknown tag keeps polling, but a match leaves tmrMain off, so reading stops
                ' until Clear is pressed.
                If RecordFound = False Then
                    lblStatus.Text = "Unknown Tag"
                    tmrMain.Enabled = True
                    Exit Sub
                End If

            Else
                LastTagID = ""
                tmrMain.Enabled = True
            End If

        Catch ex As Exception
            LogMsg(LogLevel.Error, "Exception occurred in:  {0}.{1}.  Error = {2}", Me.Name, "tmrMain_Tick", ex.ToString)
            ' Turns polling back on after an error, because the timer was turned off at the start
            ' of the tick.
            tmrMain.Enabled = True
        End Try
    End Sub

    Private Sub tmrScanning_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrScanning.Tick
        Try
            ' Each tick flips the label's visibility to make it blink. When tmrMain is off, after
            ' a match or during a tick, the label is hidden instead.
            If tmrMain.Enabled = True Then
                If lblStatus.Text.StartsWith("Looking") Then
                    lblStatus.BackColor = Drawing.Color.LightGreen
                Else
                    lblStatus.BackColor = DefaultBackgroud
                End If
                If lblStatus.Visible = True Then
                    lblStatus.Visible = False
                Else
                    lblStatus.Visible = True
                End If
            Else
                lblStatus.Visible = False
            End If
        Catch ex As Exception
            LogMsg(LogLevel.Error, "Exception occurred in:  {0}.{1}.  Error = {2}", Me.Name, "tmrScanning_Tick", ex.ToString)
        End Try
    End Sub
End Class
