Imports System.Reflection

''' <summary>
''' The carving-parameter jobs of the 刻花 menu and the right-click menu, as a user runs them on a
''' drawing of their own; then the rules they rest on: the step and overlap bands, the two lead
''' modes and the .mst block of a milling set.
''' </summary>
Public Class MillingTests
    Private Const Flags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>Opens a drawing and makes its shapes the program's paths with Set line; they stay selected.</summary>
    Private Shared Function HeldPaths(ParamArray entities() As String) As Main
        Dim main = Program.Main()
        Drawing.Open(Drawing.Dxf(entities))
        Ui.Run(Sub() SelectOnly(main, Ids(main, 1).Concat(Ids(main, 6)).Concat(Ids(main, 12))))
        Ui.Expect("确定")
        Ui.Run(Sub()
                   main.SetLineToolStripMenuItem.PerformClick()
                   SelectOnly(main, Ids(main, 12))
               End Sub)
        Return main
    End Function

    ''' <summary>
    ''' The milling dialog as it opens on the first path, picked again (drawing a groove clears the
    ''' selection), closed with Cancel.
    ''' </summary>
    Private Shared Function Shown(main As Main) As MillingSetting
        Dim dialog As MillingSetting = Nothing
        Ui.Expect("取消", Sub(f) dialog = CType(f, MillingSetting))
        Ui.Run(Sub()
                   SelectOnly(main, Ids(main, 12).Take(1))
                   main.SetLineToolStripMenuItem.PerformClick()
               End Sub)
        Return dialog
    End Function

    ''' <summary>A click on a label or picture.</summary>
    Private Shared Sub Click(c As Control)
        GetType(Control).GetMethod("OnClick", Flags).Invoke(c, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub SetAllLinesImportsTheDrawingAndGroovesEveryPathWithTheChosenSettings()
        Dim main = Program.Main()
        Drawing.Open(Drawing.Dxf(Drawing.Line(0, 0, 100, 0), Drawing.Circle(150, 40, 25),
                                 Drawing.Polyline(True, -10, -10, 0, 200, -10, 0, 200, 80, 0, -10, 80, 0)))
        Dim question As String = Nothing
        Dim scalePanel As Boolean
        Ui.Expect("No", Sub(box) question = Ui.MessageOf(box))
        Ui.Expect("确定", Sub(f)
                            Dim dialog = CType(f, MillingSetting)
                            dialog.ToolsBox1.SelectedIndex = 2
                            dialog.LeadScaleSel.Checked = True
                            scalePanel = dialog.TableLayoutPanel9.Enabled AndAlso Not dialog.TableLayoutPanel8.Enabled
                            Click(dialog.Str1090)
                        End Sub)
        Ui.Run(Sub() main.SetAllLinesToolStripMenuItem.PerformClick())
        Assert.Contains("连成一个整体", question)
        Assert.True(scalePanel)
        ' One groove preview for the line and one for the circle; the rectangle became the plate.
        Ui.Run(Sub() Assert.Equal(2, Ids(main, 22).Count))

        Dim again = Shown(main)
        Ui.Run(Sub()
                   Assert.StartsWith("T3,", again.ToolsBox1.Text)
                   Assert.True(again.LeadScaleSel.Checked)
                   Assert.Equal({10.0, 90.0}, {again.LeadInSca.MyValue, again.LeadOutSca.MyValue})
               End Sub)
    End Sub

    <Fact>
    Public Sub SetLineGroovesTheSelectionWithAToolSelectedByItemAndTheToolsDepth()
        Dim main = Program.Main()
        Drawing.Open(Drawing.Dxf(Drawing.Line(0, 0, 100, 0), Drawing.Line(0, 30, 60, 80)))
        Dim depths = {General.Tools(4).Normal_Deep, General.Tools(6).Normal_Deep}
        Dim fifth, seventh, reopened As Double, picked As Integer
        Try
            General.Tools(4).Normal_Deep = 0.8
            General.Tools(6).Normal_Deep = 1.2
            Ui.Run(Sub() SelectOnly(main, Ids(main, 1).Take(1)))
            Ui.Expect("确定", Sub(f)
                                Dim dialog = CType(f, MillingSetting)
                                dialog.ToolsBox1.SelectedIndex = 4
                                fifth = dialog.MillingDeep.MyValue
                                dialog.SelectToolByItem.PerformClick()
                                picked = dialog.ToolsBox1.SelectedIndex
                                seventh = dialog.MillingDeep.MyValue
                                dialog.MillingDeep.MyValue = 0.9
                            End Sub)
            Ui.Expect("确定", Sub(f) CType(f, ToolSelect).ToolsList1.Items(6).Selected = True)
            Ui.Run(Sub() main.SetLineToolStripMenuItem.PerformClick())
            ' Opened again, the path shows the depth typed for it, not the tool's.
            reopened = Shown(main).MillingDeep.MyValue
        Finally
            General.Tools(4).Normal_Deep = depths(0)
            General.Tools(6).Normal_Deep = depths(1)
        End Try
        Assert.Equal({0.8, 6, 1.2, 0.9}, {fifth, picked, seventh, reopened})
        ' The selected line became a path with its groove; the other line is left as it was.
        Ui.Run(Sub() Assert.Equal({1, 1, 1}, {Ids(main, 1).Count, Ids(main, 12).Count, Ids(main, 22).Count}))
    End Sub

    <Fact>
    Public Sub MillingSettingSavesAndReadsASetAndReadsTheFactoryDefault()
        Dim main = HeldPaths(Drawing.Line(0, 0, 100, 0))
        Dim file = Drawing.TempFile(".mst")
        Dim read As String() = Nothing, factory As String() = Nothing
        Try
            Ui.Expect("取消", Sub(f)
                                Dim dialog = CType(f, MillingSetting)
                                Dim look = Function() {dialog.ToolsBox1.Text.Split(","c)(0), CStr(dialog.LeadScaleSel.Checked), CStr(dialog.LeadInSca.MyValue), CStr(dialog.LeadOutSca.MyValue)}
                                dialog.ToolsBox1.SelectedIndex = 2
                                dialog.LeadScaleSel.Checked = True
                                Click(dialog.Pic3070)
                                dialog.SaveSetData.PerformClick()
                                dialog.ToolsBox1.SelectedIndex = 5
                                Click(dialog.Pic5050)
                                dialog.ReadSetData.PerformClick()
                                ' The user then clicks into the tool list: it keeps the tool read.
                                dialog.ToolsBox1.Focus()
                                read = look()
                                dialog.ReadDefaul.PerformClick()
                                factory = look()
                            End Sub)
            Ui.ExpectFile(file)
            Ui.ExpectFile(file)
            Ui.Run(Sub() main.SetLineToolStripMenuItem.PerformClick())
            Assert.Contains("TOOLS=T3", IO.File.ReadAllLines(file))
        Finally
            IO.File.Delete(file)
        End Try
        Assert.Equal({"T3", "True", "30", "70"}, read)
        Assert.Equal({"T1", "False", "5", "5"}, factory)
    End Sub

    <Fact>
    Public Sub SetSpeedAndStepShowsEachSegmentAndKeepsItsStepAndSpeed()
        Dim main = HeldPaths(Drawing.Polyline(False, 0, 0, 0, 80, 0, 0.5, 160, 40, 0))
        Dim pictures As New List(Of Bitmap)
        Ui.Expect("确定", Sub(f)
                            Dim dialog = CType(f, PolyLineLenSpeedEdit)
                            pictures.Add(CType(dialog.DrawBox.Image, Bitmap))
                            dialog.LineNum.Value = 2
                            pictures.Add(CType(dialog.DrawBox.Image, Bitmap))
                            dialog.Length.Focus()
                            dialog.Length.Text = "5"
                            dialog.Speed.Focus()
                            dialog.Speed.Text = "1500"
                            dialog.LineNum.Focus()
                        End Sub)
        Ui.Run(Sub() main.SetSpeedAndStepToolStripMenuItem.PerformClick())
        ' Each segment has its own picture: the path with that segment in red.
        Dim red = Color.Red.ToArgb()
        Dim firstRed = pictures.Select(Function(p) Enumerable.Range(0, p.Width * p.Height).First(Function(i) p.GetPixel(i Mod p.Width, i \ p.Width).ToArgb() = red)).ToList()
        Assert.NotEqual(firstRed(0), firstRed(1))

        Dim kept As Double() = Nothing
        Ui.Expect("取消", Sub(f)
                            Dim dialog = CType(f, PolyLineLenSpeedEdit)
                            Dim first = {dialog.Length.MyValue, dialog.Speed.MyValue}
                            dialog.LineNum.Value = 2
                            kept = first.Concat({dialog.Length.MyValue, dialog.Speed.MyValue}).ToArray()
                        End Sub)
        Ui.Run(Sub()
                   SelectOnly(main, Ids(main, 12))
                   main.SetSpeedAndStepToolStripMenuItem.PerformClick()
               End Sub)
        Assert.Equal({0.0, 0, 5, 1500}, kept)
    End Sub

    <Fact>
    Public Sub SetSpeedGivesTheSelectionItsSpeedsAndOneStepForEveryBand()
        Dim main = HeldPaths(Drawing.Line(0, 0, 100, 0))
        Ui.Expect("确定", Sub(f)
                            Dim dialog = CType(f, SpeedStepSet)
                            dialog.Speed.MyValue = 2000
                            dialog.LineStep.MyValue = 20
                            dialog.ArcStep.MyValue = 10
                        End Sub)
        Ui.Run(Sub() main.SetSpeedToolStripMenuItem.PerformClick())
        ' Opened again, the step boxes show the steps set; a speed changed alone leaves the steps.
        Dim steps As Double() = Nothing
        Ui.Expect("确定", Sub(f)
                            Dim dialog = CType(f, SpeedStepSet)
                            steps = {dialog.LineStep.MyValue, dialog.ArcStep.MyValue}
                            dialog.Speed.MyValue = 1500
                        End Sub)
        Ui.Run(Sub()
                   SelectOnly(main, Ids(main, 12))
                   main.SetSpeedToolStripMenuItem.PerformClick()
               End Sub)
        Assert.Equal({20.0, 10}, steps)
        Dim again = Shown(main)
        ' The shortest bands keep their upper limits: lines under 30 at most 5, arcs under 20 at most 4.
        Assert.Equal({1500.0, 5, 20, 20, 4, 5, 10, 10},
                     {again.Speed.MyValue, again.StepL0_30.MyValue, again.StepL30_50.MyValue, again.StepL70.MyValue,
                      again.StepR0_20.MyValue, again.StepR20_30.MyValue, again.StepR30_50.MyValue, again.StepR500.MyValue})
    End Sub

    <Fact>
    Public Sub SetClosedGivesEveryBandTheOverlapAboveItsFloor()
        Dim main = HeldPaths(Drawing.Circle(50, 50, 30))
        Ui.Expect("确定", Sub(f) CType(f, DoubleEdit).DoubleEditBox.MyValue = 10)
        Ui.Run(Sub() main.SetClosedToolStripMenuItem.PerformClick())
        Dim again = Shown(main)
        Assert.Equal({50.0, 40, 30, 20, 10, 10, 10},
                     {again.C0_20.MyValue, again.C20_30.MyValue, again.C30_40.MyValue, again.C40_50.MyValue,
                      again.C50_80.MyValue, again.C80_120.MyValue, again.C500.MyValue})
    End Sub

    <Fact>
    Public Sub SetLeadGivesTheSelectionTheLeadChosen()
        Dim main = HeldPaths(Drawing.Line(0, 0, 100, 0))
        Ui.Expect("确定", Sub(f)
                            Dim dialog = CType(f, LeadSet)
                            dialog.LeadScaleSel.Checked = True
                            Click(dialog.Pic9010)
                        End Sub)
        Ui.Run(Sub() main.SetLeadToolStripMenuItem.PerformClick())
        Dim again = Shown(main)
        Assert.True(again.LeadScaleSel.Checked)
        Assert.Equal({90.0, 10.0}, {again.LeadInSca.MyValue, again.LeadOutSca.MyValue})
    End Sub

    <Fact>
    Public Sub PointDownPlungesAtTheSpeedGivenWithoutLeads()
        Dim main = HeldPaths(Drawing.Line(0, 0, 100, 0))
        Ui.Expect("确定", Sub(f) CType(f, DoubleEdit).DoubleEditBox.MyValue = 2)
        Ui.Run(Sub() main.PointDownToolStripMenuItem.PerformClick())
        Ui.Expect("OK")
        Ui.Run(Sub()
                   main.DrawBox.ClearSelectlist(0)
                   main.CreateGcode.PerformClick()
               End Sub)
        Ui.Run(Sub() Assert.Contains(main.MillingGcodeList.Items.Cast(Of Object).Select(Function(item) CStr(item)), Function(line) line.StartsWith("F2 G01") AndAlso line.Contains(" Z-0.500")))
    End Sub

    <Fact>
    Public Sub StepsAndOverlapsComeFromTheBandBelowEachUpperBound()
        Dim lineStep As New xLineStep With {.Less30 = 1, .Less50 = 2, .Less70 = 3, .Other = 4}
        Assert.Equal({1.0, 1, 2, 2, 3, 4, 4}, {-5, 29.9, 30, 49.9, 50, 70, 1000}.Select(AddressOf lineStep.GetStepByLen))
        Dim arcStep As New xArcStep With {.Less20 = 1, .Less30 = 2, .Less50 = 3, .Less100 = 4, .Less200 = 5, .Less500 = 6, .Other = 7}
        Assert.Equal({1.0, 2, 2, 3, 4, 5, 6, 7}, {19.9, 20, 29.9, 30, 50, 100, 200, 500}.Select(AddressOf arcStep.GetStepByR))
        Dim overlap As New xClosedShapeReLen With {.Less20 = 1, .Less30 = 2, .Less40 = 3, .Less50 = 4, .Less80 = 5, .Less120 = 6, .Less200 = 7, .Less300 = 8, .Less500 = 9, .Other = 10}
        Dim lengths = {19.5, 20, 30, 40, 50, 80, 120, 200, 300, 500, 499.5}
        Assert.Equal({1.0, 2, 3, 4, 5, 6, 7, 8, 9, 10, 9}, lengths.Select(Function(l) overlap.GetReLenByLen(l) / l))
    End Sub

    <Fact>
    Public Sub LeadsAreLengthsCutToThePathOrSharesOfIt()
        Dim lead As New xLead(LeadType.Length, 8, 12)
        ' By length: never longer than the path; where the path starts or ends on an arc, the arc
        ' lead, up to half the path.
        Assert.Equal({8.0, 5, 21, 15, 12, 21}, {lead.GetRealLeadInLen(100), lead.GetRealLeadInLen(5), lead.GetRealLeadInLen(100, True),
                                               lead.GetRealLeadInLen(30, True), lead.GetRealLeadOutLen(100), lead.GetRealLeadOutLen(100, True)})
        ' By share: in and out together stay within the path, the later setting wins.
        lead.MyType = LeadType.Sacle
        lead.LeadInSac = 30
        lead.LeadOutSac = 80
        Assert.Equal({20.0, 80}, {lead.LeadInSac, lead.LeadOutSac})
        Assert.Equal({40.0, 160, 60}, {lead.GetRealLeadInLen(200), lead.GetRealLeadOutLen(200), lead.GetRealLeadInLen(200, True)})
        ' A share of 0 is no lead: the tool goes straight down, whatever length the other mode holds.
        lead.LeadInSac = 0
        Assert.Equal({True, False}, {lead.IsZeroDown(), lead.IsZeroUp()})
    End Sub

    <Fact>
    Public Sub AMillingSetComesBackFromItsMstLinesWithTheToolByName()
        Program.Main()
        Dim saved As New xMillingSet With {.MyTool = General.Tools(4), .Speed = 2000, .SpaceHeight = 3, .MillingDeep = 0.7,
                                           .BallRadius = 6, .StartLen = 1, .EndLen = 2}
        saved.Lead.MyType = LeadType.Sacle
        saved.Lead.LeadInSac = 30
        saved.Lead.ArcEndLeadOutLen = 15
        saved.LineStep.Less50 = 9
        saved.ArcStep.Other = 25
        saved.CloseShapeRelen.Less20 = 0.7
        ' Where the decimal mark is a comma, the lines still read back as written.
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Dim read As New xMillingSet With {.Strings = saved.Strings}
            Assert.Same(General.Tools(4), read.MyTool)
            Assert.Equal(saved.Strings.Cast(Of String), read.Strings.Cast(Of String))
            Assert.NotEqual(New xMillingSet().Strings.Cast(Of String), read.Strings.Cast(Of String))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub APathKeepsEachCornerAndEachSegmentsBulgeWhenSplitShortenedOffsetClosedOrOpened()
        Program.Main()
        Dim make = Function(ps As Double()(), bulges As Double()) New xPolyline(New ArrayList(ps.Select(Function(p) New xPoint(p(0), p(1))).ToArray()), New ArrayList(bulges)) With {.MillingSet = New xMillingSet}
        ' Split into steps, a segment far shorter than its step still ends at its own corner.
        Dim split = CType(make({({0.0, 0}), ({1.0, 0}), ({1.0, 20})}, {0.0, 0}).GetPointsByMillingSet()(0), ArrayList).Cast(Of xPoint)
        Assert.Contains(split, Function(p) p.X = 1 AndAlso p.Y = 0)
        ' A segment of 2 or less is dropped with its bulge, so the arc after it keeps its own.
        Dim shortened = make({({0.0, 0}), ({10.0, 0}), ({11.0, 0}), ({21.0, 0})}, {0.0, 0, 0.5})
        shortened.DeleteShortLine()
        Assert.Equal({0.0, 0.5}, shortened.Bulges.Cast(Of Double))
        ' Offset by 5 where the offset line misses the next arc's circle, the corner is bridged.
        Dim offset = make({({0.0, 0}), ({40.0, 30}), ({52.8, 39.6})}, {0.0, -1}).Offset(5)
        Assert.Equal({"3,-4", "43,26"}, offset.Points.Cast(Of xPoint).Take(2).Select(Function(p) Math.Round(p.X, 6) & "," & Math.Round(p.Y, 6)))
        ' Closing adds one straight segment and opening takes it away again.
        Dim path = make({({0.0, 0}), ({10.0, 0}), ({10.0, 10})}, {0.0, 0})
        path.Closed = True
        Assert.Equal({4, 3}, {path.Points.Count, path.Bulges.Count})
        path.Closed = False
        Assert.Equal({3, 2}, {path.Points.Count, path.Bulges.Count})
    End Sub
End Class
