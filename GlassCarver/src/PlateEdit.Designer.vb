<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PlateEdit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PlateEdit))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.LengthStr = New System.Windows.Forms.Label()
        Me.WidthStr = New System.Windows.Forms.Label()
        Me.LengthBox = New GlassCarver.DoubleBox()
        Me.WidthBox = New GlassCarver.DoubleBox()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(65, 89)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(188, 42)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(88, 36)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "确定"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel_Button.Location = New System.Drawing.Point(97, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(88, 36)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "取消"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.LengthStr, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.WidthStr, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LengthBox, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.WidthBox, 1, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(241, 62)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'LengthStr
        '
        Me.LengthStr.AutoSize = True
        Me.LengthStr.Location = New System.Drawing.Point(3, 0)
        Me.LengthStr.Name = "LengthStr"
        Me.LengthStr.Size = New System.Drawing.Size(41, 12)
        Me.LengthStr.TabIndex = 0
        Me.LengthStr.Text = "Length"
        '
        'WidthStr
        '
        Me.WidthStr.AutoSize = True
        Me.WidthStr.Location = New System.Drawing.Point(3, 31)
        Me.WidthStr.Name = "WidthStr"
        Me.WidthStr.Size = New System.Drawing.Size(35, 12)
        Me.WidthStr.TabIndex = 1
        Me.WidthStr.Text = "Width"
        '
        'LengthBox
        '
        Me.LengthBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LengthBox.EndValue = 1500.0R
        Me.LengthBox.FormattingEnabled = True
        Me.LengthBox.ItemList = CType(resources.GetObject("LengthBox.ItemList"), System.Collections.ArrayList)
        Me.LengthBox.Items.AddRange(New Object() {100, 150, 200, 250, 300, 350, 400, 450, 500, 550, 600, 650, 700, 750, 800, 850, 900, 950, 1000, 1050, 1100, 1150, 1200, 1250, 1300, 1350, 1400, 1450, 1500})
        Me.LengthBox.LessZero = False
        Me.LengthBox.Location = New System.Drawing.Point(103, 3)
        Me.LengthBox.MyValue = 500.0R
        Me.LengthBox.Name = "LengthBox"
        Me.LengthBox.Size = New System.Drawing.Size(135, 20)
        Me.LengthBox.StartValue = 100.0R
        Me.LengthBox.StepValue = 50.0R
        Me.LengthBox.TabIndex = 2
        Me.LengthBox.Text = "500 mm"
        Me.LengthBox.Unit = "mm"
        Me.LengthBox.XsWs = CType(3, Short)
        '
        'WidthBox
        '
        Me.WidthBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WidthBox.EndValue = 1500.0R
        Me.WidthBox.FormattingEnabled = True
        Me.WidthBox.ItemList = CType(resources.GetObject("WidthBox.ItemList"), System.Collections.ArrayList)
        Me.WidthBox.Items.AddRange(New Object() {100, 150, 200, 250, 300, 350, 400, 450, 500, 550, 600, 650, 700, 750, 800, 850, 900, 950, 1000, 1050, 1100, 1150, 1200, 1250, 1300, 1350, 1400, 1450, 1500})
        Me.WidthBox.LessZero = False
        Me.WidthBox.Location = New System.Drawing.Point(103, 34)
        Me.WidthBox.MyValue = 500.0R
        Me.WidthBox.Name = "WidthBox"
        Me.WidthBox.Size = New System.Drawing.Size(135, 20)
        Me.WidthBox.StartValue = 100.0R
        Me.WidthBox.StepValue = 50.0R
        Me.WidthBox.TabIndex = 3
        Me.WidthBox.Text = "500 mm"
        Me.WidthBox.Unit = "mm"
        Me.WidthBox.XsWs = CType(3, Short)
        '
        'PlateEdit
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(265, 142)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PlateEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "PlateEdit"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LengthStr As System.Windows.Forms.Label
    Friend WithEvents WidthStr As System.Windows.Forms.Label
    Friend WithEvents LengthBox As GlassCarver.DoubleBox
    Friend WithEvents WidthBox As GlassCarver.DoubleBox

End Class
