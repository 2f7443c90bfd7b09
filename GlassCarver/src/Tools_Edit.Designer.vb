<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Tools_Edit
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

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

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Apply As System.Windows.Forms.Button
    Friend WithEvents TSel As System.Windows.Forms.TabControl
    Friend WithEvents T1_10 As System.Windows.Forms.TabPage
    Friend WithEvents T11_20 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents EmeryNoStr As System.Windows.Forms.Label
    Friend WithEvents MaterialStr As System.Windows.Forms.Label
    Friend WithEvents DiameterStr As System.Windows.Forms.Label
    Friend WithEvents WidthStr As System.Windows.Forms.Label
    Friend WithEvents SelectEmeryCutter As System.Windows.Forms.Label
    Friend WithEvents T1Str As System.Windows.Forms.Label
    Friend WithEvents T2Str As System.Windows.Forms.Label
    Friend WithEvents T3Str As System.Windows.Forms.Label
    Friend WithEvents T4Str As System.Windows.Forms.Label
    Friend WithEvents T5Str As System.Windows.Forms.Label
    Friend WithEvents T6Str As System.Windows.Forms.Label
    Friend WithEvents T7Str As System.Windows.Forms.Label
    Friend WithEvents T8Str As System.Windows.Forms.Label
    Friend WithEvents T9Str As System.Windows.Forms.Label
    Friend WithEvents T10Str As System.Windows.Forms.Label
    Friend WithEvents T1MaterialBox As GlassCarver.MaterialBox
    Friend WithEvents T2MaterialBox As GlassCarver.MaterialBox
    Friend WithEvents T3MaterialBox As GlassCarver.MaterialBox
    Friend WithEvents T4MaterialBox As GlassCarver.MaterialBox
    Friend WithEvents T5MaterialBox As GlassCarver.MaterialBox
    Friend WithEvents T6MaterialBox As GlassCarver.MaterialBox
    Friend WithEvents T7MaterialBox As GlassCarver.MaterialBox
    Friend WithEvents T8MaterialBox As GlassCarver.MaterialBox
    Friend WithEvents T9MaterialBox As GlassCarver.MaterialBox
    Friend WithEvents T10MaterialBox As GlassCarver.MaterialBox
    Friend WithEvents T1Diameter As GlassCarver.DoubleBox
    Friend WithEvents T2Diameter As GlassCarver.DoubleBox
    Friend WithEvents T3Diameter As GlassCarver.DoubleBox
    Friend WithEvents T4Diameter As GlassCarver.DoubleBox
    Friend WithEvents T5Diameter As GlassCarver.DoubleBox
    Friend WithEvents T6Diameter As GlassCarver.DoubleBox
    Friend WithEvents T7Diameter As GlassCarver.DoubleBox
    Friend WithEvents T8Diameter As GlassCarver.DoubleBox
    Friend WithEvents T9Diameter As GlassCarver.DoubleBox
    Friend WithEvents T10Diameter As GlassCarver.DoubleBox
    Friend WithEvents T1Width As GlassCarver.DoubleBox
    Friend WithEvents T2Width As GlassCarver.DoubleBox
    Friend WithEvents T3Width As GlassCarver.DoubleBox
    Friend WithEvents T4Width As GlassCarver.DoubleBox
    Friend WithEvents T5Width As GlassCarver.DoubleBox
    Friend WithEvents T6Width As GlassCarver.DoubleBox
    Friend WithEvents T7Width As GlassCarver.DoubleBox
    Friend WithEvents T8Width As GlassCarver.DoubleBox
    Friend WithEvents T9Width As GlassCarver.DoubleBox
    Friend WithEvents T10Width As GlassCarver.DoubleBox
    Friend WithEvents T1Sel As System.Windows.Forms.Button
    Friend WithEvents T2Sel As System.Windows.Forms.Button
    Friend WithEvents T3Sel As System.Windows.Forms.Button
    Friend WithEvents T4Sel As System.Windows.Forms.Button
    Friend WithEvents T5Sel As System.Windows.Forms.Button
    Friend WithEvents T6Sel As System.Windows.Forms.Button
    Friend WithEvents T7Sel As System.Windows.Forms.Button
    Friend WithEvents T8Sel As System.Windows.Forms.Button
    Friend WithEvents T9Sel As System.Windows.Forms.Button
    Friend WithEvents T10Sel As System.Windows.Forms.Button
    Friend WithEvents OffsetStr As System.Windows.Forms.Label
    Friend WithEvents T10Offset As GlassCarver.DoubleBox
    Friend WithEvents T9Offset As GlassCarver.DoubleBox
    Friend WithEvents T8Offset As GlassCarver.DoubleBox
    Friend WithEvents T7Offset As GlassCarver.DoubleBox
    Friend WithEvents T6Offset As GlassCarver.DoubleBox
    Friend WithEvents T5Offset As GlassCarver.DoubleBox
    Friend WithEvents T4Offset As GlassCarver.DoubleBox
    Friend WithEvents T3Offset As GlassCarver.DoubleBox
    Friend WithEvents T2Offset As GlassCarver.DoubleBox
    Friend WithEvents T1Offset As GlassCarver.DoubleBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents T20Offset As GlassCarver.DoubleBox
    Friend WithEvents T19Offset As GlassCarver.DoubleBox
    Friend WithEvents T18Offset As GlassCarver.DoubleBox
    Friend WithEvents T17Offset As GlassCarver.DoubleBox
    Friend WithEvents T16Offset As GlassCarver.DoubleBox
    Friend WithEvents T15Offset As GlassCarver.DoubleBox
    Friend WithEvents T14Offset As GlassCarver.DoubleBox
    Friend WithEvents T13Offset As GlassCarver.DoubleBox
    Friend WithEvents T12Offset As GlassCarver.DoubleBox
    Friend WithEvents EmeryNoStr1 As System.Windows.Forms.Label
    Friend WithEvents MaterialStr1 As System.Windows.Forms.Label
    Friend WithEvents DiameterStr1 As System.Windows.Forms.Label
    Friend WithEvents WidthStr1 As System.Windows.Forms.Label
    Friend WithEvents SelectEmeryCutter1 As System.Windows.Forms.Label
    Friend WithEvents T11Str As System.Windows.Forms.Label
    Friend WithEvents T12Str As System.Windows.Forms.Label
    Friend WithEvents T13Str As System.Windows.Forms.Label
    Friend WithEvents T14Str As System.Windows.Forms.Label
    Friend WithEvents T15Str As System.Windows.Forms.Label
    Friend WithEvents T16Str As System.Windows.Forms.Label
    Friend WithEvents T17Str As System.Windows.Forms.Label
    Friend WithEvents T18Str As System.Windows.Forms.Label
    Friend WithEvents T19Str As System.Windows.Forms.Label
    Friend WithEvents T20Str As System.Windows.Forms.Label
    Friend WithEvents T11MaterialBox As GlassCarver.MaterialBox
    Friend WithEvents T12MaterialBox As GlassCarver.MaterialBox
    Friend WithEvents T13MaterialBox As GlassCarver.MaterialBox
    Friend WithEvents T14MaterialBox As GlassCarver.MaterialBox
    Friend WithEvents T15MaterialBox As GlassCarver.MaterialBox
    Friend WithEvents T16MaterialBox As GlassCarver.MaterialBox
    Friend WithEvents T17MaterialBox As GlassCarver.MaterialBox
    Friend WithEvents T18MaterialBox As GlassCarver.MaterialBox
    Friend WithEvents T19MaterialBox As GlassCarver.MaterialBox
    Friend WithEvents T20MaterialBox As GlassCarver.MaterialBox
    Friend WithEvents T11Diameter As GlassCarver.DoubleBox
    Friend WithEvents T12Diameter As GlassCarver.DoubleBox
    Friend WithEvents T13Diameter As GlassCarver.DoubleBox
    Friend WithEvents T14Diameter As GlassCarver.DoubleBox
    Friend WithEvents T15Diameter As GlassCarver.DoubleBox
    Friend WithEvents T16Diameter As GlassCarver.DoubleBox
    Friend WithEvents T17Diameter As GlassCarver.DoubleBox
    Friend WithEvents T18Diameter As GlassCarver.DoubleBox
    Friend WithEvents T19Diameter As GlassCarver.DoubleBox
    Friend WithEvents T20Diameter As GlassCarver.DoubleBox
    Friend WithEvents T11Width As GlassCarver.DoubleBox
    Friend WithEvents T12Width As GlassCarver.DoubleBox
    Friend WithEvents T13Width As GlassCarver.DoubleBox
    Friend WithEvents T14Width As GlassCarver.DoubleBox
    Friend WithEvents T15Width As GlassCarver.DoubleBox
    Friend WithEvents T16Width As GlassCarver.DoubleBox
    Friend WithEvents T17Width As GlassCarver.DoubleBox
    Friend WithEvents T18Width As GlassCarver.DoubleBox
    Friend WithEvents T19Width As GlassCarver.DoubleBox
    Friend WithEvents T20Width As GlassCarver.DoubleBox
    Friend WithEvents T11Sel As System.Windows.Forms.Button
    Friend WithEvents T12Sel As System.Windows.Forms.Button
    Friend WithEvents T13Sel As System.Windows.Forms.Button
    Friend WithEvents T14Sel As System.Windows.Forms.Button
    Friend WithEvents T15Sel As System.Windows.Forms.Button
    Friend WithEvents T16Sel As System.Windows.Forms.Button
    Friend WithEvents T17Sel As System.Windows.Forms.Button
    Friend WithEvents T18Sel As System.Windows.Forms.Button
    Friend WithEvents T19Sel As System.Windows.Forms.Button
    Friend WithEvents T20Sel As System.Windows.Forms.Button
    Friend WithEvents OffsetStr1 As System.Windows.Forms.Label
    Friend WithEvents T11Offset As GlassCarver.DoubleBox

End Class
