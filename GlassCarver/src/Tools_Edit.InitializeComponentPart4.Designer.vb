Partial Class Tools_Edit
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Tools_Edit))
        '
        'T12MaterialBox
        '
        Me.T12MaterialBox.Items.AddRange(New Object() {"金钢轮", "抛光轮", "树脂轮"})
        Me.T12MaterialBox.Location = New System.Drawing.Point(67, 68)
        Me.T12MaterialBox.MyMaterial = EmeryMaterial.金钢轮
        Me.T12MaterialBox.Name = "T12MaterialBox"
        Me.T12MaterialBox.Size = New System.Drawing.Size(84, 20)
        Me.T12MaterialBox.TabIndex = 16
        '
        'T13MaterialBox
        '
        Me.T13MaterialBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T13MaterialBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.T13MaterialBox.FormattingEnabled = True
        Me.T13MaterialBox.Items.AddRange(New Object() {"金钢轮", "抛光轮", "树脂轮"})
        Me.T13MaterialBox.Location = New System.Drawing.Point(67, 99)
        Me.T13MaterialBox.MyMaterial = EmeryMaterial.金钢轮
        Me.T13MaterialBox.Name = "T13MaterialBox"
        Me.T13MaterialBox.Size = New System.Drawing.Size(84, 20)
        Me.T13MaterialBox.TabIndex = 17
        '
        'T14MaterialBox
        '
        Me.T14MaterialBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T14MaterialBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.T14MaterialBox.FormattingEnabled = True
        Me.T14MaterialBox.Items.AddRange(New Object() {"金钢轮", "抛光轮", "树脂轮"})
        Me.T14MaterialBox.Location = New System.Drawing.Point(67, 130)
        Me.T14MaterialBox.MyMaterial = EmeryMaterial.金钢轮
        Me.T14MaterialBox.Name = "T14MaterialBox"
        Me.T14MaterialBox.Size = New System.Drawing.Size(84, 20)
        Me.T14MaterialBox.TabIndex = 18
        '
        'T15MaterialBox
        '
        Me.T15MaterialBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T15MaterialBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.T15MaterialBox.FormattingEnabled = True
        Me.T15MaterialBox.Items.AddRange(New Object() {"金钢轮", "抛光轮", "树脂轮"})
        Me.T15MaterialBox.Location = New System.Drawing.Point(67, 161)
        Me.T15MaterialBox.MyMaterial = EmeryMaterial.金钢轮
        Me.T15MaterialBox.Name = "T15MaterialBox"
        Me.T15MaterialBox.Size = New System.Drawing.Size(84, 20)
        Me.T15MaterialBox.TabIndex = 19
        '
        'T16MaterialBox
        '
        Me.T16MaterialBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T16MaterialBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.T16MaterialBox.FormattingEnabled = True
        Me.T16MaterialBox.Items.AddRange(New Object() {"金钢轮", "抛光轮", "树脂轮"})
        Me.T16MaterialBox.Location = New System.Drawing.Point(67, 192)
        Me.T16MaterialBox.MyMaterial = EmeryMaterial.金钢轮
        Me.T16MaterialBox.Name = "T16MaterialBox"
        Me.T16MaterialBox.Size = New System.Drawing.Size(84, 20)
        Me.T16MaterialBox.TabIndex = 20
        '
        'T17MaterialBox
        '
        Me.T17MaterialBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T17MaterialBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.T17MaterialBox.FormattingEnabled = True
        Me.T17MaterialBox.Items.AddRange(New Object() {"金钢轮", "抛光轮", "树脂轮"})
        Me.T17MaterialBox.Location = New System.Drawing.Point(67, 223)
        Me.T17MaterialBox.MyMaterial = EmeryMaterial.金钢轮
        Me.T17MaterialBox.Name = "T17MaterialBox"
        Me.T17MaterialBox.Size = New System.Drawing.Size(84, 20)
        Me.T17MaterialBox.TabIndex = 21
        '
        'T18MaterialBox
        '
        Me.T18MaterialBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T18MaterialBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.T18MaterialBox.FormattingEnabled = True
        Me.T18MaterialBox.Items.AddRange(New Object() {"金钢轮", "抛光轮", "树脂轮"})
        Me.T18MaterialBox.Location = New System.Drawing.Point(67, 254)
        Me.T18MaterialBox.MyMaterial = EmeryMaterial.金钢轮
        Me.T18MaterialBox.Name = "T18MaterialBox"
        Me.T18MaterialBox.Size = New System.Drawing.Size(84, 20)
        Me.T18MaterialBox.TabIndex = 22
        '
        'T19MaterialBox
        '
        Me.T19MaterialBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T19MaterialBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.T19MaterialBox.FormattingEnabled = True
        Me.T19MaterialBox.Items.AddRange(New Object() {"金钢轮", "抛光轮", "树脂轮"})
        Me.T19MaterialBox.Location = New System.Drawing.Point(67, 285)
        Me.T19MaterialBox.MyMaterial = EmeryMaterial.金钢轮
        Me.T19MaterialBox.Name = "T19MaterialBox"
        Me.T19MaterialBox.Size = New System.Drawing.Size(84, 20)
        Me.T19MaterialBox.TabIndex = 23
        '
        'T20MaterialBox
        '
        Me.T20MaterialBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T20MaterialBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.T20MaterialBox.FormattingEnabled = True
        Me.T20MaterialBox.Items.AddRange(New Object() {"金钢轮", "抛光轮", "树脂轮"})
        Me.T20MaterialBox.Location = New System.Drawing.Point(67, 316)
        Me.T20MaterialBox.MyMaterial = EmeryMaterial.金钢轮
        Me.T20MaterialBox.Name = "T20MaterialBox"
        Me.T20MaterialBox.Size = New System.Drawing.Size(84, 20)
        Me.T20MaterialBox.TabIndex = 24
        '
        'T11Diameter
        '
        Me.T11Diameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T11Diameter.EndValue = 200.0R
        Me.T11Diameter.FormattingEnabled = True
        Me.T11Diameter.ItemList = CType(resources.GetObject("T11Diameter.ItemList"), System.Collections.ArrayList)
        Me.T11Diameter.Items.AddRange(New Object() {100, 110, 120, 130, 140, 150, 160, 170, 180, 190, 200})
        Me.T11Diameter.LessZero = False
        Me.T11Diameter.Location = New System.Drawing.Point(159, 37)
    End Sub

End Class
