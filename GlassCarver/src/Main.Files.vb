' Handles the main form's file and editing commands, and keeps the drawing control DrawBox in step
' with the held plate (_MyPlate), polylines (_MyPolylines) and points (_Balls). The open file's
' path lives in the window title between angle brackets, and MyFileName reads and writes it there.
' Files ending in .gcb are saved as marker-delimited text through SaveMillingFile and loaded back
' through ReadMillingFile, which then redraws each object; any other extension is opened or saved
' by DrawBox itself. Toolbar buttons forward to the matching menu handlers. The link and explode
' commands merge or split the selected shapes, delete the old drawing objects and redraw the
' results.
Imports System.IO
Partial Public Class Main
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Parses the title on "&lt;": for "GlassCarver&lt;C:\a.gcb&gt;" the split gives
    ''' {"GlassCarver", "C:\a.gcb&gt;"}, so the getter returns "C:\a.gcb"; a title with no "&lt;" or
    ''' more than one yields "". The setter replaces an existing bracketed name or appends one, and
    ''' an empty value strips the bracketed part only when exactly one is present.
    ''' </summary>
    Public Property MyFileName() As String
        Get
            Dim mysv As String = ""
            Dim S() As String = Split(Me.Text, "<")
            If S.Count = 2 Then
                mysv = S(1).Replace(">", "")
            End If
            MyFileName = mysv
        End Get
        Set(value As String)
            If value <> "" Then
                Dim S() As String = Split(Me.Text, "<")
                If S.Count = 2 Then
                    Me.Text = S(0) & "<" & value & ">"
                Else
                    Me.Text = Me.Text & "<" & value & ">"
                End If
            Else
                Dim S() As String = Split(Me.Text, "<")
                If S.Count = 2 Then
                    Me.Text = S(0)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Goes straight to saving G-code and skips the tool dialog that
    ''' CreateGcodeToolStripMenuItem_Click shows first.
    ''' </summary>
    Private Sub CreateGcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateGcode.Click
        SaveGcodeToolStripMenuItem1_Click(Nothing, Nothing)
    End Sub

    Private Sub ReturnGcodeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReturnGcodeToolStripMenuItem.Click
        ReturnGcodeFromFile_Click(Nothing, Nothing)
    End Sub

    Private Sub SettingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingToolStripMenuItem.Click
        Dim MySetForm As New MySetting
        MySetForm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Writes START_CARVER, then an optional plate section, polylines section and points section,
    ''' then END_CARVER. A section with no objects is left out entirely. Each object supplies its
    ''' own lines through Strings, and ReadMillingFile rebuilds objects from the same lines.
    ''' </summary>
    Private Sub SaveMillingFile(ByVal Sfile As String)
        Dim XX As New ArrayList
        Dim npl As xPolyline
        Dim nxpp As xPoint
        XX.Add("START_CARVER")

        If _MyPlate IsNot Nothing Then
            XX.Add("START_PLATE")
            XX.AddRange(_MyPlate.Strings)
            XX.Add("END_PLATE")
        End If

        If _MyPolylines.Count > 0 Then
            XX.Add("START_POLYLINES")
            For Each npl In _MyPolylines
                XX.AddRange(npl.Strings)
            Next
            XX.Add("END_POLYLINES")
        End If
        If _Balls.Count > 0 Then
            XX.Add("START_BALLS")
            For Each nxpp In _Balls
                XX.AddRange(nxpp.Strings)
            Next
            XX.Add("END_BALLS")
        End If

        XX.Add("END_CARVER")
        General.WriteFile(XX, Sfile)
    End Sub
    ''' <summary>
    ''' Rebuilds objects by scanning the lines with a small state machine. flaghere records the
    ''' enclosing section, and every line that is not a marker is appended to slist until the
    ''' closing marker of the object. If the file does not exist, nothing is changed or drawn.
    ''' </summary>
    Private Sub ReadMillingFile(ByVal Ofile As String)
        If IO.File.Exists(Ofile) = True Then
            ' Only the polyline and point lists are reset here; _MyPlate keeps any earlier value
            ' unless the file holds a plate section, so callers clear it first.
            _MyPolylines = New ArrayList
            _Balls = New ArrayList
            Dim XX As New ArrayList
            XX = General.ReadFile(Ofile)
            Dim flaghere As String = ""
            If XX.Count > 0 Then
                Dim inps As xPoint
                Dim slist As New ArrayList
                Dim npl As xPolyline
                Dim ss As String
                For Each ss In XX
                    Select Case ss
                        Case "START_PLATE"
                            flaghere = "PLATE"

                        Case "END_PLATE"
                            flaghere = ""

                        Case "START_POLYLINES"
                            flaghere = "POLYLINES"

                        Case "END_POLYLINES"
                            flaghere = ""

                        ' Example: the lines START_POLYLINES, START_POLYLINE, a, b, END_POLYLINE,
                        ' END_POLYLINES build slist {START_POLYLINE, a, b, END_POLYLINE} and add
                        ' one xPolyline to _MyPolylines.
                        Case "START_POLYLINE"
                            slist = New ArrayList
                            slist.Add(ss)

                        Case "END_POLYLINE"
                            slist.Add(ss)
                            npl = New xPolyline
                            npl.Strings = slist
                            ' The section flag decides where the finished polyline goes: inside
                            ' the plate section it becomes _MyPlate, inside the polylines section
                            ' it is added to the list, and anywhere else it is built but kept
                            ' nowhere.
                            If flaghere = "PLATE" Then
                                _MyPlate = npl
                            ElseIf flaghere = "POLYLINES" Then
                                _MyPolylines.Add(npl)
                            End If

                        ' A point sets its own flag and clears it at END_BALL, so START_BALLS and
                        ' END_BALLS fall through to Case Else.
                        Case "START_BALL"
                            flaghere = "BALL"
                            slist = New ArrayList
                            slist.Add(ss)

                        Case "END_BALL"
                            slist.Add(ss)
                            ' The point is created at (0, 0), and its position then comes from the
                            ' lines assigned to Strings.
                            inps = New xPoint(0, 0)
                            inps.Strings = slist
                            _Balls.Add(inps)
                            flaghere = ""

                        Case Else
                            slist.Add(ss)

                    End Select
                Next
            End If
            ' Drawing happens only after the whole file is parsed. An object gets a milling path
            ' on screen only when its MillingSet was restored.
            If _MyPlate IsNot Nothing Then
                _MyPlate.DrawMe(DrawBox)
            End If
            If _MyPolylines.Count > 0 Then
                For Each npl As xPolyline In _MyPolylines
                    npl.DrawMe(DrawBox)
                    If npl.MillingSet IsNot Nothing Then
                        npl.DrawMillingToBox(DrawBox)
                    End If
                Next
            End If
            If _Balls.Count > 0 Then
                For Each inps As xPoint In _Balls
                    inps.DrawMe(DrawBox)

                    If inps.MillingSet IsNot Nothing Then
                        inps.DrawMillingToBox(DrawBox)
                    End If
                Next
            End If
        End If
    End Sub
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        Dim OpenFile1 As New OpenFileDialog
        OpenFile1.Filter = "CAD file(*.dxf)|*.dxf|Glass carver file(*.gcb)|*.gcb|CAD file(*.dwg)|*.dwg|All file(*.*)|*.*"
        OpenFile1.Multiselect = False
        OpenFile1.CheckFileExists = True
        OpenFile1.ShowHelp = False
        If OpenFile1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' Plate, polylines, points and G-code are cleared before either kind of file is loaded.
            _MyPlate = Nothing
            _MyPolylines = New ArrayList
            _Balls = New ArrayList
            MillingGcodeList.ClearAllObjects()
            MillingGcodeList.Gcodes = New ArrayList
            Dim MyFileInfo As System.IO.FileInfo
            MyFileInfo = New System.IO.FileInfo(OpenFile1.FileName)
            Me.MyFileName = OpenFile1.FileName
            ' UCase makes the extension test case-insensitive, so ".gcb" and ".GCB" both take the
            ' carver-file path. Any other extension is handed to DrawBox.OpenFile, and the held
            ' lists stay empty.
            If UCase(MyFileInfo.Extension) = ".GCB" Then
                ' A blank drawing and the carving layers must exist before ReadMillingFile draws
                ' into DrawBox. ZoomAll then fits the loaded objects into view.
                DrawBox.NewFile("")
                General.CreateLayers(DrawBox)
                ReadMillingFile(MyFileInfo.FullName)
                DrawBox.ZoomAll()
            Else
                DrawBox.OpenFile(MyFileInfo.FullName)
            End If
        End If
    End Sub
    ''' <summary>
    ''' With no name in the title this falls back to Save As. Otherwise the stored name's extension
    ''' picks the same two save paths that Open uses.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        If Me.MyFileName = "" Then
            SaveAsToolStripMenuItem_Click(Nothing, Nothing)
        Else
            Dim MyFileInfo As System.IO.FileInfo
            MyFileInfo = New System.IO.FileInfo(Me.MyFileName)
            If UCase(MyFileInfo.Extension) = ".GCB" Then
                SaveMillingFile(Me.MyFileName)
            Else
                DrawBox.SaveFile(Me.MyFileName)
            End If
        End If
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        Dim SaveFile1 As New SaveFileDialog
        ' The dialog is offered only when at least one polyline is held; with only a plate or
        ' points, the command does nothing.
        If _MyPolylines.Count > 0 Then
            SaveFile1.CheckPathExists = True
            SaveFile1.ShowHelp = False
            SaveFile1.AddExtension = True
            SaveFile1.Filter = "Glass carver file(*.gcb)|*.gcb|CAD file(*.dwg)|*.dwg|CAD file(*.dxf)|*.dxf|All file(*.*)|*.*"
            SaveFile1.FileName = Me.MyFileName
            If SaveFile1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Dim MyFileInfo As System.IO.FileInfo
                MyFileInfo = New System.IO.FileInfo(SaveFile1.FileName)
                ' The title takes the new name before writing, so a later Save reuses this path
                ' and format.
                Me.MyFileName = SaveFile1.FileName
                If UCase(MyFileInfo.Extension) = ".GCB" Then
                    SaveMillingFile(SaveFile1.FileName)
                Else
                    DrawBox.SaveFile(SaveFile1.FileName)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clears the title name, the held objects and the G-code, then starts a blank drawing with the carving layers.
    ''' </summary>
    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
        Me.MyFileName = ""
        _MyPlate = Nothing
        _MyPolylines = New ArrayList
        _Balls = New ArrayList
        MillingGcodeList.Gcodes = New ArrayList
        ' Layers are created after NewFile so that they belong to the fresh drawing.
        DrawBox.NewFile("")
        General.CreateLayers(DrawBox)
    End Sub

    Private Sub UndoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoToolStripMenuItem.Click
        ' Undo runs only when DrawBox reports a nonzero undo state. Any exception from the control
        ' is swallowed, so a failed undo leaves the drawing unchanged without a message.
        If DrawBox.IsCanUndo <> 0 Then
            Try
                DrawBox.Undo()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub RedoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RedoToolStripMenuItem.Click
        If DrawBox.IsCanRedo <> 0 Then
            Try
                DrawBox.Redo()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Each toolbar button below passes Nothing to a menu handler, so the menu handler's body is
    ''' the one place to change what the command does.
    ''' </summary>
    Private Sub NewTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewTool.Click
        NewToolStripMenuItem_Click(Nothing, Nothing)
    End Sub
    Private Sub OpenTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenTool.Click
        OpenToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub SaveTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveTool.Click
        SaveToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub SaveAsTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsTool.Click
        SaveAsToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub UndoTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoTool.Click
        UndoToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub RedoTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RedoTool.Click
        RedoToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub EmeryCutterTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmeryCutterTool.Click
        EmeryCuttersToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub ToolSTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolSTool.Click
        ToolsToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub SettingTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingTool.Click
        SettingToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub LinkAllTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkAllTool.Click
        LinkAllToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub SetLineTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetLineTool.Click
        SetLineToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub SetAllLinesTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetAllLinesTool.Click
        SetAllLinesToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub CreateGcodeTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateGcodeTool.Click
        SaveGcodeToolStripMenuItem1_Click(Nothing, Nothing)
    End Sub

    Private Sub ReturnGcodeTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReturnGcodeTool.Click
        ReturnGcodeToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub HelpTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpTool.Click
        HelpToolStripMenuItem1_Click(Nothing, Nothing)
    End Sub

    Private Sub AboutTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutTool.Click
        AboutToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Merges selected shapes. Element 0 of the selection holds polylines and element 1 the others,
    ''' and both are handled together as xPolyline. The first remaining item repeatedly tries to
    ''' absorb each later one through AddaSurfacePolylinetoMe. On a merge, the absorbed item is
    ''' removed from the drawing, from _MyPolylines and from blocks named by its ID, and the scan
    ''' restarts because the indices have shifted. When nothing more merges, the first item is moved
    ''' into AllBalls, which is reused here as the list of results.
    ''' </summary>
    Private Sub LinkLinesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLinesToolStripMenuItem.Click
        Dim AllObjects As New ArrayList
        Dim AllEnptyObjects As New ArrayList
        Dim RetObjects As New ArrayList
        Dim AllPolylines As New ArrayList
        Dim AllBalls As New ArrayList
        Dim AllSurface As New ArrayList
        Dim pl1, pl2 As xPolyline
        Dim bl As Boolean

        AllObjects = GetSelectObjects()
        General.CreateLayers(DrawBox)
        If AllObjects.Count >= 2 Then
            AllPolylines = AllObjects(0)
            AllBalls = AllObjects(1)
            AllPolylines.AddRange(AllBalls)
            AllBalls = New ArrayList
            ' Example: with A, B, C where A absorbs both, B merges at i = 1 and is removed, the
            ' rescan merges C, a further scan finds nothing, and A moves to the results, leaving
            ' the list empty.
            Do While AllPolylines.Count > 1

                bl = True
                Do While bl = True
                    Dim i As Integer
                    bl = False
                    i = 1
                    pl1 = AllPolylines(0)
                    For i = 1 To AllPolylines.Count - 1
                        pl2 = AllPolylines(i)
                        If pl1.AddaSurfacePolylinetoMe(pl2) = True Then
                            Try
                                DrawBox.DeleteObject(pl2.ID)
                            Catch ex As Exception

                            End Try
                            RemovePolylineInMypls(pl2)
                            RemoveInsertByName(pl2.ID)
                            AllPolylines.RemoveAt(i)
                            bl = True
                            Exit For
                        End If
                    Next

                Loop
                pl1 = AllPolylines(0)
                AllBalls.Add(pl1)
                AllPolylines.RemoveAt(0)

            Loop
            If AllBalls.Count > 0 Then

                Dim i As Integer

                ' Each result is first cleared from the drawing, both its blocks and its own
                ' object, and then drawn again so the screen shows its merged shape and milling
                ' path.
                For i = 0 To AllBalls.Count - 1
                    pl1 = AllBalls(i)
                    RemoveInsertByName(pl1.ID)
                    DrawBox.DeleteObject(pl1.ID)

                    pl1.DrawMe(DrawBox)
                    If pl1.MillingSet IsNot Nothing Then
                        pl1.DrawMillingToBox(DrawBox)
                    End If
                Next

            End If
        End If

    End Sub
    ''' <summary>
    ''' Removes only the first held polyline whose ID matches and returns True when one was found.
    ''' Inpl is only read, despite ByRef.
    ''' </summary>
    Private Function RemovePolylineInMypls(ByRef Inpl As xPolyline) As Boolean
        Dim i As Integer
        Dim pl As xPolyline
        Dim bl As Boolean = False
        If _MyPolylines.Count > 0 Then
            For i = 0 To _MyPolylines.Count - 1
                pl = _MyPolylines(i)
                If pl.ID = Inpl.ID Then
                    Try
                        _MyPolylines.RemoveAt(i)
                    Catch ex As Exception

                    End Try
                    bl = True
                    Exit For
                End If
            Next
        End If
        Return bl
    End Function
    ''' <summary>
    ''' Deletes every drawing object with type code 22 whose block name equals Bname, and returns
    ''' True if any was deleted. Callers pass an object ID here, so the ID is compared as text.
    ''' </summary>
    Private Function RemoveInsertByName(ByVal Bname As String) As Boolean
        Dim i As Integer
        Dim alist As New ArrayList
        Dim svid As Long
        Dim cou As Integer
        Dim bl As Boolean = False
        Try
            cou = DrawBox.GetListCount(MICRODRAWOCXLib.ENTITY_OPTION.ENTLIST_ALL)
        Catch ex As Exception

        Finally
            ' If counting failed, cou is still 0 and no objects are visited. Ids are all gathered
            ' before any deletion, so the GetNextObject walk never starts from an object that is
            ' already gone.
            If cou > 0 Then
                For i = 0 To cou - 1
                    If i = 0 Then
                        svid = DrawBox.GetFirstObject(MICRODRAWOCXLib.ENTITY_OPTION.ENTLIST_ALL)
                    Else
                        svid = DrawBox.GetNextObject(svid)
                    End If
                    alist.Add(svid)
                Next
            End If

            If alist.Count > 0 Then
                For Each svid In alist
                    ' Ids of zero or below are skipped before the type is queried.
                    If svid > 0 Then
                        If DrawBox.GetObjectType(svid) = 22 Then
                            If DrawBox.GetString(svid, MICRODRAWOCXLib.STRING_OPTION.STRING_BLOCK_NAME) = Bname Then
                                bl = True
                                DrawBox.DeleteObject(svid)
                            End If
                        End If
                    End If

                Next
            End If
        End Try
        Return bl
    End Function

    Private Sub CreateGcodeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateGcodeToolStripMenuItem.Click

        ' When nothing is held, DrawBox_DoEventOK gets a chance to fill the lists, and the counts
        ' are checked again afterwards.
        If _MyPolylines.Count + _Balls.Count = 0 Then
            Me.DrawBox_DoEventOK(Nothing, Nothing)
        End If
        If _MyPolylines.Count + _Balls.Count > 0 Then
            Dim ToolSelectForm As New ToolSelect

            Dim polyline1 As xPolyline
            Dim Ball1 As xPoint

            If _MyPolylines.Count + _Balls.Count > 0 Then

                ' The dialog starts from the first polyline's milling settings, or the first
                ' point's when there are no polylines. A new default xMillingSet is used when that
                ' object has none.
                If _MyPolylines.Count > 0 Then
                    polyline1 = _MyPolylines(0)
                    ToolSelectForm.MyMillingSet = polyline1.MillingSet
                ElseIf _Balls.Count > 0 Then
                    Ball1 = _Balls(0)
                    ToolSelectForm.MyMillingSet = Ball1.MillingSet
                End If
            End If
            If ToolSelectForm.MyMillingSet Is Nothing Then
                ToolSelectForm.MyMillingSet = New xMillingSet
            End If
            If ToolSelectForm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                If _MyPolylines.Count > 0 Then
                    For Each polyline1 In _MyPolylines
                        ' Each object gets its own new xMillingSet built from the dialog's set,
                        ' and its layer name is set to CARVER.
                        polyline1.MillingSet = New xMillingSet(ToolSelectForm.MyMillingSet)
                        polyline1.Layer = "CARVER"
                    Next
                End If
                If _Balls.Count > 0 Then
                    For Each Ball1 In _Balls
                        Ball1.MillingSet = New xMillingSet(ToolSelectForm.MyMillingSet)
                        Ball1.Layer = "CARVER"
                    Next
                End If
                ' The drawing objects are moved to the CARVER layer, coloured green and given
                ' milling paths. An exception stops the loops, so later objects are not updated,
                ' but the G-code save below still runs.
                Try
                    For Each Ball1 In _Balls
                        DrawBox.SetString(Ball1.ID, MICRODRAWOCXLib.STRING_OPTION.STRING_LAYER, "CARVER")
                        DrawBox.SetLong(Ball1.ID, MICRODRAWOCXLib.LONG_OPTION.LONG_COLOR_BY_LAYER, System.Drawing.Color.Green.ToArgb())
                        Ball1.DrawMillingToBox(DrawBox)
                    Next

                    For Each polyline1 In _MyPolylines
                        DrawBox.SetString(polyline1.ID, MICRODRAWOCXLib.STRING_OPTION.STRING_LAYER, "CARVER")
                        DrawBox.SetLong(polyline1.ID, MICRODRAWOCXLib.LONG_OPTION.LONG_COLOR_BY_LAYER, System.Drawing.Color.Green.ToArgb())
                        polyline1.DrawMillingToBox(DrawBox)
                    Next
                Catch ex As Exception

                End Try
                SaveGcodeToolStripMenuItem1_Click(Nothing, Nothing)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes the drawing object and the held entry for the first polyline with ID Rid. With no
    ''' match nothing changes.
    ''' </summary>
    Private Sub RemovePolyLineByID(ByVal Rid As Long)
        Dim i As Integer
        Dim pl As xPolyline
        If _MyPolylines.Count > 0 Then
            For i = 0 To _MyPolylines.Count - 1
                pl = _MyPolylines(i)
                If pl.ID = Rid Then
                    DrawBox.DeleteObject(Rid)
                    _MyPolylines.RemoveAt(i)
                    Exit For
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Splits selected shapes. Each selected polyline is replaced by the pieces from Expload: the
    ''' original leaves _MyPolylines and the drawing, the pieces are added to _MyPolylines, and each
    ''' piece is drawn with its milling path when it has one.
    ''' </summary>
    Private Sub ExplainToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExplainToolStripMenuItem.Click
        Dim AllObjects As New ArrayList
        Dim AllEnptyObjects As New ArrayList
        Dim RetObjects As New ArrayList
        Dim AllPolylines As New ArrayList
        Dim AllrectAngles As New ArrayList
        Dim alllines As New ArrayList
        Dim AllBalls As New ArrayList
        Dim AllSurface As New ArrayList
        Dim pl1, pl2 As xPolyline

        Dim explodelist As ArrayList

        AllObjects = GetSelectObjects()
        General.CreateLayers(DrawBox)
        If AllObjects.Count >= 2 Then
            AllPolylines = AllObjects(0)
            AllBalls = AllObjects(1)


            If AllPolylines.Count > 0 Then
                For Each pl1 In AllPolylines
                    explodelist = pl1.Expload
                    If AllObjects.Count > 0 Then
                        RemovePolyLineByID(pl1.ID)
                        RemoveInsertByName(pl1.ID)
                        _MyPolylines.AddRange(explodelist)
                        For Each pl2 In explodelist
                            pl2.DrawMe(DrawBox)
                            If pl2.MillingSet IsNot Nothing Then
                                pl2.DrawMillingToBox(DrawBox)
                            End If
                        Next
                    End If
                Next

            End If

            ' Items from the second selection group are split with ExploadMe. The original is
            ' deleted only when at least one piece comes back, and a failed delete is ignored
            ' before the pieces are drawn.
            If AllBalls.Count > 0 Then
                Dim i As Integer
                For i = 0 To AllBalls.Count - 1
                    pl1 = AllBalls(i)
                    explodelist = pl1.ExploadMe()
                    If explodelist.Count > 0 Then
                        RemoveInsertByName(pl1.ID)
                        Try
                            DrawBox.DeleteObject(pl1.ID)
                        Catch ex As Exception

                        End Try
                        For Each pl2 In explodelist
                            pl2.DrawMe(DrawBox)
                        Next
                    End If
                Next
            End If
        End If
    End Sub
End Class
