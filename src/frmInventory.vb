' Takes an inventory count at one location. Picking a location lists the assets checked out there
' in the default row color. A polling timer then reads tag IDs and beeps for each known asset. If
' the asset is already listed, its row turns green; if not, it is added in tomato. A second timer
' blinks the scanning label while polling is active. Saving writes only the green and tomato rows
' to a timestamped XML file in the handheld directory, then closes the form.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports ArmoryApp.Logger

Public Class frmInventory
    ''' <summary>
    ''' Holds the last tag handled, so a tag left in range is processed once; it is cleared whenever
    ''' no tag is read, so the same tag presented again after a gap is processed again.
    ''' </summary>
    Dim LastTagID As String = ""
    Dim TagRecord As MiscClasses.AssetRecord = Nothing
    Dim Locations As List(Of String)
    Dim CurrentLocation As String

    ''' <summary>
    ''' True only while a location's checked-out assets are being added, so those rows keep the
    ''' default color and are not saved unless later scanned.
    ''' </summary>
    Dim LoadingLocationInventory As Boolean = False

#Region "Form Routines"
    ''' <summary>
    ''' Stops and releases both timers so no tick runs while the form is closing.
    ''' </summary>
    Private Sub frmInventory_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            tmrMain.Enabled = False
            tmrMain.Dispose()
            tmrMain = Nothing
            tmrScanning.Enabled = False
            tmrScanning.Dispose()
            tmrScanning = Nothing
            lblScanning.Visible = False
            lblScanning.ForeColor = System.Drawing.Color.LightGreen
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Error, "Exception occurred in:  {0}.{1}.  Error = {2}", Me.Name, "frmInventory_Closing", ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Both timers start before a location is chosen, so tags can be scanned while CurrentLocation
    ''' is still Nothing.
    ''' </summary>
    Private Sub frmInventory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim location As String

        Try

            For Each location In GLOBALS.AllLocations
                cboLocation.Items.Add(location)
            Next
            lblLocation.Visible = True
            cboLocation.Visible = True
            tmrMain.Enabled = True
            tmrScanning.Enabled = True
            Me.WindowState = FormWindowState.Maximized

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Error, "Exception occurred in:  {0}.{1}.  Error = {2}", Me.Name, "frmInventory_Load", ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' The timer is paused for the whole tick so a slow pass, such as one waiting on a MsgBox,
    ''' cannot run again on top of itself. The Finally block turns it back on for every path,
    ''' including the early Exit Sub ones. For reads "A1", "A1", "", "A1", only the first and fourth
    ''' are handled.
    ''' </summary>
    Private Sub tmrMain_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrMain.Tick
        Try
            tmrMain.Enabled = False
            Dim TagID As String = MiscClasses.GetTagID()
            If TagID = "" Then
                tmrMain.Enabled = True
                LastTagID = ""
                Exit Sub
            End If
            If TagID = LastTagID Then
                tmrMain.Enabled = True
                Exit Sub
            Else
                LastTagID = TagID
            End If

            Dim KnownAsset As Boolean = False
            ' The loop does not stop at the first match, so every record sharing this TagID beeps
            ' and is checked.
            For Each Ass As MiscClasses.AssetRecord In GLOBALS.AllAssets
                If Ass.TagID = TagID Then
                    GLOBALS.MakeHighBeep()
                    Me.TagRecord = Ass
                    KnownAsset = True
                    CheckListView(Ass)
                End If
            Next
            If KnownAsset = False Then
                MsgBox("Inventory:" & vbCrLf & _
                                "Tag Id:  " & TagID & vbCrLf & _
                                "Unknown Item", MsgBoxStyle.Information, "Item Not in database.")
            End If
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Error, "Exception occurred in:  {0}.{1}.  Error = {2}", Me.Name, "tmrMain_Tick", ex.ToString)
            MsgBox("An exception has occured in HandheldApp.tmrMain:  " & ex.ToString, MsgBoxStyle.Critical, "Handheld Exception")
        Finally
            tmrMain.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the label on each tick while polling is enabled, giving a blink; while tmrMain is
    ''' paused, during a tick or a save, the label is hidden.
    ''' </summary>
    Private Sub tmrScanning_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrScanning.Tick
        Try
            If tmrMain.Enabled = True Then
                If lblScanning.Visible = True Then
                    lblScanning.Visible = False
                Else
                    lblScanning.Visible = True
                End If
            Else
                lblScanning.Visible = False
            End If
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Error, "Exception occurred in:  {0}.{1}.  Error = {2}", Me.Name, "tmrScanning_Tick", ex.ToString)
        End Try
    End Sub

#End Region

#Region "Listview Routines"

    ''' <summary>
    ''' Matches rows by TagID through the AssetRecord stored in each row's Tag; a match turns green
    ''' as found.
    ''' </summary>
    Private Sub CheckListView(ByVal AssRec As MiscClasses.AssetRecord)
        Dim LVItem As ListViewItem
        Dim ListAsset As MiscClasses.AssetRecord = Nothing
        Dim found As Boolean = False

        Try
            For Each LVItem In lvInventory.Items
                ListAsset = CType(LVItem.Tag, MiscClasses.AssetRecord)
                If ListAsset.TagID = AssRec.TagID Then
                    LVItem.BackColor = Color.GreenYellow
                    found = True
                    Exit For
                End If
            Next

            If found = False Then
                AddToListView(AssRec)
            End If
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Error, "Exception occurred in:  {0}.{1}.  Error = {2}", Me.Name, "CheckListView", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Repeats the duplicate check because location loading calls this directly. The columns are
    ''' Type, Shift and SerialNumber, and the row's Tag keeps the record for the later casts.
    ''' </summary>
    Private Sub AddToListView(ByVal AssRec As MiscClasses.AssetRecord)
        Dim LVItem As ListViewItem
        Dim ListAsset As MiscClasses.AssetRecord = Nothing
        Dim found As Boolean = False

        Try
            For Each LVItem In lvInventory.Items
                ListAsset = CType(LVItem.Tag, MiscClasses.AssetRecord)
                If ListAsset.TagID = AssRec.TagID Then
                    found = True
                    Exit For
                End If
            Next

            If found = False Then
                Dim RecArray(2) As String
                RecArray(0) = AssRec.Type
                RecArray(1) = AssRec.Shift
                RecArray(2) = AssRec.SerialNumber
                LVItem = New ListViewItem(RecArray)
                LVItem.Tag = AssRec
                If Not LoadingLocationInventory Then LVItem.BackColor = Color.Tomato
                lvInventory.Items.Add(LVItem)
            End If

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Error, "Exception occurred in:  {0}.{1}.  Error = {2}", Me.Name, "AddToListView", ex.ToString)
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A suffix without a leading dot gets one, so "XML" and ".XML" both give ".XML". Prefix
    ''' "Inv_A_" yields "Inv_A_" followed by a 17-digit timestamp down to milliseconds, then ".XML".
    ''' </summary>
    Private Function MakeFileName(ByVal Prefix As String, ByVal Suffix As String) As String

        If Not Suffix.StartsWith(".") Then Suffix = "." & Suffix
        Return Prefix & Format(Now, "yyyyMMddHHmmssfff") & Suffix
    End Function

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' If no location was chosen, CurrentLocation is Nothing, which VB concatenation treats as
        ' empty, giving a name starting "Inv__".
        Dim InventoryFile As String = GLOBALS.HandHeldDirectory & MakeFileName("Inv_" & CurrentLocation & "_", "XML")
        Dim xDoc As XmlDocument = Nothing
        Dim AssetList As New List(Of MiscClasses.AssetRecord)
        Dim Added As Boolean = False

        Try
            tmrMain.Enabled = False
            'See if there are then changed backed colors to addThem to the list
            For Each LVItem As ListViewItem In lvInventory.Items
                ' Green rows were scanned and already listed, and tomato rows were scanned but not
                ' expected. Rows still in the default color, expected but never scanned, are left
                ' out.
                If LVItem.BackColor = Color.GreenYellow Or LVItem.BackColor = Color.Tomato Then
                    AssetList.Add(CType(LVItem.Tag, MiscClasses.AssetRecord))
                End If
            Next
            ' No file is written when nothing was scanned, but the form still closes.
            If AssetList.Count > 0 Then
                Using Writer As XmlWriter = XmlWriter.Create(InventoryFile)
                    Dim SerialWriter As XmlSerializer = _
                        New XmlSerializer(GetType(List(Of MiscClasses.AssetRecord)))
                    SerialWriter.Serialize(Writer, AssetList)
                    Writer.Close()
                End Using
            End If
            Me.Close()
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Error, "Exception occurred in:  {0}.{1}.  Error = {2}", Me.Name, "btnSave_Click", ex.ToString)
            MsgBox(ex.Message)
            ' On failure the form stays open and polling resumes, so the count can continue or the
            ' save can be retried.
            tmrMain.Enabled = True
        End Try

    End Sub

    Private Sub brnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles brnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hides the selector after the first pick, so each form counts one location. Only assets with
    ''' Disposition "O" checked out to that location are loaded, with the flag raised just around
    ''' each add.
    ''' </summary>
    Private Sub cboLocation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLocation.SelectedIndexChanged
        Dim Asset As MiscClasses.AssetRecord

        Try
            CurrentLocation = cboLocation.Text
            lblLocation.Visible = False
            cboLocation.Visible = False
            Me.Text = CurrentLocation


            For Each Asset In GLOBALS.AllAssets
                If Asset.CheckedOutLocation = CurrentLocation And Asset.Disposition = "O" Then
                    LoadingLocationInventory = True
                    AddToListView(Asset)
                    LoadingLocationInventory = False
                End If
            Next

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Error, "Exception occurred in:  {0}.{1}.  Error = {2}", Me.Name, "cboLocation_SelectedIndexChanged", ex.ToString)
        End Try

    End Sub

#End Region

End Class
