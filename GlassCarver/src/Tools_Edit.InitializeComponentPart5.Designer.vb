Partial Class Tools_Edit
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Tools_Edit))
        '
        'T11Diameter
        '
        Me.T11Diameter.MyValue = 150.0R
        Me.T11Diameter.Name = "T11Diameter"
        Me.T11Diameter.Size = New System.Drawing.Size(64, 20)
        Me.T11Diameter.StartValue = 100.0R
        Me.T11Diameter.StepValue = 10.0R
        Me.T11Diameter.TabIndex = 25
        Me.T11Diameter.Text = "150 mm"
        Me.T11Diameter.Unit = "mm"
        Me.T11Diameter.XsWs = 3
        '
        'T12Diameter
        '
        Me.T12Diameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T12Diameter.EndValue = 200.0R
        Me.T12Diameter.FormattingEnabled = True
        Me.T12Diameter.ItemList = CType(resources.GetObject("T12Diameter.ItemList"), System.Collections.ArrayList)
        Me.T12Diameter.Items.AddRange(New Object() {100, 110, 120, 130, 140, 150, 160, 170, 180, 190, 200})
        Me.T12Diameter.LessZero = False
        Me.T12Diameter.Location = New System.Drawing.Point(159, 68)
        Me.T12Diameter.MyValue = 150.0R
        Me.T12Diameter.Name = "T12Diameter"
        Me.T12Diameter.Size = New System.Drawing.Size(64, 20)
        Me.T12Diameter.StartValue = 100.0R
        Me.T12Diameter.StepValue = 10.0R
        Me.T12Diameter.TabIndex = 26
        Me.T12Diameter.Text = "150 mm"
        Me.T12Diameter.Unit = "mm"
        Me.T12Diameter.XsWs = 3
        '
        'T13Diameter
        '
        Me.T13Diameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T13Diameter.EndValue = 200.0R
        Me.T13Diameter.FormattingEnabled = True
        Me.T13Diameter.ItemList = CType(resources.GetObject("T13Diameter.ItemList"), System.Collections.ArrayList)
        Me.T13Diameter.Items.AddRange(New Object() {100, 110, 120, 130, 140, 150, 160, 170, 180, 190, 200})
        Me.T13Diameter.LessZero = False
        Me.T13Diameter.Location = New System.Drawing.Point(159, 99)
        Me.T13Diameter.MyValue = 150.0R
        Me.T13Diameter.Name = "T13Diameter"
        Me.T13Diameter.Size = New System.Drawing.Size(64, 20)
        Me.T13Diameter.StartValue = 100.0R
        Me.T13Diameter.StepValue = 10.0R
        Me.T13Diameter.TabIndex = 27
        Me.T13Diameter.Text = "150 mm"
        Me.T13Diameter.Unit = "mm"
        Me.T13Diameter.XsWs = 3
        '
        'T14Diameter
        '
        Me.T14Diameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T14Diameter.EndValue = 200.0R
        Me.T14Diameter.FormattingEnabled = True
        Me.T14Diameter.ItemList = CType(resources.GetObject("T14Diameter.ItemList"), System.Collections.ArrayList)
        Me.T14Diameter.Items.AddRange(New Object() {100, 110, 120, 130, 140, 150, 160, 170, 180, 190, 200})
        Me.T14Diameter.LessZero = False
        Me.T14Diameter.Location = New System.Drawing.Point(159, 130)
        Me.T14Diameter.MyValue = 150.0R
        Me.T14Diameter.Name = "T14Diameter"
        Me.T14Diameter.Size = New System.Drawing.Size(64, 20)
        Me.T14Diameter.StartValue = 100.0R
        Me.T14Diameter.StepValue = 10.0R
        Me.T14Diameter.TabIndex = 28
        Me.T14Diameter.Text = "150 mm"
        Me.T14Diameter.Unit = "mm"
        Me.T14Diameter.XsWs = 3
        '
        'T15Diameter
        '
        Me.T15Diameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T15Diameter.EndValue = 200.0R
        Me.T15Diameter.FormattingEnabled = True
        Me.T15Diameter.ItemList = CType(resources.GetObject("T15Diameter.ItemList"), System.Collections.ArrayList)
        Me.T15Diameter.Items.AddRange(New Object() {100, 110, 120, 130, 140, 150, 160, 170, 180, 190, 200})
        Me.T15Diameter.LessZero = False
        Me.T15Diameter.Location = New System.Drawing.Point(159, 161)
        Me.T15Diameter.MyValue = 150.0R
        Me.T15Diameter.Name = "T15Diameter"
        Me.T15Diameter.Size = New System.Drawing.Size(64, 20)
        Me.T15Diameter.StartValue = 100.0R
        Me.T15Diameter.StepValue = 10.0R
        Me.T15Diameter.TabIndex = 29
        Me.T15Diameter.Text = "150 mm"
        Me.T15Diameter.Unit = "mm"
        Me.T15Diameter.XsWs = 3
        '
        'T16Diameter
        '
        Me.T16Diameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T16Diameter.EndValue = 200.0R
        Me.T16Diameter.FormattingEnabled = True
        Me.T16Diameter.ItemList = CType(resources.GetObject("T16Diameter.ItemList"), System.Collections.ArrayList)
        Me.T16Diameter.Items.AddRange(New Object() {100, 110, 120, 130, 140, 150, 160, 170, 180, 190, 200})
        Me.T16Diameter.LessZero = False
        Me.T16Diameter.Location = New System.Drawing.Point(159, 192)
        Me.T16Diameter.MyValue = 150.0R
        Me.T16Diameter.Name = "T16Diameter"
        Me.T16Diameter.Size = New System.Drawing.Size(64, 20)
        Me.T16Diameter.StartValue = 100.0R
        Me.T16Diameter.StepValue = 10.0R
        Me.T16Diameter.TabIndex = 30
        Me.T16Diameter.Text = "150 mm"
        Me.T16Diameter.Unit = "mm"
        Me.T16Diameter.XsWs = 3
        '
        'T17Diameter
        '
        Me.T17Diameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T17Diameter.EndValue = 200.0R
        Me.T17Diameter.FormattingEnabled = True
        Me.T17Diameter.ItemList = CType(resources.GetObject("T17Diameter.ItemList"), System.Collections.ArrayList)
        Me.T17Diameter.Items.AddRange(New Object() {100, 110, 120, 130, 140, 150, 160, 170, 180, 190, 200})
        Me.T17Diameter.LessZero = False
        Me.T17Diameter.Location = New System.Drawing.Point(159, 223)
        Me.T17Diameter.MyValue = 150.0R
        Me.T17Diameter.Name = "T17Diameter"
        Me.T17Diameter.Size = New System.Drawing.Size(64, 20)
        Me.T17Diameter.StartValue = 100.0R
        Me.T17Diameter.StepValue = 10.0R
        Me.T17Diameter.TabIndex = 31
        Me.T17Diameter.Text = "150 mm"
        Me.T17Diameter.Unit = "mm"
        Me.T17Diameter.XsWs = 3
        '
        'T18Diameter
        '
        Me.T18Diameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T18Diameter.EndValue = 200.0R
        Me.T18Diameter.FormattingEnabled = True
        Me.T18Diameter.ItemList = CType(resources.GetObject("T18Diameter.ItemList"), System.Collections.ArrayList)
        Me.T18Diameter.Items.AddRange(New Object() {100, 110, 120, 130, 140, 150, 160, 170, 180, 190, 200})
        Me.T18Diameter.LessZero = False
        Me.T18Diameter.Location = New System.Drawing.Point(159, 254)
        Me.T18Diameter.MyValue = 150.0R
        Me.T18Diameter.Name = "T18Diameter"
        Me.T18Diameter.Size = New System.Drawing.Size(64, 20)
        Me.T18Diameter.StartValue = 100.0R
        Me.T18Diameter.StepValue = 10.0R
        Me.T18Diameter.TabIndex = 32
        Me.T18Diameter.Text = "150 mm"
        Me.T18Diameter.Unit = "mm"
        Me.T18Diameter.XsWs = 3
        '
        'T19Diameter
        '
        Me.T19Diameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T19Diameter.EndValue = 200.0R
        Me.T19Diameter.FormattingEnabled = True
        Me.T19Diameter.ItemList = CType(resources.GetObject("T19Diameter.ItemList"), System.Collections.ArrayList)
        Me.T19Diameter.Items.AddRange(New Object() {100, 110, 120, 130, 140, 150, 160, 170, 180, 190, 200})
        Me.T19Diameter.LessZero = False
        Me.T19Diameter.Location = New System.Drawing.Point(159, 285)
        Me.T19Diameter.MyValue = 150.0R
        Me.T19Diameter.Name = "T19Diameter"
        Me.T19Diameter.Size = New System.Drawing.Size(64, 20)
        Me.T19Diameter.StartValue = 100.0R
        Me.T19Diameter.StepValue = 10.0R
        Me.T19Diameter.TabIndex = 33
        Me.T19Diameter.Text = "150 mm"
        Me.T19Diameter.Unit = "mm"
        Me.T19Diameter.XsWs = 3
        '
        'T20Diameter
        '
        Me.T20Diameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T20Diameter.EndValue = 200.0R
        Me.T20Diameter.FormattingEnabled = True
        Me.T20Diameter.ItemList = CType(resources.GetObject("T20Diameter.ItemList"), System.Collections.ArrayList)
        Me.T20Diameter.Items.AddRange(New Object() {100, 110, 120, 130, 140, 150, 160, 170, 180, 190, 200})
        Me.T20Diameter.LessZero = False
        Me.T20Diameter.Location = New System.Drawing.Point(159, 316)
        Me.T20Diameter.MyValue = 150.0R
        Me.T20Diameter.Name = "T20Diameter"
        Me.T20Diameter.Size = New System.Drawing.Size(64, 20)
        Me.T20Diameter.StartValue = 100.0R
        Me.T20Diameter.StepValue = 10.0R
        Me.T20Diameter.TabIndex = 34
        Me.T20Diameter.Text = "150 mm"
        Me.T20Diameter.Unit = "mm"
        Me.T20Diameter.XsWs = 3
        '
        'T11Width
        '
        Me.T11Width.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T11Width.EndValue = 20.0R
        Me.T11Width.FormattingEnabled = True
        Me.T11Width.ItemList = CType(resources.GetObject("T11Width.ItemList"), System.Collections.ArrayList)
        Me.T11Width.Items.AddRange(New Object() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20})
        Me.T11Width.LessZero = False
        Me.T11Width.Location = New System.Drawing.Point(231, 37)
        Me.T11Width.MyValue = 15.0R
        Me.T11Width.Name = "T11Width"
        Me.T11Width.Size = New System.Drawing.Size(64, 20)
        Me.T11Width.StartValue = 1.0R
        Me.T11Width.StepValue = 1.0R
        Me.T11Width.TabIndex = 35
        Me.T11Width.Text = "15 mm"
        Me.T11Width.Unit = "mm"
        Me.T11Width.XsWs = 3
        '
        'T12Width
        '
        Me.T12Width.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T12Width.EndValue = 20.0R
        Me.T12Width.FormattingEnabled = True
        Me.T12Width.ItemList = CType(resources.GetObject("T12Width.ItemList"), System.Collections.ArrayList)
        Me.T12Width.Items.AddRange(New Object() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20})
        Me.T12Width.LessZero = False
        Me.T12Width.Location = New System.Drawing.Point(231, 68)
        Me.T12Width.MyValue = 15.0R
        Me.T12Width.Name = "T12Width"
        Me.T12Width.Size = New System.Drawing.Size(64, 20)
        Me.T12Width.StartValue = 1.0R
        Me.T12Width.StepValue = 1.0R
        Me.T12Width.TabIndex = 36
        Me.T12Width.Text = "15 mm"
        Me.T12Width.Unit = "mm"
        Me.T12Width.XsWs = 3
        '
        'T13Width
        '
        Me.T13Width.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T13Width.EndValue = 20.0R
        Me.T13Width.FormattingEnabled = True
        Me.T13Width.ItemList = CType(resources.GetObject("T13Width.ItemList"), System.Collections.ArrayList)
        Me.T13Width.Items.AddRange(New Object() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20})
        Me.T13Width.LessZero = False
        Me.T13Width.Location = New System.Drawing.Point(231, 99)
        Me.T13Width.MyValue = 15.0R
        Me.T13Width.Name = "T13Width"
        Me.T13Width.Size = New System.Drawing.Size(64, 20)
        Me.T13Width.StartValue = 1.0R
        Me.T13Width.StepValue = 1.0R
        Me.T13Width.TabIndex = 37
        Me.T13Width.Text = "15 mm"
        Me.T13Width.Unit = "mm"
        Me.T13Width.XsWs = 3
        '
        'T14Width
        '
        Me.T14Width.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T14Width.EndValue = 20.0R
        Me.T14Width.FormattingEnabled = True
        Me.T14Width.ItemList = CType(resources.GetObject("T14Width.ItemList"), System.Collections.ArrayList)
        Me.T14Width.Items.AddRange(New Object() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20})
        Me.T14Width.LessZero = False
        Me.T14Width.Location = New System.Drawing.Point(231, 130)
        Me.T14Width.MyValue = 15.0R
        Me.T14Width.Name = "T14Width"
        Me.T14Width.Size = New System.Drawing.Size(64, 20)
        Me.T14Width.StartValue = 1.0R
        Me.T14Width.StepValue = 1.0R
        Me.T14Width.TabIndex = 38
        Me.T14Width.Text = "15 mm"
        Me.T14Width.Unit = "mm"
        Me.T14Width.XsWs = 3
        '
        'T15Width
        '
        Me.T15Width.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T15Width.EndValue = 20.0R
        Me.T15Width.FormattingEnabled = True
        Me.T15Width.ItemList = CType(resources.GetObject("T15Width.ItemList"), System.Collections.ArrayList)
        Me.T15Width.Items.AddRange(New Object() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20})
        Me.T15Width.LessZero = False
        Me.T15Width.Location = New System.Drawing.Point(231, 161)
        Me.T15Width.MyValue = 15.0R
        Me.T15Width.Name = "T15Width"
        Me.T15Width.Size = New System.Drawing.Size(64, 20)
        Me.T15Width.StartValue = 1.0R
        Me.T15Width.StepValue = 1.0R
        Me.T15Width.TabIndex = 39
        Me.T15Width.Text = "15 mm"
        Me.T15Width.Unit = "mm"
        Me.T15Width.XsWs = 3
        '
        'T16Width
        '
        Me.T16Width.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T16Width.EndValue = 20.0R
        Me.T16Width.FormattingEnabled = True
        Me.T16Width.ItemList = CType(resources.GetObject("T16Width.ItemList"), System.Collections.ArrayList)
        Me.T16Width.Items.AddRange(New Object() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20})
        Me.T16Width.LessZero = False
        Me.T16Width.Location = New System.Drawing.Point(231, 192)
        Me.T16Width.MyValue = 15.0R
        Me.T16Width.Name = "T16Width"
        Me.T16Width.Size = New System.Drawing.Size(64, 20)
        Me.T16Width.StartValue = 1.0R
        Me.T16Width.StepValue = 1.0R
        Me.T16Width.TabIndex = 40
        Me.T16Width.Text = "15 mm"
        Me.T16Width.Unit = "mm"
        Me.T16Width.XsWs = 3
        '
        'T17Width
        '
        Me.T17Width.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T17Width.EndValue = 20.0R
        Me.T17Width.FormattingEnabled = True
        Me.T17Width.ItemList = CType(resources.GetObject("T17Width.ItemList"), System.Collections.ArrayList)
        Me.T17Width.Items.AddRange(New Object() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20})
        Me.T17Width.LessZero = False
        Me.T17Width.Location = New System.Drawing.Point(231, 223)
        Me.T17Width.MyValue = 15.0R
        Me.T17Width.Name = "T17Width"
        Me.T17Width.Size = New System.Drawing.Size(64, 20)
        Me.T17Width.StartValue = 1.0R
        Me.T17Width.StepValue = 1.0R
        Me.T17Width.TabIndex = 41
        Me.T17Width.Text = "15 mm"
        Me.T17Width.Unit = "mm"
        Me.T17Width.XsWs = 3
        '
        'T18Width
        '
        Me.T18Width.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T18Width.EndValue = 20.0R
        Me.T18Width.FormattingEnabled = True
        Me.T18Width.ItemList = CType(resources.GetObject("T18Width.ItemList"), System.Collections.ArrayList)
        Me.T18Width.Items.AddRange(New Object() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20})
        Me.T18Width.LessZero = False
        Me.T18Width.Location = New System.Drawing.Point(231, 254)
        Me.T18Width.MyValue = 15.0R
        Me.T18Width.Name = "T18Width"
        Me.T18Width.Size = New System.Drawing.Size(64, 20)
        Me.T18Width.StartValue = 1.0R
        Me.T18Width.StepValue = 1.0R
        Me.T18Width.TabIndex = 42
        Me.T18Width.Text = "15 mm"
        Me.T18Width.Unit = "mm"
        Me.T18Width.XsWs = 3
        '
        'T19Width
        '
        Me.T19Width.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T19Width.EndValue = 20.0R
        Me.T19Width.FormattingEnabled = True
        Me.T19Width.ItemList = CType(resources.GetObject("T19Width.ItemList"), System.Collections.ArrayList)
        Me.T19Width.Items.AddRange(New Object() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20})
        Me.T19Width.LessZero = False
        Me.T19Width.Location = New System.Drawing.Point(231, 285)
        Me.T19Width.MyValue = 15.0R
        Me.T19Width.Name = "T19Width"
        Me.T19Width.Size = New System.Drawing.Size(64, 20)
        Me.T19Width.StartValue = 1.0R
        Me.T19Width.StepValue = 1.0R
        Me.T19Width.TabIndex = 43
        Me.T19Width.Text = "15 mm"
        Me.T19Width.Unit = "mm"
        Me.T19Width.XsWs = 3
        '
        'T20Width
        '
        Me.T20Width.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T20Width.EndValue = 20.0R
        Me.T20Width.FormattingEnabled = True
        Me.T20Width.ItemList = CType(resources.GetObject("T20Width.ItemList"), System.Collections.ArrayList)
        Me.T20Width.Items.AddRange(New Object() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20})
        Me.T20Width.LessZero = False
        Me.T20Width.Location = New System.Drawing.Point(231, 316)
        Me.T20Width.MyValue = 15.0R
        Me.T20Width.Name = "T20Width"
        Me.T20Width.Size = New System.Drawing.Size(64, 20)
        Me.T20Width.StartValue = 1.0R
        Me.T20Width.StepValue = 1.0R
        Me.T20Width.TabIndex = 44
        Me.T20Width.Text = "15 mm"
        Me.T20Width.Unit = "mm"
        Me.T20Width.XsWs = 3
        '
        'T11Sel
        '
        Me.T11Sel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T11Sel.Location = New System.Drawing.Point(395, 37)
        Me.T11Sel.Name = "T11Sel"
        Me.T11Sel.Size = New System.Drawing.Size(114, 23)
        Me.T11Sel.TabIndex = 45
        Me.T11Sel.Text = "..."
        Me.T11Sel.UseVisualStyleBackColor = True
        '
        'T12Sel
        '
        Me.T12Sel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T12Sel.Location = New System.Drawing.Point(395, 68)
        Me.T12Sel.Name = "T12Sel"
        Me.T12Sel.Size = New System.Drawing.Size(114, 23)
        Me.T12Sel.TabIndex = 46
        Me.T12Sel.Text = "..."
        Me.T12Sel.UseVisualStyleBackColor = True
        '
        'T13Sel
        '
        Me.T13Sel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T13Sel.Location = New System.Drawing.Point(395, 99)
        Me.T13Sel.Name = "T13Sel"
        Me.T13Sel.Size = New System.Drawing.Size(114, 23)
        Me.T13Sel.TabIndex = 47
        Me.T13Sel.Text = "..."
        Me.T13Sel.UseVisualStyleBackColor = True
        '
        'T14Sel
        '
        Me.T14Sel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T14Sel.Location = New System.Drawing.Point(395, 130)
        Me.T14Sel.Name = "T14Sel"
        Me.T14Sel.Size = New System.Drawing.Size(114, 23)
        Me.T14Sel.TabIndex = 48
        Me.T14Sel.Text = "..."
        Me.T14Sel.UseVisualStyleBackColor = True
        '
        'T15Sel
        '
        Me.T15Sel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T15Sel.Location = New System.Drawing.Point(395, 161)
        Me.T15Sel.Name = "T15Sel"
        Me.T15Sel.Size = New System.Drawing.Size(114, 23)
        Me.T15Sel.TabIndex = 49
        Me.T15Sel.Text = "..."
        Me.T15Sel.UseVisualStyleBackColor = True
        '
        'T16Sel
        '
        Me.T16Sel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T16Sel.Location = New System.Drawing.Point(395, 192)
        Me.T16Sel.Name = "T16Sel"
        Me.T16Sel.Size = New System.Drawing.Size(114, 23)
        Me.T16Sel.TabIndex = 50
        Me.T16Sel.Text = "..."
        Me.T16Sel.UseVisualStyleBackColor = True
        '
        'T17Sel
        '
        Me.T17Sel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T17Sel.Location = New System.Drawing.Point(395, 223)
        Me.T17Sel.Name = "T17Sel"
        Me.T17Sel.Size = New System.Drawing.Size(114, 23)
        Me.T17Sel.TabIndex = 51
        Me.T17Sel.Text = "..."
        Me.T17Sel.UseVisualStyleBackColor = True
        '
        'T18Sel
        '
        Me.T18Sel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T18Sel.Location = New System.Drawing.Point(395, 254)
        Me.T18Sel.Name = "T18Sel"
        Me.T18Sel.Size = New System.Drawing.Size(114, 23)
        Me.T18Sel.TabIndex = 52
        Me.T18Sel.Text = "..."
        Me.T18Sel.UseVisualStyleBackColor = True
        '
        'T19Sel
        '
        Me.T19Sel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T19Sel.Location = New System.Drawing.Point(395, 285)
        Me.T19Sel.Name = "T19Sel"
        Me.T19Sel.Size = New System.Drawing.Size(114, 23)
        Me.T19Sel.TabIndex = 53
        Me.T19Sel.Text = "..."
        Me.T19Sel.UseVisualStyleBackColor = True
        '
        'T20Sel
        '
        Me.T20Sel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T20Sel.Location = New System.Drawing.Point(395, 316)
        Me.T20Sel.Name = "T20Sel"
        Me.T20Sel.Size = New System.Drawing.Size(114, 28)
        Me.T20Sel.TabIndex = 54
        Me.T20Sel.Text = "..."
        Me.T20Sel.UseVisualStyleBackColor = True
        '
        'OffsetStr1
        '
        Me.OffsetStr1.AutoSize = True
        Me.OffsetStr1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OffsetStr1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.OffsetStr1.Location = New System.Drawing.Point(303, 2)
        Me.OffsetStr1.Name = "OffsetStr1"
        Me.OffsetStr1.Size = New System.Drawing.Size(84, 30)
        Me.OffsetStr1.TabIndex = 55
        Me.OffsetStr1.Text = "偏移中心(轮偏左为正)"
        Me.OffsetStr1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'T11Offset
        '
        Me.T11Offset.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T11Offset.EndValue = 5.0R
        Me.T11Offset.FormattingEnabled = True
        Me.T11Offset.ItemList = CType(resources.GetObject("T11Offset.ItemList"), System.Collections.ArrayList)
        Me.T11Offset.Items.AddRange(New Object() {-5, -4, -3, -2, -1, 0, 1, 2, 3, 4, 5})
        Me.T11Offset.LessZero = True
        Me.T11Offset.Location = New System.Drawing.Point(303, 37)
        Me.T11Offset.MyValue = 0.0R
        Me.T11Offset.Name = "T11Offset"
        Me.T11Offset.Size = New System.Drawing.Size(84, 20)
        Me.T11Offset.StartValue = -5.0R
        Me.T11Offset.StepValue = 1.0R
        Me.T11Offset.TabIndex = 56
        Me.T11Offset.Text = "0 mm"
        Me.T11Offset.Unit = "mm"
        Me.T11Offset.XsWs = 3
        '
        'Tools_Edit
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(552, 451)
        Me.Controls.Add(Me.TSel)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Tools_Edit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tools_Edit"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TSel.ResumeLayout(False)
        Me.T1_10.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.T11_20.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
