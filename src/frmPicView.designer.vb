<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPicView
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
    Friend WithEvents mnuMain As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClose As System.Windows.Forms.MenuItem
    Friend WithEvents pboOutput As System.Windows.Forms.PictureBox
    Friend WithEvents sfdOutput As System.Windows.Forms.SaveFileDialog
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPicView))
        Me.mnuMain = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuSave = New System.Windows.Forms.MenuItem
        Me.mnuClose = New System.Windows.Forms.MenuItem
        Me.pboOutput = New System.Windows.Forms.PictureBox
        Me.sfdOutput = New System.Windows.Forms.SaveFileDialog
        Me.SuspendLayout()
        '
        'mnuMain
        '
        Me.mnuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSave, Me.mnuClose})
        Me.MenuItem1.Text = "File"
        '
        'mnuSave
        '
        Me.mnuSave.Index = 0
        Me.mnuSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mnuSave.Text = "Save"
        '
        'mnuClose
        '
        Me.mnuClose.Index = 1
        Me.mnuClose.Shortcut = System.Windows.Forms.Shortcut.CtrlX
        Me.mnuClose.Text = "Close"
        '
        'pboOutput
        '
        Me.pboOutput.Location = New System.Drawing.Point(8, 8)
        Me.pboOutput.Name = "pboOutput"
        Me.pboOutput.Size = New System.Drawing.Size(272, 256)
        Me.pboOutput.TabIndex = 0
        Me.pboOutput.TabStop = False
        '
        'sfdOutput
        '
        Me.sfdOutput.Filter = "Bitmap|*.bmp|JPEG|*.jpg|GIF|*.gif|PNG|*.PNG|TIF|*.TIF|WMF|*.wmf"
        Me.sfdOutput.FilterIndex = 2
        Me.sfdOutput.Title = "Save Image"
        '
        'frmPicView
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(292, 273)
        Me.Controls.Add(Me.pboOutput)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.mnuMain
        Me.MinimumSize = New System.Drawing.Size(100, 100)
        Me.Name = "frmPicView"
        Me.Text = "PlanetWarp Output"
        Me.ResumeLayout(False)

    End Sub

End Class
