' Removes from this polyline the straight stretches it shares with another polyline, and returns
' what is left as a list of polyline pieces. A padded bounding-box test first decides whether any
' work is needed. If it is, each straight segment of this polyline is compared with each straight
' segment of the other through xLine.SplitCommonLine. At the first segment pair whose split result
' fits a handled case, the point and bulge lists are cut around that segment, with a trimmed
' endpoint spliced in where needed. Each resulting piece is passed back into SetCommoneLine
' against the same other polyline. So each call makes at most one cut, and the result flattens all
' nested calls, with Layer copied onto every new piece.
Imports MicroDraw
Imports Math

Partial Public Class xPolyline
    Inherits xShape

    ''' <summary>
    ''' Returns an ArrayList of xPolyline objects; when nothing is removed, the list holds Me itself
    ''' as its only item. InPl is declared ByRef but is never reassigned here; it is only read and
    ''' handed on to each recursive call, so every piece is tested against the same polyline.
    ''' </summary>
    Public Function SetCommoneLine(ByRef InPl As xPolyline) As ArrayList
        '得到重叠线 
        Dim Result As New ArrayList
        '先计算两条多段线的X坐标，Y坐标极值
        Dim ptMin, ptMax, BptMin, BptMax As New xPoint(0, 0)
        ' CPs and CBs collect the points and bulges of the piece being built, and NPl is the piece
        ' made from them. Fresh lists are created before each new piece is started, so points of
        ' one piece do not carry into the next.
        Dim CPs As New ArrayList, CBs As New ArrayList
        Dim NPl As New xPolyline, TmpPl As New xPolyline
        GetMaxpAndMinp(ptMax, ptMin)
        ' The overlap test after this call lets the two boxes miss each other by up to 2 units and
        ' still go on. For example, with Y overlapping, this box spanning X 0 to 10 passes against
        ' another box that starts at X 11.5, since 10 + 2 > 11.5. If the other box starts at X
        ' 12.5 the test fails, and Me is returned alone.
        InPl.GetMaxpAndMinp(BptMax, BptMin)
        '只有包含时才计算
        If ptMax.X + 2 > BptMin.X And ptMax.Y + 2 > BptMin.Y And ptMin.X - 2 < BptMax.X And ptMin.Y - 2 < BptMax.Y Then
            ' A polyline needs at least two points to have a segment; with fewer, the loops are
            ' skipped and the fallback at the end returns Me.
            If Me._Points.Count > 1 Then
                ' Segment i runs from point i to point i + 1, so the last index visited is Count -
                ' 2.
                For i As Long = 0 To Me._Points.Count - 2
                    ' Bulge i describes segment i; the double CType unboxes the stored value to
                    ' Double.
                    Dim P1 As xPoint = CType(Me._Points(i), xPoint), Np1 As xPoint = CType(Me._Points(i + 1), xPoint), B1 As Double = CType(CType(Me._Bulges(i), Object), Double)
                    ' Only straight segments (bulge 0) are compared, so arc segments of this
                    ' polyline are never trimmed by this method.
                    If B1 = 0 Then
                        Dim L1 As New xLine(P1, Np1)
                        ' InPl must have at least two points to offer any segment to compare
                        ' against.
                        If InPl.Points.Count > 1 Then
                            ' Every segment of InPl is tried against L1 until one pair produces a
                            ' cut and the method returns.
                            For j As Long = 0 To InPl.Points.Count - 2
                                ' The other polyline's segment j is read the same way: point j to
                                ' point j + 1, with bulge j.
                                Dim LP1 As xPoint = CType(InPl.Points(j), xPoint), LNp1 As xPoint = CType(InPl.Points(j + 1), xPoint), LB1 As Double = CType(CType(InPl.Bulges(j), Object), Double)
                                If LB1 = 0 Then ' 都是直线
                                    ' A pair where either side is an arc is skipped without any
                                    ' test.
                                    Dim L2 As New xLine(LP1, LNp1)
                                    ' The code reads SplitCommonLine's result only by its size: an
                                    ' empty list, two items (a Boolean flag, then one xLine) or
                                    ' three items (a flag, then two xLines). Any other size leaves
                                    ' this pair untouched and the search moves on to the next
                                    ' segment of InPl.
                                    Dim SplitLine As ArrayList = L1.SplitCommonLine(L2)
                                    ' On an empty list, segment i is removed outright. This
                                    ' polyline is cut at that segment, and the pieces on either
                                    ' side are rebuilt and checked again.
                                    If SplitLine.Count = 0 Then
                                        '不与当前线段相交,查看是相邻线段 
                                        CPs = New ArrayList
                                        CBs = New ArrayList
                                        '前段
                                        If i > 0 Then
                                            ' Prefix piece: points 0 to i, which ends at P1, with
                                            ' bulges 0 to i taken alongside them.
                                            For ii As Long = 0 To i
                                                CPs.Add(Me._Points(ii))
                                                CBs.Add(Me._Bulges(ii))
                                            Next
                                        ElseIf i = 0 Then
                                            ' With i = 0 the prefix is just the first point. It
                                            ' can only grow into a piece in the closed case, where
                                            ' the tail is put in front of it.
                                            CPs.Add(Me._Points(0))
                                        End If
                                        '后段
                                        If ReConfirmClosed() Then
                                            ' For a closed shape, the tail points are wrapped in
                                            ' front of the prefix so that one piece goes around
                                            ' the loop. Point Count - 1 is left out, which treats
                                            ' it as a repeat of point 0. Example: five points with
                                            ' i = 1 give the prefix P0, P1; inserting P3 and then
                                            ' P2 at the front yields P2, P3, P0, P1. The removed
                                            ' segment P1 to P2 is then the only gap.
                                            If i + 1 < Me._Points.Count - 1 Then
                                                For ii As Long = Me._Points.Count - 2 To i + 1 Step -1
                                                    ' Walking ii downward while inserting at index 0
                                                    ' keeps the tail in its original order, and each
                                                    ' point's bulge moves with it.
                                                    CPs.Insert(0, Me._Points(ii))
                                                    CBs.Insert(0, Me._Bulges(ii))
                                                Next
                                            End If
                                            ' A single point makes no polyline, so a piece with
                                            ' one point is dropped.
                                            If CPs.Count > 1 Then
                                                NPl = New xPolyline
                                                NPl.Points = CPs
                                                NPl.Bulges = CBs
                                                ' Each new piece takes this polyline's Layer;
                                                ' Points, Bulges and Layer are the only properties
                                                ' set on it here.
                                                NPl.Layer = Me.Layer
                                                ' Each piece is run through SetCommoneLine again
                                                ' against InPl, so overlaps on its other segments
                                                ' are removed by the nested call. AddRange flattens
                                                ' the nested results into this one list.
                                                Result.AddRange(NPl.SetCommoneLine(InPl))
                                            End If
                                        Else '不是封闭图形时
                                            ' Open shape: the prefix and the suffix become two
                                            ' separate pieces instead of being joined.
                                            If CPs.Count > 1 Then
                                                NPl = New xPolyline
                                                NPl.Points = CPs
                                                NPl.Bulges = CBs
                                                NPl.Layer = Me.Layer
                                                Result.AddRange(NPl.SetCommoneLine(InPl))
                                            End If
                                            ' A suffix exists only when point i + 1 is not already
                                            ' the last point; with i + 1 = Count - 1, nothing
                                            ' follows the removed segment.
                                            If i + 1 < Me._Points.Count - 1 Then
                                                CPs = New ArrayList
                                                CBs = New ArrayList
                                                ' The suffix starts at Np1's index and takes bulge
                                                ' ii - 1 for the segment that ends at point ii, so
                                                ' it has one bulge fewer than it has points.
                                                CPs.Add(Me._Points(i + 1))
                                                For ii As Long = i + 2 To Me._Points.Count - 1
                                                    CPs.Add(Me._Points(ii)) : CBs.Add(Me._Bulges(ii - 1))
                                                Next
                                                If CPs.Count > 1 Then
                                                    NPl = New xPolyline
                                                    NPl.Points = CPs
                                                    NPl.Bulges = CBs
                                                    NPl.Layer = Me.Layer
                                                    Result.AddRange(NPl.SetCommoneLine(InPl))
                                                End If
                                            End If
                                        End If
                                        ' Only the first handled segment pair is cut in this call.
                                        ' The remaining segments are left to the recursive calls
                                        ' on the pieces, which is why the method returns here
                                        ' instead of letting the loops continue over the old point
                                        ' lists.
                                        Return Result
                                    ElseIf SplitLine.Count = 2 Then '有重叠但不含当前点，那么当前点在这条线段外
                                        ' SplitLine(0) gates the two-item case; when it is False,
                                        ' nothing is cut and the search goes on to the next
                                        ' segment of InPl.
                                        Dim ExistCommon As Boolean = CType(SplitLine(0), Boolean), CommonLine As xLine
                                        If ExistCommon Then '第一根相同
                                            ' SplitLine(1) is the returned line. Its two ends are
                                            ' compared with P1 and Np1 in turn to pick one of four
                                            ' cuts.
                                            CommonLine = CType(SplitLine(1), xLine)
                                            ' Endpoints are matched within 0.25. Here the returned
                                            ' line starts at P1, so segment i is shortened to run
                                            ' from P1 to the line's other end, and the part from
                                            ' there to Np1 is dropped.
                                            If P1.Distance(CommonLine.Sp) < 0.25 Then
                                                ' If that other end also lies within 0.25 of Np1,
                                                ' the line covers the whole segment. No branch
                                                ' applies, nothing is returned, and the loop moves
                                                ' on to the next segment pair.
                                                If CommonLine.Ep.Distance(Np1) > 0.25 Then
                                                    CPs = New ArrayList
                                                    CBs = New ArrayList
                                                    ''前段
                                                    If i > 0 Then
                                                        For ii As Long = 0 To i
                                                            CPs.Add(Me._Points(ii))
                                                            ' Bulges stop at i - 1 because segment i is replaced
                                                            ' by a new straight segment, whose bulge is added
                                                            ' together with the new endpoint.
                                                            If ii < i Then CBs.Add(Me._Bulges(ii))
                                                        Next
                                                    ElseIf i = 0 Then
                                                        CPs.Add(Me._Points(0))
                                                    End If
                                                    ' The trimmed endpoint closes the prefix with bulge
                                                    ' 0. For i = 0 this gives a two-point piece P0, E
                                                    ' even on an open shape.
                                                    CPs.Add(CommonLine.Ep) : CBs.Add(0)
                                                    '后段
                                                    If ReConfirmClosed() Then
                                                        ' Closed case: the tail is wrapped in front as
                                                        ' before, so the piece runs from Np1 around through
                                                        ' P0 to P1 and ends at the trimmed endpoint. Only
                                                        ' the dropped part of segment i is left as a gap.
                                                        If i + 1 < Me._Points.Count - 1 Then
                                                            For ii As Long = Me._Points.Count - 2 To i + 1 Step -1
                                                                CPs.Insert(0, Me._Points(ii))
                                                                CBs.Insert(0, Me._Bulges(ii))
                                                            Next
                                                        End If
                                                        If CPs.Count > 1 Then
                                                            NPl = New xPolyline
                                                            NPl.Points = CPs
                                                            NPl.Bulges = CBs
                                                            NPl.Layer = Me.Layer
                                                            Result.AddRange(NPl.SetCommoneLine(InPl))
                                                        End If
                                                    Else '不是封闭图形时
                                                        ' Open case, worked through: four points with i = 1
                                                        ' and trimmed end E give a first piece P0, P1, E
                                                        ' with bulges B0, 0, and a second piece P2, P3 with
                                                        ' bulge B2.
                                                        If CPs.Count > 1 Then
                                                            NPl = New xPolyline
                                                            NPl.Points = CPs
                                                            NPl.Bulges = CBs
                                                            NPl.Layer = Me.Layer
                                                            Result.AddRange(NPl.SetCommoneLine(InPl))
                                                        End If
                                                        ' The suffix piece starts exactly at Np1, since the
                                                        ' dropped stretch ends there.
                                                        If i + 1 < Me._Points.Count - 1 Then
                                                            CPs = New ArrayList
                                                            CBs = New ArrayList
                                                            CPs.Add(Me._Points(i + 1))
                                                            For ii As Long = i + 2 To Me._Points.Count - 1
                                                                CPs.Add(Me._Points(ii)) : CBs.Add(Me._Bulges(ii - 1))
                                                            Next
                                                            If CPs.Count > 1 Then
                                                                NPl = New xPolyline
                                                                NPl.Points = CPs
                                                                NPl.Bulges = CBs
                                                                NPl.Layer = Me.Layer
                                                                Result.AddRange(NPl.SetCommoneLine(InPl))
                                                            End If
                                                        End If
                                                    End If
                                                    ' Return right after the cut; the recursive calls go
                                                    ' on with the remaining segments.
                                                    Return Result
                                                End If
                                            ElseIf P1.Distance(CommonLine.Ep) < 0.25 Then
                                                ' As before, when the start also sits on Np1 the
                                                ' whole segment is covered and the pair is passed
                                                ' over.
                                                If CommonLine.Sp.Distance(Np1) > 0.25 Then
                                                    CPs = New ArrayList
                                                    CBs = New ArrayList
                                                    ''前段
                                                    If i > 0 Then
                                                        For ii As Long = 0 To i
                                                            CPs.Add(Me._Points(ii))
                                                            If ii < i Then CBs.Add(Me._Bulges(ii))
                                                        Next
                                                    ElseIf i = 0 Then
                                                        CPs.Add(Me._Points(0))
                                                    End If
                                                    ' The line's start point takes Np1's place as the
                                                    ' end of the prefix.
                                                    CPs.Add(CommonLine.Sp) : CBs.Add(0)
                                                    '后段
                                                    If ReConfirmClosed() Then
                                                        If i + 1 < Me._Points.Count - 1 Then
                                                            For ii As Long = Me._Points.Count - 2 To i + 1 Step -1
                                                                CPs.Insert(0, Me._Points(ii))
                                                                CBs.Insert(0, Me._Bulges(ii))
                                                            Next
                                                        End If
                                                        If CPs.Count > 1 Then
                                                            NPl = New xPolyline
                                                            NPl.Points = CPs
                                                            NPl.Bulges = CBs
                                                            NPl.Layer = Me.Layer
                                                            Result.AddRange(NPl.SetCommoneLine(InPl))
                                                        End If
                                                    Else '不是封闭图形时
                                                        If CPs.Count > 1 Then
                                                            NPl = New xPolyline
                                                            NPl.Points = CPs
                                                            NPl.Bulges = CBs
                                                            NPl.Layer = Me.Layer
                                                            Result.AddRange(NPl.SetCommoneLine(InPl))
                                                        End If
                                                        If i + 1 < Me._Points.Count - 1 Then
                                                            CPs = New ArrayList
                                                            CBs = New ArrayList
                                                            CPs.Add(Me._Points(i + 1))
                                                            For ii As Long = i + 2 To Me._Points.Count - 1
                                                                CPs.Add(Me._Points(ii)) : CBs.Add(Me._Bulges(ii - 1))
                                                            Next
                                                            If CPs.Count > 1 Then
                                                                NPl = New xPolyline
                                                                NPl.Points = CPs
                                                                NPl.Bulges = CBs
                                                                NPl.Layer = Me.Layer
                                                                Result.AddRange(NPl.SetCommoneLine(InPl))
                                                            End If
                                                        End If
                                                    End If
                                                    Return Result
                                                End If
                                            ElseIf Np1.Distance(CommonLine.Sp) < 0.25 Then
                                                CPs = New ArrayList
                                                CBs = New ArrayList
                                                ''前段
                                                If i > 0 Then
                                                    For ii As Long = 0 To i
                                                        CPs.Add(Me._Points(ii))
                                                        ' As in the other cuts, bulge i is left out because
                                                        ' segment i does not survive in the prefix.
                                                        If ii < i Then CBs.Add(Me._Bulges(ii))
                                                    Next
                                                ElseIf i = 0 Then
                                                    CPs.Add(Me._Points(0))
                                                End If
                                                '后段
                                                If ReConfirmClosed() Then
                                                    ' The tail must be wrapped before the far end is
                                                    ' inserted at index 0; in the reverse order, the far
                                                    ' end would end up behind the tail instead of
                                                    ' leading the piece.
                                                    If i + 1 < Me._Points.Count - 1 Then
                                                        For ii As Long = Me._Points.Count - 2 To i + 1 Step -1
                                                            CPs.Insert(0, Me._Points(ii))
                                                            CBs.Insert(0, Me._Bulges(ii))
                                                        Next
                                                    End If
                                                    ' With the far end in front at bulge 0, the closed
                                                    ' piece runs E, Np1, on around through P0, and ends
                                                    ' at P1.
                                                    CPs.Insert(0, CommonLine.Ep) : CBs.Insert(0, 0)
                                                    If CPs.Count > 1 Then
                                                        NPl = New xPolyline
                                                        NPl.Points = CPs
                                                        NPl.Bulges = CBs
                                                        NPl.Layer = Me.Layer
                                                        Result.AddRange(NPl.SetCommoneLine(InPl))
                                                    End If
                                                Else '不是封闭图形时
                                                    ' Open case: the prefix P0 to P1 becomes its own
                                                    ' piece; with i = 0 it is the single point P0 and is
                                                    ' dropped.
                                                    If CPs.Count > 1 Then
                                                        NPl = New xPolyline
                                                        NPl.Points = CPs
                                                        NPl.Bulges = CBs
                                                        NPl.Layer = Me.Layer
                                                        Result.AddRange(NPl.SetCommoneLine(InPl))
                                                    End If
                                                    ' The open suffix is always built from the far end E
                                                    ' and Np1, so even when Np1 is the last point a
                                                    ' two-point piece E, Np1 is produced.
                                                    CPs = New ArrayList
                                                    CBs = New ArrayList
                                                    CPs.Add(CommonLine.Ep) : CBs.Add(0)
                                                    CPs.Add(Me._Points(i + 1))
                                                    ' Points after Np1 are appended only when Np1 is not
                                                    ' the last point.
                                                    If i + 1 < Me._Points.Count - 1 Then
                                                        For ii As Long = i + 2 To Me._Points.Count - 1
                                                            CPs.Add(Me._Points(ii)) : CBs.Add(Me._Bulges(ii - 1))
                                                        Next
                                                    End If
                                                    If CPs.Count > 1 Then
                                                        NPl = New xPolyline
                                                        NPl.Points = CPs
                                                        NPl.Bulges = CBs
                                                        NPl.Layer = Me.Layer
                                                        Result.AddRange(NPl.SetCommoneLine(InPl))
                                                    End If
                                                End If
                                                ' One cut made, so the call ends; further overlaps
                                                ' are found by the nested calls.
                                                Return Result
                                            ElseIf Np1.Distance(CommonLine.Ep) < 0.25 Then
                                                CPs = New ArrayList
                                                CBs = New ArrayList
                                                ''前段
                                                If i > 0 Then
                                                    For ii As Long = 0 To i
                                                        CPs.Add(Me._Points(ii))
                                                        If ii < i Then CBs.Add(Me._Bulges(ii))
                                                    Next
                                                ElseIf i = 0 Then
                                                    CPs.Add(Me._Points(0))
                                                End If
                                                '后段
                                                If ReConfirmClosed() Then
                                                    If i + 1 < Me._Points.Count - 1 Then
                                                        For ii As Long = Me._Points.Count - 2 To i + 1 Step -1
                                                            CPs.Insert(0, Me._Points(ii))
                                                            CBs.Insert(0, Me._Bulges(ii))
                                                        Next
                                                    End If
                                                    ' The closed piece is led by the line's start point
                                                    ' with bulge 0.
                                                    CPs.Insert(0, CommonLine.Sp) : CBs.Insert(0, 0)
                                                    If CPs.Count > 1 Then
                                                        NPl = New xPolyline
                                                        NPl.Points = CPs
                                                        NPl.Bulges = CBs
                                                        NPl.Layer = Me.Layer
                                                        Result.AddRange(NPl.SetCommoneLine(InPl))
                                                    End If
                                                Else '不是封闭图形时
                                                    If CPs.Count > 1 Then
                                                        NPl = New xPolyline
                                                        NPl.Points = CPs
                                                        NPl.Bulges = CBs
                                                        NPl.Layer = Me.Layer
                                                        Result.AddRange(NPl.SetCommoneLine(InPl))
                                                    End If
                                                    CPs = New ArrayList
                                                    CBs = New ArrayList
                                                    ' The open suffix begins at the line's start point,
                                                    ' followed by Np1 and any later points.
                                                    CPs.Add(CommonLine.Sp) : CBs.Add(0)
                                                    CPs.Add(Me._Points(i + 1))
                                                    If i + 1 < Me._Points.Count - 1 Then
                                                        For ii As Long = i + 2 To Me._Points.Count - 1
                                                            CPs.Add(Me._Points(ii)) : CBs.Add(Me._Bulges(ii - 1))
                                                        Next
                                                    End If
                                                    If CPs.Count > 1 Then
                                                        NPl = New xPolyline
                                                        NPl.Points = CPs
                                                        NPl.Bulges = CBs
                                                        NPl.Layer = Me.Layer
                                                        Result.AddRange(NPl.SetCommoneLine(InPl))
                                                    End If
                                                End If
                                                Return Result
                                            End If
                                        End If
                                    ElseIf SplitLine.Count = 3 Then '重叠包含当前线段的点，并分成三段
                                        ' When the flag is False, nothing is cut and the loop
                                        ' continues with the next segment of InPl.
                                        Dim ExistCommon As Boolean = CType(SplitLine(0), Boolean), CommonLine As xLine
                                        If ExistCommon Then '第一根相同
                                            CommonLine = CType(SplitLine(1), xLine)
                                            ' Second stretch. The four cases below try each end of
                                            ' each line against P1, then look for the other line
                                            ' at Np1.
                                            Dim NCommonLine As xLine = CType(SplitLine(2), xLine)
                                            ' The first line starts at P1, so its end point closes
                                            ' the prefix.
                                            If P1.Distance(CommonLine.Sp) < 0.25 Then
                                                CPs = New ArrayList
                                                CBs = New ArrayList
                                                ''前段
                                                If i > 0 Then
                                                    For ii As Long = 0 To i
                                                        CPs.Add(Me._Points(ii))
                                                        If ii < i Then CBs.Add(Me._Bulges(ii))
                                                    Next
                                                ElseIf i = 0 Then
                                                    CPs.Add(Me._Points(0))
                                                End If
                                                CPs.Add(CommonLine.Ep) : CBs.Add(0)
                                                '后段
                                                If ReConfirmClosed() Then
                                                    ' Same wrap as in the two-item cases; it has to come
                                                    ' before anything is inserted at the front.
                                                    If i + 1 < Me._Points.Count - 1 Then
                                                        For ii As Long = Me._Points.Count - 2 To i + 1 Step -1
                                                            CPs.Insert(0, Me._Points(ii))
                                                            CBs.Insert(0, Me._Bulges(ii))
                                                        Next
                                                    End If
                                                    '共线部分后段是否与点相连
                                                    If Np1.Distance(NCommonLine.Sp) < 0.25 Then
                                                        ' If the second line touches Np1, its far end goes
                                                        ' in front of the wrapped piece, so the piece starts
                                                        ' there and continues through Np1. If it touches Np1
                                                        ' at neither end, no point is added.
                                                        CPs.Insert(0, NCommonLine.Ep) : CBs.Insert(0, 0)
                                                    ElseIf Np1.Distance(NCommonLine.Ep) < 0.25 Then
                                                        CPs.Insert(0, NCommonLine.Sp) : CBs.Insert(0, 0)
                                                    End If
                                                    If CPs.Count > 1 Then
                                                        NPl = New xPolyline
                                                        NPl.Points = CPs
                                                        NPl.Bulges = CBs
                                                        NPl.Layer = Me.Layer
                                                        Result.AddRange(NPl.SetCommoneLine(InPl))
                                                    End If
                                                Else '不是封闭图形时
                                                    ' Open case: the prefix that ends at the first
                                                    ' line's end is one piece, and the suffix built next
                                                    ' is a separate one.
                                                    If CPs.Count > 1 Then
                                                        NPl = New xPolyline
                                                        NPl.Points = CPs
                                                        NPl.Bulges = CBs
                                                        NPl.Layer = Me.Layer
                                                        Result.AddRange(NPl.SetCommoneLine(InPl))
                                                    End If
                                                    CPs = New ArrayList
                                                    CBs = New ArrayList
                                                    ' The open suffix is led by the second line's far
                                                    ' end when that line touches Np1; otherwise it
                                                    ' begins at Np1 itself.
                                                    If Np1.Distance(NCommonLine.Sp) < 0.25 Then
                                                        CPs.Add(NCommonLine.Ep) : CBs.Add(0)
                                                    ElseIf Np1.Distance(NCommonLine.Ep) < 0.25 Then
                                                        CPs.Add(NCommonLine.Sp) : CBs.Add(0)
                                                    End If
                                                    ' Np1 is added explicitly here, because the leading
                                                    ' point, if any, is a trimmed end rather than Np1.
                                                    CPs.Add(Np1)
                                                    If i + 1 < Me._Points.Count - 1 Then
                                                        For ii As Long = i + 2 To Me._Points.Count - 1
                                                            CPs.Add(Me._Points(ii)) : CBs.Add(Me._Bulges(ii - 1))
                                                        Next
                                                    End If
                                                    If CPs.Count > 1 Then
                                                        NPl = New xPolyline
                                                        NPl.Points = CPs
                                                        NPl.Bulges = CBs
                                                        NPl.Layer = Me.Layer
                                                        Result.AddRange(NPl.SetCommoneLine(InPl))
                                                    End If
                                                End If
                                            ElseIf P1.Distance(CommonLine.Ep) < 0.25 Then
                                                ' First line reversed: its end lies on P1, so its
                                                ' start closes the prefix.
                                                CPs = New ArrayList
                                                CBs = New ArrayList
                                                ''前段
                                                If i > 0 Then
                                                    For ii As Long = 0 To i
                                                        CPs.Add(Me._Points(ii))
                                                        If ii < i Then CBs.Add(Me._Bulges(ii))
                                                    Next
                                                ElseIf i = 0 Then
                                                    CPs.Add(Me._Points(0))
                                                End If
                                                CPs.Add(CommonLine.Sp) : CBs.Add(0)
                                                '后段
                                                If ReConfirmClosed() Then
                                                    If i + 1 < Me._Points.Count - 1 Then
                                                        For ii As Long = Me._Points.Count - 2 To i + 1 Step -1
                                                            CPs.Insert(0, Me._Points(ii))
                                                            CBs.Insert(0, Me._Bulges(ii))
                                                        Next
                                                    End If
                                                    '共线部分后段是否与点相连
                                                    If Np1.Distance(NCommonLine.Sp) < 0.25 Then
                                                        ' The second line is checked at Np1 in both
                                                        ' directions, as in the previous case.
                                                        CPs.Insert(0, NCommonLine.Ep) : CBs.Insert(0, 0)
                                                    ElseIf Np1.Distance(NCommonLine.Ep) < 0.25 Then
                                                        CPs.Insert(0, NCommonLine.Sp) : CBs.Insert(0, 0)
                                                    End If
                                                    If CPs.Count > 1 Then
                                                        NPl = New xPolyline
                                                        NPl.Points = CPs
                                                        NPl.Bulges = CBs
                                                        NPl.Layer = Me.Layer
                                                        Result.AddRange(NPl.SetCommoneLine(InPl))
                                                    End If
                                                Else '不是封闭图形时
                                                    If CPs.Count > 1 Then
                                                        NPl = New xPolyline
                                                        NPl.Points = CPs
                                                        NPl.Bulges = CBs
                                                        NPl.Layer = Me.Layer
                                                        Result.AddRange(NPl.SetCommoneLine(InPl))
                                                    End If
                                                    CPs = New ArrayList
                                                    CBs = New ArrayList
                                                    ' If neither end of the second line is within 0.25
                                                    ' of Np1, no leading point is added and CBs gets no
                                                    ' extra 0.
                                                    If Np1.Distance(NCommonLine.Sp) < 0.25 Then
                                                        CPs.Add(NCommonLine.Ep) : CBs.Add(0)
                                                    ElseIf Np1.Distance(NCommonLine.Ep) < 0.25 Then
                                                        CPs.Add(NCommonLine.Sp) : CBs.Add(0)
                                                    End If
                                                    CPs.Add(Np1)
                                                    If i + 1 < Me._Points.Count - 1 Then
                                                        For ii As Long = i + 2 To Me._Points.Count - 1
                                                            CPs.Add(Me._Points(ii)) : CBs.Add(Me._Bulges(ii - 1))
                                                        Next
                                                    End If
                                                    If CPs.Count > 1 Then
                                                        NPl = New xPolyline
                                                        NPl.Points = CPs
                                                        NPl.Bulges = CBs
                                                        NPl.Layer = Me.Layer
                                                        Result.AddRange(NPl.SetCommoneLine(InPl))
                                                    End If
                                                End If
                                            ElseIf P1.Distance(NCommonLine.Sp) < 0.25 Then
                                                ' Roles swapped: the second line touches P1, so its
                                                ' end closes the prefix, and the first line is the
                                                ' one looked for at Np1.
                                                CPs = New ArrayList
                                                CBs = New ArrayList
                                                ''前段
                                                If i > 0 Then
                                                    For ii As Long = 0 To i
                                                        CPs.Add(Me._Points(ii))
                                                        If ii < i Then CBs.Add(Me._Bulges(ii))
                                                    Next
                                                ElseIf i = 0 Then
                                                    CPs.Add(Me._Points(0))
                                                End If
                                                CPs.Add(NCommonLine.Ep) : CBs.Add(0)
                                                '后段
                                                If ReConfirmClosed() Then
                                                    If i + 1 < Me._Points.Count - 1 Then
                                                        For ii As Long = Me._Points.Count - 2 To i + 1 Step -1
                                                            CPs.Insert(0, Me._Points(ii))
                                                            CBs.Insert(0, Me._Bulges(ii))
                                                        Next
                                                    End If
                                                    '共线部分前段是否与点相连
                                                    If Np1.Distance(CommonLine.Sp) < 0.25 Then
                                                        ' When the first line touches Np1, its far end leads
                                                        ' the wrapped closed piece.
                                                        CPs.Insert(0, CommonLine.Ep) : CBs.Insert(0, 0)
                                                    ElseIf Np1.Distance(CommonLine.Ep) < 0.25 Then
                                                        CPs.Insert(0, CommonLine.Sp) : CBs.Insert(0, 0)
                                                    End If
                                                    If CPs.Count > 1 Then
                                                        NPl = New xPolyline
                                                        NPl.Points = CPs
                                                        NPl.Bulges = CBs
                                                        NPl.Layer = Me.Layer
                                                        Result.AddRange(NPl.SetCommoneLine(InPl))
                                                    End If
                                                Else '不是封闭图形时
                                                    If CPs.Count > 1 Then
                                                        NPl = New xPolyline
                                                        NPl.Points = CPs
                                                        NPl.Bulges = CBs
                                                        NPl.Layer = Me.Layer
                                                        Result.AddRange(NPl.SetCommoneLine(InPl))
                                                    End If
                                                    CPs = New ArrayList
                                                    CBs = New ArrayList
                                                    ' The open suffix is likewise led by the first
                                                    ' line's far end when it touches Np1.
                                                    If Np1.Distance(CommonLine.Sp) < 0.25 Then
                                                        CPs.Add(CommonLine.Ep) : CBs.Add(0)
                                                    ElseIf Np1.Distance(CommonLine.Ep) < 0.25 Then
                                                        CPs.Add(CommonLine.Sp) : CBs.Add(0)
                                                    End If
                                                    CPs.Add(Np1)
                                                    If i + 1 < Me._Points.Count - 1 Then
                                                        For ii As Long = i + 2 To Me._Points.Count - 1
                                                            CPs.Add(Me._Points(ii)) : CBs.Add(Me._Bulges(ii - 1))
                                                        Next
                                                    End If
                                                    If CPs.Count > 1 Then
                                                        NPl = New xPolyline
                                                        NPl.Points = CPs
                                                        NPl.Bulges = CBs
                                                        NPl.Layer = Me.Layer
                                                        Result.AddRange(NPl.SetCommoneLine(InPl))
                                                    End If
                                                End If
                                            ElseIf P1.Distance(NCommonLine.Ep) < 0.25 Then
                                                ' Second line reversed at P1: its start closes the
                                                ' prefix.
                                                CPs = New ArrayList
                                                CBs = New ArrayList
                                                ''前段
                                                If i > 0 Then
                                                    For ii As Long = 0 To i
                                                        CPs.Add(Me._Points(ii))
                                                        If ii < i Then CBs.Add(Me._Bulges(ii))
                                                    Next
                                                ElseIf i = 0 Then
                                                    CPs.Add(Me._Points(0))
                                                End If
                                                CPs.Add(NCommonLine.Sp) : CBs.Add(0)
                                                '后段
                                                If ReConfirmClosed() Then
                                                    If i + 1 < Me._Points.Count - 1 Then
                                                        For ii As Long = Me._Points.Count - 2 To i + 1 Step -1
                                                            CPs.Insert(0, Me._Points(ii))
                                                            CBs.Insert(0, Me._Bulges(ii))
                                                        Next
                                                    End If
                                                    '共线部分前段是否与点相连
                                                    If Np1.Distance(CommonLine.Sp) < 0.25 Then
                                                        ' The first line is matched at Np1 from either end,
                                                        ' exactly as in the case above.
                                                        CPs.Insert(0, CommonLine.Ep) : CBs.Insert(0, 0)
                                                    ElseIf Np1.Distance(CommonLine.Ep) < 0.25 Then
                                                        CPs.Insert(0, CommonLine.Sp) : CBs.Insert(0, 0)
                                                    End If
                                                    If CPs.Count > 1 Then
                                                        NPl = New xPolyline
                                                        NPl.Points = CPs
                                                        NPl.Bulges = CBs
                                                        NPl.Layer = Me.Layer
                                                        Result.AddRange(NPl.SetCommoneLine(InPl))
                                                    End If
                                                Else '不是封闭图形时
                                                    If CPs.Count > 1 Then
                                                        NPl = New xPolyline
                                                        NPl.Points = CPs
                                                        NPl.Bulges = CBs
                                                        NPl.Layer = Me.Layer
                                                        Result.AddRange(NPl.SetCommoneLine(InPl))
                                                    End If
                                                    CPs = New ArrayList
                                                    CBs = New ArrayList
                                                    If Np1.Distance(CommonLine.Sp) < 0.25 Then
                                                        CPs.Add(CommonLine.Ep) : CBs.Add(0)
                                                    ElseIf Np1.Distance(CommonLine.Ep) < 0.25 Then
                                                        CPs.Add(CommonLine.Sp) : CBs.Add(0)
                                                    End If
                                                    CPs.Add(Np1)
                                                    If i + 1 < Me._Points.Count - 1 Then
                                                        For ii As Long = i + 2 To Me._Points.Count - 1
                                                            CPs.Add(Me._Points(ii)) : CBs.Add(Me._Bulges(ii - 1))
                                                        Next
                                                    End If
                                                    If CPs.Count > 1 Then
                                                        NPl = New xPolyline
                                                        NPl.Points = CPs
                                                        NPl.Bulges = CBs
                                                        NPl.Layer = Me.Layer
                                                        Result.AddRange(NPl.SetCommoneLine(InPl))
                                                    End If
                                                End If
                                            End If
                                            ' This return is taken whenever the flag is True,
                                            ' including when none of the four tests matched. In
                                            ' that case Result is still empty and is returned as
                                            ' it is, without the fallback that adds Me.
                                            Return Result
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    End If
                Next
            End If
            ' Reached only when no segment pair led to a cut. Every AddRange above is followed by
            ' a return, so Result is always empty here, and Me comes back unchanged as the only
            ' item.
            If Result.Count = 0 Then Result.Add(Me)
        Else
            ' The boxes are too far apart for any overlap, so Me is returned alone.
            Result.Add(Me)
        End If
        ' The caller receives either the pieces left after trimming or a list whose single item is
        ' Me.
        Return Result
    End Function

End Class
