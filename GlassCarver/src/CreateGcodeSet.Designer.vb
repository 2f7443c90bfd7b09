<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CreateGcodeSet
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CreateGcodeSet))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.ZeroDownSpeedStr = New System.Windows.Forms.Label
        Me.OffsetDistanceStr = New System.Windows.Forms.Label
        Me.ZeroDownSpeed = New GlassCarver.DoubleBox
        Me.OffsetDistance = New GlassCarver.DoubleBox
        Me.TableLayoutPanel1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(99, 82)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(201, 41)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(94, 35)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "确定"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel_Button.Location = New System.Drawing.Point(103, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(95, 35)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "取消"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.ZeroDownSpeedStr, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.OffsetDistanceStr, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ZeroDownSpeed, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.OffsetDistance, 1, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(288, 57)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'ZeroDownSpeedStr
        '
        Me.ZeroDownSpeedStr.AutoSize = True
        Me.ZeroDownSpeedStr.Location = New System.Drawing.Point(3, 0)
        Me.ZeroDownSpeedStr.Name = "ZeroDownSpeedStr"
        Me.ZeroDownSpeedStr.Size = New System.Drawing.Size(83, 12)
        Me.ZeroDownSpeedStr.TabIndex = 0
        Me.ZeroDownSpeedStr.Text = "ZeroDownSpeed"
        '
        'OffsetDistanceStr
        '
        Me.OffsetDistanceStr.AutoSize = True
        Me.OffsetDistanceStr.Location = New System.Drawing.Point(3, 28)
        Me.OffsetDistanceStr.Name = "OffsetDistanceStr"
        Me.OffsetDistanceStr.Size = New System.Drawing.Size(59, 12)
        Me.OffsetDistanceStr.TabIndex = 1
        Me.OffsetDistanceStr.Text = "OffsetDis"
        '
        'ZeroDownSpeed
        '
        Me.ZeroDownSpeed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ZeroDownSpeed.EndValue = 10
        Me.ZeroDownSpeed.FormattingEnabled = True
        Me.ZeroDownSpeed.ItemList = CType(resources.GetObject("ZeroDownSpeed.ItemList"), System.Collections.ArrayList)
        Me.ZeroDownSpeed.Items.AddRange(New Object() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10})
        Me.ZeroDownSpeed.LessZero = True
        Me.ZeroDownSpeed.Location = New System.Drawing.Point(153, 3)
        Me.ZeroDownSpeed.MyValue = 3
        Me.ZeroDownSpeed.Name = "ZeroDownSpeed"
        Me.ZeroDownSpeed.Size = New System.Drawing.Size(132, 20)
        Me.ZeroDownSpeed.StartValue = 1
        Me.ZeroDownSpeed.StepValue = 1
        Me.ZeroDownSpeed.TabIndex = 2
        Me.ZeroDownSpeed.Text = "3 dm/min"
        Me.ZeroDownSpeed.Unit = "dm/min"
        Me.ZeroDownSpeed.XsWs = 3
        '
        'OffsetDistance
        '
        Me.OffsetDistance.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OffsetDistance.EndValue = 5
        Me.OffsetDistance.FormattingEnabled = True
        Me.OffsetDistance.ItemList = CType(resources.GetObject("OffsetDistance.ItemList"), System.Collections.ArrayList)
        Me.OffsetDistance.Items.AddRange(New Object() {-5, -4.5, -4, -3.5, -3, -2.5, -2, -1.5, -1, -0.5, 0, 0.5, 1, 1.5, 2, 2.5, 3, 3.5, 4, 4.5, 5})
        Me.OffsetDistance.LessZero = True
        Me.OffsetDistance.Location = New System.Drawing.Point(153, 31)
        Me.OffsetDistance.MyValue = 0
        Me.OffsetDistance.Name = "OffsetDistance"
        Me.OffsetDistance.Size = New System.Drawing.Size(132, 20)
        Me.OffsetDistance.StartValue = -5
        Me.OffsetDistance.StepValue = 0.5
        Me.OffsetDistance.TabIndex = 3
        Me.OffsetDistance.Text = "0 mm"
        Me.OffsetDistance.Unit = "mm"
        Me.OffsetDistance.XsWs = 3
        '
        'CreateGcodeSet
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(312, 134)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CreateGcodeSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "CreateGcodeSet"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ZeroDownSpeedStr As System.Windows.Forms.Label
    Friend WithEvents OffsetDistanceStr As System.Windows.Forms.Label
    Friend WithEvents ZeroDownSpeed As GlassCarver.DoubleBox
    Friend WithEvents OffsetDistance As GlassCarver.DoubleBox
End Class
