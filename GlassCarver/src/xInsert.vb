''' <summary>
''' Places a part's geometry at a base point, with an angle and a mirror flag, and derives
''' world-space geometry from it for layout and machining. SetShapes rebuilds _Shapes from copies of
''' the current part's polylines and points by mirroring, rotating and moving them. The other
''' methods either call SetShapes first or read whatever _Shapes it last left, so GetDrillingPoints,
''' GetScrewPoints, GetMarkingPolyline, GetCuttingPolyline and GetCuttingSX need SetShapes to have
''' run after the last change to the part or placement. GetMaxpAndMinp turns the cutting-layer
''' polylines into a bounding box. The four directional distance functions combine two inserts'
''' boxes with sampled rays to measure clearance between them. Setting Block picks the matching
''' entry from Parts, so Parts must be filled before Block is assigned.
''' </summary>
Public Class xInsert
    Inherits xShape
    ''' <summary>
    ''' Name of the block; the Block setter also uses it to pick the matching part out of Parts.
    ''' </summary>
    Private _Block As String = "Block1"
    ''' <summary>
    ''' Part geometry in block coordinates; it is assigned only through the Part setter or the copy
    ''' constructor, and both pass it through the xPart constructor instead of keeping the caller's
    ''' object.
    ''' </summary>
    Private _Part As xPart
    ''' <summary>
    ''' Where the block origin lands; SetShapes and BlockPointTransferToInsert move from (0,0) to
    ''' this point as their last step.
    ''' </summary>
    Private _BasePoint As xPoint
    ''' <summary>
    ''' Only the value -1 changes SetShapes output, as a mirror about the origin; the transfer
    ''' functions multiply X coordinates by it directly.
    ''' </summary>
    Private _Xscale As Double
    ''' <summary>
    ''' Used by the coordinate transfer functions and DrawMe but not by SetShapes, so a Y scale
    ''' other than 1 does not alter _Shapes or the boxes built from it.
    ''' </summary>
    Private _Yscale As Double
    ''' <summary>
    ''' Stored, copied and exposed, but read by none of the geometry, comparison or drawing methods
    ''' here.
    ''' </summary>
    Private _Zscale As Double
    ''' <summary>
    ''' Rotation about the block origin, applied after any mirror and before the move to the base
    ''' point; 0 skips the rotation call entirely.
    ''' </summary>
    Private _Ang As Double
    ''' <summary>
    ''' World-space copies built by SetShapes; each rebuild assigns a new list, so a reference taken
    ''' before the next SetShapes keeps the older list.
    ''' </summary>
    Public _Shapes As ArrayList = New ArrayList
    ''' <summary>
    ''' Candidate parts searched by name whenever Block is assigned; the copy constructor does not
    ''' carry them over.
    ''' </summary>
    Public Parts As ArrayList = New ArrayList

    ''' <summary>
    ''' Builds a placement from scalar values; the base point defaults to the origin, all scales to
    ''' 1 and the angle to 0.
    ''' </summary>
    Sub New(Optional ByVal Block_ As String = "Block1", Optional ByVal Bp_X As Double = 0, Optional ByVal Bp_Y As Double = 0, Optional ByVal Xs_ As Double = 1, Optional ByVal Ys_ As Double = 1, Optional ByVal Zs_ As Double = 1, Optional ByVal Ang_ As Double = 0)
        MyBase.New(1000000, "0", "Insert", "")
        ' If any step throws, the catch below discards the error and the fields after the failing
        ' one keep their defaults.
        Try
            ' Parts was just created empty by the field initializers, so this goes through the
            ' setter but only records the name; _Part stays Nothing until Part is set or Block is
            ' reassigned after Parts is filled.
            Block = Block_
            _BasePoint = New xPoint(Bp_X, Bp_Y)
            _Xscale = Xs_
            _Yscale = Ys_
            _Zscale = Zs_
            _Ang = Ang_

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies the placement and builds a new xPart from the source's part; Parts and _Shapes start
    ''' as new empty lists rather than shared ones, so SetShapes must run before geometry is read
    ''' from the copy.
    ''' </summary>
    Sub New(ByVal Ninsert As xInsert)
        MyBase.New(1000000, "0", "Insert", "")
        Try
            ' Writes the field directly, which skips the Block setter and its lookup in Parts.
            _Block = Ninsert.Block
            _Part = New xPart(Ninsert.Part)
            _BasePoint = New xPoint(Ninsert.Bp)
            _Xscale = Ninsert.Xscale
            _Yscale = Ninsert.Yscale
            _Zscale = Ninsert.Zscale
            _Ang = Ninsert.Ang
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The setter stores a new xPart built from the value, so later changes to the caller's object
    ''' are not seen here; SetShapes must run again for _Shapes to reflect the new part.
    ''' </summary>
    Property Part() As xPart
        Get
            Return _Part
        End Get
        Set(ByVal value As xPart)
            _Part = New xPart(value)
        End Set
    End Property

    ''' <summary>
    ''' The setter assigns Part for every entry in Parts whose Name equals the value exactly, so
    ''' with duplicate names the last match wins; with no match the name still changes while _Part
    ''' keeps its previous part.
    ''' </summary>
    Property Block() As String 'PROPERTY1
        Get
            Return _Block
        End Get
        Set(ByVal value As String)
            If Parts.Count > 0 Then
                Dim i As Long
                Dim tPart As xPart
                For i = 0 To Parts.Count - 1
                    tPart = Parts.Item(i)
                    If tPart.Name = value Then
                        Part = tPart
                    End If
                Next

            End If
            _Block = value
        End Set
    End Property

    ''' <summary>
    ''' The setter keeps the given object itself, so moving that object later moves this insert the
    ''' next time SetShapes runs.
    ''' </summary>
    Property Bp() As xPoint    'PROPERTY2

        Get
            Return _BasePoint
        End Get
        Set(ByVal value As xPoint)
            _BasePoint = value
        End Set
    End Property

    Property Xscale() As Double   'PROPERTY3

        Get
            Return _Xscale
        End Get
        Set(ByVal value As Double)
            _Xscale = value
        End Set
    End Property

    Property Yscale() As Double     'PROPERTY4

        Get
            Return _Yscale
        End Get
        Set(ByVal value As Double)
            _Yscale = value
        End Set
    End Property

    Property Zscale() As Double    'PROPERTY5

        Get
            Return _Zscale
        End Get
        Set(ByVal value As Double)
            _Zscale = value
        End Set
    End Property

    Property Ang() As Double

        Get
            Return _Ang
        End Get
        Set(ByVal value As Double)
            _Ang = value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds _Shapes from the current part. Each polyline and point is copied, mirrored about
    ''' (0,0) when Xscale is -1, rotated about (0,0) by Ang when it is non-zero, then moved from
    ''' (0,0) to the base point; with Ang 0 and Xscale 1, block point (10,5) and base point
    ''' (100,200) give (110,205). Shapes of any other type are left out, and _Shapes ends empty when
    ''' _Part is Nothing.
    ''' </summary>
    Sub SetShapes()
        Dim i As Long
        Dim tlist As ArrayList = New ArrayList
        ' A fresh list rather than Clear, so callers that still hold the previous list are not
        ' affected.
        _Shapes = New ArrayList
        If Not _Part Is Nothing Then
            tlist = _Part.Shapes1
            If tlist.Count > 0 Then
                Dim tshape As xShape
                Dim tpoly As xPolyline
                Dim tpoint As xPoint
                For i = 0 To tlist.Count - 1
                    tshape = tlist.Item(i)
                    ' Type names compare case-insensitively on both sides.
                    If UCase(tshape.ShapeType) = UCase("Polyline") Then
                        tpoly = tlist.Item(i)
                        ' Working on a copy keeps the part's own geometry in block coordinates for
                        ' later rebuilds.
                        tpoly = New xPolyline(tpoly)
                        If Xscale = -1 Then
                            tpoly = tpoly.SetMir(New xPoint(0, 0))
                        End If
                        If Not Ang = 0 Then
                            tpoly = tpoly.Rotation(New xPoint(0, 0), Ang)
                        End If
                        ' The move comes last, so the mirror and the rotation both act about the
                        ' block origin, not the base point.
                        tpoly.Move(New xPoint(0, 0), _BasePoint)
                        _Shapes.Add(tpoly)
                    ElseIf UCase(tshape.ShapeType) = UCase("Point") Then
                        tpoint = tlist.Item(i)
                        tpoint = New xPoint(tpoint)
                        If Xscale = -1 Then
                            tpoint.SetMir(New xPoint(0, 0))
                        End If
                        If Not Ang = 0 Then
                            tpoint = tpoint.Rotation(New xPoint(0, 0), Ang)
                        End If
                        tpoint.Move(New xPoint(0, 0), _BasePoint)
                        _Shapes.Add(tpoint)
                    End If

                Next
            End If

        End If
    End Sub

    ''' <summary>
    ''' Computes this insert's world bounding box from the polylines on the OUTSIDE, INSIDE and
    ''' three KERF layers, after rebuilding _Shapes; layer names compare case-insensitively. Marker
    ''' polylines, points and all other layers do not widen the box. Maxp and Minp are replaced with
    ''' new points, but if _Shapes is empty they are left as the caller passed them.
    ''' </summary>
    Sub GetMaxpAndMinp(ByRef Maxp As xPoint, ByRef Minp As xPoint)
        Dim i As Long
        Dim Tlist As ArrayList = New ArrayList
        Dim Tlist1 As ArrayList = New ArrayList
        Dim Tlist2 As ArrayList = New ArrayList
        Dim TLIST3 As ArrayList = New ArrayList
        Dim Tlist4 As ArrayList = New ArrayList
        Dim Maxp1 As New xPoint(0, 0)
        Dim Minp1 As New xPoint(0, 0)
        SetShapes()
        If _Shapes.Count > 0 Then

            For i = 0 To _Shapes.Count - 1


                If UCase(CType(_Shapes.Item(i), xShape).ShapeType) = "TEXT" Then
                    Dim Tttext As xText = _Shapes.Item(i)

                    Tlist4.Add(Tttext)
                ElseIf UCase(CType(_Shapes.Item(i), xShape).ShapeType) = "POLYLINE" Then
                    Dim TPPolyline As xPolyline = _Shapes.Item(i)
                    ' KERFOFF, KERFLEFT and KERFRIGHT all go into the same list because they count
                    ' alike for the box.
                    Dim Mname As String
                    Mname = UCase(TPPolyline.Layer)
                    If Mname = "OUTSIDE" Then
                        Tlist.Add(TPPolyline)
                    ElseIf Mname = "INSIDE" Then
                        Tlist1.Add(TPPolyline)

                    ElseIf Mname = "KERFOFF" Then
                        Tlist2.Add(TPPolyline)
                    ElseIf Mname = "KERFLEFT" Then
                        Tlist2.Add(TPPolyline)
                    ElseIf Mname = "KERFRIGHT" Then
                        Tlist2.Add(TPPolyline)

                    ElseIf Mname = "MARKER" Then
                        TLIST3.Add(TPPolyline)

                    End If

                End If


            Next
            ' Sentinels beyond any real coordinate, so the first accepted polyline replaces them;
            ' the test at the end uses the max sentinel to detect that none was accepted.
            Maxp = New xPoint(-9.0E+200, -9.0E+200)
            Minp = New xPoint(9.0E+200, 9.0E+200)
            If Tlist.Count > 0 Then
                Dim tpoly As xPolyline
                Dim Ii As Long
                For Ii = 0 To Tlist.Count - 1
                    tpoly = Tlist.Item(Ii)
                    tpoly.GetMaxpAndMinp(Maxp1, Minp1)
                    ' A polyline counts only if its own box has X extent of zero or more and
                    ' strictly positive height, so a flat horizontal line is ignored; a box from
                    ' (0,5) to (40,5) is skipped.
                    If Maxp1.X >= Minp1.X And Maxp1.Y > Minp1.Y Then
                        Maxp.X = Math.Max(Maxp.X, Maxp1.X)
                        Maxp.Y = Math.Max(Maxp.Y, Maxp1.Y)
                        Minp.X = Math.Min(Minp.X, Minp1.X)
                        Minp.Y = Math.Min(Minp.Y, Minp1.Y)
                    End If

                Next

            End If
            ' The order of the three lists does not change the result, since each only widens the
            ' running max and min.
            If Tlist2.Count > 0 Then
                Dim tpoly As xPolyline
                Dim Ii As Long
                For Ii = 0 To Tlist2.Count - 1
                    tpoly = Tlist2.Item(Ii)
                    tpoly.GetMaxpAndMinp(Maxp1, Minp1)
                    If Maxp1.X >= Minp1.X And Maxp1.Y > Minp1.Y Then
                        Maxp.X = Math.Max(Maxp.X, Maxp1.X)
                        Maxp.Y = Math.Max(Maxp.Y, Maxp1.Y)
                        Minp.X = Math.Min(Minp.X, Minp1.X)
                        Minp.Y = Math.Min(Minp.Y, Minp1.Y)
                    End If

                Next

            End If
            If Tlist1.Count > 0 Then
                Dim tpoly As xPolyline
                Dim Ii As Long
                For Ii = 0 To Tlist1.Count - 1
                    tpoly = Tlist1.Item(Ii)
                    tpoly.GetMaxpAndMinp(Maxp1, Minp1)
                    If Maxp1.X >= Minp1.X And Maxp1.Y > Minp1.Y Then
                        Maxp.X = Math.Max(Maxp.X, Maxp1.X)
                        Maxp.Y = Math.Max(Maxp.Y, Maxp1.Y)
                        Minp.X = Math.Min(Minp.X, Minp1.X)
                        Minp.Y = Math.Min(Minp.Y, Minp1.Y)
                    End If

                Next

            End If


            ' When no polyline was accepted, both corners collapse to separate (0,0) points,
            ' giving zero width and height instead of the sentinels.
            If Maxp.X = -9.0E+200 And Maxp.Y = -9.0E+200 Then

                Maxp = New xPoint(0, 0)
                Minp = New xPoint(Maxp)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Measures how far this insert can travel in -X before its non-marker polylines meet nInset's.
    ''' Both inserts are rebuilt and boxed first, and disT is 50000 plus the span from nInset's left
    ''' edge to this insert's right edge; a box reaching X=300 against nInset starting at X=100
    ''' gives 50200. Without vertical overlap, or when this box does not reach past nInset's left
    ''' edge, disT is returned unchanged; otherwise the result is the shortest ray hit, capped at
    ''' disT.
    ''' </summary>
    Function LeftDistance(ByVal nInset As xInsert) As Double
        Dim i As Long
        Dim Tlist As ArrayList = New ArrayList
        Dim TLIST1 As ArrayList = New ArrayList
        Dim Tlist2 As ArrayList = New ArrayList
        Dim TList3 As ArrayList = New ArrayList
        Dim Maxp, Maxp1 As New xPoint(0, 0)
        Dim Minp, Minp1 As New xPoint(0, 0)
        Dim disT As Double
        SetShapes()
        ' GetMaxpAndMinp below calls SetShapes again and replaces _Shapes, but Tlist keeps this
        ' earlier list, built from the same part and placement.
        Tlist = _Shapes
        nInset.SetShapes()
        TLIST1 = nInset._Shapes
        GetMaxpAndMinp(Maxp, Minp)
        nInset.GetMaxpAndMinp(Maxp1, Minp1)

        disT = 50000 + Maxp.X - Minp1.X
        LeftDistance = disT
        ' Vertical overlap uses inclusive bounds, so boxes that only touch along a horizontal edge
        ' still count as overlapping.
        If Maxp.X > Minp1.X And Minp.Y <= Maxp1.Y And Minp1.Y <= Maxp.Y Then

            If Tlist.Count > 0 Then
                For i = 0 To Tlist.Count - 1
                    Dim nshape As xShape = Tlist.Item(i)
                    ' The MARKER test here compares the layer text as stored, without UCase,
                    ' unlike GetMaxpAndMinp.
                    If UCase(nshape.ShapeType) = "POLYLINE" And nshape.Layer <> "MARKER" Then
                        Dim tpoly As xPolyline = Tlist.Item(i)
                        ' Each sample point returned by GetMZX(0.25) starts a ray of length disT
                        ' pointing toward smaller X.
                        Tlist2 = tpoly.GetMZX(0.25)
                        If Tlist2.Count > 0 Then
                            Dim Mv1, Mv2, a As xPoint
                            Dim ii As Long
                            For ii = 0 To Tlist2.Count - 1
                                Mv1 = Tlist2.Item(ii)
                                Mv2 = New xPoint(Mv1.X - disT, Mv1.Y)
                                If TLIST1.Count > 0 Then
                                    Dim izz As Long
                                    For izz = 0 To TLIST1.Count - 1
                                        Dim krshape As xShape = TLIST1.Item(izz)
                                        If UCase(krshape.ShapeType) = "POLYLINE" And krshape.Layer <> "MARKER" Then
                                            Dim tpoly1 As xPolyline = TLIST1.Item(izz)
                                            ' Every point Insetbyline returns for segment Mv1–Mv2
                                            ' on an nInset polyline is a candidate, and the
                                            ' smallest distance from Mv1 over all samples and
                                            ' polylines is kept.
                                            TList3 = tpoly1.Insetbyline(Mv1, Mv2)
                                            If TList3.Count > 0 Then
                                                Dim iii As Long
                                                For iii = 0 To TList3.Count - 1
                                                    a = TList3.Item(iii)
                                                    LeftDistance = Math.Min(LeftDistance, Mv1.Distance(a))
                                                Next
                                            End If
                                        End If


                                    Next
                                End If
                            Next
                        End If
                    End If

                Next
                ' With no hits the value stays disT; this also clamps it so the result never
                ' exceeds disT.
                If LeftDistance >= disT Then
                    LeftDistance = disT
                End If
            End If
        Else : LeftDistance = disT
        End If
        Exit Function
    End Function

    ''' <summary>
    ''' Mirror of LeftDistance for travel in +X. disT is 50000 plus the span from this insert's left
    ''' edge to nInset's right edge. The boxes must overlap vertically with this one starting left
    ''' of nInset's right edge, and rays run from each sample toward larger X.
    ''' </summary>
    Function RightDistance(ByVal nInset As xInsert) As Double
        Dim i As Long
        Dim Tlist As ArrayList = New ArrayList
        Dim TLIST1 As ArrayList = New ArrayList
        Dim Tlist2 As ArrayList = New ArrayList
        Dim TList3 As ArrayList = New ArrayList
        Dim Maxp, Maxp1 As New xPoint(0, 0)
        Dim Minp, Minp1 As New xPoint(0, 0)
        Dim disT As Double
        SetShapes()
        Tlist = _Shapes
        nInset.SetShapes()
        TLIST1 = nInset._Shapes
        GetMaxpAndMinp(Maxp, Minp)
        nInset.GetMaxpAndMinp(Maxp1, Minp1)

        disT = 50000 + Maxp1.X - Minp.X
        RightDistance = disT
        If Minp.X < Maxp1.X And Minp.Y <= Maxp1.Y And Minp1.Y <= Maxp.Y Then

            If Tlist.Count > 0 Then
                For i = 0 To Tlist.Count - 1
                    Dim nshape As xShape = Tlist.Item(i)
                    If UCase(nshape.ShapeType) = "POLYLINE" And nshape.Layer <> "MARKER" Then
                        Dim tpoly As xPolyline = Tlist.Item(i)
                        Tlist2 = tpoly.GetMZX(0.25)
                        If Tlist2.Count > 0 Then
                            Dim Mv1, Mv2, a As xPoint
                            Dim ii As Long
                            For ii = 0 To Tlist2.Count - 1
                                Mv1 = Tlist2.Item(ii)
                                ' The ray end lies disT to the right of the sample, at the same Y.
                                Mv2 = New xPoint(Mv1.X + disT, Mv1.Y)
                                If TLIST1.Count > 0 Then
                                    Dim izz As Long
                                    For izz = 0 To TLIST1.Count - 1
                                        Dim krshape As xShape = TLIST1.Item(izz)
                                        If UCase(krshape.ShapeType) = "POLYLINE" And krshape.Layer <> "MARKER" Then
                                            Dim tpoly1 As xPolyline = TLIST1.Item(izz)
                                            TList3 = tpoly1.Insetbyline(Mv1, Mv2)
                                            If TList3.Count > 0 Then
                                                Dim iii As Long
                                                For iii = 0 To TList3.Count - 1
                                                    a = TList3.Item(iii)
                                                    RightDistance = Math.Min(RightDistance, Mv1.Distance(a))
                                                Next
                                            End If
                                        End If


                                    Next
                                End If
                            Next
                        End If
                    End If

                Next
                If RightDistance >= disT Then
                    RightDistance = disT
                End If
            End If
        Else : RightDistance = disT
        End If
        Exit Function
    End Function

    ''' <summary>
    ''' Same scheme for travel in -Y. disT is 50000 plus this insert's top minus nInset's bottom,
    ''' and the boxes must overlap horizontally with this insert's top above nInset's bottom.
    ''' </summary>
    Function DownDistance(ByVal nInset As xInsert) As Double
        Dim i As Long
        Dim Tlist As ArrayList = New ArrayList
        Dim TLIST1 As ArrayList = New ArrayList
        Dim Tlist2 As ArrayList = New ArrayList
        Dim TList3 As ArrayList = New ArrayList
        Dim Maxp, Maxp1 As New xPoint(0, 0)
        Dim Minp, Minp1 As New xPoint(0, 0)
        Dim disT As Double
        SetShapes()
        Tlist = _Shapes
        nInset.SetShapes()
        TLIST1 = nInset._Shapes
        GetMaxpAndMinp(Maxp, Minp)
        nInset.GetMaxpAndMinp(Maxp1, Minp1)

        disT = 50000 + Maxp.Y - Minp1.Y
        DownDistance = disT
        If Maxp.Y > Minp1.Y And Minp.X <= Maxp1.X And Maxp.X >= Minp1.X Then

            If Tlist.Count > 0 Then
                For i = 0 To Tlist.Count - 1
                    Dim nshape As xShape = Tlist.Item(i)
                    If UCase(nshape.ShapeType) = "POLYLINE" And nshape.Layer <> "MARKER" Then
                        Dim tpoly As xPolyline = Tlist.Item(i)
                        Tlist2 = tpoly.GetMZX(0.25)
                        If Tlist2.Count > 0 Then
                            Dim Mv1, Mv2, a As xPoint
                            Dim ii As Long
                            For ii = 0 To Tlist2.Count - 1
                                Mv1 = Tlist2.Item(ii)
                                ' The ray end lies disT below the sample, at the same X.
                                Mv2 = New xPoint(Mv1.X, Mv1.Y - disT)
                                If TLIST1.Count > 0 Then
                                    Dim izz As Long
                                    For izz = 0 To TLIST1.Count - 1
                                        Dim krshape As xShape = TLIST1.Item(izz)
                                        If UCase(krshape.ShapeType) = "POLYLINE" And krshape.Layer <> "MARKER" Then
                                            ' Here the nInset polyline is passed through the
                                            ' xPolyline constructor before Insetbyline, instead of
                                            ' being cast directly as in the X-direction functions.
                                            Dim tpoly1 As New xPolyline(krshape)
                                            TList3 = tpoly1.Insetbyline(Mv1, Mv2)
                                            If TList3.Count > 0 Then
                                                Dim iii As Long
                                                For iii = 0 To TList3.Count - 1
                                                    a = TList3.Item(iii)
                                                    DownDistance = Math.Min(DownDistance, Mv1.Distance(a))
                                                Next
                                            End If
                                        End If


                                    Next
                                End If
                            Next
                        End If
                    End If

                Next
                If DownDistance >= disT Then
                    DownDistance = disT
                End If
            End If
        Else : DownDistance = disT
        End If
        Exit Function
    End Function

    ''' <summary>
    ''' Same scheme for travel in +Y. disT is 50000 plus nInset's top minus this insert's bottom,
    ''' horizontal overlap is required, and rays point toward larger Y.
    ''' </summary>
    Function UpDistance(ByVal nInset As xInsert) As Double
        Dim i As Long
        Dim Tlist As ArrayList = New ArrayList
        Dim TLIST1 As ArrayList = New ArrayList
        Dim Tlist2 As ArrayList = New ArrayList
        Dim TList3 As ArrayList = New ArrayList
        Dim Maxp, Maxp1 As New xPoint(0, 0)
        Dim Minp, Minp1 As New xPoint(0, 0)
        Dim disT As Double
        SetShapes()
        Tlist = _Shapes
        nInset.SetShapes()
        TLIST1 = nInset._Shapes
        GetMaxpAndMinp(Maxp, Minp)
        nInset.GetMaxpAndMinp(Maxp1, Minp1)

        disT = 50000 + Maxp1.Y - Minp.Y
        UpDistance = disT
        If Minp.Y < Maxp1.Y And Minp.X <= Maxp1.X And Maxp.X >= Minp1.X Then

            If Tlist.Count > 0 Then
                For i = 0 To Tlist.Count - 1
                    Dim nshape As xShape = Tlist.Item(i)
                    If UCase(nshape.ShapeType) = "POLYLINE" And nshape.Layer <> "MARKER" Then
                        Dim tpoly As xPolyline = Tlist.Item(i)
                        Tlist2 = tpoly.GetMZX(0.25)
                        If Tlist2.Count > 0 Then
                            Dim Mv1, Mv2, a As xPoint
                            Dim ii As Long
                            For ii = 0 To Tlist2.Count - 1
                                Mv1 = Tlist2.Item(ii)
                                Mv2 = New xPoint(Mv1.X, Mv1.Y + disT)
                                If TLIST1.Count > 0 Then
                                    Dim izz As Long
                                    For izz = 0 To TLIST1.Count - 1
                                        Dim krshape As xShape = TLIST1.Item(izz)
                                        If UCase(krshape.ShapeType) = "POLYLINE" And krshape.Layer <> "MARKER" Then
                                            Dim tpoly1 As New xPolyline(krshape)
                                            TList3 = tpoly1.Insetbyline(Mv1, Mv2)
                                            If TList3.Count > 0 Then
                                                Dim iii As Long
                                                For iii = 0 To TList3.Count - 1
                                                    a = TList3.Item(iii)
                                                    UpDistance = Math.Min(UpDistance, Mv1.Distance(a))
                                                Next
                                            End If
                                        End If


                                    Next
                                End If
                            Next
                        End If
                    End If

                Next
                If UpDistance >= disT Then
                    UpDistance = disT
                End If
            End If
        Else : UpDistance = disT
        End If
        Exit Function
    End Function

    ''' <summary>
    ''' Returns a two-item list, width then height, of the box from GetMaxpAndMinp. Math.Abs makes
    ''' the sizes independent of which variable receives the larger corner, so the argument order
    ''' used here still gives positive values. An insert with no accepted polyline yields 0 and 0.
    ''' </summary>
    Function GetWidthAndHeight() As ArrayList
        Dim Maxp, Minp As xPoint
        GetWidthAndHeight = New ArrayList
        Minp = New xPoint(0, 0)
        Maxp = New xPoint(0, 0)
        GetMaxpAndMinp(Minp, Maxp)
        GetWidthAndHeight.Add(Math.Abs(Minp.X - Maxp.X))
        GetWidthAndHeight.Add(Math.Abs(Minp.Y - Maxp.Y))
        Exit Function
    End Function
    ''' <summary>
    ''' Two inserts are equal when block name, base point coordinates, X and Y scale and angle all
    ''' match exactly. Zscale, the part and Parts are not compared, and doubles are compared without
    ''' tolerance.
    ''' </summary>
    Function IsEqual(ByVal Ninsert As xInsert) As Boolean
        IsEqual = False
        If Block = Ninsert.Block And Bp.X = Ninsert.Bp.X And Bp.Y = Ninsert.Bp.Y And Xscale = Ninsert.Xscale And Yscale = Ninsert.Yscale And Ang = Ninsert.Ang Then IsEqual = True
        Exit Function
    End Function
    ''' <summary>
    ''' Maps a world point back into block coordinates by running the forward steps in reverse: move
    ''' from the base point to the origin, rotate by -Ang, then multiply by the scales. Multiplying
    ''' equals dividing when each scale is 1 or -1, and in that case this inverts
    ''' BlockPointTransferToInsert; base point (100,50), Ang 0 and scales 1 turn (110,60) into
    ''' (10,10).
    ''' </summary>
    Function InsertPointTransferToBlock(ByVal InsertPoint As xPoint) As xPoint
        InsertPointTransferToBlock = New xPoint(InsertPoint)
        InsertPointTransferToBlock.Move(_BasePoint, New xPoint(0, 0))
        InsertPointTransferToBlock = InsertPointTransferToBlock.Rotation(New xPoint(0, 0), _Ang * -1)
        InsertPointTransferToBlock = New xPoint(InsertPointTransferToBlock.X * _Xscale, InsertPointTransferToBlock.Y * _Yscale)
        Exit Function
    End Function

    ''' <summary>
    ''' Forward mapping for single points: scale, rotate about the origin by Ang, then move the
    ''' origin to the base point, the same step order SetShapes uses.
    ''' </summary>
    Function BlockPointTransferToInsert(ByVal BlockPoint As xPoint) As xPoint
        BlockPointTransferToInsert = New xPoint(BlockPoint.X * _Xscale, BlockPoint.Y * _Yscale)
        BlockPointTransferToInsert = BlockPointTransferToInsert.Rotation(New xPoint(0, 0), _Ang)
        BlockPointTransferToInsert.Move(New xPoint(0, 0), _BasePoint)
        Exit Function
    End Function

    ''' <summary>
    ''' Rebuilds _Shapes and returns the index in _Shapes of the polyline nearest to Ap by
    ''' GetPtoMeDis. _Shapes also holds points, so this is not a count of polylines. Ties keep the
    ''' earlier index because the test is strict.
    ''' </summary>
    Function ApSelectPolylineNum(ByVal Ap As xPoint) As Integer 'RETURN -1 MEAN PART NOT HAVE ANY POLYLINES.

        SetShapes()
        ApSelectPolylineNum = -1
        If _Shapes.Count > 0 Then
            Dim MD As Double
            MD = 1.0E+200
            Dim tpoly As xPolyline
            Dim i As Long
            Dim t As Double
            For i = 0 To _Shapes.Count - 1
                If UCase(CType(_Shapes.Item(i), xShape).ShapeType) <> "POLYLINE" Then Continue For
                tpoly = _Shapes.Item(i)
                t = tpoly.GetPtoMeDis(Ap)

                If t < MD Then
                    MD = t
                    ApSelectPolylineNum = i
                End If
            Next


        End If
    End Function

    ''' <summary>
    ''' Same nearest-polyline search as ApSelectPolylineNum but returns the polyline itself; the
    ''' result is passed through the xPolyline constructor rather than returning the entry held in
    ''' _Shapes.
    ''' </summary>
    Function ApSelectPolyline(ByVal Ap As xPoint) As xPolyline
        SetShapes()
        If _Shapes.Count > 0 Then
            Dim MD As Double
            MD = 1.0E+200
            ApSelectPolyline = Nothing
            Dim tpoly As xPolyline
            Dim i As Long
            Dim t As Double
            For i = 0 To _Shapes.Count - 1
                If UCase(CType(_Shapes.Item(i), xShape).ShapeType) <> "POLYLINE" Then Continue For
                tpoly = _Shapes.Item(i)
                t = tpoly.GetPtoMeDis(Ap)

                If t < MD Then
                    MD = t

                    ApSelectPolyline = tpoly
                End If
            Next


        End If
        ApSelectPolyline = New xPolyline(ApSelectPolyline)
    End Function

    ''' <summary>
    ''' Orders the points on the DRILLING or SCREW layers into a greedy nearest-neighbour path
    ''' starting from (Up_Point_X, Up_Point_Y); each step takes the remaining point closest to the
    ''' last one taken. It reads _Shapes without rebuilding it. For start (0,0) and points (5,0),
    ''' (1,0), (3,0) the order is (1,0), (3,0), (5,0).
    ''' </summary>
    Function GetDrillingPoints(Optional ByVal Up_Point_X As Double = 0, Optional ByVal Up_Point_Y As Double = 0) As ArrayList
        Dim i, iHead As Long
        Dim MD, tD As Double
        Dim tpoint, Hpoint As xPoint
        Dim Tlist As ArrayList = New ArrayList
        Dim THlist As ArrayList = New ArrayList
        Dim FirstPoint As xPoint = New xPoint(Up_Point_X, Up_Point_Y)
        Dim tshape As xShape
        If _Shapes.Count > 0 Then
            For i = 0 To _Shapes.Count - 1
                tshape = _Shapes.Item(i)
                If UCase(tshape.ShapeType) = "POINT" And (UCase(tshape.Layer) = "DRILLING" Or UCase(tshape.Layer) = "SCREW") Then
                    tpoint = tshape
                    ' The returned list holds the point objects from _Shapes itself, so changing
                    ' them changes _Shapes until the next rebuild.
                    Tlist.Add(tpoint)
                End If
            Next
        End If
        If Tlist.Count > 0 Then
            ' Each pass removes one point, so the loop runs once per point at quadratic cost; ties
            ' go to the earlier point in Tlist.
            Do While Tlist.Count > 0
                MD = 1.0E+200
                For i = 0 To Tlist.Count - 1
                    tpoint = Tlist.Item(i)
                    tD = tpoint.Distance(FirstPoint)
                    If tD < MD Then
                        iHead = i
                        MD = tD
                    End If
                Next
                Hpoint = Tlist.Item(iHead)
                Tlist.RemoveAt(iHead)
                THlist.Add(Hpoint)
                FirstPoint = Hpoint
            Loop
            Tlist = THlist
        End If

        GetDrillingPoints = Tlist
        Exit Function
    End Function

    ''' <summary>
    ''' Same nearest-neighbour ordering as GetDrillingPoints, restricted to points on the SCREW
    ''' layer.
    ''' </summary>
    Function GetScrewPoints(Optional ByVal Up_Point_X As Double = 0, Optional ByVal Up_Point_Y As Double = 0) As ArrayList
        Dim i, iHead As Long
        Dim MD, tD As Double
        Dim tpoint, Hpoint As xPoint
        Dim Tlist As ArrayList = New ArrayList
        Dim THlist As ArrayList = New ArrayList
        Dim FirstPoint As xPoint = New xPoint(Up_Point_X, Up_Point_Y)
        Dim tshape As xShape
        If _Shapes.Count > 0 Then
            For i = 0 To _Shapes.Count - 1
                tshape = _Shapes.Item(i)
                If UCase(tshape.ShapeType) = "POINT" And UCase(tshape.Layer) = "SCREW" Then
                    tpoint = tshape
                    Tlist.Add(tpoint)
                End If
            Next
        End If
        If Tlist.Count > 0 Then
            Do While Tlist.Count > 0
                MD = 1.0E+200
                For i = 0 To Tlist.Count - 1
                    tpoint = Tlist.Item(i)
                    tD = tpoint.Distance(FirstPoint)
                    If tD < MD Then
                        iHead = i
                        MD = tD
                    End If
                Next
                Hpoint = Tlist.Item(iHead)
                Tlist.RemoveAt(iHead)
                THlist.Add(Hpoint)
                FirstPoint = Hpoint
            Loop
            Tlist = THlist
        End If

        GetScrewPoints = Tlist
        Exit Function
    End Function

    ''' <summary>
    ''' Returns new copies of the MARKER polylines in _Shapes order, taken from the _Shapes left by
    ''' the last SetShapes.
    ''' </summary>
    Function GetMarkingPolyline(Optional ByVal Up_Point_X As Double = 0, Optional ByVal Up_Point_Y As Double = 0) As ArrayList
        Dim i As Long

        Dim tpolyline As xPolyline
        Dim Tlist As ArrayList = New ArrayList
        Dim FirstPoint As xPoint = New xPoint(Up_Point_X, Up_Point_Y)
        If _Shapes.Count > 0 Then
            For i = 0 To _Shapes.Count - 1
                If UCase(CType(_Shapes.Item(i), xShape).ShapeType) <> "POLYLINE" Then Continue For
                tpolyline = _Shapes.Item(i)

                If UCase(tpolyline.Layer) = "MARKER" Then
                    Tlist.Add(New xPolyline(tpolyline))
                End If
            Next
        End If

        GetMarkingPolyline = Tlist
        Exit Function
    End Function

    ''' <summary>
    ''' Returns copies of the polylines on OUTSIDE, INSIDE, KERFOFF, KERFLEFT and KERFRIGHT, the
    ''' same layers GetMaxpAndMinp uses for the box, in _Shapes order.
    ''' </summary>
    Function GetCuttingPolyline(Optional ByVal Up_Point_X As Double = 0, Optional ByVal Up_Point_Y As Double = 0) As ArrayList
        Dim i As Long

        Dim tpolyline As xPolyline
        Dim Tlist As ArrayList = New ArrayList
        Dim FirstPoint As xPoint = New xPoint(Up_Point_X, Up_Point_Y)
        If _Shapes.Count > 0 Then
            For i = 0 To _Shapes.Count - 1
                If UCase(CType(_Shapes.Item(i), xShape).ShapeType) <> "POLYLINE" Then Continue For
                tpolyline = _Shapes.Item(i)

                If UCase(tpolyline.Layer) = "OUTSIDE" Or UCase(tpolyline.Layer) = "INSIDE" Or UCase(tpolyline.Layer) = "KERFOFF" Or UCase(tpolyline.Layer) = "KERFLEFT" Or UCase(tpolyline.Layer) = "KERFRIGHT" Then
                    Tlist.Add(New xPolyline(tpolyline))
                End If
            Next
        End If

        GetCuttingPolyline = Tlist
        Exit Function
    End Function

    ''' <summary>
    ''' Sorts a list of polylines in place, ascending by bounding-box area. Keys are computed once
    ''' into tV. An exchange sort then compares each position with every later one and swaps both
    ''' lists together, so the keys stay aligned with their polylines. Any exception is swallowed,
    ''' which can leave the list partly sorted.
    ''' </summary>
    Sub SortAsperArea(ByRef InList As ArrayList)
        Dim i, ii As Long
        Dim tV As ArrayList = New ArrayList
        Dim MaxP, MinP As New xPoint(0, 0)
        Dim C As Double


        Dim tt As xShape
        Try
            If InList.Count > 1 Then
                Dim Poly As xPolyline
                For i = 0 To InList.Count - 1
                    Poly = InList.Item(i)
                    Poly.GetMaxpAndMinp(MaxP, MinP)
                    tV.Add((MaxP.X - MinP.X) * (MaxP.Y - MinP.Y))
                Next
                For i = 0 To tV.Count - 2
                    For ii = i + 1 To tV.Count - 1
                        If CDbl(tV.Item(i)) > CDbl(tV.Item(ii)) Then
                            C = tV.Item(ii)
                            ' Swap by remove and insert: since ii is greater than i, removing and
                            ' reinserting at ii does not shift position i, so the second pair of
                            ' calls lands on the right slot.
                            tV.RemoveAt(ii)
                            tV.Insert(ii, tV.Item(i))
                            tV.RemoveAt(i)
                            tV.Insert(i, C)
                            tt = InList.Item(ii)
                            InList.RemoveAt(ii)
                            InList.Insert(ii, InList.Item(i))
                            InList.RemoveAt(i)
                            InList.Insert(i, tt)

                        End If
                    Next
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same in-place exchange sort, keyed on MaxP.X + MaxP.Y of each box; a box whose upper corner
    ''' is (10,20) has key 30 and comes before one at (25,10) with key 35.
    ''' </summary>
    Sub SortAsperMaxp(ByRef InList As ArrayList)
        Dim i, ii As Long
        Dim tV As ArrayList = New ArrayList
        Dim MaxP, MinP As New xPoint(0, 0)
        Dim C As Double


        Dim tt As xShape
        Try
            If InList.Count > 1 Then
                Dim Poly As xPolyline
                For i = 0 To InList.Count - 1
                    Poly = InList.Item(i)
                    Poly.GetMaxpAndMinp(MaxP, MinP)
                    tV.Add(MaxP.X + MaxP.Y)
                Next
                For i = 0 To tV.Count - 2
                    For ii = i + 1 To tV.Count - 1
                        If CDbl(tV.Item(i)) > CDbl(tV.Item(ii)) Then
                            C = tV.Item(ii)
                            tV.RemoveAt(ii)
                            tV.Insert(ii, tV.Item(i))
                            tV.RemoveAt(i)
                            tV.Insert(i, C)
                            tt = InList.Item(ii)
                            InList.RemoveAt(ii)
                            InList.Insert(ii, InList.Item(i))
                            InList.RemoveAt(i)
                            InList.Insert(i, tt)

                        End If
                    Next
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same sort keyed on MinP.X + MinP.Y, the sum of each box's lower corner.
    ''' </summary>
    Sub SortAsperMinp(ByRef InList As ArrayList)
        Dim i, ii As Long
        Dim tV As ArrayList = New ArrayList
        Dim MaxP, MinP As New xPoint(0, 0)
        Dim C As Double


        Dim tt As xShape
        Try
            If InList.Count > 1 Then
                Dim Poly As xPolyline
                For i = 0 To InList.Count - 1
                    Poly = InList.Item(i)
                    Poly.GetMaxpAndMinp(MaxP, MinP)
                    tV.Add(MinP.X + MinP.Y)
                Next
                For i = 0 To tV.Count - 2
                    For ii = i + 1 To tV.Count - 1
                        If CDbl(tV.Item(i)) > CDbl(tV.Item(ii)) Then
                            C = tV.Item(ii)
                            tV.RemoveAt(ii)
                            tV.Insert(ii, tV.Item(i))
                            tV.RemoveAt(i)
                            tV.Insert(i, C)
                            tt = InList.Item(ii)
                            InList.RemoveAt(ii)
                            InList.Insert(ii, InList.Item(i))
                            InList.RemoveAt(i)
                            InList.Insert(i, tt)

                        End If
                    Next
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Orders the polylines from GetCuttingPolyline, first sorted by the sum of each box's upper
    ''' corner. With three or more, it builds a record of polyline, max corner and min corner for
    ''' each and chains the records so each is followed by the remaining one whose box centre is
    ''' nearest. It then moves any record whose box strictly encloses an earlier one in front of it.
    ''' With two or fewer, the sorted list is returned as is.
    ''' </summary>
    Function GetCuttingSX() As ArrayList
        Dim i, ii, iX As Long
        Dim D As Double
        Dim TLIST, TLIST1 As ArrayList
        Dim TLIST2 As ArrayList = New ArrayList
        Dim TLIST3, TLIST4 As ArrayList
        Dim TLIST5, TLIST6, TLIST7, TLIST8 As ArrayList
        Dim tpoint1, tpoint2, tpoint3, tpoint4, tpoint5, tpoint6 As xPoint
        Dim tpoly, tpoly1 As xPolyline

        tpoint1 = New xPoint(0, 0)
        tpoint2 = New xPoint(0, 0)
        tpoint3 = New xPoint(0, 0)
        tpoint4 = New xPoint(0, 0)
        tpoint5 = New xPoint(0, 0)
        tpoint6 = New xPoint(0, 0)
        Dim Hsx As Boolean = False
        TLIST = GetCuttingPolyline()
        Call SortAsperMaxp(TLIST)
        If TLIST.Count > 2 Then

            TLIST1 = New ArrayList
            TLIST4 = New ArrayList
            For Each tpoly In TLIST
                TLIST3 = New ArrayList
                tpoly.GetMaxpAndMinp(tpoint1, tpoint2)
                TLIST3.Add(tpoly)
                TLIST3.Add(tpoint1)
                TLIST3.Add(tpoint2)
                TLIST4.Add(TLIST3)
            Next

            ' Nearest-neighbour chaining: D starts as the distance to the next record, and a later
            ' record that is closer is moved into position i+1. Records it passes shift right by
            ' one, but they were already compared, so none is skipped.
            For i = 0 To TLIST4.Count - 2
                TLIST3 = TLIST4.Item(i)
                tpoint1 = TLIST3.Item(1)
                tpoint2 = TLIST3.Item(2)
                tpoint5 = New xPoint((tpoint1.X + tpoint2.X) / 2, (tpoint1.Y + tpoint2.Y) / 2)
                D = 1.0E+200
                For iX = i + 1 To TLIST4.Count - 1
                    TLIST5 = TLIST4.Item(iX)
                    tpoint3 = TLIST5.Item(1)
                    tpoint4 = TLIST5.Item(2)
                    tpoint6 = New xPoint((tpoint3.X + tpoint4.X) / 2, (tpoint3.Y + tpoint4.Y) / 2)
                    If iX = i + 1 Then


                        D = tpoint5.Distance(tpoint6)
                    Else
                        If tpoint5.Distance(tpoint6) < D Then
                            TLIST4.RemoveAt(iX)
                            TLIST4.Insert(i + 1, TLIST5)
                            D = tpoint5.Distance(tpoint6)
                        End If
                    End If
                Next
            Next


            ' Containment pass: a later box that is larger on every side than record i's is moved
            ' to index i, pushing record i to i+1. Incrementing i keeps i on that same record so
            ' it is compared with the rest.
            For i = 0 To TLIST4.Count - 2
                TLIST3 = TLIST4.Item(i)

                tpoly = TLIST3.Item(0)
                tpoint1 = TLIST3.Item(1)
                tpoint2 = TLIST3.Item(2)
                For iX = i + 1 To TLIST4.Count - 1
                    TLIST5 = TLIST4.Item(iX)
                    tpoly1 = TLIST5.Item(0)
                    tpoint3 = TLIST5.Item(1)
                    tpoint4 = TLIST5.Item(2)
                    ' Strict comparisons, so boxes sharing an edge are not treated as enclosing.
                    If tpoint4.X > tpoint2.X And tpoint4.Y > tpoint2.Y And tpoint3.X < tpoint1.X And tpoint3.Y < tpoint1.Y Then
                        TLIST4.RemoveAt(iX)
                        TLIST4.Insert(i, TLIST5)
                        i = i + 1
                    End If
                Next
            Next

            ' Only the polylines are returned; the corner points served just for ordering.
            TLIST2 = New ArrayList
            For Each TLIST3 In TLIST4
                tpoly = TLIST3.Item(0)
                TLIST2.Add(tpoly)
            Next

        Else : TLIST2 = TLIST
        End If

        Return TLIST2
    End Function

    ''' <summary>
    ''' Sends the block name, base point, angle and X and Y scale to the drawing control's
    ''' CreateInsert and returns its result; Zscale and the part geometry are not passed.
    ''' </summary>
    Function DrawMe(ByRef DrawBox As AxMICRODRAWOCXLib.AxMicroDrawOcx) As Long
        DrawMe = DrawBox.CreateInsert(_Block, _BasePoint.X, _BasePoint.Y, _Ang, _Xscale, _Yscale)

    End Function

    ''' <summary>
    ''' Rebuilds _Shapes and returns True as soon as one of its polylines reports True from its own
    ''' LinkOnHere for Alink; it returns False when none does or there are no shapes.
    ''' </summary>
    Function LinkOnHere(ByRef Alink As xPolyline) As Boolean
        Dim xshape As xShape
        Dim Stemval As xPolyline
        LinkOnHere = False
        SetShapes()
        If _Shapes.Count > 0 Then
            For Each xshape In _Shapes
                If UCase(xshape.ShapeType) = "POLYLINE" Then

                    Stemval = xshape
                    If Stemval.LinkOnHere(Alink) = True Then
                        LinkOnHere = True
                        Exit For
                    End If


                End If
            Next
        End If
    End Function
End Class
