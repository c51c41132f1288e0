<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.btnReadBadge = New System.Windows.Forms.Button
        Me.btnReadAsset = New System.Windows.Forms.Button
        Me.btnUpdateQualifications = New System.Windows.Forms.Button
        Me.lblScanStatus = New System.Windows.Forms.Label
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnScoring = New System.Windows.Forms.Button
        Me.btnInventory = New System.Windows.Forms.Button
        Me.lblVersion = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnReadBadge
        '
        Me.btnReadBadge.BackColor = System.Drawing.Color.Orange
        Me.btnReadBadge.Location = New System.Drawing.Point(67, 3)
        Me.btnReadBadge.Name = "btnReadBadge"
        Me.btnReadBadge.Size = New System.Drawing.Size(157, 40)
        Me.btnReadBadge.TabIndex = 0
        Me.btnReadBadge.Text = "Read Employee Badge"
        '
        'btnReadAsset
        '
        Me.btnReadAsset.BackColor = System.Drawing.Color.LightGray
        Me.btnReadAsset.Location = New System.Drawing.Point(66, 49)
        Me.btnReadAsset.Name = "btnReadAsset"
        Me.btnReadAsset.Size = New System.Drawing.Size(157, 38)
        Me.btnReadAsset.TabIndex = 1
        Me.btnReadAsset.Text = "Read Asset Tag"
        '
        'btnUpdateQualifications
        '
        Me.btnUpdateQualifications.Location = New System.Drawing.Point(77, 289)
        Me.btnUpdateQualifications.Name = "btnUpdateQualifications"
        Me.btnUpdateQualifications.Size = New System.Drawing.Size(133, 33)
        Me.btnUpdateQualifications.TabIndex = 2
        Me.btnUpdateQualifications.Text = "Update Qualifications"
        Me.btnUpdateQualifications.Visible = False
        '
        'lblScanStatus
        '
        Me.lblScanStatus.Location = New System.Drawing.Point(246, 93)
        Me.lblScanStatus.Name = "lblScanStatus"
        Me.lblScanStatus.Size = New System.Drawing.Size(68, 29)
        Me.lblScanStatus.Text = "Label1"
        Me.lblScanStatus.Visible = False
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.Tomato
        Me.btnExit.Location = New System.Drawing.Point(68, 141)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(156, 25)
        Me.btnExit.TabIndex = 3
        Me.btnExit.Text = "Exit"
        '
        'btnScoring
        '
        Me.btnScoring.BackColor = System.Drawing.Color.Maroon
        Me.btnScoring.ForeColor = System.Drawing.Color.GreenYellow
        Me.btnScoring.Location = New System.Drawing.Point(77, 250)
        Me.btnScoring.Name = "btnScoring"
        Me.btnScoring.Size = New System.Drawing.Size(133, 33)
        Me.btnScoring.TabIndex = 5
        Me.btnScoring.Text = "Weapons Scoring"
        Me.btnScoring.Visible = False
        '
        'btnInventory
        '
        Me.btnInventory.BackColor = System.Drawing.Color.LightGreen
        Me.btnInventory.Location = New System.Drawing.Point(67, 93)
        Me.btnInventory.Name = "btnInventory"
        Me.btnInventory.Size = New System.Drawing.Size(157, 38)
        Me.btnInventory.TabIndex = 7
        Me.btnInventory.Text = "Inventory"
        '
        'lblVersion
        '
        Me.lblVersion.Location = New System.Drawing.Point(230, 141)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(100, 20)
        Me.lblVersion.Text = "ver: "
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.LightCyan
        Me.ClientSize = New System.Drawing.Size(410, 350)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.btnInventory)
        Me.Controls.Add(Me.btnScoring)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblScanStatus)
        Me.Controls.Add(Me.btnUpdateQualifications)
        Me.Controls.Add(Me.btnReadAsset)
        Me.Controls.Add(Me.btnReadBadge)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.Text = "NORVOVIK Armory Mobile Application"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnReadBadge As System.Windows.Forms.Button
    Friend WithEvents btnReadAsset As System.Windows.Forms.Button
    Friend WithEvents btnUpdateQualifications As System.Windows.Forms.Button
    Friend WithEvents lblScanStatus As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnScoring As System.Windows.Forms.Button
    Friend WithEvents btnInventory As System.Windows.Forms.Button
    Friend WithEvents lblVersion As System.Windows.Forms.Label

End Class
