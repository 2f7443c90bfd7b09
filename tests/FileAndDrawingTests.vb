Imports System.Globalization
Imports System.Text.RegularExpressions

''' <summary>
''' The file and drawing jobs of the main window (File, Edit›Undo/Redo, reading the drawing in, linking,
''' exploding and reversing paths) and the rules they rest on: the .gcb round trip and linking.
''' </summary>
Public Class FileAndDrawingTests
    ''' <summary>A 600 x 400 plate, and lines A and B that meet in line 0.1 apart.</summary>
    Private Shared ReadOnly Plate As String = Drawing.Polyline(True, 0, 0, 0, 600, 0, 0, 600, 400, 0, 0, 400, 0)
    Private Shared ReadOnly A As String = Drawing.Line(100, 100, 200, 100), B As String = Drawing.Line(200.1, 100, 300, 102)

    ''' <summary>A DXF entity on layer 0 from its group codes and values.</summary>
    Private Shared Function Entity(type As String, ParamArray codes() As Object) As String
        Return String.Join(vbLf, {"0", type, "8", "0"}.Concat(codes.Select(Function(c) Convert.ToString(c, CultureInfo.InvariantCulture))))
    End Function

    ''' <summary>Opens the drawing and runs 刻花›设置全部线参数, answering the link box with link and the milling dialog with OK.</summary>
    Private Shared Function Import(file As String, link As String, Optional milling As Action(Of Form) = Nothing) As Main
        Dim main = Program.Main()
        Drawing.Open(file)
        Ui.Expect(link)
        Ui.Expect("确定", milling)
        Ui.Run(Sub() main.SetAllLinesToolStripMenuItem.PerformClick())
        Return main
    End Function

    ''' <summary>The polylines drawn on a layer, by ID, each as its vertices "x,y" with "(bulge)" after a bulged one.</summary>
    Private Shared Function Paths(main As Main, Optional layer As String = "CARVER") As Dictionary(Of Integer, String)
        Dim found As New Dictionary(Of Integer, String)
        For Each id In Ids(main, 12)
            Ui.Run(Sub()
                       Dim box = main.DrawBox
                       If box.GetString(id, -310) <> layer Then Return
                       Dim v = Enumerable.Range(0, box.GetLong(id, -204)).Select(Function(i) N(box.GetPointX(id, i)) & "," & N(box.GetPointY(id, i)) & If(box.GetRealEx(id, i, -132) = 0, "", "(" & N(box.GetRealEx(id, i, -132)) & ")"))
                       found(id) = String.Join(" ", v) & If(box.IsClosed(id) = 1, " closed", "")
                   End Sub)
        Next
        Return found
    End Function

    Private Shared Function Sorted(paths As Dictionary(Of Integer, String)) As String()
        Return paths.Values.OrderBy(Function(v) v, StringComparer.Ordinal).ToArray()
    End Function

    Private Shared Function Title(main As Main) As String
        Dim name = ""
        Ui.Run(Sub() name = main.MyFileName)
        Return name
    End Function

    <Fact>
    Public Sub FileNewEmptiesTheDrawingAndForgetsWhatWasHeld()
        Dim main = Import(Drawing.Dxf(Plate, A, Entity("POINT", 10, 300, 20, 350)), "No")
        Ui.Run(Sub() main.NewToolStripMenuItem.PerformClick())
        Assert.Empty(Ids(main))
        Assert.Equal("", Title(main))
        ' Nothing is held any more, so Save As has nothing to save and opens no dialog.
        Ui.Run(Sub() main.SaveAsToolStripMenuItem.PerformClick())
    End Sub

    <Fact>
    Public Sub FileOpenShowsADxfDrawingNamedInTheTitleAndSetAllLinesReadsThatDrawingIn()
        Dim main = Import(Drawing.Dxf(Plate, Entity("POINT", 10, 300, 20, 350)), "No")
        Dim file = Drawing.Dxf(Plate, A, Drawing.Arc(300, 250, 50, 0, 180), Drawing.Circle(450, 100, 40))
        Drawing.Open(file)
        Dim types As Integer() = Nothing
        Dim all = Ids(main)
        Ui.Run(Sub() types = all.Select(Function(id) main.DrawBox.GetObjectType(id)).ToArray())
        Assert.Equal({12, 1, 7, 6}, types)
        Assert.Equal(file, Title(main))
        ' What the drawing before held (its point too) is forgotten, so this one is read in.
        Ui.Expect("No")
        Ui.Expect("确定")
        Ui.Run(Sub() main.SetAllLinesToolStripMenuItem.PerformClick())
        Assert.Equal(3, Paths(main).Count)
    End Sub

    <Fact>
    Public Sub SaveAsDxfWritesTheDrawingAndSaveWritesItAgainUnderTheNameInTheTitle()
        Dim main = Import(Drawing.Dxf(Plate, A, Drawing.Circle(450, 100, 40)), "No")
        Dim drawn = Sorted(Paths(main))
        Dim file = Drawing.TempFile(".dxf")
        Ui.ExpectFile(file)
        Ui.Run(Sub() main.SaveAsToolStripMenuItem.PerformClick())
        Assert.Equal(file, Title(main))
        IO.File.Delete(file)
        Ui.Run(Sub() main.SaveToolStripMenuItem.PerformClick())
        Drawing.Open(file)
        Assert.Equal(drawn, Sorted(Paths(main)))
        Assert.Equal(2, Ids(main, 22).Count)
    End Sub

    <Fact>
    Public Sub FileExitClosesTheMainWindow()
        Dim main = Program.Main()
        Dim asked = False
        Dim keepOpen As FormClosingEventHandler = Sub(sender, e)
                                                      asked = True
                                                      e.Cancel = True
                                                  End Sub
        Ui.Run(Sub()
                   AddHandler main.FormClosing, keepOpen
                   main.ExitToolStripMenuItem.PerformClick()
                   RemoveHandler main.FormClosing, keepOpen
               End Sub)
        Assert.True(asked)
    End Sub

    <Fact>
    Public Sub UndoTakesBackSetAllLinesAndRedoMakesItAgain()
        Dim main = Import(Drawing.Dxf(Plate, A), "No")
        Dim done = Ids(main)
        Ui.Run(Sub() main.UndoToolStripMenuItem.PerformClick())
        Assert.Empty(Ids(main, 22))
        Assert.Equal({"100,100 200,100"}, Paths(main, "0").Values)
        Ui.Run(Sub() main.RedoToolStripMenuItem.PerformClick())
        Assert.Equal(done, Ids(main))
        Assert.Equal({"100,100 200,100"}, Paths(main).Values)
    End Sub

    <Fact>
    Public Sub SetAllLinesReadsEveryShapeInAsPathsAndPointsLinksThemOnRequestAndFindsThePlate()
        Dim spline = Entity("SPLINE", 70, 8, 71, 3, 40, 0, 40, 0, 40, 0, 40, 0, 40, 1, 40, 2, 40, 2, 40, 2, 40, 2,
                            10, 20, 20, 200, 10, 60, 20, 300, 10, 100, 20, 200, 10, 140, 20, 300, 10, 180, 20, 200)
        Dim main = Import(Drawing.Dxf(Plate, A, B, Drawing.Arc(300, 250, 50, 0, 180), Drawing.Circle(450, 100, 40),
                                      Entity("ELLIPSE", 10, 450, 20, 300, 11, 80, 21, 0, 40, 0.5, 41, 0, 42, 2 * Math.PI), spline,
                                      Drawing.Polyline(False, 400, 200, 0, 500, 200, 0.5, 550, 250, 0), Drawing.Line(10, 10, 11, 10),
                                      Entity("POINT", 10, 300, 20, 350)), "Yes")
        Dim drawn As List(Of String) = Paths(main).Values.ToList()
        ' A and B linked; the arc, circle and polyline with their bulges; the 1 long line left out.
        Assert.Equal(6, drawn.Count)
        Assert.Contains("100,100 200,100 300,102", drawn)
        Assert.Contains("350,250(1) 250,250", drawn)
        Assert.Contains("490,100(1) 410,100(1) 490,100 closed", drawn)
        Assert.Contains("400,200 500,200(0.5) 550,250", drawn)
        Assert.Single(drawn, Function(p) p.StartsWith("180,200(") AndAlso p.EndsWith(" 20,200"))
        Dim ellipse = drawn.Single(Function(p) p.StartsWith("450,260("))
        For Each v As String In ellipse.Split(" "c)
            Dim xy = v.Split("("c)(0).Split(","c).Select(Function(c) Double.Parse(c, CultureInfo.InvariantCulture)).ToArray()
            Assert.InRange(((xy(0) - 450) / 80) ^ 2 + ((xy(1) - 300) / 40) ^ 2, 0.99, 1.01)
        Next
        ' The originals are gone; the point stays as a ball; each path and the ball has its groove drawn.
        Assert.Equal(Ids(main, 12).Count + Ids(main, 0).Count + Ids(main, 22).Count, Ids(main).Count)
        Assert.Single(Ids(main, 0))
        Assert.Equal(7, Ids(main, 22).Count)
        Assert.Equal({"0,0 600,0 600,400 0,400 0,0 closed"}, Paths(main, "PLATE").Values)
        Assert.Equal("Plate W=600H=400", main.PlateEdge.Text)
    End Sub

    <Fact>
    Public Sub WithoutAClosedRectangleThePlateIsAskedForWithTheDrawingsSizeSuggested()
        Dim main = Program.Main()
        Drawing.Open(Drawing.Dxf(Drawing.Line(10, 10, 210, 10), Drawing.Line(10, 10, 10, 110)))
        Dim suggested = ""
        Ui.Expect("No")
        Ui.Expect(Nothing, Sub(f)
                               Dim dialog = CType(f, PlateEdit)
                               suggested = dialog.LengthBox.MyValue & " x " & dialog.WidthBox.MyValue
                               dialog.LengthBox.MyValue = 300
                               dialog.OK_Button.PerformClick()
                           End Sub)
        Ui.Expect("确定")
        Ui.Run(Sub() main.SetAllLinesToolStripMenuItem.PerformClick())
        Assert.Equal("200 x 100", suggested)
        Assert.Equal({"0,0 300,0 300,100 0,100 0,0 closed"}, Paths(main, "PLATE").Values)
        Assert.Equal("Plate W=300H=100", main.PlateEdge.Text)
    End Sub

    <Fact>
    Public Sub LinkLinesJoinsTheSelectedLinesThatMeetAndLeavesNoPiecesBehind()
        Dim main = Program.Main()
        Drawing.Open(Drawing.Dxf(A, B, Drawing.Line(100, 200, 200, 200)))
        Dim lines = Ids(main, 1)
        SelectOnly(main, {lines(0), lines(1)})
        Ui.Run(Sub() main.LinkLinesToolStripMenuItem.PerformClick())
        Assert.Equal({lines(2)}, Ids(main, 1))
        Assert.Equal({"100,100 200,100 300,102"}, Paths(main, "0").Values)
    End Sub

    <Fact>
    Public Sub LinkAllJoinsEveryHeldPathThatMeetsAnotherAndDrawsThemJoined()
        Dim main = Import(Drawing.Dxf(Plate, A, B, Drawing.Line(100, 200, 200, 200), Drawing.Line(200.4, 200, 300, 200)), "No")
        Assert.Equal(4, Paths(main).Count)
        Ui.Run(Sub() main.LinkAllToolStripMenuItem.PerformClick())
        Assert.Equal({"100,100 200,100 300,102", "100,200 200,200", "200.4,200 300,200"}, Sorted(Paths(main)))
        Assert.Equal(3, Ids(main, 22).Count)
    End Sub

    <Fact>
    Public Sub ExplodeSplitsTheSelectedPathIntoItsSegments()
        Dim main = Import(Drawing.Dxf(Plate, Drawing.Polyline(False, 50, 50, 0, 150, 50, 0, 150, 60, 0.4, 250, 60, 0)), "No")
        SelectOnly(main, {Paths(main).Keys.Single()})
        Ui.Run(Sub() main.ExplainToolStripMenuItem.PerformClick())
        Assert.Equal({"150,50 150,60", "150,60(0.4) 250,60", "50,50 150,50"}, Sorted(Paths(main)))
        Assert.Equal(3, Ids(main, 22).Count)
    End Sub

    <Fact>
    Public Sub ExplodeAllSplitsEveryHeldPathWhereItRunsOnInLineAndKeepsItsCorners()
        Dim main = Import(Drawing.Dxf(Plate, A, B, Drawing.Polyline(False, 50, 300, 0, 150, 300, 0, 150, 350, 0)), "Yes")
        Assert.Equal({"100,100 200,100 300,102", "50,300 150,300 150,350"}, Sorted(Paths(main)))
        Ui.Run(Sub() main.ExplainAllToolStripMenuItem.PerformClick())
        Assert.Equal({"100,100 200,100", "200,100 300,102", "50,300 150,300 150,350"}, Sorted(Paths(main)))
    End Sub

    <Fact>
    Public Sub AJobDeletesOnlyTheShapesOfTheSelectionItWorksOn()
        Dim main = Program.Main()
        Drawing.Open(Drawing.Dxf(A, Drawing.Line(100, 200, 200, 200)))
        Dim lines = Ids(main, 1)
        ' Explode leaves a lone line as it is; setting the other line afterwards leaves the first in place.
        SelectOnly(main, {lines(0)})
        Ui.Run(Sub() main.ExplainToolStripMenuItem.PerformClick())
        SelectOnly(main, {lines(1)})
        Ui.Expect("确定")
        Ui.Run(Sub() main.SetLineToolStripMenuItem.PerformClick())
        Assert.Equal({lines(0)}, Ids(main, 1))
        Assert.Equal({"100,200 200,200"}, Paths(main, "0").Values)
    End Sub

    <Fact>
    Public Sub PathReverseFromTheRightClickMenuTurnsTheSelectedPathAround()
        Dim main = Import(Drawing.Dxf(Plate, Drawing.Polyline(False, 50, 50, 0, 150, 50, 0, 150, 60, 0.4, 250, 60, 0)), "No")
        SelectOnly(main, {Paths(main).Keys.Single()})
        Ui.Run(Sub() main.PathReviserToolStripMenuItem.PerformClick())
        Assert.Equal({"250,60(-0.4) 150,60 150,50 50,50"}, Paths(main).Values)
        Assert.Single(Ids(main, 22))
    End Sub

    <Fact>
    Public Sub AProjectSavedAsGcbOpensAgainWithTheSamePathsBallsPlateAndMillingSets()
        Dim main = Import(Drawing.Dxf(Plate, A, Drawing.Arc(300, 250, 50, 0, 180), Entity("POINT", 10, 300, 20, 350)), "No",
                          Sub(f) CType(f, MillingSetting).MillingDeep.MyValue = 1.5)
        Dim file = Drawing.TempFile(".gcb")
        Ui.ExpectFile(file)
        Ui.Run(Sub() main.SaveAsToolStripMenuItem.PerformClick())
        Dim saved = IO.File.ReadAllText(file)
        Assert.Equal(3, Regex.Matches(saved, "MILLINGDEEP=1.5").Count)
        Dim drawn = Sorted(Paths(main)), plateDrawn = Paths(main, "PLATE").Values.ToArray(), count = Ids(main).Count

        Ui.Run(Sub() main.NewToolStripMenuItem.PerformClick())
        Drawing.Open(file)
        Assert.Equal(drawn, Sorted(Paths(main)))
        Assert.Equal(plateDrawn, Paths(main, "PLATE").Values)
        Assert.Equal(count, Ids(main).Count)
        ' Saved again under the name in the title, it is the same file.
        IO.File.Delete(file)
        Ui.Run(Sub() main.SaveToolStripMenuItem.PerformClick())
        Assert.Equal(saved, IO.File.ReadAllText(file))
    End Sub

    ''' <summary>
    ''' Path A runs from (0,0) to (100,0); B starts gap x MaxJoinClearance beyond A's end and runs on 100
    ''' long, turned by turn x MaxAng. Either may be drawn the other way round. True when A takes B in.
    ''' </summary>
    Private Shared Function Links(gap As Double, turn As Double, flipA As Boolean, flipB As Boolean) As Boolean
        Dim make = Function(flip As Boolean, p() As xPoint) New xPolyline(New ArrayList(If(flip, p.Reverse().ToArray(), p)), New ArrayList From {0.0})
        Dim angle = turn * General.MySet.MaxAng(AngleType.Radian)
        Dim start = New xPoint(100 + gap * General.MySet.MaxJoinClearance, 0)
        Dim pathA = make(flipA, {New xPoint(0, 0), New xPoint(100, 0)})
        Dim pathB = make(flipB, {start, New xPoint(start.X + 100 * Math.Cos(angle), 100 * Math.Sin(angle))})
        Dim joined = pathA.AddaSurfacePolylinetoMe(pathB)
        Assert.Equal(If(joined, 3, 2), pathA.Points.Count)
        Return joined
    End Function

    <Fact>
    Public Sub PathsLinkOnlyWhereTheirEndsMeetWithinMaxJoinClearanceAndTheWayOnTurnsLessThanMaxAng()
        Program.Main()
        Ui.Run(Sub()
                   For Each flips In {({False, False}), ({False, True}), ({True, False}), ({True, True})}
                       Assert.True(Links(0.5, 0.5, flips(0), flips(1)))
                       Assert.True(Links(0.5, -0.5, flips(0), flips(1)))
                       Assert.False(Links(1.5, 0, flips(0), flips(1)))
                       Assert.False(Links(0.5, 1.5, flips(0), flips(1)))
                       Assert.False(Links(0.5, -1.5, flips(0), flips(1)))
                   Next
               End Sub)
        ' Kerf pieces of a part: a left and a right one meet head to head, two left ones end to
        ' start, and a closed one takes none in.
        Dim part As New xPart
        part.AddObj(New xPolyline(New ArrayList From {New xPoint(0, 0), New xPoint(0, -50), New xPoint(-50, -50)}, New ArrayList From {0.0, 0.0}) With {.Layer = "KERFLEFT", .Closed = True})
        For Each piece In {("KERFLEFT", 0.0, 0.0, 100.0, 0.0), ("KERFRIGHT", 200.0, 50.0, 300.0, 50.0), ("KERFLEFT", 100.0, 0.0, 100.0, 80.0)}
            part.AddObj(New xPolyline(New ArrayList From {New xPoint(piece.Item2, piece.Item3), New xPoint(piece.Item4, piece.Item5)}, New ArrayList From {0.0}) With {.Layer = piece.Item1})
        Next
        part.LinkPolylines()
        Assert.Equal({"KERFLEFT 4", "KERFLEFT 3", "KERFRIGHT 2"}, part.Shapes.Cast(Of xPolyline).Select(Function(p) p.Layer & " " & p.Points.Count))
    End Sub
End Class
