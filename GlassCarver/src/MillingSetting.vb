' Declares a Windows Forms dialog with inputs for milling values, grouped into three tab pages
' with buttons for defaults, saving and reading. Each control is a WithEvents field, and the
' constructor builds the layout by calling InitializeComponent. The form also owns one xMillingSet
' instance, created when the form is constructed. Dispose releases the component container only on
' explicit disposal and always finishes with the base form's cleanup.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MillingSetting
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's Dispose run even if disposing the component
        ' container throws, so window handles are still released.
        Try
            ' When disposing is False, the call comes from the finalizer, and other managed
            ' objects must not be touched then. A form that never created a container leaves
            ' components as Nothing, so nothing is disposed here.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are declared WithEvents, methods in any part of this partial class can
    ''' subscribe to the controls' events with Handles clauses. Reassigning a field moves those
    ''' handlers to the new control.
    ''' </summary>
    Friend WithEvents Str1010 As System.Windows.Forms.Label
    Friend WithEvents Str3070 As System.Windows.Forms.Label
    Friend WithEvents SpaceHeightBox As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel15 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SpaceHeightStr As System.Windows.Forms.Label
    Friend WithEvents SpaceHeight As DoubleBox
    Friend WithEvents MillingDeepBox As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SingleDeepStr As System.Windows.Forms.Label
    Friend WithEvents MillingDeep As DoubleBox
    Friend WithEvents TableLayoutPanel12 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SelectToolByItem As System.Windows.Forms.Button
    Friend WithEvents Pic1090 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic9010 As System.Windows.Forms.PictureBox
    Friend WithEvents Str1090 As System.Windows.Forms.Label
    Friend WithEvents Str9010 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel14 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ArcEndLeadOutStr As System.Windows.Forms.Label
    Friend WithEvents ArcStartLeadInStr As System.Windows.Forms.Label
    Friend WithEvents ArcStartLeadIn As DoubleBox
    Friend WithEvents ArcEndLeadOut As DoubleBox
    Friend WithEvents ArcStartLeadInLenStr As System.Windows.Forms.Label
    Friend WithEvents ArcEndLeadOutLenStr As System.Windows.Forms.Label
    Friend WithEvents ArcStartLeadInLen As DoubleBox
    Friend WithEvents ArcEndLeadOutLen As DoubleBox
    Friend WithEvents C0_20Str As System.Windows.Forms.Label
    Friend WithEvents C20_30Str As System.Windows.Forms.Label
    Friend WithEvents C30_40Str As System.Windows.Forms.Label
    Friend WithEvents C0_20 As DoubleBox
    Friend WithEvents C20_30 As DoubleBox
    Friend WithEvents C30_40 As DoubleBox
    Friend WithEvents C80_120Str As System.Windows.Forms.Label
    Friend WithEvents C80_120 As DoubleBox
    Friend WithEvents C500Str As System.Windows.Forms.Label
    Friend WithEvents C500 As DoubleBox
    Friend WithEvents LineL70Str As System.Windows.Forms.Label
    Friend WithEvents StepL70 As DoubleBox
    Friend WithEvents ArcR20Str As System.Windows.Forms.Label
    Friend WithEvents StepR0_20 As DoubleBox
    Friend WithEvents ArcR200_500Str As System.Windows.Forms.Label
    Friend WithEvents ArcR500Str As System.Windows.Forms.Label
    Friend WithEvents StepR200_500 As DoubleBox
    Friend WithEvents StepR500 As DoubleBox
    ''' <summary>
    ''' These three buttons carry no handlers in this part of the class. Their actions come from
    ''' Handles clauses on these fields or from handlers added at run time.
    ''' </summary>
    Friend WithEvents ReadDefaul As System.Windows.Forms.Button
    Friend WithEvents SaveSetData As System.Windows.Forms.Button
    Friend WithEvents ReadSetData As System.Windows.Forms.Button
    Friend WithEvents TabControls As System.Windows.Forms.TabControl
    Friend WithEvents ClosedTables As System.Windows.Forms.TabPage
    Friend WithEvents SpeedAndStepTable As System.Windows.Forms.TabPage
    Friend WithEvents LeadTable As System.Windows.Forms.TabPage
    Friend WithEvents SELenBox As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel16 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents StartLen As DoubleBox
    Friend WithEvents EndLen As DoubleBox
    Friend WithEvents StartLenStr As System.Windows.Forms.Label
    Friend WithEvents EndLenStr As System.Windows.Forms.Label

    ''' <summary>
    ''' VB runs field initializers after the implicit base constructor call and before the rest of
    ''' Sub New. This settings object therefore already exists when InitializeComponent runs.
    ''' </summary>
    Private _MyMillingSet As xMillingSet = New xMillingSet()

    ''' <summary>
    ''' The constructor runs only InitializeComponent, so any form state beyond the control layout
    ''' comes from field initializers or event handlers.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
