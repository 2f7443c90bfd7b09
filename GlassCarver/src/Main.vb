' Declares the designer-managed half of a Windows Forms window: every menu, toolbar, status,
' layout and drawing control is a Friend WithEvents field, so handlers elsewhere in the class can
' bind with Handles clauses and code anywhere in the assembly can reach the controls. The control
' fields stay Nothing until the constructor's call to InitializeComponent returns. The last four
' private fields add three untyped ArrayList collections and one xPolyline reference for the rest
' of the class to share. Dispose releases the components container before the base form tears down
' its handle and child controls.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because the field is WithEvents, assigning a new MenuStrip to it moves any Handles-bound
    ''' handlers from the old instance to the new one; a control created through a local variable
    ''' gets no such wiring.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents LowerBar As System.Windows.Forms.StatusStrip
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Despite the menu-item name, this field and every other numbered ToolStripMenuItemN field are
    ''' separators, so casting them to ToolStripMenuItem fails.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CarverToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetLineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinkLinesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinkAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MousePos As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents PlateEdge As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmeryCuttersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetAllLinesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ContextMenuStrip shows only when it is assigned to a control's ContextMenuStrip property
    ''' or opened with Show.
    ''' </summary>
    Friend WithEvents RightMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PathReviserToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetSpeedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetClosedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetLeadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GcodeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReturnGcodeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' The Ax-prefixed type is a Windows Forms host wrapper for an ActiveX control, so the
    ''' underlying COM component must be registered on the machine for the form to be created.
    ''' </summary>
    Friend WithEvents DrawBox As AxMICRODRAWOCXLib.AxMicroDrawOcx
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GcodeBox As System.Windows.Forms.GroupBox
    Friend WithEvents MillingGcodeList As GlassCarver.GcodeList
    Friend WithEvents StartSimulate As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SimulateSpeedStr As System.Windows.Forms.Label
    ''' <summary>
    ''' A TrackBar keeps Value between Minimum and Maximum; setting it outside that range throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents SimulateSpeedBar As System.Windows.Forms.TrackBar
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CreateGcode As System.Windows.Forms.Button
    Friend WithEvents ReturnGcodeFromFile As System.Windows.Forms.Button
    Friend WithEvents SaveGcodeToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RedoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OpenTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveAsTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UndoTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents RedoTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EmeryCutterTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolSTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents SettingTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LinkAllTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SetLineTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents SetAllLinesTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CreateGcodeTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents ReturnGcodeTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents AboutTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents ProgressLabel As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' The same range rule applies here: Value must lie within Minimum and Maximum, which default
    ''' to 0 and 100, so a count must be scaled before it is assigned.
    ''' </summary>
    Friend WithEvents ProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CreateGcodeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExplainToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExplainAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PointDownToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelLength As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SetSpeedAndStepToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' An ArrayList stores Object, so each read needs a cast to the element type. A wrong element
    ''' is accepted when it is added and only fails at that cast.
    ''' </summary>
    Private _MyPolylines As New ArrayList
    Private _Balls As New ArrayList
    ''' <summary>
    ''' Unlike the collections around it, this field starts as Nothing, so any read before its first
    ''' assignment needs a Nothing check.
    ''' </summary>
    Private _MyPlate As xPolyline
    ''' <summary>
    ''' This list is created together with the form, so items can be added to it right away.
    ''' </summary>
    Private Deletes As New ArrayList

    ''' <summary>
    ''' Before this call every control field is Nothing, so any setup that touches controls belongs
    ''' after it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's Dispose run even if disposing the container
        ' throws, so the window handle and child controls are still released.
        Try
            ' disposing is False when the call comes from the finalizer, and other managed objects
            ' may already be finalized then, so they are left alone. The Nothing check covers a
            ' container that was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Passing disposing through lets the base class apply the same split between managed
            ' cleanup and finalizer-only cleanup.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
