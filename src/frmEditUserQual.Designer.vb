<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditUserQual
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboQualification = New System.Windows.Forms.ComboBox
        Me.dtpQualDate = New System.Windows.Forms.DateTimePicker
        Me.dtpExpirationDAte = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboSerialNumber = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblTagID = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 17)
        Me.Label1.Text = "Qualification"
        '
        'cboQualification
        '
        Me.cboQualification.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.cboQualification.Location = New System.Drawing.Point(120, 36)
        Me.cboQualification.Name = "cboQualification"
        Me.cboQualification.Size = New System.Drawing.Size(149, 23)
        Me.cboQualification.TabIndex = 1
        '
        'dtpQualDate
        '
        Me.dtpQualDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpQualDate.Location = New System.Drawing.Point(119, 94)
        Me.dtpQualDate.Name = "dtpQualDate"
        Me.dtpQualDate.Size = New System.Drawing.Size(149, 24)
        Me.dtpQualDate.TabIndex = 2
        '
        'dtpExpirationDAte
        '
        Me.dtpExpirationDAte.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpExpirationDAte.Location = New System.Drawing.Point(119, 124)
        Me.dtpExpirationDAte.Name = "dtpExpirationDAte"
        Me.dtpExpirationDAte.Size = New System.Drawing.Size(149, 24)
        Me.dtpExpirationDAte.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(15, 131)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 17)
        Me.Label2.Text = "Expiration"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(15, 101)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 17)
        Me.Label3.Text = "Qual Date"
        '
        'cboSerialNumber
        '
        Me.cboSerialNumber.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.cboSerialNumber.Location = New System.Drawing.Point(119, 65)
        Me.cboSerialNumber.Name = "cboSerialNumber"
        Me.cboSerialNumber.Size = New System.Drawing.Size(149, 23)
        Me.cboSerialNumber.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(15, 71)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(98, 17)
        Me.Label4.Text = "Serial Number"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(146, 159)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(103, 25)
        Me.btnSave.TabIndex = 11
        Me.btnSave.Text = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(24, 159)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(103, 25)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Cancel"
        '
        'lblTagID
        '
        Me.lblTagID.BackColor = System.Drawing.SystemColors.Info
        Me.lblTagID.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblTagID.Location = New System.Drawing.Point(122, 9)
        Me.lblTagID.Name = "lblTagID"
        Me.lblTagID.Size = New System.Drawing.Size(146, 18)
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(18, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(98, 17)
        Me.Label6.Text = "Tag ID"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Location = New System.Drawing.Point(275, 69)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(40, 18)
        Me.LinkLabel1.TabIndex = 17
        Me.LinkLabel1.Text = "Read"
        '
        'frmEditUserQual
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(330, 252)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblTagID)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cboSerialNumber)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dtpExpirationDAte)
        Me.Controls.Add(Me.dtpQualDate)
        Me.Controls.Add(Me.cboQualification)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmEditUserQual"
        Me.Text = "Edit Qualification"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboQualification As System.Windows.Forms.ComboBox
    Friend WithEvents dtpQualDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpExpirationDAte As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboSerialNumber As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblTagID As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
End Class
