' Appends one two-point segment (Inps(0) to Inps(1), bulge InBul) to a polyline kept as a point
' array LastPs and a matching bulge array LastBs. Both arrays are passed ByRef and grown in place.
' The new segment is joined to the polyline's last piece, which runs from LastPs(N-1) to LastPs(N)
' with bulge LastBs(N-1). A turn angle measured at the joint, together with the sign of Dis,
' selects one of three joins: a parallel join with a straight bridge, a trim of both pieces to
' their line or circle intersection with the arc bulges recomputed, or a rounded corner of bulge
' tan(Ang/4). Each call reads only the last two points and the last bulge, so segments must be
' added in path order; the whole routine runs under On Error Resume Next, so a failing statement
' is skipped and the arrays keep whatever was already written.
Imports System.Math

Partial Public Class xPolyline
    Inherits xShape

    '*****************************************************************************************************
    '===============================向多义线后面添加两点为一条新线===========================
    Public Sub Add2pBulToPsBs(ByRef Inps() As xPoint, ByRef InBul As Double, ByRef LastPs() As xPoint, ByRef LastBs() As Double, ByVal Dis As Double)
        ' TmpA and TmpC1 hold the new segment's arc and full circle, TmpA1 and TmpC the previous
        ' segment's; Tmplist receives intersection results and TmpsL is its array copy, which
        ' GetPsToApMinDisP then searches.
        Dim TmpA, TmpA1 As xArc
        Dim TmpC, TmpC1 As xCircle
        Dim TmpsL(), Tmps As xPoint
        Dim Tmplist As ArrayList
        Dim N As Long, M As Long
        Dim Ang As Double

        ' These starting objects keep Tmps, TmpA and Tmplist non-Nothing before any branch assigns
        ' real results to them.
        TmpA = New xArc(0.0#, 0.0#, 0.0#, 0, 0)
        Tmps = New xPoint(0.0#, 0.0#)
        Tmplist = New ArrayList

        ' From here on any runtime error skips just the failing statement; variables it would have
        ' set keep their earlier values, which several edge cases below rely on.
        On Error Resume Next
        ' N is the last index of LastPs, not a count. If reading the count fails, as for a Nothing
        ' array, N stays 0 and the start-up branch below runs.
        N = LastPs.Count - 1 '角标,不是计数

        ' With fewer than two points there is no previous segment to join. LastPs takes the Inps
        ' array reference itself, and LastBs is reset to the single bulge InBul.
        If N < 1 Then
            Err.Clear()
            LastPs = Inps
            ReDim LastBs(0)
            LastBs(0) = InBul
            Exit Sub
        End If

        Dim Ptmp1 As xPoint, Ptmp2 As xPoint
        Dim Btmp1 As Double
        Dim L As xLine, l1 As xLine

        ' Ptmp1 and Ptmp2 are the previous segment's start and end; bulge i belongs to the piece
        ' from point i to point i+1, so LastBs must hold at least N entries.
        Ptmp1 = New xPoint(LastPs(N - 1))
        Ptmp2 = New xPoint(LastPs(N))

        ' If LastBs is shorter than that, this read fails and Btmp1 stays 0, so the previous
        ' segment is then handled as a straight line.
        Btmp1 = LastBs(N - 1)

        ' The joint tolerance scales with the offset: for Dis = 5, an old end and new start within
        ' 0.05 count as already joined. Only Inps(1) and InBul are appended then, e.g. 3 points
        ' and 2 bulges become 4 and 3.
        If Ptmp2.Distance(Inps(0)) <= Abs(Dis / 100) Then
            ReDim Preserve LastPs(N + 1)
            LastPs(N + 1) = New xPoint(Inps(1))
            ReDim Preserve LastBs(N)
            LastBs(N) = InBul
            Exit Sub
        End If

        Dim Tmp, Ptmp3 As xPoint
        Dim Ang4, Ang5 As Double
        ' GetSl is evaluated for the previous segment at its end point and for the new one at its
        ' start point. Ang4 and Ang5 are the directions from each joint point to the returned
        ' point, and Ang is their difference after Graphic.SetAngtoPi2. The branches test Ang
        ' between about -0.02 and 2π+0.02 (6.283185307179586 + 0.02 = 6.303185307179586).
        Tmp = GetSl(Ptmp1, Ptmp2, Btmp1, Ptmp2)
        Ang4 = Ptmp2.GetAngle(Tmp) '弦的倾角
        Ptmp3 = GetSl(Inps(0), Inps(1), InBul, Inps(0))
        Ang5 = Inps(0).GetAngle(Ptmp3)
        Ang = Graphic.SetAngtoPi2(Ang5 - Ang4)

        ' Positive Dis uses the left-hand angle table; zero or negative Dis falls to the
        ' right-hand table in the Else part, whose bands differ.
        If Dis > 0 Then
            '绘制偏左
            If Ang >= -0.02 And Ang < 0.02 Then  '当前段与前段平行
                If Ptmp2.Distance(Inps(0)) <= 1 Then '两个点重合
                    ReDim Preserve LastPs(N + 1)
                    ReDim Preserve LastBs(N)
                    LastPs(N + 1) = Inps(1)
                    LastBs(N) = InBul
                Else
                    ' Otherwise the gap is bridged by a straight piece: Inps(0) is added after the
                    ' old end with bulge 0, then Inps(1) with InBul, adding two points and two
                    ' bulges.
                    ReDim Preserve LastPs(N + 2)
                    ReDim Preserve LastBs(N + 1)
                    LastPs(N + 1) = Inps(0)
                    LastPs(N + 2) = Inps(1)
                    LastBs(N) = 0.0#
                    LastBs(N + 1) = InBul
                End If
            ElseIf Ang > 0.02 And Ang < PI / 2 * 3 / 2 Then
                If Btmp1 = 0 Then
                    L = New xLine(0, 0, 0, 0)
                    L.Sp = Ptmp1
                    L.Ep = Ptmp2
                    If InBul = 0 Then
                        l1 = New xLine(0, 0, 0, 0)
                        l1.Sp = Inps(0)
                        l1.Ep = Inps(1)
                        ' Two straight pieces: GetIntersPoint is called with False, and a result
                        ' whose X and Y are both at or below -1E+200 is read as no intersection.
                        Tmps = L.GetIntersPoint(l1, False)
                        If Tmps.X > -1.0E+200 Or Tmps.Y > -1.0E+200 Then
                            ' The old end LastPs(N) is overwritten by the intersection so both
                            ' pieces meet at the corner. With N = 2 the arrays grow from 3 points
                            ' and 2 bulges to 4 and 3, and LastBs(2) = InBul.
                            ReDim Preserve LastPs(N + 1)
                            ReDim Preserve LastBs(N)
                            LastPs(N) = New xPoint(Tmps)
                            LastPs(N + 1) = Inps(1)
                            LastBs(N) = InBul
                        Else
                            ' With no intersection only a message box is shown ("the two lines
                            ' have no intersection, polyline offset error"). LastPs and LastBs are
                            ' left untouched, so this segment is not added.
                            MsgBox("两线没有交点，多义线偏移出错！")
                        End If
                    Else
                        TmpA = New xArc(0.0#, 0.0#, 0.0#, 0, 0)
                        ' The new piece is an arc: SpandEptoArc builds it from its ends and bulge.
                        ' Its full circle TmpC1 is intersected with the previous line after
                        ' ContinuationFromAp at "s" and then "e" with length |Dis·20| (100 for Dis
                        ' = 5).
                        TmpA = SpandEptoArc(Inps(0), Inps(1), InBul)
                        TmpC1 = New xCircle(0, 0, 0)
                        TmpC1.Cp = TmpA.Cp
                        TmpC1.R = TmpA.R
                        Tmplist = TmpC1.IntersAline(L.ContinuationFromAp("s", Abs(Dis * 20)).ContinuationFromAp("e", Abs(Dis * 20)))
                        ' A zero-count result makes this ReDim TmpsL(-1), an empty array in
                        ' VB.NET, so M below becomes -1 and the fallback runs.
                        ReDim TmpsL(Tmplist.Count - 1)
                        If Tmplist.Count > 0 Then
                            For M = 0 To Tmplist.Count - 1
                                TmpsL(M) = Tmplist(M)
                            Next
                        End If
                        M = TmpsL.Count - 1
                        ' Fallback when nothing intersects: a gap under |Dis/10| (0.5 for Dis = 5)
                        ' lets Inps(0) replace the old end; a larger gap gets a straight bridge
                        ' with bulge 0.
                        If M < 0 Then
                            '有可能连接处两段距离太远
                            If LastPs(N).Distance(Inps(0)) < Abs(Dis / 10) Then
                                ReDim Preserve LastPs(N + 1)
                                ReDim Preserve LastBs(N)
                                LastPs(N) = Inps(0)
                                LastPs(N + 1) = Inps(1)
                                LastBs(N) = InBul
                            Else
                                ReDim Preserve LastPs(N + 2)
                                ReDim Preserve LastBs(N + 1)
                                LastPs(N + 1) = Inps(0)
                                LastPs(N + 2) = Inps(1)
                                LastBs(N) = 0.0#
                                LastBs(N + 1) = InBul
                            End If
                        Else
                            ReDim Preserve LastPs(N + 1)
                            ReDim Preserve LastBs(N)
                            ' The hit that GetPsToApMinDisP returns for the reference LastPs(N)
                            ' becomes the corner, replacing the old end.
                            LastPs(N) = GetPsToApMinDisP(TmpsL, LastPs(N))
                            LastPs(N + 1) = Inps(1)
                            ' The new arc is trimmed to start at the corner by moving Sang when
                            ' InBul is positive and Eang when it is negative. The stored sign
                            ' comes from InBul, not from GetBulge: InBul = -0.5 stores
                            ' -|GetBulge|.
                            If InBul > 0 Then
                                TmpA.Sang = TmpA.Cp.GetAngle(LastPs(N))
                                LastBs(N) = Abs(TmpA.GetBulge)
                            Else
                                TmpA.Eang = TmpA.Cp.GetAngle(LastPs(N))
                                LastBs(N) = Abs(TmpA.GetBulge) * (-1)
                            End If
                        End If
                    End If
                Else
                    ' The previous piece is an arc: SpandEptoArc rebuilds it from Ptmp1, Ptmp2 and
                    ' Btmp1, and its circle TmpC is what gets intersected.
                    TmpA1 = SpandEptoArc(Ptmp1, Ptmp2, Btmp1)
                    TmpC = New xCircle(0, 0, 0)
                    TmpC.Cp = TmpA1.Cp
                    TmpC.R = TmpA1.R
                    If InBul = 0 Then
                        l1 = New xLine(0, 0, 0, 0)
                        l1.Sp = Inps(0)
                        l1.Ep = Inps(1)
                        ' Here the new straight piece, not the old one, is lengthened with
                        ' ContinuationFromAp before being intersected with the old circle.
                        Tmplist = TmpC.IntersAline(l1.ContinuationFromAp("s", Abs(Dis * 20)).ContinuationFromAp("e", Abs(Dis * 20)))
                        ReDim TmpsL(Tmplist.Count - 1)
                        If Tmplist.Count > 0 Then
                            For M = 0 To Tmplist.Count - 1
                                TmpsL(M) = Tmplist(M)
                            Next
                        End If
                        M = TmpsL.Count - 1
                        ' With no hits the same gap-size fallback applies, leaving LastBs(N-1) of
                        ' the old arc unchanged.
                        If M < 0 Then
                            '有可能连接处两段距离太远
                            If LastPs(N).Distance(Inps(0)) < Abs(Dis / 10) Then
                                ReDim Preserve LastPs(N + 1)
                                ReDim Preserve LastBs(N)
                                LastPs(N) = Inps(0)
                                LastPs(N + 1) = Inps(1)
                                LastBs(N) = InBul
                            Else
                                ReDim Preserve LastPs(N + 2)
                                ReDim Preserve LastBs(N + 1)
                                LastPs(N + 1) = Inps(0)
                                LastPs(N + 2) = Inps(1)
                                LastBs(N) = 0.0#
                                LastBs(N + 1) = InBul
                            End If
                        Else
                            ReDim Preserve LastPs(N + 1)
                            ReDim Preserve LastBs(N)
                            ' The corner is chosen against Inps(0). The new line keeps InBul, and
                            ' only the old arc's bulge LastBs(N-1) is recomputed.
                            LastPs(N) = GetPsToApMinDisP(TmpsL, Inps(0))
                            LastPs(N + 1) = Inps(1)
                            LastBs(N) = InBul
                            ' The old arc is cut at the corner by moving Eang for a positive Btmp1
                            ' and Sang for a negative one. The result is stored with Btmp1's sign,
                            ' so the arc keeps its turning direction.
                            If Btmp1 > 0 Then
                                TmpA1.Eang = TmpA1.Cp.GetAngle(LastPs(N))
                                LastBs(N - 1) = Abs(TmpA1.GetBulge)
                            Else
                                TmpA1.Sang = TmpA1.Cp.GetAngle(LastPs(N))
                                LastBs(N - 1) = Abs(TmpA1.GetBulge) * (-1)
                            End If
                        End If
                    Else
                        ' Both pieces are arcs: their two circles are intersected with
                        ' IntersAcircle, and an empty result leads to the gap-size fallback.
                        TmpA = SpandEptoArc(Inps(0), Inps(1), InBul)
                        TmpC1 = New xCircle(0, 0, 0)
                        TmpC1.Cp = TmpA.Cp
                        TmpC1.R = TmpA.R
                        Tmplist = TmpC.IntersAcircle(TmpC1) '返回的应该是相邻的点
                        ReDim TmpsL(Tmplist.Count - 1)
                        If Tmplist.Count > 0 Then
                            For M = 0 To Tmplist.Count - 1
                                TmpsL(M) = Tmplist(M)
                            Next
                        End If
                        ' Err.Clear discards any error left by the intersection or copy steps; it
                        ' does not redo statements that were skipped.
                        Err.Clear()
                        M = TmpsL.Count - 1
                        If M < 0 Then
                            '有可能连接处两段距离太远
                            If LastPs(N).Distance(Inps(0)) < Abs(Dis / 10) Then
                                ReDim Preserve LastPs(N + 1)
                                ReDim Preserve LastBs(N)
                                LastPs(N) = Inps(0)
                                LastPs(N + 1) = Inps(1)
                                LastBs(N) = InBul
                            Else
                                ReDim Preserve LastPs(N + 2)
                                ReDim Preserve LastBs(N + 1)
                                LastPs(N + 1) = Inps(0)
                                LastPs(N + 2) = Inps(1)
                                LastBs(N) = 0.0#
                                LastBs(N + 1) = InBul
                            End If
                        Else
                            ReDim Preserve LastPs(N + 1)
                            ReDim Preserve LastBs(N)
                            ' Both bulges are recomputed around the shared corner: LastBs(N-1) for
                            ' the old arc and LastBs(N) for the new one. In this case positive
                            ' values are taken from GetBulge without Abs.
                            LastPs(N) = GetPsToApMinDisP(TmpsL, Inps(0))
                            LastPs(N + 1) = Inps(1)
                            If Btmp1 > 0 Then
                                TmpA1.Eang = TmpA1.Cp.GetAngle(LastPs(N))
                                LastBs(N - 1) = TmpA1.GetBulge
                            Else
                                TmpA1.Sang = TmpA1.Cp.GetAngle(LastPs(N))
                                LastBs(N - 1) = Abs(TmpA1.GetBulge) * (-1)
                            End If
                            ' The new arc's Sang or Eang moves to the corner by the same sign rule
                            ' as its straight-line counterpart above.
                            If InBul > 0 Then
                                TmpA.Sang = TmpA.Cp.GetAngle(LastPs(N))
                                LastBs(N) = TmpA.GetBulge
                            Else
                                TmpA.Eang = TmpA.Cp.GetAngle(LastPs(N))
                                LastBs(N) = Abs(TmpA.GetBulge) * (-1)
                            End If
                        End If
                    End If
                End If
                '/////////////////////////////////////////逆时针
            ElseIf Ang >= PI / 2 * 3 / 2 And Ang <= PI Then
                ' Turns from 3π/4 through π get a rounded corner: the old end is kept, and Inps(0)
                ' is appended with bulge tan(Ang/4), then Inps(1) with InBul. Ang = π gives
                ' tan(π/4) = 1, a half circle; Ang = 3π/4 gives about 0.668.
                ReDim Preserve LastPs(N + 2)
                ReDim Preserve LastBs(N + 1)
                LastPs(N + 1) = Inps(0)
                LastPs(N + 2) = Inps(1)
                LastBs(N) = Tan(Ang / 4)
                LastBs(N + 1) = InBul
            ElseIf Ang > PI And Ang < 6.263185307179587 Then
                If Btmp1 = 0 Then
                    L = New xLine(0, 0, 0, 0)
                    L.Sp = Ptmp1
                    L.Ep = Ptmp2
                    If InBul = 0 Then
                        l1 = New xLine(0, 0, 0, 0)
                        l1.Sp = Inps(0)
                        l1.Ep = Inps(1)
                        Tmps = L.GetIntersPoint(l1, False)
                        ' As in the lower band, the -1E+200 sentinel marks parallel or non-meeting
                        ' lines, and in that case only the message is shown.
                        If Tmps.X > -1.0E+200 Or Tmps.Y > -1.0E+200 Then
                            ReDim Preserve LastPs(N + 1)
                            ReDim Preserve LastBs(N)
                            LastPs(N) = New xPoint(Tmps)
                            LastPs(N + 1) = Inps(1)
                            LastBs(N) = InBul
                        Else
                            MsgBox("两线没有交点，多义线偏移出错！")
                        End If
                    Else
                        TmpA = New xArc(0.0#, 0.0#, 0.0#, 0, 0)
                        TmpA = SpandEptoArc(Inps(0), Inps(1), InBul)
                        TmpC1 = New xCircle(0, 0, 0)
                        TmpC1.Cp = TmpA.Cp
                        TmpC1.R = TmpA.R
                        ' The previous straight piece is lengthened by |Dis·20| at both ends
                        ' before it meets the new arc's circle.
                        Tmplist = TmpC1.IntersAline(L.ContinuationFromAp("s", Abs(Dis * 20)).ContinuationFromAp("e", Abs(Dis * 20)))
                        ReDim TmpsL(Tmplist.Count - 1)
                        If Tmplist.Count > 0 Then
                            For M = 0 To Tmplist.Count - 1
                                TmpsL(M) = Tmplist(M)
                            Next
                        End If
                        Err.Clear()
                        M = TmpsL.Count - 1
                        If M < 0 Then
                            '有可能连接处两段距离太远
                            If LastPs(N).Distance(Inps(0)) < Abs(Dis / 10) Then
                                ReDim Preserve LastPs(N + 1)
                                ReDim Preserve LastBs(N)
                                LastPs(N) = Inps(0)
                                LastPs(N + 1) = Inps(1)
                                LastBs(N) = InBul
                            Else
                                ReDim Preserve LastPs(N + 2)
                                ReDim Preserve LastBs(N + 1)
                                LastPs(N + 1) = Inps(0)
                                LastPs(N + 2) = Inps(1)
                                LastBs(N) = 0.0#
                                LastBs(N + 1) = InBul
                            End If
                        Else
                            ReDim Preserve LastPs(N + 1)
                            ReDim Preserve LastBs(N)
                            ' The corner is again picked by GetPsToApMinDisP against the old end
                            ' LastPs(N) before the new arc is trimmed.
                            LastPs(N) = GetPsToApMinDisP(TmpsL, LastPs(N))
                            LastPs(N + 1) = Inps(1)
                            If InBul > 0 Then
                                TmpA.Sang = TmpA.Cp.GetAngle(LastPs(N))
                                LastBs(N) = Abs(TmpA.GetBulge)
                            Else
                                TmpA.Eang = TmpA.Cp.GetAngle(LastPs(N))
                                LastBs(N) = Abs(TmpA.GetBulge) * (-1)
                            End If
                        End If
                    End If
                Else
                    TmpA1 = SpandEptoArc(Ptmp1, Ptmp2, Btmp1)
                    TmpC = New xCircle(0, 0, 0)
                    TmpC.Cp = TmpA1.Cp
                    TmpC.R = TmpA1.R
                    If InBul = 0 Then
                        l1 = New xLine(0, 0, 0, 0)
                        l1.Sp = Inps(0)
                        l1.Ep = Inps(1)
                        ' The new straight piece is lengthened before it meets the previous arc's
                        ' circle TmpC.
                        Tmplist = TmpC.IntersAline(l1.ContinuationFromAp("s", Abs(Dis * 20)).ContinuationFromAp("e", Abs(Dis * 20)))
                        ReDim TmpsL(Tmplist.Count - 1)
                        If Tmplist.Count > 0 Then
                            For M = 0 To Tmplist.Count - 1
                                TmpsL(M) = Tmplist(M)
                            Next
                        End If
                        Err.Clear()
                        M = TmpsL.Count - 1
                        If M < 0 Then
                            '有可能连接处两段距离太远
                            If LastPs(N).Distance(Inps(0)) < Abs(Dis / 10) Then
                                ReDim Preserve LastPs(N + 1)
                                ReDim Preserve LastBs(N)
                                LastPs(N) = Inps(0)
                                LastPs(N + 1) = Inps(1)
                                LastBs(N) = InBul
                            Else
                                ReDim Preserve LastPs(N + 2)
                                ReDim Preserve LastBs(N + 1)
                                LastPs(N + 1) = Inps(0)
                                LastPs(N + 2) = Inps(1)
                                LastBs(N) = 0.0#
                                LastBs(N + 1) = InBul
                            End If
                        Else
                            ReDim Preserve LastPs(N + 1)
                            ReDim Preserve LastBs(N)
                            ' In this band the corner for a straight new piece is picked against
                            ' Inps(1), whereas the lower band used Inps(0).
                            LastPs(N) = GetPsToApMinDisP(TmpsL, Inps(1))
                            LastPs(N + 1) = Inps(1)
                            LastBs(N) = InBul
                            ' Only the old arc is re-cut here; LastBs(N) keeps InBul because the
                            ' new piece is straight.
                            If Btmp1 > 0 Then
                                TmpA1.Eang = TmpA1.Cp.GetAngle(LastPs(N))
                                LastBs(N - 1) = Abs(TmpA1.GetBulge)
                            Else
                                TmpA1.Sang = TmpA1.Cp.GetAngle(LastPs(N))
                                LastBs(N - 1) = Abs(TmpA1.GetBulge) * (-1)
                            End If
                        End If
                    Else
                        TmpA = SpandEptoArc(Inps(0), Inps(1), InBul)
                        TmpC1 = New xCircle(0, 0, 0)
                        TmpC1.Cp = TmpA.Cp
                        TmpC1.R = TmpA.R
                        ' Two arcs again: the circle-circle hits go through the same empty-array
                        ' check before either bulge is changed.
                        Tmplist = TmpC.IntersAcircle(TmpC1) '返回的应该是相邻的点
                        ReDim TmpsL(Tmplist.Count - 1)
                        If Tmplist.Count > 0 Then
                            For M = 0 To Tmplist.Count - 1
                                TmpsL(M) = Tmplist(M)
                            Next
                        End If
                        Err.Clear()
                        M = TmpsL.Count - 1
                        If M < 0 Then
                            '有可能连接处两段距离太远
                            If LastPs(N).Distance(Inps(0)) < Abs(Dis / 10) Then
                                ReDim Preserve LastPs(N + 1)
                                ReDim Preserve LastBs(N)
                                LastPs(N) = Inps(0)
                                LastPs(N + 1) = Inps(1)
                                LastBs(N) = InBul
                            Else
                                ReDim Preserve LastPs(N + 2)
                                ReDim Preserve LastBs(N + 1)
                                LastPs(N + 1) = Inps(0)
                                LastPs(N + 2) = Inps(1)
                                LastBs(N) = 0.0#
                                LastBs(N + 1) = InBul
                            End If
                        Else
                            ' Both arc bulges are rebuilt around the corner picked against
                            ' Inps(0), so the point-array and bulge-array lengths stay one apart.
                            ReDim Preserve LastPs(N + 1)
                            ReDim Preserve LastBs(N)
                            LastPs(N) = GetPsToApMinDisP(TmpsL, Inps(0))
                            LastPs(N) = GetPsToApMinDisP(TmpsL, Inps(0))
                            LastPs(N + 1) = Inps(1)
                            If Btmp1 > 0 Then
                                TmpA1.Eang = TmpA1.Cp.GetAngle(LastPs(N))
                                LastBs(N - 1) = TmpA1.GetBulge
                            Else
                                TmpA1.Sang = TmpA1.Cp.GetAngle(LastPs(N))
                                LastBs(N - 1) = Abs(TmpA1.GetBulge) * (-1)
                            End If
                            ' A positive InBul moves the new arc's Sang and stores GetBulge
                            ' directly; a negative one moves Eang and stores -|GetBulge|.
                            If InBul > 0 Then
                                TmpA.Sang = TmpA.Cp.GetAngle(LastPs(N))
                                LastBs(N) = TmpA.GetBulge
                            Else
                                TmpA.Eang = TmpA.Cp.GetAngle(LastPs(N))
                                LastBs(N) = Abs(TmpA.GetBulge) * (-1)
                            End If
                        End If
                    End If
                End If

            ElseIf Ang >= 6.263185307179587 And Ang < 6.303185307179586 Then '当前段与前段平行
                ' A turn within 0.02 of 2π is handled like the near-zero case: it appends only
                ' Inps(1) when the ends are within 1, and otherwise adds a straight bridge.
                If Ptmp2.Distance(Inps(0)) <= 1 Then '两个点重合
                    ReDim Preserve LastPs(N + 1)
                    ReDim Preserve LastBs(N)
                    LastPs(N + 1) = Inps(1)
                    LastBs(N) = InBul
                Else
                    ReDim Preserve LastPs(N + 2)
                    ReDim Preserve LastBs(N + 1)
                    LastPs(N + 1) = Inps(0)
                    LastPs(N + 2) = Inps(1)
                    LastBs(N) = 0.0#
                    LastBs(N + 1) = InBul
                End If
            End If
            '*************绘制偏右
        Else
            ' Right-hand table: parallel within ±0.025, trimming from 0.025 to π-0.01
            ' (3.1315926535897933), rounded corners from π-0.01 to 5π/4, trimming again up to
            ' 2π-0.02, and parallel again up to 2π+0.02.
            If Ang >= -0.025 And Ang < 0.025 Then '当前段与前段平行
                If Ptmp2.Distance(Inps(0)) <= 1 Then '两个点重合
                    ReDim Preserve LastPs(N + 1)
                    ReDim Preserve LastBs(N)
                    LastPs(N + 1) = Inps(1)
                    LastBs(N) = InBul
                Else
                    ' A non-coincident parallel joint adds Inps(0) with bulge 0 and then Inps(1)
                    ' with InBul, as on the left side.
                    ReDim Preserve LastPs(N + 2)
                    ReDim Preserve LastBs(N + 1)
                    LastPs(N + 1) = Inps(0)
                    LastPs(N + 2) = Inps(1)
                    LastBs(N) = 0.0#
                    LastBs(N + 1) = InBul
                End If
            ElseIf Ang >= 0.025 And Ang < 3.1315926535897933 Then
                If Btmp1 = 0 Then
                    L = New xLine(0, 0, 0, 0)
                    L.Sp = Ptmp1
                    L.Ep = Ptmp2
                    If InBul = 0 Then
                        l1 = New xLine(0, 0, 0, 0)
                        l1.Sp = Inps(0)
                        l1.Ep = Inps(1)
                        ' Two straight pieces on the right side share the same intersection call
                        ' and sentinel test.
                        Tmps = L.GetIntersPoint(l1, False)
                        If Tmps.X > -1.0E+200 Or Tmps.Y > -1.0E+200 Then
                            ReDim Preserve LastPs(N + 1)
                            ReDim Preserve LastBs(N)
                            LastPs(N) = New xPoint(Tmps)
                            LastPs(N + 1) = Inps(1)
                            LastBs(N) = InBul
                        Else
                            ' Again no point is written when the lines fail to meet, so the
                            ' caller's arrays end on the previous segment.
                            MsgBox("两线没有交点，多义线偏移出错！")
                        End If
                    Else
                        TmpA = New xArc(0.0#, 0.0#, 0.0#, 0, 0)
                        TmpA = SpandEptoArc(Inps(0), Inps(1), InBul)
                        TmpC1 = New xCircle(0, 0, 0)
                        TmpC1.Cp = New xPoint(TmpA.Cp)
                        TmpC1.R = TmpA.R
                        ' The new arc's circle meets the previous line after the |Dis·20|
                        ' lengthening at both ends; with negative Dis, Abs keeps that length
                        ' positive.
                        Tmplist = TmpC1.IntersAline(L.ContinuationFromAp("s", Abs(Dis * 20)).ContinuationFromAp("e", Abs(Dis * 20)))
                        ReDim TmpsL(Tmplist.Count - 1)
                        If Tmplist.Count > 0 Then
                            For M = 0 To Tmplist.Count - 1
                                TmpsL(M) = Tmplist(M)
                            Next
                        End If
                        Err.Clear()
                        M = TmpsL.Count - 1
                        If M < 0 Then
                            '有可能连接处两段距离太远
                            If LastPs(N).Distance(Inps(0)) < Abs(Dis / 10) Then
                                ReDim Preserve LastPs(N + 1)
                                ReDim Preserve LastBs(N)
                                LastPs(N) = Inps(0)
                                LastPs(N + 1) = Inps(1)
                                LastBs(N) = InBul
                            Else
                                ReDim Preserve LastPs(N + 2)
                                ReDim Preserve LastBs(N + 1)
                                LastPs(N + 1) = Inps(0)
                                LastPs(N + 2) = Inps(1)
                                LastBs(N) = 0.0#
                                LastBs(N + 1) = InBul
                            End If
                        Else
                            ReDim Preserve LastPs(N + 1)
                            ReDim Preserve LastBs(N)
                            ' The corner is chosen against the old end LastPs(N), which it then
                            ' overwrites.
                            LastPs(N) = GetPsToApMinDisP(TmpsL, LastPs(N))
                            LastPs(N + 1) = Inps(1)
                            If InBul > 0 Then
                                TmpA.Sang = TmpA.Cp.GetAngle(LastPs(N))
                                LastBs(N) = Abs(TmpA.GetBulge)
                            Else
                                TmpA.Eang = TmpA.Cp.GetAngle(LastPs(N))
                                LastBs(N) = Abs(TmpA.GetBulge) * (-1)
                            End If
                        End If
                    End If
                Else
                    TmpA1 = SpandEptoArc(Ptmp1, Ptmp2, Btmp1)
                    TmpC = New xCircle(0, 0, 0)
                    TmpC.Cp = TmpA1.Cp
                    TmpC.R = TmpA1.R
                    If InBul = 0 Then
                        l1 = New xLine(0, 0, 0, 0)
                        l1.Sp = Inps(0)
                        l1.Ep = Inps(1)
                        ' The right side lengthens the new straight piece before it meets the old
                        ' circle, as the left side does.
                        Tmplist = TmpC.IntersAline(l1.ContinuationFromAp("s", Abs(Dis * 20)).ContinuationFromAp("e", Abs(Dis * 20)))
                        ReDim TmpsL(Tmplist.Count - 1)
                        If Tmplist.Count > 0 Then
                            For M = 0 To Tmplist.Count - 1
                                TmpsL(M) = Tmplist(M)
                            Next
                        End If
                        M = TmpsL.Count - 1
                        If M < 0 Then
                            '有可能连接处两段距离太远
                            If LastPs(N).Distance(Inps(0)) < Abs(Dis / 10) Then
                                ReDim Preserve LastPs(N + 1)
                                ReDim Preserve LastBs(N)
                                LastPs(N) = Inps(0)
                                LastPs(N + 1) = Inps(1)
                                LastBs(N) = InBul
                            Else
                                ReDim Preserve LastPs(N + 2)
                                ReDim Preserve LastBs(N + 1)
                                LastPs(N + 1) = Inps(0)
                                LastPs(N + 2) = Inps(1)
                                LastBs(N) = 0.0#
                                LastBs(N + 1) = InBul
                            End If
                        Else
                            ReDim Preserve LastPs(N + 1)
                            ReDim Preserve LastBs(N)
                            ' The corner for a straight new piece is picked against Inps(1), and
                            ' the old arc's bulge is then recomputed from it.
                            LastPs(N) = GetPsToApMinDisP(TmpsL, Inps(1))
                            LastPs(N + 1) = Inps(1)
                            LastBs(N) = InBul
                            If Btmp1 > 0 Then
                                TmpA1.Eang = TmpA1.Cp.GetAngle(LastPs(N))
                                LastBs(N - 1) = Abs(TmpA1.GetBulge)
                            Else
                                TmpA1.Sang = TmpA1.Cp.GetAngle(LastPs(N))
                                LastBs(N - 1) = Abs(TmpA1.GetBulge) * (-1)
                            End If
                        End If
                    Else
                        TmpA = SpandEptoArc(Inps(0), Inps(1), InBul)
                        TmpC1 = New xCircle(0, 0, 0)
                        TmpC1.Cp = TmpA.Cp
                        TmpC1.R = TmpA.R
                        ' Circle-circle case on the right side: whether the corner or the gap
                        ' fallback is used depends only on IntersAcircle returning any points.
                        Tmplist = TmpC.IntersAcircle(TmpC1) '返回的应该是相邻的点
                        ReDim TmpsL(Tmplist.Count - 1)
                        If Tmplist.Count > 0 Then
                            For M = 0 To Tmplist.Count - 1
                                TmpsL(M) = Tmplist(M)
                            Next
                        End If
                        Err.Clear()
                        M = TmpsL.Count - 1
                        If M < 0 Then
                            '有可能连接处两段距离太远
                            If LastPs(N).Distance(Inps(0)) < Abs(Dis / 10) Then
                                ReDim Preserve LastPs(N + 1)
                                ReDim Preserve LastBs(N)
                                LastPs(N) = Inps(0)
                                LastPs(N + 1) = Inps(1)
                                LastBs(N) = InBul
                            Else
                                ReDim Preserve LastPs(N + 2)
                                ReDim Preserve LastBs(N + 1)
                                LastPs(N + 1) = Inps(0)
                                LastPs(N + 2) = Inps(1)
                                LastBs(N) = 0.0#
                                LastBs(N + 1) = InBul
                            End If
                        Else
                            ReDim Preserve LastPs(N + 1)
                            ReDim Preserve LastBs(N)
                            ' Both arcs are cut at the corner chosen against Inps(0), and each
                            ' bulge keeps its original sign.
                            LastPs(N) = GetPsToApMinDisP(TmpsL, Inps(0))
                            LastPs(N + 1) = Inps(1)
                            If Btmp1 > 0 Then
                                TmpA1.Eang = TmpA1.Cp.GetAngle(LastPs(N))
                                LastBs(N - 1) = TmpA1.GetBulge
                            Else
                                TmpA1.Sang = TmpA1.Cp.GetAngle(LastPs(N))
                                LastBs(N - 1) = Abs(TmpA1.GetBulge) * (-1)
                            End If
                            If InBul > 0 Then
                                TmpA.Sang = TmpA.Cp.GetAngle(LastPs(N))
                                LastBs(N) = TmpA.GetBulge
                            Else
                                TmpA.Eang = TmpA.Cp.GetAngle(LastPs(N))
                                LastBs(N) = Abs(TmpA.GetBulge) * (-1)
                            End If
                        End If
                    End If
                End If

            ElseIf Ang >= 3.1315926535897933 And Ang <= PI * 5 / 4 Then
                ' Rounded corner on the right side: the layout is the same as the left, but the
                ' bulge is -tan(Ang/4). Ang = π gives -1; Ang = 5π/4 gives -tan(5π/16), about
                ' -1.497.
                ReDim Preserve LastPs(N + 2)
                ReDim Preserve LastBs(N + 1)
                LastPs(N + 1) = Inps(0)
                LastPs(N + 2) = Inps(1)
                LastBs(N) = Tan(Ang / 4) * (-1)
                LastBs(N + 1) = InBul
            ElseIf Ang > PI * 5 / 4 And Ang < 6.263185307179587 Then
                If Btmp1 = 0 Then
                    L = New xLine(0, 0, 0, 0)
                    L.Sp = Ptmp1
                    L.Ep = Ptmp2
                    If InBul = 0 Then
                        l1 = New xLine(0, 0, 0, 0)
                        l1.Sp = Inps(0)
                        l1.Ep = Inps(1)
                        Tmps = L.GetIntersPoint(l1, False)
                        ' A straight-straight join here replaces the old end with the intersection
                        ' only when the sentinel test passes.
                        If Tmps.X > -1.0E+200 Or Tmps.Y > -1.0E+200 Then
                            ReDim Preserve LastPs(N + 1)
                            ReDim Preserve LastBs(N)
                            LastPs(N) = New xPoint(Tmps)
                            LastPs(N + 1) = Inps(1)
                            LastBs(N) = InBul
                        Else
                            MsgBox("两线没有交点，多义线偏移出错！")
                        End If
                    Else
                        TmpA = New xArc(0.0#, 0.0#, 0.0#, 0, 0)
                        TmpA = SpandEptoArc(Inps(0), Inps(1), InBul)
                        TmpC1 = New xCircle(0, 0, 0)
                        TmpC1.Cp = TmpA.Cp
                        TmpC1.R = TmpA.R
                        ' The previous line is lengthened by |Dis·20| at each end so it can meet
                        ' the new arc's circle.
                        Tmplist = TmpC1.IntersAline(L.ContinuationFromAp("s", Abs(Dis * 20)).ContinuationFromAp("e", Abs(Dis * 20)))
                        ReDim TmpsL(Tmplist.Count - 1)
                        If Tmplist.Count > 0 Then
                            For M = 0 To Tmplist.Count - 1
                                TmpsL(M) = Tmplist(M)
                            Next
                        End If
                        Err.Clear()
                        M = TmpsL.Count - 1
                        ' An empty hit list means the joint is closed by moving the old end to
                        ' Inps(0) when the gap is under |Dis/10|, or by a bulge-0 bridge
                        ' otherwise.
                        If M < 0 Then
                            '有可能连接处两段距离太远
                            If LastPs(N).Distance(Inps(0)) < Abs(Dis / 10) Then
                                ReDim Preserve LastPs(N + 1)
                                ReDim Preserve LastBs(N)
                                LastPs(N) = Inps(0)
                                LastPs(N + 1) = Inps(1)
                                LastBs(N) = InBul
                            Else
                                ReDim Preserve LastPs(N + 2)
                                ReDim Preserve LastBs(N + 1)
                                LastPs(N + 1) = Inps(0)
                                LastPs(N + 2) = Inps(1)
                                LastBs(N) = 0.0#
                                LastBs(N + 1) = InBul
                            End If
                        Else
                            ReDim Preserve LastPs(N + 1)
                            ReDim Preserve LastBs(N)
                            ' The corner is picked against LastPs(N), and the new arc's Sang or
                            ' Eang is then moved onto it.
                            LastPs(N) = GetPsToApMinDisP(TmpsL, LastPs(N))
                            LastPs(N + 1) = Inps(1)
                            If InBul > 0 Then
                                TmpA.Sang = TmpA.Cp.GetAngle(LastPs(N))
                                LastBs(N) = Abs(TmpA.GetBulge)
                            Else
                                TmpA.Eang = TmpA.Cp.GetAngle(LastPs(N))
                                LastBs(N) = Abs(TmpA.GetBulge) * (-1)
                            End If
                        End If
                    End If
                Else
                    TmpA1 = SpandEptoArc(Ptmp1, Ptmp2, Btmp1)
                    TmpC = New xCircle(0, 0, 0)
                    TmpC.Cp = TmpA1.Cp
                    TmpC.R = TmpA1.R
                    If InBul = 0 Then
                        l1 = New xLine(0, 0, 0, 0)
                        l1.Sp = Inps(0)
                        l1.Ep = Inps(1)
                        ' The new straight piece is lengthened before meeting the old arc's
                        ' circle.
                        Tmplist = TmpC.IntersAline(l1.ContinuationFromAp("s", Abs(Dis * 20)).ContinuationFromAp("e", Abs(Dis * 20)))
                        ReDim TmpsL(Tmplist.Count - 1)
                        If Tmplist.Count > 0 Then
                            For M = 0 To Tmplist.Count - 1
                                TmpsL(M) = Tmplist(M)
                            Next
                        End If
                        M = TmpsL.Count - 1
                        If M < 0 Then
                            '有可能连接处两段距离太远
                            If LastPs(N).Distance(Inps(0)) < Abs(Dis / 10) Then
                                ReDim Preserve LastPs(N + 1)
                                ReDim Preserve LastBs(N)
                                LastPs(N) = Inps(0)
                                LastPs(N + 1) = Inps(1)
                                LastBs(N) = InBul
                            Else
                                ReDim Preserve LastPs(N + 2)
                                ReDim Preserve LastBs(N + 1)
                                LastPs(N + 1) = Inps(0)
                                LastPs(N + 2) = Inps(1)
                                LastBs(N) = 0.0#
                                LastBs(N + 1) = InBul
                            End If
                        Else
                            ReDim Preserve LastPs(N + 1)
                            ReDim Preserve LastBs(N)
                            ' The corner is picked against Inps(1); LastBs(N) keeps InBul and only
                            ' LastBs(N-1) changes.
                            LastPs(N) = GetPsToApMinDisP(TmpsL, Inps(1))
                            LastPs(N + 1) = Inps(1)
                            LastBs(N) = InBul
                            If Btmp1 > 0 Then
                                TmpA1.Eang = TmpA1.Cp.GetAngle(LastPs(N))
                                LastBs(N - 1) = Abs(TmpA1.GetBulge)
                            Else
                                TmpA1.Sang = TmpA1.Cp.GetAngle(LastPs(N))
                                LastBs(N - 1) = Abs(TmpA1.GetBulge) * (-1)
                            End If
                        End If
                    Else
                        TmpA = SpandEptoArc(Inps(0), Inps(1), InBul)
                        TmpC1 = New xCircle(0, 0, 0)
                        TmpC1.Cp = TmpA.Cp
                        TmpC1.R = TmpA.R
                        ' Both circles are intersected; a non-empty result replaces LastPs(N) and
                        ' rewrites both bulges, while an empty one falls back on the gap size.
                        Tmplist = TmpC.IntersAcircle(TmpC1) '返回的应该是相邻的点
                        ReDim TmpsL(Tmplist.Count - 1)
                        If Tmplist.Count > 0 Then
                            For M = 0 To Tmplist.Count - 1
                                TmpsL(M) = Tmplist(M)
                            Next
                        End If
                        Err.Clear()
                        M = TmpsL.Count - 1
                        If M < 0 Then
                            '有可能连接处两段距离太远
                            If LastPs(N).Distance(Inps(0)) < Abs(Dis / 10) Then
                                ReDim Preserve LastPs(N + 1)
                                ReDim Preserve LastBs(N)
                                LastPs(N) = Inps(0)
                                LastPs(N + 1) = Inps(1)
                                LastBs(N) = InBul
                            Else
                                ReDim Preserve LastPs(N + 2)
                                ReDim Preserve LastBs(N + 1)
                                LastPs(N + 1) = Inps(0)
                                LastPs(N + 2) = Inps(1)
                                LastBs(N) = 0.0#
                                LastBs(N + 1) = InBul
                            End If
                        Else
                            ReDim Preserve LastPs(N + 1)
                            ReDim Preserve LastBs(N)
                            ' The shared corner is picked against Inps(0); both arcs are then
                            ' trimmed there with their signs kept.
                            LastPs(N) = GetPsToApMinDisP(TmpsL, Inps(0))
                            LastPs(N + 1) = Inps(1)
                            If Btmp1 > 0 Then
                                TmpA1.Eang = TmpA1.Cp.GetAngle(LastPs(N))
                                LastBs(N - 1) = TmpA1.GetBulge
                            Else
                                TmpA1.Sang = TmpA1.Cp.GetAngle(LastPs(N))
                                LastBs(N - 1) = Abs(TmpA1.GetBulge) * (-1)
                            End If
                            If InBul > 0 Then
                                TmpA.Sang = TmpA.Cp.GetAngle(LastPs(N))
                                LastBs(N) = TmpA.GetBulge
                            Else
                                TmpA.Eang = TmpA.Cp.GetAngle(LastPs(N))
                                LastBs(N) = Abs(TmpA.GetBulge) * (-1)
                            End If
                        End If
                    End If
                End If
            ElseIf Ang >= 6.263185307179587 And Ang < 6.303185307179586 Then
                ' A turn within 0.02 of 2π is treated as parallel on the right side as well: it
                ' appends Inps(1) alone when the ends are within 1, and otherwise adds a straight
                ' bridge.
                If Ptmp2.Distance(Inps(0)) <= 1 Then '两个点重合
                    ReDim Preserve LastPs(N + 1)
                    ReDim Preserve LastBs(N)
                    LastPs(N + 1) = Inps(1)
                    LastBs(N) = InBul
                Else
                    ReDim Preserve LastPs(N + 2)
                    ReDim Preserve LastBs(N + 1)
                    LastPs(N + 1) = Inps(0)
                    LastPs(N + 2) = Inps(1)
                    LastBs(N) = 0.0#
                    LastBs(N + 1) = InBul
                End If
            End If
        End If
    End Sub
End Class
