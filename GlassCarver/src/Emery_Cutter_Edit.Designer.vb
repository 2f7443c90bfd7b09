<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Emery_Cutter_Edit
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
        Me.EmerycutterList1 = New GlassCarver.EmerycutterList()
        Me.EmeryCutterFiles1 = New GlassCarver.EmeryCutterFiles()
        Me.EditBox = New System.Windows.Forms.GroupBox()
        Me.EcNameStr = New System.Windows.Forms.Label()
        Me.EcName = New System.Windows.Forms.TextBox()
        Me.TypeStr = New System.Windows.Forms.Label()
        Me.EmeryCutterTypeBox1 = New GlassCarver.EmeryCutterTypeBox()
        Me.DiameterStr = New System.Windows.Forms.Label()
        Me.DiameterBox = New GlassCarver.DoubleBox()
        Me.WidthStr = New System.Windows.Forms.Label()
        Me.WidthBox = New GlassCarver.DoubleBox()
        Me.LowWidthStr = New System.Windows.Forms.Label()
        Me.LowWidthBox = New GlassCarver.DoubleBox()
        Me.NormalDeepStr = New System.Windows.Forms.Label()
        Me.NormalDeepBox = New GlassCarver.DoubleBox()
        Me.NoteStr = New System.Windows.Forms.Label()
        Me.NoteBox = New System.Windows.Forms.TextBox()
        Me.AddEc = New System.Windows.Forms.Button()
        Me.ModifyEc = New System.Windows.Forms.Button()
        Me.DeleteEc = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.EditBox.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(392, 388)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(160, 36)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'OK_Button
        '
        Me.OK_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(74, 30)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "确定"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel_Button.Location = New System.Drawing.Point(83, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(74, 30)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "取消"
        '
        'EmerycutterList1
        '
        Me.EmerycutterList1.Location = New System.Drawing.Point(12, 40)
        Me.EmerycutterList1.Name = "EmerycutterList1"
        Me.EmerycutterList1.Size = New System.Drawing.Size(540, 220)
        Me.EmerycutterList1.TabIndex = 1
        Me.EmerycutterList1.UseCompatibleStateImageBehavior = False
        '
        'EmeryCutterFiles1
        '
        Me.EmeryCutterFiles1.Location = New System.Drawing.Point(12, 12)
        Me.EmeryCutterFiles1.Name = "EmeryCutterFiles1"
        Me.EmeryCutterFiles1.Size = New System.Drawing.Size(200, 20)
        Me.EmeryCutterFiles1.TabIndex = 0
        '
        'EditBox
        '
        Me.EditBox.Controls.Add(Me.EcNameStr)
        Me.EditBox.Controls.Add(Me.EcName)
        Me.EditBox.Controls.Add(Me.TypeStr)
        Me.EditBox.Controls.Add(Me.EmeryCutterTypeBox1)
        Me.EditBox.Controls.Add(Me.DiameterStr)
        Me.EditBox.Controls.Add(Me.DiameterBox)
        Me.EditBox.Controls.Add(Me.WidthStr)
        Me.EditBox.Controls.Add(Me.WidthBox)
        Me.EditBox.Controls.Add(Me.LowWidthStr)
        Me.EditBox.Controls.Add(Me.LowWidthBox)
        Me.EditBox.Controls.Add(Me.NormalDeepStr)
        Me.EditBox.Controls.Add(Me.NormalDeepBox)
        Me.EditBox.Controls.Add(Me.NoteStr)
        Me.EditBox.Controls.Add(Me.NoteBox)
        Me.EditBox.Controls.Add(Me.AddEc)
        Me.EditBox.Controls.Add(Me.ModifyEc)
        Me.EditBox.Controls.Add(Me.DeleteEc)
        Me.EditBox.Location = New System.Drawing.Point(12, 266)
        Me.EditBox.Name = "EditBox"
        Me.EditBox.Size = New System.Drawing.Size(540, 112)
        Me.EditBox.TabIndex = 2
        Me.EditBox.TabStop = False
        '
        'EcNameStr
        '
        Me.EcNameStr.AutoSize = True
        Me.EcNameStr.Location = New System.Drawing.Point(8, 23)
        Me.EcNameStr.Name = "EcNameStr"
        Me.EcNameStr.Size = New System.Drawing.Size(29, 12)
        Me.EcNameStr.TabIndex = 0
        Me.EcNameStr.Text = "名称"
        '
        'EcName
        '
        Me.EcName.Location = New System.Drawing.Point(74, 20)
        Me.EcName.Name = "EcName"
        Me.EcName.Size = New System.Drawing.Size(100, 21)
        Me.EcName.TabIndex = 1
        '
        'TypeStr
        '
        Me.TypeStr.AutoSize = True
        Me.TypeStr.Location = New System.Drawing.Point(186, 23)
        Me.TypeStr.Name = "TypeStr"
        Me.TypeStr.Size = New System.Drawing.Size(29, 12)
        Me.TypeStr.TabIndex = 2
        Me.TypeStr.Text = "类型"
        '
        'EmeryCutterTypeBox1
        '
        Me.EmeryCutterTypeBox1.Location = New System.Drawing.Point(252, 20)
        Me.EmeryCutterTypeBox1.Name = "EmeryCutterTypeBox1"
        Me.EmeryCutterTypeBox1.Size = New System.Drawing.Size(100, 20)
        Me.EmeryCutterTypeBox1.TabIndex = 3
        '
        'DiameterStr
        '
        Me.DiameterStr.AutoSize = True
        Me.DiameterStr.Location = New System.Drawing.Point(364, 23)
        Me.DiameterStr.Name = "DiameterStr"
        Me.DiameterStr.Size = New System.Drawing.Size(29, 12)
        Me.DiameterStr.TabIndex = 4
        Me.DiameterStr.Text = "直径"
        '
        'DiameterBox
        '
        Me.DiameterBox.Location = New System.Drawing.Point(430, 20)
        Me.DiameterBox.Name = "DiameterBox"
        Me.DiameterBox.Size = New System.Drawing.Size(100, 20)
        Me.DiameterBox.TabIndex = 5
        '
        'WidthStr
        '
        Me.WidthStr.AutoSize = True
        Me.WidthStr.Location = New System.Drawing.Point(8, 51)
        Me.WidthStr.Name = "WidthStr"
        Me.WidthStr.Size = New System.Drawing.Size(29, 12)
        Me.WidthStr.TabIndex = 6
        Me.WidthStr.Text = "宽度"
        '
        'WidthBox
        '
        Me.WidthBox.Location = New System.Drawing.Point(74, 48)
        Me.WidthBox.Name = "WidthBox"
        Me.WidthBox.Size = New System.Drawing.Size(100, 20)
        Me.WidthBox.TabIndex = 7
        '
        'LowWidthStr
        '
        Me.LowWidthStr.AutoSize = True
        Me.LowWidthStr.Location = New System.Drawing.Point(186, 51)
        Me.LowWidthStr.Name = "LowWidthStr"
        Me.LowWidthStr.Size = New System.Drawing.Size(29, 12)
        Me.LowWidthStr.TabIndex = 8
        Me.LowWidthStr.Text = "底宽"
        '
        'LowWidthBox
        '
        Me.LowWidthBox.Location = New System.Drawing.Point(252, 48)
        Me.LowWidthBox.Name = "LowWidthBox"
        Me.LowWidthBox.Size = New System.Drawing.Size(100, 20)
        Me.LowWidthBox.TabIndex = 9
        '
        'NormalDeepStr
        '
        Me.NormalDeepStr.AutoSize = True
        Me.NormalDeepStr.Location = New System.Drawing.Point(364, 51)
        Me.NormalDeepStr.Name = "NormalDeepStr"
        Me.NormalDeepStr.Size = New System.Drawing.Size(29, 12)
        Me.NormalDeepStr.TabIndex = 10
        Me.NormalDeepStr.Text = "深度"
        '
        'NormalDeepBox
        '
        Me.NormalDeepBox.Location = New System.Drawing.Point(430, 48)
        Me.NormalDeepBox.Name = "NormalDeepBox"
        Me.NormalDeepBox.Size = New System.Drawing.Size(100, 20)
        Me.NormalDeepBox.TabIndex = 11
        '
        'NoteStr
        '
        Me.NoteStr.AutoSize = True
        Me.NoteStr.Location = New System.Drawing.Point(8, 79)
        Me.NoteStr.Name = "NoteStr"
        Me.NoteStr.Size = New System.Drawing.Size(29, 12)
        Me.NoteStr.TabIndex = 12
        Me.NoteStr.Text = "备注"
        '
        'NoteBox
        '
        Me.NoteBox.Location = New System.Drawing.Point(74, 76)
        Me.NoteBox.Name = "NoteBox"
        Me.NoteBox.Size = New System.Drawing.Size(278, 21)
        Me.NoteBox.TabIndex = 13
        '
        'AddEc
        '
        Me.AddEc.Location = New System.Drawing.Point(364, 74)
        Me.AddEc.Name = "AddEc"
        Me.AddEc.Size = New System.Drawing.Size(52, 25)
        Me.AddEc.TabIndex = 14
        Me.AddEc.Text = "添加"
        Me.AddEc.UseVisualStyleBackColor = True
        '
        'ModifyEc
        '
        Me.ModifyEc.Location = New System.Drawing.Point(422, 74)
        Me.ModifyEc.Name = "ModifyEc"
        Me.ModifyEc.Size = New System.Drawing.Size(52, 25)
        Me.ModifyEc.TabIndex = 15
        Me.ModifyEc.Text = "修改"
        Me.ModifyEc.UseVisualStyleBackColor = True
        '
        'DeleteEc
        '
        Me.DeleteEc.Location = New System.Drawing.Point(480, 74)
        Me.DeleteEc.Name = "DeleteEc"
        Me.DeleteEc.Size = New System.Drawing.Size(52, 25)
        Me.DeleteEc.TabIndex = 16
        Me.DeleteEc.Text = "删除"
        Me.DeleteEc.UseVisualStyleBackColor = True
        '
        'Emery_Cutter_Edit
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(564, 432)
        Me.Controls.Add(Me.EmeryCutterFiles1)
        Me.Controls.Add(Me.EmerycutterList1)
        Me.Controls.Add(Me.EditBox)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Emery_Cutter_Edit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Emery_Cutter_Edit"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.EditBox.ResumeLayout(False)
        Me.EditBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents EmerycutterList1 As GlassCarver.EmerycutterList
    Friend WithEvents EmeryCutterFiles1 As GlassCarver.EmeryCutterFiles
    Friend WithEvents EditBox As System.Windows.Forms.GroupBox
    Friend WithEvents EcNameStr As System.Windows.Forms.Label
    Friend WithEvents EcName As System.Windows.Forms.TextBox
    Friend WithEvents TypeStr As System.Windows.Forms.Label
    Friend WithEvents EmeryCutterTypeBox1 As GlassCarver.EmeryCutterTypeBox
    Friend WithEvents DiameterStr As System.Windows.Forms.Label
    Friend WithEvents DiameterBox As GlassCarver.DoubleBox
    Friend WithEvents WidthStr As System.Windows.Forms.Label
    Friend WithEvents WidthBox As GlassCarver.DoubleBox
    Friend WithEvents LowWidthStr As System.Windows.Forms.Label
    Friend WithEvents LowWidthBox As GlassCarver.DoubleBox
    Friend WithEvents NormalDeepStr As System.Windows.Forms.Label
    Friend WithEvents NormalDeepBox As GlassCarver.DoubleBox
    Friend WithEvents NoteStr As System.Windows.Forms.Label
    Friend WithEvents NoteBox As System.Windows.Forms.TextBox
    Friend WithEvents AddEc As System.Windows.Forms.Button
    Friend WithEvents ModifyEc As System.Windows.Forms.Button
    Friend WithEvents DeleteEc As System.Windows.Forms.Button

End Class
