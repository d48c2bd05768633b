Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pboOriginal As System.Windows.Forms.PictureBox
    Friend WithEvents ofdOriginal As System.Windows.Forms.OpenFileDialog
    Friend WithEvents sfdOutput As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents pboOutput As System.Windows.Forms.PictureBox
    Friend WithEvents cboSize As System.Windows.Forms.ComboBox
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents Hint As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Working As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ZoomPanel As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents mnuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHomePage As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReadMe As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEmail As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLicence As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents tabControl As System.Windows.Forms.TabControl
    Friend WithEvents tabOrbiter As System.Windows.Forms.TabPage
    Friend WithEvents tabFullGlobe As System.Windows.Forms.TabPage
    Friend WithEvents trbCM As System.Windows.Forms.TrackBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents trbPA As System.Windows.Forms.TrackBar
    Friend WithEvents trbTilt As System.Windows.Forms.TrackBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnGlobeReset As System.Windows.Forms.Button
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPaste As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents tmrGlobe As System.Windows.Forms.Timer
    Friend WithEvents grbOutput As System.Windows.Forms.GroupBox
    Friend WithEvents grbOriginal As System.Windows.Forms.GroupBox
    Friend WithEvents mnuThumb As System.Windows.Forms.MenuItem
    Friend WithEvents trbZoom As System.Windows.Forms.TrackBar
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents nudEdge As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.pboOriginal = New System.Windows.Forms.PictureBox()
        Me.ofdOriginal = New System.Windows.Forms.OpenFileDialog()
        Me.sfdOutput = New System.Windows.Forms.SaveFileDialog()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuFile = New System.Windows.Forms.MenuItem()
        Me.mnuOpen = New System.Windows.Forms.MenuItem()
        Me.mnuSaveAs = New System.Windows.Forms.MenuItem()
        Me.mnuThumb = New System.Windows.Forms.MenuItem()
        Me.mnuExit = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuCopy = New System.Windows.Forms.MenuItem()
        Me.mnuPaste = New System.Windows.Forms.MenuItem()
        Me.mnuHelp = New System.Windows.Forms.MenuItem()
        Me.mnuReadMe = New System.Windows.Forms.MenuItem()
        Me.mnuHomePage = New System.Windows.Forms.MenuItem()
        Me.mnuEmail = New System.Windows.Forms.MenuItem()
        Me.mnuLicence = New System.Windows.Forms.MenuItem()
        Me.mnuAbout = New System.Windows.Forms.MenuItem()
        Me.pboOutput = New System.Windows.Forms.PictureBox()
        Me.cboSize = New System.Windows.Forms.ComboBox()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.StatusBar = New System.Windows.Forms.StatusBar()
        Me.Hint = New System.Windows.Forms.StatusBarPanel()
        Me.ZoomPanel = New System.Windows.Forms.StatusBarPanel()
        Me.Working = New System.Windows.Forms.StatusBarPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.tabControl = New System.Windows.Forms.TabControl()
        Me.tabOrbiter = New System.Windows.Forms.TabPage()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.trbZoom = New System.Windows.Forms.TrackBar()
        Me.tabFullGlobe = New System.Windows.Forms.TabPage()
        Me.btnGlobeReset = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.trbTilt = New System.Windows.Forms.TrackBar()
        Me.trbPA = New System.Windows.Forms.TrackBar()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.trbCM = New System.Windows.Forms.TrackBar()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.nudEdge = New System.Windows.Forms.NumericUpDown()
        Me.tmrGlobe = New System.Windows.Forms.Timer(Me.components)
        Me.grbOutput = New System.Windows.Forms.GroupBox()
        Me.grbOriginal = New System.Windows.Forms.GroupBox()
        CType(Me.Hint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZoomPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Working, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabControl.SuspendLayout()
        Me.tabOrbiter.SuspendLayout()
        CType(Me.trbZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabFullGlobe.SuspendLayout()
        CType(Me.trbTilt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbPA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbCM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudEdge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbOutput.SuspendLayout()
        Me.grbOriginal.SuspendLayout()
        Me.SuspendLayout()
        '
        'pboOriginal
        '
        Me.pboOriginal.BackColor = System.Drawing.Color.Transparent
        Me.pboOriginal.Cursor = System.Windows.Forms.Cursors.Cross
        Me.pboOriginal.Location = New System.Drawing.Point(8, 16)
        Me.pboOriginal.Name = "pboOriginal"
        Me.pboOriginal.Size = New System.Drawing.Size(640, 480)
        Me.pboOriginal.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pboOriginal.TabIndex = 0
        Me.pboOriginal.TabStop = False
        '
        'ofdOriginal
        '
        Me.ofdOriginal.Filter = "Images|*.BMP;*.JPG;*.JPEG;*.GIF;*.PNG;*.TIF;*.TIFF;*.WMF"
        Me.ofdOriginal.Title = "Open Source Image"
        '
        'sfdOutput
        '
        Me.sfdOutput.Filter = "Bitmap|*.bmp|JPEG|*.jpg|PNG|*.PNG|TIF|*.TIF"
        Me.sfdOutput.FilterIndex = 2
        Me.sfdOutput.Title = "Save Output Image"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.MenuItem1, Me.mnuHelp})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOpen, Me.mnuSaveAs, Me.mnuThumb, Me.mnuExit})
        Me.mnuFile.Text = "&File"
        '
        'mnuOpen
        '
        Me.mnuOpen.Index = 0
        Me.mnuOpen.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.mnuOpen.Text = "&Open"
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Index = 1
        Me.mnuSaveAs.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mnuSaveAs.Text = "&Save Full Image"
        '
        'mnuThumb
        '
        Me.mnuThumb.Index = 2
        Me.mnuThumb.Text = "Save &Thumbnail"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 3
        Me.mnuExit.Text = "E&xit"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCopy, Me.mnuPaste})
        Me.MenuItem1.Text = "&Edit"
        '
        'mnuCopy
        '
        Me.mnuCopy.Index = 0
        Me.mnuCopy.Shortcut = System.Windows.Forms.Shortcut.CtrlC
        Me.mnuCopy.Text = "&Copy output thumbnail"
        '
        'mnuPaste
        '
        Me.mnuPaste.Index = 1
        Me.mnuPaste.Shortcut = System.Windows.Forms.Shortcut.CtrlV
        Me.mnuPaste.Text = "&Paste new source image"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 2
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuReadMe, Me.mnuHomePage, Me.mnuEmail, Me.mnuLicence, Me.mnuAbout})
        Me.mnuHelp.Text = "&Help"
        '
        'mnuReadMe
        '
        Me.mnuReadMe.Index = 0
        Me.mnuReadMe.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.mnuReadMe.Text = "&ReadMe"
        '
        'mnuHomePage
        '
        Me.mnuHomePage.Index = 1
        Me.mnuHomePage.Text = "&Home Page"
        '
        'mnuEmail
        '
        Me.mnuEmail.Index = 2
        Me.mnuEmail.Text = "&Email the authors"
        '
        'mnuLicence
        '
        Me.mnuLicence.Index = 3
        Me.mnuLicence.Text = "&License"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 4
        Me.mnuAbout.Text = "&About"
        '
        'pboOutput
        '
        Me.pboOutput.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pboOutput.Location = New System.Drawing.Point(8, 16)
        Me.pboOutput.Name = "pboOutput"
        Me.pboOutput.Size = New System.Drawing.Size(200, 200)
        Me.pboOutput.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pboOutput.TabIndex = 9
        Me.pboOutput.TabStop = False
        '
        'cboSize
        '
        Me.cboSize.Items.AddRange(New Object() {"100 x 100", "200 x 200", "300 x 300", "400 x 400", "600 x 600", "800 x 800", "1000 x 1000"})
        Me.cboSize.Location = New System.Drawing.Point(72, 112)
        Me.cboSize.Name = "cboSize"
        Me.cboSize.Size = New System.Drawing.Size(112, 21)
        Me.cboSize.TabIndex = 21
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(8, 80)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.TabIndex = 22
        Me.btnReset.Text = "Reset"
        '
        'StatusBar
        '
        Me.StatusBar.Location = New System.Drawing.Point(0, 527)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.Hint, Me.ZoomPanel, Me.Working})
        Me.StatusBar.ShowPanels = True
        Me.StatusBar.Size = New System.Drawing.Size(896, 22)
        Me.StatusBar.TabIndex = 23
        '
        'Hint
        '
        Me.Hint.Width = 500
        '
        'ZoomPanel
        '
        Me.ZoomPanel.Width = 200
        '
        'Working
        '
        Me.Working.Width = 200
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 112)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 23)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Size"
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(144, 464)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(64, 24)
        Me.btnSave.TabIndex = 25
        Me.btnSave.Text = "Save"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(8, 464)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(128, 23)
        Me.ProgressBar1.TabIndex = 27
        '
        'tabControl
        '
        Me.tabControl.Controls.Add(Me.tabOrbiter)
        Me.tabControl.Controls.Add(Me.tabFullGlobe)
        Me.tabControl.Location = New System.Drawing.Point(8, 232)
        Me.tabControl.Name = "tabControl"
        Me.tabControl.SelectedIndex = 0
        Me.tabControl.Size = New System.Drawing.Size(200, 184)
        Me.tabControl.TabIndex = 28
        '
        'tabOrbiter
        '
        Me.tabOrbiter.Controls.Add(Me.Label7)
        Me.tabOrbiter.Controls.Add(Me.Label6)
        Me.tabOrbiter.Controls.Add(Me.Label5)
        Me.tabOrbiter.Controls.Add(Me.trbZoom)
        Me.tabOrbiter.Controls.Add(Me.btnReset)
        Me.tabOrbiter.Controls.Add(Me.Label1)
        Me.tabOrbiter.Controls.Add(Me.cboSize)
        Me.tabOrbiter.Location = New System.Drawing.Point(4, 22)
        Me.tabOrbiter.Name = "tabOrbiter"
        Me.tabOrbiter.Size = New System.Drawing.Size(192, 158)
        Me.tabOrbiter.TabIndex = 0
        Me.tabOrbiter.Text = "Orbiter View"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(168, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(16, 16)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "In"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 16)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "Out"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(80, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 16)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "Zoom"
        '
        'trbZoom
        '
        Me.trbZoom.Location = New System.Drawing.Point(8, 32)
        Me.trbZoom.Maximum = 100
        Me.trbZoom.Name = "trbZoom"
        Me.trbZoom.Size = New System.Drawing.Size(176, 42)
        Me.trbZoom.TabIndex = 25
        Me.trbZoom.TickFrequency = 10
        Me.trbZoom.Value = 50
        '
        'tabFullGlobe
        '
        Me.tabFullGlobe.Controls.Add(Me.btnGlobeReset)
        Me.tabFullGlobe.Controls.Add(Me.Label4)
        Me.tabFullGlobe.Controls.Add(Me.Label3)
        Me.tabFullGlobe.Controls.Add(Me.trbTilt)
        Me.tabFullGlobe.Controls.Add(Me.trbPA)
        Me.tabFullGlobe.Controls.Add(Me.Label2)
        Me.tabFullGlobe.Controls.Add(Me.trbCM)
        Me.tabFullGlobe.Location = New System.Drawing.Point(4, 22)
        Me.tabFullGlobe.Name = "tabFullGlobe"
        Me.tabFullGlobe.Size = New System.Drawing.Size(192, 158)
        Me.tabFullGlobe.TabIndex = 1
        Me.tabFullGlobe.Text = "Full Globe"
        '
        'btnGlobeReset
        '
        Me.btnGlobeReset.Location = New System.Drawing.Point(8, 128)
        Me.btnGlobeReset.Name = "btnGlobeReset"
        Me.btnGlobeReset.TabIndex = 29
        Me.btnGlobeReset.Text = "Reset"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(160, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 23)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "Lat"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(144, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 23)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "Rotate"
        '
        'trbTilt
        '
        Me.trbTilt.Location = New System.Drawing.Point(8, 80)
        Me.trbTilt.Maximum = 180
        Me.trbTilt.Minimum = -180
        Me.trbTilt.Name = "trbTilt"
        Me.trbTilt.Size = New System.Drawing.Size(144, 42)
        Me.trbTilt.TabIndex = 3
        Me.trbTilt.TickFrequency = 45
        '
        'trbPA
        '
        Me.trbPA.Location = New System.Drawing.Point(8, 8)
        Me.trbPA.Maximum = 180
        Me.trbPA.Minimum = -180
        Me.trbPA.Name = "trbPA"
        Me.trbPA.Size = New System.Drawing.Size(144, 42)
        Me.trbPA.TabIndex = 2
        Me.trbPA.TickFrequency = 45
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(152, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 23)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Long"
        '
        'trbCM
        '
        Me.trbCM.Location = New System.Drawing.Point(8, 48)
        Me.trbCM.Maximum = 180
        Me.trbCM.Minimum = -180
        Me.trbCM.Name = "trbCM"
        Me.trbCM.Size = New System.Drawing.Size(144, 42)
        Me.trbCM.TabIndex = 0
        Me.trbCM.TickFrequency = 45
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 432)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 16)
        Me.Label8.TabIndex = 30
        Me.Label8.Text = "Edge"
        '
        'nudEdge
        '
        Me.nudEdge.DecimalPlaces = 1
        Me.nudEdge.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudEdge.Location = New System.Drawing.Point(56, 432)
        Me.nudEdge.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudEdge.Minimum = New Decimal(New Integer() {10, 0, 0, -2147483648})
        Me.nudEdge.Name = "nudEdge"
        Me.nudEdge.Size = New System.Drawing.Size(48, 20)
        Me.nudEdge.TabIndex = 29
        '
        'grbOutput
        '
        Me.grbOutput.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grbOutput.Controls.Add(Me.pboOutput)
        Me.grbOutput.Controls.Add(Me.tabControl)
        Me.grbOutput.Controls.Add(Me.ProgressBar1)
        Me.grbOutput.Controls.Add(Me.btnSave)
        Me.grbOutput.Controls.Add(Me.nudEdge)
        Me.grbOutput.Controls.Add(Me.Label8)
        Me.grbOutput.Location = New System.Drawing.Point(674, 0)
        Me.grbOutput.Name = "grbOutput"
        Me.grbOutput.Size = New System.Drawing.Size(216, 504)
        Me.grbOutput.TabIndex = 29
        Me.grbOutput.TabStop = False
        Me.grbOutput.Text = "Click thumbnail to view full  image"
        '
        'grbOriginal
        '
        Me.grbOriginal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grbOriginal.Controls.Add(Me.pboOriginal)
        Me.grbOriginal.Location = New System.Drawing.Point(8, 0)
        Me.grbOriginal.Name = "grbOriginal"
        Me.grbOriginal.Size = New System.Drawing.Size(656, 508)
        Me.grbOriginal.TabIndex = 30
        Me.grbOriginal.TabStop = False
        Me.grbOriginal.Text = "Original Image"
        '
        'frmMain
        '
        Me.AllowDrop = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(896, 549)
        Me.Controls.Add(Me.grbOriginal)
        Me.Controls.Add(Me.grbOutput)
        Me.Controls.Add(Me.StatusBar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.MinimumSize = New System.Drawing.Size(904, 576)
        Me.Name = "frmMain"
        Me.Text = "PlanetWarp V2"
        CType(Me.Hint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZoomPanel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Working, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabControl.ResumeLayout(False)
        Me.tabOrbiter.ResumeLayout(False)
        CType(Me.trbZoom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabFullGlobe.ResumeLayout(False)
        CType(Me.trbTilt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbPA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbCM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEdge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbOutput.ResumeLayout(False)
        Me.grbOriginal.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
