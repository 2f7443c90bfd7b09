' Turns a polyline of points and per-segment bulges into the data a milling path needs: evenly
' stepped points with the distance to each, copies lengthened or trimmed at both ends by the lead
' lengths, pieces split per segment or at sharp corners, and a line-based text form for saving and
' loading. GetPointsByMillingSet produces paired point and distance lists, and GetCloseRePoints
' reads that distance layout to pick the points within a ramp length of each end, with a fraction
' falling from 1 to 0 along the way. Every method works on the shared _Points and _Bulges lists,
' where bulge k describes the segment from point k to point k+1, alongside _Speeds, _Steps and
' _MillingSet.
Imports System.Math

Partial Public Class xPolyline
    Inherits xShape
#Region "字段"
#End Region

#Region "方法"
    ''' <summary>
    ''' Collects the points lying within a ramp length of each end of the path. Ina(0) holds points
    ''' and Ina(1) a same-indexed list whose values are subtracted as distances, entry k being the
    ''' distance to point k with 0 first (the layout GetPointsByMillingSet returns); it must hold at
    ''' least three entries. Returns an empty list when there are no points, otherwise two triples
    ''' of points, distances and fractions, the tail triple first and the head triple second.
    ''' </summary>
    Private Function GetCloseRePoints(ByRef Ina As ArrayList) As ArrayList
        Dim Reslult As New ArrayList
        Dim ResultRePoints As New ArrayList
        Dim S As New ArrayList
        Dim RePoints As New ArrayList '
        Dim SBulges As New ArrayList '
        Dim SReLens As New ArrayList '
        Dim LastPoints As New ArrayList '
        Dim LastBulges As New ArrayList '
        Dim LastReLens As New ArrayList '
        Dim P As xPoint
        Dim Bulge As Double
        Dim Reltive As Double '相对位置/比例
        Dim ShapeLen As Double
        Dim ReLen1, ReLen2, ReLen As Double
        Dim PolyPoints, PolyBulges As ArrayList
        Dim I As Integer
        '===================================
        '-------判断要不要闭合----------
        ShapeLen = Length()
        ' The ramp length starts from the closing setting for this shape's total length, then is
        ' raised to at least the sum of the first two real distances and to at least the sum of
        ' the last two, so each walk reaches two points past its end when those distances are
        ' positive; both walks then use that one length.
        ReLen = MillingSet.CloseShapeRelen.GetReLenByLen(ShapeLen)
        ReLen1 = ReLen
        ReLen2 = ReLen

        PolyPoints = Ina(0)
        PolyBulges = Ina(1)

        ReLen2 = Math.Max(ReLen2, CDbl(PolyBulges(1) + PolyBulges(2)))

        ReLen1 = Math.Max(ReLen2, CDbl(PolyBulges(PolyBulges.Count - 1) + PolyBulges(PolyBulges.Count - 2)))
        ReLen = Math.Max(ReLen2, ReLen1)
        ReLen2 = ReLen
        ReLen1 = ReLen
        '----------p2------------
        If PolyPoints.Count > 0 Then
            ' Head walk: the first point gets fraction 1; each following point is taken while
            ' length remains, and its fraction is the remaining length over the ramp length,
            ' clamped at 0. Example: ramp 6 and distances 0, 2, 2, 2, 2 give four points with
            ' fractions 1, 0.667, 0.333 and 0, and the walk stops at the fifth because nothing
            ' remains.
            P = PolyPoints(0)
            Bulge = PolyBulges(0)
            Reltive = 1
            RePoints.Add(P)
            SBulges.Add(Bulge)
            SReLens.Add(Reltive)
            ReLen2 = ReLen2 - Bulge
            For I = 1 To PolyPoints.Count - 1
                P = PolyPoints(I)
                Bulge = PolyBulges(I)
                If ReLen2 > 0 Then
                    RePoints.Add(P)
                    SBulges.Add(Bulge)
                    ReLen2 = ReLen2 - Bulge
                    Reltive = Max(0, ReLen2 / ReLen)
                    SReLens.Add(Reltive)
                Else
                    Exit For
                End If
            Next
            '-----------------
            Reslult.Add(RePoints)
            Reslult.Add(SBulges)
            Reslult.Add(SReLens)
            '===========================================================================
            P = PolyPoints(PolyPoints.Count - 1)
            Bulge = 0
            Reltive = 1
            LastPoints.Add(P)
            LastBulges.Add(Bulge)
            LastReLens.Add(Reltive)
            For I = PolyPoints.Count - 2 To 0 Step -1
                P = PolyPoints(I)
                Bulge = PolyBulges(I + 1)
                If ReLen1 > 0 Then
                    LastPoints.Add(P)
                    LastBulges.Add(Bulge)
                    ReLen1 = ReLen1 - Bulge
                    Reltive = Max(0, ReLen1 / ReLen)
                    LastReLens.Add(Reltive)
                Else
                    Exit For
                End If
            Next
            ' The reversals put the tail lists back in path order. Dropping the placeholder,
            ' appending 0 and reversing leaves 0 at the first tail point and, at each later one,
            ' the distance from its predecessor, the same layout as the head lists; the fractions
            ' then rise to 1 at the final point.
            LastPoints.Reverse()
            LastBulges.RemoveAt(0)
            LastBulges.Add(0)
            LastBulges.Reverse()

            LastReLens.Reverse()
            ResultRePoints.Add(LastPoints)
            ResultRePoints.Add(LastBulges)
            ResultRePoints.Add(LastReLens)
            S.Add(ResultRePoints)
            S.Add(Reslult)
        End If
        Return S
    End Function

    '根据刀具设置获取分解的点集:步距,速度
    Public Function GetPointsByMillingSet() As ArrayList
        ' Returns [PS, Ds], two lists paired by index: PS starts at StartPoint and Ds(k) is the
        ' distance travelled to reach PS(k), 0 for the first. Both lists stay empty when there are
        ' fewer than two points.
        Dim S As New ArrayList
        Dim PS As New ArrayList '
        Dim Ds As New ArrayList '
        Dim P1, P2 As xPoint
        Dim I, Count, Cii As Integer
        Dim S0, S1 As Double
        Dim A As xArc '圆弧
        Dim Da, B As Double '
        Dim P3 As xPoint '
        Dim Bulges As ArrayList
        '起点
        _MillingSet.Lead.SetInOutLeadLen(Length(), StartIsArc, EndIsArc)
        SetBulgesWS()
        If _Points.Count > 1 Then
            PS.Add(StartPoint)
            Ds.Add(0)
            For I = 0 To _Points.Count - 2
                P1 = _Points(I)
                P2 = _Points(I + 1)
                B = _Bulges(I)
                '设置步距
                S0 = GetStep(I + 1)
                If B = 0 Then
                    S1 = P1.Distance(P2)
                    If S1 > 0 Then
                        If S0 = 0 Then S0 = MillingSet.LineStep.GetStepByLen(P1.Distance(P2))
                        ' The count goes through two Integer conversions, each rounding to the
                        ' nearest whole number with halves to even, then is doubled and held at 2
                        ' or more, so a line is always cut into an even number of equal pieces.
                        ' Example: length 10 and step 3 give 3, then 2, then 4 pieces of 2.5 each.
                        ' Points run from the first piece's end up to P2, so P1 is not added
                        ' again; a zero-length line adds nothing.
                        Count = S1 / S0
                        Count = (Count + 1) / 2
                        Count = Max(2, Count * 2)
                        Da = S1 / Count
                        For Cii = 1 To Count
                            P3 = New xPoint(P1.X + (P2.X - P1.X) * Cii / Count, P1.Y + (P2.Y - P1.Y) * Cii / Count)
                            PS.Add(P3)
                            Ds.Add(Da)
                        Next
                    End If
                Else
                    A = SpandEptoArc(P1, P2, B)
                    If S0 = 0 Then S0 = MillingSet.ArcStep.GetStepByR(A.R)
                    Bulges = A.GetSplitPsByStpAng(S0)
                    ' For a negative bulge the split points are reversed before use, and the first
                    ' entry is then dropped so the segment's start is not added twice.
                    If B > 0 Then
                    Else
                        Bulges.Reverse()
                    End If
                    Bulges.RemoveAt(0)
                    PS.AddRange(Bulges)
                    Ds.AddRange(A.GetSplitDisByStpAng(S0))
                    ' The distance list loses its last entry rather than its first, keeping Ds as
                    ' long as PS when both split calls return equally long lists.
                    Ds.RemoveAt(Ds.Count - 1)
                End If
            Next
        End If
        S.Add(PS) '点数组
        S.Add(Ds) '距离数组
        Return S
    End Function

    '根据起终刀入刀补长得到新的多段线
    Public Function GetNewPlByInOutLen() As xPolyline
        ' Returns a copy of this polyline whose first and last segments are extended by StartLen
        ' and EndLen, or trimmed when those are negative.
        Dim NewPl As New xPolyline
        NewPl = New xPolyline(Me)
        Dim S0, S1 As Double
        Dim A As xArc '圆弧
        Dim Da, B As Double
        Dim P0, P1 As xPoint

        Dim pi As Integer

        If Not _MillingSet.StartLen = 0 Then '起始刀长
            '起点
            P0 = NewPl._Points(0)
            P1 = NewPl._Points(1)
            B = NewPl._Bulges(0)
            ' Straight first segment: the start point moves by StartLen along the direction from
            ' P1 to P0, so a positive length extends the path backwards and a negative one
            ' shortens it. When the shortening reaches or passes the segment length, the whole
            ' segment is dropped instead, with its speed and step entries, but only if more than
            ' two points remain; the leftover shortening is not applied to the next segment.
            If B = 0 Then
                Da = P1.GetAngle(P0)
                S0 = _MillingSet.StartLen
                S1 = P0.Distance(P1)
                If S1 + S0 > 0 Then
                    NewPl._Points(0) = P0.Polar(Da, _MillingSet.StartLen)
                Else
                    If NewPl._Points.Count > 2 Then
                        NewPl._Points.RemoveAt(0)
                        NewPl._Bulges.RemoveAt(0)
                        If NewPl._Speeds.Count > 0 Then NewPl._Speeds.RemoveAt(0)
                        If NewPl._Steps.Count > 0 Then NewPl._Steps.RemoveAt(0)
                    End If
                End If
            Else
                ' An arc first segment changes by the angle StartLen / R, e.g. 5 on a radius of 50
                ' gives 0.1 radian. For a positive bulge the path starts at the arc's start angle,
                ' which moves back; for a negative bulge it starts at the arc's end angle, which
                ' moves forward, and the bulge is stored negated. As with lines, a trim longer
                ' than the arc drops the segment.
                A = SpandEptoArc(P0, P1, B)
                Da = _MillingSet.StartLen / A.R
                If A.GetAllAngle + Da > 0 Then
                    If B > 0 Then
                        A.Sang = A.Sang - Da
                        NewPl._Points(0) = A.GetStartPoint
                        NewPl._Bulges(0) = A.GetBulge
                    Else
                        A.Eang = A.Eang + Da
                        NewPl._Points(0) = A.GetEndPoint
                        NewPl._Bulges(0) = A.GetBulge * -1
                    End If
                Else
                    If NewPl._Points.Count > 2 Then
                        NewPl._Points.RemoveAt(0)
                        NewPl._Bulges.RemoveAt(0)
                        If NewPl._Speeds.Count > 0 Then NewPl._Speeds.RemoveAt(0)
                        If NewPl._Steps.Count > 0 Then NewPl._Steps.RemoveAt(0)
                    End If
                End If
            End If
        End If

        If Not _MillingSet.EndLen = 0 Then '最终刀长
            pi = NewPl._Points.Count
            '终点
            P0 = NewPl._Points(pi - 2)
            P1 = NewPl._Points(pi - 1)
            B = NewPl._Bulges(pi - 2)
            If B = 0 Then
                Da = P0.GetAngle(P1)
                S0 = _MillingSet.EndLen
                S1 = P0.Distance(P1)
                If S1 + S0 > 0 Then
                    NewPl._Points(pi - 1) = P1.Polar(Da, _MillingSet.EndLen)
                Else
                    If pi > 2 Then
                        NewPl._Points.RemoveAt(pi - 1)
                        NewPl._Bulges.RemoveAt(pi - 2)
                    End If
                End If
            Else
                A = SpandEptoArc(P0, P1, B)
                Da = _MillingSet.EndLen / A.R
                If A.GetAllAngle + Da > 0 Then
                    If B > 0 Then
                        A.Eang = A.Eang + Da
                        NewPl._Points(pi - 1) = A.GetEndPoint
                        NewPl._Bulges(pi - 2) = A.GetBulge
                    Else
                        A.Sang = A.Sang - Da
                        NewPl._Points(pi - 1) = A.GetStartPoint
                        NewPl._Bulges(pi - 2) = A.GetBulge * -1
                    End If
                Else
                    If pi > 2 Then
                        NewPl._Points.RemoveAt(pi - 1)
                        NewPl._Bulges.RemoveAt(pi - 2)
                    End If
                End If

            End If
        End If
        '--------------最后这个已经没有用处了，归0-------------------------
        NewPl._MillingSet.StartLen = 0
        ' Together with StartLen above, zeroing makes a second pass through this method, which
        ' acts only on non-zero lengths, leave the copy unchanged.
        NewPl._MillingSet.EndLen = 0
        Return NewPl
    End Function
#End Region

#Region "接口"
    ''' <summary>
    ''' Serializes to and from a list of text lines: a START_POLYLINE/END_POLYLINE block with LAYER=
    ''' and CLOSED= lines, then points, bulges, the milling set's own lines, speeds and steps, each
    ''' list inside START_/END_ markers. Numbers are written with the invariant culture, matching
    ''' Val on reading, which always takes a period as the decimal point.
    ''' </summary>
    Public Property Strings() As ArrayList
        Get
            Dim A As New ArrayList
            Dim N As Double
            Dim P As xPoint
            A.Add("START_POLYLINE")
            A.Add("LAYER=" & Layer)
            If Closed Then
                A.Add("CLOSED=1")
            Else
                A.Add("CLOSED=0")
            End If
            '坐标集 START_POINTS X,Y END_POINTS
            A.Add("START_POINTS")
            For Each P In _Points
                A.Add(P.X.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & P.Y.ToString(System.Globalization.CultureInfo.InvariantCulture))
            Next
            A.Add("END_POINTS")
            '角度 START_BULGES nn END_BULGES
            A.Add("START_BULGES")
            For Each N In _Bulges
                A.Add(N.ToString(System.Globalization.CultureInfo.InvariantCulture))
            Next
            A.Add("END_BULGES")
            '刀具设置
            If Not _MillingSet Is Nothing Then
                A.AddRange(_MillingSet.Strings)
            End If
            '速度 START_SPEEDS END_SPEEDS
            A.Add("START_SPEEDS")
            For Each N In _Speeds
                A.Add(N.ToString(System.Globalization.CultureInfo.InvariantCulture))
            Next
            A.Add("END_SPEEDS")
            '步距 START_STEPS END_STEPS
            A.Add("START_STEPS")
            For Each N In _Steps
                A.Add(N.ToString(System.Globalization.CultureInfo.InvariantCulture))
            Next
            A.Add("END_STEPS")
            '=============
            A.Add("END_POLYLINE")

            Return A
        End Get
        Set(ByVal value As ArrayList)
            Dim A As ArrayList
            Dim S As String
            Dim N As Double
            Dim P As xPoint
            Dim ss() As String
            Dim Tp As String
            A = New ArrayList
            ' Tp records which block is open; each START_ marker replaces its list with an empty
            ' one and each END_ marker closes the block. Lists whose markers do not appear keep
            ' their earlier contents.
            Tp = ""
            If value.Count > 0 Then
                For Each S In value
                    Select Case S
                        Case "START_POINTS"
                            Tp = "POINT"
                            _Points = New ArrayList
                        Case "END_POINTS"
                            Tp = ""
                        Case "START_BULGES"
                            Tp = "BULGE"
                            _Bulges = New ArrayList
                        Case "END_BULGES"
                            Tp = ""
                        Case "START_SPEEDS"
                            Tp = "SPEED"
                            _Speeds = New ArrayList
                        Case "END_SPEEDS"
                            Tp = ""
                        Case "START_STEPS"
                            Tp = "STEP"
                            _Steps = New ArrayList
                        Case "END_STEPS"
                            Tp = ""
                        Case "START_MILLING_SET"
                            Tp = "MILLINGSET"
                            ' Milling-set lines, markers included, are buffered in A and handed as
                            ' a whole to a new xMillingSet once the end marker arrives.
                            A = New ArrayList
                            A.Add(S)
                        Case "END_MILLING_SET"
                            Tp = ""
                            A.Add(S)
                            _MillingSet = New xMillingSet
                            _MillingSet.Strings = A
                        Case Else
                            Select Case Tp
                                Case "POINT"
                                    ' Val reads each part of an X,Y line, giving 0 for text it
                                    ' cannot parse.
                                    ss = Split(S, ",")
                                    P = New xPoint(Val(ss(0)), Val(ss(1)))
                                    _Points.Add(P)
                                Case "BULGE"
                                    N = Val(S)
                                    _Bulges.Add(N)
                                Case "SPEED"
                                    N = Val(S)
                                    _Speeds.Add(N)
                                Case "STEP"
                                    N = Val(S)
                                    _Steps.Add(N)
                                Case "MILLINGSET"
                                    A.Add(S)
                                Case Else
                                    ' Outside any block only two-part KEY=VALUE lines for LAYER
                                    ' and CLOSED are used; START_POLYLINE, END_POLYLINE and
                                    ' anything else are ignored. CLOSED is true only for the value
                                    ' 1.
                                    ss = Split(S, "=")
                                    If ss.Count = 2 Then
                                        If ss(0) = "LAYER" Then
                                            Layer = ss(1)
                                        ElseIf ss(0) = "CLOSED" Then
                                            Closed = (Val(ss(1)) = 1)
                                        End If
                                    End If
                            End Select
                    End Select
                Next
            End If
        End Set
    End Property
#End Region

    '删除短线
    Public Sub DeleteShortLine()
        Dim P1, P2 As xPoint
        Dim I As Integer
        Dim A As xArc '圆弧
        Dim Bulge, Dis As Double
        If _Points.Count > 0 Then
            I = 1
            Do While I < _Points.Count
                P1 = _Points(I - 1)
                P2 = _Points(I)
                If I - 1 < _Bulges.Count Then
                    Bulge = _Bulges(I - 1)
                Else
                    Bulge = 0
                End If
                Dis = 0
                If Bulge = 0 Then
                    Dis = P1.Distance(P2)
                Else
                    A = SpandEptoArc(P1, P2, Bulge)
                    Dis = A.Length
                End If
                '-------
                If Dis > 2 Then
                    I = I + 1
                Else
                    _Points.RemoveAt(I)
                    If I - 1 < _Bulges.Count Then _Bulges.RemoveAt(I - 1)
                End If
            Loop
        End If
    End Sub

    '分解,不处理步距,速度
    Public Function Expload() As ArrayList
        ' Returns one open two-point polyline per segment, each a copy of this one given new lists
        ' that hold the same point objects and the same milling set; a missing bulge counts as
        ' straight. Only consecutive points are paired, so no piece joins the last point back to
        ' the first, and a single point yields an empty list.
        Dim S As New ArrayList
        Dim P1, P2 As xPoint
        Dim I As Integer
        Dim Bulge As Double
        Dim Pl As xPolyline
        If Points.Count > 0 Then
            For I = 0 To Points.Count - 2
                P1 = _Points(I)
                P2 = _Points(I + 1)
                If I < Bulges.Count Then
                    Bulge = _Bulges(I)
                Else
                    Bulge = 0
                End If
                Pl = New xPolyline(Me)
                Pl.Points = New ArrayList
                Pl.Bulges = New ArrayList
                Pl.Points.Add(P1)
                Pl.Points.Add(P2)
                Pl.Bulges.Add(Bulge)
                Pl.MillingSet = MillingSet
                Pl.Closed = False
                S.Add(Pl)
            Next
        End If
        Return S
    End Function

    '分解本身,去掉接近于共线的短线/点
    Public Function ExploadMe() As ArrayList
        ' Splits this polyline at its first sharp corner into a head ending at the corner and a
        ' tail starting there, then splits the tail the same way, returning all pieces in path
        ' order with copied points and the same milling set. If no corner is sharp enough the
        ' result is empty rather than holding this polyline.
        Dim S As New ArrayList
        Dim P1, P2, P3 As xPoint
        Dim I, ii As Integer
        Dim Bulge, Bulge1, hg As Double
        Dim Pl, Pl1 As xPolyline
        Dim C As ArrayList
        If _Points.Count > 1 Then
            ' hg is the distance between two points 1000 units from a vertex, one along the
            ' incoming direction continued and one along the outgoing direction, when the turn
            ' equals pi minus the set angle; that distance is 2000 times the sine of half the
            ' turn. Example: a set angle of pi/2 gives hg about 1414; a 30 degree turn gives about
            ' 518 and is kept, while a right-angle turn reaches 1414 and is split.
            hg = Sin((PI - MySet(AngleType.Radian)) / 2) * 2000
            For I = 1 To _Points.Count - 2
                P2 = _Points(I)
                P1 = _Points(I - 1)
                P3 = _Points(I + 1)
                Bulge = _Bulges(I - 1)
                Bulge1 = _Bulges(I)
                ' Each neighbour is first passed through GetSubSL with its segment's bulge and P2,
                ' and only the direction of the result relative to P2 is used.
                P1 = GetSubSL(P1, P2, Bulge, P2)
                P3 = GetSubSL(P2, P3, Bulge1, P2)
                P1 = P2.Polar(P1.GetAngle(P2), 1000)
                P3 = P2.Polar(P2.GetAngle(P3), 1000)
                If P1.Distance(P3) < hg Then
                    '小于
                Else
                    '不小于
                    Pl = New xPolyline(Me)
                    Pl._Points = New ArrayList
                    Pl._Bulges = New ArrayList
                    Pl.Closed = False
                    ' The head copies points and bulges 0 to I, so it ends at the corner with one
                    ' trailing bulge entry; the tail starts at the same corner point, copied
                    ' separately, and a missing last bulge is filled with 0.
                    For ii = 0 To I
                        P2 = _Points(ii)
                        P2 = New xPoint(P2)
                        Bulge = _Bulges(ii)
                        Pl._Points.Add(P2)
                        Pl._Bulges.Add(Bulge)
                    Next
                    Pl._MillingSet = _MillingSet
                    S.Add(Pl)
                    Pl1 = New xPolyline(Me)
                    Pl1._Points = New ArrayList
                    Pl1._Bulges = New ArrayList
                    Pl1.Closed = False
                    For ii = I To _Points.Count - 1
                        P2 = _Points(ii)
                        P2 = New xPoint(P2)
                        If ii < _Bulges.Count Then
                            Bulge = _Bulges(ii)
                        Else
                            Bulge = 0
                        End If
                        Pl1._Points.Add(P2)
                        Pl1._Bulges.Add(Bulge)
                    Next
                    Pl1._MillingSet = _MillingSet
                    ' The tail is split again; when it has no sharp corner the call returns
                    ' nothing and the tail is added whole. Exit For follows because that call has
                    ' already handled every later vertex.
                    C = Pl1.ExploadMe
                    If C.Count > 0 Then
                        S.AddRange(C)
                    Else
                        S.Add(Pl1)
                    End If
                    Exit For
                End If
            Next
        End If
        Return S
    End Function
End Class
