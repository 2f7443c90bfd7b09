<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SpeedStepSet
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SpeedStepSet))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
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
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.LineStepStr = New System.Windows.Forms.Label
        Me.ArcStepStr = New System.Windows.Forms.Label
        Me.LineStep = New GlassCarver.DoubleBox
        Me.ArcStep = New GlassCarver.DoubleBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SpeedBox.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(91, 206)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 38)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(79, 32)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "确定"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel_Button.Location = New System.Drawing.Point(88, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(79, 32)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "取消"
        '
        'SpeedBox
        '
        Me.SpeedBox.Controls.Add(Me.TableLayoutPanel13)
        Me.SpeedBox.Location = New System.Drawing.Point(12, 11)
        Me.SpeedBox.Name = "SpeedBox"
        Me.SpeedBox.Size = New System.Drawing.Size(251, 126)
        Me.SpeedBox.TabIndex = 5
        Me.SpeedBox.TabStop = False
        Me.SpeedBox.Text = "Speed"
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.ColumnCount = 2
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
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
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(245, 106)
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
        Me.Speed.Location = New System.Drawing.Point(103, 3)
        Me.Speed.MyValue = 5000.0R
        Me.Speed.Name = "Speed"
        Me.Speed.Size = New System.Drawing.Size(139, 20)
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
        Me.LowSpeed.Location = New System.Drawing.Point(103, 29)
        Me.LowSpeed.MyValue = 1000.0R
        Me.LowSpeed.Name = "LowSpeed"
        Me.LowSpeed.Size = New System.Drawing.Size(139, 20)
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
        Me.UpSpeed.Location = New System.Drawing.Point(103, 55)
        Me.UpSpeed.MyValue = 5000.0R
        Me.UpSpeed.Name = "UpSpeed"
        Me.UpSpeed.Size = New System.Drawing.Size(139, 20)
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
        Me.SpaceSpeed.Location = New System.Drawing.Point(103, 81)
        Me.SpaceSpeed.MyValue = 10000.0R
        Me.SpaceSpeed.Name = "SpaceSpeed"
        Me.SpaceSpeed.Size = New System.Drawing.Size(139, 20)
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
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.LineStepStr, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ArcStepStr, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LineStep, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ArcStep, 1, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(15, 143)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(245, 52)
        Me.TableLayoutPanel2.TabIndex = 6
        '
        'LineStepStr
        '
        Me.LineStepStr.AutoSize = True
        Me.LineStepStr.Location = New System.Drawing.Point(3, 0)
        Me.LineStepStr.Name = "LineStepStr"
        Me.LineStepStr.Size = New System.Drawing.Size(53, 12)
        Me.LineStepStr.TabIndex = 0
        Me.LineStepStr.Text = "LineStep"
        '
        'ArcStepStr
        '
        Me.ArcStepStr.AutoSize = True
        Me.ArcStepStr.Location = New System.Drawing.Point(3, 26)
        Me.ArcStepStr.Name = "ArcStepStr"
        Me.ArcStepStr.Size = New System.Drawing.Size(47, 12)
        Me.ArcStepStr.TabIndex = 1
        Me.ArcStepStr.Text = "ArcStep"
        '
        'LineStep
        '
        Me.LineStep.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LineStep.EndValue = 30
        Me.LineStep.FormattingEnabled = True
        Me.LineStep.ItemList = CType(resources.GetObject("LineStep.ItemList"), System.Collections.ArrayList)
        Me.LineStep.Items.AddRange(New Object() {2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30})
        Me.LineStep.LessZero = True
        Me.LineStep.Location = New System.Drawing.Point(103, 3)
        Me.LineStep.MyValue = 20.0R
        Me.LineStep.Name = "LineStep"
        Me.LineStep.Size = New System.Drawing.Size(139, 20)
        Me.LineStep.StartValue = 2
        Me.LineStep.StepValue = 1
        Me.LineStep.TabIndex = 2
        Me.LineStep.Text = "20 mm"
        Me.LineStep.Unit = "mm"
        Me.LineStep.XsWs = 3
        '
        'ArcStep
        '
        Me.ArcStep.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ArcStep.EndValue = 30
        Me.ArcStep.FormattingEnabled = True
        Me.ArcStep.ItemList = CType(resources.GetObject("ArcStep.ItemList"), System.Collections.ArrayList)
        Me.ArcStep.Items.AddRange(New Object() {2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30})
        Me.ArcStep.LessZero = True
        Me.ArcStep.Location = New System.Drawing.Point(103, 29)
        Me.ArcStep.MyValue = 15.0R
        Me.ArcStep.Name = "ArcStep"
        Me.ArcStep.Size = New System.Drawing.Size(139, 20)
        Me.ArcStep.StartValue = 2
        Me.ArcStep.StepValue = 1
        Me.ArcStep.TabIndex = 3
        Me.ArcStep.Text = "15 mm"
        Me.ArcStep.Unit = "mm"
        Me.ArcStep.XsWs = 3
        '
        'SpeedStepSet
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(273, 255)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.SpeedBox)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SpeedStepSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SpeedStepSet"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.SpeedBox.ResumeLayout(False)
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel13.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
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
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LineStepStr As System.Windows.Forms.Label
    Friend WithEvents ArcStepStr As System.Windows.Forms.Label
    Friend WithEvents LineStep As GlassCarver.DoubleBox
    Friend WithEvents ArcStep As GlassCarver.DoubleBox
End Class
