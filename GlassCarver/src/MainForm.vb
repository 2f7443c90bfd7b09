' Runs when the drawing control raises DoEventOK: it reads every entity in the control, converts
' each one into a shape object, and turns the shapes that pass size checks into polylines in
' _MyPolylines, while points go to _Balls. The converted entities are deleted from the control and
' redrawn from those lists. The user may choose to have LinkAll join connectable polylines.
' GetPlate then looks for an axis-aligned rectangle to use as the plate. If none is found, a plate
' dialog opens, prefilled with the drawing's extent. SetAllMilling and the link menu item work on
' the same two lists afterwards, so they only have content once a read has run.
Imports System.Math
Imports MICRODRAWOCXLib

Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "Read"
    ''' <summary>
    ''' Works in three stages: gather entity IDs, build one shape per supported entity type, then
    ''' convert shapes to polylines, remove the originals and redraw. Point shapes are not deleted
    ''' from the control; they are only collected into _Balls.
    ''' </summary>
    Private Sub DrawBox_DoEventOK(ByVal sender As System.Object, ByVal e As AxMICRODRAWOCXLib._DMicroDrawOcxEvents_DoEventOKEvent) Handles DrawBox.DoEventOK
        Dim i&, j&
        Dim objID&
        ' Layers are created before anything is read or drawn, so the layer names assigned below
        ' already exist when shapes are redrawn.
        General.CreateLayers(Me.DrawBox)
        ' Starts a fresh G-code list, so output from an earlier read does not carry over into this
        ' one.
        Me.MillingGcodeList.Gcodes = New ArrayList
        '--------------初始化------------------------------
        Dim ItelIDs As New ArrayList              '存放所选取的 ID
        Dim ListShapes As New ArrayList           '存放所有的图元
        Dim SelectShapes As New ArrayList         '存放所选取的图元
        Dim sPt(2), ePt(2), rPt(2) As Double
        Dim acount As Long
        Dim tmpPtList As New ArrayList '存放顶点坐标链表
        Dim tmpAexList As New ArrayList   '存放顶点凸度链表
        Dim shapeCount As Long
        Dim tmpShape As xShape
        Dim tmpLine As xLine
        Dim tmpBall As xPoint
        Dim tmpCircle As xCircle
        Dim tmpArc As xArc
        Dim TmpEllipseArc As xEllipseArc
        Dim tmpEllipse As xEllipse
        Dim tmpSpline As xSpline
        Dim EdgePsCount As Long
        '-------------找出所有的图元------------------------
        Try
            ' If GetListCount throws, shapeCount keeps its default of 0. The Catch exits, but the
            ' Finally block still runs and skips all its work because the count is not above zero.
            shapeCount = Me.DrawBox.GetListCount(ENTITY_OPTION.ENTLIST_ALL)
        Catch ex As Exception
            Exit Sub
        Finally
            If shapeCount > 0 Then
                ' Walks the control's entity chain: the first ID comes from GetFirstObject, and
                ' each later one from GetNextObject on the previous ID. All IDs are gathered
                ' before any entity is deleted further down.
                For j = 0 To shapeCount - 1
                    If j = 0 Then
                        objID = Me.DrawBox.GetFirstObject(ENTITY_OPTION.ENTLIST_ALL)
                    Else
                        objID = Me.DrawBox.GetNextObject(objID)
                    End If
                    ItelIDs.Add(objID)
                Next
                '-----把所有的图元转换为 xShape Class 的集合，并且把图元转化为xline, xplyline, xpolyline, xcirle, xArc, xspline, xellips,xtext, Mtext 类------
                If ItelIDs.Count > 0 Then
                    For Each objID In ItelIDs
                        ' IDs that are zero or negative are skipped entirely.
                        If objID > 0 Then
                            SelectShapes.Add(objID)
                            ' The numeric type code picks the shape class. Visual Basic runs only
                            ' the matching case, so the empty cases produce no shape for their
                            ' codes.
                            Select Case Me.DrawBox.GetObjectType(objID)
                                Case 0
                                    ' A point entity is read from its coordinate at index -1.
                                    tmpShape = New xPoint(Me.DrawBox.GetPointX(objID, -1), Me.DrawBox.GetPointY(objID, -1))
                                    tmpShape.Layer = Me.DrawBox.GetString(objID, STRING_OPTION.STRING_LAYER)
                                    tmpShape.ID = objID
                                    ListShapes.Add(tmpShape)
                                Case 1
                                    sPt(0) = Me.DrawBox.GetPointX(objID, -1)
                                    sPt(1) = Me.DrawBox.GetPointY(objID, -1)
                                    ePt(0) = Me.DrawBox.GetPointX(objID, -2)
                                    ePt(1) = Me.DrawBox.GetPointY(objID, -2)
                                    ' A line is built from the coordinates at index -1 and index
                                    ' -2.
                                    tmpShape = New xLine(sPt(0), sPt(1), ePt(0), ePt(1))
                                    tmpShape.Layer = Me.DrawBox.GetString(objID, STRING_OPTION.STRING_LAYER)
                                    tmpShape.ID = objID
                                    ListShapes.Add(tmpShape)

                                Case 2
                                    Dim polyline As AsPtList
                                    polyline = Me.DrawBox.GetPtList(objID)
                                    ' Every vertex of this point-list entity gets a value of 0.0
                                    ' in the parallel value list, so the two lists stay the same
                                    ' length.
                                    If polyline.count > 0 Then
                                        tmpPtList = New ArrayList
                                        tmpAexList = New ArrayList
                                        For i = 0 To polyline.count - 1
                                            With polyline
                                                tmpPtList.Add(New xPoint(.Points(i).x, .Points(i).y))
                                                tmpAexList.Add(0.0)
                                            End With
                                        Next
                                    End If
                                    tmpShape = New xPolyline(tmpPtList, tmpAexList)
                                    tmpShape.Layer = Me.DrawBox.GetString(objID, STRING_OPTION.STRING_LAYER)
                                    tmpShape.ID = objID
                                    ListShapes.Add(tmpShape)


                                ' Codes 3, 4 and 5 have empty cases and do not fall through, so
                                ' only code 6 reaches the circle code below.
                                Case 3
                                Case 4
                                Case 5
                                Case 6
                                    sPt(0) = Me.DrawBox.GetPointX(objID, -3)
                                    sPt(1) = Me.DrawBox.GetPointY(objID, -3)
                                    sPt(2) = Me.DrawBox.GetReal(objID, -103)
                                    tmpShape = New xCircle(sPt(0), sPt(1), sPt(2))
                                    tmpShape.Layer = Me.DrawBox.GetString(objID, STRING_OPTION.STRING_LAYER)
                                    ' A circle on layer A3, A5 or A7 is moved, both in the control
                                    ' and in the shape, to the next layer (A4, A6 or A8). A new
                                    ' line is also created on the original layer. For example, a
                                    ' circle read as (10, 20) with a -103 value of 5 on A3 gets a
                                    ' line from (10, 20) to (15, 20) on A3.
                                    If tmpShape.Layer = "A3" Then
                                        tmpShape.Layer = "A4"
                                        Me.DrawBox.SetString(objID, STRING_OPTION.STRING_LAYER, "A4")
                                        ' The marker line is added to ListShapes ahead of the
                                        ' circle. It therefore goes through the same line
                                        ' conversion later and is kept only if its length is at
                                        ' least 2.0.
                                        tmpLine = New xLine(New xPoint(sPt(0), sPt(1)), New xPoint(sPt(0) + sPt(2), sPt(1)))
                                        tmpLine.Layer = "A3"
                                        ListShapes.Add(tmpLine)
                                        tmpLine.DrawMe(Me.DrawBox)
                                    ElseIf tmpShape.Layer = "A5" Then
                                        tmpShape.Layer = "A6"
                                        Me.DrawBox.SetString(objID, STRING_OPTION.STRING_LAYER, "A6")

                                        tmpLine = New xLine(New xPoint(sPt(0), sPt(1)), New xPoint(sPt(0) + sPt(2), sPt(1)))
                                        tmpLine.Layer = "A5"
                                        ListShapes.Add(tmpLine)
                                        tmpLine.DrawMe(Me.DrawBox)
                                    ElseIf tmpShape.Layer = "A7" Then
                                        tmpShape.Layer = "A8"
                                        Me.DrawBox.SetString(objID, STRING_OPTION.STRING_LAYER, "A8")

                                        tmpLine = New xLine(New xPoint(sPt(0), sPt(1)), New xPoint(sPt(0) + sPt(2), sPt(1)))
                                        tmpLine.Layer = "A7"
                                        ListShapes.Add(tmpLine)
                                        tmpLine.DrawMe(Me.DrawBox)
                                    End If

                                    tmpShape.ID = objID
                                    ListShapes.Add(tmpShape)


                                Case 7
                                    sPt(0) = Me.DrawBox.GetPointX(objID, -3)
                                    sPt(1) = Me.DrawBox.GetPointY(objID, -3)
                                    sPt(2) = Me.DrawBox.GetReal(objID, -103)
                                    ePt(0) = Me.DrawBox.GetReal(objID, -120)
                                    ePt(1) = Me.DrawBox.GetReal(objID, -121)

                                    ' The arc is built from the -3 coordinate and the real values
                                    ' read with -103, -120 and -121, in that order.
                                    tmpShape = New xArc(sPt(0), sPt(1), sPt(2), ePt(0), ePt(1))


                                    tmpShape.Layer = Me.DrawBox.GetString(objID, STRING_OPTION.STRING_LAYER)

                                    tmpShape.ID = objID
                                    ListShapes.Add(tmpShape)
                                Case 8
                                    sPt(0) = Me.DrawBox.GetPointX(objID, -3)
                                    sPt(1) = Me.DrawBox.GetPointY(objID, -3)
                                    sPt(2) = Me.DrawBox.GetReal(objID, -103)
                                    ePt(0) = Me.DrawBox.GetReal(objID, -104)
                                    ePt(2) = Me.DrawBox.GetReal(objID, -102)
                                    tmpShape = New xEllipse(sPt(0), sPt(1), sPt(2), ePt(0), ePt(2))


                                    tmpShape.Layer = Me.DrawBox.GetString(objID, STRING_OPTION.STRING_LAYER)
                                    tmpShape.ID = objID
                                    ListShapes.Add(tmpShape)
                                Case 9
                                    sPt(0) = Me.DrawBox.GetPointX(objID, -3)
                                    sPt(1) = Me.DrawBox.GetPointY(objID, -3)
                                    ePt(0) = Me.DrawBox.GetReal(objID, -103)
                                    ePt(1) = Me.DrawBox.GetReal(objID, -104)
                                    ePt(2) = Me.DrawBox.GetReal(objID, -102)
                                    rPt(0) = Me.DrawBox.GetReal(objID, -120)
                                    rPt(1) = Me.DrawBox.GetReal(objID, -121)
                                    tmpShape = New xEllipseArc(sPt(0), sPt(1), ePt(0), ePt(1), ePt(2), rPt(0), rPt(1))

                                    tmpShape.Layer = Me.DrawBox.GetString(objID, STRING_OPTION.STRING_LAYER)
                                    tmpShape.ID = objID
                                    ListShapes.Add(tmpShape)

                                Case 10
                                    ' Fit points are read by index from 0 to the LONG_FIT_PTCOUNT
                                    ' count minus one. The start and end vectors come from indices
                                    ' -15 and -16.
                                    EdgePsCount = Me.DrawBox.GetLong(objID, LONG_OPTION.LONG_FIT_PTCOUNT)
                                    If EdgePsCount > 0 Then
                                        tmpPtList = New ArrayList
                                        tmpAexList = New ArrayList
                                        For i = 0 To EdgePsCount - 1
                                            tmpPtList.Add(New xPoint(Me.DrawBox.GetPointX(objID, i), Me.DrawBox.GetPointY(objID, i)))
                                            tmpAexList.Add(0.0)
                                        Next
                                    End If
                                    Dim mtmpspline As New xSpline(tmpPtList, New xPoint(0, 0), New xPoint(0, 0))
                                    mtmpspline.StartVector = New xPoint(Me.DrawBox.GetPointX(objID, -15), Me.DrawBox.GetPointY(objID, -15))
                                    mtmpspline.EndVector = New xPoint(Me.DrawBox.GetPointX(objID, -16), Me.DrawBox.GetPointY(objID, -16))
                                    mtmpspline.k = Me.DrawBox.GetLong(objID, LONG_OPTION.LONG_BSPLINE_DEGREE)
                                    mtmpspline.Fittol = Me.DrawBox.GetReal(objID, -135)
                                    mtmpspline.LengthNum = Me.DrawBox.GetReal(objID, -100)
                                    EdgePsCount = Me.DrawBox.GetLong(objID, LONG_OPTION.LONG_POS_EDGE_SIZE)
                                    If EdgePsCount > 0 Then
                                        ' tmpPtList is pointed at a new list rather than cleared.
                                        ' This leaves the fit-point list already handed to the
                                        ' xSpline constructor unchanged while the -19 edge points
                                        ' are collected.
                                        tmpPtList = New ArrayList
                                        For i = 0 To EdgePsCount - 1
                                            tmpPtList.Add(New xPoint(Me.DrawBox.GetPointXEx(objID, i, -19), Me.DrawBox.GetPointYEx(objID, i, -19)))

                                        Next
                                    End If
                                    mtmpspline.EdgePs = tmpPtList
                                    tmpShape = mtmpspline
                                    tmpShape.Layer = Me.DrawBox.GetString(objID, STRING_OPTION.STRING_LAYER)
                                    tmpShape.ID = objID
                                    ListShapes.Add(tmpShape)

                                ' Code 11 has an empty case and does not fall through, so only
                                ' code 12 reaches the vertex code below.
                                Case 11
                                Case 12
                                    Dim acountex As Long
                                    acount = Me.DrawBox.GetLong(objID, LONG_OPTION.LONG_PTCOUNT)
                                    If acount > 0 Then
                                        tmpPtList = New ArrayList
                                        tmpAexList = New ArrayList
                                        For acountex = 0 To acount - 1
                                            tmpPtList.Add(New xPoint(Me.DrawBox.GetPointX(objID, acountex), Me.DrawBox.GetPointY(objID, acountex)))
                                            ' Each vertex's -132 real value is stored beside its
                                            ' point, so the point list and the value list stay in
                                            ' matching order.
                                            tmpAexList.Add(Me.DrawBox.GetRealEx(objID, acountex, -132))
                                        Next
                                        ' IsClosed returning 1 selects the four-argument
                                        ' constructor with the closed flag set to True. Any other
                                        ' value builds an open polyline.
                                        If Me.DrawBox.IsClosed(objID) = 1 Then '是否封闭
                                            tmpShape = New xPolyline(tmpPtList, tmpAexList, 0.0, True)
                                        Else
                                            tmpShape = New xPolyline(tmpPtList, tmpAexList)
                                        End If
                                        tmpShape.Layer = Me.DrawBox.GetString(objID, STRING_OPTION.STRING_LAYER)
                                        tmpShape.ID = objID
                                        ListShapes.Add(tmpShape)
                                    End If
                                Case 13
                                    tmpShape = New xText("", New xPoint(0, 0), "", 0.0, 0.0, 1.0, Alignment.BOTTOM_LEFT)

                                    CType(tmpShape, xText).Bp = New xPoint(Me.DrawBox.GetPointX(objID, -5), Me.DrawBox.GetPointY(objID, -5))
                                    CType(tmpShape, xText).Ang = Me.DrawBox.GetReal(objID, -111)
                                    CType(tmpShape, xText).H = Me.DrawBox.GetReal(objID, -112)
                                    CType(tmpShape, xText).WidthScale = Me.DrawBox.GetReal(objID, -113)
                                    CType(tmpShape, xText).WidthSpace = Me.DrawBox.GetReal(objID, -116)
                                    CType(tmpShape, xText).Oblique = Me.DrawBox.GetReal(objID, -115)
                                    CType(tmpShape, xText).Aliflag = Me.DrawBox.GetLong(objID, LONG_OPTION.LONG_TEXT_ALI)
                                    CType(tmpShape, xText).Str = Me.DrawBox.GetString(objID, STRING_OPTION.STRING_TEXT)
                                    CType(tmpShape, xText).FontName = Me.DrawBox.GetString(objID, STRING_OPTION.STRING_FONT)
                                    CType(tmpShape, xText).FontBigName = Me.DrawBox.GetString(objID, STRING_OPTION.STRING_BIGFONT)
                                    tmpShape.Layer = Me.DrawBox.GetString(objID, STRING_OPTION.STRING_LAYER)
                                Case 14
                                    tmpShape = New xMtext()
                                    CType(tmpShape, xMtext).Bp = New xPoint(Me.DrawBox.GetPointX(objID, -5), Me.DrawBox.GetPointY(objID, -5))
                                    CType(tmpShape, xMtext).H = Me.DrawBox.GetReal(objID, -112)
                                    CType(tmpShape, xMtext).Ang = Me.DrawBox.GetReal(objID, -111)
                                    CType(tmpShape, xMtext).WidthScale = Me.DrawBox.GetReal(objID, -113)
                                    CType(tmpShape, xMtext).RowSpace = Me.DrawBox.GetReal(objID, -116)
                                    CType(tmpShape, xMtext).ColumnSpace = Me.DrawBox.GetReal(objID, -126)
                                    CType(tmpShape, xMtext).Oblique = Me.DrawBox.GetReal(objID, -115)
                                    CType(tmpShape, xMtext).Str = Me.DrawBox.GetString(objID, STRING_OPTION.STRING_TEXT)
                                    CType(tmpShape, xMtext).Aliflag = Me.DrawBox.GetLong(objID, LONG_OPTION.LONG_TEXT_ALI)
                                    CType(tmpShape, xMtext).FontName = Me.DrawBox.GetString(objID, STRING_OPTION.STRING_FONT)
                                    CType(tmpShape, xMtext).FontBigName = Me.DrawBox.GetString(objID, STRING_OPTION.STRING_BIGFONT)
                                    tmpShape.Layer = Me.DrawBox.GetString(objID, STRING_OPTION.STRING_LAYER)

                                ' Codes 15 through 35 all match empty cases, so those entities are
                                ' collected as IDs but yield no shape.
                                Case 15
                                Case 16
                                Case 17
                                Case 18
                                Case 19
                                Case 20
                                Case 21
                                Case 22
                                Case 23
                                Case 24
                                Case 25
                                Case 26
                                Case 27
                                Case 28
                                Case 29
                                Case 30
                                Case 31
                                Case 32
                                Case 33
                                Case 34
                                Case 35
                            End Select
                        End If
                    Next
                    If ListShapes.Count > 0 Then
                        Dim NewPt, tmpPt As New xPoint(0, 0)
                        Dim minX, minY As Double
                        Dim tmpH, tmpW As Double
                        Dim i1 As Long
                        ' The extremes start at opposite huge sentinels, so the first polyline's
                        ' bounds always replace them.
                        minX = 1.0E+200
                        minY = 1.0E+200
                        tmpW = -1.0E+200
                        tmpH = -1.0E+200
                        Me.ProgressBar.Visible = True
                        Me.ProgressBar.Minimum = 1
                        ' The maximum is twice the shape count. The conversion loop fills the
                        ' first half, and the bar jumps to the maximum after linking. With 10
                        ' shapes, the bar runs 1 to 10 and then jumps to 20.
                        Me.ProgressBar.Maximum = ListShapes.Count * 2
                        i1 = 1

                        '-----------------------------把所有要采集的图元 部分先存放到所定义的 ArrayList 类中 ---------
                        _MyPolylines = New ArrayList
                        _Balls = New ArrayList

                        ' Dispatches on the ShapeType string rather than the class. Each
                        ' assignment to a typed variable relies on that string matching the
                        ' object's actual class.
                        For Each tmpShape In ListShapes
                            Me.ProgressBar.Value = i1
                            i1 = i1 + 1

                            Select Case tmpShape.ShapeType
                                Case "Point"
                                    tmpBall = tmpShape
                                    _Balls.Add(tmpBall)

                                Case "Line"
                                    tmpLine = tmpShape
                                    ' The entity is deleted before the length test, so a line
                                    ' shorter than 2.0 disappears from the drawing and is not
                                    ' kept.
                                    DrawBox.DeleteObject(tmpLine.ID)
                                    If tmpLine.Length >= 2.0 Then
                                        _MyPolylines.Add(tmpLine.ToPolyline)
                                    End If

                                Case "Circle"
                                    tmpCircle = tmpShape
                                    DrawBox.DeleteObject(tmpCircle.ID)
                                    ' Circles with R of 2.0 or less are deleted without being
                                    ' kept.
                                    If tmpCircle.R > 2.0 Then
                                        _MyPolylines.Add(tmpCircle.ToPolyline)
                                    End If

                                Case "Arc"
                                    tmpArc = tmpShape
                                    DrawBox.DeleteObject(tmpArc.ID)
                                    ' An arc is kept only if both R exceeds 2.0 and its length
                                    ' exceeds 5.0. Otherwise it is removed without replacement.
                                    If tmpArc.R > 2.0 And tmpArc.Length > 5.0 Then
                                        _MyPolylines.Add(tmpArc.ToPolyline)
                                    End If

                                Case "EllipseArc"
                                    TmpEllipseArc = tmpShape
                                    DrawBox.DeleteObject(TmpEllipseArc.ID)
                                    ' Ellipse arcs, ellipses and splines are always kept, whatever
                                    ' their size. They are flattened with the value passed to
                                    ' ToPolyline: 0.25 for ellipse shapes and 0.1 for splines.
                                    _MyPolylines.Add(TmpEllipseArc.ToPolyline(0.25))

                                Case "Ellipse"
                                    tmpEllipse = tmpShape
                                    DrawBox.DeleteObject(tmpEllipse.ID)
                                    _MyPolylines.Add(tmpEllipse.ToPolyline(0.25))

                                Case "Spline"
                                    tmpSpline = tmpShape
                                    DrawBox.DeleteObject(tmpSpline.ID)
                                    _MyPolylines.Add(tmpSpline.ToPolyline(0.1))

                                Case "Polyline"
                                    DrawBox.DeleteObject(tmpShape.ID)
                                    ' Polylines read from the control are re-wrapped through the
                                    ' xPolyline constructor that takes a shape.
                                    _MyPolylines.Add(New xPolyline(tmpShape))

                            End Select
                        Next
                        '处理完数据后，要连接在一起

                        '-----------------更新最新图面内容 ---------

                        If MsgBox("是否将所有可以相连的对像连成一个整体？", MsgBoxStyle.YesNo, "连接可以相连的对像") = MsgBoxResult.Yes Then
                            ' Linking only runs if the user answers Yes. Otherwise _MyPolylines
                            ' keeps one entry per converted entity.
                            LinkAll()
                        End If
                        Me.ProgressBar.Value = Me.ProgressBar.Maximum

                        ' The return value is not used. GetPlate sets _MyPlate itself, and the
                        ' test below checks that field.
                        GetPlate() '自动检查 是否有PLATE
                        If _MyPlate Is Nothing Then
                            ' Gathers the overall bounding box of all held polylines. The first
                            ' argument of GetMaxpAndMinp receives the maximum corner and the
                            ' second the minimum.
                            For Each tmppolyline As xPolyline In _MyPolylines
                                tmppolyline.GetMaxpAndMinp(NewPt, tmpPt)
                                minX = Min(minX, tmpPt.X)
                                minY = Min(minY, tmpPt.Y)
                                tmpW = Max(tmpW, NewPt.X)
                                tmpH = Max(tmpH, NewPt.Y)
                            Next


                            ' The extremes become width and height. With no polylines, tmpW stays
                            ' -1E+200 - 1E+200 = -2E+200, so the check below leaves the dialog's
                            ' own defaults in place.
                            tmpW = tmpW - minX
                            tmpH = tmpH - minY
                            Dim ValueForm As New PlateEdit
                            If tmpW > 0 And tmpH > 0 Then
                                ValueForm.LengthBox.MyValue = tmpW
                                ValueForm.WidthBox.MyValue = tmpH
                            End If
                            ' The plate is taken from the dialog only on OK, and the label is
                            ' updated only if NowPlate is not Nothing. Otherwise _MyPlate stays
                            ' Nothing.
                            If ValueForm.ShowDialog = DialogResult.OK Then
                                _MyPlate = ValueForm.NowPlate
                                If Not _MyPlate Is Nothing Then
                                    Me.PlateEdge.Text = "Plate W=" & Math.Round(ValueForm.LengthBox.MyValue, 3) & "H=" & Math.Round(ValueForm.WidthBox.MyValue, 3)
                                End If
                            End If
                        End If

                        ' The converted paths are drawn back into the control, replacing the
                        ' entities deleted above.
                        For Each tmpPolyline As xPolyline In _MyPolylines
                            tmpPolyline.DrawMe(Me.DrawBox)
                        Next

                        Me.ProgressBar.Value = 1
                        Me.ProgressBar.Visible = False
                        ' Any exception from drawing the plate is caught and ignored, so the view
                        ' refresh below still happens.
                        Try
                            If Not _MyPlate Is Nothing Then
                                _MyPlate.DrawMe(Me.DrawBox)
                            End If
                        Catch ex As Exception

                        End Try
                        Me.DrawBox.SetActive()
                        Me.DrawBox.Update()
                        Me.Update()
                        ' Zooms to fit all content after the refresh.
                        Me.DrawBox.ZoomAll()
                    End If
                End If
            End If
        End Try
    End Sub
#End Region

    Private Sub CreatePlate()

    End Sub

    ''' <summary>
    ''' Joins polylines in place. Each entry in turn acts as the host A, and later entries it
    ''' accepts are removed from the list.
    ''' </summary>
    Private Sub LinkAll()
        If _MyPolylines.Count > 0 Then
            Dim numb As Integer
            Dim ALA As Boolean
            Dim tmpPolyA, tmpPolyB As xPolyline
            Dim a As Integer
            a = 0
            ' The loop stops before the last entry, because no later entries remain to join onto
            ' it.
            Do While a < _MyPolylines.Count - 1
                tmpPolyA = _MyPolylines.Item(a)
                '----------如果和其他边有关系则加入后删除另一个边----
                ALA = True

                ' After any successful join, the whole scan of later entries is repeated, since A
                ' may have changed. For example, with [A, C, B] where C fits only onto A+B: pass
                ' one rejects C and absorbs B, pass two absorbs C, and pass three finds nothing
                ' and ends.
                Do While ALA
                    ALA = False
                    numb = a + 1
                    Do While numb < _MyPolylines.Count
                        tmpPolyB = _MyPolylines.Item(numb)

                        ' On success, B is removed and numb is not advanced, because the next
                        ' entry has shifted into B's index.
                        If (tmpPolyA.AddaSurfacePolylinetoMe(tmpPolyB)) Then
                            ALA = True
                            _MyPolylines.RemoveAt(numb)
                        Else
                            numb = numb + 1
                        End If
                    Loop

                Loop
                a = a + 1
            Loop
        End If
    End Sub


    ''' <summary>
    ''' Looks for the first closed polyline with five points whose first four points all sit on its
    ''' bounding-box edges. That polyline is moved out of _MyPolylines into _MyPlate on layer PLATE.
    ''' </summary>
    Private Function GetPlate() As xPolyline
        Dim minPt, maxPt As New xPoint(0, 0)
        Dim c%, i%, n%
        n = -1
        n = 0
        For Each tmppolyline As xPolyline In _MyPolylines
            If tmppolyline.ReConfirmClosed Then  '判断是否是封闭，不是的话封闭它
                tmppolyline.GetMaxpAndMinp(minPt, maxPt)
                c = tmppolyline.Points.Count
                ' Only five-point polylines are tested, and the loop checks just the first four
                ' points.
                If c = 5 Then
                    Dim cxd As Double = 0
                    Dim PL As xPoint
                    For i = 0 To c - 2
                        PL = tmppolyline.Points(i)
                        ' For each point, this adds its distance to the nearer vertical edge and
                        ' to the nearer horizontal edge. The sum is symmetric in the two corners,
                        ' so it does not matter which one gets the maximum. The box
                        ' (0,0),(100,0),(100,50),(0,50) sums to 0 and qualifies. Moving one corner
                        ' to (100.3, 50) stretches the box, so the corner (100,0) alone adds 0.3
                        ' and the polyline is rejected.
                        cxd = cxd + Math.Min(Math.Abs(PL.X - maxPt.X), Math.Abs(PL.X - minPt.X)) + Math.Min(Math.Abs(PL.Y - maxPt.Y), Math.Abs(PL.Y - minPt.Y))
                    Next
                    If cxd < 0.25 Then
                        ' n tracks the For Each position, so it indexes the same polyline. The
                        ' method returns right after RemoveAt, so enumeration does not continue
                        ' over the changed list.
                        _MyPlate = _MyPolylines(n)
                        _MyPolylines.RemoveAt(n)
                        _MyPlate.Layer = "PLATE"

                        Me.PlateEdge.Text = "Plate W=" & Math.Round(Math.Abs(minPt.X - maxPt.X), 3) & "H=" & Math.Round(Math.Abs(minPt.Y - maxPt.Y), 3)
                        Return _MyPlate
                    End If
                End If
            End If
            n = n + 1
        Next
        Return Nothing
    End Function

#Region "MillingGcode Event 入口"


    ''' <summary>
    ''' Opens the milling dialog seeded with the first polyline's settings, or the first point's if
    ''' there are no polylines. If neither exists, or the setting is Nothing, a new xMillingSet is
    ''' used.
    ''' </summary>
    Private Sub SetAllMilling()
        Dim tmpXds As New MillingSetting
        Dim ptestshape As xPoint
        Dim polyteshape As xPolyline
        If (_MyPolylines.Count + _Balls.Count) > 0 Then
            If _MyPolylines.Count > 0 Then
                polyteshape = _MyPolylines(0)
                tmpXds.MyMillingSet = polyteshape.MillingSet
            ElseIf _Balls.Count > 0 Then
                ptestshape = _Balls(0)
                tmpXds.MyMillingSet = ptestshape.MillingSet
            End If
        End If
        If tmpXds.MyMillingSet Is Nothing Then
            tmpXds.MyMillingSet = New xMillingSet
        End If
        If tmpXds.ShowDialog = DialogResult.OK Then
            If _MyPolylines.Count > 0 Then
                For Each polyteshape In _MyPolylines
                    ' On OK, each polyline and point receives its own newly constructed
                    ' xMillingSet built from the dialog's set, so no two shapes share one
                    ' instance. Each is also moved to layer CARVER.
                    polyteshape.MillingSet = New xMillingSet(tmpXds.MyMillingSet)
                    polyteshape.Layer = "CARVER"
                Next
            End If
            If _Balls.Count > 0 Then
                For Each ptestshape In _Balls
                    ptestshape.MillingSet = New xMillingSet(tmpXds.MyMillingSet)

                    ptestshape.Layer = "CARVER"
                Next
            End If
        End If


    End Sub
#End Region
    Private Sub LinkAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkAllToolStripMenuItem.Click

        ' This needs _MyPolylines set by a read. The held paths are drawn again, joined.
        For Each pl As xPolyline In _MyPolylines
            ' The drawn object and any insert under each held ID are removed first, so the redraw
            ' after joining does not leave older copies in the control.
            RemoveInsertByName(pl.ID)
            DrawBox.DeleteObject(pl.ID)
        Next
        LinkAll()
        For Each pl As xPolyline In _MyPolylines
            pl.DrawMe(DrawBox)
            ' Milling geometry is drawn only for polylines that already have a MillingSet, for
            ' example after SetAllMilling.
            If pl.MillingSet IsNot Nothing Then pl.DrawMillingToBox(DrawBox)
        Next
    End Sub
    ''' <summary>
    ''' Shows the control's current point in the status text, with five decimals per axis.
    ''' </summary>
    Private Sub DrawBox_MouseMoveEvent(ByVal sender As System.Object, ByVal e As AxMICRODRAWOCXLib._DMicroDrawOcxEvents_MouseMoveEvent) Handles DrawBox.MouseMoveEvent
        Dim tPt As AsPt = DrawBox.GetCurrentPoint()
        MousePos.Text = "X:" + tPt.x.ToString("0.00000") + ",Y:" + tPt.y.ToString("0.00000")
    End Sub

End Class
