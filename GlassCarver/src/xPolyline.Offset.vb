' Builds a polyline parallel to this one at distance Dis. For a positive distance, each segment's
' start point, end point and bulge are shifted by SpEpBulToOffset. The shifted segments are then
' joined into the Pts and Bulges arrays by Add2pBulToPsBs. A negative distance calls SetFX on a
' copy, offsets that copy by the matching positive distance, and calls SetFX on the result. A zero
' distance returns a copy. On Error Resume Next lets any failing step pass silently.
Option Strict Off
Option Explicit On

Imports System

Partial Public Class xPolyline
    Inherits xShape

    Public Function Offset(Optional ByVal Dis As Double = 0) As xPolyline
        Dim NewPts As New ArrayList
        Dim NewBgs As New ArrayList
        Dim BGSTEMP As xArc
        Dim last As Long
        Dim i As Long
        Dim BulgeA As Double
        Dim Bulges() As Double
        Dim Pts() As xPoint
        Dim P As xPoint
        Dim Ps() As xPoint
        Dim APline As xPolyline
        ' Starts as an empty polyline, so the early exit below returns an empty result when there
        ' are no points.
        Offset = New xPolyline
        On Error Resume Next
        ReDim Pts(-1)
        ReDim Bulges(-1)
        Closed = _Closed
        last = Me.Points.Count - 1
        ' A polyline with no points gives back the empty polyline set above.
        If last < 0 Then
            Exit Function
        End If
        APline = New xPolyline

        If Dis > 0 Then
            i = 0
            ' Segment 0 seeds Pts and Bulges directly, and later segments are appended. Straight
            ' or positive-bulge segments are always offset. Negative-bulge arcs are offset only
            ' when their radius exceeds Dis, and are otherwise dropped.
            If Me.Bulges.Item(0) = 0 Or Me.Bulges.Item(0) > 0 Then
                ReDim Pts(1)
                ReDim Bulges(0)
                P = CType(Points.Item(0), xPoint)
                Pts(0) = New xPoint(P)
                P = CType(Points.Item(1), xPoint)
                Pts(1) = New xPoint(P)
                Bulges(0) = CType(Me.Bulges.Item(0), Double)
                SpEpBulToOffset(Pts(0), Pts(1), Bulges(0), Dis)
            Else
                BGSTEMP = SpandEptoArc(New xPoint(CType(Points.Item(0), xPoint)), New xPoint(CType(Points.Item(1), xPoint)), CType(Me.Bulges(0), Double))
                If BGSTEMP.R > Dis Then
                    ReDim Pts(1)
                    ReDim Bulges(0)
                    P = CType(Points.Item(0), xPoint)
                    Pts(0) = New xPoint(P)
                    P = CType(Points.Item(1), xPoint)
                    Pts(1) = New xPoint(P)
                    Bulges(0) = CType(Me.Bulges.Item(0), Double)
                    SpEpBulToOffset(Pts(0), Pts(1), Bulges(0), Dis)
                End If
            End If

            ' Each remaining segment i runs from point i to point i+1.
            For i = 1 To last - 1


                If Me.Bulges.Item(i) = 0 Or Me.Bulges.Item(i) > 0 Then
                    ReDim Ps(1)
                    Ps(0) = CType(Me.Points.Item(i), xPoint)
                    Ps(1) = CType(Me.Points.Item(i + 1), xPoint)
                    BulgeA = CType(Me.Bulges.Item(i), Double)

                    SpEpBulToOffset(Ps(0), Ps(1), BulgeA, Dis)
                    Add2pBulToPsBs(Ps, BulgeA, Pts, Bulges, Dis)
                Else
                    BGSTEMP = SpandEptoArc(New xPoint(CType(Me.Points.Item(i), xPoint)), _
                        New xPoint(CType(Me.Points.Item(i + 1), xPoint)), CType(Me.Bulges(i), Double))
                    If BGSTEMP.R > Dis Then
                        ReDim Ps(1)

                        Ps(0) = CType(Me.Points.Item(i), xPoint)

                        Ps(1) = CType(Me.Points.Item(i + 1), xPoint)


                        BulgeA = CType(Me.Bulges.Item(i), Double)

                        SpEpBulToOffset(Ps(0), Ps(1), BulgeA, Dis)
                        Add2pBulToPsBs(Ps, BulgeA, Pts, Bulges, Dis)
                    End If

                End If
            Next
            ' Re-adds the first offset segment at the end so its join with the last segment is
            ' computed. The two points and bulge that end the arrays then replace the first two
            ' points and first bulge, and the trailing duplicate is cut. For example, last = 6
            ' keeps Pts(0..5) and Bulges(0..4).
            If Closed = True Then
                ReDim Ps(1)

                Ps(0) = Pts(0)
                Ps(1) = Pts(1)

                BulgeA = Bulges(0)

                Add2pBulToPsBs(Ps, BulgeA, Pts, Bulges, Dis)
                ' Drops any error raised while joining the two ends.
                Err.Clear()

                last = UBound(Pts)

                Pts(0) = Pts(last - 1)
                Pts(1) = Pts(last)
                Bulges(0) = Bulges(last - 1)
                ReDim Preserve Pts(last - 1)
                ReDim Preserve Bulges(last - 2)
            End If
            'Ok we got the new ones now well piontify them
            NewPts = New ArrayList
            NewBgs = New ArrayList
            ' Copies the arrays into the ArrayList form that the Points and Bulges properties
            ' take.
            For Each P In Pts
                NewPts.Add(P)
            Next
            For Each BulgeA In Bulges
                NewBgs.Add(BulgeA)
            Next

            With APline
                .Points = NewPts
                .Bulges = NewBgs
                .Layer = Layer
                Offset = APline
                Offset.Closed = Closed

            End With
        Else
            If Dis < 0 Then
                APline = New xPolyline(Me)
                APline.SetFX()
                ' Offsets the copy by the positive distance, which runs the Dis > 0 branch.
                Offset = APline.Offset(Dis * -1)
                Offset.SetFX()
                Exit Function
            Else
                If Dis = 0 Then

                    Offset = New xPolyline(Me)

                End If
            End If


        End If
        Exit Function
    End Function


End Class
