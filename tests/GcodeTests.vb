Imports System.Globalization
Imports System.Reflection

''' <summary>
''' The G-code jobs of the main window (create it from the grooves, read it back from a file, preview
''' and simulate it), the drawing area's mouse and Esc, and the rules these rest on.
''' </summary>
Public Class GcodeTests
    ''' <summary>
    ''' Opens a 600 x 400 plate with its left-bottom corner at (100, 50) and a line across its middle,
    ''' and runs 刻花›选刀并生成G代码 on it with this tool, answering as a user does.
    ''' </summary>
    Private Shared Function Carve(Optional tool As Integer = 0, Optional warned As Action(Of Form) = Nothing) As Main
        Dim main = Program.Main()
        Drawing.Open(Drawing.Dxf(Drawing.Polyline(True, 100, 50, 0, 700, 50, 0, 700, 450, 0, 100, 450, 0), Drawing.Line(200, 250, 600, 250)))
        Ui.Expect("No")
        Ui.Expect("确定", Sub(f) CType(f, ToolSelect).ToolSel = tool)
        Ui.Expect("OK", warned)
        Ui.Run(Sub() main.CreateGcodeToolStripMenuItem.PerformClick())
        Return main
    End Function

    Private Shared Function Gcode(main As Main) As String()
        Dim lines As String() = Nothing
        Ui.Run(Sub() lines = main.MillingGcodeList.Gcodes.Cast(Of String).ToArray())
        Return lines
    End Function

    Private Shared Function NcFile(ParamArray lines() As String) As String
        Dim file = Drawing.TempFile(".nc")
        IO.File.WriteAllLines(file, lines)
        Return file
    End Function

    ''' <summary>The paths drawn on a layer, "x1,y1>x2,y2 bulge" each, leaving out those of no length.</summary>
    Private Shared Function Paths(main As Main, layer As String) As String()
        Dim found As New List(Of String)
        Ui.Run(Sub()
                   Dim box = main.DrawBox
                   For Each id In Ids(main)
                       If box.GetObjectType(id) <> 12 OrElse box.GetString(id, -310) <> layer Then Continue For
                       Dim a = N(box.GetPointX(id, -1)) & "," & N(box.GetPointY(id, -1)), b = N(box.GetPointX(id, -2)) & "," & N(box.GetPointY(id, -2))
                       If a <> b Then found.Add(a & ">" & b & " " & N(box.GetRealEx(id, 0, -132)))
                   Next
               End Sub)
        Return found.ToArray()
    End Function

    ''' <summary>Where the simulated tool stands.</summary>
    Private Shared Function Tool(main As Main) As String
        Dim at = ""
        Ui.Run(Sub()
                   Dim id = Ids(main).Single(Function(i) main.DrawBox.GetObjectType(i) = 22 AndAlso main.DrawBox.GetString(i, -309) = "CutSimulateTools")
                   at = N(main.DrawBox.GetPointX(id, -1)) & "," & N(main.DrawBox.GetPointY(id, -1))
               End Sub)
        Return at
    End Function

    ''' <summary>Calls a protected On… member of a control, as the control does when the user acts on it.</summary>
    Private Shared Sub Raise(control As Control, name As String, e As EventArgs)
        control.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(control, {e})
    End Sub

    <Fact>
    Public Sub CreateGcodeChoosesTheToolThenListsTheGroovesButWithoutTheDongleOnlyWarns()
        Dim warning = ""
        Dim main = Carve(2, Sub(f) warning = Ui.MessageOf(f))
        ' Without the dongle it warns, and opens no Save dialog (one nobody expects fails the run).
        Assert.Contains("软件狗", warning)
        Dim codes = Gcode(main)
        Assert.Equal({"L600.000 W400.000", "T03", "M03"}, codes.Take(3))
        Assert.Equal("M02", codes.Last())
        Assert.Equal(1, codes.Count(Function(c) c.Contains(" G00 ")))

        ' The button and the G-code menu make it again from the grooves drawn.
        For Each way As Action In {Sub() main.CreateGcode.PerformClick(), Sub() main.SaveGcodeToolStripMenuItem1.PerformClick()}
            Ui.Run(Sub() main.MillingGcodeList.Gcodes = New ArrayList)
            Ui.Expect("OK")
            Ui.Run(way)
            Assert.Equal(codes, Gcode(main))
        Next

        ' Choosing another tool makes the grooves again in place of the old ones.
        Ui.Expect("确定", Sub(f) CType(f, ToolSelect).ToolSel = 4)
        Ui.Expect("OK")
        Ui.Run(Sub() main.CreateGcodeToolStripMenuItem.PerformClick())
        codes = Gcode(main)
        Assert.Equal("T05", codes(1))
        Assert.Equal(1, codes.Count(Function(c) c.Contains(" G00 ")))

        ' With the dongle the program writes the list after its Save dialog, by this call.
        Dim file = NcFile()
        Ui.Run(Sub() General.WriteFile(main.MillingGcodeList.Gcodes, file))
        Assert.Equal(codes, IO.File.ReadAllLines(file))
    End Sub

    <Fact>
    Public Sub ReturnGcodeReadsTheFileIntoTheListAndALineClickedPreviewsThePathUpToIt()
        Dim main = Program.Main()
        Drawing.Open(Drawing.Dxf(Drawing.Line(0, 0, 200, 100)))
        Dim file = NcFile("L600.000 W400.000", "T01", "M03", "F100 G00 X50.000 Y50.000 Z2.000 C0.000;", "       G01 X50.000 Y50.000 Z0.000 C0.000;",
                          "F35 G01 X150.000 Y50.000 Z-0.500 C0.000;", "F10 G01 X150.000 Y50.000 Z2.000 C0.000;", "M02")
        Ui.ExpectFile(file)
        Ui.Run(Sub() main.ReturnGcodeToolStripMenuItem.PerformClick())
        Assert.Equal(IO.File.ReadAllLines(file), Gcode(main))

        Ui.Run(Sub() main.MillingGcodeList.SelectedIndex = 7)
        Assert.Equal({"0,0>50,50 0"}, Paths(main, "DASHED"))
        Assert.Equal({"50,50>150,50 0"}, Paths(main, "PATH"))
        Assert.Equal("150,50", Tool(main))
        Ui.Run(Sub() main.MillingGcodeList.SelectedIndex = 4)
        Assert.Equal({"0,0>50,50 0"}, Paths(main, "DASHED"))
        Assert.Empty(Paths(main, "PATH"))
    End Sub

    <Fact>
    Public Sub SimulateStepsThroughTheListAtTheSpeedBarsPaceUntilItsButtonIsClickedAgain()
        Dim main = Program.Main()
        Dim speed = General.MySet.CutSimulateSpeed
        Dim captions As New List(Of String)
        Dim stopAt3 As EventHandler = Sub()
                                          captions.Add(main.StartSimulate.Text)
                                          If main.MillingGcodeList.SelectedIndex = 3 Then main.StartSimulate.PerformClick()
                                      End Sub
        Try
            Ui.Run(Sub()
                       main.MillingGcodeList.Gcodes = New ArrayList From {"T01", "M03", "G00 X10 Y10", "G01 X20", "G01 Y20", "G01 X10", "G01 Y10", "M02"}
                       main.SimulateSpeedBar.Value = main.SimulateSpeedBar.Maximum
                       Raise(main.SimulateSpeedBar, "OnScroll", EventArgs.Empty)
                   End Sub)
            Assert.Equal(1000.0, General.MySet.CutSimulateSpeed)
            Dim watch = Stopwatch.StartNew()
            Ui.Run(Sub() main.StartSimulate.PerformClick())
            Assert.InRange(watch.ElapsedMilliseconds, 0, 3000)
            Ui.Run(Sub()
                       Assert.Equal(7, main.MillingGcodeList.SelectedIndex)
                       Assert.Equal("开始模拟", main.StartSimulate.Text)
                       main.MillingGcodeList.SelectedIndex = 0
                       AddHandler main.MillingGcodeList.SelectedIndexChanged, stopAt3
                       main.StartSimulate.PerformClick()
                       Assert.Equal(3, main.MillingGcodeList.SelectedIndex)
                       Assert.Equal("开始模拟", main.StartSimulate.Text)
                   End Sub)
            Assert.Equal({"停止模拟", "停止模拟", "停止模拟"}, captions)
        Finally
            Ui.Run(Sub()
                       RemoveHandler main.MillingGcodeList.SelectedIndexChanged, stopAt3
                       General.MySet.CutSimulateSpeed = speed
                       main.SimulateSpeedBar.Value = CInt(speed)
                   End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub TheDrawingAreaShowsTheCursorAndTheSelectionsLengthOpensItsMenuOnTheSelectionAndEscClearsTheHighlight()
        Dim main = Carve()
        Ui.Run(Sub()
                   Dim box = main.DrawBox.Controls(0)
                   Dim centre = New Point(box.Width \ 2, box.Height \ 2)
                   Dim line = Ids(main).Single(Function(i) main.DrawBox.GetObjectType(i) = 12 AndAlso main.DrawBox.GetString(i, -310) = "CARVER")
                   Dim colour = Function() main.DrawBox.GetLong(line, -226)

                   ' The plate's middle is in the middle of the drawing area, on the line.
                   Raise(box, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, centre.X, centre.Y, 0))
                   Dim xy = main.MousePos.Text.Split({"X:", ",Y:"}, StringSplitOptions.RemoveEmptyEntries).Select(Function(v) Double.Parse(v, CultureInfo.InvariantCulture)).ToArray()
                   Assert.InRange(xy(0), 399, 401)
                   Assert.InRange(xy(1), 249, 251)

                   Raise(box, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, centre.X, centre.Y, 0))
                   Assert.False(main.RightMenu.Visible)
                   Raise(box, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, centre.X, centre.Y, 0))
                   Assert.Equal("L=0.4m", main.SelLength.Text)
                   Assert.Equal(ColorTranslator.FromWin32(65530).ToArgb(), colour())
                   Raise(box, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, centre.X, centre.Y, 0))
                   Assert.True(main.RightMenu.Visible)
                   main.RightMenu.Close()

                   Raise(box, "OnPreviewKeyDown", New PreviewKeyDownEventArgs(Keys.Escape))
                   Assert.Equal(ColorTranslator.FromWin32(General.LayerNameToColor("CARVER", main.DrawBox)).ToArgb(), colour())
               End Sub)
    End Sub

    <Fact>
    Public Sub TheListReadsG0AsARapidMoveG1AsACutAndG2G3AsArcsAboutIJ_AnAxisLeftOutKeepsItsValue()
        Dim main = Program.Main()
        Drawing.Open(Drawing.Dxf(Drawing.Line(0, 0, 200, 100)))
        Ui.Run(Sub() main.MillingGcodeList.Gcodes = New ArrayList From {"G0X10Y10", "g1 x30", "N5 G01 Y30 F35 M08", "G03 X10 Y30 I-10 J0", "G02 X30 Y30 I10 J0", "X50 Y50"})
        Ui.Run(Sub() main.MillingGcodeList.SelectedIndex = 3)
        Assert.Equal("10,30", Tool(main))
        Ui.Run(Sub() main.MillingGcodeList.SelectedIndex = 4)
        Assert.Equal("30,30", Tool(main))
        Ui.Run(Sub() main.MillingGcodeList.SelectedIndex = 5)
        Assert.Equal({"0,0>10,10 0"}, Paths(main, "DASHED"))
        Assert.Equal({"10,10>30,10 0", "30,10>30,30 0", "30,30>10,30 1", "10,30>30,30 -1"}, Paths(main, "PATH"))
        Assert.Equal("30,30", Tool(main))
    End Sub

    <Theory>
    <InlineData(StartPointType.LeftDown, "X100.000 Y200.000")>
    <InlineData(StartPointType.LeftTop, "X100.000 Y-200.000")>
    <InlineData(StartPointType.RightDown, "X-500.000 Y200.000")>
    <InlineData(StartPointType.RightTop, "X-500.000 Y-200.000")>
    Public Sub TheGcodeIsMeasuredFromThePlatesCornerTheSettingChooses(corner As StartPointType, lineStart As String)
        Dim kept = General.MySet.StartPoint
        Try
            General.MySet.StartPoint = corner
            Dim main = Carve()
            Assert.Contains(" G00 " & lineStart & " ", Gcode(main)(3))
        Finally
            General.MySet.StartPoint = kept
        End Try
    End Sub
End Class
