' Turns the polyline into a list of G-code text lines for one tool pass, each a G00 or G01 move
' with X and Y relative to the origin point Op, Z as a height or a negative depth, and C as the
' direction of the current segment turned back by a quarter turn. GetGcode first picks a route: a
' polyline with StartLen or EndLen set is rebuilt and converted instead, a closed surface is cut
' as a block before the path, the full path, and a block after it, and an open path is either
' plunged straight to depth or lowered to the surface and then taken down by depths from the
' milling settings' GetDeepByDis. Each of these three direct routes starts with a rapid move at
' the clearance height and ends with a lift back to it at the lift speed. Within the cutting moves
' a feed word F is written only when the speed differs from the previous line. GetUseTwoAngle
' decides when the angle at the ends of one short arc is taken from a neighbouring segment.
Imports System.Math
Partial Public Class xPolyline
    Inherits xShape
    ''' <summary>
    ''' Builds the lines in the order they will run. Op is only read: each X and Y is the point
    ''' minus Op, so a point at (120.5, 40) with Op at (100, 0) gives X20.500 Y40.000. Values are
    ''' rounded to three places and formatted with the current culture's ToString.
    ''' </summary>
    Public Function GetGcode(ByRef Op As xPoint) As System.Collections.ArrayList
        Dim sReturn As New System.Collections.ArrayList

        ' With no milling settings nothing is generated and the returned list is empty.
        If Not _MillingSet Is Nothing Then
            ' A nonzero StartLen or EndLen hands the whole job to a polyline built by
            ' GetNewPlByInOutLen; its lines are returned as they are and none of the branches
            ' below run for this instance.
            If _MillingSet.StartLen <> 0 Or _MillingSet.EndLen <> 0 Then
                Dim MyPL As xPolyline
                MyPL = GetNewPlByInOutLen()
                sReturn = MyPL.GetGcode(Op)
            Else
                Dim ZposAngList As New System.Collections.ArrayList
                Dim ZpositionList As New System.Collections.ArrayList
                Dim OpZposList As New System.Collections.ArrayList
                ' PathLen is the full polyline length; the open-path branches pass it to
                ' GetDeepByDis along with the running totals.
                Dim PathLen As Double = Length()
                ' GetPointsByMillingSet returns a pair: index 0 holds the path points as xPoint,
                ' index 1 holds numbers that the open-path branches add up into running totals per
                ' point.
                ZposAngList = GetPointsByMillingSet()
                ' A closed surface is cut as three blocks in a row: the first GetCloseRePoints
                ' block, the main path from GetPointsByMillingSet, then the second
                ' GetCloseRePoints block.
                If GetSurfaceClosed() Then
                    ' GetCloseRePoints gives two blocks, index 0 cut before the main path and
                    ' index 1 after it; each block is a list whose entry 0 holds the points and
                    ' entry 2 holds one factor per point that scales the milling depth.
                    Dim ClosePointsData As System.Collections.ArrayList = GetCloseRePoints(ZposAngList)

                    Dim OnePointData As System.Collections.ArrayList = ClosePointsData(0)
                    ZpositionList = OnePointData(0)
                    OpZposList = OnePointData(1)
                    Dim BulgesList As System.Collections.ArrayList = OnePointData(2)

                    Dim P1 As xPoint = ZpositionList(0)
                    Dim P2 As xPoint = ZpositionList(1)
                    Dim tmpDouble As Double
                    ' The C value is the direction from P1 to P2 minus PI / 2 radians, passed
                    ' through Graphic.Set0toPi2; the first segment sets the angle the tool holds
                    ' over the start point.
                    Dim Angle As Double = Graphic.Set0toPi2(P1.GetAngle(P2) - PI / 2)
                    '定下刀点
                    Dim OpDeep As Double = _MillingSet.SpaceHeight
                    Dim relxU As Double = P1.X - Op.X
                    Dim relyU As Double = P1.Y - Op.Y
                    Dim Speed As Double = _MillingSet.SpaceSpeed
                    ' Rapid move over the first point at the clearance height SpaceHeight. The
                    ' feed is the speed divided by 100 and rounded to three places without a fixed
                    ' format, so a SpaceSpeed of 1500 writes F15 and 1234.5678 writes F12.346.
                    Dim G00 As String = "F" & Math.Round(Speed / 100, 3) & " G00 X" & Math.Round(relxU, 3).ToString("0.000") & " Y" & Math.Round(relyU, 3).ToString("0.000") & " Z" & Math.Round(OpDeep, 3).ToString("0.000") & " C" & Math.Round(Angle, 3).ToString("0.000") & ";"
                    ' Lowers to the surface (Z0.000) at the same XY; the line carries no F, so the
                    ' feed from the rapid line stays in effect.
                    Dim GLine As String = "       G01 X" & Math.Round(relxU, 3).ToString("0.000") & " Y" & Math.Round(relyU, 3).ToString("0.000") & " Z0.000" & " C" & Math.Round(Angle, 3).ToString("0.000") & ";"
                    sReturn.Add(G00)
                    sReturn.Add(GLine)
                    Dim PointCount As Integer = 1
                    ' OldSpeed tracks the last speed considered, so a cutting line carries F only
                    ' when its speed differs; here it starts at SpaceSpeed.
                    Dim OldSpeed As Double = Speed
                    ' The loop starts at 1 because each line moves to P2, the end of the segment
                    ' from point i - 1; point 0 was already reached by the two lines above.
                    For i = 1 To ZpositionList.Count - 1
                        '定位
                        P1 = ZpositionList(i - 1)
                        P2 = ZpositionList(i)
                        ' The factor for point i scales the depth: with MillingDeep 2 and a factor
                        ' of 0.5 the line gets Z-1.000. The factor list needs at least as many
                        ' entries as the point list.
                        Dim Bulge As Double = BulgesList(i)
                        tmpDouble = P1.GetAngle(P2) - PI / 2
                        Angle = Graphic.Set0toPi2(tmpDouble)
                        OpDeep = _MillingSet.MillingDeep * Bulge
                        relxU = (P2.X - Op.X)
                        relyU = (P2.Y - Op.Y)
                        '定加工转速
                        If i = 1 Then
                            Speed = _MillingSet.LowToolSpeed
                        Else
                            Speed = GetSpeedByPoint(P2)
                            If Speed = 0 Then Speed = _MillingSet.Speed
                        End If
                        '定下刀速度
                        Dim GLine1 As String
                        ' Speeds are compared exactly as Doubles; an equal value drops the F word
                        ' and pads the line with seven spaces so the G01 columns line up with
                        ' lines that have one.
                        If Not Speed = OldSpeed Then
                            GLine1 = "F" & Math.Round(Speed / 100, 3) & " " & "G01" _
                                                        & " X" & Math.Round(relxU, 3).ToString("0.000") _
                                                        & " Y" & Math.Round(relyU, 3).ToString("0.000") _
                                                        & " Z" & Math.Round(OpDeep * -1, 3).ToString("0.000") _
                                                        & " C" & Math.Round(Angle, 3).ToString("0.000") & ";"
                        Else
                            GLine1 = "       G01 X" & Math.Round(relxU, 3).ToString("0.000") _
                                                        & " Y" & Math.Round(relyU, 3).ToString("0.000") _
                                                        & " Z" & Math.Round(OpDeep * -1, 3).ToString("0.000") _
                                                        & " C" & Math.Round(Angle, 3).ToString("0.000") & ";"
                        End If
                        OldSpeed = Speed
                        sReturn.Add(GLine1)
                        PointCount += 1
                    Next
                    ' The main path is cut at the full MillingDeep at every point; OldSpeed
                    ' carries over from the block before, so the first main line writes F only if
                    ' its speed differs.
                    ZpositionList = ZposAngList(0)
                    OpZposList = ZposAngList(1)
                    For i = 1 To ZpositionList.Count - 1
                        '定位
                        P1 = ZpositionList(i - 1)
                        P2 = ZpositionList(i)
                        Angle = Graphic.Set0toPi2(P1.GetAngle(P2) - PI / 2)
                        OpDeep = _MillingSet.MillingDeep
                        relxU = (P2.X - Op.X)
                        relyU = (P2.Y - Op.Y)
                        '定加工转速
                        Speed = GetSpeedByPoint(P2)
                        If Speed = 0 Then Speed = _MillingSet.Speed
                        '定下刀速度
                        Dim GLine1 As String
                        If Not Speed = OldSpeed Then
                            GLine1 = "F" & Math.Round(Speed / 100, 3) & " " & "G01" _
                                                        & " X" & Math.Round(relxU, 3).ToString("0.000") _
                                                        & " Y" & Math.Round(relyU, 3).ToString("0.000") _
                                                        & " Z" & Math.Round(OpDeep * -1, 3).ToString("0.000") _
                                                        & " C" & Math.Round(Angle, 3).ToString("0.000") & ";"
                        Else
                            GLine1 = "       G01 X" & Math.Round(relxU, 3).ToString("0.000") _
                                                        & " Y" & Math.Round(relyU, 3).ToString("0.000") _
                                                        & " Z" & Math.Round(OpDeep * -1, 3).ToString("0.000") _
                                                        & " C" & Math.Round(Angle, 3).ToString("0.000") & ";"
                        End If
                        sReturn.Add(GLine1)
                        OldSpeed = Speed
                        PointCount += 1
                    Next
                    ' Second GetCloseRePoints block, cut after the main path with its depths again
                    ' scaled by its own factors.
                    OnePointData = ClosePointsData(1)
                    ZpositionList = OnePointData(0)
                    OpZposList = OnePointData(1)
                    BulgesList = OnePointData(2)
                    For i = 1 To ZpositionList.Count - 1
                        P1 = ZpositionList(i - 1)
                        P2 = ZpositionList(i)
                        Dim Bulge As Double = BulgesList(i)
                        tmpDouble = P1.GetAngle(P2) - Math.PI / 2
                        Angle = Graphic.Set0toPi2(tmpDouble)
                        OpDeep = _MillingSet.MillingDeep * Bulge
                        relxU = (P2.X - Op.X)
                        relyU = (P2.Y - Op.Y)
                        '定加工转速
                        Speed = GetSpeedByPoint(P2)
                        ' Here a zero speed keeps the previous speed instead of falling back to
                        ' _MillingSet.Speed, so this block continues at whatever speed the main
                        ' path ended with.
                        If Speed = 0 Then Speed = OldSpeed
                        '定下刀速度
                        Dim GLine1 As String
                        If Not Speed = OldSpeed Then
                            GLine1 = "F" & Math.Round(Speed / 100, 3) & " " & "G01" _
                                                        & " X" & Math.Round(relxU, 3).ToString("0.000") _
                                                        & " Y" & Math.Round(relyU, 3).ToString("0.000") _
                                                        & " Z" & Math.Round(OpDeep * -1, 3).ToString("0.000") _
                                                        & " C" & Math.Round(Angle, 3).ToString("0.000") & ";"
                        Else
                            GLine1 = "       G01 X" & Math.Round(relxU, 3).ToString("0.000") _
                                                        & " Y" & Math.Round(relyU, 3).ToString("0.000") _
                                                        & " Z" & Math.Round(OpDeep * -1, 3).ToString("0.000") _
                                                        & " C" & Math.Round(Angle, 3).ToString("0.000") & ";"
                        End If
                        OldSpeed = Speed
                        sReturn.Add(GLine1)
                    Next
                    '抬刀
                    Speed = _MillingSet.UpToolSpeed
                    ' The lift uses relxU, relyU and Angle as last set, which is the last point of
                    ' the block after the path, or of the main path when that block has fewer than
                    ' two points.
                    OpDeep = _MillingSet.SpaceHeight
                    Dim Gline2 As String = "F" & Math.Round(Speed / 100, 3) & " " & "G01" _
                                                                        & " X" & Math.Round(relxU, 3).ToString("0.000") _
                                                                        & " Y" & Math.Round(relyU, 3).ToString("0.000") _
                                                                        & " Z" & Math.Round(OpDeep, 3).ToString("0.000") _
                                                                        & " C" & Math.Round(Angle, 3).ToString("0.000") & ";"
                    sReturn.Add(Gline2)
                    OldSpeed = Speed
                Else
                    ' Open path: IsZeroDown, given whether the start is an arc, decides whether
                    ' the tool plunges straight to full depth over the start point.
                    If _MillingSet.Lead.IsZeroDown(StartIsArc) Then
                        ZpositionList = ZposAngList(0)
                        OpZposList = ZposAngList(1)

                        Dim P1 As xPoint = ZpositionList(0)
                        Dim P2 As xPoint = ZpositionList(1)
                        Dim tmpDouble As Double
                        Dim Angle As Double = Graphic.Set0toPi2(P1.GetAngle(P2) - PI / 2)
                        '定下刀点
                        Dim OpDeep As Double = _MillingSet.SpaceHeight
                        Dim relxU As Double = P1.X - Op.X
                        Dim relyU As Double = P1.Y - Op.Y
                        Dim Speed As Double = _MillingSet.SpaceSpeed
                        Dim G00 As String = "F" & Math.Round(Speed / 100, 3) & " G00 X" & Math.Round(relxU, 3).ToString("0.000") _
                                                                 & " Y" & Math.Round(relyU, 3).ToString("0.000") _
                                                                 & " Z" & Math.Round(OpDeep, 3).ToString("0.000") _
                                                                 & " C" & Math.Round(Angle, 3).ToString("0.000") & ";"
                        sReturn.Add(G00)
                        ' The plunge feed _ZeroDownSpeed is written to F as it stands, without the
                        ' division by 100 used on the other lines, so a value of 5 writes F5.
                        Speed = _ZeroDownSpeed
                        OpDeep = _MillingSet.MillingDeep
                        ' Plunges straight down over the start point to the full depth;
                        ' MillingDeep 3 writes Z-3.000.
                        Dim GLineZeroDown As String = "F" & Math.Round(Speed, 3) & " G01 X" & Math.Round(relxU, 3).ToString("0.000") _
                                & " Y" & Math.Round(relyU, 3).ToString("0.000") _
                                & " Z" & Math.Round(OpDeep * -1, 3).ToString("0.000") _
                                & " C" & Math.Round(Angle, 3).ToString("0.000") & ";"
                        sReturn.Add(GLineZeroDown)
                        ' Turns the per-point values into running totals in place, so [0, 5, 3, 4]
                        ' becomes [0, 5, 8, 12]; OpZposList(i) then holds the total up to point i,
                        ' which GetDeepByDis takes.
                        For i = 1 To OpZposList.Count - 1
                            Dim Len1 As Double = OpZposList(i - 1)
                            OpZposList(i) += Len1
                        Next

                        ' OldSpeed starts at _ZeroDownSpeed, so the first cutting line writes F
                        ' unless LowToolSpeed has the same raw value.
                        Dim OldSpeed As Double = Speed
                        Dim PointCount As Integer = 0
                        For i = 1 To ZpositionList.Count - 1
                            '定位
                            P1 = ZpositionList(i - 1)
                            P2 = ZpositionList(i)
                            Angle = Graphic.Set0toPi2(P1.GetAngle(P2) - PI / 2)
                            ' The last point's depth does not come from GetDeepByDis: it stays at
                            ' MillingDeep when IsZeroUp allows leaving from full depth, and rises
                            ' to the surface (0) otherwise.
                            If i = ZpositionList.Count - 1 Then
                                If _MillingSet.Lead.IsZeroUp(EndIsArc) Then
                                    OpDeep = _MillingSet.MillingDeep
                                Else
                                    OpDeep = 0
                                End If
                            Else
                                Dim MyPolyline As xPolyline = GetPolylineFromSpToAp(P2)
                                ' Intermediate depths come from GetDeepByDis with the running
                                ' total, the whole PathLen and both arc flags; the result is
                                ' written as negative Z, so 1.5 gives Z-1.500.
                                OpDeep = _MillingSet.GetDeepByDis(OpZposList(i), PathLen, StartIsArc, EndIsArc)
                            End If

                            relxU = (P2.X - Op.X)
                            relyU = (P2.Y - Op.Y)
                            '定加工转速
                            If i = 1 Then
                                Speed = _MillingSet.LowToolSpeed
                            Else
                                Speed = GetSpeedByPoint(P2)
                                If Speed = 0 Then Speed = _MillingSet.Speed
                            End If
                            '定下刀速度

                            Dim GLine1 As String
                            If Not Speed = OldSpeed Then
                                GLine1 = "F" & Math.Round(Speed / 100, 3) & " " & "G01" _
                                                       & " X" & Math.Round(relxU, 3).ToString("0.000") _
                                                       & " Y" & Math.Round(relyU, 3).ToString("0.000") _
                                                       & " Z" & Math.Round(OpDeep * -1, 3).ToString("0.000") _
                                                       & " C" & Math.Round(Angle, 3).ToString("0.000") & ";"
                            Else
                                GLine1 = "       G01 X" & Math.Round(relxU, 3).ToString("0.000") _
                                                          & " Y" & Math.Round(relyU, 3).ToString("0.000") _
                                                          & " Z" & Math.Round(OpDeep * -1, 3).ToString("0.000") _
                                                          & " C" & Math.Round(Angle, 3).ToString("0.000") & ";"
                            End If
                            sReturn.Add(GLine1)
                            OldSpeed = Speed
                        Next

                        ' Final lift to SpaceHeight at UpToolSpeed, over the last point's XY and
                        ' with its angle.
                        Speed = _MillingSet.UpToolSpeed
                        Dim GLine2 As String = "F" & Math.Round(Speed / 100, 3) & " " & "G01" _
                                                           & " X" & Math.Round(relxU, 3).ToString("0.000") _
                                                           & " Y" & Math.Round(relyU, 3).ToString("0.000") _
                                                           & " Z" & Math.Round(_MillingSet.SpaceHeight, 3).ToString("0.000") _
                                                           & " C" & Math.Round(Angle, 3).ToString("0.000") & ";"
                        sReturn.Add(GLine2)
                        OldSpeed = Speed
                    Else
                        ' Open path without a straight plunge: the tool is placed over the start
                        ' at the clearance height, lowered to the surface, and then taken down
                        ' point by point with depths from GetDeepByDis.
                        ZpositionList = ZposAngList(0)
                        OpZposList = ZposAngList(1)
                        Dim P1 As xPoint = ZpositionList(0)
                        Dim P2 As xPoint = ZpositionList(1)
                        Dim tmpDouble As Double
                        Dim Angle As Double = Graphic.Set0toPi2(P1.GetAngle(P2) - PI / 2)
                        '定下刀点
                        Dim OpDeep As Double = _MillingSet.SpaceHeight
                        Dim relxU As Double = P1.X - Op.X
                        Dim relyU As Double = P1.Y - Op.Y
                        Dim Speed As Double = _MillingSet.SpaceSpeed

                        ' For a single short arc (see GetUseTwoAngle) the starting angle comes
                        ' from the second segment, points 1 to 2, so this case reads a third
                        ' point.
                        If GetUseTwoAngle() Then
                            P1 = ZpositionList(1)
                            P2 = ZpositionList(2)
                            Angle = Graphic.Set0toPi2(P1.GetAngle(P2) - PI / 2)
                        End If
                        Dim G00 As String = "F" & Math.Round(Speed / 100, 3) & " G00 X" & Math.Round(relxU, 3).ToString("0.000") _
                                                                 & " Y" & Math.Round(relyU, 3).ToString("0.000") _
                                                                 & " Z" & Math.Round(OpDeep, 3).ToString("0.000") _
                                                                 & " C" & Math.Round(Angle, 3).ToString("0.000") & ";"
                        ' Lowers only to the surface; the loop below takes the tool below Z0 from
                        ' its first point on.
                        Dim GLine As String = "       G01 X" & Math.Round(relxU, 3).ToString("0.000") _
                                                                          & " Y" & Math.Round(relyU, 3).ToString("0.000") _
                                                                          & " Z0.000" _
                                                                          & " C" & Math.Round(Angle, 3).ToString("0.000") & ";"
                        sReturn.Add(G00)
                        sReturn.Add(GLine)
                        ' Same running totals as in the plunge branch, so each OpZposList(i) is
                        ' the sum of the values up to point i.
                        For i = 1 To OpZposList.Count - 1
                            Dim Len1 As Double = OpZposList(i - 1)
                            OpZposList(i) += Len1
                        Next

                        ' OldSpeed starts at SpaceSpeed here, so the first cutting line writes F
                        ' unless LowToolSpeed equals it.
                        Dim OldSpeed As Double = Speed
                        Dim PointCount As Integer = 0
                        For i = 1 To ZpositionList.Count - 1
                            '定位
                            P1 = ZpositionList(i - 1)
                            P2 = ZpositionList(i)
                            Angle = Graphic.Set0toPi2(P1.GetAngle(P2) - PI / 2)
                            ' With GetUseTwoAngle, the angle at three points is taken from a
                            ' neighbouring segment: at i = 1 and i = Count - 3 from the one that
                            ' follows (i to i + 1), at the last point from the one before (i - 2
                            ' to i - 1). P1 and P2 are then reset so the X and Y written are still
                            ' those of point i. With four points Count - 3 equals 1, the first
                            ' test wins, and the angle is the same either way.
                            If i = ZpositionList.Count - 3 Then
                                If GetUseTwoAngle() Then
                                    P1 = ZpositionList(i)
                                    P2 = ZpositionList(i + 1)
                                    Angle = Graphic.Set0toPi2(P1.GetAngle(P2) - PI / 2)

                                    P1 = ZpositionList(i - 1)
                                    P2 = ZpositionList(i)
                                End If
                            ElseIf i = ZpositionList.Count - 1 Then
                                If GetUseTwoAngle() Then
                                    P1 = ZpositionList(i - 2)
                                    P2 = ZpositionList(i - 1)
                                    Angle = Graphic.Set0toPi2(P1.GetAngle(P2) - PI / 2)

                                    P1 = ZpositionList(i - 1)
                                    P2 = ZpositionList(i)
                                End If
                            ElseIf i = 1 Then
                                If GetUseTwoAngle() Then
                                    P1 = ZpositionList(i)
                                    P2 = ZpositionList(i + 1)
                                    Angle = Graphic.Set0toPi2(P1.GetAngle(P2) - PI / 2)

                                    P1 = ZpositionList(i - 1)
                                    P2 = ZpositionList(i)
                                End If
                            End If
                            ' As in the plunge branch, the last point stays at MillingDeep when
                            ' IsZeroUp allows it and returns to 0 otherwise.
                            If i = ZpositionList.Count - 1 Then
                                If _MillingSet.Lead.IsZeroUp(EndIsArc) Then
                                    OpDeep = _MillingSet.MillingDeep
                                Else
                                    OpDeep = 0
                                End If
                            Else
                                Dim MyPolyline As xPolyline = GetPolylineFromSpToAp(P2)
                                OpDeep = _MillingSet.GetDeepByDis(OpZposList(i), PathLen, StartIsArc, EndIsArc)
                            End If
                            relxU = (P2.X - Op.X)
                            relyU = (P2.Y - Op.Y)
                            '定加工转速
                            If i = 1 Then
                                ' The first segment again uses LowToolSpeed; later points use
                                ' GetSpeedByPoint, with zero meaning _MillingSet.Speed.
                                Speed = _MillingSet.LowToolSpeed
                            Else
                                Speed = GetSpeedByPoint(P2)
                                If Speed = 0 Then Speed = _MillingSet.Speed
                            End If
                            '定下刀速度

                            Dim GLine1 As String
                            If Not Speed = OldSpeed Then
                                GLine1 = "F" & Math.Round(Speed / 100, 3) & " " & "G01" _
                                                       & " X" & Math.Round(relxU, 3).ToString("0.000") _
                                                       & " Y" & Math.Round(relyU, 3).ToString("0.000") _
                                                       & " Z" & Math.Round(OpDeep * -1, 3).ToString("0.000") _
                                                       & " C" & Math.Round(Angle, 3).ToString("0.000") & ";"
                            Else
                                GLine1 = "       G01 X" & Math.Round(relxU, 3).ToString("0.000") _
                                                          & " Y" & Math.Round(relyU, 3).ToString("0.000") _
                                                          & " Z" & Math.Round(OpDeep * -1, 3).ToString("0.000") _
                                                          & " C" & Math.Round(Angle, 3).ToString("0.000") & ";"
                            End If
                            sReturn.Add(GLine1)
                            OldSpeed = Speed
                        Next

                        Speed = _MillingSet.UpToolSpeed
                        ' Lift over the final XY, keeping the last angle, which may be the
                        ' neighbour-segment angle chosen for the last point.
                        Dim GLine2 As String = "F" & Math.Round(Speed / 100, 3) & " " & "G01" _
                                                           & " X" & Math.Round(relxU, 3).ToString("0.000") _
                                                           & " Y" & Math.Round(relyU, 3).ToString("0.000") _
                                                           & " Z" & Math.Round(_MillingSet.SpaceHeight, 3).ToString("0.000") _
                                                           & " C" & Math.Round(Angle, 3).ToString("0.000") & ";"
                        sReturn.Add(GLine2)
                        OldSpeed = Speed
                    End If
                End If
            End If
        End If
        Return sReturn
    End Function
    ''' <summary>
    ''' True only for a polyline of exactly two vertices joined by an arc, meaning a nonzero first
    ''' bulge, whose radius from SpandEptoArc is at most 10; a straight two-point line or any other
    ''' vertex count gives False.
    ''' </summary>
    Private Function GetUseTwoAngle() As Boolean
        Dim sReturn As Boolean = False
        If _Points.Count = 2 Then
            Dim P1 As xPoint = _Points(0)
            Dim P2 As xPoint = _Points(1)
            Dim Bulge As Double = _Bulges(0)
            If Not Bulge = 0 Then
                Dim arc As xArc = SpandEptoArc(P1, P2, Bulge)
                ' A radius of exactly 10 still counts as short and returns True.
                If arc.R <= 10 Then
                    sReturn = True
                End If
            End If
        End If
        Return sReturn
    End Function
End Class
