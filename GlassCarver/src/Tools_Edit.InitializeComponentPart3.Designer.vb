Partial Class Tools_Edit
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Tools_Edit))
        Me.T2Width.Items.AddRange(New Object() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20})
        Me.T2Width.LessZero = False
        Me.T2Width.Location = New System.Drawing.Point(231, 68)
        Me.T2Width.MyValue = 15.0R
        Me.T2Width.Name = "T2Width"
        Me.T2Width.Size = New System.Drawing.Size(64, 20)
        Me.T2Width.StartValue = 1.0R
        Me.T2Width.StepValue = 1.0R
        Me.T2Width.TabIndex = 36
        Me.T2Width.Text = "15 mm"
        Me.T2Width.Unit = "mm"
        Me.T2Width.XsWs = 3
        '
        'T3Width
        '
        Me.T3Width.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T3Width.EndValue = 20
        Me.T3Width.FormattingEnabled = True
        Me.T3Width.ItemList = CType(resources.GetObject("T3Width.ItemList"), System.Collections.ArrayList)
        Me.T3Width.Items.AddRange(New Object() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20})
        Me.T3Width.LessZero = False
        Me.T3Width.Location = New System.Drawing.Point(231, 99)
        Me.T3Width.MyValue = 15.0R
        Me.T3Width.Name = "T3Width"
        Me.T3Width.Size = New System.Drawing.Size(64, 20)
        Me.T3Width.StartValue = 1.0R
        Me.T3Width.StepValue = 1.0R
        Me.T3Width.TabIndex = 37
        Me.T3Width.Text = "15 mm"
        Me.T3Width.Unit = "mm"
        Me.T3Width.XsWs = 3
        '
        'T4Width
        '
        Me.T4Width.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T4Width.EndValue = 20
        Me.T4Width.FormattingEnabled = True
        Me.T4Width.ItemList = CType(resources.GetObject("T4Width.ItemList"), System.Collections.ArrayList)
        Me.T4Width.Items.AddRange(New Object() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20})
        Me.T4Width.LessZero = False
        Me.T4Width.Location = New System.Drawing.Point(231, 130)
        Me.T4Width.MyValue = 15.0R
        Me.T4Width.Name = "T4Width"
        Me.T4Width.Size = New System.Drawing.Size(64, 20)
        Me.T4Width.StartValue = 1.0R
        Me.T4Width.StepValue = 1.0R
        Me.T4Width.TabIndex = 38
        Me.T4Width.Text = "15 mm"
        Me.T4Width.Unit = "mm"
        Me.T4Width.XsWs = 3
        '
        'T5Width
        '
        Me.T5Width.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T5Width.EndValue = 20
        Me.T5Width.FormattingEnabled = True
        Me.T5Width.ItemList = CType(resources.GetObject("T5Width.ItemList"), System.Collections.ArrayList)
        Me.T5Width.Items.AddRange(New Object() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20})
        Me.T5Width.LessZero = False
        Me.T5Width.Location = New System.Drawing.Point(231, 161)
        Me.T5Width.MyValue = 15.0R
        Me.T5Width.Name = "T5Width"
        Me.T5Width.Size = New System.Drawing.Size(64, 20)
        Me.T5Width.StartValue = 1.0R
        Me.T5Width.StepValue = 1.0R
        Me.T5Width.TabIndex = 39
        Me.T5Width.Text = "15 mm"
        Me.T5Width.Unit = "mm"
        Me.T5Width.XsWs = 3
        '
        'T6Width
        '
        Me.T6Width.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T6Width.EndValue = 20
        Me.T6Width.FormattingEnabled = True
        Me.T6Width.ItemList = CType(resources.GetObject("T6Width.ItemList"), System.Collections.ArrayList)
        Me.T6Width.Items.AddRange(New Object() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20})
        Me.T6Width.LessZero = False
        Me.T6Width.Location = New System.Drawing.Point(231, 192)
        Me.T6Width.MyValue = 15.0R
        Me.T6Width.Name = "T6Width"
        Me.T6Width.Size = New System.Drawing.Size(64, 20)
        Me.T6Width.StartValue = 1.0R
        Me.T6Width.StepValue = 1.0R
        Me.T6Width.TabIndex = 40
        Me.T6Width.Text = "15 mm"
        Me.T6Width.Unit = "mm"
        Me.T6Width.XsWs = 3
        '
        'T7Width
        '
        Me.T7Width.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T7Width.EndValue = 20
        Me.T7Width.FormattingEnabled = True
        Me.T7Width.ItemList = CType(resources.GetObject("T7Width.ItemList"), System.Collections.ArrayList)
        Me.T7Width.Items.AddRange(New Object() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20})
        Me.T7Width.LessZero = False
        Me.T7Width.Location = New System.Drawing.Point(231, 223)
        Me.T7Width.MyValue = 15.0R
        Me.T7Width.Name = "T7Width"
        Me.T7Width.Size = New System.Drawing.Size(64, 20)
        Me.T7Width.StartValue = 1.0R
        Me.T7Width.StepValue = 1.0R
        Me.T7Width.TabIndex = 41
        Me.T7Width.Text = "15 mm"
        Me.T7Width.Unit = "mm"
        Me.T7Width.XsWs = 3
        '
        'T8Width
        '
        Me.T8Width.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T8Width.EndValue = 20
        Me.T8Width.FormattingEnabled = True
        Me.T8Width.ItemList = CType(resources.GetObject("T8Width.ItemList"), System.Collections.ArrayList)
        Me.T8Width.Items.AddRange(New Object() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20})
        Me.T8Width.LessZero = False
        Me.T8Width.Location = New System.Drawing.Point(231, 254)
        Me.T8Width.MyValue = 15.0R
        Me.T8Width.Name = "T8Width"
        Me.T8Width.Size = New System.Drawing.Size(64, 20)
        Me.T8Width.StartValue = 1.0R
        Me.T8Width.StepValue = 1.0R
        Me.T8Width.TabIndex = 42
        Me.T8Width.Text = "15 mm"
        Me.T8Width.Unit = "mm"
        Me.T8Width.XsWs = 3
        '
        'T9Width
        '
        Me.T9Width.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T9Width.EndValue = 20
        Me.T9Width.FormattingEnabled = True
        Me.T9Width.ItemList = CType(resources.GetObject("T9Width.ItemList"), System.Collections.ArrayList)
        Me.T9Width.Items.AddRange(New Object() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20})
        Me.T9Width.LessZero = False
        Me.T9Width.Location = New System.Drawing.Point(231, 285)
        Me.T9Width.MyValue = 15.0R
        Me.T9Width.Name = "T9Width"
        Me.T9Width.Size = New System.Drawing.Size(64, 20)
        Me.T9Width.StartValue = 1.0R
        Me.T9Width.StepValue = 1.0R
        Me.T9Width.TabIndex = 43
        Me.T9Width.Text = "15 mm"
        Me.T9Width.Unit = "mm"
        Me.T9Width.XsWs = 3
        '
        'T10Width
        '
        Me.T10Width.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T10Width.EndValue = 20
        Me.T10Width.FormattingEnabled = True
        Me.T10Width.ItemList = CType(resources.GetObject("T10Width.ItemList"), System.Collections.ArrayList)
        Me.T10Width.Items.AddRange(New Object() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20})
        Me.T10Width.LessZero = False
        Me.T10Width.Location = New System.Drawing.Point(231, 316)
        Me.T10Width.MyValue = 15.0R
        Me.T10Width.Name = "T10Width"
        Me.T10Width.Size = New System.Drawing.Size(64, 20)
        Me.T10Width.StartValue = 1.0R
        Me.T10Width.StepValue = 1.0R
        Me.T10Width.TabIndex = 44
        Me.T10Width.Text = "15 mm"
        Me.T10Width.Unit = "mm"
        Me.T10Width.XsWs = 3
        '
        'T1Sel
        '
        Me.T1Sel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T1Sel.Location = New System.Drawing.Point(395, 37)
        Me.T1Sel.Name = "T1Sel"
        Me.T1Sel.Size = New System.Drawing.Size(114, 23)
        Me.T1Sel.TabIndex = 45
        Me.T1Sel.Text = "..."
        Me.T1Sel.UseVisualStyleBackColor = True
        '
        'T2Sel
        '
        Me.T2Sel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T2Sel.Location = New System.Drawing.Point(395, 68)
        Me.T2Sel.Name = "T2Sel"
        Me.T2Sel.Size = New System.Drawing.Size(114, 23)
        Me.T2Sel.TabIndex = 46
        Me.T2Sel.Text = "..."
        Me.T2Sel.UseVisualStyleBackColor = True
        '
        'T3Sel
        '
        Me.T3Sel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T3Sel.Location = New System.Drawing.Point(395, 99)
        Me.T3Sel.Name = "T3Sel"
        Me.T3Sel.Size = New System.Drawing.Size(114, 23)
        Me.T3Sel.TabIndex = 47
        Me.T3Sel.Text = "..."
        Me.T3Sel.UseVisualStyleBackColor = True
        '
        'T4Sel
        '
        Me.T4Sel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T4Sel.Location = New System.Drawing.Point(395, 130)
        Me.T4Sel.Name = "T4Sel"
        Me.T4Sel.Size = New System.Drawing.Size(114, 23)
        Me.T4Sel.TabIndex = 48
        Me.T4Sel.Text = "..."
        Me.T4Sel.UseVisualStyleBackColor = True
        '
        'T5Sel
        '
        Me.T5Sel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T5Sel.Location = New System.Drawing.Point(395, 161)
        Me.T5Sel.Name = "T5Sel"
        Me.T5Sel.Size = New System.Drawing.Size(114, 23)
        Me.T5Sel.TabIndex = 49
        Me.T5Sel.Text = "..."
        Me.T5Sel.UseVisualStyleBackColor = True
        '
        'T6Sel
        '
        Me.T6Sel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T6Sel.Location = New System.Drawing.Point(395, 192)
        Me.T6Sel.Name = "T6Sel"
        Me.T6Sel.Size = New System.Drawing.Size(114, 23)
        Me.T6Sel.TabIndex = 50
        Me.T6Sel.Text = "..."
        Me.T6Sel.UseVisualStyleBackColor = True
        '
        'T7Sel
        '
        Me.T7Sel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T7Sel.Location = New System.Drawing.Point(395, 223)
        Me.T7Sel.Name = "T7Sel"
        Me.T7Sel.Size = New System.Drawing.Size(114, 23)
        Me.T7Sel.TabIndex = 51
        Me.T7Sel.Text = "..."
        Me.T7Sel.UseVisualStyleBackColor = True
        '
        'T8Sel
        '
        Me.T8Sel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T8Sel.Location = New System.Drawing.Point(395, 254)
        Me.T8Sel.Name = "T8Sel"
        Me.T8Sel.Size = New System.Drawing.Size(114, 23)
        Me.T8Sel.TabIndex = 52
        Me.T8Sel.Text = "..."
        Me.T8Sel.UseVisualStyleBackColor = True
        '
        'T9Sel
        '
        Me.T9Sel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T9Sel.Location = New System.Drawing.Point(395, 285)
        Me.T9Sel.Name = "T9Sel"
        Me.T9Sel.Size = New System.Drawing.Size(114, 23)
        Me.T9Sel.TabIndex = 53
        Me.T9Sel.Text = "..."
        Me.T9Sel.UseVisualStyleBackColor = True
        '
        'T10Sel
        '
        Me.T10Sel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T10Sel.Location = New System.Drawing.Point(395, 316)
        Me.T10Sel.Name = "T10Sel"
        Me.T10Sel.Size = New System.Drawing.Size(114, 28)
        Me.T10Sel.TabIndex = 54
        Me.T10Sel.Text = "..."
        Me.T10Sel.UseVisualStyleBackColor = True
        '
        'OffsetStr
        '
        Me.OffsetStr.AutoSize = True
        Me.OffsetStr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OffsetStr.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.OffsetStr.Location = New System.Drawing.Point(303, 2)
        Me.OffsetStr.Name = "OffsetStr"
        Me.OffsetStr.Size = New System.Drawing.Size(84, 30)
        Me.OffsetStr.TabIndex = 55
        Me.OffsetStr.Text = "偏移中心(轮偏左为正)"
        Me.OffsetStr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'T1Offset
        '
        Me.T1Offset.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T1Offset.EndValue = 5
        Me.T1Offset.FormattingEnabled = True
        Me.T1Offset.ItemList = CType(resources.GetObject("T1Offset.ItemList"), System.Collections.ArrayList)
        Me.T1Offset.Items.AddRange(New Object() {-5, -4, -3, -2, -1, 0, 1, 2, 3, 4, 5})
        Me.T1Offset.LessZero = True
        Me.T1Offset.Location = New System.Drawing.Point(303, 37)
        Me.T1Offset.MyValue = 0.0R
        Me.T1Offset.Name = "T1Offset"
        Me.T1Offset.Size = New System.Drawing.Size(84, 20)
        Me.T1Offset.StartValue = -5.0R
        Me.T1Offset.StepValue = 1.0R
        Me.T1Offset.TabIndex = 56
        Me.T1Offset.Text = "0 mm"
        Me.T1Offset.Unit = "mm"
        Me.T1Offset.XsWs = 3
        '
        'T11_20
        '
        Me.T11_20.Controls.Add(Me.TableLayoutPanel3)
        Me.T11_20.Location = New System.Drawing.Point(4, 22)
        Me.T11_20.Name = "T11_20"
        Me.T11_20.Padding = New System.Windows.Forms.Padding(3)
        Me.T11_20.Size = New System.Drawing.Size(520, 355)
        Me.T11_20.TabIndex = 1
        Me.T11_20.Text = "T11-T20"
        Me.T11_20.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Outset
        Me.TableLayoutPanel3.ColumnCount = 6
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.T20Offset, 4, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.T19Offset, 4, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.T18Offset, 4, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.T17Offset, 4, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.T16Offset, 4, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.T15Offset, 4, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.T14Offset, 4, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.T13Offset, 4, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.T12Offset, 4, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.EmeryNoStr1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.MaterialStr1, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.DiameterStr1, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.WidthStr1, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.SelectEmeryCutter1, 5, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.T11Str, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.T12Str, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.T13Str, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.T14Str, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.T15Str, 0, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.T16Str, 0, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.T17Str, 0, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.T18Str, 0, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.T19Str, 0, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.T20Str, 0, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.T11MaterialBox, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.T12MaterialBox, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.T13MaterialBox, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.T14MaterialBox, 1, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.T15MaterialBox, 1, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.T16MaterialBox, 1, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.T17MaterialBox, 1, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.T18MaterialBox, 1, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.T19MaterialBox, 1, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.T20MaterialBox, 1, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.T11Diameter, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.T12Diameter, 2, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.T13Diameter, 2, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.T14Diameter, 2, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.T15Diameter, 2, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.T16Diameter, 2, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.T17Diameter, 2, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.T18Diameter, 2, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.T19Diameter, 2, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.T20Diameter, 2, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.T11Width, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.T12Width, 3, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.T13Width, 3, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.T14Width, 3, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.T15Width, 3, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.T16Width, 3, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.T17Width, 3, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.T18Width, 3, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.T19Width, 3, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.T20Width, 3, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.T11Sel, 5, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.T12Sel, 5, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.T13Sel, 5, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.T14Sel, 5, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.T15Sel, 5, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.T16Sel, 5, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.T17Sel, 5, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.T18Sel, 5, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.T19Sel, 5, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.T20Sel, 5, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.OffsetStr1, 4, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.T11Offset, 4, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 11
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(514, 349)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'T20Offset
        '
        Me.T20Offset.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T20Offset.EndValue = 5
        Me.T20Offset.FormattingEnabled = True
        Me.T20Offset.ItemList = CType(resources.GetObject("T20Offset.ItemList"), System.Collections.ArrayList)
        Me.T20Offset.Items.AddRange(New Object() {-5, -4, -3, -2, -1, 0, 1, 2, 3, 4, 5})
        Me.T20Offset.LessZero = True
        Me.T20Offset.Location = New System.Drawing.Point(303, 316)
        Me.T20Offset.MyValue = 0.0R
        Me.T20Offset.Name = "T20Offset"
        Me.T20Offset.Size = New System.Drawing.Size(84, 20)
        Me.T20Offset.StartValue = -5.0R
        Me.T20Offset.StepValue = 1.0R
        Me.T20Offset.TabIndex = 65
        Me.T20Offset.Text = "0 mm"
        Me.T20Offset.Unit = "mm"
        Me.T20Offset.XsWs = 3
        '
        'T19Offset
        '
        Me.T19Offset.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T19Offset.EndValue = 5
        Me.T19Offset.FormattingEnabled = True
        Me.T19Offset.ItemList = CType(resources.GetObject("T19Offset.ItemList"), System.Collections.ArrayList)
        Me.T19Offset.Items.AddRange(New Object() {-5, -4, -3, -2, -1, 0, 1, 2, 3, 4, 5})
        Me.T19Offset.LessZero = True
        Me.T19Offset.Location = New System.Drawing.Point(303, 285)
        Me.T19Offset.MyValue = 0.0R
        Me.T19Offset.Name = "T19Offset"
        Me.T19Offset.Size = New System.Drawing.Size(84, 20)
        Me.T19Offset.StartValue = -5.0R
        Me.T19Offset.StepValue = 1.0R
        Me.T19Offset.TabIndex = 64
        Me.T19Offset.Text = "0 mm"
        Me.T19Offset.Unit = "mm"
        Me.T19Offset.XsWs = 3
        '
        'T18Offset
        '
        Me.T18Offset.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T18Offset.EndValue = 5
        Me.T18Offset.FormattingEnabled = True
        Me.T18Offset.ItemList = CType(resources.GetObject("T18Offset.ItemList"), System.Collections.ArrayList)
        Me.T18Offset.Items.AddRange(New Object() {-5, -4, -3, -2, -1, 0, 1, 2, 3, 4, 5})
        Me.T18Offset.LessZero = True
        Me.T18Offset.Location = New System.Drawing.Point(303, 254)
        Me.T18Offset.MyValue = 0.0R
        Me.T18Offset.Name = "T18Offset"
        Me.T18Offset.Size = New System.Drawing.Size(84, 20)
        Me.T18Offset.StartValue = -5.0R
        Me.T18Offset.StepValue = 1.0R
        Me.T18Offset.TabIndex = 63
        Me.T18Offset.Text = "0 mm"
        Me.T18Offset.Unit = "mm"
        Me.T18Offset.XsWs = 3
        '
        'T17Offset
        '
        Me.T17Offset.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T17Offset.EndValue = 5
        Me.T17Offset.FormattingEnabled = True
        Me.T17Offset.ItemList = CType(resources.GetObject("T17Offset.ItemList"), System.Collections.ArrayList)
        Me.T17Offset.Items.AddRange(New Object() {-5, -4, -3, -2, -1, 0, 1, 2, 3, 4, 5})
        Me.T17Offset.LessZero = True
        Me.T17Offset.Location = New System.Drawing.Point(303, 223)
        Me.T17Offset.MyValue = 0.0R
        Me.T17Offset.Name = "T17Offset"
        Me.T17Offset.Size = New System.Drawing.Size(84, 20)
        Me.T17Offset.StartValue = -5.0R
        Me.T17Offset.StepValue = 1.0R
        Me.T17Offset.TabIndex = 62
        Me.T17Offset.Text = "0 mm"
        Me.T17Offset.Unit = "mm"
        Me.T17Offset.XsWs = 3
        '
        'T16Offset
        '
        Me.T16Offset.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T16Offset.EndValue = 5
        Me.T16Offset.FormattingEnabled = True
        Me.T16Offset.ItemList = CType(resources.GetObject("T16Offset.ItemList"), System.Collections.ArrayList)
        Me.T16Offset.Items.AddRange(New Object() {-5, -4, -3, -2, -1, 0, 1, 2, 3, 4, 5})
        Me.T16Offset.LessZero = True
        Me.T16Offset.Location = New System.Drawing.Point(303, 192)
        Me.T16Offset.MyValue = 0.0R
        Me.T16Offset.Name = "T16Offset"
        Me.T16Offset.Size = New System.Drawing.Size(84, 20)
        Me.T16Offset.StartValue = -5.0R
        Me.T16Offset.StepValue = 1.0R
        Me.T16Offset.TabIndex = 61
        Me.T16Offset.Text = "0 mm"
        Me.T16Offset.Unit = "mm"
        Me.T16Offset.XsWs = 3
        '
        'T15Offset
        '
        Me.T15Offset.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T15Offset.EndValue = 5
        Me.T15Offset.FormattingEnabled = True
        Me.T15Offset.ItemList = CType(resources.GetObject("T15Offset.ItemList"), System.Collections.ArrayList)
        Me.T15Offset.Items.AddRange(New Object() {-5, -4, -3, -2, -1, 0, 1, 2, 3, 4, 5})
        Me.T15Offset.LessZero = True
        Me.T15Offset.Location = New System.Drawing.Point(303, 161)
        Me.T15Offset.MyValue = 0.0R
        Me.T15Offset.Name = "T15Offset"
        Me.T15Offset.Size = New System.Drawing.Size(84, 20)
        Me.T15Offset.StartValue = -5.0R
        Me.T15Offset.StepValue = 1.0R
        Me.T15Offset.TabIndex = 60
        Me.T15Offset.Text = "0 mm"
        Me.T15Offset.Unit = "mm"
        Me.T15Offset.XsWs = 3
        '
        'T14Offset
        '
        Me.T14Offset.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T14Offset.EndValue = 5
        Me.T14Offset.FormattingEnabled = True
        Me.T14Offset.ItemList = CType(resources.GetObject("T14Offset.ItemList"), System.Collections.ArrayList)
        Me.T14Offset.Items.AddRange(New Object() {-5, -4, -3, -2, -1, 0, 1, 2, 3, 4, 5})
        Me.T14Offset.LessZero = True
        Me.T14Offset.Location = New System.Drawing.Point(303, 130)
        Me.T14Offset.MyValue = 0.0R
        Me.T14Offset.Name = "T14Offset"
        Me.T14Offset.Size = New System.Drawing.Size(84, 20)
        Me.T14Offset.StartValue = -5.0R
        Me.T14Offset.StepValue = 1.0R
        Me.T14Offset.TabIndex = 59
        Me.T14Offset.Text = "0 mm"
        Me.T14Offset.Unit = "mm"
        Me.T14Offset.XsWs = 3
        '
        'T13Offset
        '
        Me.T13Offset.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T13Offset.EndValue = 5
        Me.T13Offset.FormattingEnabled = True
        Me.T13Offset.ItemList = CType(resources.GetObject("T13Offset.ItemList"), System.Collections.ArrayList)
        Me.T13Offset.Items.AddRange(New Object() {-5, -4, -3, -2, -1, 0, 1, 2, 3, 4, 5})
        Me.T13Offset.LessZero = True
        Me.T13Offset.Location = New System.Drawing.Point(303, 99)
        Me.T13Offset.MyValue = 0.0R
        Me.T13Offset.Name = "T13Offset"
        Me.T13Offset.Size = New System.Drawing.Size(84, 20)
        Me.T13Offset.StartValue = -5.0R
        Me.T13Offset.StepValue = 1.0R
        Me.T13Offset.TabIndex = 58
        Me.T13Offset.Text = "0 mm"
        Me.T13Offset.Unit = "mm"
        Me.T13Offset.XsWs = 3
        '
        'T12Offset
        '
        Me.T12Offset.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T12Offset.EndValue = 5
        Me.T12Offset.FormattingEnabled = True
        Me.T12Offset.ItemList = CType(resources.GetObject("T12Offset.ItemList"), System.Collections.ArrayList)
        Me.T12Offset.Items.AddRange(New Object() {-5, -4, -3, -2, -1, 0, 1, 2, 3, 4, 5})
        Me.T12Offset.LessZero = True
        Me.T12Offset.Location = New System.Drawing.Point(303, 68)
        Me.T12Offset.MyValue = 0.0R
        Me.T12Offset.Name = "T12Offset"
        Me.T12Offset.Size = New System.Drawing.Size(84, 20)
        Me.T12Offset.StartValue = -5.0R
        Me.T12Offset.StepValue = 1.0R
        Me.T12Offset.TabIndex = 57
        Me.T12Offset.Text = "0 mm"
        Me.T12Offset.Unit = "mm"
        Me.T12Offset.XsWs = 3
        '
        'EmeryNoStr1
        '
        Me.EmeryNoStr1.AutoSize = True
        Me.EmeryNoStr1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EmeryNoStr1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.EmeryNoStr1.Location = New System.Drawing.Point(5, 2)
        Me.EmeryNoStr1.Name = "EmeryNoStr1"
        Me.EmeryNoStr1.Size = New System.Drawing.Size(54, 30)
        Me.EmeryNoStr1.TabIndex = 0
        Me.EmeryNoStr1.Text = "刀具号"
        Me.EmeryNoStr1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MaterialStr1
        '
        Me.MaterialStr1.AutoSize = True
        Me.MaterialStr1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MaterialStr1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MaterialStr1.Location = New System.Drawing.Point(67, 2)
        Me.MaterialStr1.Name = "MaterialStr1"
        Me.MaterialStr1.Size = New System.Drawing.Size(84, 30)
        Me.MaterialStr1.TabIndex = 1
        Me.MaterialStr1.Text = "材质"
        Me.MaterialStr1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DiameterStr1
        '
        Me.DiameterStr1.AutoSize = True
        Me.DiameterStr1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DiameterStr1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.DiameterStr1.Location = New System.Drawing.Point(159, 2)
        Me.DiameterStr1.Name = "DiameterStr1"
        Me.DiameterStr1.Size = New System.Drawing.Size(64, 30)
        Me.DiameterStr1.TabIndex = 2
        Me.DiameterStr1.Text = "直径"
        Me.DiameterStr1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'WidthStr1
        '
        Me.WidthStr1.AutoSize = True
        Me.WidthStr1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WidthStr1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.WidthStr1.Location = New System.Drawing.Point(231, 2)
        Me.WidthStr1.Name = "WidthStr1"
        Me.WidthStr1.Size = New System.Drawing.Size(64, 30)
        Me.WidthStr1.TabIndex = 3
        Me.WidthStr1.Text = "宽度"
        Me.WidthStr1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SelectEmeryCutter1
        '
        Me.SelectEmeryCutter1.AutoSize = True
        Me.SelectEmeryCutter1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SelectEmeryCutter1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.SelectEmeryCutter1.Location = New System.Drawing.Point(395, 2)
        Me.SelectEmeryCutter1.Name = "SelectEmeryCutter1"
        Me.SelectEmeryCutter1.Size = New System.Drawing.Size(114, 30)
        Me.SelectEmeryCutter1.TabIndex = 4
        Me.SelectEmeryCutter1.Text = "从刀轮库选择"
        Me.SelectEmeryCutter1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'T11Str
        '
        Me.T11Str.AutoSize = True
        Me.T11Str.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T11Str.Location = New System.Drawing.Point(5, 34)
        Me.T11Str.Name = "T11Str"
        Me.T11Str.Size = New System.Drawing.Size(54, 29)
        Me.T11Str.TabIndex = 5
        Me.T11Str.Text = "T11"
        Me.T11Str.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'T12Str
        '
        Me.T12Str.AutoSize = True
        Me.T12Str.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T12Str.Location = New System.Drawing.Point(5, 65)
        Me.T12Str.Name = "T12Str"
        Me.T12Str.Size = New System.Drawing.Size(54, 29)
        Me.T12Str.TabIndex = 6
        Me.T12Str.Text = "T12"
        Me.T12Str.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'T13Str
        '
        Me.T13Str.AutoSize = True
        Me.T13Str.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T13Str.Location = New System.Drawing.Point(5, 96)
        Me.T13Str.Name = "T13Str"
        Me.T13Str.Size = New System.Drawing.Size(54, 29)
        Me.T13Str.TabIndex = 7
        Me.T13Str.Text = "T13"
        Me.T13Str.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'T14Str
        '
        Me.T14Str.AutoSize = True
        Me.T14Str.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T14Str.Location = New System.Drawing.Point(5, 127)
        Me.T14Str.Name = "T14Str"
        Me.T14Str.Size = New System.Drawing.Size(54, 29)
        Me.T14Str.TabIndex = 8
        Me.T14Str.Text = "T14"
        Me.T14Str.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'T15Str
        '
        Me.T15Str.AutoSize = True
        Me.T15Str.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T15Str.Location = New System.Drawing.Point(5, 158)
        Me.T15Str.Name = "T15Str"
        Me.T15Str.Size = New System.Drawing.Size(54, 29)
        Me.T15Str.TabIndex = 9
        Me.T15Str.Text = "T15"
        Me.T15Str.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'T16Str
        '
        Me.T16Str.AutoSize = True
        Me.T16Str.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T16Str.Location = New System.Drawing.Point(5, 189)
        Me.T16Str.Name = "T16Str"
        Me.T16Str.Size = New System.Drawing.Size(54, 29)
        Me.T16Str.TabIndex = 10
        Me.T16Str.Text = "T16"
        Me.T16Str.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'T17Str
        '
        Me.T17Str.AutoSize = True
        Me.T17Str.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T17Str.Location = New System.Drawing.Point(5, 220)
        Me.T17Str.Name = "T17Str"
        Me.T17Str.Size = New System.Drawing.Size(54, 29)
        Me.T17Str.TabIndex = 11
        Me.T17Str.Text = "T17"
        Me.T17Str.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'T18Str
        '
        Me.T18Str.AutoSize = True
        Me.T18Str.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T18Str.Location = New System.Drawing.Point(5, 251)
        Me.T18Str.Name = "T18Str"
        Me.T18Str.Size = New System.Drawing.Size(54, 29)
        Me.T18Str.TabIndex = 12
        Me.T18Str.Text = "T18"
        Me.T18Str.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'T19Str
        '
        Me.T19Str.AutoSize = True
        Me.T19Str.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T19Str.Location = New System.Drawing.Point(5, 282)
        Me.T19Str.Name = "T19Str"
        Me.T19Str.Size = New System.Drawing.Size(54, 29)
        Me.T19Str.TabIndex = 13
        Me.T19Str.Text = "T19"
        Me.T19Str.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'T20Str
        '
        Me.T20Str.AutoSize = True
        Me.T20Str.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T20Str.Location = New System.Drawing.Point(5, 313)
        Me.T20Str.Name = "T20Str"
        Me.T20Str.Size = New System.Drawing.Size(54, 34)
        Me.T20Str.TabIndex = 14
        Me.T20Str.Text = "T20"
        Me.T20Str.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'T11MaterialBox
        '
        Me.T11MaterialBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T11MaterialBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.T11MaterialBox.FormattingEnabled = True
        Me.T11MaterialBox.Items.AddRange(New Object() {"金钢轮", "抛光轮", "树脂轮"})
        Me.T11MaterialBox.Location = New System.Drawing.Point(67, 37)
        Me.T11MaterialBox.MyMaterial = GlassCarver.EmeryMaterial.金钢轮
        Me.T11MaterialBox.Name = "T11MaterialBox"
        Me.T11MaterialBox.Size = New System.Drawing.Size(84, 20)
        Me.T11MaterialBox.TabIndex = 15
        '
        'T12MaterialBox
        '
        Me.T12MaterialBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T12MaterialBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.T12MaterialBox.FormattingEnabled = True
    End Sub

End Class
