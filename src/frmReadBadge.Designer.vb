<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReadBadge
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReadBadge))
        Me.tmrMain = New System.Windows.Forms.Timer()
        Me.lblScanStatus = New System.Windows.Forms.Label()
        Me.lblTagID = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblOfficerName = New System.Windows.Forms.Label()
        Me.label9 = New System.Windows.Forms.Label()
        Me.lblEmployeeID = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lvQualifications = New System.Windows.Forms.ListView()
        Me.chQualDesc = New System.Windows.Forms.ColumnHeader()
        Me.chQualDAte = New System.Windows.Forms.ColumnHeader()
        Me.chExpiration = New System.Windows.Forms.ColumnHeader()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnNewQualification = New System.Windows.Forms.Button()
        Me.btnTest = New System.Windows.Forms.Button()
        Me.btnWriteToBadge = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnClearList = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.tmrScanning = New System.Windows.Forms.Timer()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblScanStatus
        '
        Me.lblScanStatus.Location = New System.Drawing.Point(4, 254)
        Me.lblScanStatus.Name = "lblScanStatus"
        Me.lblScanStatus.Size = New System.Drawing.Size(281, 24)
        Me.lblScanStatus.Text = "Label1"
        Me.lblScanStatus.Visible = False
        '
        'lblTagID
        '
        Me.lblTagID.BackColor = System.Drawing.SystemColors.Info
        Me.lblTagID.Location = New System.Drawing.Point(100, 2)
        Me.lblTagID.Name = "lblTagID"
        Me.lblTagID.Size = New System.Drawing.Size(126, 18)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(2, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 20)
        Me.Label1.Text = "Tag ID"
        '
        'lblOfficerName
        '
        Me.lblOfficerName.BackColor = System.Drawing.SystemColors.Info
        Me.lblOfficerName.Location = New System.Drawing.Point(100, 20)
        Me.lblOfficerName.Name = "lblOfficerName"
        Me.lblOfficerName.Size = New System.Drawing.Size(126, 18)
        '
        'label9
        '
        Me.label9.Location = New System.Drawing.Point(2, 20)
        Me.label9.Name = "label9"
        Me.label9.Size = New System.Drawing.Size(92, 20)
        Me.label9.Text = "Officer Name"
        '
        'lblEmployeeID
        '
        Me.lblEmployeeID.BackColor = System.Drawing.SystemColors.Info
        Me.lblEmployeeID.Location = New System.Drawing.Point(100, 38)
        Me.lblEmployeeID.Name = "lblEmployeeID"
        Me.lblEmployeeID.Size = New System.Drawing.Size(126, 18)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(2, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 20)
        Me.Label2.Text = "Employee ID"
        '
        'lvQualifications
        '
        Me.lvQualifications.Columns.Add(Me.chQualDesc)
        Me.lvQualifications.Columns.Add(Me.chQualDAte)
        Me.lvQualifications.Columns.Add(Me.chExpiration)
        Me.lvQualifications.Location = New System.Drawing.Point(2, 150)
        Me.lvQualifications.Name = "lvQualifications"
        Me.lvQualifications.Size = New System.Drawing.Size(281, 52)
        Me.lvQualifications.TabIndex = 15
        Me.lvQualifications.View = System.Windows.Forms.View.Details
        Me.lvQualifications.Visible = False
        '
        'chQualDesc
        '
        Me.chQualDesc.Text = "Qualification"
        Me.chQualDesc.Width = 124
        '
        'chQualDAte
        '
        Me.chQualDAte.Text = "Date"
        Me.chQualDAte.Width = 70
        '
        'chExpiration
        '
        Me.chExpiration.Text = "Expiration"
        Me.chExpiration.Width = 74
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(172, 206)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(92, 20)
        Me.Label3.Text = "Qualifications"
        Me.Label3.Visible = False
        '
        'btnNewQualification
        '
        Me.btnNewQualification.Location = New System.Drawing.Point(233, 33)
        Me.btnNewQualification.Name = "btnNewQualification"
        Me.btnNewQualification.Size = New System.Drawing.Size(52, 23)
        Me.btnNewQualification.TabIndex = 23
        Me.btnNewQualification.Text = "New "
        Me.btnNewQualification.Visible = False
        '
        'btnTest
        '
        Me.btnTest.Location = New System.Drawing.Point(83, 247)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(88, 19)
        Me.btnTest.TabIndex = 32
        Me.btnTest.Text = "Test Read"
        Me.btnTest.Visible = False
        '
        'btnWriteToBadge
        '
        Me.btnWriteToBadge.Location = New System.Drawing.Point(233, 3)
        Me.btnWriteToBadge.Name = "btnWriteToBadge"
        Me.btnWriteToBadge.Size = New System.Drawing.Size(52, 23)
        Me.btnWriteToBadge.TabIndex = 33
        Me.btnWriteToBadge.Text = "Write"
        Me.btnWriteToBadge.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(205, 120)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(78, 24)
        Me.btnCancel.TabIndex = 34
        Me.btnCancel.Text = "Done"
        '
        'btnClearList
        '
        Me.btnClearList.Location = New System.Drawing.Point(196, 247)
        Me.btnClearList.Name = "btnClearList"
        Me.btnClearList.Size = New System.Drawing.Size(88, 19)
        Me.btnClearList.TabIndex = 35
        Me.btnClearList.Text = "ClearList"
        Me.btnClearList.Visible = False
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(2, 73)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(132, 27)
        Me.lblStatus.Text = "<Status>"
        '
        'tmrScanning
        '
        Me.tmrScanning.Interval = 500
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(16, 120)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(86, 24)
        Me.btnClear.TabIndex = 44
        Me.btnClear.Text = "Clear Screen"
        '
        'frmReadBadge
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(638, 455)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.btnClearList)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnWriteToBadge)
        Me.Controls.Add(Me.btnTest)
        Me.Controls.Add(Me.btnNewQualification)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lvQualifications)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblEmployeeID)
        Me.Controls.Add(Me.label9)
        Me.Controls.Add(Me.lblOfficerName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblTagID)
        Me.Controls.Add(Me.lblScanStatus)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmReadBadge"
        Me.Text = "Employee Badge"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tmrMain As System.Windows.Forms.Timer
    Friend WithEvents lblScanStatus As System.Windows.Forms.Label
    Friend WithEvents lblTagID As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblOfficerName As System.Windows.Forms.Label
    Friend WithEvents label9 As System.Windows.Forms.Label
    Friend WithEvents lblEmployeeID As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lvQualifications As System.Windows.Forms.ListView
    Friend WithEvents chQualDesc As System.Windows.Forms.ColumnHeader
    Friend WithEvents chQualDAte As System.Windows.Forms.ColumnHeader
    Friend WithEvents chExpiration As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnNewQualification As System.Windows.Forms.Button
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents btnWriteToBadge As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnClearList As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents tmrScanning As System.Windows.Forms.Timer
    Friend WithEvents btnClear As System.Windows.Forms.Button

End Class
