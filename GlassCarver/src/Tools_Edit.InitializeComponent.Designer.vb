Partial Class Tools_Edit
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Tools_Edit))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Apply = New System.Windows.Forms.Button
        Me.TSel = New System.Windows.Forms.TabControl
        Me.T1_10 = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.T10Offset = New GlassCarver.DoubleBox
        Me.T9Offset = New GlassCarver.DoubleBox
        Me.T8Offset = New GlassCarver.DoubleBox
        Me.T7Offset = New GlassCarver.DoubleBox
        Me.T6Offset = New GlassCarver.DoubleBox
        Me.T5Offset = New GlassCarver.DoubleBox
        Me.T4Offset = New GlassCarver.DoubleBox
        Me.T3Offset = New GlassCarver.DoubleBox
        Me.T2Offset = New GlassCarver.DoubleBox
        Me.EmeryNoStr = New System.Windows.Forms.Label
        Me.MaterialStr = New System.Windows.Forms.Label
        Me.DiameterStr = New System.Windows.Forms.Label
        Me.WidthStr = New System.Windows.Forms.Label
        Me.SelectEmeryCutter = New System.Windows.Forms.Label
        Me.T1Str = New System.Windows.Forms.Label
        Me.T2Str = New System.Windows.Forms.Label
        Me.T3Str = New System.Windows.Forms.Label
        Me.T4Str = New System.Windows.Forms.Label
        Me.T5Str = New System.Windows.Forms.Label
        Me.T6Str = New System.Windows.Forms.Label
        Me.T7Str = New System.Windows.Forms.Label
        Me.T8Str = New System.Windows.Forms.Label
        Me.T9Str = New System.Windows.Forms.Label
        Me.T10Str = New System.Windows.Forms.Label
        Me.T1MaterialBox = New GlassCarver.MaterialBox
        Me.T2MaterialBox = New GlassCarver.MaterialBox
        Me.T3MaterialBox = New GlassCarver.MaterialBox
        Me.T4MaterialBox = New GlassCarver.MaterialBox
        Me.T5MaterialBox = New GlassCarver.MaterialBox
        Me.T6MaterialBox = New GlassCarver.MaterialBox
        Me.T7MaterialBox = New GlassCarver.MaterialBox
        Me.T8MaterialBox = New GlassCarver.MaterialBox
        Me.T9MaterialBox = New GlassCarver.MaterialBox
        Me.T10MaterialBox = New GlassCarver.MaterialBox
        Me.T1Diameter = New GlassCarver.DoubleBox
        Me.T2Diameter = New GlassCarver.DoubleBox
        Me.T3Diameter = New GlassCarver.DoubleBox
        Me.T4Diameter = New GlassCarver.DoubleBox
        Me.T5Diameter = New GlassCarver.DoubleBox
        Me.T6Diameter = New GlassCarver.DoubleBox
        Me.T7Diameter = New GlassCarver.DoubleBox
        Me.T8Diameter = New GlassCarver.DoubleBox
        Me.T9Diameter = New GlassCarver.DoubleBox
        Me.T10Diameter = New GlassCarver.DoubleBox
        Me.T1Width = New GlassCarver.DoubleBox
        Me.T2Width = New GlassCarver.DoubleBox
        Me.T3Width = New GlassCarver.DoubleBox
        Me.T4Width = New GlassCarver.DoubleBox
        Me.T5Width = New GlassCarver.DoubleBox
        Me.T6Width = New GlassCarver.DoubleBox
        Me.T7Width = New GlassCarver.DoubleBox
        Me.T8Width = New GlassCarver.DoubleBox
        Me.T9Width = New GlassCarver.DoubleBox
        Me.T10Width = New GlassCarver.DoubleBox
        Me.T1Sel = New System.Windows.Forms.Button
        Me.T2Sel = New System.Windows.Forms.Button
        Me.T3Sel = New System.Windows.Forms.Button
        Me.T4Sel = New System.Windows.Forms.Button
        Me.T5Sel = New System.Windows.Forms.Button
        Me.T6Sel = New System.Windows.Forms.Button
        Me.T7Sel = New System.Windows.Forms.Button
        Me.T8Sel = New System.Windows.Forms.Button
        Me.T9Sel = New System.Windows.Forms.Button
        Me.T10Sel = New System.Windows.Forms.Button
        Me.OffsetStr = New System.Windows.Forms.Label
        Me.T1Offset = New GlassCarver.DoubleBox
        Me.T11_20 = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.T20Offset = New GlassCarver.DoubleBox
        Me.T19Offset = New GlassCarver.DoubleBox
        Me.T18Offset = New GlassCarver.DoubleBox
        Me.T17Offset = New GlassCarver.DoubleBox
        Me.T16Offset = New GlassCarver.DoubleBox
        Me.T15Offset = New GlassCarver.DoubleBox
        Me.T14Offset = New GlassCarver.DoubleBox
        Me.T13Offset = New GlassCarver.DoubleBox
        Me.T12Offset = New GlassCarver.DoubleBox
        Me.EmeryNoStr1 = New System.Windows.Forms.Label
        Me.MaterialStr1 = New System.Windows.Forms.Label
        Me.DiameterStr1 = New System.Windows.Forms.Label
        Me.WidthStr1 = New System.Windows.Forms.Label
        Me.SelectEmeryCutter1 = New System.Windows.Forms.Label
        Me.T11Str = New System.Windows.Forms.Label
        Me.T12Str = New System.Windows.Forms.Label
        Me.T13Str = New System.Windows.Forms.Label
        Me.T14Str = New System.Windows.Forms.Label
        Me.T15Str = New System.Windows.Forms.Label
        Me.T16Str = New System.Windows.Forms.Label
        Me.T17Str = New System.Windows.Forms.Label
        Me.T18Str = New System.Windows.Forms.Label
        Me.T19Str = New System.Windows.Forms.Label
        Me.T20Str = New System.Windows.Forms.Label
        Me.T11MaterialBox = New GlassCarver.MaterialBox
        Me.T12MaterialBox = New GlassCarver.MaterialBox
        Me.T13MaterialBox = New GlassCarver.MaterialBox
        Me.T14MaterialBox = New GlassCarver.MaterialBox
        Me.T15MaterialBox = New GlassCarver.MaterialBox
        Me.T16MaterialBox = New GlassCarver.MaterialBox
        Me.T17MaterialBox = New GlassCarver.MaterialBox
        Me.T18MaterialBox = New GlassCarver.MaterialBox
        Me.T19MaterialBox = New GlassCarver.MaterialBox
        Me.T20MaterialBox = New GlassCarver.MaterialBox
        Me.T11Diameter = New GlassCarver.DoubleBox
        Me.T12Diameter = New GlassCarver.DoubleBox
        Me.T13Diameter = New GlassCarver.DoubleBox
        Me.T14Diameter = New GlassCarver.DoubleBox
        Me.T15Diameter = New GlassCarver.DoubleBox
        Me.T16Diameter = New GlassCarver.DoubleBox
        Me.T17Diameter = New GlassCarver.DoubleBox
        Me.T18Diameter = New GlassCarver.DoubleBox
        Me.T19Diameter = New GlassCarver.DoubleBox
        Me.T20Diameter = New GlassCarver.DoubleBox
        Me.T11Width = New GlassCarver.DoubleBox
        Me.T12Width = New GlassCarver.DoubleBox
        Me.T13Width = New GlassCarver.DoubleBox
        Me.T14Width = New GlassCarver.DoubleBox
        Me.T15Width = New GlassCarver.DoubleBox
        Me.T16Width = New GlassCarver.DoubleBox
        Me.T17Width = New GlassCarver.DoubleBox
        Me.T18Width = New GlassCarver.DoubleBox
        Me.T19Width = New GlassCarver.DoubleBox
        Me.T20Width = New GlassCarver.DoubleBox
        Me.T11Sel = New System.Windows.Forms.Button
        Me.T12Sel = New System.Windows.Forms.Button
        Me.T13Sel = New System.Windows.Forms.Button
        Me.T14Sel = New System.Windows.Forms.Button
        Me.T15Sel = New System.Windows.Forms.Button
        Me.T16Sel = New System.Windows.Forms.Button
        Me.T17Sel = New System.Windows.Forms.Button
        Me.T18Sel = New System.Windows.Forms.Button
        Me.T19Sel = New System.Windows.Forms.Button
        Me.T20Sel = New System.Windows.Forms.Button
        Me.OffsetStr1 = New System.Windows.Forms.Label
        Me.T11Offset = New GlassCarver.DoubleBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TSel.SuspendLayout()
        Me.T1_10.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.T11_20.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Apply, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(212, 399)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(328, 41)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OK_Button.Location = New System.Drawing.Point(112, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(103, 35)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "确定"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel_Button.Location = New System.Drawing.Point(221, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(104, 35)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "取消"
        '
        'Apply
        '
        Me.Apply.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Apply.Location = New System.Drawing.Point(3, 3)
        Me.Apply.Name = "Apply"
        Me.Apply.Size = New System.Drawing.Size(103, 35)
        Me.Apply.TabIndex = 2
        Me.Apply.Text = "应用"
        Me.Apply.UseVisualStyleBackColor = True
        '
        'TSel
        '
        Me.TSel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TSel.Controls.Add(Me.T1_10)
        Me.TSel.Controls.Add(Me.T11_20)
        Me.TSel.Location = New System.Drawing.Point(12, 12)
        Me.TSel.Name = "TSel"
        Me.TSel.SelectedIndex = 0
        Me.TSel.Size = New System.Drawing.Size(528, 381)
        Me.TSel.TabIndex = 1
        '
        'T1_10
        '
        Me.T1_10.Controls.Add(Me.TableLayoutPanel2)
        Me.T1_10.Location = New System.Drawing.Point(4, 22)
        Me.T1_10.Name = "T1_10"
        Me.T1_10.Padding = New System.Windows.Forms.Padding(3)
        Me.T1_10.Size = New System.Drawing.Size(520, 355)
        Me.T1_10.TabIndex = 0
        Me.T1_10.Text = "T1-T10"
        Me.T1_10.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Outset
        Me.TableLayoutPanel2.ColumnCount = 6
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.T10Offset, 4, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.T9Offset, 4, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.T8Offset, 4, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.T7Offset, 4, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.T6Offset, 4, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.T5Offset, 4, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.T4Offset, 4, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.T3Offset, 4, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.T2Offset, 4, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.EmeryNoStr, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.MaterialStr, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.DiameterStr, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.WidthStr, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.SelectEmeryCutter, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.T1Str, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.T2Str, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.T3Str, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.T4Str, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.T5Str, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.T6Str, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.T7Str, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.T8Str, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.T9Str, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.T10Str, 0, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.T1MaterialBox, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.T2MaterialBox, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.T3MaterialBox, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.T4MaterialBox, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.T5MaterialBox, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.T6MaterialBox, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.T7MaterialBox, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.T8MaterialBox, 1, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.T9MaterialBox, 1, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.T10MaterialBox, 1, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.T1Diameter, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.T2Diameter, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.T3Diameter, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.T4Diameter, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.T5Diameter, 2, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.T6Diameter, 2, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.T7Diameter, 2, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.T8Diameter, 2, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.T9Diameter, 2, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.T10Diameter, 2, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.T1Width, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.T2Width, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.T3Width, 3, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.T4Width, 3, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.T5Width, 3, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.T6Width, 3, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.T7Width, 3, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.T8Width, 3, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.T9Width, 3, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.T10Width, 3, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.T1Sel, 5, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.T2Sel, 5, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.T3Sel, 5, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.T4Sel, 5, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.T5Sel, 5, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.T6Sel, 5, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.T7Sel, 5, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.T8Sel, 5, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.T9Sel, 5, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.T10Sel, 5, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.OffsetStr, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.T1Offset, 4, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 11
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(514, 349)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'T10Offset
        '
        Me.T10Offset.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T10Offset.EndValue = 5
        Me.T10Offset.FormattingEnabled = True
        Me.T10Offset.ItemList = CType(resources.GetObject("T10Offset.ItemList"), System.Collections.ArrayList)
        Me.T10Offset.Items.AddRange(New Object() {-5, -4, -3, -2, -1, 0, 1, 2, 3, 4, 5})
        Me.T10Offset.LessZero = True
        Me.T10Offset.Location = New System.Drawing.Point(303, 316)
        Me.T10Offset.MyValue = 0
        Me.T10Offset.Name = "T10Offset"
        Me.T10Offset.Size = New System.Drawing.Size(84, 20)
        Me.T10Offset.StartValue = -5
        Me.T10Offset.StepValue = 1
        Me.T10Offset.TabIndex = 65
        Me.T10Offset.Text = "0 mm"
        Me.T10Offset.Unit = "mm"
        Me.T10Offset.XsWs = 3
        '
        'T9Offset
        '
        Me.T9Offset.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T9Offset.EndValue = 5
        Me.T9Offset.FormattingEnabled = True
        Me.T9Offset.ItemList = CType(resources.GetObject("T9Offset.ItemList"), System.Collections.ArrayList)
        Me.T9Offset.Items.AddRange(New Object() {-5, -4, -3, -2, -1, 0, 1, 2, 3, 4, 5})
        Me.T9Offset.LessZero = True
        Me.T9Offset.Location = New System.Drawing.Point(303, 285)
        Me.T9Offset.MyValue = 0
        Me.T9Offset.Name = "T9Offset"
        Me.T9Offset.Size = New System.Drawing.Size(84, 20)
        Me.T9Offset.StartValue = -5
        Me.T9Offset.StepValue = 1
        Me.T9Offset.TabIndex = 64
        Me.T9Offset.Text = "0 mm"
        Me.T9Offset.Unit = "mm"
        Me.T9Offset.XsWs = 3
        '
        'T8Offset
        '
        Me.T8Offset.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T8Offset.EndValue = 5
        Me.T8Offset.FormattingEnabled = True
        Me.T8Offset.ItemList = CType(resources.GetObject("T8Offset.ItemList"), System.Collections.ArrayList)
        Me.T8Offset.Items.AddRange(New Object() {-5, -4, -3, -2, -1, 0, 1, 2, 3, 4, 5})
        Me.T8Offset.LessZero = True
        Me.T8Offset.Location = New System.Drawing.Point(303, 254)
        Me.T8Offset.MyValue = 0
        Me.T8Offset.Name = "T8Offset"
        Me.T8Offset.Size = New System.Drawing.Size(84, 20)
        Me.T8Offset.StartValue = -5
        Me.T8Offset.StepValue = 1
        Me.T8Offset.TabIndex = 63
        Me.T8Offset.Text = "0 mm"
        Me.T8Offset.Unit = "mm"
        Me.T8Offset.XsWs = 3
        '
        'T7Offset
        '
        Me.T7Offset.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T7Offset.EndValue = 5
        Me.T7Offset.FormattingEnabled = True
        Me.T7Offset.ItemList = CType(resources.GetObject("T7Offset.ItemList"), System.Collections.ArrayList)
        Me.T7Offset.Items.AddRange(New Object() {-5, -4, -3, -2, -1, 0, 1, 2, 3, 4, 5})
        Me.T7Offset.LessZero = True
        Me.T7Offset.Location = New System.Drawing.Point(303, 223)
        Me.T7Offset.MyValue = 0
        Me.T7Offset.Name = "T7Offset"
        Me.T7Offset.Size = New System.Drawing.Size(84, 20)
        Me.T7Offset.StartValue = -5
        Me.T7Offset.StepValue = 1
        Me.T7Offset.TabIndex = 62
        Me.T7Offset.Text = "0 mm"
        Me.T7Offset.Unit = "mm"
        Me.T7Offset.XsWs = 3
        '
        'T6Offset
        '
        Me.T6Offset.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T6Offset.EndValue = 5
        Me.T6Offset.FormattingEnabled = True
        Me.T6Offset.ItemList = CType(resources.GetObject("T6Offset.ItemList"), System.Collections.ArrayList)
        Me.T6Offset.Items.AddRange(New Object() {-5, -4, -3, -2, -1, 0, 1, 2, 3, 4, 5})
        Me.T6Offset.LessZero = True
        Me.T6Offset.Location = New System.Drawing.Point(303, 192)
        Me.T6Offset.MyValue = 0
        Me.T6Offset.Name = "T6Offset"
        Me.T6Offset.Size = New System.Drawing.Size(84, 20)
        Me.T6Offset.StartValue = -5
        Me.T6Offset.StepValue = 1
        Me.T6Offset.TabIndex = 61
        Me.T6Offset.Text = "0 mm"
        Me.T6Offset.Unit = "mm"
        Me.T6Offset.XsWs = 3
        '
        'T5Offset
        '
        Me.T5Offset.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T5Offset.EndValue = 5
        Me.T5Offset.FormattingEnabled = True
        Me.T5Offset.ItemList = CType(resources.GetObject("T5Offset.ItemList"), System.Collections.ArrayList)
        Me.T5Offset.Items.AddRange(New Object() {-5, -4, -3, -2, -1, 0, 1, 2, 3, 4, 5})
        Me.T5Offset.LessZero = True
        Me.T5Offset.Location = New System.Drawing.Point(303, 161)
        Me.T5Offset.MyValue = 0
        Me.T5Offset.Name = "T5Offset"
        Me.T5Offset.Size = New System.Drawing.Size(84, 20)
        Me.T5Offset.StartValue = -5
        Me.T5Offset.StepValue = 1
        Me.T5Offset.TabIndex = 60
        Me.T5Offset.Text = "0 mm"
        Me.T5Offset.Unit = "mm"
        Me.T5Offset.XsWs = 3
        '
        'T4Offset
        '
        Me.T4Offset.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T4Offset.EndValue = 5
        Me.T4Offset.FormattingEnabled = True
        Me.T4Offset.ItemList = CType(resources.GetObject("T4Offset.ItemList"), System.Collections.ArrayList)
        Me.T4Offset.Items.AddRange(New Object() {-5, -4, -3, -2, -1, 0, 1, 2, 3, 4, 5})
        Me.T4Offset.LessZero = True
        Me.T4Offset.Location = New System.Drawing.Point(303, 130)
        Me.T4Offset.MyValue = 0
        Me.T4Offset.Name = "T4Offset"
        Me.T4Offset.Size = New System.Drawing.Size(84, 20)
        Me.T4Offset.StartValue = -5
        Me.T4Offset.StepValue = 1
        Me.T4Offset.TabIndex = 59
        Me.T4Offset.Text = "0 mm"
        Me.T4Offset.Unit = "mm"
        Me.T4Offset.XsWs = 3
        '
        'T3Offset
        '
        Me.T3Offset.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T3Offset.EndValue = 5
        Me.T3Offset.FormattingEnabled = True
        Me.T3Offset.ItemList = CType(resources.GetObject("T3Offset.ItemList"), System.Collections.ArrayList)
        Me.T3Offset.Items.AddRange(New Object() {-5, -4, -3, -2, -1, 0, 1, 2, 3, 4, 5})
        Me.T3Offset.LessZero = True
        Me.T3Offset.Location = New System.Drawing.Point(303, 99)
        Me.T3Offset.MyValue = 0
        Me.T3Offset.Name = "T3Offset"
        Me.T3Offset.Size = New System.Drawing.Size(84, 20)
        Me.T3Offset.StartValue = -5
        Me.T3Offset.StepValue = 1
        Me.T3Offset.TabIndex = 58
        Me.T3Offset.Text = "0 mm"
        Me.T3Offset.Unit = "mm"
        Me.T3Offset.XsWs = 3
        '
        'T2Offset
        '
        Me.T2Offset.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T2Offset.EndValue = 5
        Me.T2Offset.FormattingEnabled = True
        Me.T2Offset.ItemList = CType(resources.GetObject("T2Offset.ItemList"), System.Collections.ArrayList)
        Me.T2Offset.Items.AddRange(New Object() {-5, -4, -3, -2, -1, 0, 1, 2, 3, 4, 5})
        Me.T2Offset.LessZero = True
        Me.T2Offset.Location = New System.Drawing.Point(303, 68)
        Me.T2Offset.MyValue = 0
        Me.T2Offset.Name = "T2Offset"
        Me.T2Offset.Size = New System.Drawing.Size(84, 20)
        Me.T2Offset.StartValue = -5
        Me.T2Offset.StepValue = 1
        Me.T2Offset.TabIndex = 57
        Me.T2Offset.Text = "0 mm"
        Me.T2Offset.Unit = "mm"
        Me.T2Offset.XsWs = 3
        '
        'EmeryNoStr
        '
        Me.EmeryNoStr.AutoSize = True
        Me.EmeryNoStr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EmeryNoStr.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.EmeryNoStr.Location = New System.Drawing.Point(5, 2)
        Me.EmeryNoStr.Name = "EmeryNoStr"
        Me.EmeryNoStr.Size = New System.Drawing.Size(54, 30)
        Me.EmeryNoStr.TabIndex = 0
        Me.EmeryNoStr.Text = "刀具号"
        Me.EmeryNoStr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MaterialStr
        '
        Me.MaterialStr.AutoSize = True
        Me.MaterialStr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MaterialStr.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MaterialStr.Location = New System.Drawing.Point(67, 2)
        Me.MaterialStr.Name = "MaterialStr"
        Me.MaterialStr.Size = New System.Drawing.Size(84, 30)
        Me.MaterialStr.TabIndex = 1
        Me.MaterialStr.Text = "材质"
        Me.MaterialStr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DiameterStr
        '
        Me.DiameterStr.AutoSize = True
        Me.DiameterStr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DiameterStr.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.DiameterStr.Location = New System.Drawing.Point(159, 2)
        Me.DiameterStr.Name = "DiameterStr"
        Me.DiameterStr.Size = New System.Drawing.Size(64, 30)
        Me.DiameterStr.TabIndex = 2
        Me.DiameterStr.Text = "直径"
        Me.DiameterStr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'WidthStr
        '
        Me.WidthStr.AutoSize = True
        Me.WidthStr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WidthStr.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.WidthStr.Location = New System.Drawing.Point(231, 2)
        Me.WidthStr.Name = "WidthStr"
        Me.WidthStr.Size = New System.Drawing.Size(64, 30)
        Me.WidthStr.TabIndex = 3
        Me.WidthStr.Text = "宽度"
        Me.WidthStr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SelectEmeryCutter
        '
        Me.SelectEmeryCutter.AutoSize = True
        Me.SelectEmeryCutter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SelectEmeryCutter.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.SelectEmeryCutter.Location = New System.Drawing.Point(395, 2)
        Me.SelectEmeryCutter.Name = "SelectEmeryCutter"
        Me.SelectEmeryCutter.Size = New System.Drawing.Size(114, 30)
        Me.SelectEmeryCutter.TabIndex = 4
        Me.SelectEmeryCutter.Text = "从刀轮库选择"
        Me.SelectEmeryCutter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'T1Str
        '
        Me.T1Str.AutoSize = True
        Me.T1Str.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T1Str.Location = New System.Drawing.Point(5, 34)
        Me.T1Str.Name = "T1Str"
        Me.T1Str.Size = New System.Drawing.Size(54, 29)
        Me.T1Str.TabIndex = 5
        Me.T1Str.Text = "T1"
        Me.T1Str.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'T2Str
        '
        Me.T2Str.AutoSize = True
        Me.T2Str.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T2Str.Location = New System.Drawing.Point(5, 65)
        Me.T2Str.Name = "T2Str"
        Me.T2Str.Size = New System.Drawing.Size(54, 29)
        Me.T2Str.TabIndex = 6
        Me.T2Str.Text = "T2"
        Me.T2Str.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'T3Str
        '
        Me.T3Str.AutoSize = True
        Me.T3Str.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T3Str.Location = New System.Drawing.Point(5, 96)
        Me.T3Str.Name = "T3Str"
        Me.T3Str.Size = New System.Drawing.Size(54, 29)
        Me.T3Str.TabIndex = 7
        Me.T3Str.Text = "T3"
        Me.T3Str.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'T4Str
        '
        Me.T4Str.AutoSize = True
        Me.T4Str.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T4Str.Location = New System.Drawing.Point(5, 127)
        Me.T4Str.Name = "T4Str"
        Me.T4Str.Size = New System.Drawing.Size(54, 29)
        Me.T4Str.TabIndex = 8
        Me.T4Str.Text = "T4"
        Me.T4Str.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'T5Str
        '
        Me.T5Str.AutoSize = True
        Me.T5Str.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T5Str.Location = New System.Drawing.Point(5, 158)
        Me.T5Str.Name = "T5Str"
        Me.T5Str.Size = New System.Drawing.Size(54, 29)
        Me.T5Str.TabIndex = 9
        Me.T5Str.Text = "T5"
        Me.T5Str.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'T6Str
        '
        Me.T6Str.AutoSize = True
        Me.T6Str.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T6Str.Location = New System.Drawing.Point(5, 189)
        Me.T6Str.Name = "T6Str"
        Me.T6Str.Size = New System.Drawing.Size(54, 29)
        Me.T6Str.TabIndex = 10
        Me.T6Str.Text = "T6"
        Me.T6Str.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'T7Str
        '
        Me.T7Str.AutoSize = True
        Me.T7Str.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T7Str.Location = New System.Drawing.Point(5, 220)
        Me.T7Str.Name = "T7Str"
        Me.T7Str.Size = New System.Drawing.Size(54, 29)
        Me.T7Str.TabIndex = 11
        Me.T7Str.Text = "T7"
        Me.T7Str.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'T8Str
        '
        Me.T8Str.AutoSize = True
        Me.T8Str.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T8Str.Location = New System.Drawing.Point(5, 251)
        Me.T8Str.Name = "T8Str"
        Me.T8Str.Size = New System.Drawing.Size(54, 29)
        Me.T8Str.TabIndex = 12
        Me.T8Str.Text = "T8"
        Me.T8Str.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'T9Str
        '
        Me.T9Str.AutoSize = True
        Me.T9Str.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T9Str.Location = New System.Drawing.Point(5, 282)
        Me.T9Str.Name = "T9Str"
        Me.T9Str.Size = New System.Drawing.Size(54, 29)
        Me.T9Str.TabIndex = 13
        Me.T9Str.Text = "T9"
        Me.T9Str.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'T10Str
        '
        Me.T10Str.AutoSize = True
        Me.T10Str.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T10Str.Location = New System.Drawing.Point(5, 313)
        Me.T10Str.Name = "T10Str"
        Me.T10Str.Size = New System.Drawing.Size(54, 34)
        Me.T10Str.TabIndex = 14
        Me.T10Str.Text = "T10"
        Me.T10Str.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'T1MaterialBox
        '
        Me.T1MaterialBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T1MaterialBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.T1MaterialBox.FormattingEnabled = True
        Me.T1MaterialBox.Items.AddRange(New Object() {"金钢轮", "抛光轮", "树脂轮"})
        Me.T1MaterialBox.Location = New System.Drawing.Point(67, 37)
        Me.T1MaterialBox.MyMaterial = GlassCarver.EmeryMaterial.金钢轮
        Me.T1MaterialBox.Name = "T1MaterialBox"
        Me.T1MaterialBox.Size = New System.Drawing.Size(84, 20)
        Me.T1MaterialBox.TabIndex = 15
        '
        'T2MaterialBox
        '
        Me.T2MaterialBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T2MaterialBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.T2MaterialBox.FormattingEnabled = True
        Me.T2MaterialBox.Items.AddRange(New Object() {"金钢轮", "抛光轮", "树脂轮"})
        Me.T2MaterialBox.Location = New System.Drawing.Point(67, 68)
        Me.T2MaterialBox.MyMaterial = GlassCarver.EmeryMaterial.金钢轮
        Me.T2MaterialBox.Name = "T2MaterialBox"
        Me.T2MaterialBox.Size = New System.Drawing.Size(84, 20)
        Me.T2MaterialBox.TabIndex = 16
        '
        'T3MaterialBox
        '
        Me.T3MaterialBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T3MaterialBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.T3MaterialBox.FormattingEnabled = True
        Me.T3MaterialBox.Items.AddRange(New Object() {"金钢轮", "抛光轮", "树脂轮"})
        Me.T3MaterialBox.Location = New System.Drawing.Point(67, 99)
        Me.T3MaterialBox.MyMaterial = GlassCarver.EmeryMaterial.金钢轮
        Me.T3MaterialBox.Name = "T3MaterialBox"
        Me.T3MaterialBox.Size = New System.Drawing.Size(84, 20)
        Me.T3MaterialBox.TabIndex = 17
        '
        'T4MaterialBox
        '
        Me.T4MaterialBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()

    End Sub

End Class
