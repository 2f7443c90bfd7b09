' Joins open polylines end to end and turns their point-and-bulge segments into arcs, point lists,
' lengths, areas and tangent directions. Segment i runs from Points(i) to Points(i + 1) with bulge
' Bulges(i): zero means a straight segment, and any other value goes through SpandEptoArc to
' become an xArc. The nearest-segment search shared by GetAngByPoint, GetSpEpBulByPoint and GetSl
' feeds GetSl's tangent points, and AddaSurfacePolylinetoMe uses them to check that joined ends
' meet at a matching angle. SetFX reverses the direction of travel, and the join methods,
' SetClockwise and the point flattening in GetMZX all depend on it.
Partial Public Class xPolyline
    Inherits xShape

#Region "函数"


#Region "连接线"


    ''' <summary>
    ''' Appends InPolyline when one of this polyline's ends lies within MaxJoinClearance of one of
    ''' its ends, and only when neither is closed. The four end pairs are tested in a fixed order
    ''' and the first match wins. SetFX reverses this polyline, InPolyline or both, so that the
    ''' shared point joins this polyline's end to the input's start. Because InPolyline is passed
    ''' ByRef, the caller's object can be left reversed. Any exception is swallowed, and the current
    ''' value of Joined is returned.
    ''' </summary>
    Public Function AddaPolylinetoMe(ByRef InPolyline As xPolyline) As Boolean
        Dim nPoints As New ArrayList
        Dim Joined As Boolean = False
        Try
            If Not Me.Closed And Not InPolyline.ReConfirmClosed Then
                If _Points.Count > 0 Then
                    Dim i As Long
                    ' An input with fewer bulges than segments is refused before either polyline
                    ' changes.
                    If InPolyline.Bulges.Count < InPolyline.Points.Count - 1 Then Return False
                    If EndPoint.Distance(InPolyline.StartPoint) <= General.MySet.MaxJoinClearance Then
                        ' On the first join, a polyline built from this one, before any change, goes in
                        ' first, so _SubPL lists every piece in join order.
                        If _SubPL.Count < 1 Then _SubPL.Add(New xPolyline(Me))
                        ' Trims trailing bulges so there is exactly one per segment; otherwise the
                        ' appended bulges would shift onto the wrong segments.
                        If _Bulges.Count >= _Points.Count Then
                            For i = _Bulges.Count - 1 To _Points.Count - 1 Step -1
                                _Bulges.RemoveAt(i)
                            Next
                        End If
                        ' Index 0 of the input is skipped because that point coincides with this
                        ' polyline's end, so only the input's later points and all of its bulges
                        ' are appended.
                        For i = 0 To InPolyline.Points.Count - 2
                            _Points.Add(CType(InPolyline.Points(i + 1), xPoint))
                            _Bulges.Add(CDbl(InPolyline.Bulges(i)))
                        Next
                        _SubPL.Add(InPolyline)
                        Joined = True
                    ElseIf EndPoint.Distance(InPolyline.EndPoint) <= General.MySet.MaxJoinClearance Then
                        If _SubPL.Count < 1 Then _SubPL.Add(New xPolyline(Me))
                        ' Reversing the input turns its end into its start, which makes this the
                        ' same append as the first branch.
                        InPolyline.SetFX()
                        If _Bulges.Count >= _Points.Count Then
                            For i = _Bulges.Count - 1 To _Points.Count - 1 Step -1
                                _Bulges.RemoveAt(i)
                            Next
                        End If
                        For i = 0 To InPolyline.Points.Count - 2
                            _Points.Add(CType(InPolyline.Points(i + 1), xPoint))
                            _Bulges.Add(CDbl(InPolyline.Bulges(i)))
                        Next
                        _SubPL.Add(InPolyline)
                        Joined = True
                    ElseIf StartPoint.Distance(InPolyline.StartPoint) <= General.MySet.MaxJoinClearance Then
                        If _SubPL.Count < 1 Then _SubPL.Add(New xPolyline(Me))
                        ' With this polyline reversed, its original start becomes the end, and the
                        ' input is appended there. Reversing again afterwards gives the order
                        ' input end, input start / own start, own end. SetFX also trims surplus
                        ' bulges, so no separate trim is needed here.
                        SetFX()
                        For i = 0 To InPolyline.Points.Count - 2
                            _Points.Add(CType(InPolyline.Points(i + 1), xPoint))
                            _Bulges.Add(CDbl(InPolyline.Bulges(i)))
                        Next
                        SetFX()
                        _SubPL.Add(InPolyline)
                        Joined = True
                    ElseIf StartPoint.Distance(InPolyline.EndPoint) <= General.MySet.MaxJoinClearance Then
                        If _SubPL.Count < 1 Then _SubPL.Add(New xPolyline(Me))
                        ' Both are reversed, so the input's end becomes its start next to this
                        ' polyline's original start. After the last SetFX the result runs from the
                        ' input's start, through the shared point, to this polyline's original
                        ' end.
                        SetFX()
                        InPolyline.SetFX()
                        For i = 0 To InPolyline.Points.Count - 2
                            _Points.Add(CType(InPolyline.Points(i + 1), xPoint))
                            _Bulges.Add(CDbl(InPolyline.Bulges(i)))
                        Next

                        SetFX()
                        _SubPL.Add(InPolyline)
                        Joined = True
                    End If
                Else
                    ' An empty polyline simply takes on the input's identity, geometry and closed
                    ' state. The input is recorded as its only piece.
                    Me.ID = InPolyline.ID
                    Me.Layer = InPolyline.Layer
                    Me.ShapeType = InPolyline.ShapeType
                    Me.Attribute = InPolyline.Attribute
                    Me.Note = InPolyline.Note
                    Me.Points = InPolyline.Points
                    Me.Bulges = InPolyline.Bulges
                    Me.Layer = InPolyline.Layer
                    Me.Closed = InPolyline.Closed
                    Me.Width = InPolyline.Width
                    _SubPL.Add(InPolyline)
                    Joined = True
                End If

            End If
        Catch ex As Exception
        End Try
        Return Joined
    End Function

    ''' <summary>
    ''' Works like AddaPolylinetoMe, but each end pair must also meet within the angle limit
    ''' General.MySet(AngleType.Radian), so that the curve continues smoothly.
    ''' </summary>
    Public Function AddaSurfacePolylinetoMe(ByRef InPolyline As xPolyline) As Boolean
        Dim nPoints, nBulges As New ArrayList
        Dim Joined As Boolean = False
        Try
            If Not Me.Closed And Not InPolyline.ReConfirmClosed Then
                Dim SA, EA, InSa, InEA, DelS, InSh, EDelta, D1, D2, D3, D4 As Double
                Dim ssl, esl, inssl, ineSl As ArrayList
                ' GetSl returns two tangent points for a point on the polyline. On an open
                ' polyline the second is a copy of the first. Each angle below is taken from the
                ' end to that point, and it stays 0 when the list does not have exactly two
                ' entries.
                ssl = GetSl(StartPoint)
                esl = GetSl(EndPoint)
                inssl = InPolyline.GetSl(InPolyline.StartPoint)
                ineSl = InPolyline.GetSl(InPolyline.EndPoint)
                If ssl.Count = 2 Then
                    SA = StartPoint.GetAngle(CType(ssl(1), xPoint))
                End If
                If esl.Count = 2 Then
                    EA = EndPoint.GetAngle(CType(esl(1), xPoint))
                End If
                If inssl.Count = 2 Then
                    InSa = InPolyline.StartPoint.GetAngle(CType(inssl(1), xPoint))
                End If
                If ineSl.Count = 2 Then
                    InEA = InPolyline.EndPoint.GetAngle(CType(ineSl(1), xPoint))
                End If
                ' Each difference is zero when the joined ends run in the same direction. Where
                ' one side will be reversed, its direction turns by pi, so D1 and D4 subtract pi.
                ' For example, EA = 3.1 and InSa = -3.1 give D3 = -6.2, which the loops below wrap
                ' to about 0.083.
                D1 = InSa - SA - Math.PI

                D2 = InEA - SA
                D3 = InSa - EA
                D4 = InEA - EA - Math.PI
                ' Each pair of loops wraps its difference into [-pi, pi], so angles on either side
                ' of the +/-pi seam compare as close.
                While D1 < -Math.PI : D1 = D1 + 2 * Math.PI : End While
                While D1 > +Math.PI : D1 = D1 - 2 * Math.PI : End While
                While D2 < -Math.PI : D2 = D2 + 2 * Math.PI : End While
                While D2 > +Math.PI : D2 = D2 - 2 * Math.PI : End While
                While D3 < -Math.PI : D3 = D3 + 2 * Math.PI : End While
                While D3 > +Math.PI : D3 = D3 - 2 * Math.PI : End While
                While D4 < -Math.PI : D4 = D4 + 2 * Math.PI : End While
                While D4 > +Math.PI : D4 = D4 - 2 * Math.PI : End While


                If _Points.Count > 0 Then
                    Dim i As Long
                    ' An input with fewer bulges than segments is refused before either polyline
                    ' changes.
                    If InPolyline.Bulges.Count < InPolyline.Points.Count - 1 Then Return False
                    ' Branch bodies match AddaPolylinetoMe one for one; only the added angle test
                    ' differs.
                    If EndPoint.Distance(InPolyline.StartPoint) <= General.MySet.MaxJoinClearance And Math.Abs(D3) < General.MySet(AngleType.Radian) Then
                        If _SubPL.Count < 1 Then _SubPL.Add(New xPolyline(Me))
                        If _Bulges.Count >= _Points.Count Then
                            For i = _Bulges.Count - 1 To _Points.Count - 1 Step -1
                                _Bulges.RemoveAt(i)
                            Next
                        End If
                        For i = 0 To InPolyline.Points.Count - 2
                            _Points.Add(CType(InPolyline.Points(i + 1), xPoint))
                            _Bulges.Add(CDbl(InPolyline.Bulges(i)))
                        Next
                        _SubPL.Add(InPolyline)
                        Joined = True
                    ElseIf EndPoint.Distance(InPolyline.EndPoint) <= General.MySet.MaxJoinClearance And Math.Abs(D4) < General.MySet(AngleType.Radian) Then
                        If _SubPL.Count < 1 Then _SubPL.Add(New xPolyline(Me))
                        InPolyline.SetFX()
                        If _Bulges.Count >= _Points.Count Then
                            For i = _Bulges.Count - 1 To _Points.Count - 1 Step -1
                                _Bulges.RemoveAt(i)
                            Next
                        End If
                        For i = 0 To InPolyline.Points.Count - 2
                            _Points.Add(CType(InPolyline.Points(i + 1), xPoint))
                            _Bulges.Add(CDbl(InPolyline.Bulges(i)))
                        Next
                        _SubPL.Add(InPolyline)
                        Joined = True
                    ElseIf StartPoint.Distance(InPolyline.StartPoint) <= General.MySet.MaxJoinClearance And Math.Abs(D1) < General.MySet(AngleType.Radian) Then
                        If _SubPL.Count < 1 Then _SubPL.Add(New xPolyline(Me))
                        SetFX()
                        For i = 0 To InPolyline.Points.Count - 2
                            _Points.Add(CType(InPolyline.Points(i + 1), xPoint))
                            _Bulges.Add(CDbl(InPolyline.Bulges(i)))
                        Next

                        SetFX()
                        _SubPL.Add(InPolyline)
                        Joined = True
                    ElseIf StartPoint.Distance(InPolyline.EndPoint) <= General.MySet.MaxJoinClearance And Math.Abs(D2) < General.MySet(AngleType.Radian) Then
                        If _SubPL.Count < 1 Then _SubPL.Add(New xPolyline(Me))
                        SetFX()
                        InPolyline.SetFX()
                        For i = 0 To InPolyline.Points.Count - 2
                            _Points.Add(CType(InPolyline.Points(i + 1), xPoint))
                            _Bulges.Add(CDbl(InPolyline.Bulges(i)))
                        Next

                        SetFX()
                        _SubPL.Add(InPolyline)
                        Joined = True
                    End If
                Else
                    Me.ID = InPolyline.ID
                    Me.Layer = InPolyline.Layer
                    Me.ShapeType = InPolyline.ShapeType
                    Me.Attribute = InPolyline.Attribute
                    Me.Note = InPolyline.Note
                    Me.Points = InPolyline.Points
                    Me.Bulges = InPolyline.Bulges
                    Me.Layer = InPolyline.Layer
                    Me.Closed = InPolyline.Closed
                    Me.Width = InPolyline.Width
                    _SubPL.Add(InPolyline)
                    Joined = True
                End If

            End If
        Catch ex As Exception
        End Try
        Return Joined
    End Function
#End Region

#Region "得到数控"

    ''' <summary>
    ''' Converts one bulged segment into an arc, treating the bulge as the tangent of a quarter of
    ''' the included angle. Rele is half the chord, ra2 is the arc height above the chord, and Sag
    ''' is the distance from the chord midpoint to the centre. The centre lies left of Sp-&gt;Ep for
    ''' bulges between 0 and 1, and right of it above 1. Negative bulges mirror this and swap Sang
    ''' and Eang, so the arc is described from Ep to Sp.
    ''' </summary>
    Public Function SpandEptoArc(ByVal Sp As xPoint, ByVal Ep As xPoint, ByVal Bulge As Double) As xArc
        Dim alpha, beta, deltb, ra, Rele, Sag, AgToNextP As Double
        Dim Arc As New xArc(0, 0, 0, 0, 0)
        Dim ra2 As Double
        Dim Ptmp As New xPoint(0, 0)

        Arc.Layer = Me.Layer
        alpha = Math.Atan(Math.Abs(Bulge))

        beta = Math.PI / 2 - alpha
        AgToNextP = Sp.GetAngle(Ep)
        ra = Sp.Distance(Ep)    '求弦长
        Rele = ra / 2
        ra2 = Rele * Math.Abs(Bulge)

        Ptmp = New xPoint((Sp.X + Ep.X) / 2, (Sp.Y + Ep.Y) / 2)
        ' A bulge above 1 is more than a half circle, so the centre crosses to the far side of the
        ' chord and the radius is the height minus Sag.
        If Bulge > 1 Then
            deltb = alpha - beta
            Sag = Math.Tan(deltb) * Rele
            Arc.Cp = Ptmp.Polar(AgToNextP - Math.PI / 2, Sag)
            Arc.R = ra2 - Sag
            Arc.Sang = Arc.Cp.GetAngle(Sp)
            Arc.Eang = Arc.Cp.GetAngle(Ep)
        ElseIf Bulge = 1 Then
            Arc.Cp = New xPoint(Ptmp)
            Arc.R = Rele
            Arc.Sang = Arc.Cp.GetAngle(Sp)
            Arc.Eang = Arc.Cp.GetAngle(Ep)
        ElseIf Bulge > 0 Then
            deltb = beta - alpha
            Sag = Math.Tan(deltb) * Rele
            Arc.Cp = Ptmp.Polar(AgToNextP + Math.PI / 2, Sag)
            Arc.R = ra2 + Sag
            Arc.Sang = Arc.Cp.GetAngle(Sp)
            Arc.Eang = Arc.Cp.GetAngle(Ep)
        ElseIf Bulge = 0 Then
            ' A zero bulge returns the all-zero arc with only Layer set, and its start and end
            ' points are not computed.
            Return Arc
        ElseIf Bulge > -1 Then
            deltb = beta - alpha
            Sag = Math.Tan(deltb) * Rele
            Arc.Cp = Ptmp.Polar(AgToNextP - Math.PI / 2, Sag)
            Arc.R = ra2 + Sag
            Arc.Sang = Arc.Cp.GetAngle(Ep)
            Arc.Eang = Arc.Cp.GetAngle(Sp)
        ElseIf Bulge = -1 Then
            Arc.Cp = New xPoint(Ptmp)
            Arc.R = Rele
            Arc.Sang = Arc.Cp.GetAngle(Ep)
            Arc.Eang = Arc.Cp.GetAngle(Sp)
        Else
            deltb = alpha - beta
            Sag = Math.Tan(deltb) * Rele
            Arc.Cp = Ptmp.Polar(AgToNextP + Math.PI / 2, Sag)
            Arc.R = ra2 - Sag
            Arc.Sang = Arc.Cp.GetAngle(Ep)
            Arc.Eang = Arc.Cp.GetAngle(Sp)
        End If
        Arc.GetStartPoint()
        Arc.GetEndPoint()
        Return Arc
    End Function

    ''' <summary>
    ''' Flattens the polyline into a point list that starts at Points(0). A straight segment adds
    ''' its end point, and an arc adds the points from xArc.GetMZX at the given fineness. Each arc
    ''' list is turned round when its last point is nearer sp, because arcs from negative bulges run
    ''' from Ep to Sp. Its first point is then dropped, because it duplicates the previous end. On
    ''' an exception a message box is shown, and the points gathered so far are returned.
    ''' </summary>
    Public Function GetMZX(Optional ByVal Finess As Double = 0.5) As ArrayList
        Dim sp, ep As xPoint
        Dim i, j As Long
        Dim Bulge As Double
        Dim Arc As xArc
        Dim Plist, PList2 As New ArrayList

        Try
            j = Points.Count - 1
            If j >= 0 Then
                PList2.Add(CType(Points(0), xPoint))
                For i = 0 To j - 1
                    sp = CType(Points(i), xPoint)
                    ep = CType(Points(i + 1), xPoint)
                    Bulge = CDbl(Bulges(i))
                    If Bulge <> 0 Then
                        Arc = SpandEptoArc(sp, ep, Bulge)
                        Plist = Arc.GetMZX(Finess)

                        Dim q As Long = Plist.Count - 1
                        If q >= 0 Then
                            If sp.Distance(CType(Plist(q), xPoint)) < sp.Distance(CType(Plist(0), xPoint)) Then
                                Plist.Reverse()
                            End If
                            For k As Long = 1 To q
                                PList2.Add(CType(Plist(k), xPoint))
                            Next
                        End If
                    Else
                        PList2.Add(ep)
                    End If
                Next i
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Return PList2
    End Function

    ''' <summary>
    ''' Adds chord lengths for straight segments and arc lengths for bulged ones. Missing bulges are
    ''' first padded with zeros; for example, 4 points with 2 bulges end with 4 bulges, one more
    ''' than there are segments.
    ''' </summary>
    Public Function Length() As Double
        Dim Arc As xArc
        Dim SLen As Double = 0
        Dim i As Long
        Dim sp, ep As xPoint
        Dim Bulge As Double
        If _Bulges.Count < _Points.Count - 1 Then
            For i = _Bulges.Count To _Points.Count - 1
                _Bulges.Add(0)
            Next
        End If
        For i = 0 To _Points.Count - 2
            sp = CType(_Points(i), xPoint)
            ep = CType(_Points(i + 1), xPoint)
            Bulge = CDbl(_Bulges(i))
            If Bulge = 0 Then
                SLen = SLen + sp.Distance(ep)
            Else
                Arc = Me.SpandEptoArc(sp, ep, Bulge)
                SLen = SLen + Arc.Length()
            End If
        Next i
        Return SLen
    End Function

    ''' <summary>
    ''' Flattens the outline at fineness 0.25 and closes it for GetDbxArea. When the ends already
    ''' meet within clearance, the last point is overwritten by the first. Otherwise the array gets
    ''' one extra slot that repeats the first point.
    ''' </summary>
    Public Function GetArea() As Double

        Dim Lst As New ArrayList
        Dim Pt() As xPoint
        Lst = GetMZX(0.25)
        If StartPoint.Distance(EndPoint) <= General.MySet.MaxJoinClearance Then
            ReDim Pt(Lst.Count - 1)
            For i As Long = 0 To Lst.Count - 1
                Pt(i) = CType(Lst(i), xPoint)
            Next
            Pt(Lst.Count - 1) = Pt(0)
        Else
            ReDim Pt(Lst.Count)
            For i As Long = 0 To Lst.Count - 1
                Pt(i) = CType(Lst(i), xPoint)
            Next
            Pt(Lst.Count) = Pt(0)
        End If
        Return GetDbxArea(Pt)

    End Function

    ''' <summary>
    ''' Finds the segment nearest Ap; on a tie the earlier segment is kept, because the test is a
    ''' strict less-than. Returns the chord angle from that segment's start to its end, even for arc
    ''' segments. With fewer than two points it returns 0.
    ''' </summary>
    Public Function GetAngByPoint(ByVal Ap As xPoint) As Double
        Dim mdis As Double = 1.0E+200
        Dim mLong As Long

        Dim Arc As xArc
        Dim dis As Double
        Dim line As xLine
        Dim Sp, Ep As xPoint
        Dim Ang As Double = 0
        Dim Bulge As Double
        Dim i As Long
        If _Points.Count > 1 Then
            For i = 0 To _Points.Count - 2
                Sp = CType(_Points(i), xPoint)
                Ep = CType(_Points(i + 1), xPoint)
                Bulge = CDbl(_Bulges(i))
                If Bulge = 0 Then
                    line = New xLine(Sp, Ep)
                    dis = line.GetPtoMeDis(Ap)
                Else
                    Arc = Me.SpandEptoArc(Sp, Ep, Bulge)
                    dis = Arc.GetPtoMeDis(Ap)
                End If
                If dis < mdis Then
                    mdis = dis
                    mLong = i
                End If
            Next
            Sp = CType(_Points(mLong), xPoint)
            Ep = CType(_Points(mLong + 1), xPoint)
            Ang = Sp.GetAngle(Ep)
        End If
        Return Ang
    End Function

    ''' <summary>
    ''' Uses the same nearest-segment search and returns that segment's start point, end point and
    ''' bulge, in that order. The list is empty when there are fewer than two points.
    ''' </summary>
    Public Function GetSpEpBulByPoint(ByVal Ap As xPoint) As ArrayList
        Dim mdis As Double = 1.0E+200
        Dim mLong As Long

        Dim Arc As xArc
        Dim dis As Double
        Dim line As xLine
        Dim Sp, Ep As xPoint
        Dim Lst As New ArrayList
        Dim Bulge As Double
        Dim i As Long
        If _Points.Count > 1 Then
            For i = 0 To _Points.Count - 2
                Sp = CType(_Points(i), xPoint)
                Ep = CType(_Points(i + 1), xPoint)
                Bulge = CDbl(_Bulges(i))
                If Bulge = 0 Then
                    line = New xLine(Sp, Ep)
                    dis = line.GetPtoMeDis(Ap)
                Else
                    Arc = Me.SpandEptoArc(Sp, Ep, Bulge)
                    dis = Arc.GetPtoMeDis(Ap)
                End If
                If dis < mdis Then
                    mdis = dis
                    mLong = i
                End If
            Next
            Sp = CType(_Points(mLong), xPoint)
            Ep = CType(_Points(mLong + 1), xPoint)
            Bulge = CDbl(_Bulges(mLong))
            Lst.Add(Sp)
            Lst.Add(Ep)
            Lst.Add(Bulge)
        End If
        Return Lst
    End Function

    ''' <summary>
    ''' Uses the same nearest-segment search, then asks GetSubSL for the tangent point at Ap. On a
    ''' closed polyline, when Ap is within 0.05 of a vertex, the neighbouring segment's tangent is
    ''' added too. Index 0 then comes from the segment leaving the vertex and index 1 from the
    ''' segment arriving at it. Otherwise the tangent point is paired with a copy of itself, so the
    ''' list always has two entries when there are at least two points.
    ''' </summary>
    Public Function GetSl(ByVal Ap As xPoint) As ArrayList
        Dim mdis As Double = 1.0E+200
        Dim mLong As Long

        Dim Arc As xArc
        Dim dis As Double
        Dim line As xLine
        Dim Sp, Ep As xPoint
        Dim tp As xPoint
        Dim Lst As New ArrayList
        Dim Bulge As Double
        Dim i As Long
        If _Points.Count > 1 Then
            For i = 0 To _Points.Count - 2
                Sp = CType(_Points(i), xPoint)
                Ep = CType(_Points(i + 1), xPoint)
                Bulge = CDbl(_Bulges(i))
                If Bulge = 0 Then
                    line = New xLine(Sp, Ep)
                    dis = line.GetPtoMeDis(Ap)
                Else
                    Arc = Me.SpandEptoArc(Sp, Ep, Bulge)
                    dis = Arc.GetPtoMeDis(Ap)
                End If
                If dis < mdis Then
                    mdis = dis
                    mLong = i
                End If
            Next
            Sp = CType(_Points(mLong), xPoint)
            Ep = CType(_Points(mLong + 1), xPoint)
            Bulge = CDbl(Bulges(mLong))
            tp = GetSubSL(Sp, Ep, Bulge, Ap)
            Lst.Add(tp)
            Dim x1, x2 As Boolean
            x1 = Closed And (Sp.Distance(Ap) < 0.05)
            If x1 Then
                ' Before the first segment, the previous one wraps round to the last segment,
                ' index Count - 2.
                If mLong = 0 Then
                    mLong = _Points.Count - 2
                Else
                    mLong = mLong - 1

                End If
                Sp = CType(_Points(mLong), xPoint)
                Ep = CType(_Points(mLong + 1), xPoint)
                Bulge = CDbl(Bulges(mLong))
                Lst.Add(GetSubSL(Sp, Ep, Bulge, Ap))
            Else
                x2 = Closed And (Ep.Distance(Ap) < 0.05)
                If x2 Then
                    If mLong = _Points.Count - 2 Then
                        mLong = 0
                    Else
                        mLong = mLong + 1
                    End If
                    Sp = CType(_Points(mLong), xPoint)
                    Ep = CType(_Points(mLong + 1), xPoint)
                    Bulge = CDbl(Bulges(mLong))
                    Lst.Add(GetSubSL(Sp, Ep, Bulge, Ap))
                    ' Here the nearest segment arrives at Ap and the added one leaves it.
                    ' Reversing the list keeps the leaving segment first, as in the branch above.
                    Lst.Reverse()
                Else
                    Lst.Add(New xPoint(tp))
                End If
            End If
        End If
        Return Lst
    End Function

    ''' <summary>
    ''' Returns the point 100 units from Ap along the direction of travel from Sp to Ep. On a line
    ''' this is the line's own angle. On an arc it is perpendicular to the radius through Ap: a
    ''' quarter turn ahead for a positive bulge and a quarter turn back for a negative one. When Ap
    ''' is more than 10 units off the segment, a message is shown and (0,0) is returned.
    ''' </summary>
    Public Function GetSubSL(ByVal Sp As xPoint, ByVal Ep As xPoint, ByVal Bul As Double, ByVal Ap As xPoint) As xPoint
        Dim Ang, h As Double
        Dim Arc As xArc
        Dim Cp As xPoint
        Dim line As xLine
        Dim tp As New xPoint(0, 0)
        If Bul = 0 Then
            line = New xLine(0, 0, 0, 0)
            line.Sp = New xPoint(Sp)
            line.Ep = New xPoint(Ep)
            If line.GetPtoMeDis(Ap) <= 10 Then
                Ang = line.GetAngle()
                tp = Ap.Polar(Ang, 100)
            Else
                MsgBox("点不在线上。")

            End If
        Else
            Arc = SpandEptoArc(Sp, Ep, Bul)
            Cp = Arc.Cp
            h = Cp.Distance(Ap)
            If Math.Abs(h - Arc.R) <= 10 Then
                Ang = Cp.GetAngle(Ap)
                If Bul > 0 Then
                    tp = Ap.Polar(Ang + Math.PI / 2, 100)
                Else
                    tp = Ap.Polar(Ang - Math.PI / 2, 100)
                End If
            Else
                MsgBox("点不在线上。")
            End If
        End If
        Return tp
    End Function

    ''' <summary>
    ''' Reverses the direction of travel in place. Bulges are trimmed to one per segment, reversed
    ''' and negated, because an arc traversed backwards turns the other way. For example, points
    ''' A,B,C with bulges [0.5, 0] become C,B,A with [0, -0.5]. The milling set, speeds and steps
    ''' are reversed as well. Speed and step index 1 are written first, with 0 when the list is
    ''' empty and otherwise with their current value. Any exception is swallowed.
    ''' </summary>
    Public Sub SetFX()
        Dim i As Long
        Dim nbulges As New ArrayList
        Try

            If _Bulges.Count >= _Points.Count Then
                For i = _Bulges.Count - 1 To _Points.Count - 1 Step -1
                    _Bulges.RemoveAt(i)
                Next
            End If


            _Points.Reverse()
            _Bulges.Reverse()
            For i = 0 To _Bulges.Count - 1
                nbulges.Add(CDbl(_Bulges(i)) * -1)
            Next
            _Bulges = nbulges
            If Not _MillingSet Is Nothing Then
                _MillingSet.SetFX()
            End If
            If _Speeds.Count = 0 Then
                SetSpeed(1, 0.0)
            Else
                SetSpeed(1, GetSpeed(1))
            End If
            _Speeds.Reverse()

            If _Steps.Count = 0 Then
                SetStep(1, 0)
            Else
                SetStep(1, GetStep(1))
            End If
            _Steps.Reverse()


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reverses the polyline only when B differs from Isconterclockwise on a flattening at fineness
    ''' 5. After the call, that test gives B.
    ''' </summary>
    Public Sub SetClockwise(ByVal B As Boolean)
        Dim ar As ArrayList = Me.GetMZX(5)
        If B Xor Isconterclockwise(ar) Then
            SetFX()
        End If
    End Sub

    ''' <summary>
    ''' Applies the same test as SetClockwise, so a value read here and passed back to SetClockwise
    ''' leaves the direction unchanged.
    ''' </summary>
    Public Function GetClockwise() As Boolean
        Dim ar As ArrayList = Me.GetMZX(5)
        Return Isconterclockwise(ar)

    End Function
#End Region


#End Region


End Class
