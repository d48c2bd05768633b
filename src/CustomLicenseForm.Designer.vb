Partial Class CustomLicenseForm
    Inherits System.Windows.Forms.Form

    Private _okButton As System.Windows.Forms.Button
    Private _msgLabel As System.Windows.Forms.Label
    Private _keyLabel As System.Windows.Forms.Label
    Private _keyText As System.Windows.Forms.TextBox
    Private _licensedToText As System.Windows.Forms.TextBox
    Private _licensedToLabel As System.Windows.Forms.Label
    Private components As System.ComponentModel.Container = Nothing
    Friend WithEvents _CancelButton As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents _MachineIDText As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me._okButton = New System.Windows.Forms.Button
        Me._msgLabel = New System.Windows.Forms.Label
        Me._keyText = New System.Windows.Forms.TextBox
        Me._keyLabel = New System.Windows.Forms.Label
        Me._licensedToText = New System.Windows.Forms.TextBox
        Me._licensedToLabel = New System.Windows.Forms.Label
        Me._CancelButton = New System.Windows.Forms.Button
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me._MachineIDText = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        '_okButton
        '
        Me._okButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me._okButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._okButton.Location = New System.Drawing.Point(400, 272)
        Me._okButton.Name = "_okButton"
        Me._okButton.Size = New System.Drawing.Size(80, 24)
        Me._okButton.TabIndex = 5
        Me._okButton.Text = "OK"
        '
        '_msgLabel
        '
        Me._msgLabel.AutoSize = True
        Me._msgLabel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._msgLabel.Location = New System.Drawing.Point(16, 16)
        Me._msgLabel.Name = "_msgLabel"
        Me._msgLabel.Size = New System.Drawing.Size(252, 16)
        Me._msgLabel.TabIndex = 4
        Me._msgLabel.Text = "To purchase a license for PlanetWarp please visit"
        '
        '_keyText
        '
        Me._keyText.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._keyText.Location = New System.Drawing.Point(104, 240)
        Me._keyText.Multiline = True
        Me._keyText.Name = "_keyText"
        Me._keyText.Size = New System.Drawing.Size(376, 20)
        Me._keyText.TabIndex = 1
        Me._keyText.Text = ""
        '
        '_keyLabel
        '
        Me._keyLabel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._keyLabel.Location = New System.Drawing.Point(8, 240)
        Me._keyLabel.Name = "_keyLabel"
        Me._keyLabel.Size = New System.Drawing.Size(88, 16)
        Me._keyLabel.TabIndex = 3
        Me._keyLabel.Text = "License Key"
        Me._keyLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        '_licensedToText
        '
        Me._licensedToText.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._licensedToText.Location = New System.Drawing.Point(104, 200)
        Me._licensedToText.Name = "_licensedToText"
        Me._licensedToText.Size = New System.Drawing.Size(376, 22)
        Me._licensedToText.TabIndex = 0
        Me._licensedToText.Text = ""
        '
        '_licensedToLabel
        '
        Me._licensedToLabel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._licensedToLabel.Location = New System.Drawing.Point(8, 200)
        Me._licensedToLabel.Name = "_licensedToLabel"
        Me._licensedToLabel.Size = New System.Drawing.Size(88, 16)
        Me._licensedToLabel.TabIndex = 2
        Me._licensedToLabel.Text = "Licensed to"
        Me._licensedToLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        '_CancelButton
        '
        Me._CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me._CancelButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._CancelButton.Location = New System.Drawing.Point(304, 272)
        Me._CancelButton.Name = "_CancelButton"
        Me._CancelButton.Size = New System.Drawing.Size(80, 24)
        Me._CancelButton.TabIndex = 8
        Me._CancelButton.Text = "Cancel"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(16, 40)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(193, 16)
        Me.LinkLabel1.TabIndex = 9
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "www.vendor-site.example/planetwarp.htm"
        '
        'Label2
        '
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(16, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(368, 32)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "When buying your license you will need to quote this machine ID number"
        '
        'Label1
        '
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(16, 152)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(456, 32)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Once you have received your license details please enter them below exactly as sp" & _
            "ecified in the email"
        '
        '_MachineIDText
        '
        Me._MachineIDText.AutoSize = True
        Me._MachineIDText.BackColor = System.Drawing.SystemColors.Window
        Me._MachineIDText.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._MachineIDText.Location = New System.Drawing.Point(392, 72)
        Me._MachineIDText.Name = "_MachineIDText"
        Me._MachineIDText.Size = New System.Drawing.Size(45, 27)
        Me._MachineIDText.TabIndex = 12
        Me._MachineIDText.Text = "999"
        '
        'CustomLicenseForm
        '
        Me.AcceptButton = Me._okButton
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(490, 311)
        Me.Controls.Add(Me._MachineIDText)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me._CancelButton)
        Me.Controls.Add(Me._licensedToText)
        Me.Controls.Add(Me._keyText)
        Me.Controls.Add(Me._licensedToLabel)
        Me.Controls.Add(Me._keyLabel)
        Me.Controls.Add(Me._msgLabel)
        Me.Controls.Add(Me._okButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CustomLicenseForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Install  License"
        Me.ResumeLayout(False)

    End Sub
End Class
