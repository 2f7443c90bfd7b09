' Sets up the main carving form when it loads, translates its menu and toolbar captions, and
' provides two geometry helpers for the plate and for ordering points. The load handler runs the
' caption setup first and then configures the drawing control, whose buttons are switched off by
' number. The plate-size helper falls back to a fixed size when no plate exists. The point helper
' reorders a list in place by repeatedly taking the nearest remaining point.
Imports MICRODRAWOCXLib

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    Private Sub Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim m_Dog As SmartX3 = New SmartX3()
        SetLanguage()
        ' CInt rounds the stored speed to the nearest whole number, and halves go to the even
        ' number, so 2.5 becomes 2.
        SimulateSpeedBar.Value = CInt(MySet.CutSimulateSpeed)
        ' Gives the G-code list a reference to the same drawing control the form shows.
        MillingGcodeList.DrawBox = DrawBox
        DrawBox.DisplayControlBar = False
        General.ReadTools("")
        ' Option 1 and value 1 are passed through as plain numbers to the drawing control.
        DrawBox.SetDefaultBool(CType(1, MICRODRAWOCXLib.DEFAULT_BOOL_OPTION), 1)
        DrawBox.DisableButton(1)
        DrawBox.DisableButton(2)
        DrawBox.DisableButton(3)
        DrawBox.DisableButton(4)
        '禁用提示条
        DrawBox.DisableButton(20)
        DrawBox.DisableButton(19)
        DrawBox.DisableButton(21)
        ' The watermark is set only when the SmartX3 object reports no HaveDog, and only after its
        ' warning is shown.
        If Not (m_Dog.HaveDog) Then
            m_Dog.ShowWarning()
            DrawBox.SetUserWaterInfo("玻璃刻花软件试用版，请联系玻邦购买正式版。", "黑体", 40, 100)
        End If

    End Sub
    ''' <summary>
    ''' Each caption comes from MyLanguage.GetString(form, menu, item). Item 0 is the heading of a
    ''' menu group. Each toolbar button reuses the key of its matching menu item, so both always
    ''' show the same text.
    ''' </summary>
    Private Sub SetLanguage()
        'Set Mainform 
        Me.Text = MyLanguage.GetString(1, 0, 0)
        'set MenuFile 
        FileMenu.Text = MyLanguage.GetString(1, 1, 0)
        NewToolStripMenuItem.Text = MyLanguage.GetString(1, 1, 1)
        OpenToolStripMenuItem.Text = MyLanguage.GetString(1, 1, 2)
        SaveToolStripMenuItem.Text = MyLanguage.GetString(1, 1, 3)
        SaveAsToolStripMenuItem.Text = MyLanguage.GetString(1, 1, 4)
        ExitToolStripMenuItem.Text = MyLanguage.GetString(1, 1, 5)
        NewTool.Text = MyLanguage.GetString(1, 1, 1)
        OpenTool.Text = MyLanguage.GetString(1, 1, 2)
        SaveTool.Text = MyLanguage.GetString(1, 1, 3)
        SaveAsTool.Text = MyLanguage.GetString(1, 1, 4)
        'set MenuEdit
        EditToolStripMenuItem.Text = MyLanguage.GetString(1, 2, 0)
        RedoToolStripMenuItem.Text = MyLanguage.GetString(1, 2, 1)
        UndoToolStripMenuItem.Text = MyLanguage.GetString(1, 2, 2)
        RedoTool.Text = MyLanguage.GetString(1, 2, 1)
        UndoTool.Text = MyLanguage.GetString(1, 2, 2)
        'set MenuTools
        ToolToolStripMenuItem.Text = MyLanguage.GetString(1, 3, 0)
        EmeryCuttersToolStripMenuItem.Text = MyLanguage.GetString(1, 3, 1)
        ToolsToolStripMenuItem.Text = MyLanguage.GetString(1, 3, 2)
        SettingToolStripMenuItem.Text = MyLanguage.GetString(1, 3, 3)
        EmeryCutterTool.Text = MyLanguage.GetString(1, 3, 1)
        ToolSTool.Text = MyLanguage.GetString(1, 3, 2)
        SettingTool.Text = MyLanguage.GetString(1, 3, 3)
        'set MenuCarver
        CarverToolStripMenuItem.Text = MyLanguage.GetString(1, 4, 0)
        LinkLinesToolStripMenuItem.Text = MyLanguage.GetString(1, 4, 1)
        LinkAllToolStripMenuItem.Text = MyLanguage.GetString(1, 4, 2)
        SetLineToolStripMenuItem.Text = MyLanguage.GetString(1, 4, 3)
        SetAllLinesToolStripMenuItem.Text = MyLanguage.GetString(1, 4, 4)
        CreateGcodeToolStripMenuItem.Text = MyLanguage.GetString(1, 4, 5)
        LinkAllTool.Text = MyLanguage.GetString(1, 4, 2)
        SetLineTool.Text = MyLanguage.GetString(1, 4, 3)
        SetAllLinesTool.Text = MyLanguage.GetString(1, 4, 4)
        ExplainToolStripMenuItem.Text = MyLanguage.GetString(1, 4, 6)
        ExplainAllToolStripMenuItem.Text = MyLanguage.GetString(1, 4, 7)
        SetSpeedAndStepToolStripMenuItem.Text = MyLanguage.GetString(1, 4, 8)
        'set MenuGcode
        GcodeToolStripMenuItem.Text = MyLanguage.GetString(1, 5, 0)
        SaveGcodeToolStripMenuItem1.Text = MyLanguage.GetString(1, 5, 1)
        ReturnGcodeToolStripMenuItem.Text = MyLanguage.GetString(1, 5, 2)
        CreateGcodeTool.Text = MyLanguage.GetString(1, 5, 1)
        ReturnGcodeTool.Text = MyLanguage.GetString(1, 5, 2)
        'set MenuAbout
        HelpToolStripMenuItem.Text = MyLanguage.GetString(1, 6, 0)
        HelpToolStripMenuItem1.Text = MyLanguage.GetString(1, 6, 1)
        AboutToolStripMenuItem.Text = MyLanguage.GetString(1, 6, 2)
        HelpTool.Text = MyLanguage.GetString(1, 6, 1)
        AboutTool.Text = MyLanguage.GetString(1, 6, 2)
        'set GcodePanel
        CreateGcode.Text = MyLanguage.GetString(1, 8, 1)
        ReturnGcodeFromFile.Text = MyLanguage.GetString(1, 8, 2)
        GcodeBox.Text = MyLanguage.GetString(1, 8, 3)
        SimulateSpeedStr.Text = MyLanguage.GetString(1, 8, 4)
        StartSimulate.Text = MyLanguage.GetString(1, 8, 5)
        'RightMenu
        RightMenu.Text = MyLanguage.GetString(1, 9, 0)
        PathReviserToolStripMenuItem.Text = MyLanguage.GetString(1, 9, 1)
        SetSpeedToolStripMenuItem.Text = MyLanguage.GetString(1, 9, 2)
        SetClosedToolStripMenuItem.Text = MyLanguage.GetString(1, 9, 3)
        SetLeadToolStripMenuItem.Text = MyLanguage.GetString(1, 9, 4)
        PointDownToolStripMenuItem.Text = MyLanguage.GetString(1, 9, 5)
    End Sub

    ''' <summary>
    ''' Returns the plate's bounding-box height and width through H and W. For example, maxp (10,50)
    ''' and minp (-20,5) give H=45 and W=30.
    ''' </summary>
    Private Sub GetPlateWidthAndHeight(ByRef H As Double, ByRef W As Double)
        Dim maxp As xPoint
        Dim minp As xPoint
        maxp = New xPoint(0, 0)
        minp = New xPoint(0, 0)
        If Not (_MyPlate Is Nothing) Then
            'get Max Point and min Point of the plate
            _MyPlate.GetMaxpAndMinp(maxp, minp)
            H = Math.Abs(maxp.Y - minp.Y)
            W = Math.Abs(maxp.X - minp.X)
        Else
            H = 400
            W = 600
        End If
    End Sub

    ''' <summary>
    ''' Orders the points greedily by nearest neighbour, starting from Sp. For example, Sp (0,0)
    ''' with A(5,0), B(1,0) and C(2,0) gives B, then C, then A. An empty list is left as it is.
    ''' </summary>
    Private Sub ResetAllPointSX(ByRef Sp As xPoint, ByRef Inps As ArrayList)
        Dim ttmp As ArrayList = New ArrayList()
        Dim I, num As Integer
        Dim Mm, Ss As Double
        If Inps.Count > 0 Then
            ' ttmp now refers to the caller's original list, so that list object is emptied as
            ' points are moved out. Inps is pointed at a fresh list.
            ttmp = Inps
            Inps = New ArrayList
            Dim Tsp As xPoint = New xPoint(Sp)
            While ttmp.Count > 0
                ' 1.0E+200 acts as a sentinel larger than any real distance, so the first point
                ' checked always becomes the first candidate.
                Mm = 1.0E+200
                For I = 0 To ttmp.Count - 1
                    Ss = Tsp.Distance(CType(ttmp(I), xPoint))
                    ' The strict less-than keeps the lowest index when two distances tie.
                    If Ss < Mm Then
                        num = I
                        Mm = Ss
                    End If
                Next
                Tsp = CType(ttmp(num), xPoint)
                Inps.Add(Tsp)
                ttmp.RemoveAt(num)
                ' The next search measures from the point just taken.
                Tsp = New xPoint(Tsp)
            End While
        End If
    End Sub
End Class
