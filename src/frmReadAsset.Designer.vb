<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReadAsset
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReadAsset))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblSerialNumber = New System.Windows.Forms.Label
        Me.lblUser = New System.Windows.Forms.Label
        Me.dtpQuarterlyDate = New System.Windows.Forms.DateTimePicker
        Me.dtpMonthlyDate = New System.Windows.Forms.DateTimePicker
        Me.dtpSemiAnnualDate = New System.Windows.Forms.DateTimePicker
        Me.lblTagID = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.btnWriteToTag = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.llTestFireToday = New System.Windows.Forms.LinkLabel
        Me.llInspectToday = New System.Windows.Forms.LinkLabel
        Me.llCleanToday = New System.Windows.Forms.LinkLabel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnTestREad = New System.Windows.Forms.Button
        Me.tmrAIMain = New System.Windows.Forms.Timer
        Me.txtMiscNotes = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblAssetType = New System.Windows.Forms.Label
        Me.btnClear = New System.Windows.Forms.Button
        Me.lblLooking = New System.Windows.Forms.Label
        Me.tmrAIScanning = New System.Windows.Forms.Timer
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 19)
        Me.Label1.Text = "Serial Number"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 19)
        Me.Label2.Text = "Mthly Insp Date"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(3, 82)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(97, 19)
        Me.Label3.Text = "Qtr Insp Date"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(3, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(108, 19)
        Me.Label4.Text = "Semi Insp Date"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(3, 178)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(108, 19)
        Me.Label5.Text = "Assigned User"
        Me.Label5.Visible = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(3, 200)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(108, 19)
        Me.Label6.Text = "Misc Notes"
        Me.Label6.Visible = False
        '
        'lblSerialNumber
        '
        Me.lblSerialNumber.BackColor = System.Drawing.SystemColors.Info
        Me.lblSerialNumber.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblSerialNumber.Location = New System.Drawing.Point(118, 38)
        Me.lblSerialNumber.Name = "lblSerialNumber"
        Me.lblSerialNumber.Size = New System.Drawing.Size(172, 19)
        '
        'lblUser
        '
        Me.lblUser.BackColor = System.Drawing.SystemColors.Info
        Me.lblUser.Location = New System.Drawing.Point(118, 174)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(116, 19)
        Me.lblUser.Visible = False
        '
        'dtpQuarterlyDate
        '
        Me.dtpQuarterlyDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpQuarterlyDate.Location = New System.Drawing.Point(118, 76)
        Me.dtpQuarterlyDate.Name = "dtpQuarterlyDate"
        Me.dtpQuarterlyDate.Size = New System.Drawing.Size(116, 24)
        Me.dtpQuarterlyDate.TabIndex = 23
        '
        'dtpMonthlyDate
        '
        Me.dtpMonthlyDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpMonthlyDate.Location = New System.Drawing.Point(118, 57)
        Me.dtpMonthlyDate.Name = "dtpMonthlyDate"
        Me.dtpMonthlyDate.Size = New System.Drawing.Size(116, 24)
        Me.dtpMonthlyDate.TabIndex = 24
        '
        'dtpSemiAnnualDate
        '
        Me.dtpSemiAnnualDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpSemiAnnualDate.Location = New System.Drawing.Point(118, 95)
        Me.dtpSemiAnnualDate.Name = "dtpSemiAnnualDate"
        Me.dtpSemiAnnualDate.Size = New System.Drawing.Size(116, 24)
        Me.dtpSemiAnnualDate.TabIndex = 25
        '
        'lblTagID
        '
        Me.lblTagID.BackColor = System.Drawing.SystemColors.Info
        Me.lblTagID.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblTagID.Location = New System.Drawing.Point(118, 0)
        Me.lblTagID.Name = "lblTagID"
        Me.lblTagID.Size = New System.Drawing.Size(172, 19)
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(3, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(97, 19)
        Me.Label8.Text = "Tag ID"
        '
        'btnWriteToTag
        '
        Me.btnWriteToTag.Location = New System.Drawing.Point(127, 243)
        Me.btnWriteToTag.Name = "btnWriteToTag"
        Me.btnWriteToTag.Size = New System.Drawing.Size(50, 21)
        Me.btnWriteToTag.TabIndex = 30
        Me.btnWriteToTag.Text = "Save"
        Me.btnWriteToTag.Visible = False
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(240, 144)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(52, 21)
        Me.btnExit.TabIndex = 31
        Me.btnExit.Text = "Done"
        '
        'llTestFireToday
        '
        Me.llTestFireToday.Location = New System.Drawing.Point(240, 76)
        Me.llTestFireToday.Name = "llTestFireToday"
        Me.llTestFireToday.Size = New System.Drawing.Size(50, 19)
        Me.llTestFireToday.TabIndex = 43
        Me.llTestFireToday.Text = "Today"
        '
        'llInspectToday
        '
        Me.llInspectToday.Location = New System.Drawing.Point(240, 95)
        Me.llInspectToday.Name = "llInspectToday"
        Me.llInspectToday.Size = New System.Drawing.Size(50, 19)
        Me.llInspectToday.TabIndex = 44
        Me.llInspectToday.Text = "Today"
        '
        'llCleanToday
        '
        Me.llCleanToday.Location = New System.Drawing.Point(240, 57)
        Me.llCleanToday.Name = "llCleanToday"
        Me.llCleanToday.Size = New System.Drawing.Size(50, 19)
        Me.llCleanToday.TabIndex = 45
        Me.llCleanToday.Text = "Today"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(240, 117)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(52, 21)
        Me.btnCancel.TabIndex = 46
        Me.btnCancel.Text = "Cancel"
        '
        'btnTestREad
        '
        Me.btnTestREad.Location = New System.Drawing.Point(183, 229)
        Me.btnTestREad.Name = "btnTestREad"
        Me.btnTestREad.Size = New System.Drawing.Size(76, 38)
        Me.btnTestREad.TabIndex = 58
        Me.btnTestREad.Text = "Button2"
        Me.btnTestREad.Visible = False
        '
        'tmrAIMain
        '
        Me.tmrAIMain.Enabled = True
        Me.tmrAIMain.Interval = 250
        '
        'txtMiscNotes
        '
        Me.txtMiscNotes.Location = New System.Drawing.Point(117, 200)
        Me.txtMiscNotes.Multiline = True
        Me.txtMiscNotes.Name = "txtMiscNotes"
        Me.txtMiscNotes.Size = New System.Drawing.Size(115, 19)
        Me.txtMiscNotes.TabIndex = 70
        Me.txtMiscNotes.Visible = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(2, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(97, 19)
        Me.Label7.Text = "Asset Type"
        '
        'lblAssetType
        '
        Me.lblAssetType.BackColor = System.Drawing.SystemColors.Info
        Me.lblAssetType.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblAssetType.Location = New System.Drawing.Point(117, 19)
        Me.lblAssetType.Name = "lblAssetType"
        Me.lblAssetType.Size = New System.Drawing.Size(172, 19)
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(126, 138)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(88, 26)
        Me.btnClear.TabIndex = 81
        Me.btnClear.Text = "Clear Screen"
        '
        'lblLooking
        '
        Me.lblLooking.BackColor = System.Drawing.Color.LightGreen
        Me.lblLooking.Location = New System.Drawing.Point(11, 144)
        Me.lblLooking.Name = "lblLooking"
        Me.lblLooking.Size = New System.Drawing.Size(109, 20)
        Me.lblLooking.Text = "Looking For Tags"
        Me.lblLooking.Visible = False
        '
        'tmrAIScanning
        '
        Me.tmrAIScanning.Enabled = True
        Me.tmrAIScanning.Interval = 500
        '
        'frmReadAsset
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(315, 174)
        Me.Controls.Add(Me.lblLooking)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblAssetType)
        Me.Controls.Add(Me.txtMiscNotes)
        Me.Controls.Add(Me.btnTestREad)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.llCleanToday)
        Me.Controls.Add(Me.llInspectToday)
        Me.Controls.Add(Me.llTestFireToday)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnWriteToTag)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblTagID)
        Me.Controls.Add(Me.dtpSemiAnnualDate)
        Me.Controls.Add(Me.dtpMonthlyDate)
        Me.Controls.Add(Me.dtpQuarterlyDate)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.lblSerialNumber)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmReadAsset"
        Me.Text = "Asset Information"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblSerialNumber As System.Windows.Forms.Label
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents dtpQuarterlyDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpMonthlyDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpSemiAnnualDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblTagID As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnWriteToTag As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents llTestFireToday As System.Windows.Forms.LinkLabel
    Friend WithEvents llInspectToday As System.Windows.Forms.LinkLabel
    Friend WithEvents llCleanToday As System.Windows.Forms.LinkLabel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnTestREad As System.Windows.Forms.Button
    Friend WithEvents tmrAIMain As System.Windows.Forms.Timer
    Friend WithEvents txtMiscNotes As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblAssetType As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents lblLooking As System.Windows.Forms.Label
    Friend WithEvents tmrAIScanning As System.Windows.Forms.Timer
End Class
