' Represents a polyline as parallel lists: vertices in _Points, and one bulge, speed and step per
' segment, where segment i (counted from 1) runs from point i-1 to point i and uses index i-1 in
' the other lists. GetSpeed, GetStep and GetImage clamp the segment number, while SetSpeed and
' SetStep first resize their list to Points.Count-1 before writing. AddLinetoNow and AddArctoNow
' grow the shape by attaching a line or arc at whichever end it touches, and they keep _Bulges
' aligned through Addpointtoend and Addapointtostart. The Closed property treats ends within
' MySet.MaxJoinClearance as closed, and its setter adds or removes the repeated closing vertex.
' The distance and nearest-point queries call BreakToArcsAndLines and then walk _SplitList.
Imports System.Math
Partial Public Class xPolyline : Inherits xShape
#Region "Field Members"
    Private _Points As New ArrayList  'xPoint array
    ''' <summary>
    ''' One entry per segment: 0 marks a straight segment and any other value marks an arc from
    ''' point i-1 to point i, turned into an xArc by SpandEptoArc.
    ''' </summary>
    Private _Bulges As New ArrayList
    Private _Speeds As New ArrayList  '设定的速度列表，正值为铣削速度，负值为放电速度
    Private _Steps As New ArrayList   '接近速度列表，0值表示不一次性加工到位
    Private _Closed As Boolean = False
    Private _Width As Double     '多线宽数，暂不支持带宽度的pline
    ''' <summary>
    ''' GetPtoMeDis and GetPtoMePer read this list only after calling BreakToArcsAndLines, and they
    ''' use only the items whose ShapeType is LINE or ARC.
    ''' </summary>
    Private _SplitList As New ArrayList 'Arc & Line array
    ''' <summary>
    ''' Holds the pieces this polyline was built from: AddLinetoNow and AddArctoNow append every
    ''' line or arc they join, and the copy constructor stores the source polyline here.
    ''' </summary>
    Private _SubPL As New ArrayList        'xPolyLine array 
    Private _MillingSet As xMillingSet = Nothing
    Private _ZeroDownSpeed As Double = 3  '指定多长移动距离才启动下刀操作的速度，而不是一上来就下速度
#End Region
#Region "Constructor Functions"
    ''' <summary>
    ''' Unlike the list constructor, this one leaves SubPl empty instead of putting the new object
    ''' in it.
    ''' </summary>
    Public Sub New()
        MyBase.New(1000000, "0", "Polyline", "")
        Points = New ArrayList
        Bulges = New ArrayList
        Closed = False
        Width = 0
        SubPl = New ArrayList
    End Sub
    ''' <summary>
    ''' The caller's lists are stored as they are, not copied. Closed is set last so that its setter
    ''' sees the final points and can append a closing vertex when Closed_ is True and the ends are
    ''' apart.
    ''' </summary>
    Public Sub New(ByVal Points_ As ArrayList, ByVal Bulges_ As ArrayList, Optional ByVal Width_ As Double = 0, Optional ByVal Closed_ As Boolean = False)
        MyBase.New(1000000, "0", "Polyline", "")
        Points = Points_
        Bulges = Bulges_
        Width = Width_
        Closed = Closed_
        SubPl = New ArrayList
        SubPl.Add(Me)
    End Sub
    Public Property Speeds() As ArrayList
        Get
            Return _Speeds
        End Get
        Set(ByVal value As ArrayList)
            _Speeds = value
        End Set
    End Property

    Public Property Steps() As ArrayList
        Get
            Return _Steps
        End Get
        Set(ByVal value As ArrayList)
            _Steps = value
        End Set
    End Property
    '加工该点到下一点的线段的时候，正值表示铣削速度，负值表示放电速度。0或者不设置，默认铣削速度
    Public Function GetSpeed(ByVal Num As Integer) As Double
        Dim Speed As Double = 0
        ' The number is clamped to 1..Count-1. For example, with 5 points Num 9 becomes 4 and
        ' reads _Speeds(3); a segment with no entry in _Speeds returns 0.
        Num = Max(1, Min(Num, _Points.Count - 1))
        If Num <= _Speeds.Count Then
            Speed = _Speeds.Item(Num - 1)
        End If
        Return Speed
    End Function
    ''' <summary>
    ''' Finds the segment that contains a path distance measured from the first point. For segments
    ''' of length 10 and 5, Dis 12 falls in [10,15] and gives GetSpeed(2). Both bounds are
    ''' inclusive, so a distance exactly at a vertex goes to the earlier segment, and a distance
    ''' past the total length returns 0.
    ''' </summary>
    Public Function GetSpeedByDis(ByVal Dis As Double) As Double
        Dim Speed As Double = 0
        Dim Pbegin As Double = 0, Pend As Double = 0, Len As Double = 0
        Dim Sp As xPoint, Ep As xPoint
        '该点到下一点为一个跟踪周期
        Pend = 0
        For i As Integer = 1 To _Points.Count - 1
            Sp = _Points.Item(i - 1) : Ep = _Points.Item(i)
            ' Needs at least Points.Count-1 bulges, since there is no padding or Try here.
            Dim bulge As Double = _Bulges.Item(i - 1)
            If bulge = 0 Then
                Len = Sp.Distance(Ep)
            Else   '有弦高，即为弧
                Dim arc As xArc = SpandEptoArc(Sp, Ep, bulge)
                Len = arc.Length
            End If
            Pend = Pbegin + Len
            If Dis >= Pbegin And Dis <= Pend Then
                Speed = Me.GetSpeed(i)
                Exit For
            End If
            Pbegin = Pend
        Next
        Return Speed
    End Function
    Public Function GetSpeedByPoint(ByRef Np As xPoint) As Double
        Dim Speed As Double = 0
        ' Scans segments from last to first, so a point within 0.25 of two segments, such as near
        ' a shared vertex, takes the later segment's speed. If no segment is that close, the
        ' result is 0.
        For i As Integer = _Points.Count - 1 To 1 Step -1
            Dim Sp As xPoint = _Points.Item(i - 1) : Dim Ep As xPoint = _Points.Item(i)
            Dim bulge As Double = _Bulges.Item(i - 1)
            Dim Len As Double = 10 ^ 200
            If bulge = 0 Then
                Dim line As New xLine(Sp, Ep)
                Len = line.GetPtoMeDis(Np)
            Else   '有弦高，即为弧
                Dim arc As xArc = SpandEptoArc(Sp, Ep, bulge)
                Len = arc.GetPtoMeDis(Np)    '应该是求受弧段内一点到弧的距离
            End If
            If Len < 0.25 Then
                Speed = Me.GetSpeed(i)
                Exit For
            End If
        Next
        Return Speed
    End Function
    '正值表示一次性铣削到位，负值表示分层加工，一次加工的深度为这个负值的绝对值式，加工到位
    Public Function GetStep(ByVal Num As Integer) As Double
        Dim zeropoint As Double = 0
        ' Uses the same clamping as GetSpeed, and a segment with no entry returns 0.
        Num = Max(1, Min(Num, _Points.Count - 1))
        If Num <= _Steps.Count Then
            zeropoint = _Steps.Item(Num - 1)
        End If
        Return zeropoint
    End Function
    ''' <summary>
    ''' Picture of the polyline with segment Num (from 1, clamped as in GetSpeed) in red, for
    ''' PolyLineLenSpeedEdit.
    ''' </summary>
    Public Function GetImage(ByVal Num As Integer) As Image
        Num = Max(1, Min(Num, _Points.Count - 1))
        ' Seg holds the same two xPoint objects and the bulge of segment Num, so it traces exactly
        ' that segment over the whole polyline.
        Dim Seg As New xPolyline(New ArrayList From {_Points(Num - 1), _Points(Num)}, New ArrayList From {_Bulges(Num - 1)})
        Return Graphic.ShapesToImage(New ArrayList From {Me, Seg})
    End Function

    Public Sub SetSpeed(ByVal Num As Integer, ByVal Speed As Double)
        ' Normalizes _Speeds to exactly Points.Count-1 entries. Missing ones are padded with 0
        ' (the default milling speed) and extras are trimmed from the end; e.g. 4 points and 1
        ' speed become 3 speeds.
        If _Speeds.Count < _Points.Count - 1 Then
            For i As Integer = _Speeds.Count To _Points.Count - 2
                _Speeds.Add(0)
            Next
        End If
        Do While _Speeds.Count > _Points.Count - 1
            _Speeds.RemoveAt(_Speeds.Count - 1)
        Loop
        ' Num is 1-based and is not clamped here, unlike GetSpeed, so a number above the segment
        ' count changes nothing.
        If Num <= _Speeds.Count Then
            Speeds.Item(Num - 1) = Speed
        End If
    End Sub

    Public Sub SetStep(ByVal Num As Integer, ByVal InStep As Double)
        ' Resizes _Steps to Points.Count-1 the same way SetSpeed resizes _Speeds, padding with 0
        ' and trimming extras.
        If _Steps.Count < _Points.Count - 1 Then
            For i As Integer = _Steps.Count To _Points.Count - 2
                _Steps.Add(0)
            Next
        End If
        Do While _Steps.Count > _Points.Count - 1
            _Steps.RemoveAt(_Steps.Count - 1)
        Loop
        If Num <= _Steps.Count Then
            Steps.Item(Num - 1) = InStep
        End If
    End Sub

    ''' <summary>
    ''' Copies the points as new xPoint objects and copies the bulge, speed and step values, so
    ''' editing the copy leaves the source alone. SubPl, however, holds the source polyline itself.
    ''' </summary>
    Public Sub New(ByVal InPolyline As xPolyline)
        MyBase.New(InPolyline)
        ShapeType = "Polyline"
        _Points = New ArrayList
        For Each p As xPoint In InPolyline.Points
            _Points.Add(New xPoint(p))
        Next
        _Bulges = New ArrayList
        For Each b As Double In InPolyline.Bulges
            _Bulges.Add(b)
        Next
        Width = InPolyline.Width
        ' The copy's _Closed starts False, so setting True here appends a closing vertex when the
        ' copied ends are more than MaxJoinClearance apart.
        Closed = InPolyline.Closed
        SubPl = New ArrayList
        SubPl.Add(InPolyline)
        _Speeds = New ArrayList()
        _Steps = New ArrayList()
        For Each b As Double In InPolyline._Speeds
            _Speeds.Add(b)
        Next
        For Each b As Double In InPolyline._Steps
            _Steps.Add(b)
        Next
        _ZeroDownSpeed = InPolyline._ZeroDownSpeed
        If InPolyline._MillingSet IsNot Nothing Then
            ' Assigned through the property so that the copied milling set's MyFather points to
            ' this copy.
            MillingSet = New xMillingSet(InPolyline._MillingSet)
        End If
    End Sub
    Public Property ZeroDownSpeed() As Double
        Get
            Return _ZeroDownSpeed
        End Get
        Set(ByVal value As Double)
            _ZeroDownSpeed = value
        End Set
    End Property
    Public Property MillingSet() As xMillingSet
        Get
            Return _MillingSet
        End Get
        Set(ByVal value As xMillingSet)
            _MillingSet = value
            ' Each assigned milling set gets this polyline as its MyFather.
            If _MillingSet IsNot Nothing Then
                _MillingSet.MyFather = Me
            End If
        End Set
    End Property

#End Region
    ''' <summary>
    ''' Returns the stored first vertex object itself, or Nothing when there are no points.
    ''' </summary>
    Public ReadOnly Property StartPoint() As xPoint
        Get
            If _Points Is Nothing = False Then
                If _Points.Count > 0 Then
                    Return _Points.Item(0)
                Else
                    Return Nothing
                End If
            Else
                Return Nothing
            End If
        End Get
    End Property
    Public ReadOnly Property EndPoint() As xPoint
        Get
            If _Points Is Nothing = False Then
                If _Points.Count > 0 Then
                    Return _Points.Item(_Points.Count - 1)
                Else
                    Return Nothing
                End If
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public Property Points() As ArrayList
        Get
            Return _Points
        End Get
        Set(ByVal value As ArrayList)
            _Points = value
        End Set
    End Property
    Public Property Bulges() As ArrayList
        Get
            Return _Bulges
        End Get
        Set(ByVal value As ArrayList)
            _Bulges = value
        End Set
    End Property
    ''' <summary>
    ''' Forces _Bulges to exactly Points.Count-1 entries. A short list is padded with 0 in place;
    ''' otherwise a new list of the first Count-1 values replaces it, so a reference obtained
    ''' earlier from Bulges no longer sees later changes.
    ''' </summary>
    Private Sub SetBulgesWS()
        Dim I As Long
        Dim B As New ArrayList
        If _Bulges.Count < _Points.Count - 1 Then
            For I = _Bulges.Count To _Points.Count - 2
                _Bulges.Add(0)
            Next
        Else
            For I = 0 To _Points.Count - 2
                B.Add(_Bulges(I))
            Next
            _Bulges = B
        End If
    End Sub
    ''' <summary>
    ''' Calls SetBulgesWS first so that index 0 exists; this needs at least two points.
    ''' </summary>
    Public ReadOnly Property StartIsArc() As Boolean
        Get
            SetBulgesWS()
            Return Not _Bulges(0) = 0
        End Get
    End Property
    Public ReadOnly Property EndIsArc() As Boolean
        Get
            SetBulgesWS()
            Return Not _Bulges(_Bulges.Count - 1) = 0
        End Get
    End Property
    ''' <summary>
    ''' The ends lying within MaxJoinClearance count as closed whatever _Closed holds, so a shape
    ''' can read as closed after being set to False.
    ''' </summary>
    Public Property Closed() As Boolean
        Get
            If Points.Count = 0 Then Return _Closed
            Dim SP As xPoint = Points(0)
            Dim EP As xPoint = Points(Points.Count - 1)
            If SP.Distance(EP) < MySet.MaxJoinClearance Then
                Return True
            Else
                Return _Closed
            End If
        End Get
        Set(ByVal value As Boolean)
            Try
                Dim I, BBC As Long, S, E As xPoint
                If _Points.Count > 0 Then
                    BBC = _Points.Count - 1
                    S = _Points(0) : E = _Points(BBC)
                    ' Removes the closing duplicate, and removes the last bulge only when there is
                    ' one bulge per segment, which keeps the two lists aligned.
                    If _Closed = True And value = False Then   '由闭合转为不闭合，把首尾重合的点删除
                        If S.Distance(E) < MySet.MaxJoinClearance Then
                            _Points.RemoveAt(BBC)
                            If _Bulges.Count = BBC Then _Bulges.RemoveAt(BBC - 1)       '在 AddLinetoNow 的地方添加了对 _Bulges 的同时维护,这里也要维护
                        End If
                    ElseIf _Closed = False And value = True Then      '由不闭合转为闭合，把首尾添加进去
                        ' Uses > while the getter uses <, so ends exactly MaxJoinClearance apart
                        ' get no extra vertex.
                        If S.Distance(E) > MySet.MaxJoinClearance Then
                            _Points.Add(New xPoint(S))
                            If _Bulges.Count < _Points.Count - 1 Then
                                For I = _Bulges.Count To _Points.Count - 2
                                    _Bulges.Add(0.0)
                                Next
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
            ' Any error in the adjustment above is swallowed, and the flag is still stored.
            _Closed = value
        End Set
    End Property
    Public Property Width() As Double
        Get
            Return _Width
        End Get
        Set(ByVal value As Double)
            ' A negative width is stored as 0.
            If value >= 0 Then
                _Width = value
            Else
                _Width = 0
            End If
        End Set
    End Property
    ''' <summary>
    ''' Returns the smallest distance from Ap to any line or arc piece. When there are no such
    ''' pieces it returns 1e200; if an error occurs before Mindis is set, it returns 0.
    ''' </summary>
    Public Function GetPtoMeDis(ByVal Ap As xPoint) As Double
        Dim Mindis As Double
        Dim TmpDis As New ArrayList
        Try
            BreakToArcsAndLines()
            If _SplitList.Count > 0 Then
                For I As Long = 0 To _SplitList.Count - 1
                    Dim TmpSh As xShape = _SplitList.Item(I)
                    If UCase(TmpSh.ShapeType) = "LINE" Then
                        Dim TmpLin As xLine = TmpSh
                        TmpDis.Add(TmpLin.GetPtoMeDis(Ap))
                    ElseIf UCase(TmpSh.ShapeType) = "ARC" Then
                        Dim TmpArc As xArc = TmpSh
                        TmpDis.Add(TmpArc.GetPtoMeDis(Ap))
                    End If

                Next
            End If
            If TmpDis.Count > 0 Then
                Mindis = TmpDis(0)
                For I As Long = 0 To TmpDis.Count - 1
                    Mindis = Min(Mindis, TmpDis(I))
                Next
            Else
                Mindis = 1 * 10 ^ 200
            End If
        Catch ex As Exception
        End Try
        Return Mindis
    End Function

    ''' <summary>
    ''' Keeps the foot point nearest Ap among all pieces, each stored as a new xPoint. It returns
    ''' (0,0) when _SplitList is empty, and (-1e200,-1e200) when there are pieces but none is a line
    ''' or an arc.
    ''' </summary>
    Public Function GetPtoMePer(ByVal Ap As xPoint) As xPoint
        Dim TmpPts As New ArrayList
        Dim Pt As New xPoint(0, 0)
        Try
            BreakToArcsAndLines()
            If _SplitList.Count > 0 Then
                For I As Long = 0 To _SplitList.Count - 1
                    Dim TmpSh As xShape = _SplitList.Item(I)
                    If UCase(TmpSh.ShapeType) = "LINE" Then
                        Dim TmpLin As xLine = TmpSh
                        TmpPts.Add(TmpLin.GetPtoMePer(Ap))
                    ElseIf UCase(TmpSh.ShapeType) = "ARC" Then
                        Dim TmpArc As xArc = TmpSh
                        TmpPts.Add(TmpArc.GetPtoMePer(Ap))
                    End If
                Next
                If TmpPts.Count > 0 Then
                    Pt = New xPoint(CType(TmpPts(0), xPoint))
                    For I As Long = 1 To TmpPts.Count - 1
                        Dim TmpP As xPoint = TmpPts(I)
                        If TmpP.Distance(Ap) < Pt.Distance(Ap) Then Pt = New xPoint(TmpP)
                    Next
                Else
                    Pt = New xPoint(-1 * 10 ^ 200, -1 * 10 ^ 200)
                End If
            End If
        Catch ex As Exception
        End Try
        Return Pt
    End Function
    Public Property SubPl() As ArrayList
        Get
            Dim I As Long
            Dim TmpSh As New xShape
            Try
                ' Reading the property stamps this polyline's Layer onto every stored piece. Each
                ' item is removed and reinserted at the same index, so the order is kept.
                If _SubPL.Count > 0 Then
                    For I = 0 To _SubPL.Count - 1
                        TmpSh = _SubPL.Item(I)
                        TmpSh.Layer = Layer
                        _SubPL.RemoveAt(I)
                        _SubPL.Insert(I, TmpSh)
                    Next
                End If
            Catch ex As Exception
            End Try
            Return _SubPL
        End Get
        Set(ByVal value As ArrayList)
            _SubPL = value
        End Set
    End Property
    ''' <summary>
    ''' Appending the point and its bulge together keeps one bulge per segment; Ab is the bulge of
    ''' the new last segment, from the old end to Ap.
    ''' </summary>
    Public Sub Addpointtoend(ByVal Ap As xPoint, Optional ByVal Ab As Double = 0)
        Try
            If Not IsDBNull(Ap) Then
                _Points.Add(Ap)
                _Bulges.Add(Ab)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Does not change any state. When not already closed, it also accepts closure where one of the
    ''' first few points meets one of the last few: first 3 against last 3 for more than 8 points, 2
    ''' against 2 for 7 or 8 points, and only first against last for 5 or 6 points. With 4 or fewer
    ''' points it returns False.
    ''' </summary>
    Public Function ReConfirmClosed() As Boolean
        Dim B As Boolean = Closed
        If B Then Return B
        Try
            If Points.Count > 8 Then
                For A As Long = 0 To 2
                    For B1 As Long = Points.Count - 1 To Points.Count - 3 Step -1
                        Dim Sp As xPoint = Points(A) : Dim Ep As xPoint = Points(B1)
                        If Sp.Distance(Ep) <= MySet.MaxJoinClearance Then Return True
                    Next
                Next
            ElseIf Points.Count > 6 Then
                For A As Long = 0 To 1
                    For B1 As Long = Points.Count - 1 To Points.Count - 2 Step -1
                        Dim Sp As xPoint = Points(A) : Dim Ep As xPoint = Points(B1)
                        If Sp.Distance(Ep) <= MySet.MaxJoinClearance Then Return True
                    Next
                Next
            ElseIf Points.Count > 4 Then
                Dim Sp As xPoint = Points(0) : Dim Ep As xPoint = Points(Points.Count - 1)
                If Sp.Distance(Ep) <= MySet.MaxJoinClearance Then Return True
            End If
        Catch ex As Exception
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Reversing, adding and reversing again inserts at index 0 in both lists, so Ab becomes the
    ''' bulge of the new first segment from Ap to the old start.
    ''' </summary>
    Public Sub Addapointtostart(ByVal Ap As xPoint, Optional ByVal Ab As Double = 0)
        Try
            _Points.Reverse()
            _Points.Add(Ap)
            _Points.Reverse()
            _Bulges.Reverse()
            _Bulges.Add(Ab)
            _Bulges.Reverse()
        Catch ex As Exception
        End Try
    End Sub
    Public Sub AddLinetoNow(ByVal Inline As xLine)
        Dim I As Long
        Try
            I = _Points.Count - 1
        Catch ex As Exception
        Finally
            ' An empty polyline takes the line's two ends and a straight bulge. Otherwise four
            ' cases are tested in order with a 0.0001 tolerance, and the first match wins; a line
            ' touching neither end is dropped.
            If _Points.Count < 1 Then
                _Points.Add(Inline.Sp)
                _Points.Add(Inline.Ep)
                _Bulges.Add(0)
                _SubPL.Add(Inline)
            ElseIf Inline.Sp.Distance(Points.Item(0)) < 0.0001 Then
                ' On the first join, a copy of the current polyline is recorded before the line,
                ' so SubPl starts with the original shape.
                If _SubPL.Count < 1 Then _SubPL.Add(New xPolyline(Me))
                Addapointtostart(Inline.Ep)
                _SubPL.Add(Inline)
            ElseIf Inline.Sp.Distance(CType(Points.Item(I), xPoint)) < 0.0001 Then
                If _SubPL.Count < 1 Then _SubPL.Add(New xPolyline(Me))
                Addpointtoend(Inline.Ep)
                _SubPL.Add(Inline)
            ElseIf Inline.Ep.Distance(CType(Points.Item(0), xPoint)) < 0.0001 Then
                If _SubPL.Count < 1 Then _SubPL.Add(New xPolyline(Me))
                Addapointtostart(Inline.Sp)
                _SubPL.Add(Inline)
            ElseIf Inline.Ep.Distance(CType(Points.Item(I), xPoint)) < 0.0001 Then
                If _SubPL.Count < 1 Then _SubPL.Add(New xPolyline(Me))
                Addpointtoend(Inline.Sp)
                _SubPL.Add(Inline)
            End If
        End Try

    End Sub
    Public Sub AddArctoNow(ByVal Inarc As xArc)
        Dim I As Long
        Dim Ps As New xPoint(0, 0)
        Dim Pe As New xPoint(0, 0)
        Dim AB As Double
        Ps = Inarc.GetStartPoint()
        Pe = Inarc.GetEndPoint()
        AB = Inarc.GetBulge
        Try
            I = _Points.Count - 1
        Catch ex As Exception
        Finally
            ' Arcs join with a 0.001 tolerance, ten times the line tolerance.
            If I < 0 Then
                _Points.Add(Ps)
                _Points.Add(Pe)
                _Bulges.Add(AB)
                _SubPL.Add(Inarc)
            ElseIf Ps.Distance(CType(Points.Item(0), xPoint)) < 0.001 Then
                If _SubPL.Count < 1 Then _SubPL.Add(New xPolyline(Me))
                ' Prepending Pe makes the new segment run from Pe to Ps, which is against the
                ' arc's own direction, so the bulge is negated. The same applies when Ps is
                ' appended.
                Addapointtostart(Pe, AB * -1) '起始点距离最近的，避免在连线合适添加最近末端点哦闭合的判断
                _SubPL.Add(Inarc)
            ElseIf Ps.Distance(CType(Points.Item(I), xPoint)) < 0.001 Then
                If _SubPL.Count < 1 Then _SubPL.Add(New xPolyline(Me))
                Addpointtoend(Pe, AB)
                _SubPL.Add(Inarc)
            ElseIf Pe.Distance(CType(Points.Item(0), xPoint)) < 0.001 Then
                If _SubPL.Count < 1 Then _SubPL.Add(New xPolyline(Me))
                ' Here the new segment runs from Ps to Pe in the arc's own direction, so the bulge
                ' keeps its sign, as it does when Pe is appended.
                Addapointtostart(Ps, AB)
                _SubPL.Add(Inarc)
            ElseIf Pe.Distance(CType(Points.Item(I), xPoint)) < 0.001 Then
                If _SubPL.Count < 1 Then _SubPL.Add(New xPolyline(Me))
                Addpointtoend(Ps, AB * -1)
                _SubPL.Add(Inarc)
            End If
        End Try

    End Sub
End Class
