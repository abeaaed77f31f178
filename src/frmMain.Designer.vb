<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.tmrTick = New System.Windows.Forms.Timer(Me.components)
        Me.ctMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SelectAltToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SomeoneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EarthToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FireToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HellToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HellExtendedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InnerHellToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.X7ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.X6ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.X5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.X4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.X3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.X2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedPentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GreenPentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BluePentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AllPentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrTick
        '
        '
        'ctMenu
        '
        Me.ctMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectAltToolStripMenuItem, Me.ZoneToolStripMenuItem, Me.ZoomToolStripMenuItem, Me.ClearToolStripMenuItem, Me.SettingsToolStripMenuItem, Me.QuitToolStripMenuItem})
        Me.ctMenu.Name = "ctMenu"
        Me.ctMenu.Size = New System.Drawing.Size(124, 136)
        '
        'SelectAltToolStripMenuItem
        '
        Me.SelectAltToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SomeoneToolStripMenuItem})
        Me.SelectAltToolStripMenuItem.Image = My.Resources.Resources.moa3
        Me.SelectAltToolStripMenuItem.Name = "SelectAltToolStripMenuItem"
        Me.SelectAltToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.SelectAltToolStripMenuItem.Text = "Select Alt"
        '
        'SomeoneToolStripMenuItem
        '
        Me.SomeoneToolStripMenuItem.Name = "SomeoneToolStripMenuItem"
        Me.SomeoneToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.SomeoneToolStripMenuItem.Text = "Someone"
        '
        'ZoneToolStripMenuItem
        '
        Me.ZoneToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EarthToolStripMenuItem, Me.FireToolStripMenuItem, Me.IceToolStripMenuItem, Me.HellToolStripMenuItem, Me.HellExtendedToolStripMenuItem, Me.InnerHellToolStripMenuItem})
        Me.ZoneToolStripMenuItem.Image = My.Resources.Resources.Earth
        Me.ZoneToolStripMenuItem.Name = "ZoneToolStripMenuItem"
        Me.ZoneToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.ZoneToolStripMenuItem.Text = "Zone"
        '
        'EarthToolStripMenuItem
        '
        Me.EarthToolStripMenuItem.Name = "EarthToolStripMenuItem"
        Me.EarthToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.EarthToolStripMenuItem.Tag = "4"
        Me.EarthToolStripMenuItem.Text = "Earth"
        '
        'FireToolStripMenuItem
        '
        Me.FireToolStripMenuItem.Name = "FireToolStripMenuItem"
        Me.FireToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.FireToolStripMenuItem.Tag = "7"
        Me.FireToolStripMenuItem.Text = "Fire"
        '
        'IceToolStripMenuItem
        '
        Me.IceToolStripMenuItem.Name = "IceToolStripMenuItem"
        Me.IceToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.IceToolStripMenuItem.Tag = "9"
        Me.IceToolStripMenuItem.Text = "Ice"
        '
        'HellToolStripMenuItem
        '
        Me.HellToolStripMenuItem.Name = "HellToolStripMenuItem"
        Me.HellToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.HellToolStripMenuItem.Tag = "25"
        Me.HellToolStripMenuItem.Text = "Hell"
        '
        'HellExtendedToolStripMenuItem
        '
        Me.HellExtendedToolStripMenuItem.Name = "HellExtendedToolStripMenuItem"
        Me.HellExtendedToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.HellExtendedToolStripMenuItem.Tag = "34"
        Me.HellExtendedToolStripMenuItem.Text = "Hell Extended"
        '
        'InnerHellToolStripMenuItem
        '
        Me.InnerHellToolStripMenuItem.Name = "InnerHellToolStripMenuItem"
        Me.InnerHellToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.InnerHellToolStripMenuItem.Tag = "38"
        Me.InnerHellToolStripMenuItem.Text = "Inner Hell"
        '
        'ZoomToolStripMenuItem
        '
        Me.ZoomToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.X7ToolStripMenuItem, Me.X6ToolStripMenuItem, Me.X5ToolStripMenuItem, Me.X4ToolStripMenuItem, Me.X3ToolStripMenuItem, Me.X2ToolStripMenuItem})
        Me.ZoomToolStripMenuItem.Image = My.Resources.Resources.Zoom
        Me.ZoomToolStripMenuItem.Name = "ZoomToolStripMenuItem"
        Me.ZoomToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.ZoomToolStripMenuItem.Text = "Zoom"
        '
        'X7ToolStripMenuItem
        '
        Me.X7ToolStripMenuItem.Name = "X7ToolStripMenuItem"
        Me.X7ToolStripMenuItem.Size = New System.Drawing.Size(86, 22)
        Me.X7ToolStripMenuItem.Text = "7x"
        '
        'X6ToolStripMenuItem
        '
        Me.X6ToolStripMenuItem.Name = "X6ToolStripMenuItem"
        Me.X6ToolStripMenuItem.Size = New System.Drawing.Size(86, 22)
        Me.X6ToolStripMenuItem.Text = "6x"
        '
        'X5ToolStripMenuItem
        '
        Me.X5ToolStripMenuItem.Name = "X5ToolStripMenuItem"
        Me.X5ToolStripMenuItem.Size = New System.Drawing.Size(86, 22)
        Me.X5ToolStripMenuItem.Text = "5x"
        '
        'X4ToolStripMenuItem
        '
        Me.X4ToolStripMenuItem.Image = My.Resources.Resources.Zoom
        Me.X4ToolStripMenuItem.Name = "X4ToolStripMenuItem"
        Me.X4ToolStripMenuItem.Size = New System.Drawing.Size(86, 22)
        Me.X4ToolStripMenuItem.Text = "4x"
        '
        'X3ToolStripMenuItem
        '
        Me.X3ToolStripMenuItem.Name = "X3ToolStripMenuItem"
        Me.X3ToolStripMenuItem.Size = New System.Drawing.Size(86, 22)
        Me.X3ToolStripMenuItem.Text = "3x"
        '
        'X2ToolStripMenuItem
        '
        Me.X2ToolStripMenuItem.Name = "X2ToolStripMenuItem"
        Me.X2ToolStripMenuItem.Size = New System.Drawing.Size(86, 22)
        Me.X2ToolStripMenuItem.Text = "2x"
        '
        'ClearToolStripMenuItem
        '
        Me.ClearToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RedPentsToolStripMenuItem, Me.GreenPentsToolStripMenuItem, Me.BluePentsToolStripMenuItem, Me.ToolStripSeparator1, Me.AllPentsToolStripMenuItem})
        Me.ClearToolStripMenuItem.Image = My.Resources.Resources.rgbg
        Me.ClearToolStripMenuItem.Name = "ClearToolStripMenuItem"
        Me.ClearToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.ClearToolStripMenuItem.Text = "Clear"
        '
        'RedPentsToolStripMenuItem
        '
        Me.RedPentsToolStripMenuItem.Image = My.Resources.Resources.r
        Me.RedPentsToolStripMenuItem.Name = "RedPentsToolStripMenuItem"
        Me.RedPentsToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.RedPentsToolStripMenuItem.Tag = "1"
        Me.RedPentsToolStripMenuItem.Text = "Red Pents"
        '
        'GreenPentsToolStripMenuItem
        '
        Me.GreenPentsToolStripMenuItem.Image = My.Resources.Resources.g
        Me.GreenPentsToolStripMenuItem.Name = "GreenPentsToolStripMenuItem"
        Me.GreenPentsToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.GreenPentsToolStripMenuItem.Tag = "2"
        Me.GreenPentsToolStripMenuItem.Text = "Green Pents"
        '
        'BluePentsToolStripMenuItem
        '
        Me.BluePentsToolStripMenuItem.Image = My.Resources.Resources.b
        Me.BluePentsToolStripMenuItem.Name = "BluePentsToolStripMenuItem"
        Me.BluePentsToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.BluePentsToolStripMenuItem.Tag = "3"
        Me.BluePentsToolStripMenuItem.Text = "Blue Pents"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(177, 6)
        '
        'AllPentsToolStripMenuItem
        '
        Me.AllPentsToolStripMenuItem.Image = My.Resources.Resources.rgbg
        Me.AllPentsToolStripMenuItem.Name = "AllPentsToolStripMenuItem"
        Me.AllPentsToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.AllPentsToolStripMenuItem.Tag = "0"
        Me.AllPentsToolStripMenuItem.Text = "All Pents"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.Image = My.Resources.Resources.gear_wheel
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.SettingsToolStripMenuItem.Text = "Settings"
        '
        'QuitToolStripMenuItem
        '
        Me.QuitToolStripMenuItem.Image = My.Resources.Resources.Close
        Me.QuitToolStripMenuItem.Name = "QuitToolStripMenuItem"
        Me.QuitToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.QuitToolStripMenuItem.Text = "Quit"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImage = My.Resources.Resources.pent
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ClientSize = New System.Drawing.Size(418, 280)
        Me.ContextMenuStrip = Me.ctMenu
        Me.DataBindings.Add(New System.Windows.Forms.Binding("Opacity", My.MySettings.Default, "opacity", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DataBindings.Add(New System.Windows.Forms.Binding("TopMost", My.MySettings.Default, "TopMost", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.Opacity = My.MySettings.Default.opacity
        Me.ShowIcon = False
        Me.Text = "Penta Someone"
        Me.TopMost = My.MySettings.Default.TopMost
        Me.ctMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tmrTick As Timer
    Friend WithEvents ctMenu As ContextMenuStrip
    Friend WithEvents SelectAltToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SomeoneToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ZoomToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents X4ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents X3ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents X2ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SettingsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ZoneToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EarthToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FireToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents IceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents HellToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents X5ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents QuitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents X6ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents X7ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents HellExtendedToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents InnerHellToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ClearToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RedPentsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GreenPentsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BluePentsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AllPentsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
End Class
