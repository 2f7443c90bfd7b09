<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SpeedSet
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SpeedSet))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.StepByArcBox = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.ArcR20_30Str = New System.Windows.Forms.Label
        Me.ArcR30_50Str = New System.Windows.Forms.Label
        Me.ArcR50_100Str = New System.Windows.Forms.Label
        Me.ArcR100_200Str = New System.Windows.Forms.Label
        Me.StepR20_30 = New GlassCarver.DoubleBox
        Me.StepR30_50 = New GlassCarver.DoubleBox
        Me.StepR50_100 = New GlassCarver.DoubleBox
        Me.StepR100_200 = New GlassCarver.DoubleBox
        Me.ArcR20Str = New System.Windows.Forms.Label
        Me.StepR0_20 = New GlassCarver.DoubleBox
        Me.ArcR200_500Str = New System.Windows.Forms.Label
        Me.ArcR500Str = New System.Windows.Forms.Label
        Me.StepR200_500 = New GlassCarver.DoubleBox
        Me.StepR500 = New GlassCarver.DoubleBox
        Me.StepByLineBox = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.LineL30Str = New System.Windows.Forms.Label
        Me.LineL3050Str = New System.Windows.Forms.Label
        Me.LineL50_70Str = New System.Windows.Forms.Label
        Me.StepL0_30 = New GlassCarver.DoubleBox
        Me.StepL30_50 = New GlassCarver.DoubleBox
        Me.StepL50_70 = New GlassCarver.DoubleBox
        Me.LineL70Str = New System.Windows.Forms.Label
        Me.StepL70 = New GlassCarver.DoubleBox
        Me.SpeedBox = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel
        Me.NormalSpeedStr = New System.Windows.Forms.Label
        Me.LowSpeedStr = New System.Windows.Forms.Label
        Me.UpSpeedStr = New System.Windows.Forms.Label
        Me.Speed = New GlassCarver.DoubleBox
        Me.LowSpeed = New GlassCarver.DoubleBox
        Me.UpSpeed = New GlassCarver.DoubleBox
        Me.SpaceSpeed = New GlassCarver.DoubleBox
        Me.SpaceSpeedStr = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        Me.StepByArcBox.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.StepByLineBox.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SpeedBox.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(241, 274)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(203, 41)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(95, 35)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "确定"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel_Button.Location = New System.Drawing.Point(104, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(96, 35)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "取消"
        '
        'StepByArcBox
        '
        Me.StepByArcBox.Controls.Add(Me.TableLayoutPanel2)
        Me.StepByArcBox.Location = New System.Drawing.Point(233, 12)
        Me.StepByArcBox.Name = "StepByArcBox"
        Me.StepByArcBox.Size = New System.Drawing.Size(215, 253)
        Me.StepByArcBox.TabIndex = 6
        Me.StepByArcBox.TabStop = False
        Me.StepByArcBox.Text = "ArcStep"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.ArcR20_30Str, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ArcR30_50Str, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ArcR50_100Str, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ArcR100_200Str, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.StepR20_30, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.StepR30_50, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.StepR50_100, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.StepR100_200, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ArcR20Str, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.StepR0_20, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ArcR200_500Str, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.ArcR500Str, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.StepR200_500, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.StepR500, 1, 6)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 7
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28939!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.2851!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.2851!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.2851!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.2851!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.2851!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.2851!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(209, 233)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'ArcR20_30Str
        '
        Me.ArcR20_30Str.AutoSize = True
        Me.ArcR20_30Str.Location = New System.Drawing.Point(3, 33)
        Me.ArcR20_30Str.Name = "ArcR20_30Str"
        Me.ArcR20_30Str.Size = New System.Drawing.Size(53, 12)
        Me.ArcR20_30Str.TabIndex = 0
        Me.ArcR20_30Str.Text = "20<R≤30"
        '
        'ArcR30_50Str
        '
        Me.ArcR30_50Str.AutoSize = True
        Me.ArcR30_50Str.Location = New System.Drawing.Point(3, 66)
        Me.ArcR30_50Str.Name = "ArcR30_50Str"
        Me.ArcR30_50Str.Size = New System.Drawing.Size(53, 12)
        Me.ArcR30_50Str.TabIndex = 1
        Me.ArcR30_50Str.Text = "30<R≤50"
        '
        'ArcR50_100Str
        '
        Me.ArcR50_100Str.AutoSize = True
        Me.ArcR50_100Str.Location = New System.Drawing.Point(3, 99)
        Me.ArcR50_100Str.Name = "ArcR50_100Str"
        Me.ArcR50_100Str.Size = New System.Drawing.Size(59, 12)
        Me.ArcR50_100Str.TabIndex = 2
        Me.ArcR50_100Str.Text = "50<R≤100"
        '
        'ArcR100_200Str
        '
        Me.ArcR100_200Str.AutoSize = True
        Me.ArcR100_200Str.Location = New System.Drawing.Point(3, 132)
        Me.ArcR100_200Str.Name = "ArcR100_200Str"
        Me.ArcR100_200Str.Size = New System.Drawing.Size(65, 12)
        Me.ArcR100_200Str.TabIndex = 3
        Me.ArcR100_200Str.Text = "100<R≤200"
        '
        'StepR20_30
        '
        Me.StepR20_30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StepR20_30.EndValue = 30
        Me.StepR20_30.FormattingEnabled = True
        Me.StepR20_30.ItemList = CType(resources.GetObject("StepR20_30.ItemList"), System.Collections.ArrayList)
        Me.StepR20_30.Items.AddRange(New Object() {5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30})
        Me.StepR20_30.LessZero = False
        Me.StepR20_30.Location = New System.Drawing.Point(103, 36)
        Me.StepR20_30.MyValue = 5
        Me.StepR20_30.Name = "StepR20_30"
        Me.StepR20_30.Size = New System.Drawing.Size(103, 20)
        Me.StepR20_30.StartValue = 5
        Me.StepR20_30.StepValue = 1
        Me.StepR20_30.TabIndex = 4
        Me.StepR20_30.Text = "5 mm"
        Me.StepR20_30.Unit = "mm"
        Me.StepR20_30.XsWs = 3
        '
        'StepR30_50
        '
        Me.StepR30_50.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StepR30_50.EndValue = 30
        Me.StepR30_50.FormattingEnabled = True
        Me.StepR30_50.ItemList = CType(resources.GetObject("StepR30_50.ItemList"), System.Collections.ArrayList)
        Me.StepR30_50.Items.AddRange(New Object() {5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30})
        Me.StepR30_50.LessZero = False
        Me.StepR30_50.Location = New System.Drawing.Point(103, 69)
        Me.StepR30_50.MyValue = 7
        Me.StepR30_50.Name = "StepR30_50"
        Me.StepR30_50.Size = New System.Drawing.Size(103, 20)
        Me.StepR30_50.StartValue = 5
        Me.StepR30_50.StepValue = 1
        Me.StepR30_50.TabIndex = 5
        Me.StepR30_50.Text = "7 mm"
        Me.StepR30_50.Unit = "mm"
        Me.StepR30_50.XsWs = 3
        '
        'StepR50_100
        '
        Me.StepR50_100.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StepR50_100.EndValue = 30
        Me.StepR50_100.FormattingEnabled = True
        Me.StepR50_100.ItemList = CType(resources.GetObject("StepR50_100.ItemList"), System.Collections.ArrayList)
        Me.StepR50_100.Items.AddRange(New Object() {5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30})
        Me.StepR50_100.LessZero = False
        Me.StepR50_100.Location = New System.Drawing.Point(103, 102)
        Me.StepR50_100.MyValue = 12
        Me.StepR50_100.Name = "StepR50_100"
        Me.StepR50_100.Size = New System.Drawing.Size(103, 20)
        Me.StepR50_100.StartValue = 5
        Me.StepR50_100.StepValue = 1
        Me.StepR50_100.TabIndex = 6
        Me.StepR50_100.Text = "12 mm"
        Me.StepR50_100.Unit = "mm"
        Me.StepR50_100.XsWs = 3
        '
        'StepR100_200
        '
        Me.StepR100_200.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StepR100_200.EndValue = 30
        Me.StepR100_200.FormattingEnabled = True
        Me.StepR100_200.ItemList = CType(resources.GetObject("StepR100_200.ItemList"), System.Collections.ArrayList)
        Me.StepR100_200.Items.AddRange(New Object() {5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30})
        Me.StepR100_200.LessZero = False
        Me.StepR100_200.Location = New System.Drawing.Point(103, 135)
        Me.StepR100_200.MyValue = 15
        Me.StepR100_200.Name = "StepR100_200"
        Me.StepR100_200.Size = New System.Drawing.Size(103, 20)
        Me.StepR100_200.StartValue = 5
        Me.StepR100_200.StepValue = 1
        Me.StepR100_200.TabIndex = 7
        Me.StepR100_200.Text = "15 mm"
        Me.StepR100_200.Unit = "mm"
        Me.StepR100_200.XsWs = 3
        '
        'ArcR20Str
        '
        Me.ArcR20Str.AutoSize = True
        Me.ArcR20Str.Location = New System.Drawing.Point(3, 0)
        Me.ArcR20Str.Name = "ArcR20Str"
        Me.ArcR20Str.Size = New System.Drawing.Size(35, 12)
        Me.ArcR20Str.TabIndex = 8
        Me.ArcR20Str.Text = "R≤20"
        '
        'StepR0_20
        '
        Me.StepR0_20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StepR0_20.EndValue = 10
        Me.StepR0_20.FormattingEnabled = True
        Me.StepR0_20.ItemList = CType(resources.GetObject("StepR0_20.ItemList"), System.Collections.ArrayList)
        Me.StepR0_20.Items.AddRange(New Object() {2, 3, 4, 5, 6, 7, 8, 9, 10})
        Me.StepR0_20.LessZero = True
        Me.StepR0_20.Location = New System.Drawing.Point(103, 3)
        Me.StepR0_20.MyValue = 2
        Me.StepR0_20.Name = "StepR0_20"
        Me.StepR0_20.Size = New System.Drawing.Size(103, 20)
        Me.StepR0_20.StartValue = 2
        Me.StepR0_20.StepValue = 1
        Me.StepR0_20.TabIndex = 9
        Me.StepR0_20.Text = "2 mm"
        Me.StepR0_20.Unit = "mm"
        Me.StepR0_20.XsWs = 3
        '
        'ArcR200_500Str
        '
        Me.ArcR200_500Str.AutoSize = True
        Me.ArcR200_500Str.Location = New System.Drawing.Point(3, 165)
        Me.ArcR200_500Str.Name = "ArcR200_500Str"
        Me.ArcR200_500Str.Size = New System.Drawing.Size(65, 12)
        Me.ArcR200_500Str.TabIndex = 10
        Me.ArcR200_500Str.Text = "200<R≤500"
        '
        'ArcR500Str
        '
        Me.ArcR500Str.AutoSize = True
        Me.ArcR500Str.Location = New System.Drawing.Point(3, 198)
        Me.ArcR500Str.Name = "ArcR500Str"
        Me.ArcR500Str.Size = New System.Drawing.Size(35, 12)
        Me.ArcR500Str.TabIndex = 11
        Me.ArcR500Str.Text = "R>500"
        '
        'StepR200_500
        '
        Me.StepR200_500.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StepR200_500.EndValue = 20
        Me.StepR200_500.FormattingEnabled = True
        Me.StepR200_500.ItemList = CType(resources.GetObject("StepR200_500.ItemList"), System.Collections.ArrayList)
        Me.StepR200_500.Items.AddRange(New Object() {10, 12, 14, 16, 18, 20})
        Me.StepR200_500.LessZero = True
        Me.StepR200_500.Location = New System.Drawing.Point(103, 168)
        Me.StepR200_500.MyValue = 18
        Me.StepR200_500.Name = "StepR200_500"
        Me.StepR200_500.Size = New System.Drawing.Size(103, 20)
        Me.StepR200_500.StartValue = 10
        Me.StepR200_500.StepValue = 2
        Me.StepR200_500.TabIndex = 12
        Me.StepR200_500.Text = "18 mm"
        Me.StepR200_500.Unit = "mm"
        Me.StepR200_500.XsWs = 3
        '
        'StepR500
        '
        Me.StepR500.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StepR500.EndValue = 20
        Me.StepR500.FormattingEnabled = True
        Me.StepR500.ItemList = CType(resources.GetObject("StepR500.ItemList"), System.Collections.ArrayList)
        Me.StepR500.Items.AddRange(New Object() {15, 16, 17, 18, 19, 20})
        Me.StepR500.LessZero = True
        Me.StepR500.Location = New System.Drawing.Point(103, 201)
        Me.StepR500.MyValue = 20
        Me.StepR500.Name = "StepR500"
        Me.StepR500.Size = New System.Drawing.Size(103, 20)
        Me.StepR500.StartValue = 15
        Me.StepR500.StepValue = 1
        Me.StepR500.TabIndex = 13
        Me.StepR500.Text = "20 mm"
        Me.StepR500.Unit = "mm"
        Me.StepR500.XsWs = 3
        '
        'StepByLineBox
        '
        Me.StepByLineBox.Controls.Add(Me.TableLayoutPanel3)
        Me.StepByLineBox.Location = New System.Drawing.Point(12, 142)
        Me.StepByLineBox.Name = "StepByLineBox"
        Me.StepByLineBox.Size = New System.Drawing.Size(215, 123)
        Me.StepByLineBox.TabIndex = 5
        Me.StepByLineBox.TabStop = False
        Me.StepByLineBox.Text = "LineStep"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.LineL30Str, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.LineL3050Str, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.LineL50_70Str, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.StepL0_30, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.StepL30_50, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.StepL50_70, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.LineL70Str, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.StepL70, 1, 3)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 4
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 24.99999!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(209, 103)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'LineL30Str
        '
        Me.LineL30Str.AutoSize = True
        Me.LineL30Str.Location = New System.Drawing.Point(3, 0)
        Me.LineL30Str.Name = "LineL30Str"
        Me.LineL30Str.Size = New System.Drawing.Size(35, 12)
        Me.LineL30Str.TabIndex = 0
        Me.LineL30Str.Text = "L≤30"
        '
        'LineL3050Str
        '
        Me.LineL3050Str.AutoSize = True
        Me.LineL3050Str.Location = New System.Drawing.Point(3, 25)
        Me.LineL3050Str.Name = "LineL3050Str"
        Me.LineL3050Str.Size = New System.Drawing.Size(53, 12)
        Me.LineL3050Str.TabIndex = 1
        Me.LineL3050Str.Text = "30<L≤50"
        '
        'LineL50_70Str
        '
        Me.LineL50_70Str.AutoSize = True
        Me.LineL50_70Str.Location = New System.Drawing.Point(3, 50)
        Me.LineL50_70Str.Name = "LineL50_70Str"
        Me.LineL50_70Str.Size = New System.Drawing.Size(53, 12)
        Me.LineL50_70Str.TabIndex = 2
        Me.LineL50_70Str.Text = "50<L≤70"
        '
        'StepL0_30
        '
        Me.StepL0_30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StepL0_30.EndValue = 30
        Me.StepL0_30.FormattingEnabled = True
        Me.StepL0_30.ItemList = CType(resources.GetObject("StepL0_30.ItemList"), System.Collections.ArrayList)
        Me.StepL0_30.Items.AddRange(New Object() {5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30})
        Me.StepL0_30.LessZero = False
        Me.StepL0_30.Location = New System.Drawing.Point(103, 3)
        Me.StepL0_30.MyValue = 6
        Me.StepL0_30.Name = "StepL0_30"
        Me.StepL0_30.Size = New System.Drawing.Size(103, 20)
        Me.StepL0_30.StartValue = 5
        Me.StepL0_30.StepValue = 1
        Me.StepL0_30.TabIndex = 3
        Me.StepL0_30.Text = "6 mm"
        Me.StepL0_30.Unit = "mm"
        Me.StepL0_30.XsWs = 3
        '
        'StepL30_50
        '
        Me.StepL30_50.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StepL30_50.EndValue = 30
        Me.StepL30_50.FormattingEnabled = True
        Me.StepL30_50.ItemList = CType(resources.GetObject("StepL30_50.ItemList"), System.Collections.ArrayList)
        Me.StepL30_50.Items.AddRange(New Object() {5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30})
        Me.StepL30_50.LessZero = False
        Me.StepL30_50.Location = New System.Drawing.Point(103, 28)
        Me.StepL30_50.MyValue = 12
        Me.StepL30_50.Name = "StepL30_50"
        Me.StepL30_50.Size = New System.Drawing.Size(103, 20)
        Me.StepL30_50.StartValue = 5
        Me.StepL30_50.StepValue = 1
        Me.StepL30_50.TabIndex = 4
        Me.StepL30_50.Text = "12 mm"
        Me.StepL30_50.Unit = "mm"
        Me.StepL30_50.XsWs = 3
        '
        'StepL50_70
        '
        Me.StepL50_70.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StepL50_70.EndValue = 30
        Me.StepL50_70.FormattingEnabled = True
        Me.StepL50_70.ItemList = CType(resources.GetObject("StepL50_70.ItemList"), System.Collections.ArrayList)
        Me.StepL50_70.Items.AddRange(New Object() {5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30})
        Me.StepL50_70.LessZero = False
        Me.StepL50_70.Location = New System.Drawing.Point(103, 53)
        Me.StepL50_70.MyValue = 16
        Me.StepL50_70.Name = "StepL50_70"
        Me.StepL50_70.Size = New System.Drawing.Size(103, 20)
        Me.StepL50_70.StartValue = 5
        Me.StepL50_70.StepValue = 1
        Me.StepL50_70.TabIndex = 5
        Me.StepL50_70.Text = "16 mm"
        Me.StepL50_70.Unit = "mm"
        Me.StepL50_70.XsWs = 3
        '
        'LineL70Str
        '
        Me.LineL70Str.AutoSize = True
        Me.LineL70Str.Location = New System.Drawing.Point(3, 75)
        Me.LineL70Str.Name = "LineL70Str"
        Me.LineL70Str.Size = New System.Drawing.Size(29, 12)
        Me.LineL70Str.TabIndex = 6
        Me.LineL70Str.Text = "L>70"
        '
        'StepL70
        '
        Me.StepL70.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StepL70.EndValue = 10
        Me.StepL70.FormattingEnabled = True
        Me.StepL70.ItemList = CType(resources.GetObject("StepL70.ItemList"), System.Collections.ArrayList)
        Me.StepL70.LessZero = True
        Me.StepL70.Location = New System.Drawing.Point(103, 78)
        Me.StepL70.MyValue = 20
        Me.StepL70.Name = "StepL70"
        Me.StepL70.Size = New System.Drawing.Size(103, 20)
        Me.StepL70.StartValue = 0
        Me.StepL70.StepValue = 0
        Me.StepL70.TabIndex = 7
        Me.StepL70.Text = "20 mm"
        Me.StepL70.Unit = "mm"
        Me.StepL70.XsWs = 3
        '
        'SpeedBox
        '
        Me.SpeedBox.Controls.Add(Me.TableLayoutPanel13)
        Me.SpeedBox.Location = New System.Drawing.Point(12, 10)
        Me.SpeedBox.Name = "SpeedBox"
        Me.SpeedBox.Size = New System.Drawing.Size(215, 126)
        Me.SpeedBox.TabIndex = 4
        Me.SpeedBox.TabStop = False
        Me.SpeedBox.Text = "Speed"
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.ColumnCount = 2
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.NormalSpeedStr, 0, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.LowSpeedStr, 0, 1)
        Me.TableLayoutPanel13.Controls.Add(Me.UpSpeedStr, 0, 2)
        Me.TableLayoutPanel13.Controls.Add(Me.Speed, 1, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.LowSpeed, 1, 1)
        Me.TableLayoutPanel13.Controls.Add(Me.UpSpeed, 1, 2)
        Me.TableLayoutPanel13.Controls.Add(Me.SpaceSpeed, 1, 3)
        Me.TableLayoutPanel13.Controls.Add(Me.SpaceSpeedStr, 0, 3)
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 4
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(209, 106)
        Me.TableLayoutPanel13.TabIndex = 0
        '
        'NormalSpeedStr
        '
        Me.NormalSpeedStr.AutoSize = True
        Me.NormalSpeedStr.Location = New System.Drawing.Point(3, 0)
        Me.NormalSpeedStr.Name = "NormalSpeedStr"
        Me.NormalSpeedStr.Size = New System.Drawing.Size(35, 12)
        Me.NormalSpeedStr.TabIndex = 0
        Me.NormalSpeedStr.Text = "Speed"
        '
        'LowSpeedStr
        '
        Me.LowSpeedStr.AutoSize = True
        Me.LowSpeedStr.Location = New System.Drawing.Point(3, 26)
        Me.LowSpeedStr.Name = "LowSpeedStr"
        Me.LowSpeedStr.Size = New System.Drawing.Size(53, 12)
        Me.LowSpeedStr.TabIndex = 1
        Me.LowSpeedStr.Text = "LowSpeed"
        '
        'UpSpeedStr
        '
        Me.UpSpeedStr.AutoSize = True
        Me.UpSpeedStr.Location = New System.Drawing.Point(3, 52)
        Me.UpSpeedStr.Name = "UpSpeedStr"
        Me.UpSpeedStr.Size = New System.Drawing.Size(47, 12)
        Me.UpSpeedStr.TabIndex = 2
        Me.UpSpeedStr.Text = "UpSpeed"
        '
        'Speed
        '
        Me.Speed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Speed.EndValue = 10000
        Me.Speed.FormattingEnabled = True
        Me.Speed.ItemList = CType(resources.GetObject("Speed.ItemList"), System.Collections.ArrayList)
        Me.Speed.Items.AddRange(New Object() {1000, 2000, 3000, 4000, 5000, 6000, 7000, 8000, 9000, 10000})
        Me.Speed.LessZero = False
        Me.Speed.Location = New System.Drawing.Point(83, 3)
        Me.Speed.MyValue = 5000
        Me.Speed.Name = "Speed"
        Me.Speed.Size = New System.Drawing.Size(123, 20)
        Me.Speed.StartValue = 1000
        Me.Speed.StepValue = 1000
        Me.Speed.TabIndex = 3
        Me.Speed.Text = "5000 mm/min"
        Me.Speed.Unit = "mm/min"
        Me.Speed.XsWs = 3
        '
        'LowSpeed
        '
        Me.LowSpeed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LowSpeed.EndValue = 10000
        Me.LowSpeed.FormattingEnabled = True
        Me.LowSpeed.ItemList = CType(resources.GetObject("LowSpeed.ItemList"), System.Collections.ArrayList)
        Me.LowSpeed.Items.AddRange(New Object() {1000, 2000, 3000, 4000, 5000, 6000, 7000, 8000, 9000, 10000})
        Me.LowSpeed.LessZero = False
        Me.LowSpeed.Location = New System.Drawing.Point(83, 29)
        Me.LowSpeed.MyValue = 1000
        Me.LowSpeed.Name = "LowSpeed"
        Me.LowSpeed.Size = New System.Drawing.Size(123, 20)
        Me.LowSpeed.StartValue = 1000
        Me.LowSpeed.StepValue = 1000
        Me.LowSpeed.TabIndex = 4
        Me.LowSpeed.Text = "1000 mm/min"
        Me.LowSpeed.Unit = "mm/min"
        Me.LowSpeed.XsWs = 3
        '
        'UpSpeed
        '
        Me.UpSpeed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UpSpeed.EndValue = 10000
        Me.UpSpeed.FormattingEnabled = True
        Me.UpSpeed.ItemList = CType(resources.GetObject("UpSpeed.ItemList"), System.Collections.ArrayList)
        Me.UpSpeed.Items.AddRange(New Object() {1000, 2000, 3000, 4000, 5000, 6000, 7000, 8000, 9000, 10000})
        Me.UpSpeed.LessZero = False
        Me.UpSpeed.Location = New System.Drawing.Point(83, 55)
        Me.UpSpeed.MyValue = 5000
        Me.UpSpeed.Name = "UpSpeed"
        Me.UpSpeed.Size = New System.Drawing.Size(123, 20)
        Me.UpSpeed.StartValue = 1000
        Me.UpSpeed.StepValue = 1000
        Me.UpSpeed.TabIndex = 5
        Me.UpSpeed.Text = "5000 mm/min"
        Me.UpSpeed.Unit = "mm/min"
        Me.UpSpeed.XsWs = 3
        '
        'SpaceSpeed
        '
        Me.SpaceSpeed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SpaceSpeed.EndValue = 10000
        Me.SpaceSpeed.FormattingEnabled = True
        Me.SpaceSpeed.ItemList = CType(resources.GetObject("SpaceSpeed.ItemList"), System.Collections.ArrayList)
        Me.SpaceSpeed.Items.AddRange(New Object() {1000, 2000, 3000, 4000, 5000, 6000, 7000, 8000, 9000, 10000})
        Me.SpaceSpeed.LessZero = False
        Me.SpaceSpeed.Location = New System.Drawing.Point(83, 81)
        Me.SpaceSpeed.MyValue = 10000
        Me.SpaceSpeed.Name = "SpaceSpeed"
        Me.SpaceSpeed.Size = New System.Drawing.Size(123, 20)
        Me.SpaceSpeed.StartValue = 1000
        Me.SpaceSpeed.StepValue = 1000
        Me.SpaceSpeed.TabIndex = 6
        Me.SpaceSpeed.Text = "10000 mm/min"
        Me.SpaceSpeed.Unit = "mm/min"
        Me.SpaceSpeed.XsWs = 3
        '
        'SpaceSpeedStr
        '
        Me.SpaceSpeedStr.AutoSize = True
        Me.SpaceSpeedStr.Location = New System.Drawing.Point(3, 78)
        Me.SpaceSpeedStr.Name = "SpaceSpeedStr"
        Me.SpaceSpeedStr.Size = New System.Drawing.Size(65, 12)
        Me.SpaceSpeedStr.TabIndex = 7
        Me.SpaceSpeedStr.Text = "SpaceSpeed"
        '
        'SpeedSet
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(456, 326)
        Me.Controls.Add(Me.StepByArcBox)
        Me.Controls.Add(Me.StepByLineBox)
        Me.Controls.Add(Me.SpeedBox)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SpeedSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SpeedSet"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.StepByArcBox.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.StepByLineBox.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.SpeedBox.ResumeLayout(False)
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel13.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents StepByArcBox As System.Windows.Forms.GroupBox
    Friend WithEvents StepByLineBox As System.Windows.Forms.GroupBox
    Friend WithEvents SpeedBox As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel13 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents NormalSpeedStr As System.Windows.Forms.Label
    Friend WithEvents LowSpeedStr As System.Windows.Forms.Label
    Friend WithEvents UpSpeedStr As System.Windows.Forms.Label
    Friend WithEvents Speed As GlassCarver.DoubleBox
    Friend WithEvents LowSpeed As GlassCarver.DoubleBox
    Friend WithEvents UpSpeed As GlassCarver.DoubleBox
    Friend WithEvents SpaceSpeed As GlassCarver.DoubleBox
    Friend WithEvents SpaceSpeedStr As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LineL30Str As System.Windows.Forms.Label
    Friend WithEvents LineL3050Str As System.Windows.Forms.Label
    Friend WithEvents LineL50_70Str As System.Windows.Forms.Label
    Friend WithEvents StepL0_30 As GlassCarver.DoubleBox
    Friend WithEvents StepL30_50 As GlassCarver.DoubleBox
    Friend WithEvents StepL50_70 As GlassCarver.DoubleBox
    Friend WithEvents LineL70Str As System.Windows.Forms.Label
    Friend WithEvents StepL70 As GlassCarver.DoubleBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ArcR20_30Str As System.Windows.Forms.Label
    Friend WithEvents ArcR30_50Str As System.Windows.Forms.Label
    Friend WithEvents ArcR50_100Str As System.Windows.Forms.Label
    Friend WithEvents ArcR100_200Str As System.Windows.Forms.Label
    Friend WithEvents StepR20_30 As GlassCarver.DoubleBox
    Friend WithEvents StepR30_50 As GlassCarver.DoubleBox
    Friend WithEvents StepR50_100 As GlassCarver.DoubleBox
    Friend WithEvents StepR100_200 As GlassCarver.DoubleBox
    Friend WithEvents ArcR20Str As System.Windows.Forms.Label
    Friend WithEvents StepR0_20 As GlassCarver.DoubleBox
    Friend WithEvents ArcR200_500Str As System.Windows.Forms.Label
    Friend WithEvents ArcR500Str As System.Windows.Forms.Label
    Friend WithEvents StepR200_500 As GlassCarver.DoubleBox
    Friend WithEvents StepR500 As GlassCarver.DoubleBox

End Class
