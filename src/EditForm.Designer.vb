Partial Public Class EditForm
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

	Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
	Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
	Friend WithEvents ConfigPG As System.Windows.Forms.PropertyGrid
	Friend WithEvents MenuNew As System.Windows.Forms.MenuItem
	Friend WithEvents MenuOpen As System.Windows.Forms.MenuItem
	Friend WithEvents MenuSave As System.Windows.Forms.MenuItem
	Friend WithEvents MenuSaveAs As System.Windows.Forms.MenuItem
	Friend WithEvents MenuExit As System.Windows.Forms.MenuItem
	Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
	Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
	Friend WithEvents IAgentConfigDS1 As FOLTnet.iAgentConfigDS
	Friend WithEvents NuSQLConfigDS1 As FOLTnet.NuSQLConfigDS
	Friend WithEvents OpenTBB As System.Windows.Forms.ToolBarButton
	Friend WithEvents NewTBB As System.Windows.Forms.ToolBarButton
	Friend WithEvents SaveTBB As System.Windows.Forms.ToolBarButton

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(EditForm))
		Me.MainMenu1 = New System.Windows.Forms.MainMenu
		Me.MenuItem1 = New System.Windows.Forms.MenuItem
		Me.MenuNew = New System.Windows.Forms.MenuItem
		Me.MenuOpen = New System.Windows.Forms.MenuItem
		Me.MenuSave = New System.Windows.Forms.MenuItem
		Me.MenuSaveAs = New System.Windows.Forms.MenuItem
		Me.MenuItem5 = New System.Windows.Forms.MenuItem
		Me.MenuExit = New System.Windows.Forms.MenuItem
		Me.ConfigPG = New System.Windows.Forms.PropertyGrid
		Me.ToolBar1 = New System.Windows.Forms.ToolBar
		Me.NewTBB = New System.Windows.Forms.ToolBarButton
		Me.OpenTBB = New System.Windows.Forms.ToolBarButton
		Me.SaveTBB = New System.Windows.Forms.ToolBarButton
		Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
		Me.IAgentConfigDS1 = New FOLTnet.iAgentConfigDS
		CType(Me.IAgentConfigDS1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'MainMenu1
		'
		Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
		'
		'MenuItem1
		'
		Me.MenuItem1.Index = 0
		Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuNew, Me.MenuOpen, Me.MenuSave, Me.MenuSaveAs, Me.MenuItem5, Me.MenuExit})
		Me.MenuItem1.Text = "File"
		'
		'MenuNew
		'
		Me.MenuNew.Index = 0
		Me.MenuNew.Text = "Új"
		'
		'MenuOpen
		'
		Me.MenuOpen.Index = 1
		Me.MenuOpen.Text = "Megnyitás..."
		'
		'MenuSave
		'
		Me.MenuSave.Index = 2
		Me.MenuSave.Text = "Mentés"
		'
		'MenuSaveAs
		'
		Me.MenuSaveAs.Index = 3
		Me.MenuSaveAs.Text = "Mentés másként..."
		'
		'MenuItem5
		'
		Me.MenuItem5.Index = 4
		Me.MenuItem5.Text = "-"
		'
		'MenuExit
		'
		Me.MenuExit.Index = 5
		Me.MenuExit.Text = "Exit"
		'
		'ConfigPG
		'
		Me.ConfigPG.CommandsVisibleIfAvailable = True
		Me.ConfigPG.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ConfigPG.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.ConfigPG.LargeButtons = False
		Me.ConfigPG.LineColor = System.Drawing.SystemColors.ScrollBar
		Me.ConfigPG.Location = New System.Drawing.Point(0, 0)
		Me.ConfigPG.Name = "ConfigPG"
		Me.ConfigPG.Size = New System.Drawing.Size(321, 356)
		Me.ConfigPG.TabIndex = 1
		Me.ConfigPG.TabStop = False
		Me.ConfigPG.Text = "Config"
		Me.ConfigPG.ViewBackColor = System.Drawing.SystemColors.Info
		Me.ConfigPG.ViewForeColor = System.Drawing.SystemColors.WindowText
		'
		'ToolBar1
		'
		Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
		Me.ToolBar1.AutoSize = False
		Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.NewTBB, Me.OpenTBB, Me.SaveTBB})
		Me.ToolBar1.ButtonSize = New System.Drawing.Size(20, 20)
		Me.ToolBar1.DropDownArrows = True
		Me.ToolBar1.ImageList = Me.ImageList1
		Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
		Me.ToolBar1.Name = "ToolBar1"
		Me.ToolBar1.ShowToolTips = True
		Me.ToolBar1.Size = New System.Drawing.Size(321, 27)
		Me.ToolBar1.TabIndex = 2
		'
		'NewTBB
		'
		Me.NewTBB.ImageIndex = 0
		'
		'OpenTBB
		'
		Me.OpenTBB.ImageIndex = 2
		Me.OpenTBB.ToolTipText = "Megnyitás"
		'
		'SaveTBB
		'
		Me.SaveTBB.ImageIndex = 1
		Me.SaveTBB.ToolTipText = "Mentés"
		'
		'ImageList1
		'
		Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
		Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
		Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
		'
		'IAgentConfigDS1
		'
		Me.IAgentConfigDS1.DataSetName = "iAgentConfigDS"
		Me.IAgentConfigDS1.Locale = New System.Globalization.CultureInfo("en-US")
		'
		'EditForm
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(321, 356)
		Me.Controls.Add(Me.ToolBar1)
		Me.Controls.Add(Me.ConfigPG)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Menu = Me.MainMenu1
		Me.Name = "EditForm"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "NUSQL XML Config File Editor"
		CType(Me.IAgentConfigDS1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

End Class
