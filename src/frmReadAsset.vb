' A data-entry screen that waits for an asset tag to be read, shows the matching record from
' GLOBALS.AllAssets, and lets the user change its inspection dates and notes. tmrAIMain polls
' MiscClasses.GetTagID. When the tag is known it fills the controls through SetFields and stops
' polling. When the tag is unknown it reports it once and keeps polling. tmrAIScanning blinks a
' "looking" label while polling is on. Exit sends the controls through SaveAssetRecord into
' SaveAssetUpdate, which appends to an XML file, then closes the form; Clear resets the controls
' and restarts polling.
Imports ArmoryApp.Logger

Public Class frmReadAsset
    ''' <summary>
    ''' Record currently shown; while it is Nothing, tmrAIMain_Tick keeps polling, and
    ''' SaveAssetRecord creates a new record instead of updating this one.
    ''' </summary>
    Dim TagREcord As MiscClasses.AssetRecord
    ''' <summary>
    ''' Last tag read while no record was held; it is reset to empty whenever the reader returns no
    ''' tag, and it stops the unknown-item message from repeating.
    ''' </summary>
    Dim LastTagID As String
    ''' <summary>
    ''' Each timer is disabled before it is disposed, so no Tick runs against a disposed timer while
    ''' the form closes.
    ''' </summary>
    Private Sub frmReadAsset_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            Me.tmrAIMain.Enabled = False
            Me.tmrAIMain.Dispose()
            Me.tmrAIMain = Nothing
            Me.tmrAIScanning.Enabled = False
            Me.tmrAIScanning.Dispose()
            Me.tmrAIScanning = Nothing
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.ErrorSevere, "Exception occurred in:  {0}.{1}.  Error = {2}", Me.Name, "frmReadAsset_Closing", ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Starts polling; the 1/1/1900 dates are the same "no date" value that ClearFields writes.
    ''' </summary>
    Private Sub frmReadAsset_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.tmrAIMain.Enabled = True
            Me.WindowState = FormWindowState.Maximized
            Me.dtpMonthlyDate.Value = #1/1/1900#
            Me.dtpSemiAnnualDate.Value = #1/1/1900#
            Me.dtpQuarterlyDate.Value = #1/1/1900#
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.ErrorSevere, "Exception occurred in:  {0}.{1}.  Error = {2}", Me.Name, "frmReadAsset_Load", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the controls to the state Load leaves them in, but does not restart polling;
    ''' btnClear_Click does that.
    ''' </summary>
    Private Sub ClearFields()
        Try
            Me.lblTagID.Text = ""
            Me.lblAssetType.Text = ""
            Me.lblSerialNumber.Text = ""
            Me.dtpMonthlyDate.Value = #1/1/1900#
            Me.dtpSemiAnnualDate.Value = #1/1/1900#
            Me.dtpQuarterlyDate.Value = #1/1/1900#
            Me.txtMiscNotes.Text = ""
            TagREcord = Nothing
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.ErrorSevere, "Exception occurred in:  {0}.{1}.  Error = {2}", Me.Name, "ClearFields", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the held record onto the controls. A Nothing text field leaves the control's previous
    ''' text unchanged, and any exception is only logged.
    ''' </summary>
    Private Sub SetFields()
        Try
            If (TagREcord.TagID IsNot Nothing) Then
                Me.lblTagID.Text = TagREcord.TagID
            End If
            If (TagREcord.Type IsNot Nothing) Then
                Me.lblAssetType.Text = TagREcord.Type
            End If
            If (TagREcord.SerialNumber IsNot Nothing) Then
                Me.lblSerialNumber.Text = TagREcord.SerialNumber
            End If
            If (IsDate(TagREcord.MonthlyInspection)) Then
                Me.dtpQuarterlyDate.Value = TagREcord.QuarterlyInspection.ToShortDateString
            End If
            If (IsDate(TagREcord.QuarterlyInspection)) Then
                Me.dtpMonthlyDate.Value = TagREcord.MonthlyInspection.ToShortDateString
            End If
            If (IsDate(TagREcord.SemiAnnualInspection)) Then
                Me.dtpSemiAnnualDate.Value = TagREcord.SemiAnnualInspection.ToShortDateString
            End If
            If (TagREcord.Misc IsNot Nothing) Then
                Me.txtMiscNotes.Text = TagREcord.Misc
            End If
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.ErrorSevere, "Exception occurred in:  {0}.{1}.  Error = {2}", Me.Name, "SetFields", ex.ToString)
            Application.DoEvents()
        End Try
    End Sub

    ''' <summary>
    ''' The Finally re-enables btnWriteToTag even when building or saving the record throws, and the
    ''' inner Catch shows the error to the user.
    ''' </summary>
    Private Sub SaveAssetRecord()
        Try
            Try
                Me.btnWriteToTag.Enabled = False
                If (TagREcord Is Nothing) Then
                    TagREcord = New MiscClasses.AssetRecord
                End If
                ' ToShortDateString drops the time part, so a date set through a "today" link is
                ' stored without its time.
                TagREcord.MonthlyInspection = Me.dtpMonthlyDate.Value.ToShortDateString
                TagREcord.QuarterlyInspection = Me.dtpQuarterlyDate.Value.ToShortDateString
                TagREcord.SemiAnnualInspection = Me.dtpSemiAnnualDate.Value.ToShortDateString
                TagREcord.SerialNumber = Me.lblSerialNumber.Text
                TagREcord.TagID = Me.lblTagID.Text
                TagREcord.Misc = Me.txtMiscNotes.Text
                ' SaveAssetUpdate catches its own errors, so the Catch below only sees failures
                ' from the assignments above.
                SaveAssetUpdate(TagREcord)

            Catch ex As Exception
                AppLogger.LogMsg(LogLevel.ErrorSevere, "Exception occurred in:  {0}.{1}.  Error = {2}", Me.Name, "SaveAssetRecord", ex.ToString)
                MsgBox("ErrorToString writing to tag:  " + ex.Message)
            End Try
        Finally
            Me.btnWriteToTag.Enabled = True
        End Try
    End Sub


#Region "SaveAssetUpdate"

    ''' <summary>
    ''' This function will take the asset passed inn
    ''' and save it to the device for updating the database
    ''' at a later time.
    ''' </summary>
    Private Function SaveAssetUpdate(ByVal AssRec As MiscClasses.AssetRecord) As Boolean
        Dim xmlnode As Xml.XmlNode
        ' The path is built by plain concatenation, so HandHeldDirectory has to end with a path
        ' separator.
        Dim fName As String = GLOBALS.HandHeldDirectory + "AssetUpdates.XML"
        Dim xmlEventNode As Xml.XmlNode
        Try
            Dim xmlD As System.Xml.XmlDocument
            ' An existing file is extended, and a missing file is started from setupXMLDocument
            ' with a new AssetUpdates root; each call adds one Asset, even when the same AssetID
            ' was saved before.
            If IO.File.Exists(fName) Then
                xmlD = New System.Xml.XmlDocument
                xmlD.Load(fName)
                ' The root element, after any XML declaration, is detached so the new Asset can be
                ' added under it and the node appended back as the document's root before saving.
                xmlEventNode = xmlD.DocumentElement
                xmlD.RemoveChild(xmlEventNode)
            Else
                xmlD = GLOBALS.setupXMLDocument()
                xmlEventNode = xmlD.CreateElement("AssetUpdates")
            End If
            Dim xmlCurrent As Xml.XmlNode
            ' Each Asset holds only AssetID and the three inspection dates, so after two saves the
            ' file reads AssetUpdates containing two Asset elements in save order.
            xmlCurrent = xmlD.CreateElement("Asset")

            xmlnode = xmlD.CreateElement("AssetID")
            xmlnode.InnerText = CStr(AssRec.AssetID)
            xmlCurrent.AppendChild(xmlnode)

            xmlnode = xmlD.CreateElement("MonthlyInspection")
            xmlnode.InnerText = AssRec.MonthlyInspection.ToShortDateString
            xmlCurrent.AppendChild(xmlnode)

            xmlnode = xmlD.CreateElement("QuarterlyInspection")
            xmlnode.InnerText = AssRec.QuarterlyInspection.ToShortDateString
            xmlCurrent.AppendChild(xmlnode)

            xmlnode = xmlD.CreateElement("SemiannualInspection")
            xmlnode.InnerText = AssRec.SemiAnnualInspection.ToShortDateString
            xmlCurrent.AppendChild(xmlnode)

            xmlEventNode.AppendChild(xmlCurrent)
            xmlD.AppendChild(xmlEventNode)
            ' Save rewrites the whole file with the old entries plus the new one.
            xmlD.Save(fName)

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.ErrorSevere, "Exception occurred in:  {0}.{1}.  Error = {2}", Me.Name, "SaveAssetUpdate", ex.ToString)
            MsgBox("Error saving Asset Qualification:  " + ex.Message)
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Each link sets one picker to the current time: test fire sets Quarterly, clean sets Monthly,
    ''' and inspect sets SemiAnnual.
    ''' </summary>
    Private Sub llTestFireToday_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles llTestFireToday.Click
        Me.dtpQuarterlyDate.Value = Now()
    End Sub

    Private Sub llCleanToday_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles llCleanToday.Click
        Me.dtpMonthlyDate.Value = Now()
    End Sub

    Private Sub llInspectToday_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles llInspectToday.Click
        Me.dtpSemiAnnualDate.Value = Now()
    End Sub

    ''' <summary>
    ''' Closes without saving, so picker and note edits are lost.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' SaveAssetRecord handles its own errors, so the form closes even when saving fails.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        SaveAssetRecord()
        Me.Close()
    End Sub

    Private Sub tmrAIMain_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrAIMain.Tick
        Dim CTagID As String = ""
        Try
            ' Polling is switched off first because MsgBox pumps messages and would otherwise let
            ' further ticks run while it is open.
            Me.tmrAIMain.Enabled = False
            CTagID = MiscClasses.GetTagID()
            ' Emptying LastTagID here means an unknown tag that is removed and presented again is
            ' reported again.
            If (CTagID = "") Then
                Me.tmrAIMain.Enabled = True
                LastTagID = ""
                Exit Sub
            Else
                Dim KnownAsset As Boolean = False
                ' The loop does not stop at a match, so when several records share a tag ID, the
                ' last one is the one shown, and the device beeps once per match.
                For Each a As MiscClasses.AssetRecord In GLOBALS.AllAssets
                    If (a.TagID = CTagID) Then
                        GLOBALS.MakeHighBeep()
                        KnownAsset = True
                        Me.TagREcord = a
                        SetFields()
                    End If
                Next
                ' Example: unknown tag "X" read on two ticks in a row; the first tick sees
                ' LastTagID "" and shows the message, and the second sees "X" and does not.
                If (Not KnownAsset) And CTagID <> LastTagID Then
                    MsgBox("Tag Id:  " + CTagID + vbCrLf + "Unknown Item", MsgBoxStyle.Information, "Item Not in database.")
                End If
            End If
            ' Once a known tag has been shown, polling stays off until btnClear_Click turns it
            ' back on.
            If (TagREcord Is Nothing) Then
                Me.tmrAIMain.Enabled = True
                ' Remembered so an unknown tag left in range is reported once.
                LastTagID = CTagID
            End If

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.ErrorSevere, "Exception occurred in:  {0}.{1}.  Error = {2}", Me.Name, "tmrAIMain_Tick", ex.ToString)
        End Try
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Clearing drops the held record, so the next scan can load a different asset.
        ClearFields()
        If (Me.tmrAIMain.Enabled = False) Then
            Me.tmrAIMain.Enabled = True
        End If
    End Sub

    Private Sub tmrAIScanning_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrAIScanning.Tick
        Try
            ' The label toggles on every tick while polling is on, giving a blink, and it stays
            ' hidden while polling is stopped.
            If (Me.tmrAIMain.Enabled = True) Then
                If (Me.lblLooking.Visible) Then
                    Me.lblLooking.Visible = False
                Else
                    Me.lblLooking.Visible = True
                End If
            Else
                Me.lblLooking.Visible = False
            End If

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.ErrorSevere, "Exception occurred in:  {0}.{1}.  Error = {2}", Me.Name, "tmrAIScanning_Tick", ex.ToString)
        End Try
    End Sub
End Class
