' Holds the drawing, editing and geometry routines of a polyline kept as two parallel lists:
' _Points and _Bulges, where bulge i describes the segment from point i to point i+1, and zero
' means a straight segment. DrawMe and GrReadMe render into the MicroDraw ActiveX control, Part
' turns the shape into and back from comma-separated text records, and Move, Rotation and SetMir
' transform it. BreakToArcsAndLines fills the shared _SplitList with xLine and xArc pieces, and
' Insetbyline and InsetByPolyline read that list right after calling it. GetSplitPoints and
' GetMidPsAndVectors sample the geometry for other callers, and the layer names that SetLoopOrKerf
' writes are the ones GetSplitPoints tests.
Imports AxMICRODRAWOCXLib
Imports MICRODRAWOCXLib

Partial Public Class xPolyline
    Inherits xShape

    Public Function DrawMe(ByRef DrawBox As AxMicroDrawOcx) As Long
        Dim L As Long
        Dim vMaxIndex As Long
        Dim PtNo As Long
        Dim HavePtList As Boolean = False

        Try
            DrawBox.SetActive()

            DrawBox.SetCurrentLayer(Layer)

            PtNo = DrawBox.CreatePtListEx
            HavePtList = True

            vMaxIndex = _Points.Count

            ' Pads _Bulges with zeros until it has an entry for every point, so the lookup by
            ' point index below cannot run past the end.
            For L = _Bulges.Count To _Points.Count - 1
                _Bulges.Add(0.0)
            Next

            For L = 0 To vMaxIndex - 1
                DrawBox.AddPtToPtlist(PtNo, CType(_Points.Item(L), xPoint).X, CType(_Points.Item(L), xPoint).Y, _Bulges.Item(L), 0)
            Next L

            For L = _Bulges.Count - 1 To _Points.Count - 1
                _Bulges.RemoveAt(L)
            Next L

            ' The last argument is the closed flag for the control, 1 for a closed loop and 0 for
            ' an open one.
            If _Closed = True Then
                ID = DrawBox.CreatePolylineByPtlist(PtNo, 0, _Width, 1)
            Else
                ID = DrawBox.CreatePolylineByPtlist(PtNo, 0, _Width, 0)
            End If

            DrawBox.SetObjectColor(ID, General.LayerNameToColor(Layer, DrawBox))

        Catch ex As Exception

        Finally
            If HavePtList Then DrawBox.DeletePtList(PtNo)

            ' The control's current layer is reset to "ZSQ" in every case, so the layer set at the
            ' start never carries over to later drawing.
            DrawBox.SetCurrentLayer("ZSQ")
        End Try
        ' Errors above are swallowed, and ID then keeps whatever value it held before. The point
        ' list is deleted and the layer switched back either way.
        Return ID

    End Function

    Public Sub SetLoopOrKerf(ByVal Img As Image)
        Dim plset As PolyLineSetting
        ' The dialog needs a preview image, so a blank 100 by 100 bitmap is used when none is
        ' given.
        If Img Is Nothing Then
            Img = New Bitmap(100, 100)
        End If

        plset = New PolyLineSetting
        plset.Img = Img
        plset.ShowDialog()
        If plset.DialogResult = Windows.Forms.DialogResult.OK Then
            If plset.SetClosed.Checked = True Then
                Closed = True
            Else

                If plset.SetMarker.Checked = True Then

                    ' Layer names are stored in upper case because GetSplitPoints compares against
                    ' "MARKER" and "KERFLEFT" and the like in upper case.
                    Layer = UCase("Marker")


                ElseIf plset.SetKerf.Checked = True Then
                    If plset.Reverse.Checked = True Then SetFX()


                    If plset.KerfLeft.Checked = True Then

                        Layer = UCase("KerfLeft")

                    ElseIf plset.KerfRight.Checked = True Then

                        Layer = UCase("KerfRight")

                    Else
                        Layer = UCase("KerfOff")

                    End If

                End If

            End If

        Else
            ' Cancelling the dialog still marks the polyline closed.
            Closed = True

        End If


        plset.Dispose()
    End Sub
    ''' <summary>
    ''' Returns two points per segment, its visual midpoint and a point 100 units further along the
    ''' chord direction, so each pair gives a position and a heading. _Bulges must have at least one
    ''' entry per segment.
    ''' </summary>
    Public Function GetMidPsAndVectors() As ArrayList
        Dim L As Long
        Dim B As Double
        Dim MP As xPoint
        Dim SP As xPoint
        Dim EP As xPoint

        Dim AL As New ArrayList


        For L = 0 To _Points.Count - 2
            SP = _Points.Item(L)
            EP = _Points.Item(L + 1)

            MP = SP.Polar(SP.GetAngle(EP), SP.Distance(EP) / 2)

            B = _Bulges(L)
            If B <> 0 Then
                ' For an arc segment, the chord midpoint is pushed sideways by chord length times
                ' bulge over two, which is the arc's sagitta, so MP lands on the arc itself. For
                ' example, a 10-unit chord with bulge 1 moves the point 5 units off the chord.
                MP = MP.Polar(SP.GetAngle(EP) - (Math.PI / 2), SP.Distance(EP) * B / 2)

            End If

            AL.Add(MP)
            AL.Add(MP.Polar(SP.GetAngle(EP), 100))


        Next L
        Return AL
    End Function
    Public Sub GrReadMe(ByRef DrawBox As AxMicroDrawOcx)
        Dim L As Integer = 1

        ' Draws through the points GetMZX(0.5) returns rather than through the raw vertices. Only
        ' LEADIN and LEADOUT layers change the active colour; other layers draw in whatever colour
        ' is active already.
        Dim PL As ArrayList = Me.GetMZX(0.5)
        If PL.Count > 1 Then

            For n As Long = 0 To PL.Count - 2
                Dim SP As xPoint = PL(n)
                Dim EP As xPoint = PL(n + 1)
                If Layer = "LEADIN" Then
                    DrawBox.SetDefaultLong(DEFAULT_LONG_OPTION.DL_ACTIVE_COLOR, Color.Magenta.ToArgb)
                ElseIf Layer = "LEADOUT" Then
                    DrawBox.SetDefaultLong(DEFAULT_LONG_OPTION.DL_ACTIVE_COLOR, Color.YellowGreen.ToArgb)
                End If
                DrawBox.DrawLine(SP.X, SP.Y, EP.X, EP.Y)
            Next

        End If
    End Sub
    ''' <summary>
    ''' Builds two short "HighLight" barbs at each segment's midpoint, rotated by plus and minus the
    ''' fixed angle from the segment's heading, and returns them as polylines. Any error ends the
    ''' loop quietly and returns the barbs built so far.
    ''' </summary>
    Public Function GetArrorhead() As ArrayList
        Dim SP As xPoint
        Dim EP As xPoint
        Dim AL As New ArrayList
        Dim L As xLine

        Dim AL1 As New ArrayList

        Dim MP As New xPoint(0, 0)
        Dim Minp As New xPoint(0, 0)
        Try
            GetMaxpAndMinp(MP, Minp)


            Dim LH As Double = Math.Abs(MP.Y - Minp.Y)
            Dim LW As Double = Math.Abs(MP.X - Minp.X)
            ' The barb length grows with the shape. For a 200 by 50 extent it is 200 / 20 = 10,
            ' unless General.MySet.ArrowHeadSize is larger.
            Dim W As Double = Math.Max(Math.Max(LH, LW) / 20, General.MySet.ArrowHeadSize)


            AL1 = GetMidPsAndVectors()

            ' AL1 holds point pairs from GetMidPsAndVectors, so it steps by two.
            For n As Integer = 0 To AL1.Count - 2 Step 2
                SP = AL1(n)
                EP = AL1(n + 1)

                L = New xLine(0, 0, 0, 0)
                L.Sp = SP
                L.Ep = SP.Polar(SP.GetAngle(EP) + 2.670353755551324, W)
                L.Layer = "HighLight"
                AL.Add(L.ToPolyline)


                L = New xLine(0, 0, 0, 0)
                L.Sp = SP
                L.Ep = SP.Polar(SP.GetAngle(EP) - 2.670353755551324, W)
                L.Layer = "HighLight"
                AL.Add(L.ToPolyline)

            Next
        Catch ex As Exception

        End Try
        Return AL
    End Function
    Public Sub DrawArrorhead(ByRef DrawBox As AxMicroDrawOcx)
    End Sub

    Public Property Part() As ArrayList
        Set(ByVal value As ArrayList)
            Dim s As String

            ' Expects element 0 to be the layer name and each later element to be
            ' "x1,y1,x2,y2,bulge". A list of one or no elements leaves the polyline unchanged.
            If value.Count > 1 Then
                Layer = value(0)
                _Points = New ArrayList
                _Bulges = New ArrayList

                For i As Long = 1 To value.Count - 1
                    s = value(i)
                    Dim sp As String() = Split(s, ",")

                    ' Records without exactly five fields are skipped, and Val turns non-numeric
                    ' fields into 0.
                    If sp.Count = 5 Then
                        Dim p1 As New xPoint(Val(sp(0)), Val(sp(1)))
                        Dim p2 As New xPoint(Val(sp(2)), Val(sp(3)))
                        Dim b As Double = Val(sp(4))

                        ' Only the first record adds its start point. Later records add just their
                        ' end point, because it is assumed to continue from the previous one.
                        If i = 1 Then _Points.Add(p1)
                        _Points.Add(p2)
                        _Bulges.Add(b)

                    End If
                Next


            End If

        End Set
        Get
            Dim SL As New ArrayList
            Dim P1 As xPoint
            Dim P2 As xPoint
            Dim B As Double

            ' Writes one record per segment, the reverse of the setter. For example, points (0,0),
            ' (10,0), (5,5) with bulges 0 and 0.5 give "0,0,10,0,0" and "10,0,5,5,0.5". An empty
            ' polyline gives an empty list with no layer entry.
            If _Points.Count > 0 Then
                SL.Add(UCase(Layer))

                For i As Long = 0 To _Points.Count - 2
                    P1 = _Points(i)
                    P2 = _Points(i + 1)

                    B = _Bulges(i)
                    SL.Add(P1.X.ToString + "," + P1.Y.ToString + "," + P2.X.ToString + "," + P2.Y.ToString + "," + B.ToString)

                Next

            End If

            Return SL
        End Get
    End Property

    Public Sub Move(ByRef Spoint As xPoint, ByRef Epoint As xPoint)
        Dim P1 As xPoint
        Dim AL As New ArrayList

        ' Each point is moved and stored in a fresh list, which then replaces _Points. Bulges stay
        ' as they are, because a translation keeps arc shape and direction.
        If _Points.Count > 0 Then
            For n As Long = 0 To _Points.Count - 1
                P1 = _Points(n)
                P1.Move(Spoint, Epoint)
                AL.Add(P1)
            Next
            _Points = AL
        End If
    End Sub

    ''' <summary>
    ''' Returns a copy built from Me with rotated points and leaves this polyline's points in their
    ''' list. Bulges need no change, since rotation keeps the turning direction of each arc.
    ''' </summary>
    Public Function Rotation(ByRef Bp As xPoint, ByVal Ang As Double) As xPolyline
        Dim P1 As xPoint
        Dim PL As New xPolyline(Me)
        Dim AL As New ArrayList

        If _Points.Count > 0 Then
            For n As Long = 0 To _Points.Count - 1
                P1 = _Points(n)
                AL.Add(P1.Rotation(Bp, Ang))
            Next
            PL.Points = AL
        End If
        Return PL
    End Function

    Public Function SetMir(ByRef Bp As xPoint) As xPolyline
        Dim L As Long
        Dim BL As ArrayList
        Dim P1 As xPoint
        Dim PL As New xPolyline(Me)
        Dim AL As New ArrayList
        BL = New ArrayList

        If _Points.Count > 0 Then
            For L = 0 To _Points.Count - 1
                ' Each point is copied before it is mirrored, so the original's points are not
                ' changed through SetMir.
                P1 = New xPoint(CType(_Points(L), xPoint))
                P1.SetMir(Bp)
                AL.Add(P1)
            Next
        End If
        PL.Points = AL

        If _Bulges.Count > 0 Then
            For L = 0 To _Bulges.Count - 1
                ' A reflection reverses the turning direction of every arc, so each bulge flips
                ' sign: 0.5 becomes -0.5.
                BL.Add(_Bulges(L) * -1)
            Next
        End If
        PL.Bulges = BL

        Return PL
    End Function

    ''' <summary>
    ''' Computes the bounding box from the points GetMZX(0.5) returns rather than from the vertices
    ''' alone. Fewer than two such points give (0,0) for both corners, and an exception leaves the
    ''' arguments as far as they had got.
    ''' </summary>
    Public Sub GetMaxpAndMinp(ByRef Maxp As xPoint, ByRef Minp As xPoint)
        Try

            Dim PL As ArrayList = Me.GetMZX(0.5)

            If PL.Count > 1 Then
                Dim P1 As xPoint = PL(0)
                Maxp = New xPoint(P1)
                Minp = New xPoint(Maxp)

                For n As Long = 1 To PL.Count - 1
                    P1 = PL(n)
                    Maxp.X = Math.Max(Maxp.X, P1.X)
                    Maxp.Y = Math.Max(Maxp.Y, P1.Y)
                    Minp.X = Math.Min(Minp.X, P1.X)
                    Minp.Y = Math.Min(Minp.Y, P1.Y)

                Next

            Else
                Maxp = New xPoint(0, 0)
                Minp = New xPoint(Maxp)

            End If


        Catch ex As Exception

        End Try


    End Sub
    Public Function BreakToArcsAndLines() As ArrayList
        _SplitList = New ArrayList


        ' A polyline with fewer than two points yields an empty split list.
        If _Points.Count > 1 Then


            ' Pads _Bulges to one entry per segment. Only consecutive point pairs become pieces,
            ' so no segment joins the last point back to the first.
            If _Bulges.Count < _Points.Count - 1 Then
                For n As Long = _Bulges.Count To _Points.Count - 2
                    _Bulges.Add(0.0)
                Next

            End If


            For i As Long = 0 To _Points.Count - 2

                Dim sp As New xPoint(CType(_Points(i), xPoint))
                Dim ep As New xPoint(CType(_Points(i + 1), xPoint))
                Dim B As Double = _Bulges(i)

                ' Zero-length segments produce no piece. Each piece takes this polyline's layer.
                If sp.Distance(ep) > 0 Then
                    If B = 0 Then

                        Dim L As New xLine(sp, ep)
                        L.Layer = Layer
                        _SplitList.Add(L)
                    Else


                        Dim A As xArc = SpandEptoArc(sp, ep, B)
                        A.Layer = Layer
                        _SplitList.Add(A)
                    End If

                End If
            Next
        End If

        Return _SplitList
    End Function
    Public Function Insetbyline(ByVal Sp As xPoint, ByVal Ep As xPoint) As ArrayList
        Dim Mp As New xPoint(0, 0)
        Dim MinP As New xPoint(0, 0)
        Dim EMp As New xPoint(0, 0)
        Dim EMinP As New xPoint(0, 0)
        Dim IP As xPoint
        Dim L1 As xLine
        Dim A1 As xArc
        Dim AL As New ArrayList
        Dim AL1 As New ArrayList
        ' Despite the names, Mp gets the lower-left corner of the line's box and MinP the
        ' upper-right corner.
        Mp.X = Math.Min(Sp.X, Ep.X)
        Mp.Y = Math.Min(Sp.Y, Ep.Y)
        MinP.X = Math.Max(Sp.X, Ep.X)
        MinP.Y = Math.Max(Sp.Y, Ep.Y)

        Me.GetMaxpAndMinp(EMp, EMinP)

        ' This is a box-overlap test: the polyline's maximum must reach the line's minimum and its
        ' minimum must not pass the line's maximum. If the boxes miss each other, the result is an
        ' empty list.
        If EMp.X >= Mp.X And EMp.Y >= Mp.Y And EMinP.X <= MinP.X And EMinP.Y <= MinP.Y Then

            BreakToArcsAndLines()

            Dim L As New xLine(Sp, Ep)

            If _SplitList.Count > 0 Then


                For n As Long = 0 To _SplitList.Count - 1
                    Dim SH As xShape = _SplitList(n)

                    If UCase(SH.ShapeType) = UCase("Line") Then
                        L1 = SH
                        L1.GetMaxpAndMinp(EMp, EMinP)
                        ' The same overlap test is repeated for each piece's own box, so
                        ' intersections are only computed for pieces near the line.
                        If EMp.X >= Mp.X And EMp.Y >= Mp.Y And EMinP.X <= MinP.X And EMinP.Y <= MinP.Y Then

                            IP = Graphic.Inters(Sp, Ep, L1.Sp, L1.Ep, True)

                            If IP IsNot Nothing Then
                                AL1.Add(IP)
                            End If
                        End If

                    Else
                        A1 = SH
                        A1.GetMaxpAndMinp(EMp, EMinP)
                        If EMp.X >= Mp.X And EMp.Y >= Mp.Y And EMinP.X <= MinP.X And EMinP.Y <= MinP.Y Then
                            AL = A1.IntersAline(L)
                            If AL.Count > 0 Then AL1.AddRange(AL)

                        End If
                    End If

                Next


            End If


        End If





        Return AL1
    End Function
    Public Function InsetByPolyline(ByRef InPl As xPolyline) As ArrayList
        Dim Mp As New xPoint(0, 0)
        Dim MinP As New xPoint(0, 0)
        Dim EMp As New xPoint(0, 0)
        Dim EMinP As New xPoint(0, 0)
        Dim IP As xPoint
        Dim L1 As xLine
        Dim L2 As xLine
        Dim A1 As xArc
        Dim A2 As xArc
        Dim Al As ArrayList
        Dim AlIps As New ArrayList


        ' Mp and MinP receive this polyline's maximum and minimum corners, and EMp and EMinP
        ' receive those of InPl. The condition below is true only when the two boxes overlap.
        Me.GetMaxpAndMinp(Mp, MinP)
        InPl.GetMaxpAndMinp(EMp, EMinP)

        If EMp.X >= MinP.X And EMp.Y >= MinP.Y And Mp.X >= EMinP.X And Mp.Y >= EMinP.Y Then

            BreakToArcsAndLines()
            ' This also rebuilds InPl's _SplitList and may pad InPl's bulges, so InPl is changed
            ' by the call.
            InPl.BreakToArcsAndLines()

            If _SplitList.Count > 0 And InPl._SplitList.Count > 0 Then

                ' Every piece is tested against every piece of the other polyline, dispatching on
                ' the line and arc pair, and all intersection points are gathered into one list.
                For Each SH As xShape In _SplitList
                    For Each SH1 As xShape In InPl._SplitList
                        If SH.ShapeType = "Line" Then
                            L1 = SH

                            If SH1.ShapeType = "Line" Then
                                L2 = SH1

                                IP = L1.GetIntersPoint(L2, True)

                                If IP IsNot Nothing Then
                                    AlIps.Add(IP)
                                End If
                            Else
                                A2 = SH1
                                Al = A2.IntersAline(L1)
                                If Al.Count > 0 Then AlIps.AddRange(Al)
                            End If
                        Else
                            A1 = SH

                            If SH1.ShapeType = "Line" Then
                                L2 = SH1

                                Al = A1.IntersAline(L2)
                                If Al.Count > 0 Then AlIps.AddRange(Al)

                            Else
                                A2 = SH1
                                Al = A1.IntersAarc(A2)

                                If Al.Count > 0 Then AlIps.AddRange(Al)
                            End If

                        End If
                    Next

                Next
            End If

        End If

        Return AlIps
    End Function

    ''' <summary>
    ''' Returns the points flattened as x0, y0, x1, y1, and so on, so three points give six values.
    ''' An empty polyline returns {0, 0}.
    ''' </summary>
    Public Function PointsToArray() As Double()
        Dim L As Long
        Dim dd(1) As Double
        Dim P1 As xPoint
        dd(0) = 0
        dd(1) = 0
        PointsToArray = dd
        If _Points.Count > 0 Then
            ReDim dd((_Points.Count - 1) * 2 + 1)
            For n As Long = 0 To _Points.Count - 1
                P1 = _Points(n)
                dd(n * 2) = P1.X
                dd(n * 2 + 1) = P1.Y
            Next
            PointsToArray = dd
        End If

    End Function
    ''' <summary>
    ''' Samples each segment at about StepLen spacing and puts a layer code in front of the points
    ''' at index 0, so callers must skip that element. _Bulges needs one entry per segment. Each
    ''' segment starts with its own SP, so shared vertices appear twice.
    ''' </summary>
    Public Function GetSplitPoints(Optional StepLen As Double = 0.5) As ArrayList
        Dim AL As New ArrayList


        Dim SP As xPoint
        Dim EP As xPoint
        Dim MP As xPoint
        Dim B As Double
        Dim dAng As Double
        Dim Ang As Double
        Dim Len As Double
        Dim Cnt As Integer
        Dim dLen As Double

        If _Points.Count > 1 Then
            For n As Long = 0 To _Points.Count - 2
                SP = _Points.Item(n)
                EP = _Points.Item(n + 1)
                B = _Bulges(n)
                Ang = SP.GetAngle(EP)

                If B = 0 Then
                    Len = SP.Distance(EP)
                    dLen = StepLen
                    ' Cnt is rounded to an Integer and clamped between 1 and 250. For example, Len
                    ' 10 with step 0.5 gives 20 steps of 0.5, Len 0.2 gives 1 step, and Len 200
                    ' gives 250 steps of 0.8.
                    Cnt = (Len / dLen)
                    Cnt = Math.Min(Math.Max(1, Cnt), 250)
                    dLen = Len / Cnt
                    AL.Add(SP)
                    For i As Long = 1 To Cnt
                        MP = SP.Polar(Ang, dLen * i)
                        AL.Add(MP)

                    Next
                Else
                    Dim A As xArc = SpandEptoArc(SP, EP, B)
                    Ang = A.GetAllAngle
                    ' The arc length is sweep times radius, and at least 2 steps are used so even
                    ' a tiny arc keeps a point between its ends.
                    Len = Ang * A.R
                    dLen = StepLen
                    Cnt = (Len / dLen)
                    Cnt = Math.Min(Math.Max(2, Cnt), 250)
                    dAng = Ang / Cnt


                    AL.Add(SP)
                    ' Positive bulges step forward from Sang and negative bulges step backward
                    ' from Eang, so the points always follow the arc around its centre.
                    If B > 0 Then
                        For i As Long = 1 To Cnt
                            MP = A.Cp.Polar(A.Sang + (dAng * i), A.R)
                            AL.Add(MP)
                        Next
                    Else

                        For i As Long = 1 To Cnt
                            MP = A.Cp.Polar(A.Eang - (dAng * i), A.R)
                            AL.Add(MP)
                        Next

                    End If
                End If
            Next n

        End If

        ' The code is 5 for kerf layers, 4 for MARKER and 2 for all others, and it is inserted
        ' even when no points were produced.
        If Layer = "KERFLEFT" Or Layer = "KERFRIGHT" Or Layer = "KERFOFF" Then
            AL.Insert(0, 5)
        ElseIf Layer = "MARKER" Then
            AL.Insert(0, 4)
        Else
            AL.Insert(0, 2)
        End If


        Return AL


    End Function

End Class
