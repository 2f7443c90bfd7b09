Imports System.ComponentModel

''' <summary>
''' The Tools menu (tool slots, cutter libraries, settings) and Help, as a user runs them; then the
''' files these jobs keep: the tool and cutter blocks and Setting.sav.
''' </summary>
Public Class ToolTests
    Private Shared Function DataFile(ParamArray names() As String) As String
        Return Path.Combine({General.GetPath(), "Data"}.Concat(names).ToArray())
    End Function

    <Fact>
    Public Sub ToolsShowsTheTwentySlotsAndWritesACutterTakenFromTheLibraryOnOK()
        Dim main = Program.Main()
        Dim file = DataFile("Tools.txt")
        Dim original = IO.File.ReadAllText(file)
        Dim shown As New List(Of Double)
        Dim libraryEditable As Boolean = True
        Dim cutters = IO.File.ReadAllLines(DataFile("EmeryCutters", "Standard.txt")).Where(Function(l) l.StartsWith("NAME=")).ToList()
        Try
            For i = 0 To 19
                General.Tools(i).Diameter = 101 + i
            Next
            Ui.Expect("确定", Sub(f)
                                Dim dialog = CType(f, Tools_Edit)
                                For i = 1 To 20
                                    shown.Add(CType(dialog.Controls.Find("T" & i & "Diameter", True)(0), DoubleBox).MyValue)
                                Next
                                ' 金钢轮 for T3 opens the cutter library; there the user takes the third cutter.
                                dialog.T3MaterialBox.SelectedIndex = EmeryMaterial.金钢轮
                            End Sub)
            Ui.Expect("确定", Sub(f)
                                Dim library = CType(f, Emery_Cutter_Edit)
                                libraryEditable = library.EditBox.Enabled
                                library.EmerycutterList1.Items(2).Selected = True
                            End Sub)
            Ui.Run(Sub() main.ToolsToolStripMenuItem.PerformClick())

            Assert.Equal(Enumerable.Range(101, 20).Select(Function(d) CDbl(d)), shown)
            Assert.False(libraryEditable)
            Dim blocks = String.Join(vbLf, IO.File.ReadAllLines(file)).Split({"END_TOOL"}, StringSplitOptions.RemoveEmptyEntries)
            Assert.Contains("TOOLNAME=T3" & vbLf & "MATERIAL=0", blocks(2))
            Assert.Contains(cutters(2), blocks(2))
            Assert.Contains("DIAMETER=120", blocks(19))
            ' A material changed and then cancelled is not kept.
            Ui.Expect("取消", Sub(f) CType(f, Tools_Edit).T4MaterialBox.SelectedIndex = EmeryMaterial.树脂轮)
            Ui.Run(Sub() main.ToolsToolStripMenuItem.PerformClick())
            Assert.Equal(EmeryMaterial.抛光轮, General.Tools(3).Material)
        Finally
            IO.File.WriteAllText(file, original)
            General.ReadTools("")
        End Try
    End Sub

    <Fact>
    Public Sub EmeryCuttersShowsTheLibrariesAndTheCuttersOfTheChosenOneAndAddsToIt()
        Dim main = Program.Main()
        Dim second = DataFile("EmeryCutters", "Zz.txt")
        IO.File.WriteAllLines(second, {"START_EMERY_CUTTER", "TYPE=1", "NAME=U3", "WIDTH=3", "END_EMERY_CUTTER"})
        Dim libraries As String() = Nothing
        Dim first As String() = Nothing, other As String() = Nothing
        Try
            Ui.Expect("取消", Sub(f)
                                Dim dialog = CType(f, Emery_Cutter_Edit)
                                Dim names = Function() dialog.EmerycutterList1.Items.Cast(Of ListViewItem).Select(Function(r) r.SubItems(1).Text).ToArray()
                                libraries = dialog.EmeryCutterFiles1.Items.Cast(Of String).ToArray()
                                first = names()
                                dialog.EmeryCutterFiles1.SelectedIndex = 1
                                other = names()
                                ' A cutter added there is written to that library at once.
                                dialog.EcName.Text = "V20"
                                dialog.WidthBox.MyValue = 20
                                dialog.AddEc.PerformClick()
                            End Sub)
            Ui.Run(Sub() main.EmeryCuttersToolStripMenuItem.PerformClick())
            Assert.Contains("NAME=V20", IO.File.ReadAllLines(second))
        Finally
            IO.File.Delete(second)
        End Try
        Assert.Equal({"Standard", "Zz"}, libraries)
        Assert.Equal(IO.File.ReadAllLines(DataFile("EmeryCutters", "Standard.txt")).Where(Function(l) l.StartsWith("NAME=")).Select(Function(l) l.Substring(5)), first)
        Assert.Equal({"U3"}, other)
    End Sub

    <Fact>
    Public Sub SettingSavesTheEditedSettingsOnOKForTheNextStart()
        Dim main = Program.Main()
        Dim file = DataFile("Setting.sav")
        Dim original = If(IO.File.Exists(file), IO.File.ReadAllText(file), Nothing)
        Dim speed = General.MySet.CutSimulateSpeed
        Try
            Ui.Expect("确定", Sub(f)
                                Dim grid = CType(f, MySetting).PropertyGrid1
                                TypeDescriptor.GetProperties(grid.SelectedObject)("CutSimulateSpeed").SetValue(grid.SelectedObject, 250.0)
                            End Sub)
            Ui.Run(Sub() main.SettingToolStripMenuItem.PerformClick())
            Assert.Equal(250.0, New xSetting().CutSimulateSpeed)
        Finally
            If original Is Nothing Then IO.File.Delete(file) Else IO.File.WriteAllText(file, original)
            General.MySet.CutSimulateSpeed = speed
        End Try
    End Sub

    <Fact>
    Public Sub HelpShowsTheHelpTextAndAboutNamesTheProduct()
        Dim main = Program.Main()
        Dim help As String = Nothing, product As String = Nothing
        Ui.Expect("OK", Sub(f) help = Ui.MessageOf(f))
        Ui.Run(Sub() main.HelpToolStripMenuItem1.PerformClick())
        Ui.Expect("确定", Sub(f) product = CType(f, AboutBox1).LabelProductName.Text)
        Ui.Run(Sub() main.AboutToolStripMenuItem.PerformClick())
        Assert.Equal(IO.File.ReadAllText(DataFile("Help.txt")), help)
        Assert.Equal("GlassCarver", product)
    End Sub

    <Fact>
    Public Sub ToolAndCutterBlocksReadBackAsWritten()
        Dim cutter As New xEmery_cutter With {.MyType = EmeryCutterType.W, .MyName = "W12", .Diameter = 150, .Width = 12, .Normal_Deep = 1.5, .Low_Width = 4, .Note = "n"}
        Dim cutterBack As New xEmery_cutter With {.Strings = cutter.Strings}
        Assert.True(cutterBack.IsEqual(cutter))
        Assert.Equal({"W12", "4", "n"}, {cutterBack.MyName, CStr(cutterBack.Low_Width), cutterBack.Note})

        Dim tool As New xTool With {.MyToolName = "T7", .Material = EmeryMaterial.树脂轮, .Offset_Dis = 2.5, .MyType = EmeryCutterType.U, .MyName = "U8", .Width = 8, .Normal_Deep = 2}
        Dim block = tool.Strings
        Assert.Equal({"START_TOOL", "END_TOOL"}, {block(0), block(block.Count - 1)})
        Dim toolBack As New xTool With {.Strings = block}
        Assert.True(toolBack.IsEqual(New xEmery_cutter(tool)))
        Assert.Equal({"T7", "树脂轮", "2.5", "U8"}, {toolBack.MyToolName, toolBack.Material.ToString, CStr(toolBack.Offset_Dis), toolBack.MyName})
    End Sub

    <Fact>
    Public Sub ANewSettingReadsEverySettingSaveMeWrote()
        Dim file = DataFile("Setting.sav")
        Dim original = If(IO.File.Exists(file), IO.File.ReadAllText(file), Nothing)
        Try
            Dim saved As New xSetting With {.PartSapce = 7, .MinCircleDiameter = 3, .ToPolylinePrecision = 0.2, .ToPolylineMaxArcLength = 300,
                .MaxJoinClearance = 0.75, .ArrowHeadSize = 20, .Language = "Chinese", .CutSimulateSpeed = 333, .PolylineToArc = True,
                .NoShowGcodeTypeNext = True, .PartNameHeight = 40, .RotationStep = 15, .StartPoint = StartPointType.RightTop, .LinesCanRevise = False}
            saved(AngleType.Degree) = 30
            saved.SaveMe()
            Dim read As New xSetting
            Assert.Equal({7, 3, 0.2, 300, 0.75, 20, 333, 40, 15}, {read.PartSapce, read.MinCircleDiameter, read.ToPolylinePrecision,
                read.ToPolylineMaxArcLength, read.MaxJoinClearance, read.ArrowHeadSize, read.CutSimulateSpeed, read.PartNameHeight, read.RotationStep})
            Assert.Equal({True, True, False}, {read.PolylineToArc, read.NoShowGcodeTypeNext, read.LinesCanRevise})
            Assert.Equal("Chinese", read.Language)
            Assert.Equal(StartPointType.RightTop, read.StartPoint)
            Assert.Equal(30, read(AngleType.Degree), 9)
        Finally
            If original Is Nothing Then IO.File.Delete(file) Else IO.File.WriteAllText(file, original)
        End Try
    End Sub
End Class
