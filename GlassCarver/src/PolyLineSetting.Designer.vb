<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PolyLineSetting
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.SetClosed = New System.Windows.Forms.RadioButton()
        Me.SetMarker = New System.Windows.Forms.RadioButton()
        Me.SetKerf = New System.Windows.Forms.RadioButton()
        Me.KerfBox = New System.Windows.Forms.GroupBox()
        Me.Reverse = New System.Windows.Forms.CheckBox()
        Me.KerfLeft = New System.Windows.Forms.RadioButton()
        Me.KerfRight = New System.Windows.Forms.RadioButton()
        Me.KerfOff = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KerfBox.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(199, 226)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(160, 38)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(74, 32)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "确定"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel_Button.Location = New System.Drawing.Point(83, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(74, 32)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "取消"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(200, 200)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'SetClosed
        '
        Me.SetClosed.AutoSize = True
        Me.SetClosed.Checked = True
        Me.SetClosed.Location = New System.Drawing.Point(228, 12)
        Me.SetClosed.Name = "SetClosed"
        Me.SetClosed.Size = New System.Drawing.Size(71, 16)
        Me.SetClosed.TabIndex = 2
        Me.SetClosed.TabStop = True
        Me.SetClosed.Text = "设为闭合"
        Me.SetClosed.UseVisualStyleBackColor = True
        '
        'SetMarker
        '
        Me.SetMarker.AutoSize = True
        Me.SetMarker.Location = New System.Drawing.Point(228, 34)
        Me.SetMarker.Name = "SetMarker"
        Me.SetMarker.Size = New System.Drawing.Size(71, 16)
        Me.SetMarker.TabIndex = 3
        Me.SetMarker.Text = "设为标记"
        Me.SetMarker.UseVisualStyleBackColor = True
        '
        'SetKerf
        '
        Me.SetKerf.AutoSize = True
        Me.SetKerf.Location = New System.Drawing.Point(228, 56)
        Me.SetKerf.Name = "SetKerf"
        Me.SetKerf.Size = New System.Drawing.Size(71, 16)
        Me.SetKerf.TabIndex = 4
        Me.SetKerf.Text = "设为切缝"
        Me.SetKerf.UseVisualStyleBackColor = True
        '
        'KerfBox
        '
        Me.KerfBox.Controls.Add(Me.Reverse)
        Me.KerfBox.Controls.Add(Me.KerfLeft)
        Me.KerfBox.Controls.Add(Me.KerfRight)
        Me.KerfBox.Controls.Add(Me.KerfOff)
        Me.KerfBox.Location = New System.Drawing.Point(228, 80)
        Me.KerfBox.Name = "KerfBox"
        Me.KerfBox.Size = New System.Drawing.Size(131, 132)
        Me.KerfBox.TabIndex = 5
        Me.KerfBox.TabStop = False
        Me.KerfBox.Text = "切缝"
        '
        'Reverse
        '
        Me.Reverse.AutoSize = True
        Me.Reverse.Location = New System.Drawing.Point(12, 22)
        Me.Reverse.Name = "Reverse"
        Me.Reverse.Size = New System.Drawing.Size(48, 16)
        Me.Reverse.TabIndex = 0
        Me.Reverse.Text = "反向"
        Me.Reverse.UseVisualStyleBackColor = True
        '
        'KerfLeft
        '
        Me.KerfLeft.AutoSize = True
        Me.KerfLeft.Location = New System.Drawing.Point(12, 50)
        Me.KerfLeft.Name = "KerfLeft"
        Me.KerfLeft.Size = New System.Drawing.Size(59, 16)
        Me.KerfLeft.TabIndex = 1
        Me.KerfLeft.Text = "左切缝"
        Me.KerfLeft.UseVisualStyleBackColor = True
        '
        'KerfRight
        '
        Me.KerfRight.AutoSize = True
        Me.KerfRight.Location = New System.Drawing.Point(12, 74)
        Me.KerfRight.Name = "KerfRight"
        Me.KerfRight.Size = New System.Drawing.Size(59, 16)
        Me.KerfRight.TabIndex = 2
        Me.KerfRight.Text = "右切缝"
        Me.KerfRight.UseVisualStyleBackColor = True
        '
        'KerfOff
        '
        Me.KerfOff.AutoSize = True
        Me.KerfOff.Checked = True
        Me.KerfOff.Location = New System.Drawing.Point(12, 98)
        Me.KerfOff.Name = "KerfOff"
        Me.KerfOff.Size = New System.Drawing.Size(59, 16)
        Me.KerfOff.TabIndex = 3
        Me.KerfOff.TabStop = True
        Me.KerfOff.Text = "无切缝"
        Me.KerfOff.UseVisualStyleBackColor = True
        '
        'PolyLineSetting
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(371, 275)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.SetClosed)
        Me.Controls.Add(Me.SetMarker)
        Me.Controls.Add(Me.SetKerf)
        Me.Controls.Add(Me.KerfBox)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PolyLineSetting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "线段设置"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KerfBox.ResumeLayout(False)
        Me.KerfBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents SetClosed As System.Windows.Forms.RadioButton
    Friend WithEvents SetMarker As System.Windows.Forms.RadioButton
    Friend WithEvents SetKerf As System.Windows.Forms.RadioButton
    Friend WithEvents KerfBox As System.Windows.Forms.GroupBox
    Friend WithEvents Reverse As System.Windows.Forms.CheckBox
    Friend WithEvents KerfLeft As System.Windows.Forms.RadioButton
    Friend WithEvents KerfRight As System.Windows.Forms.RadioButton
    Friend WithEvents KerfOff As System.Windows.Forms.RadioButton

End Class
