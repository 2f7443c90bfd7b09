' Handles the drawing control's right-click menu and the menu commands that attach milling
' settings to the toolpath shapes the form keeps in _MyPolylines (xPolyline) and _Balls (xPoint).
' Most commands collect shapes through GetSelectObjects and show a settings dialog seeded from the
' first tracked shape. On OK they give each shape a new xMillingSet built from the dialog's result
' and redraw its milling preview on DrawBox. Object IDs queued in Deletes are removed from the
' drawing when a dialog is accepted, and the queue is emptied when it is cancelled. The lookup
' helpers find drawing objects by walking the control's lists from GetFirstObject through
' GetNextObject, for as many steps as GetListCount reports, and they map block names back to
' tracked records by numeric ID.
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Button 2 opens the context menu only while at least one object is selected. Button 1 falls
    ''' through and does nothing.
    ''' </summary>
    Private Sub DrawBox_MouseUpEvent(ByVal sender As System.Object, ByVal e As AxMICRODRAWOCXLib._DMicroDrawOcxEvents_MouseUpEvent) Handles DrawBox.MouseUpEvent
        If e.button = 2 Then
            ' RightMenu: Show right menu
            If DrawBox.GetSelectCount() > 0 Then
                ' The mouse coordinates are relative to DrawBox, so passing DrawBox as the owner
                ' puts the menu at the cursor.
                RightMenu.Show(DrawBox, New System.Drawing.Point(e.x, e.y))
            End If
        ElseIf e.button = 1 Then
        End If
    End Sub


    'Help-This App Help
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        ' Shown modally, so the main form waits until the box is closed.
        Dim aboutbox As New AboutBox1
        Call aboutbox.ShowDialog()
    End Sub

    'Help-Help
    Private Sub HelpToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem1.Click
        HelpShow()
    End Sub

    ''' <summary>
    ''' The dialog result is not acted on, so any change comes from the editor dialog itself.
    ''' </summary>
    Private Sub EmeryCuttersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmeryCuttersToolStripMenuItem.Click
        Dim Dia As Emery_Cutter_Edit = New Emery_Cutter_Edit
        If Dia.ShowDialog() = Windows.Forms.DialogResult.OK Then
        End If
    End Sub

    Private Sub ToolsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolsToolStripMenuItem.Click
        Dim Dia As Tools_Edit = New Tools_Edit
        If Dia.ShowDialog() = Windows.Forms.DialogResult.OK Then
        End If
    End Sub

    ''' <summary>
    ''' Restyles every tracked shape regardless of selection: layer "CARVER", green colour, geometry
    ''' re-read from the drawing, milling preview redrawn.
    ''' </summary>
    Private Sub SetAllLinesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetAllLinesToolStripMenuItem.Click
        Dim Mypls As ArrayList = New ArrayList
        Dim Balls As ArrayList = New ArrayList
        Dim i As Integer
        Dim PLen As Integer
        Dim MyP As xPoint

        '如果没有加工路径线,则自动添加
        If _MyPolylines.Count + _Balls.Count <= 0 Then
            ' With no tracked shapes, the DoEventOK handler is run with Nothing arguments to
            ' create them, and the count is tested again on the next step.
            Call DrawBox_DoEventOK(Nothing, Nothing)
        End If

        ' ModifyBegin and ModifyEnd bracket all the edits below as one modification, and ModifyEnd
        ' runs even when there is nothing to update.
        Call DrawBox.ModifyBegin("设置全部")
        If _MyPolylines.Count + _Balls.Count > 0 Then
            ProgressBar.Visible = True
            ProgressBar.Minimum = 1
            ' One progress step per tracked shape, points first and then polylines.
            ProgressBar.Maximum = _MyPolylines.Count + _Balls.Count
            ProgressBar.Value = 1

            ' SetAllMilling runs before any preview is drawn in the loops below.
            Call SetAllMilling()


            Try

                ' A record whose ID is no longer in the drawing is skipped but still advances the
                ' progress bar.
                For Each MyP In _Balls
                    If FindObjectByID(MyP.ID) Then
                        Call DrawBox.SetString(MyP.ID, MICRODRAWOCXLib.STRING_OPTION.STRING_LAYER, "CARVER")
                        Call DrawBox.SetLong(MyP.ID, MICRODRAWOCXLib.LONG_OPTION.LONG_COLOR_BY_LAYER, System.Drawing.Color.Green.ToArgb)

                        ' The point's position is refreshed from the drawing (vertex index -1) so
                        ' the preview is drawn where the object now sits.
                        MyP.X = DrawBox.GetPointX(MyP.ID, -1)
                        MyP.Y = DrawBox.GetPointY(MyP.ID, -1)
                        Call MyP.DrawMillingToBox(DrawBox)
                    End If

                    ProgressBar.Value += 1
                Next

                Dim PL As xPolyline
                For Each PL In _MyPolylines
                    If FindObjectByID(PL.ID) Then
                        Call DrawBox.SetString(PL.ID, MICRODRAWOCXLib.STRING_OPTION.STRING_LAYER, "CARVER")
                        Call DrawBox.SetLong(PL.ID, MICRODRAWOCXLib.LONG_OPTION.LONG_COLOR_BY_LAYER, System.Drawing.Color.Green.ToArgb)

                        ' A count of zero leaves the record's previous Points, Bulges and Closed
                        ' untouched, and the old geometry is drawn.
                        PLen = DrawBox.GetLong(PL.ID, MICRODRAWOCXLib.LONG_OPTION.LONG_PTCOUNT)
                        If PLen > 0 Then
                            ' New lists for each polyline, so no two records hold the same list
                            ' objects.
                            Mypls = New ArrayList
                            Balls = New ArrayList

                            For i = 0 To PLen - 1
                                Mypls.Add(New xPoint(DrawBox.GetPointX(PL.ID, i), DrawBox.GetPointY(PL.ID, i)))
                                ' Bulges is filled index for index with Points, using the value
                                ' the control returns for option -132 at each vertex.
                                Balls.Add(DrawBox.GetRealEx(PL.ID, i, -132))
                            Next

                            PL.Points = Mypls

                            PL.Bulges = Balls

                            ' IsClosed reports closure as the integer 1. Any other value counts as
                            ' open.
                            If DrawBox.IsClosed(PL.ID) = 1 Then
                                PL.Closed = True
                            Else
                                PL.Closed = False
                            End If


                        End If

                        Call PL.DrawMillingToBox(DrawBox)
                    End If

                    ProgressBar.Value += 1
                Next


            Catch ex As Exception

            End Try
            ' Reached after the Catch too, so the bar is hidden even if an exception stopped the
            ' loops partway.
            ProgressBar.Visible = False
        End If

        Call DrawBox.ModifyEnd()

    End Sub


    ''' <summary>
    ''' Returns True when In_ID appears in the drawing's full entity list. Each call is a linear
    ''' scan, so SetAll's loops walk the whole list once per tracked shape.
    ''' </summary>
    Private Function FindObjectByID(ByRef In_ID As Long) As Boolean
        Dim Length As Integer
        Dim i As Integer
        Dim OID As Long
        FindObjectByID = False
        Try

            ' If GetListCount throws, Length stays 0 and the scan in Finally finds nothing.
            Length = DrawBox.GetListCount(MICRODRAWOCXLib.ENTITY_OPTION.ENTLIST_ALL)

        Catch ex As Exception

        Finally
            If Length > 0 Then
                For i = 0 To Length - 1
                    ' The first step starts the list walk, and each later step advances from the
                    ' previous ID, so the order of calls matters.
                    If i = 0 Then
                        OID = DrawBox.GetFirstObject(MICRODRAWOCXLib.ENTITY_OPTION.ENTLIST_ALL)
                    Else
                        OID = DrawBox.GetNextObject(OID)
                    End If
                    If OID = In_ID Then
                        FindObjectByID = True
                        Exit For
                    End If
                Next
            End If
        End Try
    End Function


    ''' <summary>
    ''' Edits the full milling setting of the selection. SelObjects(0) holds tracked polylines, (1)
    ''' new polylines, (2) tracked points and (3) new points.
    ''' </summary>
    Private Sub SetLineToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetLineToolStripMenuItem.Click

        Dim SelObjects As ArrayList = New ArrayList

        Dim MyP As xPoint

        Dim MyPL As xPolyline
        Dim OID As Long
        Dim PolyLines As ArrayList = New ArrayList
        Dim NewPLs As ArrayList = New ArrayList
        Dim NewBalls As ArrayList = New ArrayList
        Dim Balls As ArrayList = New ArrayList

        SelObjects = GetSelectObjects()

        ' Layers are created before any dialog is shown, even if the selection turns out empty.
        Call CreateLayers(DrawBox)

        If SelObjects.Count >= 2 Then
            Call DrawBox.ModifyBegin("修改单线参数")

            PolyLines = SelObjects(0)
            NewPLs = SelObjects(1)
            Balls = SelObjects(2)
            NewBalls = SelObjects(3)

            If PolyLines.Count + NewPLs.Count + Balls.Count + NewBalls.Count > 0 Then
                Dim PropDlg As MillingSetting = New MillingSetting

                ' The dialog is seeded from the first tracked polyline, else the first tracked
                ' point, else a default set. New shapes never seed it.
                If PolyLines.Count >= 1 Then
                    MyPL = PolyLines(0)

                    PropDlg.MyMillingSet = MyPL.MillingSet
                ElseIf Balls.Count > 0 Then
                    MyP = Balls(0)

                    PropDlg.MyMillingSet = MyP.MillingSet
                Else
                    PropDlg.MyMillingSet = New xMillingSet
                End If
                ' A tracked shape may have no setting yet, so a default is put in its place.
                If PropDlg.MyMillingSet Is Nothing Then
                    PropDlg.MyMillingSet = New xMillingSet
                End If


                If PropDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Deletions wait until the user confirms, so a cancel leaves the drawing as it
                    ' was.
                    If Deletes.Count > 0 Then
                        For Each OID In Deletes
                            Call DrawBox.DeleteObject(OID)
                        Next
                        Deletes.Clear()
                    End If

                    ' New polylines are drawn first and then merged into PolyLines, so they get
                    ' the setting in the loop below.
                    If NewPLs.Count > 0 Then
                        For Each MyPL In NewPLs
                            Call MyPL.DrawMe(DrawBox)
                            PolyLines.Add(MyPL)
                        Next
                    End If

                    If PolyLines.Count > 0 Then
                        For Each MyPL In PolyLines

                            ' Each shape gets its own xMillingSet object built from the dialog's
                            ' set, rather than the dialog's instance itself.
                            MyPL.MillingSet = New xMillingSet(PropDlg.MyMillingSet)

                            Call MyPL.DrawMillingToBox(DrawBox)
                        Next
                    End If

                    ' New polylines join _MyPolylines only now, which makes them visible to
                    ' GetPLByID and later commands.
                    Call _MyPolylines.AddRange(NewPLs)

                    If NewBalls.Count > 0 Then
                        For Each MyP In NewBalls
                            MyP.MillingSet = New xMillingSet(PropDlg.MyMillingSet)

                            Call MyP.DrawMillingToBox(DrawBox)
                        Next
                    End If

                    If Balls.Count > 0 Then
                        For Each MyP In Balls
                            MyP.MillingSet = New xMillingSet(PropDlg.MyMillingSet)

                            Call MyP.DrawMillingToBox(DrawBox)
                        Next
                    End If

                    Call _Balls.AddRange(NewBalls)

                Else
                    ' On cancel, the queued IDs are dropped without being deleted from the
                    ' drawing.
                    Deletes.Clear()

                End If
            End If

            Call DrawBox.ModifyEnd()

        End If


    End Sub
    ''' <summary>
    ''' Returns the first tracked polyline with the given ID, or Nothing if there is none or the
    ''' list is empty.
    ''' </summary>
    Private Function GetPLByID(ByVal OID As Long) As xPolyline
        Dim MyPL As xPolyline
        GetPLByID = Nothing
        If _MyPolylines.Count > 0 Then
            For Each MyPL In _MyPolylines
                If MyPL.ID = OID Then
                    GetPLByID = MyPL
                    Exit For
                End If

            Next
        End If
    End Function
    ''' <summary>
    ''' Same search as GetPLByID over _Balls, and returns Nothing when there is no match.
    ''' </summary>
    Private Function GetPointByID(ByVal OID As Long) As xPoint
        Dim MyP As xPoint
        GetPointByID = Nothing
        If _Balls.Count > 0 Then
            For Each MyP In _Balls
                If MyP.ID = OID Then
                    GetPointByID = MyP
                    Exit For
                End If

            Next
        End If
    End Function

    ''' <summary>
    ''' Walks the block list: the first block is checked on its own, then Length - 1 more are
    ''' reached with GetNextObject. An empty list returns False.
    ''' </summary>
    Public Function FindBlockByName(ByVal BlockName As String) As Boolean
        Dim str As String
        Dim MyButtonID As Long
        Dim Length As Long
        Dim i As Long
        FindBlockByName = False
        Length = DrawBox.GetListCount(MICRODRAWOCXLib.ENTITY_OPTION.ENTLIST_BLOCK)

        If Length > 0 Then
            MyButtonID = DrawBox.GetFirstObject(MICRODRAWOCXLib.ENTITY_OPTION.ENTLIST_BLOCK)
            str = DrawBox.GetString(MyButtonID, MICRODRAWOCXLib.STRING_OPTION.STRING_BLOCK_NAME)
            If str = BlockName Then
                FindBlockByName = True
            Else
                For i = 1 To Length - 1
                    MyButtonID = DrawBox.GetNextObject(MyButtonID)
                    str = DrawBox.GetString(MyButtonID, MICRODRAWOCXLib.STRING_OPTION.STRING_BLOCK_NAME)
                    If str = BlockName Then
                        FindBlockByName = True
                        Exit For
                    End If
                Next
            End If
        End If
    End Function
    ''' <summary>
    ''' Same walk as FindBlockByName, but returns the matching block's ID. A result of 0 means no
    ''' block had that name.
    ''' </summary>
    Public Function GetBlockIDByName(ByVal BlockName As String) As Long
        Dim str As String
        Dim PolylineID As Long
        Dim Length As Long
        Dim j As Long
        GetBlockIDByName = 0
        Length = DrawBox.GetListCount(MICRODRAWOCXLib.ENTITY_OPTION.ENTLIST_BLOCK)

        If Length > 0 Then
            PolylineID = DrawBox.GetFirstObject(MICRODRAWOCXLib.ENTITY_OPTION.ENTLIST_BLOCK)
            str = DrawBox.GetString(PolylineID, MICRODRAWOCXLib.STRING_OPTION.STRING_BLOCK_NAME)
            If str = BlockName Then
                GetBlockIDByName = PolylineID
            Else
                For j = 1 To Length - 1
                    PolylineID = DrawBox.GetNextObject(PolylineID)
                    str = DrawBox.GetString(PolylineID, MICRODRAWOCXLib.STRING_OPTION.STRING_BLOCK_NAME)
                    If str = BlockName Then
                        GetBlockIDByName = PolylineID
                        Exit For
                    End If
                Next
            End If
        End If
    End Function
    ''' <summary>
    ''' Same flow as SetLine, using the SpeedStepSet dialog. The selected shapes still receive a new
    ''' xMillingSet built from the dialog's full set.
    ''' </summary>
    Private Sub SetSpeedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetSpeedToolStripMenuItem.Click
        Dim SelObjects As ArrayList = New ArrayList

        Dim MyP As xPoint

        Dim MyPL As xPolyline
        Dim OID As Long
        Dim PolyLines As ArrayList = New ArrayList
        Dim NewPLs As ArrayList = New ArrayList
        Dim NewBalls As ArrayList = New ArrayList
        Dim Balls As ArrayList = New ArrayList


        SelObjects = GetSelectObjects()

        Call CreateLayers(DrawBox)

        ' This handler makes no ModifyBegin or ModifyEnd call around its edits.
        If SelObjects.Count >= 2 Then
            PolyLines = SelObjects(0)
            NewPLs = SelObjects(1)
            Balls = SelObjects(2)
            NewBalls = SelObjects(3)


            If PolyLines.Count + NewPLs.Count + Balls.Count + NewBalls.Count > 0 Then
                Dim PropDlg As SpeedStepSet = New SpeedStepSet

                If PolyLines.Count >= 1 Then
                    MyPL = PolyLines(0)

                    PropDlg.MyMillingSet = MyPL.MillingSet
                ElseIf Balls.Count > 0 Then
                    MyP = Balls(0)

                    PropDlg.MyMillingSet = MyP.MillingSet
                Else
                    PropDlg.MyMillingSet = New xMillingSet
                End If
                If PropDlg.MyMillingSet Is Nothing Then
                    PropDlg.MyMillingSet = New xMillingSet
                End If


                If PropDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If Deletes.Count > 0 Then
                        For Each OID In Deletes
                            Call DrawBox.DeleteObject(OID)
                        Next
                        Deletes.Clear()
                    End If

                    If NewPLs.Count > 0 Then
                        For Each MyPL In NewPLs
                            Call MyPL.DrawMe(DrawBox)
                            PolyLines.Add(MyPL)
                        Next
                    End If

                    If PolyLines.Count > 0 Then
                        For Each MyPL In PolyLines

                            MyPL.MillingSet = New xMillingSet(PropDlg.MyMillingSet)

                            Call MyPL.DrawMillingToBox(DrawBox)
                        Next
                    End If

                    Call _MyPolylines.AddRange(NewPLs)

                    If NewBalls.Count > 0 Then
                        For Each MyP In NewBalls
                            MyP.MillingSet = New xMillingSet(PropDlg.MyMillingSet)

                            Call MyP.DrawMillingToBox(DrawBox)
                        Next
                    End If

                    If Balls.Count > 0 Then
                        For Each MyP In Balls
                            MyP.MillingSet = New xMillingSet(PropDlg.MyMillingSet)

                            Call MyP.DrawMillingToBox(DrawBox)
                        Next
                    End If

                    Call _Balls.AddRange(NewBalls)

                Else
                    Deletes.Clear()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sets the closing ratio on the selected tracked polylines only. New polylines in
    ''' SelObjects(1) are read but get no change.
    ''' </summary>
    Private Sub SetClosedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetClosedToolStripMenuItem.Click
        Dim SelObjects As ArrayList = New ArrayList

        Dim MyPL As xPolyline
        Dim PolyLines As ArrayList = New ArrayList
        Dim NewPLs As ArrayList = New ArrayList

        SelObjects = GetSelectObjects()
        Call CreateLayers(DrawBox)

        If SelObjects.Count >= 2 Then
            PolyLines = SelObjects(0)
            NewPLs = SelObjects(1)

            If PolyLines.Count > 0 Then
                ' A percentage from 1 to 100 in steps of 1, starting at 20.
                Dim dlg As DoubleEdit = New DoubleEdit
                dlg.Unit = "%"
                dlg.MyStartValue = 1
                dlg.MyStepValue = 1
                dlg.MyEndValue = 100
                dlg.MyValue = 20
                dlg.Text = "闭合比例"

                If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If PolyLines.Count > 0 Then

                        For Each MyPL In PolyLines
                            ' Polylines without a setting get a default one first, so SetAllData
                            ' has an object to write to.
                            If MyPL.MillingSet Is Nothing Then
                                MyPL.MillingSet = New xMillingSet
                            End If
                            ' The percentage becomes a fraction: 20 entered gives 0.2.
                            MyPL.MillingSet.CloseShapeRelen.SetAllData(dlg.MyValue / 100)

                            Call MyPL.DrawMillingToBox(DrawBox)
                        Next

                    End If
                End If

                ' Runs whether or not OK was pressed, emptying the queue without deleting
                ' anything.
                Call Deletes.Clear()

            End If

            If PolyLines.Count + NewPLs.Count > 0 Then

            End If
        End If

    End Sub

    ''' <summary>
    ''' Edits lead settings. It reads only SelObjects(0) and (1): entries from (1) are drawn and
    ''' merged into (0), every entry gets the dialog's set, and (1) is appended to _MyPolylines.
    ''' </summary>
    Private Sub SetLeadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetLeadToolStripMenuItem.Click

        Dim SelObjects As ArrayList = New ArrayList

        Dim MyPL As xPolyline
        Dim OID As Long
        Dim NewPLs As ArrayList = New ArrayList
        Dim NewBalls As ArrayList = New ArrayList


        SelObjects = GetSelectObjects()

        Call CreateLayers(DrawBox)

        If SelObjects.Count >= 2 Then
            NewPLs = SelObjects(0)
            NewBalls = SelObjects(1)


            If NewPLs.Count + NewBalls.Count > 0 Then
                Dim PropDlg As LeadSet = New LeadSet

                ' The dialog is seeded from the first entry of SelObjects(0), else a default set.
                If NewPLs.Count >= 1 Then
                    MyPL = NewPLs(0)

                    PropDlg.MyMillingSet = MyPL.MillingSet
                Else
                    PropDlg.MyMillingSet = New xMillingSet
                End If
                If PropDlg.MyMillingSet Is Nothing Then
                    PropDlg.MyMillingSet = New xMillingSet
                End If


                If PropDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If Deletes.Count > 0 Then
                        For Each OID In Deletes
                            Call DrawBox.DeleteObject(OID)
                        Next
                        Deletes.Clear()
                    End If

                    If NewBalls.Count > 0 Then
                        For Each MyPL In NewBalls
                            Call MyPL.DrawMe(DrawBox)
                            NewPLs.Add(MyPL)
                        Next
                    End If

                    If NewPLs.Count > 0 Then
                        For Each MyPL In NewPLs

                            MyPL.MillingSet = New xMillingSet(PropDlg.MyMillingSet)

                            Call MyPL.DrawMillingToBox(DrawBox)
                        Next
                    End If

                    Call _MyPolylines.AddRange(NewBalls)

                Else
                    Deletes.Clear()

                End If
            End If


        End If


    End Sub

    ''' <summary>
    ''' Uses the current selection, or every entity when nothing is selected. It returns a two-item
    ''' list: tracked polylines, then tracked points.
    ''' </summary>
    Private Function GetSelectOrAllObjects() As ArrayList
        Dim OID As Long
        Dim Length As Integer
        Dim i As Integer
        Dim PolyLines As ArrayList = New ArrayList
        Dim Balls As ArrayList = New ArrayList
        Dim newBalls As ArrayList = New ArrayList
        Dim Strs As String

        Dim PolyLine As xPolyline
        Dim Ball As xPoint

        Length = DrawBox.GetSelectCount()
        If Length > 0 Then
            For i = 0 To Length - 1
                OID = DrawBox.GetSelectObject(i)
                newBalls.Add(OID)
            Next
        Else
            Try
                ' A failure here leaves Length at 0, so the Finally block collects nothing.
                Length = DrawBox.GetListCount(MICRODRAWOCXLib.ENTITY_OPTION.ENTLIST_ALL)
            Catch ex As Exception

            Finally
                If Length > 0 Then
                    For i = 0 To Length - 1
                        If i = 0 Then
                            OID = DrawBox.GetFirstObject(MICRODRAWOCXLib.ENTITY_OPTION.ENTLIST_ALL)
                        Else
                            OID = DrawBox.GetNextObject(OID)
                        End If
                        newBalls.Add(OID)
                    Next
                End If
            End Try
        End If


        If newBalls.Count > 0 Then
            For Each OID In newBalls
                ' Only objects of type 22 are considered. Their block name is read as the numeric
                ' ID of a tracked record.
                If DrawBox.GetObjectType(OID) = 22 Then
                    Strs = DrawBox.GetString(OID, MICRODRAWOCXLib.STRING_OPTION.STRING_BLOCK_NAME)
                    ' Val reads leading digits, so a block named "105" looks up ID 105. A name
                    ' with no leading digits gives 0, and an unmatched ID adds nothing.
                    PolyLine = GetPLByID(Val(Strs))
                    If PolyLine IsNot Nothing Then
                        PolyLines.Add(PolyLine)
                    Else
                        ' Points are searched only when no polyline has that ID, so a polyline
                        ' wins if both share an ID.
                        Ball = GetPointByID(Val(Strs))
                        If Ball IsNot Nothing Then
                            Balls.Add(Ball)
                        End If
                    End If
                End If
            Next
        End If

        ' Callers index the result by position: 0 for polylines, 1 for points.
        GetSelectOrAllObjects = New ArrayList
        GetSelectOrAllObjects.Add(PolyLines)
        GetSelectOrAllObjects.Add(Balls)
    End Function

End Class
