' Cuts and probes a polyline held as parallel lists of points and bulges, where segment i runs
' from point i to point i+1 and is straight when its bulge is zero and an arc from SpandEptoArc
' otherwise. GetSl gives a tangent direction point, and SpEpBulToOffset uses it to shift segment
' ends sideways. GetPolylineFromSpToAp keeps the part from the first point up to a given point.
' GetPolylineFromApToEp gets the trailing part by calling it between SetFX calls, and
' GetPolylineFromApToBp combines both to return pieces bounded by two points.
Partial Public Class xPolyline
    Inherits xShape

    ''' <summary>
    ''' Moves Sp and Ep by Dis at the tangent angle minus π/2 at each end, so both shift to the same
    ''' side of the segment; Bul is left as is. With the default Dis of 0 both points stay put.
    ''' </summary>
    Public Sub SpEpBulToOffset(ByRef Sp As xPoint, ByRef Ep As xPoint, ByRef Bul As Double, Optional ByVal Dis As Double = 0)
        Dim asp As xPoint = Me.GetSl(Sp, Ep, Bul, Sp)
        Dim aep As xPoint = Me.GetSl(Sp, Ep, Bul, Ep)
        Sp = Sp.Polar(Sp.GetAngle(asp) - Math.PI / 2, Dis)
        Ep = Ep.Polar(Ep.GetAngle(aep) - Math.PI / 2, Dis)
    End Sub
    ''' <summary>
    ''' Returns the point of Inps nearest to Ap. Only a strictly smaller distance replaces the best,
    ''' so ties keep the earlier point: distances 5, 3, 3 keep the second point. An empty array
    ''' exits before the result is set, so Nothing is returned.
    ''' </summary>
    Public Function GetPsToApMinDisP(ByRef Inps() As xPoint, ByVal Ap As xPoint) As xPoint
        Dim outP As New xPoint(0, 0)
        Dim a As Double
        Dim mindis As Double
        Dim I, iMax As Long

        ' A failing line is skipped and execution goes on rather than raising.
        On Error Resume Next

        iMax = Inps.Count - 1
        If iMax < 0 Then
            Err.Clear()
            Exit Function
        End If
        outP = Inps(0)
        mindis = Ap.Distance(Inps(0))

        For I = 1 To iMax
            a = Inps(I).Distance(Ap)
            If a < mindis Then
                mindis = a
                outP = New xPoint(Inps(I))
            End If
        Next
        GetPsToApMinDisP = outP
    End Function
    ''' <summary>
    ''' Returns a point 100 units from Ap along the segment's direction at Ap, for use as a tangent
    ''' direction. If Ap is more than 10 off the line or the arc's circle, a message box is shown
    ''' and (0,0) is returned.
    ''' </summary>
    Public Function GetSl(ByVal Sp As xPoint, ByVal Ep As xPoint, ByVal Bul As Double, ByVal Ap As xPoint) As xPoint
        Dim RetP As New xPoint(0, 0)
        Dim a As Double
        Dim cp As xPoint
        Dim l As xLine
        Dim ar As xArc
        Dim dis As Double
        If Bul = 0 Then
            l = New xLine(0, 0, 0, 0)
            l.Sp = New xPoint(Sp)
            l.Ep = New xPoint(Ep)
            ' For a straight segment the tangent is simply the line's own angle.
            If l.GetPtoMeDis(Ap) <= 10 Then
                a = l.GetAngle
                RetP = Ap.Polar(a, 100)
            Else
                MsgBox("点不在线上。")
            End If
        Else
            ar = Me.SpandEptoArc(Sp, Ep, Bul)
            cp = ar.Cp
            dis = cp.Distance(Ap)
            ' For an arc, Ap's distance from the centre must be within 10 of the radius. The
            ' tangent is the radius direction turned +π/2 for a positive bulge and −π/2 for a
            ' negative one.
            If Math.Abs(dis - ar.R) <= 10 Then
                a = cp.GetAngle(Ap)
                If Bul > 0 Then
                    RetP = Ap.Polar(a + Math.PI / 2, 100)
                Else
                    RetP = Ap.Polar(a - Math.PI / 2, 100)
                End If
            Else
                MsgBox("点不在线上。")
            End If
        End If
        GetSl = RetP
    End Function

    ''' <summary>
    ''' True when either end of Alink lies closer than MySet.MaxJoinClearance to this polyline.
    ''' Nothing or any exception yields False.
    ''' </summary>
    Public Function LinkOnHere(ByRef Alink As xPolyline) As Boolean
        LinkOnHere = False
        Try
            If Alink Is Nothing Then Exit Function
            If Me.GetPtoMeDis(Alink.StartPoint) < MySet.MaxJoinClearance Then
                LinkOnHere = True
                Exit Function
            End If
            If Me.GetPtoMeDis(Alink.EndPoint) < MySet.MaxJoinClearance Then
                LinkOnHere = True
                Exit Function
            End If
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Returns a new polyline from the first point to InP, cut on the segment nearest InP. It
    ''' returns Nothing when there are fewer than two points, when the nearest segment is farther
    ''' than MySet.MaxJoinClearance, or when an exception occurs.
    ''' </summary>
    Public Function GetPolylineFromSpToAp(ByRef InP As xPoint) As xPolyline
        Dim TmpArray As New ArrayList
        Dim TmpBulges As New ArrayList
        Dim TmpPolyline As New xPolyline
        Dim isp, iep As xPoint
        Dim aLine As xLine
        Dim anArc, anArc1 As xArc
        Dim ibul As Double
        Dim ix, ixmin As Double
        Dim I, Im1, Imin As Long
        TmpPolyline = Nothing
        Try
            If Me._Points.Count > 0 Then
                ixmin = 1.0E+200
                Imin = 0
                ' The strict < keeps the lowest index on equal distances, so at a shared vertex
                ' the earlier segment is the one cut.
                For I = 0 To _Points.Count - 2
                    isp = Me._Points(I)
                    iep = Me._Points(I + 1)
                    ibul = Me._Bulges(I)
                    If ibul = 0 Then
                        aLine = New xLine(isp, iep)
                        ix = aLine.GetPtoMeDis(InP)
                    Else
                        anArc = Me.SpandEptoArc(isp, iep, ibul)
                        ix = anArc.GetPtoMeDis(InP)
                    End If
                    If ix < ixmin Then
                        ixmin = ix
                        Imin = I
                    End If
                Next
                ' Copies points 0..Imin with the bulges of segments 0..Imin−1, so the bulge count
                ' stays one less than the point count. Example: InP nearest segment 2 of a
                ' four-point polyline gives points 0, 1 and 2 and then the cut point.
                If ixmin <= MySet.MaxJoinClearance Then
                    TmpArray.Add(_Points.Item(0))
                    If Not Imin <= 0 Then
                        For Im1 = 1 To Imin
                            TmpArray.Add(_Points.Item(Im1))
                            TmpBulges.Add(Me._Bulges(Im1 - 1))
                        Next
                    End If

                    isp = Me._Points(Imin)
                    iep = Me._Points(Imin + 1)
                    ibul = Me._Bulges(Imin)
                    ' A straight segment ends at InP itself, not its projection, so InP may sit
                    ' off the line by up to the clearance.
                    If ibul = 0 Then
                        TmpArray.Add(InP)
                        TmpBulges.Add(0)
                    Else
                        anArc = Me.SpandEptoArc(isp, iep, ibul)
                        anArc1 = New xArc
                        anArc1.Cp = anArc.Cp
                        anArc1.R = anArc.R
                        ' The new arc shares the centre and radius and spans from the original
                        ' Sang to InP's angle, so the appended end point lies on the circle in
                        ' InP's direction.
                        If ibul > 0 Then
                            anArc1.Sang = anArc.Sang
                            anArc1.Eang = anArc1.Cp.GetAngle(InP)
                            If TmpArray.Count = 0 Then TmpArray.Add(anArc1.GetStartPoint)
                            TmpArray.Add(anArc1.GetEndPoint)
                            TmpBulges.Add(anArc1.GetBulge)
                        Else
                            anArc1.Sang = anArc1.Cp.GetAngle(InP)
                            anArc1.Eang = anArc.Eang
                            If TmpArray.Count = 0 Then TmpArray.Add(anArc1.GetEndPoint)
                            TmpArray.Add(anArc1.GetStartPoint)
                            TmpBulges.Add(anArc1.GetBulge * -1)
                        End If
                    End If
                End If
            End If
            ' The result takes this polyline's Layer.
            If TmpArray.Count > 0 Then
                TmpPolyline = New xPolyline
                TmpPolyline.Points = TmpArray
                TmpPolyline.Bulges = TmpBulges
                TmpPolyline.Layer = Me.Layer
            End If
        Catch ex As Exception
        End Try
        GetPolylineFromSpToAp = TmpPolyline
    End Function
    ''' <summary>
    ''' Walks the segments in order, copying each whole one until the first segment that holds InP
    ''' within 0.00001, which is cut there and ends the walk. If no segment holds InP, the copy
    ''' covers the whole path. Fewer than two points or an exception gives Nothing.
    ''' </summary>
    Public Function GetPolylineFromSpToAp1(ByRef InP As xPoint) As xPolyline
        Dim TmpArray As New ArrayList
        Dim TmpBulges As New ArrayList
        Dim TmpPolyline As New xPolyline
        Dim isp, iep As xPoint
        Dim aLine As xLine
        Dim anArc, anArc1 As xArc
        Dim ibul As Double
        Dim I As Long
        TmpPolyline = Nothing
        Try
            If Me._Points.Count > 0 Then

                For I = 0 To _Points.Count - 2
                    isp = Me._Points(I)
                    iep = Me._Points(I + 1)
                    ibul = Me._Bulges(I)
                    If ibul = 0 Then
                        aLine = New xLine(isp, iep)
                        If aLine.GetPtoMeDis(InP) < 0.00001 Then
                            ' The first point is added only once, on the first segment handled.
                            If TmpArray.Count = 0 Then TmpArray.Add(isp)
                            TmpArray.Add(InP)
                            TmpBulges.Add(0)
                            Exit For
                        Else
                            If TmpArray.Count = 0 Then TmpArray.Add(isp)
                            TmpArray.Add(iep)
                            TmpBulges.Add(ibul)
                        End If
                    Else
                        anArc = Me.SpandEptoArc(isp, iep, ibul)
                        ' The arc is cut at InP the same way as in GetPolylineFromSpToAp.
                        If anArc.GetPtoMeDis(InP) < 0.00001 Then

                            anArc1 = New xArc
                            anArc1.Cp = anArc.Cp
                            anArc1.R = anArc.R
                            If ibul > 0 Then
                                anArc1.Sang = anArc.Sang
                                anArc1.Eang = anArc1.Cp.GetAngle(InP)
                                If TmpArray.Count = 0 Then TmpArray.Add(anArc1.GetStartPoint)
                                TmpArray.Add(anArc1.GetEndPoint)
                                TmpBulges.Add(anArc1.GetBulge)
                            Else
                                anArc1.Sang = anArc1.Cp.GetAngle(InP)
                                anArc1.Eang = anArc.Eang
                                If TmpArray.Count = 0 Then TmpArray.Add(anArc1.GetEndPoint)
                                TmpArray.Add(anArc1.GetStartPoint)
                                TmpBulges.Add(anArc1.GetBulge * -1)
                            End If
                            Exit For
                        Else
                            If TmpArray.Count = 0 Then TmpArray.Add(isp)
                            TmpArray.Add(iep)
                            TmpBulges.Add(ibul)
                        End If
                    End If
                Next

            End If
            If TmpArray.Count > 0 Then
                TmpPolyline = New xPolyline
                TmpPolyline.Points = TmpArray
                TmpPolyline.Bulges = TmpBulges
                TmpPolyline.Layer = Me.Layer
            End If
        Catch ex As Exception
        End Try
        GetPolylineFromSpToAp1 = TmpPolyline
    End Function
    ''' <summary>
    ''' Calls SetFX on a copy of this polyline, cuts that copy from its start to InP, then calls
    ''' SetFX on the piece. Nothing is returned when the cut fails.
    ''' </summary>
    Public Function GetPolylineFromApToEp(ByRef InP As xPoint) As xPolyline
        Dim tmpPolyline As New xPolyline(Me)
        tmpPolyline.SetFX()
        GetPolylineFromApToEp = tmpPolyline.GetPolylineFromSpToAp(InP)
        If GetPolylineFromApToEp IsNot Nothing Then GetPolylineFromApToEp.SetFX()
    End Function
    ''' <summary>
    ''' Returns the pieces bounded by Ap and Bp as a list of one or two polylines. The list is empty
    ''' when either point cannot be cut.
    ''' </summary>
    Public Function GetPolylineFromApToBp(ByRef Ap As xPoint, ByRef Bp As xPoint) As ArrayList
        Dim OutPolylines As New ArrayList
        Dim apl, bpl As xPolyline
        Dim dis, dis1 As Double
        apl = Me.GetPolylineFromSpToAp(Ap)
        bpl = Me.GetPolylineFromSpToAp(Bp)
        If apl Is Nothing OrElse bpl Is Nothing Then Return OutPolylines
        ' Prefix lengths give each point's distance along the path from the start, which decides
        ' which point comes first.
        dis = apl.Length
        dis1 = bpl.Length
        ' When the path to Ap is no longer than the straight gap Ap–Bp, the piece from Ap onward,
        ' cut at Bp, is returned. Example: a prefix of 20 and a gap of 25 take this branch.
        If dis <= Ap.Distance(Bp) Then
            apl = Me.GetPolylineFromApToEp(Ap)
            apl = apl.GetPolylineFromSpToAp(Bp)
            OutPolylines.Add(apl)
            Return OutPolylines
        End If
        ' Ap comes first. If closed, start→Ap and Bp→end are joined into one polyline; if open,
        ' they stay two pieces.
        If dis < dis1 Then
            If Me.Closed Then
                apl = Me.GetPolylineFromSpToAp(Ap)
                bpl = Me.GetPolylineFromApToEp(Bp)
                apl.AddaPolylinetoMe(bpl)
                OutPolylines.Add(apl)
            Else
                apl = Me.GetPolylineFromSpToAp(Ap)
                bpl = Me.GetPolylineFromApToEp(Bp)
                OutPolylines.Add(apl)
                OutPolylines.Add(bpl)
            End If
        Else
            ' Bp comes first or at the same distance. If the prefix to Bp has two points and the
            ' one to Ap has more, the piece from Bp onward is cut at Ap. Otherwise start→Bp is
            ' joined with Ap→end.
            If Me.Closed Then
                If bpl.Points.Count = 2 And apl._Points.Count > 2 Then
                    apl = Me.GetPolylineFromApToEp(Bp)
                    bpl = apl.GetPolylineFromSpToAp(Ap)
                    OutPolylines.Add(bpl)
                Else
                    apl = Me.GetPolylineFromSpToAp(Bp)
                    bpl = Me.GetPolylineFromApToEp(Ap)
                    apl.AddaPolylinetoMe(bpl)
                    OutPolylines.Add(apl)
                End If
            Else
                ' For an open polyline, start→Bp and Ap→end are returned as two pieces.
                apl = Me.GetPolylineFromSpToAp(Bp)
                bpl = Me.GetPolylineFromApToEp(Ap)
                OutPolylines.Add(apl)
                OutPolylines.Add(bpl)
            End If

        End If
        GetPolylineFromApToBp = OutPolylines
    End Function

End Class
