' Draws a preview of the milling groove along this polyline into a MicroDraw control, and decides
' whether the polyline counts as closed for milling. The drawing path first trims the ends by the
' in/out lengths of _MillingSet when they are set. It then samples centre points and pushes each
' one sideways by half the groove width to get left and right edge points. Those three point lists
' become line shapes in an xPart whose coordinates are relative to StartPoint, and that part is
' inserted back at StartPoint. GetSurfaceClosed picks which sampling branch is used; _MillingSet
' supplies depth, tool and width rules throughout.
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Xml.Serialization
Imports AxMICRODRAWOCXLib
Imports MicroDraw
Imports SmartX3.General
Partial Public Class xPolyline : Inherits xShape

#Region "属性"

    '铣磨参数设置

#End Region


#Region "画图"
    ''' <summary>
    ''' 绘制铣磨
    ''' </summary>
    ''' <remarks>
    ''' 绘制铣磨时,要根据铣磨参数设置的进刀和退刀值截取端头
    ''' </remarks>
    Public Function DrawMillingToBox(ByRef DrawBox As AxMicroDrawOcx) As Long
        ' With no milling settings nothing is drawn. The function never assigns its Long result,
        ' so it returns 0 on every path.
        If _MillingSet IsNot Nothing Then

            ' Any non-zero start or end length sends drawing through a trimmed copy. The copy's
            ' own DrawMillingToBox decides again how to draw.
            If Me._MillingSet.StartLen <> 0 Or Me._MillingSet.EndLen <> 0 Then
                '如果设定了起铣退铣长度，将会截取平面轮廓两头的长度，按照截取后的轮廓进行绘图。
                '调用平面轮廓GetNewByInOutLen实现截断，返回新的平面轮廓。实现新平面轮廓的绘制。
                Dim oPl As xPolyline = Me.GetNewPlByInOutLen()
                ' After this call nothing else happens here, so only the trimmed outline is drawn.
                oPl.DrawMillingToBox(DrawBox)
            Else
                '按照铣磨计算画出来的玻璃槽
                Dim ilen_Milling As Double = 0
                '没有起铣和退铣量时，按照平面轮廓画铣磨
                Dim RightLineArr As New ArrayList '根据玻璃槽宽由中心线向右偏移形成的右边交点坐标
                ' The three lists are kept index-aligned. Entry i of the centre, left and right
                ' lists belongs to the same sample, and the drawing loops below depend on that.
                Dim LeftLineArr As New ArrayList '根据玻璃槽宽由中心线向左偏移形成的左边交点坐标
                Dim OPLineArr As New ArrayList
                Dim oldPLen As Double = Me.Length
                ' PointArr(0) holds the sample points and PointArr(1) the distance for each
                ' sample.
                Dim PointArr As ArrayList = Me.GetPointsByMillingSet()
                Dim ipoint As Integer


                ' Closed outlines are drawn as three runs: a ramp-in part, the full-depth samples,
                ' then a ramp-out part. Open outlines use distance-based widths instead.
                If Me.GetSurfaceClosed() Then
                    ' Each of the two returned parts holds points, distances and a proportion
                    ' factor per point. The proportion scales the depth along the ramp.
                    Dim ReBackArr As ArrayList = Me.GetCloseRePoints(PointArr)
                    Dim PlineArr As ArrayList = ReBackArr(0)
                    Dim XYArr As ArrayList = PlineArr(0)
                    Dim DisArr As ArrayList = PlineArr(1)
                    Dim ProFactor As ArrayList = PlineArr(2)
                    Dim CenterP As xPoint
                    Dim ProV As Double
                    ' The first point of the ramp-in part has zero width, so the groove starts as
                    ' a single point.
                    For ipoint = 0 To XYArr.Count - 1
                        CenterP = XYArr(ipoint)
                        ProV = ProFactor(ipoint)
                        CenterP = New xPoint(CenterP)
                        OPLineArr.Add(CenterP)
                        Dim LeftP As New xPoint(CenterP)
                        Dim RightP As New xPoint(CenterP)
                        Dim TanArr As ArrayList = Me.GetSl(CenterP)
                        Dim TempP As xPoint
                        TempP = TanArr(0)
                        ' The tangent direction is the angle from the sample to the first point
                        ' GetSl returns. Left is offset at +90° and right at −90° from it.
                        Dim PAngle As Double = CenterP.GetAngle(TempP)
                        If ipoint = 0 Then
                            LeftLineArr.Add(LeftP)
                            RightLineArr.Add(RightP)
                            ilen_Milling = 0
                        Else
                            '根据比例获取这个小段的铣磨宽度
                            ilen_Milling = Me._MillingSet.MillingDeep * ProV
                            ' The depth is the full milling depth times the ramp proportion. For
                            ' example, depth 2 and proportion 0.5 give depth 1, and the tool
                            ' converts that depth into a groove width.
                            Dim _GrooWidth As Double = Me._MillingSet.MyTool.GrooveWidthByDeep(ilen_Milling)
                            LeftP = LeftP.Polar(PAngle + PI / 2, _GrooWidth / 2)
                            RightP = RightP.Polar(PAngle - PI / 2, _GrooWidth / 2)
                            LeftLineArr.Add(LeftP)
                            RightLineArr.Add(RightP)
                        End If
                    Next
                    XYArr = PointArr(0)
                    DisArr = PointArr(1)
                    ' Index 0 is skipped here and in the ramp-out loop so that the point shared
                    ' with the previous run is not added twice.
                    For ipoint = 1 To XYArr.Count - 1
                        CenterP = XYArr(ipoint)
                        CenterP = New xPoint(CenterP)
                        OPLineArr.Add(CenterP)
                        Dim LeftP As New xPoint(CenterP)
                        Dim RightP As New xPoint(CenterP)
                        Dim TanArr As ArrayList = Me.GetSl(CenterP)
                        Dim TempP As xPoint
                        TempP = TanArr(0)
                        Dim PAngle As Double = CenterP.GetAngle(TempP)
                        ' Every middle sample uses the full milling depth, so the groove width is
                        ' constant between the two ramps.
                        ilen_Milling = Me._MillingSet.MillingDeep
                        Dim _GrooWidth As Double = Me._MillingSet.MyTool.GrooveWidthByDeep(ilen_Milling)
                        LeftP = LeftP.Polar(PAngle + PI / 2, _GrooWidth / 2)
                        RightP = RightP.Polar(PAngle - PI / 2, _GrooWidth / 2)
                        LeftLineArr.Add(LeftP)
                        RightLineArr.Add(RightP)
                    ' 闭合一圈
                    Next

                    ' The second part from GetCloseRePoints is the ramp-out. Its widths again
                    ' follow depth times proportion.
                    PlineArr = ReBackArr(1) '获取第二部分
                    XYArr = PlineArr(0)
                    DisArr = PlineArr(1)
                    ProFactor = PlineArr(2)
                    For ipoint = 1 To XYArr.Count - 1
                        CenterP = XYArr(ipoint)
                        ProV = ProFactor(ipoint)
                        CenterP = New xPoint(CenterP)
                        OPLineArr.Add(CenterP)
                        Dim LeftP As New xPoint(CenterP)
                        Dim RightP As New xPoint(CenterP)
                        Dim TanArr As ArrayList = Me.GetSl(CenterP)
                        Dim TempP As xPoint
                        TempP = TanArr(0)
                        Dim PAngle As Double = CenterP.GetAngle(TempP)

                        '根据比例获取这个小段的铣磨宽度
                        ilen_Milling = Me._MillingSet.MillingDeep * ProV
                        Dim _GrooWidth As Double = Me._MillingSet.MyTool.GrooveWidthByDeep(ilen_Milling)
                        LeftP = LeftP.Polar(PAngle + PI / 2, _GrooWidth / 2)
                        RightP = RightP.Polar(PAngle - PI / 2, _GrooWidth / 2)
                        LeftLineArr.Add(LeftP)
                        RightLineArr.Add(RightP)

                    Next

                Else ' 不闭合
                    '注意 不闭合多边形绘制时首尾不计算 第一点是起点，最后一点是终点
                    Dim XYArr As ArrayList = PointArr(0)
                    Dim DisArr As ArrayList = PointArr(1)
                    Dim CenterP As xPoint
                    Dim iDis As Double
                    ' Turns the per-segment distances into running totals in place. For example,
                    ' 2, 3, 4 becomes 2, 5, 9, so each entry is the distance from the start.
                    For ipoint = 1 To DisArr.Count - 1
                        iDis = DisArr(ipoint - 1)
                        DisArr(ipoint) = DisArr(ipoint) + iDis
                    Next

                    For ipoint = 0 To XYArr.Count - 1
                        iDis = DisArr(ipoint)
                        CenterP = XYArr(ipoint)
                        CenterP = New xPoint(CenterP)
                        OPLineArr.Add(CenterP)
                        Dim LeftP As New xPoint(CenterP)
                        Dim RightP As New xPoint(CenterP)
                        Dim TanArr As ArrayList = Me.GetSl(CenterP)
                        Dim TempP As xPoint
                        TempP = TanArr(0)
                        Dim PAngle As Double = CenterP.GetAngle(TempP)
                        ' On an open outline the first and last samples keep zero width, so the
                        ' groove closes to a point at both ends.
                        If ipoint = 0 Or ipoint = XYArr.Count - 1 Then
                            LeftLineArr.Add(LeftP)
                            RightLineArr.Add(RightP)
                        Else
                            ' The width comes from the running distance compared with the
                            ' untrimmed length captured earlier, together with whether each end is
                            ' an arc.
                            Dim _GrooWidth As Double = Me._MillingSet.GetWidthByDis(iDis, oldPLen, Me.StartIsArc, Me.EndIsArc)
                            LeftP = LeftP.Polar(PAngle + PI / 2, _GrooWidth / 2)
                            RightP = RightP.Polar(PAngle - PI / 2, _GrooWidth / 2)
                            LeftLineArr.Add(LeftP)
                            RightLineArr.Add(RightP)
                        End If
                    Next

                End If


                Dim oPlc As New xPolyline
                Dim oPlg As New xPolyline
                Dim oP As New xPolyline
                Dim oPart As xPart = New xPart(), oarr As New ArrayList()
                Dim oPli As xPolyline = New xPolyline(), arrCenter As ArrayList = OPLineArr, arrLeft As ArrayList = LeftLineArr, arrRight As ArrayList = RightLineArr
                Dim index As Integer
                oPart.Name = Me.ID
                '从0到第N-2个点，画中心线和左右边缘线
                For index = 0 To arrLeft.Count - 2
                    Dim p0 As xPoint = arrCenter(index)
                    Dim p1 As xPoint = arrCenter(index + 1)

                    Dim line As xLine = New xLine(p0.X, p0.Y, p1.X, p1.Y)
                    line.Layer = "EDGE"
                    ' Each line is shifted by the vector from StartPoint to the origin. This makes
                    ' the block local to StartPoint, which matches the insert placed at StartPoint
                    ' below.
                    line.Move(New xPoint(Me.StartPoint), New xPoint(0, 0))
                    oPart.Shapes.Add(line)

                    p0 = arrLeft(index)
                    p1 = arrLeft(index + 1)

                    line = New xLine(p0.X, p0.Y, p1.X, p1.Y)
                    line.Layer = "EDGE"
                    line.Move(New xPoint(Me.StartPoint), New xPoint(0, 0))
                    oPart.Shapes.Add(line)


                    p0 = arrRight(index)
                    p1 = arrRight(index + 1)

                    line = New xLine(p0.X, p0.Y, p1.X, p1.Y)
                    line.Layer = "EDGE"
                    line.Move(New xPoint(Me.StartPoint), New xPoint(0, 0))
                    oPart.Shapes.Add(line)
                Next

                '从0到第N-1个点，画左右之间的横线
                For index = 0 To arrLeft.Count - 1
                    Dim p0 As xPoint = arrLeft(index)
                    Dim p1 As xPoint = arrRight(index)


                    Dim line As xLine = New xLine(p0.X, p0.Y, p1.X, p1.Y)
                    line.Layer = "MARKING"
                    line.Move(New xPoint(Me.StartPoint), New xPoint(0, 0))
                    oPart.Shapes.Add(line)


                Next

                ' Arrow lines run from the left and right points at odd indices to the next centre
                ' point. For example, with 7 samples, indices 1 and 3 point at centres 2 and 4.
                For index = 1 To arrLeft.Count - 3 Step 2
                    '由左右边缘点指向下一个中心点画箭头
                    Dim p0 As xPoint = arrLeft(index)
                    Dim p1 As xPoint = arrCenter(index + 1)

                    Dim line As xLine = New xLine(p0.X, p0.Y, p1.X, p1.Y)
                    line.Layer = "Arror"
                    line.Move(New xPoint(Me.StartPoint), New xPoint(0, 0))
                    oPart.Shapes.Add(line)
                    p0 = arrRight(index)
                    p1 = arrCenter(index + 1)

                    line = New xLine(p0.X, p0.Y, p1.X, p1.Y)
                    line.Layer = "Arror"
                    line.Move(New xPoint(Me.StartPoint), New xPoint(0, 0))
                    oPart.Shapes.Add(line)
                Next
                ' A block already named with this ID is deleted before the part is recreated, so
                ' redrawing replaces the old groove. An ID of 0 or less is not deleted.
                If My.Forms.Main.FindBlockByName(oPart.Name) Then
                    Dim tmpBlockID As Long = My.Forms.Main.GetBlockIDByName(oPart.Name)
                    If tmpBlockID > 0 Then DrawBox.DeleteObject(tmpBlockID)
                End If
                ' The block must exist before the insert that references it by ID is drawn.
                oPart.CreateToBoxWithOutName(DrawBox)
                ' The insert places the block at StartPoint with unit scale and no rotation, which
                ' undoes the shift applied to the lines.
                Dim oIn As xInsert = New xInsert(Me.ID, Me.StartPoint.X, Me.StartPoint.Y, 1, 1, 1, 0)
                oIn.Layer = "EDGE"
                oIn.DrawMe(DrawBox)
            End If
        End If

    End Function
#End Region
#Region "铣磨" '************************************************************

    ''' <summary>
    ''' 检查此多边形是否闭合
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetSurfaceClosed() As Boolean
        GetSurfaceClosed = False
        ' A polyline that ReConfirmClosed rejects is never treated as closed. The angle checks
        ' below can only turn true into false.
        GetSurfaceClosed = Me.ReConfirmClosed()
        If GetSurfaceClosed Then
            Dim TArr As New ArrayList
            Dim oPoint As xPoint = Me.StartPoint
            Dim ny1 As Double
            Dim ny2 As Double
            TArr = Me.GetSl(oPoint)
            ' The angle checks run only when exactly two neighbouring points are found at the
            ' start point. Otherwise the result of ReConfirmClosed stands.
            If TArr.Count = 2 Then
                Dim oPoint1 As xPoint = TArr(0)
                Dim oPoint2 As xPoint = TArr(1)
                ny1 = oPoint.GetAngle(oPoint1)
                ny2 = oPoint.GetAngle(oPoint2)
                ' The difference between the two directions is wrapped into −π..π, so that
                ' directions on either side of the ±π seam compare as close.
                Dim ilen As Double = ny2 - ny1
                Do While ilen > PI
                    ilen = ilen - 2 * PI
                Loop
                Do While ilen < -PI
                    ilen = ilen + 2 * PI
                Loop
                ' Closed also requires the two directions at the start to differ by less than the
                ' angle tolerance from General.MySet.
                GetSurfaceClosed = GetSurfaceClosed And (Math.Abs(ilen) < General.MySet(AngleType.Radian))
                Dim TLine1 As New xPoint(oPoint) '第一个点
                Dim TLine2 As New xPoint(oPoint) '第二个点
                ' The two points lie 100 from the start in opposite directions along ny2, so they
                ' are 200 apart.
                TLine1 = TLine1.Polar(ny2 + PI, 100)
                TLine2 = TLine2.Polar(ny2, 100)
                ' This is the distance between two points 100 from the start whose directions
                ' differ by π minus the tolerance. For example, a tolerance of 0.1 rad gives about
                ' 199.75.
                Dim TheRealLen As Double = Math.Sqrt((Math.Sin(General.MySet(AngleType.Radian)) * 100) ^ 2 + ((Math.Cos(General.MySet(AngleType.Radian)) + 1) * 100) ^ 2)
                ' The 200 distance must exceed that chord minus 1, for example 198.75 with a 0.1
                ' rad tolerance.
                GetSurfaceClosed = GetSurfaceClosed And (TLine1.Distance(TLine2) > TheRealLen - 1)
            End If
        End If
    End Function

#End Region '************************************************************


End Class
