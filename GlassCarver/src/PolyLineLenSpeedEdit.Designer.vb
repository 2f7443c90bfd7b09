<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PolyLineLenSpeedEdit
    Inherits System.Windows.Forms.Form

    'Form 覆写 Dispose 以清理组件列表。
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

    '注意 : 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PolyLineLenSpeedEdit))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.DrawBox = New System.Windows.Forms.PictureBox
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.LineNum = New System.Windows.Forms.NumericUpDown
        Me.LineNumStr = New System.Windows.Forms.Label
        Me.EditBox = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.LengthStr = New System.Windows.Forms.Label
        Me.SpeedStr = New System.Windows.Forms.Label
        Me.Length = New GlassCarver.DoubleBox
        Me.Speed = New GlassCarver.DoubleBox
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DrawBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.LineNum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.EditBox.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(319, 196)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(186, 40)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(87, 34)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "确定"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel_Button.Location = New System.Drawing.Point(96, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(87, 34)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "取消"
        '
        'DrawBox
        '
        Me.DrawBox.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.DrawBox.Location = New System.Drawing.Point(12, 12)
        Me.DrawBox.Name = "DrawBox"
        Me.DrawBox.Size = New System.Drawing.Size(301, 224)
        Me.DrawBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.DrawBox.TabIndex = 1
        Me.DrawBox.TabStop = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.EditBox, 0, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(322, 15)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(183, 116)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.LineNum, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.LineNumStr, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(177, 29)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'LineNum
        '
        Me.LineNum.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LineNum.Location = New System.Drawing.Point(83, 3)
        Me.LineNum.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.LineNum.Name = "LineNum"
        Me.LineNum.Size = New System.Drawing.Size(91, 21)
        Me.LineNum.TabIndex = 0
        Me.LineNum.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'LineNumStr
        '
        Me.LineNumStr.AutoSize = True
        Me.LineNumStr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LineNumStr.Location = New System.Drawing.Point(3, 0)
        Me.LineNumStr.Name = "LineNumStr"
        Me.LineNumStr.Size = New System.Drawing.Size(74, 29)
        Me.LineNumStr.TabIndex = 1
        Me.LineNumStr.Text = "LineNum"
        Me.LineNumStr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EditBox
        '
        Me.EditBox.Controls.Add(Me.TableLayoutPanel4)
        Me.EditBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EditBox.Location = New System.Drawing.Point(3, 38)
        Me.EditBox.Name = "EditBox"
        Me.EditBox.Size = New System.Drawing.Size(177, 75)
        Me.EditBox.TabIndex = 1
        Me.EditBox.TabStop = False
        Me.EditBox.Text = "Edit"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.LengthStr, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.SpeedStr, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Length, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Speed, 1, 1)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(171, 55)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'LengthStr
        '
        Me.LengthStr.AutoSize = True
        Me.LengthStr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LengthStr.Location = New System.Drawing.Point(3, 0)
        Me.LengthStr.Name = "LengthStr"
        Me.LengthStr.Size = New System.Drawing.Size(74, 27)
        Me.LengthStr.TabIndex = 0
        Me.LengthStr.Text = "Length"
        Me.LengthStr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SpeedStr
        '
        Me.SpeedStr.AutoSize = True
        Me.SpeedStr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SpeedStr.Location = New System.Drawing.Point(3, 27)
        Me.SpeedStr.Name = "SpeedStr"
        Me.SpeedStr.Size = New System.Drawing.Size(74, 28)
        Me.SpeedStr.TabIndex = 1
        Me.SpeedStr.Text = "Speed"
        Me.SpeedStr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Length
        '
        Me.Length.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Length.EndValue = 20
        Me.Length.FormattingEnabled = True
        Me.Length.ItemList = CType(resources.GetObject("Length.ItemList"), System.Collections.ArrayList)
        Me.Length.Items.AddRange(New Object() {2, 2.5, 3, 3.5, 4, 4.5, 5, 5.5, 6, 6.5, 7, 7.5, 8, 8.5, 9, 9.5, 10, 10.5, 11, 11.5, 12, 12.5, 13, 13.5, 14, 14.5, 15, 15.5, 16, 16.5, 17, 17.5, 18, 18.5, 19, 19.5, 20})
        Me.Length.LessZero = True
        Me.Length.Location = New System.Drawing.Point(83, 3)
        Me.Length.MyValue = 0
        Me.Length.Name = "Length"
        Me.Length.Size = New System.Drawing.Size(85, 20)
        Me.Length.StartValue = 2
        Me.Length.StepValue = 0.5
        Me.Length.TabIndex = 2
        Me.Length.Text = "0 mm"
        Me.Length.Unit = "mm"
        Me.Length.XsWs = CType(3, Short)
        '
        'Speed
        '
        Me.Speed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Speed.EndValue = 5000
        Me.Speed.FormattingEnabled = True
        Me.Speed.ItemList = CType(resources.GetObject("Speed.ItemList"), System.Collections.ArrayList)
        Me.Speed.Items.AddRange(New Object() {500, 1000, 1500, 2000, 2500, 3000, 3500, 4000, 4500, 5000})
        Me.Speed.LessZero = True
        Me.Speed.Location = New System.Drawing.Point(83, 30)
        Me.Speed.MyValue = 0
        Me.Speed.Name = "Speed"
        Me.Speed.Size = New System.Drawing.Size(85, 20)
        Me.Speed.StartValue = 500
        Me.Speed.StepValue = 500
        Me.Speed.TabIndex = 3
        Me.Speed.Text = "0 mm/min"
        Me.Speed.Unit = "mm/min"
        Me.Speed.XsWs = CType(3, Short)
        '
        'PolyLineLenSpeedEdit
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(517, 247)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.DrawBox)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PolyLineLenSpeedEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "PolyLineLenSpeedEdit"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.DrawBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.LineNum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.EditBox.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents DrawBox As System.Windows.Forms.PictureBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LineNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents LineNumStr As System.Windows.Forms.Label
    Friend WithEvents EditBox As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LengthStr As System.Windows.Forms.Label
    Friend WithEvents SpeedStr As System.Windows.Forms.Label
    Friend WithEvents Length As GlassCarver.DoubleBox
    Friend WithEvents Speed As GlassCarver.DoubleBox

End Class
