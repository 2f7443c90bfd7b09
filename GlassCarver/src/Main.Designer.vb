Partial Class Main
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmeryCuttersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.SettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CarverToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LinkLinesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LinkAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExplainToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExplainAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.SetLineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetAllLinesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetSpeedAndStepToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.CreateGcodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GcodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveGcodeToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReturnGcodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.NewTool = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenTool = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveTool = New System.Windows.Forms.ToolStripButton()
        Me.SaveAsTool = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.UndoTool = New System.Windows.Forms.ToolStripButton()
        Me.RedoTool = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.EmeryCutterTool = New System.Windows.Forms.ToolStripButton()
        Me.ToolSTool = New System.Windows.Forms.ToolStripButton()
        Me.SettingTool = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.LinkAllTool = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.SetLineTool = New System.Windows.Forms.ToolStripButton()
        Me.SetAllLinesTool = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.CreateGcodeTool = New System.Windows.Forms.ToolStripButton()
        Me.ReturnGcodeTool = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpTool = New System.Windows.Forms.ToolStripButton()
        Me.AboutTool = New System.Windows.Forms.ToolStripButton()
        Me.LowerBar = New System.Windows.Forms.StatusStrip()
        Me.MousePos = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PlateEdge = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.SelLength = New System.Windows.Forms.ToolStripStatusLabel()
        Me.RightMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PathReviserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetSpeedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetClosedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetLeadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PointDownToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.StartSimulate = New System.Windows.Forms.Button()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.SimulateSpeedStr = New System.Windows.Forms.Label()
        Me.SimulateSpeedBar = New System.Windows.Forms.TrackBar()
        Me.GcodeBox = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.CreateGcode = New System.Windows.Forms.Button()
        Me.ReturnGcodeFromFile = New System.Windows.Forms.Button()
        Me.DrawBox = New AxMICRODRAWOCXLib.AxMicroDrawOcx()
        Me.MillingGcodeList = New GlassCarver.GcodeList()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.LowerBar.SuspendLayout()
        Me.RightMenu.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        CType(Me.SimulateSpeedBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GcodeBox.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.DrawBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.EditToolStripMenuItem, Me.ToolToolStripMenuItem, Me.CarverToolStripMenuItem, Me.GcodeToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(807, 25)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.ToolStripMenuItem1, Me.OpenToolStripMenuItem, Me.ToolStripMenuItem2, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.ToolStripMenuItem3, Me.ExitToolStripMenuItem})
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Size = New System.Drawing.Size(39, 21)
        Me.FileMenu.Text = "File"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.NewToolStripMenuItem.Text = "New"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(114, 6)
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(114, 6)
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.SaveAsToolStripMenuItem.Text = "SaveAs"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(114, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RedoToolStripMenuItem, Me.UndoToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(42, 21)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'RedoToolStripMenuItem
        '
        Me.RedoToolStripMenuItem.Name = "RedoToolStripMenuItem"
        Me.RedoToolStripMenuItem.Size = New System.Drawing.Size(108, 22)
        Me.RedoToolStripMenuItem.Text = "Redo"
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(108, 22)
        Me.UndoToolStripMenuItem.Text = "Undo"
        '
        'ToolToolStripMenuItem
        '
        Me.ToolToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EmeryCuttersToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.ToolStripMenuItem6, Me.SettingToolStripMenuItem})
        Me.ToolToolStripMenuItem.Name = "ToolToolStripMenuItem"
        Me.ToolToolStripMenuItem.Size = New System.Drawing.Size(46, 21)
        Me.ToolToolStripMenuItem.Text = "Tool"
        '
        'EmeryCuttersToolStripMenuItem
        '
        Me.EmeryCuttersToolStripMenuItem.Name = "EmeryCuttersToolStripMenuItem"
        Me.EmeryCuttersToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.EmeryCuttersToolStripMenuItem.Text = "EmeryCutters"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.ToolsToolStripMenuItem.Text = "Tools"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(150, 6)
        '
        'SettingToolStripMenuItem
        '
        Me.SettingToolStripMenuItem.Name = "SettingToolStripMenuItem"
        Me.SettingToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.SettingToolStripMenuItem.Text = "Setting"
        '
        'CarverToolStripMenuItem
        '
        Me.CarverToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LinkLinesToolStripMenuItem, Me.LinkAllToolStripMenuItem, Me.ToolStripMenuItem8, Me.ExplainToolStripMenuItem, Me.ExplainAllToolStripMenuItem, Me.ToolStripMenuItem4, Me.SetLineToolStripMenuItem, Me.SetAllLinesToolStripMenuItem, Me.SetSpeedAndStepToolStripMenuItem, Me.ToolStripMenuItem5, Me.CreateGcodeToolStripMenuItem})
        Me.CarverToolStripMenuItem.Name = "CarverToolStripMenuItem"
        Me.CarverToolStripMenuItem.Size = New System.Drawing.Size(58, 21)
        Me.CarverToolStripMenuItem.Text = "Carver"
        '
        'LinkLinesToolStripMenuItem
        '
        Me.LinkLinesToolStripMenuItem.Name = "LinkLinesToolStripMenuItem"
        Me.LinkLinesToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.LinkLinesToolStripMenuItem.Text = "LinkLines"
        '
        'LinkAllToolStripMenuItem
        '
        Me.LinkAllToolStripMenuItem.Name = "LinkAllToolStripMenuItem"
        Me.LinkAllToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.LinkAllToolStripMenuItem.Text = "LinkAll"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(177, 6)
        '
        'ExplainToolStripMenuItem
        '
        Me.ExplainToolStripMenuItem.Name = "ExplainToolStripMenuItem"
        Me.ExplainToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ExplainToolStripMenuItem.Text = "ExplainLines"
        '
        'ExplainAllToolStripMenuItem
        '
        Me.ExplainAllToolStripMenuItem.Name = "ExplainAllToolStripMenuItem"
        Me.ExplainAllToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ExplainAllToolStripMenuItem.Text = "ExplainAll"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(177, 6)
        '
        'SetLineToolStripMenuItem
        '
        Me.SetLineToolStripMenuItem.Name = "SetLineToolStripMenuItem"
        Me.SetLineToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.SetLineToolStripMenuItem.Text = "SetLine"
        '
        'SetAllLinesToolStripMenuItem
        '
        Me.SetAllLinesToolStripMenuItem.Name = "SetAllLinesToolStripMenuItem"
        Me.SetAllLinesToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.SetAllLinesToolStripMenuItem.Text = "SetAllLines"
        '
        'SetSpeedAndStepToolStripMenuItem
        '
        Me.SetSpeedAndStepToolStripMenuItem.Name = "SetSpeedAndStepToolStripMenuItem"
        Me.SetSpeedAndStepToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.SetSpeedAndStepToolStripMenuItem.Text = "SetSpeedAndStep"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(177, 6)
        '
        'CreateGcodeToolStripMenuItem
        '
        Me.CreateGcodeToolStripMenuItem.Name = "CreateGcodeToolStripMenuItem"
        Me.CreateGcodeToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.CreateGcodeToolStripMenuItem.Text = "CreateGcode"
        '
        'GcodeToolStripMenuItem
        '
        Me.GcodeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveGcodeToolStripMenuItem1, Me.ToolStripMenuItem7, Me.ReturnGcodeToolStripMenuItem})
        Me.GcodeToolStripMenuItem.Name = "GcodeToolStripMenuItem"
        Me.GcodeToolStripMenuItem.Size = New System.Drawing.Size(58, 21)
        Me.GcodeToolStripMenuItem.Text = "Gcode"
        '
        'SaveGcodeToolStripMenuItem1
        '
        Me.SaveGcodeToolStripMenuItem1.Name = "SaveGcodeToolStripMenuItem1"
        Me.SaveGcodeToolStripMenuItem1.Size = New System.Drawing.Size(152, 22)
        Me.SaveGcodeToolStripMenuItem1.Text = "SaveGcode"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(149, 6)
        '
        'ReturnGcodeToolStripMenuItem
        '
        Me.ReturnGcodeToolStripMenuItem.Name = "ReturnGcodeToolStripMenuItem"
        Me.ReturnGcodeToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ReturnGcodeToolStripMenuItem.Text = "ReturnGcode"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem1, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(47, 21)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'HelpToolStripMenuItem1
        '
        Me.HelpToolStripMenuItem1.Name = "HelpToolStripMenuItem1"
        Me.HelpToolStripMenuItem1.Size = New System.Drawing.Size(111, 22)
        Me.HelpToolStripMenuItem1.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(111, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewTool, Me.ToolStripSeparator1, Me.OpenTool, Me.ToolStripSeparator2, Me.SaveTool, Me.SaveAsTool, Me.ToolStripSeparator3, Me.UndoTool, Me.RedoTool, Me.ToolStripSeparator4, Me.EmeryCutterTool, Me.ToolSTool, Me.SettingTool, Me.ToolStripSeparator5, Me.LinkAllTool, Me.ToolStripSeparator6, Me.SetLineTool, Me.SetAllLinesTool, Me.ToolStripSeparator7, Me.CreateGcodeTool, Me.ReturnGcodeTool, Me.ToolStripSeparator8, Me.HelpTool, Me.AboutTool})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 25)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(807, 31)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'NewTool
        '
        Me.NewTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NewTool.Image = CType(resources.GetObject("NewTool.Image"), System.Drawing.Image)
        Me.NewTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NewTool.Name = "NewTool"
        Me.NewTool.Size = New System.Drawing.Size(28, 28)
        Me.NewTool.Text = "ToolStripButton1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'OpenTool
        '
        Me.OpenTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpenTool.Image = CType(resources.GetObject("OpenTool.Image"), System.Drawing.Image)
        Me.OpenTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenTool.Name = "OpenTool"
        Me.OpenTool.Size = New System.Drawing.Size(28, 28)
        Me.OpenTool.Text = "ToolStripButton1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 31)
        '
        'SaveTool
        '
        Me.SaveTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveTool.Image = CType(resources.GetObject("SaveTool.Image"), System.Drawing.Image)
        Me.SaveTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveTool.Name = "SaveTool"
        Me.SaveTool.Size = New System.Drawing.Size(28, 28)
        Me.SaveTool.Text = "ToolStripButton1"
        '
        'SaveAsTool
        '
        Me.SaveAsTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveAsTool.Image = CType(resources.GetObject("SaveAsTool.Image"), System.Drawing.Image)
        Me.SaveAsTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveAsTool.Name = "SaveAsTool"
        Me.SaveAsTool.Size = New System.Drawing.Size(28, 28)
        Me.SaveAsTool.Text = "ToolStripButton2"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 31)
        '
        'UndoTool
        '
        Me.UndoTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.UndoTool.Image = CType(resources.GetObject("UndoTool.Image"), System.Drawing.Image)
        Me.UndoTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UndoTool.Name = "UndoTool"
        Me.UndoTool.Size = New System.Drawing.Size(28, 28)
        Me.UndoTool.Text = "ToolStripButton1"
        '
        'RedoTool
        '
        Me.RedoTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RedoTool.Image = CType(resources.GetObject("RedoTool.Image"), System.Drawing.Image)
        Me.RedoTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RedoTool.Name = "RedoTool"
        Me.RedoTool.Size = New System.Drawing.Size(28, 28)
        Me.RedoTool.Text = "ToolStripButton1"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 31)
        '
        'EmeryCutterTool
        '
        Me.EmeryCutterTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EmeryCutterTool.Image = CType(resources.GetObject("EmeryCutterTool.Image"), System.Drawing.Image)
        Me.EmeryCutterTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EmeryCutterTool.Name = "EmeryCutterTool"
        Me.EmeryCutterTool.Size = New System.Drawing.Size(28, 28)
        Me.EmeryCutterTool.Text = "ToolStripButton1"
        '
        'ToolSTool
        '
        Me.ToolSTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolSTool.Image = CType(resources.GetObject("ToolSTool.Image"), System.Drawing.Image)
        Me.ToolSTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolSTool.Name = "ToolSTool"
        Me.ToolSTool.Size = New System.Drawing.Size(28, 28)
        Me.ToolSTool.Text = "ToolStripButton1"
        '
        'SettingTool
        '
        Me.SettingTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SettingTool.Image = CType(resources.GetObject("SettingTool.Image"), System.Drawing.Image)
        Me.SettingTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SettingTool.Name = "SettingTool"
        Me.SettingTool.Size = New System.Drawing.Size(28, 28)
        Me.SettingTool.Text = "ToolStripButton1"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 31)
        '
        'LinkAllTool
        '
        Me.LinkAllTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.LinkAllTool.Image = CType(resources.GetObject("LinkAllTool.Image"), System.Drawing.Image)
        Me.LinkAllTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.LinkAllTool.Name = "LinkAllTool"
        Me.LinkAllTool.Size = New System.Drawing.Size(28, 28)
        Me.LinkAllTool.Text = "ToolStripButton1"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 31)
        '
        'SetLineTool
        '
        Me.SetLineTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SetLineTool.Image = CType(resources.GetObject("SetLineTool.Image"), System.Drawing.Image)
        Me.SetLineTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SetLineTool.Name = "SetLineTool"
        Me.SetLineTool.Size = New System.Drawing.Size(28, 28)
        Me.SetLineTool.Text = "ToolStripButton1"
        '
        'SetAllLinesTool
        '
        Me.SetAllLinesTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SetAllLinesTool.Image = CType(resources.GetObject("SetAllLinesTool.Image"), System.Drawing.Image)
        Me.SetAllLinesTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SetAllLinesTool.Name = "SetAllLinesTool"
        Me.SetAllLinesTool.Size = New System.Drawing.Size(28, 28)
        Me.SetAllLinesTool.Text = "ToolStripButton1"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 31)
        '
        'CreateGcodeTool
        '
        Me.CreateGcodeTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CreateGcodeTool.Image = CType(resources.GetObject("CreateGcodeTool.Image"), System.Drawing.Image)
        Me.CreateGcodeTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CreateGcodeTool.Name = "CreateGcodeTool"
        Me.CreateGcodeTool.Size = New System.Drawing.Size(28, 28)
        Me.CreateGcodeTool.Text = "ToolStripButton1"
        '
        'ReturnGcodeTool
        '
        Me.ReturnGcodeTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ReturnGcodeTool.Image = CType(resources.GetObject("ReturnGcodeTool.Image"), System.Drawing.Image)
        Me.ReturnGcodeTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ReturnGcodeTool.Name = "ReturnGcodeTool"
        Me.ReturnGcodeTool.Size = New System.Drawing.Size(28, 28)
        Me.ReturnGcodeTool.Text = "ToolStripButton1"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 31)
        '
        'HelpTool
        '
        Me.HelpTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HelpTool.Image = CType(resources.GetObject("HelpTool.Image"), System.Drawing.Image)
        Me.HelpTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.HelpTool.Name = "HelpTool"
        Me.HelpTool.Size = New System.Drawing.Size(28, 28)
        Me.HelpTool.Text = "ToolStripButton1"
        '
        'AboutTool
        '
        Me.AboutTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AboutTool.Image = CType(resources.GetObject("AboutTool.Image"), System.Drawing.Image)
        Me.AboutTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AboutTool.Name = "AboutTool"
        Me.AboutTool.Size = New System.Drawing.Size(28, 28)
        Me.AboutTool.Text = "ToolStripButton1"
        '
        'LowerBar
        '
        Me.LowerBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MousePos, Me.PlateEdge, Me.ProgressLabel, Me.ProgressBar, Me.SelLength})
        Me.LowerBar.Location = New System.Drawing.Point(0, 491)
        Me.LowerBar.Name = "LowerBar"
        Me.LowerBar.Size = New System.Drawing.Size(807, 22)
        Me.LowerBar.TabIndex = 2
        Me.LowerBar.Text = "StatusStrip1"
        '
        'MousePos
        '
        Me.MousePos.Name = "MousePos"
        Me.MousePos.Size = New System.Drawing.Size(26, 17)
        Me.MousePos.Text = "X,Y"
        '
        'PlateEdge
        '
        Me.PlateEdge.Name = "PlateEdge"
        Me.PlateEdge.Size = New System.Drawing.Size(47, 17)
        Me.PlateEdge.Text = "W=H="
        '
        'ProgressLabel
        '
        Me.ProgressLabel.Name = "ProgressLabel"
        Me.ProgressLabel.Size = New System.Drawing.Size(35, 17)
        Me.ProgressLabel.Text = "Now"
        Me.ProgressLabel.Visible = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(100, 16)
        Me.ProgressBar.Visible = False
        '
        'SelLength
        '
        Me.SelLength.Name = "SelLength"
        Me.SelLength.Size = New System.Drawing.Size(23, 17)
        Me.SelLength.Text = "L="
        '
        'RightMenu
        '
        Me.RightMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PathReviserToolStripMenuItem, Me.SetSpeedToolStripMenuItem, Me.SetClosedToolStripMenuItem, Me.SetLeadToolStripMenuItem, Me.PointDownToolStripMenuItem})
        Me.RightMenu.Name = "RightMenu"
        Me.RightMenu.Size = New System.Drawing.Size(144, 114)
        Me.RightMenu.Text = "RightMenu"
        '
        'PathReviserToolStripMenuItem
        '
        Me.PathReviserToolStripMenuItem.Name = "PathReviserToolStripMenuItem"
        Me.PathReviserToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.PathReviserToolStripMenuItem.Text = "PathReviser"
        '
        'SetSpeedToolStripMenuItem
        '
        Me.SetSpeedToolStripMenuItem.Name = "SetSpeedToolStripMenuItem"
        Me.SetSpeedToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.SetSpeedToolStripMenuItem.Text = "SetSpeed"
        '
        'SetClosedToolStripMenuItem
        '
        Me.SetClosedToolStripMenuItem.Name = "SetClosedToolStripMenuItem"
        Me.SetClosedToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.SetClosedToolStripMenuItem.Text = "SetClosed"
        '
        'SetLeadToolStripMenuItem
        '
        Me.SetLeadToolStripMenuItem.Name = "SetLeadToolStripMenuItem"
        Me.SetLeadToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.SetLeadToolStripMenuItem.Text = "SetLead"
        '
        'PointDownToolStripMenuItem
        '
        Me.PointDownToolStripMenuItem.Name = "PointDownToolStripMenuItem"
        Me.PointDownToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.PointDownToolStripMenuItem.Text = "PointDown"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 56)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.DrawBox)
        Me.SplitContainer1.Size = New System.Drawing.Size(807, 435)
        Me.SplitContainer1.SplitterDistance = 247
        Me.SplitContainer1.TabIndex = 5
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.StartSimulate, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel10, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.GcodeBox, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(243, 431)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'StartSimulate
        '
        Me.StartSimulate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StartSimulate.Location = New System.Drawing.Point(3, 389)
        Me.StartSimulate.Name = "StartSimulate"
        Me.StartSimulate.Size = New System.Drawing.Size(237, 39)
        Me.StartSimulate.TabIndex = 3
        Me.StartSimulate.Text = "开始模拟"
        Me.StartSimulate.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetPartial
        Me.TableLayoutPanel10.ColumnCount = 2
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.SimulateSpeedStr, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.SimulateSpeedBar, 1, 0)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(3, 344)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(237, 39)
        Me.TableLayoutPanel10.TabIndex = 2
        '
        'SimulateSpeedStr
        '
        Me.SimulateSpeedStr.AutoSize = True
        Me.SimulateSpeedStr.Location = New System.Drawing.Point(6, 3)
        Me.SimulateSpeedStr.Name = "SimulateSpeedStr"
        Me.SimulateSpeedStr.Size = New System.Drawing.Size(77, 12)
        Me.SimulateSpeedStr.TabIndex = 0
        Me.SimulateSpeedStr.Text = "模拟切割速度"
        '
        'SimulateSpeedBar
        '
        Me.SimulateSpeedBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SimulateSpeedBar.Location = New System.Drawing.Point(99, 6)
        Me.SimulateSpeedBar.Maximum = 1000
        Me.SimulateSpeedBar.Minimum = 1
        Me.SimulateSpeedBar.Name = "SimulateSpeedBar"
        Me.SimulateSpeedBar.Size = New System.Drawing.Size(132, 27)
        Me.SimulateSpeedBar.TabIndex = 1
        Me.SimulateSpeedBar.Value = 1
        '
        'GcodeBox
        '
        Me.GcodeBox.Controls.Add(Me.MillingGcodeList)
        Me.GcodeBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GcodeBox.Location = New System.Drawing.Point(3, 48)
        Me.GcodeBox.Name = "GcodeBox"
        Me.GcodeBox.Size = New System.Drawing.Size(237, 290)
        Me.GcodeBox.TabIndex = 0
        Me.GcodeBox.TabStop = False
        Me.GcodeBox.Text = "Gcodes"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.CreateGcode, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ReturnGcodeFromFile, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(237, 39)
        Me.TableLayoutPanel2.TabIndex = 4
        '
        'CreateGcode
        '
        Me.CreateGcode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CreateGcode.Location = New System.Drawing.Point(3, 3)
        Me.CreateGcode.Name = "CreateGcode"
        Me.CreateGcode.Size = New System.Drawing.Size(112, 33)
        Me.CreateGcode.TabIndex = 0
        Me.CreateGcode.Text = "CreateGcode"
        Me.CreateGcode.UseVisualStyleBackColor = True
        '
        'ReturnGcodeFromFile
        '
        Me.ReturnGcodeFromFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReturnGcodeFromFile.Location = New System.Drawing.Point(121, 3)
        Me.ReturnGcodeFromFile.Name = "ReturnGcodeFromFile"
        Me.ReturnGcodeFromFile.Size = New System.Drawing.Size(113, 33)
        Me.ReturnGcodeFromFile.TabIndex = 1
        Me.ReturnGcodeFromFile.Text = "GcodeReturn"
        Me.ReturnGcodeFromFile.UseVisualStyleBackColor = True
        '
        'DrawBox
        '
        Me.DrawBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DrawBox.Enabled = True
        Me.DrawBox.Location = New System.Drawing.Point(0, 0)
        Me.DrawBox.Name = "DrawBox"
        Me.DrawBox.OcxState = CType(resources.GetObject("DrawBox.OcxState"), System.Windows.Forms.AxHost.State)
        Me.DrawBox.Size = New System.Drawing.Size(552, 431)
        Me.DrawBox.TabIndex = 5
        '
        'MillingGcodeList
        '
        Me.MillingGcodeList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MillingGcodeList.FormattingEnabled = True
        Me.MillingGcodeList.Gcodes = CType(resources.GetObject("MillingGcodeList.Gcodes"), System.Collections.ArrayList)
        Me.MillingGcodeList.HorizontalScrollbar = True
        Me.MillingGcodeList.ItemHeight = 12
        Me.MillingGcodeList.Location = New System.Drawing.Point(3, 17)
        Me.MillingGcodeList.MyType = GlassCarver.GcodeType.Hacksaw
        Me.MillingGcodeList.Name = "MillingGcodeList"
        Me.MillingGcodeList.Size = New System.Drawing.Size(231, 268)
        Me.MillingGcodeList.TabIndex = 0
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(807, 513)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.LowerBar)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Main"
        Me.Text = "jalrivo CAM 试用版"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.LowerBar.ResumeLayout(False)
        Me.LowerBar.PerformLayout()
        Me.RightMenu.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        CType(Me.SimulateSpeedBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GcodeBox.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.DrawBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
