Partial Class Tools_Edit
    Inherits System.Windows.Forms.Form

    'NOTE: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Tools_Edit))
        Me.T4MaterialBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.T4MaterialBox.FormattingEnabled = True
        Me.T4MaterialBox.Items.AddRange(New Object() {"金钢轮", "抛光轮", "树脂轮"})
        Me.T4MaterialBox.Location = New System.Drawing.Point(67, 130)
        Me.T4MaterialBox.MyMaterial = GlassCarver.EmeryMaterial.金钢轮
        Me.T4MaterialBox.Name = "T4MaterialBox"
        Me.T4MaterialBox.Size = New System.Drawing.Size(84, 20)
        Me.T4MaterialBox.TabIndex = 18
        '
        'T5MaterialBox
        '
        Me.T5MaterialBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T5MaterialBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.T5MaterialBox.FormattingEnabled = True
        Me.T5MaterialBox.Items.AddRange(New Object() {"金钢轮", "抛光轮", "树脂轮"})
        Me.T5MaterialBox.Location = New System.Drawing.Point(67, 161)
        Me.T5MaterialBox.MyMaterial = GlassCarver.EmeryMaterial.金钢轮
        Me.T5MaterialBox.Name = "T5MaterialBox"
        Me.T5MaterialBox.Size = New System.Drawing.Size(84, 20)
        Me.T5MaterialBox.TabIndex = 19
        '
        'T6MaterialBox
        '
        Me.T6MaterialBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T6MaterialBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.T6MaterialBox.FormattingEnabled = True
        Me.T6MaterialBox.Items.AddRange(New Object() {"金钢轮", "抛光轮", "树脂轮"})
        Me.T6MaterialBox.Location = New System.Drawing.Point(67, 192)
        Me.T6MaterialBox.MyMaterial = GlassCarver.EmeryMaterial.金钢轮
        Me.T6MaterialBox.Name = "T6MaterialBox"
        Me.T6MaterialBox.Size = New System.Drawing.Size(84, 20)
        Me.T6MaterialBox.TabIndex = 20
        '
        'T7MaterialBox
        '
        Me.T7MaterialBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T7MaterialBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.T7MaterialBox.FormattingEnabled = True
        Me.T7MaterialBox.Items.AddRange(New Object() {"金钢轮", "抛光轮", "树脂轮"})
        Me.T7MaterialBox.Location = New System.Drawing.Point(67, 223)
        Me.T7MaterialBox.MyMaterial = GlassCarver.EmeryMaterial.金钢轮
        Me.T7MaterialBox.Name = "T7MaterialBox"
        Me.T7MaterialBox.Size = New System.Drawing.Size(84, 20)
        Me.T7MaterialBox.TabIndex = 21
        '
        'T8MaterialBox
        '
        Me.T8MaterialBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T8MaterialBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.T8MaterialBox.FormattingEnabled = True
        Me.T8MaterialBox.Items.AddRange(New Object() {"金钢轮", "抛光轮", "树脂轮"})
        Me.T8MaterialBox.Location = New System.Drawing.Point(67, 254)
        Me.T8MaterialBox.MyMaterial = GlassCarver.EmeryMaterial.金钢轮
        Me.T8MaterialBox.Name = "T8MaterialBox"
        Me.T8MaterialBox.Size = New System.Drawing.Size(84, 20)
        Me.T8MaterialBox.TabIndex = 22
        '
        'T9MaterialBox
        '
        Me.T9MaterialBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T9MaterialBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.T9MaterialBox.FormattingEnabled = True
        Me.T9MaterialBox.Items.AddRange(New Object() {"金钢轮", "抛光轮", "树脂轮"})
        Me.T9MaterialBox.Location = New System.Drawing.Point(67, 285)
        Me.T9MaterialBox.MyMaterial = GlassCarver.EmeryMaterial.金钢轮
        Me.T9MaterialBox.Name = "T9MaterialBox"
        Me.T9MaterialBox.Size = New System.Drawing.Size(84, 20)
        Me.T9MaterialBox.TabIndex = 23
        '
        'T10MaterialBox
        '
        Me.T10MaterialBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T10MaterialBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.T10MaterialBox.FormattingEnabled = True
        Me.T10MaterialBox.Items.AddRange(New Object() {"金钢轮", "抛光轮", "树脂轮"})
        Me.T10MaterialBox.Location = New System.Drawing.Point(67, 316)
        Me.T10MaterialBox.MyMaterial = GlassCarver.EmeryMaterial.金钢轮
        Me.T10MaterialBox.Name = "T10MaterialBox"
        Me.T10MaterialBox.Size = New System.Drawing.Size(84, 20)
        Me.T10MaterialBox.TabIndex = 24
        '
        'T1Diameter
        '
        Me.T1Diameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T1Diameter.EndValue = 200.0R
        Me.T1Diameter.FormattingEnabled = True
        Me.T1Diameter.ItemList = CType(resources.GetObject("T1Diameter.ItemList"), System.Collections.ArrayList)
        Me.T1Diameter.Items.AddRange(New Object() {100, 110, 120, 130, 140, 150, 160, 170, 180, 190, 200})
        Me.T1Diameter.LessZero = False
        Me.T1Diameter.Location = New System.Drawing.Point(159, 37)
        Me.T1Diameter.MyValue = 150.0R
        Me.T1Diameter.Name = "T1Diameter"
        Me.T1Diameter.Size = New System.Drawing.Size(64, 20)
        Me.T1Diameter.StartValue = 100.0R
        Me.T1Diameter.StepValue = 10.0R
        Me.T1Diameter.TabIndex = 25
        Me.T1Diameter.Text = "150 mm"
        Me.T1Diameter.Unit = "mm"
        Me.T1Diameter.XsWs = 3
        '
        'T2Diameter
        '
        Me.T2Diameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T2Diameter.EndValue = 200.0R
        Me.T2Diameter.FormattingEnabled = True
        Me.T2Diameter.ItemList = CType(resources.GetObject("T2Diameter.ItemList"), System.Collections.ArrayList)
        Me.T2Diameter.Items.AddRange(New Object() {100, 110, 120, 130, 140, 150, 160, 170, 180, 190, 200})
        Me.T2Diameter.LessZero = False
        Me.T2Diameter.Location = New System.Drawing.Point(159, 68)
        Me.T2Diameter.MyValue = 150.0R
        Me.T2Diameter.Name = "T2Diameter"
        Me.T2Diameter.Size = New System.Drawing.Size(64, 20)
        Me.T2Diameter.StartValue = 100.0R
        Me.T2Diameter.StepValue = 10.0R
        Me.T2Diameter.TabIndex = 26
        Me.T2Diameter.Text = "150 mm"
        Me.T2Diameter.Unit = "mm"
        Me.T2Diameter.XsWs = 3
        '
        'T3Diameter
        '
        Me.T3Diameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T3Diameter.EndValue = 200.0R
        Me.T3Diameter.FormattingEnabled = True
        Me.T3Diameter.ItemList = CType(resources.GetObject("T3Diameter.ItemList"), System.Collections.ArrayList)
        Me.T3Diameter.Items.AddRange(New Object() {100, 110, 120, 130, 140, 150, 160, 170, 180, 190, 200})
        Me.T3Diameter.LessZero = False
        Me.T3Diameter.Location = New System.Drawing.Point(159, 99)
        Me.T3Diameter.MyValue = 150.0R
        Me.T3Diameter.Name = "T3Diameter"
        Me.T3Diameter.Size = New System.Drawing.Size(64, 20)
        Me.T3Diameter.StartValue = 100.0R
        Me.T3Diameter.StepValue = 10.0R
        Me.T3Diameter.TabIndex = 27
        Me.T3Diameter.Text = "150 mm"
        Me.T3Diameter.Unit = "mm"
        Me.T3Diameter.XsWs = 3
        '
        'T4Diameter
        '
        Me.T4Diameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T4Diameter.EndValue = 200.0R
        Me.T4Diameter.FormattingEnabled = True
        Me.T4Diameter.ItemList = CType(resources.GetObject("T4Diameter.ItemList"), System.Collections.ArrayList)
        Me.T4Diameter.Items.AddRange(New Object() {100, 110, 120, 130, 140, 150, 160, 170, 180, 190, 200})
        Me.T4Diameter.LessZero = False
        Me.T4Diameter.Location = New System.Drawing.Point(159, 130)
        Me.T4Diameter.MyValue = 150.0R
        Me.T4Diameter.Name = "T4Diameter"
        Me.T4Diameter.Size = New System.Drawing.Size(64, 20)
        Me.T4Diameter.StartValue = 100.0R
        Me.T4Diameter.StepValue = 10.0R
        Me.T4Diameter.TabIndex = 28
        Me.T4Diameter.Text = "150 mm"
        Me.T4Diameter.Unit = "mm"
        Me.T4Diameter.XsWs = 3
        '
        'T5Diameter
        '
        Me.T5Diameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T5Diameter.EndValue = 200.0R
        Me.T5Diameter.FormattingEnabled = True
        Me.T5Diameter.ItemList = CType(resources.GetObject("T5Diameter.ItemList"), System.Collections.ArrayList)
        Me.T5Diameter.Items.AddRange(New Object() {100, 110, 120, 130, 140, 150, 160, 170, 180, 190, 200})
        Me.T5Diameter.LessZero = False
        Me.T5Diameter.Location = New System.Drawing.Point(159, 161)
        Me.T5Diameter.MyValue = 150.0R
        Me.T5Diameter.Name = "T5Diameter"
        Me.T5Diameter.Size = New System.Drawing.Size(64, 20)
        Me.T5Diameter.StartValue = 100.0R
        Me.T5Diameter.StepValue = 10.0R
        Me.T5Diameter.TabIndex = 29
        Me.T5Diameter.Text = "150 mm"
        Me.T5Diameter.Unit = "mm"
        Me.T5Diameter.XsWs = 3
        '
        'T6Diameter
        '
        Me.T6Diameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T6Diameter.EndValue = 200.0R
        Me.T6Diameter.FormattingEnabled = True
        Me.T6Diameter.ItemList = CType(resources.GetObject("T6Diameter.ItemList"), System.Collections.ArrayList)
        Me.T6Diameter.Items.AddRange(New Object() {100, 110, 120, 130, 140, 150, 160, 170, 180, 190, 200})
        Me.T6Diameter.LessZero = False
        Me.T6Diameter.Location = New System.Drawing.Point(159, 192)
        Me.T6Diameter.MyValue = 150.0R
        Me.T6Diameter.Name = "T6Diameter"
        Me.T6Diameter.Size = New System.Drawing.Size(64, 20)
        Me.T6Diameter.StartValue = 100.0R
        Me.T6Diameter.StepValue = 10.0R
        Me.T6Diameter.TabIndex = 30
        Me.T6Diameter.Text = "150 mm"
        Me.T6Diameter.Unit = "mm"
        Me.T6Diameter.XsWs = 3
        '
        'T7Diameter
        '
        Me.T7Diameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T7Diameter.EndValue = 200.0R
        Me.T7Diameter.FormattingEnabled = True
        Me.T7Diameter.ItemList = CType(resources.GetObject("T7Diameter.ItemList"), System.Collections.ArrayList)
        Me.T7Diameter.Items.AddRange(New Object() {100, 110, 120, 130, 140, 150, 160, 170, 180, 190, 200})
        Me.T7Diameter.LessZero = False
        Me.T7Diameter.Location = New System.Drawing.Point(159, 223)
        Me.T7Diameter.MyValue = 150.0R
        Me.T7Diameter.Name = "T7Diameter"
        Me.T7Diameter.Size = New System.Drawing.Size(64, 20)
        Me.T7Diameter.StartValue = 100.0R
        Me.T7Diameter.StepValue = 10.0R
        Me.T7Diameter.TabIndex = 31
        Me.T7Diameter.Text = "150 mm"
        Me.T7Diameter.Unit = "mm"
        Me.T7Diameter.XsWs = 3
        '
        'T8Diameter
        '
        Me.T8Diameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T8Diameter.EndValue = 200.0R
        Me.T8Diameter.FormattingEnabled = True
        Me.T8Diameter.ItemList = CType(resources.GetObject("T8Diameter.ItemList"), System.Collections.ArrayList)
        Me.T8Diameter.Items.AddRange(New Object() {100, 110, 120, 130, 140, 150, 160, 170, 180, 190, 200})
        Me.T8Diameter.LessZero = False
        Me.T8Diameter.Location = New System.Drawing.Point(159, 254)
        Me.T8Diameter.MyValue = 150.0R
        Me.T8Diameter.Name = "T8Diameter"
        Me.T8Diameter.Size = New System.Drawing.Size(64, 20)
        Me.T8Diameter.StartValue = 100.0R
        Me.T8Diameter.StepValue = 10.0R
        Me.T8Diameter.TabIndex = 32
        Me.T8Diameter.Text = "150 mm"
        Me.T8Diameter.Unit = "mm"
        Me.T8Diameter.XsWs = 3
        '
        'T9Diameter
        '
        Me.T9Diameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T9Diameter.EndValue = 200.0R
        Me.T9Diameter.FormattingEnabled = True
        Me.T9Diameter.ItemList = CType(resources.GetObject("T9Diameter.ItemList"), System.Collections.ArrayList)
        Me.T9Diameter.Items.AddRange(New Object() {100, 110, 120, 130, 140, 150, 160, 170, 180, 190, 200})
        Me.T9Diameter.LessZero = False
        Me.T9Diameter.Location = New System.Drawing.Point(159, 285)
        Me.T9Diameter.MyValue = 150.0R
        Me.T9Diameter.Name = "T9Diameter"
        Me.T9Diameter.Size = New System.Drawing.Size(64, 20)
        Me.T9Diameter.StartValue = 100.0R
        Me.T9Diameter.StepValue = 10.0R
        Me.T9Diameter.TabIndex = 33
        Me.T9Diameter.Text = "150 mm"
        Me.T9Diameter.Unit = "mm"
        Me.T9Diameter.XsWs = 3
        '
        'T10Diameter
        '
        Me.T10Diameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T10Diameter.EndValue = 200.0R
        Me.T10Diameter.FormattingEnabled = True
        Me.T10Diameter.ItemList = CType(resources.GetObject("T10Diameter.ItemList"), System.Collections.ArrayList)
        Me.T10Diameter.Items.AddRange(New Object() {100, 110, 120, 130, 140, 150, 160, 170, 180, 190, 200})
        Me.T10Diameter.LessZero = False
        Me.T10Diameter.Location = New System.Drawing.Point(159, 316)
        Me.T10Diameter.MyValue = 150.0R
        Me.T10Diameter.Name = "T10Diameter"
        Me.T10Diameter.Size = New System.Drawing.Size(64, 20)
        Me.T10Diameter.StartValue = 100.0R
        Me.T10Diameter.StepValue = 10.0R
        Me.T10Diameter.TabIndex = 34
        Me.T10Diameter.Text = "150 mm"
        Me.T10Diameter.Unit = "mm"
        Me.T10Diameter.XsWs = 3
        '
        'T1Width
        '
        Me.T1Width.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T1Width.EndValue = 20.0R
        Me.T1Width.FormattingEnabled = True
        Me.T1Width.ItemList = CType(resources.GetObject("T1Width.ItemList"), System.Collections.ArrayList)
        Me.T1Width.Items.AddRange(New Object() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20})
        Me.T1Width.LessZero = False
        Me.T1Width.Location = New System.Drawing.Point(231, 37)
        Me.T1Width.MyValue = 15.0R
        Me.T1Width.Name = "T1Width"
        Me.T1Width.Size = New System.Drawing.Size(64, 20)
        Me.T1Width.StartValue = 1.0R
        Me.T1Width.StepValue = 1.0R
        Me.T1Width.TabIndex = 35
        Me.T1Width.Text = "15 mm"
        Me.T1Width.Unit = "mm"
        Me.T1Width.XsWs = 3
        '
        'T2Width
        '
        Me.T2Width.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T2Width.EndValue = 20.0R
        Me.T2Width.FormattingEnabled = True
        Me.T2Width.ItemList = CType(resources.GetObject("T2Width.ItemList"), System.Collections.ArrayList)
    End Sub

End Class
