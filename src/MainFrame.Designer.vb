<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainFrame
    Inherits MicroFour.StrataFrame.UI.Windows.Forms.StandardForm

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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainFrame))
        Me.GradientFormHeader1 = New MicroFour.StrataFrame.UI.Windows.Forms.GradientFormHeader(Me.components)
        Me.DefaultApplicationTheme1 = New MicroFour.StrataFrame.UI.Windows.Forms.DefaultApplicationTheme(Me.components)
        Me.ThemedToolStrip1 = New MicroFour.StrataFrame.UI.Windows.Forms.ThemedToolStrip
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdNavigator = New System.Windows.Forms.ToolStripButton
        Me.cmdSecurity = New System.Windows.Forms.ToolStripButton
        Me.ThemeDropDown = New System.Windows.Forms.ToolStripDropDownButton
        Me.NoThemeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BlueSkiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BlackIceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BlackOutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WindowsColorsGlassEffectsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WindowsColorsRefractedLightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlSide = New System.Windows.Forms.FlowLayoutPanel
        Me.ThemedContainer1 = New MicroFour.StrataFrame.UI.Windows.Forms.ThemedContainer
        Me.lblAdmin = New MicroFour.StrataFrame.UI.Windows.Forms.Label
        Me.Label4 = New MicroFour.StrataFrame.UI.Windows.Forms.Label
        Me.lnkLogout = New MicroFour.StrataFrame.UI.Windows.Forms.LinkLabel
        Me.lblTime = New MicroFour.StrataFrame.UI.Windows.Forms.Label
        Me.Label3 = New MicroFour.StrataFrame.UI.Windows.Forms.Label
        Me.lblUser = New MicroFour.StrataFrame.UI.Windows.Forms.Label
        Me.Label1 = New MicroFour.StrataFrame.UI.Windows.Forms.Label
        Me.ThemedToolStrip1.SuspendLayout()
        Me.pnlSide.SuspendLayout()
        Me.ThemedContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GradientFormHeader1
        '
        Me.GradientFormHeader1.DetailText = "TORLANOR Application Base - Copy logic and use for new executables"
        Me.GradientFormHeader1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GradientFormHeader1.HeaderImage = CType(resources.GetObject("GradientFormHeader1.HeaderImage"), System.Drawing.Image)
        Me.GradientFormHeader1.Location = New System.Drawing.Point(0, 0)
        Me.GradientFormHeader1.Name = "GradientFormHeader1"
        Me.GradientFormHeader1.ParentContainer = Me
        Me.GradientFormHeader1.PropertyToLocalize = "Title"
        Me.GradientFormHeader1.Size = New System.Drawing.Size(809, 60)
        Me.GradientFormHeader1.TabIndex = 0
        Me.GradientFormHeader1.TabStop = False
        Me.GradientFormHeader1.Title = "TORLANOR Application Base"
        Me.GradientFormHeader1.UseAlternateThemeColors = True
        '
        'DefaultApplicationTheme1
        '
        Me.DefaultApplicationTheme1.SynchronizingObject = Me
        Me.DefaultApplicationTheme1.Theme = MicroFour.StrataFrame.UI.Windows.Forms.ApplicationThemeName.BlackIce
        '
        'ThemedToolStrip1
        '
        Me.ThemedToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ThemedToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ThemedToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.ToolStripSeparator1, Me.cmdNavigator, Me.cmdSecurity, Me.ThemeDropDown})
        Me.ThemedToolStrip1.Location = New System.Drawing.Point(0, 60)
        Me.ThemedToolStrip1.Name = "ThemedToolStrip1"
        Me.ThemedToolStrip1.Size = New System.Drawing.Size(809, 31)
        Me.ThemedToolStrip1.TabIndex = 1
        Me.ThemedToolStrip1.Text = "ThemedToolStrip1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(152, 28)
        Me.ToolStripLabel1.Text = "Choose an item to launch:"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'cmdNavigator
        '
        Me.cmdNavigator.Image = CType(resources.GetObject("cmdNavigator.Image"), System.Drawing.Image)
        Me.cmdNavigator.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdNavigator.Name = "cmdNavigator"
        Me.cmdNavigator.Size = New System.Drawing.Size(82, 28)
        Me.cmdNavigator.Text = "Navigator"
        '
        'cmdSecurity
        '
        Me.cmdSecurity.Image = CType(resources.GetObject("cmdSecurity.Image"), System.Drawing.Image)
        Me.cmdSecurity.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSecurity.Name = "cmdSecurity"
        Me.cmdSecurity.Size = New System.Drawing.Size(105, 28)
        Me.cmdSecurity.Text = "Security Editor"
        '
        'ThemeDropDown
        '
        Me.ThemeDropDown.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NoThemeToolStripMenuItem, Me.BlueSkiesToolStripMenuItem, Me.BlackIceToolStripMenuItem, Me.BlackOutToolStripMenuItem, Me.WindowsColorsGlassEffectsToolStripMenuItem, Me.WindowsColorsRefractedLightToolStripMenuItem})
        Me.ThemeDropDown.Image = CType(resources.GetObject("ThemeDropDown.Image"), System.Drawing.Image)
        Me.ThemeDropDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ThemeDropDown.Name = "ThemeDropDown"
        Me.ThemeDropDown.Size = New System.Drawing.Size(76, 28)
        Me.ThemeDropDown.Text = "Theme"
        '
        'NoThemeToolStripMenuItem
        '
        Me.NoThemeToolStripMenuItem.CheckOnClick = True
        Me.NoThemeToolStripMenuItem.Name = "NoThemeToolStripMenuItem"
        Me.NoThemeToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.NoThemeToolStripMenuItem.Text = "No Theme"
        '
        'BlueSkiesToolStripMenuItem
        '
        Me.BlueSkiesToolStripMenuItem.CheckOnClick = True
        Me.BlueSkiesToolStripMenuItem.Name = "BlueSkiesToolStripMenuItem"
        Me.BlueSkiesToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.BlueSkiesToolStripMenuItem.Text = "Blue Skies"
        '
        'BlackIceToolStripMenuItem
        '
        Me.BlackIceToolStripMenuItem.Checked = True
        Me.BlackIceToolStripMenuItem.CheckOnClick = True
        Me.BlackIceToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.BlackIceToolStripMenuItem.Name = "BlackIceToolStripMenuItem"
        Me.BlackIceToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.BlackIceToolStripMenuItem.Text = "Black Ice"
        '
        'BlackOutToolStripMenuItem
        '
        Me.BlackOutToolStripMenuItem.CheckOnClick = True
        Me.BlackOutToolStripMenuItem.Name = "BlackOutToolStripMenuItem"
        Me.BlackOutToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.BlackOutToolStripMenuItem.Text = "Black Out"
        '
        'WindowsColorsGlassEffectsToolStripMenuItem
        '
        Me.WindowsColorsGlassEffectsToolStripMenuItem.CheckOnClick = True
        Me.WindowsColorsGlassEffectsToolStripMenuItem.Name = "WindowsColorsGlassEffectsToolStripMenuItem"
        Me.WindowsColorsGlassEffectsToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.WindowsColorsGlassEffectsToolStripMenuItem.Text = "Windows Colors - Glass Effects"
        '
        'WindowsColorsRefractedLightToolStripMenuItem
        '
        Me.WindowsColorsRefractedLightToolStripMenuItem.CheckOnClick = True
        Me.WindowsColorsRefractedLightToolStripMenuItem.Name = "WindowsColorsRefractedLightToolStripMenuItem"
        Me.WindowsColorsRefractedLightToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.WindowsColorsRefractedLightToolStripMenuItem.Text = "Windows Colors - Refracted Light"
        '
        'pnlSide
        '
        Me.pnlSide.Controls.Add(Me.ThemedContainer1)
        Me.pnlSide.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSide.Location = New System.Drawing.Point(0, 91)
        Me.pnlSide.Name = "pnlSide"
        Me.pnlSide.Size = New System.Drawing.Size(168, 486)
        Me.pnlSide.TabIndex = 2
        '
        'ThemedContainer1
        '
        Me.ThemedContainer1.BodyWatermarkImage = CType(resources.GetObject("ThemedContainer1.BodyWatermarkImage"), System.Drawing.Image)
        Me.ThemedContainer1.CloseButtonStyle = MicroFour.StrataFrame.UI.CloseButtonType.RemoveControl
        Me.ThemedContainer1.Controls.Add(Me.lblAdmin)
        Me.ThemedContainer1.Controls.Add(Me.Label4)
        Me.ThemedContainer1.Controls.Add(Me.lnkLogout)
        Me.ThemedContainer1.Controls.Add(Me.lblTime)
        Me.ThemedContainer1.Controls.Add(Me.Label3)
        Me.ThemedContainer1.Controls.Add(Me.lblUser)
        Me.ThemedContainer1.Controls.Add(Me.Label1)
        Me.ThemedContainer1.Location = New System.Drawing.Point(3, 3)
        Me.ThemedContainer1.Name = "ThemedContainer1"
        Me.ThemedContainer1.ParentContainer = Me
        Me.ThemedContainer1.Size = New System.Drawing.Size(160, 200)
        Me.ThemedContainer1.TabIndex = 3
        Me.ThemedContainer1.Title = "User Panel"
        Me.ThemedContainer1.TitleImage = CType(resources.GetObject("ThemedContainer1.TitleImage"), System.Drawing.Image)
        '
        'lblAdmin
        '
        Me.lblAdmin.AutoEllipsis = True
        Me.lblAdmin.IgnoreManageReadOnlyState = True
        Me.lblAdmin.Location = New System.Drawing.Point(8, 142)
        Me.lblAdmin.Name = "lblAdmin"
        Me.lblAdmin.ParentContainer = Me
        Me.lblAdmin.Size = New System.Drawing.Size(147, 13)
        Me.lblAdmin.TabIndex = 8
        Me.lblAdmin.Text = "..."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.IgnoreManageReadOnlyState = True
        Me.Label4.Location = New System.Drawing.Point(8, 127)
        Me.Label4.Name = "Label4"
        Me.Label4.ParentContainer = Me
        Me.Label4.Size = New System.Drawing.Size(80, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Administrator"
        '
        'lnkLogout
        '
        Me.lnkLogout.AutoSize = True
        Me.lnkLogout.IgnoreManageReadOnlyState = True
        Me.lnkLogout.Location = New System.Drawing.Point(9, 169)
        Me.lnkLogout.Name = "lnkLogout"
        Me.lnkLogout.ParentContainer = Me
        Me.lnkLogout.Size = New System.Drawing.Size(40, 13)
        Me.lnkLogout.TabIndex = 3
        Me.lnkLogout.TabStop = True
        Me.lnkLogout.Text = "Logout"
        '
        'lblTime
        '
        Me.lblTime.AutoEllipsis = True
        Me.lblTime.IgnoreManageReadOnlyState = True
        Me.lblTime.Location = New System.Drawing.Point(8, 90)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.ParentContainer = Me
        Me.lblTime.Size = New System.Drawing.Size(147, 37)
        Me.lblTime.TabIndex = 6
        Me.lblTime.Text = "..."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.IgnoreManageReadOnlyState = True
        Me.Label3.Location = New System.Drawing.Point(8, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.ParentContainer = Me
        Me.Label3.Size = New System.Drawing.Size(69, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Login Time"
        '
        'lblUser
        '
        Me.lblUser.AutoEllipsis = True
        Me.lblUser.IgnoreManageReadOnlyState = True
        Me.lblUser.Location = New System.Drawing.Point(8, 50)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.ParentContainer = Me
        Me.lblUser.Size = New System.Drawing.Size(147, 13)
        Me.lblUser.TabIndex = 4
        Me.lblUser.Text = "..."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.IgnoreManageReadOnlyState = True
        Me.Label1.Location = New System.Drawing.Point(8, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.ParentContainer = Me
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Current User"
        '
        'MainFrame
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(809, 577)
        Me.Controls.Add(Me.pnlSide)
        Me.Controls.Add(Me.ThemedToolStrip1)
        Me.Controls.Add(Me.GradientFormHeader1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MainFrame"
        Me.ShowInTaskbar = True
        Me.Text = "TORLANOR Application Base"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ThemedToolStrip1.ResumeLayout(False)
        Me.ThemedToolStrip1.PerformLayout()
        Me.pnlSide.ResumeLayout(False)
        Me.ThemedContainer1.ResumeLayout(False)
        Me.ThemedContainer1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GradientFormHeader1 As MicroFour.StrataFrame.UI.Windows.Forms.GradientFormHeader
    Friend WithEvents DefaultApplicationTheme1 As MicroFour.StrataFrame.UI.Windows.Forms.DefaultApplicationTheme
    Friend WithEvents ThemedToolStrip1 As MicroFour.StrataFrame.UI.Windows.Forms.ThemedToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdSecurity As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlSide As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ThemedContainer1 As MicroFour.StrataFrame.UI.Windows.Forms.ThemedContainer
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lblUser As MicroFour.StrataFrame.UI.Windows.Forms.Label
    Friend WithEvents Label1 As MicroFour.StrataFrame.UI.Windows.Forms.Label
    Friend WithEvents lnkLogout As MicroFour.StrataFrame.UI.Windows.Forms.LinkLabel
    Friend WithEvents lblTime As MicroFour.StrataFrame.UI.Windows.Forms.Label
    Friend WithEvents Label3 As MicroFour.StrataFrame.UI.Windows.Forms.Label
    Friend WithEvents lblAdmin As MicroFour.StrataFrame.UI.Windows.Forms.Label
    Friend WithEvents Label4 As MicroFour.StrataFrame.UI.Windows.Forms.Label
    Friend WithEvents ThemeDropDown As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents NoThemeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BlueSkiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BlackIceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BlackOutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowsColorsGlassEffectsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowsColorsRefractedLightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdNavigator As System.Windows.Forms.ToolStripButton
End Class
