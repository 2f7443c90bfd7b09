' Plane-geometry helpers for points, lines, arcs and polygons, built on xPoint and the angle,
' distance and Polar methods it supplies. Inters is the core piece: the circle-centre finders
' (PPAndTdToCp, PpptoCenter) intersect two helper lines with it, and the polygon tests (ApInDbx2,
' ADbxInDbx) use it to count edge crossings. Polygon routines take point lists as ArrayLists or
' arrays, and the area, centroid and point-in-polygon routines expect the outline closed, with the
' last point repeating the first. A failed intersection comes back in two forms: Inters returns
' Nothing, Inters1 returns a point at -1E+200 in both coordinates, and callers test for both.
Imports System.Math

Module Graphic
    ''' <summary>
    ''' Shifts the angle by whole turns into the closed range 0..2π, so -π/2 becomes 3π/2 and 5π
    ''' becomes π; large inputs take one loop pass per turn.
    ''' </summary>
    Function Set0toPi2(ByVal Rot As Double) As Double
        Do Until Rot <= 2 * PI '算出符点数范围内 0到2PI 范围内的角度
            Rot = Rot - (2 * PI)
        Loop
        Do Until Rot >= 0
            Rot = Rot + (2 * PI)
        Loop
        Return Rot
    End Function
    ''' <summary>
    ''' Like Set0toPi2, but with a 1e-15 slack at both ends, so a value a hair above 2π or below 0
    ''' is left as it is rather than jumping a full turn. Any exception is swallowed and the value
    ''' reached so far is returned.
    ''' </summary>
    Function SetAngtoPi2(ByVal Ang As Double) As Double
        Dim ErrInfo As Exception
        Try
            Do Until Ang <= (2 * PI + 0.000000000000001)
                Ang = Ang - (2 * PI)
            Loop
            Do Until Ang >= -0.000000000000001
                Ang = Ang + (2 * PI)
            Loop
        Catch ex As Exception
            ErrInfo = ex
        End Try
        Return Ang
    End Function
    ''' <summary>
    ''' Direction of travel at point Ap: for a straight segment (Td = 0) the chord angle, otherwise
    ''' the angle from the arc centre to Ap turned a quarter turn, forward for positive Td and
    ''' backward for negative Td.
    ''' </summary>
    Function PPTdAndApointToAng(ByVal Sp As xPoint, ByVal Ep As xPoint, ByVal Td As Double, ByVal Ap As xPoint) As Double
        Dim Cp, Ta As Double
        If Td = 0 Then
            Cp = Sp.GetAngle(Ep)
        Else
            Dim Centerp As xPoint = PPAndTdToCp(Sp, Ep, Td)
            Cp = Centerp.GetAngle(Ap)
            If Td > 0 Then
                Cp = Cp + 0.5 * PI
            Else
                Cp = Cp - 0.5 * PI
            End If
        End If
        Return Cp
    End Function
    ''' <summary>
    ''' Centre of the arc from Sp to Ep whose sagitta is Td times half the chord, with the sign of
    ''' Td picking the side. Example with the usual angle convention: Sp (0,0), Ep (2,0), Td 1 gives
    ''' arc midpoint (1,-1); the line through (0.5,-0.5) at 45° meets x = 1 at (1,0), a semicircle
    ''' of radius 1.
    ''' </summary>
    Function PPAndTdToCp(ByVal Sp As xPoint, ByVal Ep As xPoint, ByVal Td As Double) As xPoint
        Dim MintMp As New xPoint((Sp.X + Ep.X) / 2, (Sp.Y + Ep.Y) / 2)
        Dim Lp, La As Double
        Dim Ta As Double
        Dim Arcp As xPoint
        Lp = Sp.Distance(Ep)
        La = Sp.GetAngle(Ep)
        If Td > 0 Then
            Ta = La - 0.5 * PI
        Else
            Ta = La + 0.5 * PI
        End If
        ' The arc's middle point lies on the chord's perpendicular bisector, offset from the chord
        ' midpoint by |Td| times half the chord length.
        Arcp = MintMp.Polar(Ta, Abs(Td) * Lp / 2)
        Dim xp1, xp2 As xPoint
        xp1 = New xPoint((Sp.X + Arcp.X) / 2, (Sp.Y + Arcp.Y) / 2)
        ' xp1 and xp2 span the perpendicular bisector of Sp–Arcp, and 10 is only a length to give
        ' that line a second point. The centre is where it meets the line Arcp–MintMp. With Td = 0
        ' that line has zero length, so Inters returns Nothing.
        xp2 = xp1.Polar(Sp.GetAngle(Arcp) + 0.5 * PI, 10)
        Arcp = Inters(Arcp, MintMp, xp1, xp2, False)
        Return Arcp
    End Function
    ''' <summary>
    ''' Same construction as PPAndTdToCp but stops at the arc's middle point, the point on the arc
    ''' farthest from the chord.
    ''' </summary>
    Function PPAndTdToMidP(ByVal Sp As xPoint, ByVal Ep As xPoint, ByVal Td As Double) As xPoint
        Dim MintMp As New xPoint((Sp.X + Ep.X) / 2, (Sp.Y + Ep.Y) / 2)
        Dim Lp, La As Double
        Dim Ta As Double
        Dim Arcp As xPoint
        Lp = Sp.Distance(Ep)
        La = Sp.GetAngle(Ep)
        If Td > 0 Then
            Ta = La - 0.5 * PI
        Else
            Ta = La + 0.5 * PI
        End If
        Arcp = MintMp.Polar(Ta, Abs(Td) * Lp / 2)
        Return Arcp
    End Function
    Function VectorAdd(ByVal p1 As xPoint, ByVal p2 As xPoint) As xPoint
        Return New xPoint(p1.X + p2.X, p1.Y + p2.Y)
    End Function
    Function VectorDec(ByVal p1 As xPoint, ByVal p2 As xPoint) As xPoint
        Return New xPoint(p1.X - p2.X, p1.Y - p2.Y)
    End Function
    ''' <summary>
    ''' Z component of the 2D cross product: positive when p2 is turned counterclockwise from p1 (y
    ''' up).
    ''' </summary>
    Function VectorCJ(ByVal p1 As xPoint, ByVal p2 As xPoint) As Double
        Return (p1.X * p2.Y - p2.X * p1.Y)
    End Function
    ''' <summary>
    ''' Slope-based variant of Inters: it reports "no point" as the -1E+200 sentinel instead of
    ''' Nothing, and its segment test allows 1e-5 slack.
    ''' </summary>
    Function Inters1(ByVal Sp1 As xPoint, ByVal Ep1 As xPoint, ByVal Sp2 As xPoint, ByVal Ep2 As xPoint, Optional ByVal B As Boolean = True) As xPoint
        'Get the Intersect of the Two Lines,! Fast. 求两条直线相交的交点 ,快速
        Dim A1, A2, k11, k12, k As Double
        Dim Inters_point As xPoint
        Dim ErrInfo As Exception
        Try
            A1 = Set0toPi2(Sp1.GetAngle(Ep1))
            A2 = Set0toPi2(Sp2.GetAngle(Ep2))
            ' Equal slopes mean parallel or coincident lines. Division by a zero run gives an
            ' infinity rather than an exception, and the second comparison, with segment 2
            ' reversed, flips the sign of that infinity, so vertical pairs pointing opposite ways
            ' are caught as well.
            If (Ep1.Y - Sp1.Y) / (Ep1.X - Sp1.X) = (Ep2.Y - Sp2.Y) / (Ep2.X - Sp2.X) Or (Ep1.Y - Sp1.Y) / (Ep1.X - Sp1.X) = (Sp2.Y - Ep2.Y) / (Sp2.X - Ep2.X) Then
                '重合或平行
                Inters1 = New xPoint(-1.0E+200, -1.0E+200)
                Exit Function
            Else
                Inters_point = New xPoint(-1.0E+200, -1.0E+200)
                A1 = Set0toPi2(A1)
                A2 = Set0toPi2(A2)
                ' A run under 1e-5 is treated as vertical: x is taken from that line and y from
                ' the other line's slope equation.
                If Math.Abs(Sp1.X - Ep1.X) < 0.00001 Then
                    k = (Ep2.Y - Sp2.Y) / (Ep2.X - Sp2.X)
                    Inters_point = New xPoint(0, 0)
                    Inters_point.X = Sp1.X
                    Inters_point.Y = Sp2.Y + (Sp1.X - Sp2.X) * k
                ElseIf Math.Abs(Sp2.X - Ep2.X) < 0.00001 Then
                    k = (Ep1.Y - Sp1.Y) / (Ep1.X - Sp1.X)
                    Inters_point = New xPoint(0, 0)
                    Inters_point.X = Sp2.X
                    Inters_point.Y = Sp1.Y + (Sp2.X - Sp1.X) * k
                Else
                    k11 = (Ep1.Y - Sp1.Y) / (Ep1.X - Sp1.X)
                    k12 = (Ep2.Y - Sp2.Y) / (Ep2.X - Sp2.X)
                    ' Solves y1 = y2 for the two slope-intercept forms. Example: (0,0)-(2,2) with
                    ' k11 = 1 and (0,2)-(2,0) with k12 = -1 gives x = 2/2 = 1 and y = 1.
                    Inters_point = New xPoint((Sp2.Y - Sp1.Y + Sp1.X * k11 - Sp2.X * k12) / (k11 - k12), ((Sp2.Y - Sp1.Y + Sp1.X * k11 - Sp2.X * k12) / (k11 - k12) - Sp1.X) * k11 + Sp1.Y)
                End If
                If B Then
                    ' With B set, a point already on both lines lies on both segments exactly when
                    ' it falls in the overlap of their bounding boxes.
                    If (Inters_point.X >= Math.Max(Math.Min(Sp1.X, Ep1.X), Math.Min(Sp2.X, Ep2.X)) - 0.00001) And (Inters_point.X <= Math.Min(Math.Max(Sp1.X, Ep1.X), Math.Max(Sp2.X, Ep2.X)) + 0.00001) And (Inters_point.Y >= Math.Max(Math.Min(Sp1.Y, Ep1.Y), Math.Min(Sp2.Y, Ep2.Y)) - 0.00001) And (Inters_point.Y <= Math.Min(Math.Max(Sp1.Y, Ep1.Y), Math.Max(Sp2.Y, Ep2.Y)) + 0.00001) Then
                        Inters1 = Inters_point
                    Else
                        Inters1 = New xPoint(-1.0E+200, -1.0E+200)
                        Exit Function
                    End If
                Else
                    Inters1 = Inters_point
                End If
            End If
        Catch ex As Exception
            ErrInfo = ex
            Inters1 = New xPoint(-1.0E+200, -1.0E+200)
        End Try
    End Function
    ''' <summary>
    ''' Intersection of the lines through Sp1–Ep1 and Sp2–Ep2 by a determinant formula. It returns
    ''' Nothing for parallel or degenerate lines, on any exception, and, when B is True, when the
    ''' point is off either segment.
    ''' </summary>
    Function Inters(ByVal Sp1 As xPoint, ByVal Ep1 As xPoint, ByVal Sp2 As xPoint, ByVal Ep2 As xPoint, Optional ByVal B As Boolean = True) As xPoint
        Dim Inters_point As New xPoint(0, 0)
        Dim ErrInfo As Exception
        Dim Bo As Double
        Try
            ' Bo is the cross product of the two direction vectors and is zero exactly when they
            ' are parallel or one has zero length. Example: (0,0)-(2,2) and (0,2)-(2,0) give Bo =
            ' 8, and the numerators give 8/8 = 1 and -8/-8 = 1, the point (1,1).
            Bo = (Ep1.Y - Sp1.Y) * (Ep2.X - Sp2.X) - (Ep2.Y - Sp2.Y) * (Ep1.X - Sp1.X)
            If Bo <> 0 Then
                ' An exactly vertical line fixes x directly, which avoids rounding in the general
                ' formula. The exactly horizontal tests below do the same for y.
                If Sp1.X = Ep1.X Then
                    Inters_point.X = Sp1.X
                ElseIf Sp2.X = Ep2.X Then
                    Inters_point.X = Sp2.X
                Else
                    Inters_point.X = ((Ep1.X - Sp1.X) * (Ep2.X - Sp2.X) * (Sp2.Y - Sp1.Y) + (Ep1.Y - Sp1.Y) * (Ep2.X - Sp2.X) * Sp1.X - (Ep2.Y - Sp2.Y) * (Ep1.X - Sp1.X) * Sp2.X) / Bo
                End If

                If Sp1.Y = Ep1.Y Then
                    Inters_point.Y = Sp1.Y
                ElseIf Sp2.Y = Ep2.Y Then
                    Inters_point.Y = Sp2.Y
                Else
                    Inters_point.Y = ((Ep1.Y - Sp1.Y) * (Ep2.Y - Sp2.Y) * (Sp2.X - Sp1.X) + (Ep1.X - Sp1.X) * (Ep2.Y - Sp2.Y) * Sp1.Y - (Ep2.X - Sp2.X) * (Ep1.Y - Sp1.Y) * Sp2.Y) / -Bo
                End If
                If B Then
                    ' Unlike Inters1 this box test has no tolerance, so an endpoint touch counts
                    ' only if the computed coordinates land exactly in range.
                    If Not (((Inters_point.X >= Math.Max(Math.Min(Sp1.X, Ep1.X), Math.Min(Sp2.X, Ep2.X))) And (Inters_point.X <= Math.Min(Math.Max(Sp1.X, Ep1.X), Math.Max(Sp2.X, Ep2.X)))) And ((Inters_point.Y >= Math.Max(Math.Min(Sp1.Y, Ep1.Y), Math.Min(Sp2.Y, Ep2.Y))) And (Inters_point.Y <= Math.Min(Math.Max(Sp1.Y, Ep1.Y), Math.Max(Sp2.Y, Ep2.Y))))) Then
                        Inters_point = Nothing
                    End If
                End If
            Else
                Inters_point = Nothing
            End If
        Catch ex As Exception
            ErrInfo = ex
            Inters_point = Nothing
        End Try

        Return Inters_point
    End Function
    ''' <summary>
    ''' Writes fresh bounding-box corners built from the first point into Maxp and Minp and widens
    ''' them over the rest. An empty list throws at Inps(0), which is swallowed, and the caller's
    ''' points are left unchanged.
    ''' </summary>
    Sub PsToMaxpMinp(ByRef Inps As ArrayList, ByRef Maxp As xPoint, ByRef Minp As xPoint)
        Dim I As Long
        Dim ErrInfo As Exception
        Dim Xp As xPoint
        Try
            Maxp = New xPoint(CType(Inps(0), xPoint))
            Minp = New xPoint(CType(Inps(0), xPoint))
            If Inps.Count > 1 Then
                For I = 1 To Inps.Count - 1
                    Xp = Inps(I)
                    Minp.X = Math.Min(Minp.X, Xp.X)
                    Minp.Y = Math.Min(Minp.Y, Xp.Y)
                    Maxp.X = Math.Max(Maxp.X, Xp.X)
                    Maxp.Y = Math.Max(Maxp.Y, Xp.Y)
                Next
            End If
        Catch ex As Exception
            ErrInfo = ex
        End Try
    End Sub
    ''' <summary>
    ''' Picture of the shapes, each flattened by its GetMZX and scaled into 300 x 225 with y
    ''' upwards; the last shape is drawn in red over the others in white.
    ''' </summary>
    Function ShapesToImage(ByVal Shapes As ArrayList) As Image
        Dim Img As New Bitmap(300, 225)
        Dim Pls As New ArrayList, AllPs As New ArrayList
        Dim Maxp As New xPoint(0, 0), Minp As New xPoint(0, 0)
        For Each Sh As Object In Shapes
            ' GetMZX is resolved late-bound on Object, so any shape type exposing it works; each
            ' result is kept for drawing and pooled for the common bounding box.
            Pls.Add(Sh.GetMZX())
            AllPs.AddRange(Pls(Pls.Count - 1))
        Next
        PsToMaxpMinp(AllPs, Maxp, Minp)
        ' One scale for both axes keeps proportions while fitting the box into 280 by 205 pixels
        ' inside a 10-pixel margin. The 0.001 floor avoids division by zero for a flat extent.
        ' Example: a 100 by 50 extent gives min(2.8, 4.1) = 2.8.
        Dim Sc As Double = Min(280 / Max(Maxp.X - Minp.X, 0.001), 205 / Max(Maxp.Y - Minp.Y, 0.001))
        Dim G As Graphics = Graphics.FromImage(Img)
        G.Clear(Color.Black)
        For i As Integer = 0 To Pls.Count - 1
            Dim Pts As New List(Of PointF)
            For Each P As xPoint In Pls(i)
                ' Screen y grows downwards, so y is subtracted from 215, the bottom margin line.
                Pts.Add(New PointF(10 + (P.X - Minp.X) * Sc, 215 - (P.Y - Minp.Y) * Sc))
            Next
            If Pts.Count > 1 Then G.DrawLines(If(i = Pls.Count - 1, Pens.Red, Pens.White), Pts.ToArray)
        Next
        G.Dispose()
        Return Img
    End Function
    ''' <summary>
    ''' The centre is where the perpendicular bisectors of Sp–Ep and Sp–Mp meet. The 100-unit
    ''' offsets only supply a second point on each bisector, since Inters is called with B False.
    ''' Collinear points give parallel bisectors and therefore Nothing.
    ''' </summary>
    Function PpptoCenter(ByVal Sp As xPoint, ByVal Mp As xPoint, ByVal Ep As xPoint) As xPoint
        '求出不在同一直线上的三个点确定的 圆 的圆心
        Dim Op As New xPoint(0, 0)

        Dim FirLine, SecLine As New xLine(0, 0, 0, 0)
        Dim FirA, SecA As Double
        Dim FirMp, SecMp, FirPo1, SecPo1 As New xPoint(0, 0)

        FirLine.Sp = New xPoint(Sp)
        FirLine.Ep = New xPoint(Ep)
        FirMp = FirLine.GetMidPoint
        FirA = FirLine.GetAngle()
        SecA = FirA + 0.5 * PI
        FirPo1 = FirMp.Polar(SecA, 100)
        SecLine.Sp = New xPoint(Sp)
        SecLine.Ep = New xPoint(Mp)

        SecMp = SecLine.GetMidPoint()
        SecA = SecLine.GetAngle()
        SecA = SecA + 0.5 * PI
        SecPo1 = SecMp.Polar(SecA, 100)
        Op = Inters(FirMp, FirPo1, SecMp, SecPo1, False)
        Return Op
    End Function
    ''' <summary>
    ''' Yields the angles from the centre to Sp and to Ep, each turned a quarter turn forward,
    ''' without normalising them. Example: centre (0,0), Sp (1,0) gives π/2. The result is False
    ''' when the centre cannot be found.
    ''' </summary>
    Function Get3ptoSangandEang(ByVal Sp As xPoint, ByVal Mp As xPoint, ByVal Ep As xPoint, ByRef OutSang As Double, ByRef OutEang As Double) As Boolean
        Dim OutCp As New xPoint(0, 0)
        Try
            OutCp = PpptoCenter(Sp, Mp, Ep)
            If OutCp Is Nothing Then Return False
            Get3ptoSangandEang = True
            OutSang = OutCp.GetAngle(Sp) + 0.5 * PI
            OutEang = OutCp.GetAngle(Ep) + 0.5 * PI
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' RePs becomes the same list object as Ps1, so the points of Ps2 are appended to Ps1 itself
    ''' and that list is returned. A bad element stops the copy part-way.
    ''' </summary>
    Function PsAdd(ByVal Ps1 As ArrayList, ByVal Ps2 As ArrayList) As ArrayList
        Dim I As Long
        Dim ErrInfo As Exception
        Dim RePs As New ArrayList
        Try
            RePs = Ps1
            For I = 0 To Ps2.Count - 1
                RePs.Add(CType(Ps2(I), xPoint))
            Next
        Catch ex As Exception
            ErrInfo = ex
        End Try
        Return RePs
    End Function
    ''' <summary>
    ''' Greedily replaces a point run by arcs: from the current start it tries the longest span
    ''' whose points all lie within Finess of the arc through its start, middle and end points, and
    ''' halves the span on failure.
    ''' </summary>
    Function Setpointstopolyline(ByRef Inps As ArrayList, Optional ByVal Finess As Double = 0.5) As xPolyline
        Dim Arc As xArc
        Dim Rp As New xPolyline
        Dim Tempa As Double
        Dim Ps As New ArrayList
        Dim i, j, Len, Mid, Max, Maxy, Maxy2 As Long
        Dim Rc, MaxRc As Double
        Dim OkLine As Boolean = False
        Dim ErrInfo As Exception
        Try
            Maxy2 = Inps.Count - 1
            If Maxy2 < 0 Then Return New xPolyline
        Catch ex As Exception
            ErrInfo = ex
            Return New xPolyline
        End Try

        j = 0
        Ps = New ArrayList
        Ps.Add(CType(Inps(0), xPoint))
        For i = 1 To Maxy2
            ' Consecutive points closer than 1e-8 are dropped, so the three-point arcs never get
            ' coincident defining points.
            If Not IsDBNull(CType(Inps(i), xPoint)) And CType(Ps(j), xPoint).Distance(CType(Inps(i), xPoint)) > 0.00000001 Then
                j = j + 1
                Ps.Add(CType(Inps(i), xPoint))
            End If
        Next
        Maxy = j
        i = 0
        ' A closed run (first point equals last) cannot define an arc through start and end, so
        ' the first trial span stops halfway.
        If CType(Ps(0), xPoint).Distance(CType(Ps(Maxy), xPoint)) < 0.0000000001 Then
            Mid = Int(Maxy / 2)
        Else
            Mid = Maxy
        End If
        ' Example for 9 points, open: the first trial is arc 0–4–8; on failure 0–2–4, then 0–1–2.
        ' The clamps keep j strictly between i and Mid.
        j = Int((i + Mid) / 2)
        Do Until i >= Maxy
            MaxRc = 0
            Arc = New xArc(0, 0, 0, 0, 0)
            Arc.PpptoArc(Ps(i), Ps(j), Ps(Mid))
            For Len = i To Mid
                '判断两个点间的线是不是在精度范围内
                Rc = Arc.GetPtoMeDis(Ps(Len))
                MaxRc = Math.Max(Rc, MaxRc)
            Next
            If MaxRc <= Finess Then
                Rp.AddArctoNow(Arc)
                i = Mid
                Mid = Maxy
                j = Int((Mid + i) / 2)
                ' When exactly one point remains after an accepted arc, it is appended as a plain
                ' point, because no three-point arc is left to fit.
                If Mid - i = 1 Then Rp.Addpointtoend(Ps(Mid))
            Else
                Mid = j
                j = Int((Mid + i) / 2)
                If j <= i Then j = i + 1
                If Mid <= j Then Mid = j + 1
            End If
        Loop
        Return Rp
    End Function
    ''' <summary>
    ''' The shoelace sum Sa - Sb is negative for a counterclockwise outline with y up. Example:
    ''' (0,0),(1,0),(1,1),(0,1) gives Sb = 2, Sa = 0, S = -1, so True.
    ''' </summary>
    Function Isconterclockwise(ByVal Points As ArrayList) As Boolean
        Dim i As Long
        Dim ErrInfo As Exception
        Dim Sa, Sb, S As Double
        Try
            Isconterclockwise = False
            Sa = 0
            Sb = 0
            i = Points.Count - 1
            ' An open outline is closed by appending the first point to the caller's list; this
            ' side effect persists after the call.
            If CType(Points(i), xPoint).Distance(CType(Points(0), xPoint)) > 0.00001 Then
                i = i + 1
                Points.Add(CType(Points(0), xPoint))
            End If
            ' The end bound i - 1 is evaluated once, before i is reused as the loop counter.
            For i = 0 To i - 1
                Sa = Sa + CType(Points(i), xPoint).Y * CType(Points(i + 1), xPoint).X
                Sb = Sb + CType(Points(i), xPoint).X * CType(Points(i + 1), xPoint).Y
            Next
            S = (Sa - Sb) / 2
            If S < 0 Then Isconterclockwise = True
        Catch ex As Exception
            ErrInfo = ex
        End Try
    End Function
    Function ShiLiangChaJi(ByVal Sp As xPoint, ByVal Ep As xPoint) As Double

        ' Results below 1e-10 in size are snapped to zero so near-collinear vectors count as
        ' collinear.
        ShiLiangChaJi = Sp.X * Ep.Y - Sp.Y * Ep.X
        If Math.Abs(ShiLiangChaJi) < 0.0000000001 Then ShiLiangChaJi = 0

    End Function
    ''' <summary>
    ''' Turn test: positive when P3 lies to the left of the direction P1→P2 (y up), zero when
    ''' collinear. Example: (0,0),(1,0),(0,1) gives 1.
    ''' </summary>
    Function Guaixiang(ByVal P1 As xPoint, ByVal P2 As xPoint, ByVal P3 As xPoint) As Double
        Dim Ep2, Ep3 As New xPoint(0, 0)


        Ep2 = New xPoint(P2.X - P1.X, P2.Y - P1.Y)
        Ep3 = New xPoint(P3.X - P1.X, P3.Y - P1.Y)

        Return (ShiLiangChaJi(Ep2, Ep3))
    End Function
    Function GetSjxZx(ByVal P1 As xPoint, ByVal P2 As xPoint, ByVal P3 As xPoint) As xPoint
        Dim Zx As New xPoint(0, 0)
        Zx.X = (P1.X + P2.X + P3.X) / 3
        Zx.Y = (P1.Y + P2.Y + P3.Y) / 3
        Return Zx
    End Function
    ''' <summary>
    ''' Centroid of a closed outline, recursively. It cuts off the triangle at vertices 0,1,2, takes
    ''' the centroid of the remaining outline, and combines the two by area weights. Example: the
    ''' closed square of side 2 splits into two triangles of area 2 with centroids (2/3,4/3) and
    ''' (4/3,2/3), giving (1,1).
    ''' </summary>
    Function GetDbxZx(ByRef InPoints() As xPoint) As xPoint
        Dim Sjx, Dbx As Double

        Dim i, j, k As Long
        Dim Zx As New xPoint(0, 0)
        Dim S(1) As Double
        Dim Zxs(1) As xPoint
        Dim P4(3) As xPoint
        Dim ErrInfo As Exception
        Sjx = GetDbxArea(InPoints)
        Try

            i = -1
            i = UBound(InPoints)
            ' The upper bound counts the closing point, so 3 means a triangle; fewer entries give
            ' the origin.
            If i < 3 Then Return New xPoint(0, 0)

            If i = 3 Then
                Return GetSjxZx(InPoints(0), InPoints(1), InPoints(2))
            End If

            ' InP is the outline without vertex 1, still closed.
            Dim InP(i - 1) As xPoint
            InP(0) = InPoints(0)
            k = 1
            For j = 1 To i - 1
                InP(j) = InPoints(j + 1)
            Next j

            P4(0) = InPoints(0)
            P4(1) = InPoints(1)
            P4(2) = InPoints(2)
            P4(3) = InPoints(0)
            S(0) = GetDbxArea(InP)
            Zxs(0) = GetDbxZx(InP)
            Zxs(1) = GetSjxZx(InPoints(0), InPoints(1), InPoints(2))
            S(1) = GetDbxArea(P4)
            ' If the outline without vertex 1 is larger than the whole, the triangle was a notch,
            ' so its area is weighted negatively.
            If S(0) > Sjx Then S(1) = S(1) * -1
            Zx.X = (S(0) * Zxs(0).X + S(1) * Zxs(1).X) / (S(0) + S(1))
            Zx.Y = (S(0) * Zxs(0).Y + S(1) * Zxs(1).Y) / (S(0) + S(1))
        Catch ex As Exception
            ErrInfo = ex
        End Try
        Return Zx
    End Function
    ''' <summary>
    ''' Absolute shoelace area. The pairs start from the last point to point 1, so point 0 is used
    ''' only through its duplicate at the end, and the array must be closed. An empty array returns
    ''' 0.
    ''' </summary>
    Function GetDbxArea(ByRef InPoints() As xPoint) As Double
        Dim i, j, k As Long
        GetDbxArea = 0
        On Error Resume Next
        i = -1
        i = UBound(InPoints)
        If i < 0 Then Err.Clear() : Exit Function
        Dim B, Bk As xPoint
        B = InPoints(i)
        For j = 1 To i
            GetDbxArea = GetDbxArea + ShiLiangChaJi(B, InPoints(j))
            B = InPoints(j)
        Next j
        GetDbxArea = Math.Abs(GetDbxArea) / 2
    End Function
    Function ApOnline(ByVal Ap As xPoint, ByVal Aline As xLine) As Boolean
        Dim Dx, Dy, Ax, Ay As Double
        Dx = Aline.Ep.X - Aline.Sp.X
        Dy = Aline.Ep.Y - Aline.Sp.Y
        Ax = Ap.X - Aline.Sp.X
        Ay = Ap.Y - Aline.Sp.Y
        ' Exact collinearity, no tolerance, and strictly inside the segment on x or y, so the
        ' endpoints themselves are excluded.
        Return (Dx * Ay - Ax * Dy = 0) And ((Ax * (Ax - Dx) < 0) Or (Ay * (Ay - Dy) < 0))
    End Function
    Function Same(ByVal Ap1 As xPoint, ByVal Ap2 As xPoint, ByVal Aline As xLine) As Boolean
        Dim Dx, Dy, a1x, a1y, a2x, a2y As Double
        Dx = Aline.Ep.X - Aline.Sp.X
        Dy = Aline.Ep.Y - Aline.Sp.Y
        a1x = Ap1.X - Aline.Sp.X
        a1y = Ap1.Y - Aline.Sp.Y
        a2x = Ap2.X - Aline.Sp.X
        a2y = Ap2.Y - Aline.Sp.Y
        ' True when both points are on the same side of the line or either lies on it, since a
        ' zero cross product makes the product zero.
        Return (Dx * a1y - Dy * a1x) * (Dx * a2y - Dy * a2x) >= 0
    End Function
    ''' <summary>
    ''' Ray-casting test with a horizontal ray from Ap to the right, counting edge crossings and
    ''' taking the parity. It needs at least four entries, and an exception leaves the default
    ''' False.
    ''' </summary>
    Function ApInDbx2(ByVal Ap As xPoint, ByRef InPoints As ArrayList) As Boolean
        Dim intx As Long
        Dim LpNum As Long = 0
        Dim i, M, N, X, Y As Long
        Dim Ps As ArrayList
        Dim Lnei, Lwai As xLine
        Dim Ap1, AP2 As xPoint
        Dim ErrInfo As Exception
        Try
            M = -1
            M = InPoints.Count - 1
            If M < 3 Then Return False
            Lwai = New xLine(0, 0, 0, 0)
            Lwai.Sp = Ap
            Lwai.Ep = New xPoint(Ap.X, Ap.Y)
            Ap1 = New xPoint(0, 0)
            AP2 = New xPoint(0, 0)
            PsToMaxpMinp(InPoints, Ap1, AP2)
            ' The ray is made longer than the outline's width plus 1000, so it always leaves the
            ' outline. Ap1 and AP2 briefly hold the box corners.
            Lwai.Ep.X = Lwai.Ep.X + 1000 + Math.Abs(Ap1.X - AP2.X)
            For i = 1 To M
                Lnei = New xLine(0, 0, 0, 0)
                Lnei.Sp = InPoints(i - 1)
                Lnei.Ep = InPoints(i)
                N = (i + 1) Mod M
                X = (i + 2) Mod M
                Y = (i + 3) Mod M
                Ap1 = Inters(Lwai.Sp, Lwai.Ep, Lnei.Sp, Lnei.Ep)
                ' Besides proper crossings, it counts a pass through vertex N, or through the pair
                ' N and X lying on the ray, when Same finds the neighbouring vertices i and N, or
                ' i and Y, on opposite sides of the ray.
                If (Ap1 IsNot Nothing AndAlso ((Ap1.X > -1.0E+200) Or (Ap1.Y > -1.0E+200))) Or (ApOnline(InPoints(N), Lwai) And (((Not ApOnline(InPoints(X), Lwai)) And (Not Same(InPoints(i), InPoints(N), Lwai))) Or (ApOnline(InPoints(X), Lwai) And (Not Same(InPoints(i), InPoints(Y), Lwai))))) Then
                    LpNum = LpNum + 1
                End If
            Next
            LpNum = LpNum Mod 2
            If LpNum = 1 Then Return True Else Return False
        Catch ex As Exception
            ErrInfo = ex
        End Try
    End Function
    ''' <summary>
    ''' Crossing-number test with a ray to +x. Edges come from consecutive entries only, so the
    ''' closing edge needs the last point to repeat the first. Example: closed unit square, Ap
    ''' (0.5,0.5): only the edge at x = 1 counts, giving 1, inside.
    ''' </summary>
    Function ApInDbx(ByVal Ap As xPoint, ByRef InPoints As ArrayList) As Boolean
        Dim i As Long
        Dim Intx As Integer = 0
        Dim Np1, Np2 As xPoint
        Dim Lx As Double
        If InPoints.Count > 0 Then
            For i = 0 To InPoints.Count - 2
                Np1 = CType(InPoints(i), xPoint)
                Np2 = CType(InPoints(i + 1), xPoint)
                If Np1.Y = Np2.Y Then Continue For
                If Ap.Y < Math.Min(Np1.Y, Np2.Y) Then Continue For
                ' Half-open y range: a shared vertex is counted for only one of its two edges, and
                ' horizontal edges are skipped.
                If Ap.Y >= Math.Max(Np1.Y, Np2.Y) Then Continue For
                Lx = (Ap.Y - Np1.Y) * (Np2.X - Np1.X) / (Np2.Y - Np1.Y) + Np1.X  '求交点

                If Lx > Ap.X Then Intx = Intx + 1 ' 射线仅与X轴正方向相交
            Next i
        End If
        Return (Intx Mod 2 = 1) ' 交点个数等于环绕数
    End Function

    ''' <summary>
    ''' True only when Inps's box lies within OutPs's box, at least one of the first six inner
    ''' points is inside OutPs, and no inner edge meets an outer edge. Touching counts as meeting.
    ''' </summary>
    Function ADbxInDbx(ByVal Inps As ArrayList, ByVal OutPs As ArrayList) As Boolean
        Dim Re, B As Boolean
        Dim i, Mx, J, K As Long
        Dim Maxpb, MaxpL, Minpb, MinpL, Ip As xPoint
        Dim ErrInfo As Exception
        Maxpb = New xPoint(0, 0)
        MaxpL = New xPoint(0, 0)
        Minpb = New xPoint(0, 0)
        MinpL = New xPoint(0, 0)
        ' These run outside the Try, so an empty list leaves its corners at (0,0) instead of
        ' failing.
        PsToMaxpMinp(Inps, Maxpb, Minpb)
        PsToMaxpMinp(OutPs, MaxpL, MinpL)
        Try
            If MaxpL.X >= Maxpb.X And MaxpL.Y >= Maxpb.Y And MinpL.X <= Minpb.X And MinpL.Y <= Minpb.Y Then
                Mx = Inps.Count - 1
                If Mx < 0 Then
                    Re = False
                Else
                    Re = True
                    B = False

                    For i = 0 To Math.Min(Mx, 5)
                        B = B Or ApInDbx(Inps(i), OutPs)
                    Next
                    Re = Re And B
                End If
                If Re Then
                    K = OutPs.Count - 1
                    If K < 0 Then
                        Re = False
                    Else
                        For i = 1 To Mx
                            For J = 1 To K
                                Ip = Inters(Inps(i - 1), Inps(i), OutPs(J - 1), OutPs(J))
                                ' Both failure forms are tested, Nothing and the -1E+200 sentinel,
                                ' since Inters returns Nothing here.
                                If Ip IsNot Nothing AndAlso ((Ip.X > -1.0E+200) Or (Ip.Y > -1.0E+200)) Then
                                    Re = False
                                End If
                            Next
                        Next
                    End If
                End If
            Else
                Re = False
            End If
        Catch ex As Exception
            ErrInfo = ex
        End Try
        Return Re
    End Function

End Module
