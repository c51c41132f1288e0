<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInventory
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInventory))
        Me.lvInventory = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.tmrMain = New System.Windows.Forms.Timer
        Me.btnSave = New System.Windows.Forms.Button
        Me.brnCancel = New System.Windows.Forms.Button
        Me.cboLocation = New System.Windows.Forms.ComboBox
        Me.lblLocation = New System.Windows.Forms.Label
        Me.lblScanning = New System.Windows.Forms.Label
        Me.tmrScanning = New System.Windows.Forms.Timer
        Me.SuspendLayout()
        '
        'lvInventory
        '
        Me.lvInventory.Columns.Add(Me.ColumnHeader1)
        Me.lvInventory.Columns.Add(Me.ColumnHeader3)
        Me.lvInventory.Columns.Add(Me.ColumnHeader2)
        Me.lvInventory.Dock = System.Windows.Forms.DockStyle.Top
        Me.lvInventory.Location = New System.Drawing.Point(0, 0)
        Me.lvInventory.Name = "lvInventory"
        Me.lvInventory.Size = New System.Drawing.Size(318, 151)
        Me.lvInventory.TabIndex = 0
        Me.lvInventory.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Description"
        Me.ColumnHeader1.Width = 85
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Weapon #"
        Me.ColumnHeader3.Width = 75
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Serial #"
        Me.ColumnHeader2.Width = 110
        '
        'tmrMain
        '
        Me.tmrMain.Interval = 350
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(3, 157)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(73, 25)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "Save"
        '
        'brnCancel
        '
        Me.brnCancel.Location = New System.Drawing.Point(113, 157)
        Me.brnCancel.Name = "brnCancel"
        Me.brnCancel.Size = New System.Drawing.Size(73, 25)
        Me.brnCancel.TabIndex = 2
        Me.brnCancel.Text = "Cancel"
        '
        'cboLocation
        '
        Me.cboLocation.Location = New System.Drawing.Point(19, 72)
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(188, 23)
        Me.cboLocation.TabIndex = 3
        Me.cboLocation.Visible = False
        '
        'lblLocation
        '
        Me.lblLocation.Location = New System.Drawing.Point(26, 50)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(171, 20)
        Me.lblLocation.Text = "Select Location for Inventory"
        Me.lblLocation.Visible = False
        '
        'lblScanning
        '
        Me.lblScanning.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular)
        Me.lblScanning.ForeColor = System.Drawing.Color.LimeGreen
        Me.lblScanning.Location = New System.Drawing.Point(206, 162)
        Me.lblScanning.Name = "lblScanning"
        Me.lblScanning.Size = New System.Drawing.Size(109, 20)
        Me.lblScanning.Text = "Looking for Tags"
        Me.lblScanning.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tmrScanning
        '
        Me.tmrScanning.Interval = 500
        '
        'frmInventory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(318, 240)
        Me.Controls.Add(Me.lblScanning)
        Me.Controls.Add(Me.lblLocation)
        Me.Controls.Add(Me.cboLocation)
        Me.Controls.Add(Me.brnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.lvInventory)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmInventory"
        Me.Text = "Inventory"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvInventory As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents tmrMain As System.Windows.Forms.Timer
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents brnCancel As System.Windows.Forms.Button
    Friend WithEvents cboLocation As System.Windows.Forms.ComboBox
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblScanning As System.Windows.Forms.Label
    Friend WithEvents tmrScanning As System.Windows.Forms.Timer
End Class
