' Holds one cut part: header values (name, thickness, material, quantity, mirror quantity, note)
' and an ArrayList of shapes whose Layer strings, such as OUTSIDE, INSIDE, MARKER and the KERF
' layers, say what each shape is for. ToPolyline flattens curves into polylines. LinkPolylines
' then joins open pieces within each layer group and hands closed contours to ShapesToInorouts,
' which sets OUTSIDE or INSIDE by nesting. GetWidthAndHeight, GetMaxpAndMinp and SetBpToCenter
' build their boxes from the same layer grouping, and PartWidth and PartHeight only show what
' GetWidthAndHeight last stored. SavePart and ReadPart share one line format: a comma-separated
' header, then a block of lines per shape led by a keyword, closed by END. CreateToBox and its
' variants draw the shapes into a drawing control, and two of them wrap the shapes in a block
' named after the part.
Imports System.ComponentModel
Partial Public Class xPart
#Region "Part Data Members"
    ''' <summary>
    ''' Header fields, which SavePart writes as the first line and ReadPart reads back in this
    ''' order: name, thickness, material, quantity, mirror quantity, note.
    ''' </summary>
    Private _PartName As String
    Private _PartThickness As Double
    Private _Material As String
    Private _Quantity As Long
    Private _MirrorQty As Long
    Private _Note As String
    ''' <summary>
    ''' Mixed shape kinds share this list; the code dispatches on the ShapeType and Layer strings
    ''' rather than on the .NET type.
    ''' </summary>
    Private _Shapes As New ArrayList
    Private _Leads As New ArrayList
#End Region
#Region "Part Properties"
    ''' <summary>
    ''' Description, DefaultValue and Category only feed a PropertyGrid. DefaultValue does not
    ''' assign the field; the constructors do that.
    ''' </summary>
    <Description("零件名称"), DefaultValueAttribute(GetType(String), "Part1"), Category("1 零件参数")> _
   Public Property Name() As String
        Get
            Return _PartName
        End Get
        Set(ByVal Value As String)
            ' Commas become spaces because SavePart joins the header with commas and ReadPart
            ' splits it again; a name "A,B" would otherwise split into two fields and push every
            ' later header field one place along.
            _PartName = Replace(Value, ",", " ")
        End Set
    End Property
    <DefaultValue(GetType(Double), "10.0"), Description("零件厚度"), Category("1 零件参数")> _
   Public Property Thickness() As Double
        Get
            Return _PartThickness
        End Get
        Set(ByVal Value As Double)
            _PartThickness = Value
        End Set
    End Property
    Public Property Material() As String
        Get
            Return _Material
        End Get
        Set(ByVal Value As String)
            ' In VB, Nothing compares equal to "", so both empty and Nothing get Q235-A, the
            ' material the parameterless constructor also uses; any other value has its commas
            ' replaced, as Name does.
            If Not Value = "" Then
                _Material = Replace(Value, ",", " ")
            Else
                _Material = "Q235-A"
            End If
        End Set
    End Property
    <Description("数量"), DefaultValueAttribute(GetType(Long), "1"), Category("3 零件数量")> _
   Public Property Quantity() As Long
        Get
            Return _Quantity
        End Get
        Set(ByVal Value As Long)
            _Quantity = Value
        End Set
    End Property
    <DefaultValueAttribute(GetType(Long), "0"), Category("3 零件数量"), Description("对称数量")> _
    Public Property MirrorQty() As Long
        Get
            Return _MirrorQty
        End Get
        Set(ByVal Value As Long)
            _MirrorQty = Value
        End Set
    End Property
    <Description("零件宽度"), DefaultValueAttribute(GetType(Double), "0.0"), Category("4 零件规格")> _
   Public ReadOnly Property PartWidth() As Double
        Get
            ' Int floors the stored width, so 120.6 shows as 120. The value is only as fresh as
            ' the last GetWidthAndHeight call, and it is 0 in a newly built or copied part.
            Return Int(_PartWidth)
        End Get
    End Property
    <DefaultValueAttribute(GetType(Double), "0.0"), Category("4 零件规格"), Description("零件高度")> _
    Public ReadOnly Property PartHeight() As Double
        Get
            Return Int(_PartHeight)
        End Get
    End Property
    <Description("零件备注"), DefaultValueAttribute(GetType(String), ""), Category("5 备注")> _
   Public Property Note() As String
        Get
            Return _Note
        End Get
        Set(ByVal Value As String)
            ' Commas are stripped for the same header reason as in Name.
            _Note = Replace(Value, ",", " ")
        End Set
    End Property
    ''' <summary>
    ''' Browsable(False) hides the list from the PropertyGrid. The setter swaps the whole reference,
    ''' and ToPolyline and LinkPolylines use it to install a rebuilt list.
    ''' </summary>
    <Browsable(False)> _
    Public Property Shapes() As ArrayList
        Get
            Return _Shapes
        End Get
        Set(ByVal Value As ArrayList)
            _Shapes = Value
        End Set
    End Property
    ''' <summary>
    ''' Picture of the part's shapes with the last one in red, for PolyLineSetting.
    ''' </summary>
    Public Function GetImage() As Image
        Return Graphic.ShapesToImage(_Shapes)
    End Function
    ''' <summary>
    ''' Returns a new list on every read. Text and point shapes go through their copy constructors.
    ''' Any other ShapeType is cast to xPolyline, and only three things are set on the new polyline:
    ''' its vertices as new xPoint objects built from the originals, the bulge entries as they
    ''' stand, and its Layer.
    ''' </summary>
    <Browsable(False)> _
    ReadOnly Property Shapes1() As ArrayList
        Get
            Dim _NewShapes As New ArrayList
            Dim shapeIndex, i As Long
            Dim SpartPolyline As xPolyline
            Dim DpartPolyline As xPolyline
            Dim Ptemp As xPoint
            Dim _Points As New ArrayList
            Dim _Bulges As New ArrayList
            Dim xtemp As xShape, ntemp As xPoint, xt As xText
            If _Shapes.Count > 0 Then
                For shapeIndex = 0 To _Shapes.Count - 1
                    xtemp = _Shapes(shapeIndex)
                    ' Types are compared upper-cased, so "text" and "TEXT" match alike.
                    If UCase(xtemp.ShapeType) = UCase("Text") Then
                        xt = _Shapes(shapeIndex)
                        xt = New xText(xt)
                        _NewShapes.Add(xt)
                    ElseIf UCase(xtemp.ShapeType) = UCase("Point") Then
                        ntemp = _Shapes(shapeIndex)
                        ntemp = New xPoint(ntemp)
                        _NewShapes.Add(ntemp)
                    Else
                        SpartPolyline = _Shapes(shapeIndex)
                        DpartPolyline = New xPolyline
                        _Points = New ArrayList
                        _Bulges = New ArrayList
                        If SpartPolyline.Points.Count > 0 Then
                            For i = 0 To SpartPolyline.Points.Count - 1
                                Ptemp = New xPoint(CType(SpartPolyline.Points(i), xPoint))
                                _Points.Add(Ptemp)
                            Next
                        End If
                        If SpartPolyline.Bulges.Count > 0 Then
                            For i = 0 To SpartPolyline.Bulges.Count - 1
                                _Bulges.Add(SpartPolyline.Bulges(i))
                            Next
                        End If
                        DpartPolyline.Points = _Points
                        DpartPolyline.Bulges = _Bulges
                        DpartPolyline.Layer = SpartPolyline.Layer
                        _NewShapes.Add(DpartPolyline)
                    End If
                Next
            End If
            Return _NewShapes
        End Get
    End Property
    ''' <summary>
    ''' Written only by GetWidthAndHeight and read through PartWidth and PartHeight.
    ''' </summary>
    Private _PartWidth, _PartHeight As Double
#End Region
#Region " Part Construction"
    Public Modified As Boolean = False
    ''' <summary>
    ''' _Shapes starts as the empty list from its field initializer; only the header fields are set
    ''' here.
    ''' </summary>
    Public Sub New()
        _PartName = "Part1"
        _PartThickness = 10.0
        _Material = "Q235-A"
        _Quantity = 5
        _MirrorQty = 5
        _Note = ""
    End Sub
    ''' <summary>
    ''' Copies the header through the source's properties and rebuilds each shape with its type's
    ''' copy constructor, so the new part has its own list. ShapeType is compared with exact case
    ''' here, and shapes whose type is not Polyline, Point or Text are left out. _PartWidth and
    ''' _PartHeight are not copied and stay 0 until GetWidthAndHeight runs.
    ''' </summary>
    Public Sub New(ByRef Npart As xPart)
        _PartName = Npart.Name
        _PartThickness = Npart.Thickness
        _Material = Npart.Material
        _Quantity = Npart.Quantity
        _MirrorQty = Npart.MirrorQty
        _Note = Npart.Note
        _Shapes = New ArrayList
        For Each xs As xShape In Npart.Shapes
            If xs.ShapeType = "Polyline" Then
                _Shapes.Add(New xPolyline(xs))
            ElseIf xs.ShapeType = "Point" Then
                _Shapes.Add(New xPoint(xs))
            ElseIf xs.ShapeType = "Text" Then
                _Shapes.Add(New xText(xs))
            End If
        Next
    End Sub
#End Region
#Region "Part Methods"
    ''' <summary>
    ''' Returns False only for Nothing. There is no duplicate check, so the same object can sit in
    ''' the list twice.
    ''' </summary>
    Public Function AddObj(ByVal InObj As xShape) As Boolean
        If Not InObj Is Nothing Then
            _Shapes.Add(InObj)
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Converts each curve to a polyline so that LinkPolylines, which sorts only polylines,
    ''' circles, points and text, keeps it. Splines are converted with 0.1, ellipses and elliptic
    ''' arcs with 0.25, and arcs, lines and circles with no argument. Every other type, polylines
    ''' included, is carried over as the same object.
    ''' </summary>
    Public Sub ToPolyline()
        Dim shapeIndex As Long
        Dim tmpShapes As New ArrayList
        Dim tmpList As ArrayList
        Try
            tmpList = Me.Shapes
            For shapeIndex = 0 To Me.Shapes.Count - 1
                ' Dispatch is on the upper-cased ShapeType, and each object is then cast to its
                ' concrete class; a cast that does not fit throws, and the Catch below swallows
                ' it.
                Select Case UCase(CType(tmpList(shapeIndex), xShape).ShapeType)
                    Case UCase("Spline")
                        tmpShapes.Add(CType(tmpList(shapeIndex), xSpline).ToPolyline(0.1))
                    Case UCase("Ellipse")
                        tmpShapes.Add(CType(tmpList(shapeIndex), xEllipse).ToPolyline(0.25))
                    Case UCase("EllipseArc")
                        tmpShapes.Add(CType(tmpList(shapeIndex), xEllipseArc).ToPolyline(0.25))
                    Case UCase("Arc")
                        tmpShapes.Add(CType(tmpList(shapeIndex), xArc).ToPolyline)
                    Case UCase("Line")
                        tmpShapes.Add(CType(tmpList(shapeIndex), xLine).ToPolyline)
                    Case UCase("Circle")
                        tmpShapes.Add(CType(tmpList(shapeIndex), xCircle).ToPolyline)
                    Case Else
                        tmpShapes.Add(CType(tmpList(shapeIndex), xShape))
                End Select
            Next
            ' The new list is installed only after every shape has converted, so an exception part
            ' way through leaves Shapes as it was.
            Me.Shapes = tmpShapes
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds Shapes in four steps. It sorts the shapes into groups, joins open pieces within
    ''' each group, classifies leftover open pieces with SetLoopOrKerf, and nests closed contours
    ''' into OUTSIDE and INSIDE with ShapesToInorouts. Types other than text, mtext, point, polyline
    ''' and circle go into no group and are absent from the result, so running ToPolyline first
    ''' keeps lines, arcs and curves.
    ''' </summary>
    Public Sub LinkPolylines()
        Dim GotoNext As Boolean
        Dim listIndex, i As Long
        Dim Circles As New ArrayList 'ArrayList of circles
        Dim Markers As New ArrayList 'Position Markers
        Dim Outside As New ArrayList 'outside Profile
        Dim Inside As New ArrayList 'inside Profile
        Dim Kerfs As New ArrayList 'Kerf Polyline
        Dim NewShapes As New ArrayList 'Text shapes
        Dim Duan As xPolyline, Chang As xPolyline
        Dim currentShape, tmpDshape As xShape
        Dim NoutSides As New ArrayList
        Dim tempShapes As New ArrayList
        Dim PcircL As New ArrayList 'Circle and larrow Head
        ' tempShapes refers to the same ArrayList as Shapes, not a copy. It is later reassigned to
        ' fresh scratch lists, so nothing is ever added to or removed from the original list
        ' object.
        tempShapes = Me.Shapes
        Try
            If tempShapes.Count > 0 Then ' If part to link not nothing
                ' The first task is to sort the shapes as their layers
                For listIndex = 0 To tempShapes.Count - 1
                    tmpDshape = tempShapes(listIndex)
                    ' Text and Mtext are set aside untouched and go back into the result after the
                    ' points.
                    If UCase(tmpDshape.ShapeType) = UCase("Text") Or UCase(tmpDshape.ShapeType) = UCase("Mtext") Then
                        NewShapes.Add(tmpDshape)
                    ElseIf UCase(tmpDshape.ShapeType) = UCase("Point") Then
                        Circles.Add(tmpDshape) ' Use circles arraylist to contain points
                    ElseIf UCase(tmpDshape.ShapeType) = UCase("Polyline") Or UCase(tmpDshape.ShapeType) = UCase("Circle") Then
                        If tmpDshape.Layer = "MARKER" Then
                            Markers.Add(tmpDshape)
                        ElseIf tmpDshape.Layer = "OUTSIDE" Or tmpDshape.Layer = "INSIDE" Then
                            Inside.Add(tmpDshape)
                        ElseIf tmpDshape.Layer = "KERFLEFT" Or tmpDshape.Layer = "KERFRIGHT" Or tmpDshape.Layer = "KERFOFF" Then
                            Kerfs.Add(tmpDshape)
                        Else
                            ' Polylines and circles on any other layer land in NoutSides and are
                            ' classified after joining.
                            NoutSides.Add(tmpDshape)
                        End If
                    End If
                Next
                ' To Link markers
                If Markers.Count > 1 Then
                    listIndex = 0
                    ' After a successful join listIndex is not advanced, so the grown polyline is tried
                    ' again against all later ones until nothing more attaches. Joined partners
                    ' are flagged with Note = "Del" instead of being removed, which keeps the
                    ' indices of the inner For loop valid. They are filtered out after all groups
                    ' are linked.
                    Do While listIndex <= Markers.Count - 2
                        GotoNext = False
                        currentShape = Markers(listIndex)
                        ' Circles never take part in joining, either as the base or as the
                        ' partner.
                        If Not UCase(currentShape.ShapeType) = UCase("Circle") And Not currentShape.Note = "Del" Then 'If Just one or less polyline Nothing to link
                            Duan = currentShape
                            If Not Duan.ReConfirmClosed Then                     ' to link polylines if not polylines
                                For i = listIndex + 1 To Markers.Count - 1
                                    tmpDshape = Markers(i)
                                    If Not UCase(tmpDshape.ShapeType) = UCase("Circle") And Not tmpDshape.Note = "Del" Then   'just Check and link polyline the same layer
                                        Chang = tmpDshape
                                        If Not Chang.ReConfirmClosed And Duan.AddaPolylinetoMe(Chang) Then
                                            Chang.Note = "Del"
                                            Markers.RemoveAt(listIndex) : Markers.Insert(listIndex, Duan)
                                            Markers.RemoveAt(i) : Markers.Insert(i, Chang)
                                            GotoNext = True
                                        End If
                                    End If

                                Next
                            End If
                        End If
                        ' Example: pieces A, B and C, where C fits A and B fits only A after C is
                        ' on. The first pass joins C. The retry on the grown A joins B and skips
                        ' the flagged C. The third pass finds nothing, so listIndex moves on.
                        If Not GotoNext Then listIndex = listIndex + 1
                    Loop
                End If
                'to link outside and inside
                If Inside.Count > 1 Then
                    listIndex = 0
                    Do While listIndex <= Inside.Count - 2
                        GotoNext = False
                        currentShape = Inside(listIndex)
                        ' Same retry scheme as the markers.
                        If Not UCase(currentShape.ShapeType) = UCase("Circle") And Not currentShape.Note = "Del" Then 'If Just one or less polyline Nothing to link            
                            Duan = currentShape
                            If Not Duan.ReConfirmClosed Then                     ' to link polylines if not polylines
                                For i = listIndex + 1 To Inside.Count - 1
                                    tmpDshape = Inside(i)
                                    If Not UCase(tmpDshape.ShapeType) = UCase("Circle") And Not tmpDshape.Note = "Del" Then 'just Check and link polyline the same type
                                        Chang = tmpDshape
                                        ' Comparing layers keeps OUTSIDE pieces joining only
                                        ' OUTSIDE pieces and INSIDE only INSIDE, though both
                                        ' groups sit in one list.
                                        If Not Chang.ReConfirmClosed And (Duan.Layer = Chang.Layer) Then
                                            If Duan.AddaPolylinetoMe(Chang) Then
                                                Chang.Note = "Del"
                                                Inside.RemoveAt(listIndex) : Inside.Insert(listIndex, Duan)
                                                Inside.RemoveAt(i) : Inside.Insert(i, Chang)
                                                GotoNext = True
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                        End If
                        If Not GotoNext Then listIndex = listIndex + 1
                    Loop
                End If
                ' Kerf pieces are tried whether or not they are closed (AddaPolylinetoMe refuses a
                ' closed one), and GotoNext stays False in this block, so each kerf is scanned once
                ' as the base. A left and a right piece meet head to head, two of one side end to
                ' start.
                If Kerfs.Count > 1 Then
                    listIndex = 0
                    Do While listIndex <= Kerfs.Count - 2
                        GotoNext = False
                        currentShape = Kerfs(listIndex)
                        If Not UCase(currentShape.ShapeType) = UCase("Circle") And Not currentShape.Note = "Del" Then 'If Just one or Zero polyline Nothing to link
                            Duan = currentShape
                            For i = listIndex + 1 To Kerfs.Count - 1
                                tmpDshape = Kerfs(i)
                                If Not UCase(tmpDshape.ShapeType) = UCase("Circle") And Not tmpDshape.Note = "Del" Then 'just Check and link polyline the same type
                                    Chang = tmpDshape
                                    ' Two KERFOFF pieces go to AddaPolylinetoMe without a distance
                                    ' test of their own.
                                    If Duan.Layer = Chang.Layer And Duan.Layer = "KERFOFF" Then
                                        If Duan.AddaPolylinetoMe(Chang) Then
                                            Chang.Note = "Del"
                                            Kerfs.RemoveAt(listIndex) : Kerfs.Insert(listIndex, Duan)
                                            Kerfs.RemoveAt(i) : Kerfs.Insert(i, Chang)
                                        End If
                                    ElseIf (Duan.Layer = "KERFLEFT" And Chang.Layer = "KERFRIGHT") Or (Duan.Layer = "KERFRIGHT" And Chang.Layer = "KERFLEFT") Then
                                        ' Or tests both end pairs. AndAlso then calls
                                        ' AddaPolylinetoMe only when one pair is within
                                        ' MySet.MaxJoinClearance, so a distant pair leaves Duan
                                        ' unchanged.
                                        If ((Duan.StartPoint.Distance(Chang.StartPoint) <= MySet.MaxJoinClearance) Or (Duan.EndPoint.Distance(Chang.EndPoint) <= MySet.MaxJoinClearance)) AndAlso Duan.AddaPolylinetoMe(Chang) Then
                                            Chang.Note = "Del"
                                            Kerfs.RemoveAt(listIndex) : Kerfs.Insert(listIndex, Duan)
                                            Kerfs.RemoveAt(i) : Kerfs.Insert(i, Chang)
                                        End If
                                    Else
                                        ' This branch also catches a KERFOFF base with a left or
                                        ' right partner, and a left or right base with a KERFOFF
                                        ' partner; all of these need start-to-end or end-to-start
                                        ' closeness.
                                        If ((Duan.StartPoint.Distance(Chang.EndPoint) <= MySet.MaxJoinClearance) Or (Duan.EndPoint.Distance(Chang.StartPoint) <= MySet.MaxJoinClearance)) AndAlso Duan.AddaPolylinetoMe(Chang) Then
                                            Chang.Note = "Del"
                                            Kerfs.RemoveAt(listIndex) : Kerfs.Insert(listIndex, Duan)
                                            Kerfs.RemoveAt(i) : Kerfs.Insert(i, Chang)
                                        End If
                                    End If
                                End If
                            Next
                        End If
                        If Not GotoNext Then listIndex = listIndex + 1
                    Loop
                End If
                ' to link NoutSides
                If NoutSides.Count > 1 Then
                    listIndex = 0
                    ' Leftover layers use the marker scheme with no layer comparison, so pieces on
                    ' two different unrecognised layers can join.
                    Do While listIndex <= NoutSides.Count - 2
                        GotoNext = False
                        currentShape = NoutSides(listIndex)
                        If Not UCase(currentShape.ShapeType) = UCase("Circle") And Not currentShape.Note = "Del" Then 'If Just one or Zero polyline Nothing to link
                            Duan = currentShape
                            If Not Duan.ReConfirmClosed Then
                                For i = listIndex + 1 To NoutSides.Count - 1
                                    tmpDshape = NoutSides(i)
                                    If Not UCase(tmpDshape.ShapeType) = UCase("Circle") And Not tmpDshape.Note = "Del" Then 'just Check and link polyline the same type
                                        Chang = tmpDshape
                                        If Not Chang.ReConfirmClosed And Duan.AddaPolylinetoMe(Chang) Then
                                            Chang.Note = "Del"
                                            NoutSides.RemoveAt(listIndex) : NoutSides.Insert(listIndex, Duan)
                                            NoutSides.RemoveAt(i) : NoutSides.Insert(i, Chang)
                                            GotoNext = True
                                        End If
                                    End If
                                Next
                            End If
                        End If
                        If Not GotoNext Then listIndex = listIndex + 1
                    Loop
                End If
            End If
            ' Each group is rebuilt without its entries flagged Del. tempShapes serves as the
            ' scratch list for each group in turn.
            tempShapes = New ArrayList
            ' First delete the deleted markers
            For listIndex = 0 To Markers.Count - 1
                currentShape = Markers(listIndex)
                If Not currentShape.Note = "Del" Then
                    tempShapes.Add(currentShape)
                End If
            Next
            Markers = tempShapes
            tempShapes = New ArrayList
            ' Then to get the outsides
            For listIndex = 0 To Inside.Count - 1
                currentShape = Inside(listIndex)
                If Not currentShape.Note = "Del" Then
                    If Not UCase(currentShape.ShapeType) = UCase("Circle") Then
                        Duan = currentShape
                        ' Every surviving OUTSIDE or INSIDE polyline is marked Closed, whether or
                        ' not joining actually brought its ends together.
                        Duan.Closed = True
                        tempShapes.Add(Duan)
                    Else
                        tempShapes.Add(currentShape)
                    End If
                End If
            Next
            Inside = tempShapes
            tempShapes = New ArrayList
            ' Then to get the KERF
            For listIndex = 0 To Kerfs.Count - 1
                currentShape = Kerfs(listIndex)
                If Not currentShape.Note = "Del" Then
                    tempShapes.Add(currentShape)
                End If
            Next
            Kerfs = tempShapes
            tempShapes = New ArrayList
            For listIndex = 0 To NoutSides.Count - 1
                currentShape = NoutSides(listIndex)
                If Not currentShape.Note = "Del" Then
                    If Not UCase(currentShape.ShapeType) = UCase("Circle") Then
                        Duan = currentShape
                        ' Closed leftovers go straight on to nesting; only open ones are
                        ' classified.
                        If Not Duan.ReConfirmClosed Then
                            PcircL = New ArrayList
                            ' Shapes is set for a moment to GetArrorhead's shapes, the markers,
                            ' the joined contours and Duan last, so GetImage draws Duan in red
                            ' over that context. SetLoopOrKerf receives that picture and may
                            ' change Duan's layer, which the If below then routes. The last
                            ' assignment to Shapes in this method replaces this temporary list.
                            PcircL = Duan.GetArrorhead()
                            PcircL.AddRange(Markers)
                            PcircL.AddRange(Inside)
                            PcircL.Add(Duan)
                            Shapes = PcircL
                            Duan.SetLoopOrKerf(GetImage)
                            ' Markers and Kerfs have already been joined and filtered, so a piece
                            ' routed to them here is not joined with the others.
                            If Duan.Layer = "MARKER" Then
                                Markers.Add(Duan)
                            ElseIf Duan.Layer = "KERFLEFT" Or Duan.Layer = "KERFRIGHT" Or Duan.Layer = "KERFOFF" Then
                                Kerfs.Add(Duan)
                            Else
                                tempShapes.Add(Duan)
                            End If
                        Else
                            tempShapes.Add(Duan)
                        End If
                    Else
                        tempShapes.Add(currentShape)
                    End If
                End If
            Next
            NoutSides = tempShapes
            ' With Inside passed ByRef and NoutSides as the pool, ShapesToInorouts gives each
            ' leftover an OUTSIDE or INSIDE layer and moves it into Inside, which then holds all
            ' the contours.
            ShapesToInorouts(Inside, NoutSides)
            ' Final order is points, texts, markers, kerfs, then contours. NoutSides is not added
            ' because its entries were moved into Inside.
            PcircL = New ArrayList
            PcircL.AddRange(Circles)
            PcircL.AddRange(NewShapes)
            PcircL.AddRange(Markers)
            PcircL.AddRange(Kerfs)
            PcircL.AddRange(Inside)
            Shapes = PcircL
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Gives each shape in Others an OUTSIDE or INSIDE layer by nesting and moves it into Inouts.
    ''' Others is sorted by ascending area and walked from the largest down, so a larger container
    ''' enters Inouts before any shape inside it. Inouts is re-sorted after every addition, so the
    ''' inner loop meets the smallest larger container first. Exceptions are swallowed, leaving both
    ''' lists as far as processing had got.
    ''' </summary>
    Public Sub ShapesToInorouts(ByRef Inouts As ArrayList, ByVal Others As ArrayList)
        Dim otherIndex, i As Long
        Dim Nolyl As xShape
        Dim Tpolyl As xShape
        Try
            ' After sorting, the last entry of Others is its largest.
            SortAsperArea(Others)
            ' When there is no contour yet, the largest shape in Others seeds Inouts as OUTSIDE.
            If Inouts.Count < 1 And Others.Count > 0 Then
                Tpolyl = Others(Others.Count - 1)
                Tpolyl.Layer = "OUTSIDE"
                Inouts.Add(Tpolyl)
                Others.RemoveAt(Others.Count - 1)
            End If
            If Others.Count > 0 Then
                SortAsperArea(Inouts)
                ' Walking down from the end keeps RemoveAt(otherIndex) from shifting indices that
                ' are still to be visited.
                For otherIndex = Others.Count - 1 To 0 Step -1
                    Tpolyl = Others(otherIndex)
                    For i = 0 To Inouts.Count - 1
                        Nolyl = Inouts(i)
                        ' Example: an OUTSIDE plate of area 1000 holds a hole of area 200, and
                        ' inside the hole sits an island of area 50. The hole finds the plate and
                        ' becomes INSIDE. The island meets the hole first in the ascending list
                        ' and so becomes OUTSIDE, not an INSIDE of the plate.
                        If Tpolyl.GetArea < Nolyl.GetArea And ShapeInShape(Tpolyl, Nolyl) Then
                            If Nolyl.Layer = "OUTSIDE" Then
                                Tpolyl.Layer = "INSIDE"
                            Else
                                Tpolyl.Layer = "OUTSIDE"
                            End If
                            ' Jumps past the default OUTSIDE assignment below.
                            GoTo ad
                        End If
                    Next i
                    ' A shape with no larger container is a free-standing contour and counts as
                    ' OUTSIDE.
                    Tpolyl.Layer = "OUTSIDE"
ad:                 Inouts.Add(Tpolyl)
                    SortAsperArea(Inouts)
                    Others.RemoveAt(otherIndex)
                Next otherIndex
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Tells whether InShape lies inside OutShape. Equal areas count as not inside, which also
    ''' keeps a shape from containing itself. Any exception is swallowed, and the function then
    ''' returns its default value, False.
    ''' </summary>
    Public Function ShapeInShape(ByVal InShape As xShape, ByVal OutShape As xShape) As Boolean
        Dim allPointsInside As Boolean
        Dim Inss, Outss As New ArrayList
        Try
            If InShape.GetArea = OutShape.GetArea Then Return False
            If UCase(InShape.ShapeType) = UCase("Circle") And UCase(OutShape.ShapeType) = UCase("Circle") Then
                Dim Incirc As xCircle = InShape
                Dim Outcirc As xCircle = OutShape
                ' A circle is inside another circle when the centre distance is strictly below the
                ' radius difference. With an outer R of 10 and an inner R of 3, an offset of 5
                ' passes (5 < 7) and an offset of 8 fails.
                If Incirc.Cp.Distance(Outcirc.Cp) < Outcirc.R - Incirc.R Then
                    Return True
                Else
                    Return False
                End If
            End If
            ' For a circular outer shape, every point GetMZX(0.5) gives for InShape must lie
            ' strictly within the radius, and the function returns here.
            If UCase(OutShape.ShapeType) = UCase("Circle") Then
                Dim Outcirc As xCircle = OutShape
                Dim Inss1 As xPolyline = InShape
                Inss = Inss1.GetMZX(0.5)
                allPointsInside = True
                For i As Long = 0 To Inss.Count - 1
                    allPointsInside = allPointsInside And Outcirc.Cp.Distance(Inss(i)) < Outcirc.R
                Next
                Return allPointsInside
            Else
                If UCase(InShape.ShapeType) = UCase("Circle") Then
                    Dim Incirc As xCircle = InShape
                    ' A circle is sampled with R/100 capped at 2.5, so R 100 passes 1 and any R of
                    ' 250 or more passes 2.5.
                    Inss = Incirc.GetMZX(Math.Min(Incirc.R / 100, 2.5))
                Else
                    Dim Inss1 As xPolyline = InShape
                    Inss = Inss1.GetMZX(0.5)
                End If
                ' Closes the sampled ring. If the first and last points are farther apart than
                ' MySet.MaxJoinClearance, the first point is appended; if they nearly coincide,
                ' the last is replaced by the first point itself.
                If CType(Inss(0), xPoint).Distance(Inss(Inss.Count - 1)) > MySet.MaxJoinClearance Then
                    Inss.Add(Inss(0))
                Else
                    Inss.RemoveAt(Inss.Count - 1)
                    Inss.Add(Inss(0))
                End If
            End If

            If UCase(OutShape.ShapeType) = UCase("Circle") Then
                Dim Outcirc As xCircle = OutShape
                Outss = Outcirc.GetMZX(Math.Min(Outcirc.R / 100, 2.5))
                If CType(Outss(0), xPoint).Distance(Outss(Outss.Count - 1)) > MySet.MaxJoinClearance Then
                    Outss.Add(Outss(0))
                Else
                    Outss.RemoveAt(Outss.Count - 1)
                    Outss.Add(Outss(0))
                End If
            Else
                Dim Outss1 As xPolyline = OutShape
                Outss = Outss1.GetMZX(0.5)
                If CType(Outss(0), xPoint).Distance(Outss(Outss.Count - 1)) > MySet.MaxJoinClearance Then
                    Outss.Add(Outss(0))
                Else
                    Outss.RemoveAt(Outss.Count - 1)
                    Outss.Add(Outss(0))
                End If
            End If
            ' Both closed point rings go to Graphic.ADbxInDbx, and its answer is returned.
            Return Graphic.ADbxInDbx(Inss, Outss)
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Sorts InList in place by ascending GetArea. Areas are computed once into AreaList, and every
    ''' exchange is applied to both lists so each area stays paired with its shape. Lists of one
    ''' entry or none are left alone.
    ''' </summary>
    Public Sub SortAsperArea(ByRef InList As ArrayList)
        Dim outerIndex As Long
        Dim i As Long
        Dim AreaList As New ArrayList
        Dim Sk As xShape
        Dim temp As Double
        Try
            If InList.Count > 1 Then
                For outerIndex = 0 To InList.Count - 1
                    AreaList.Add(CType(InList(outerIndex), xShape).GetArea)
                Next
                For outerIndex = 0 To AreaList.Count - 2
                    For i = outerIndex + 1 To AreaList.Count - 1
                        ' Example: areas 5, 2, 9. At outerIndex 0, 5 and 2 are exchanged, giving
                        ' 2, 5, 9; no later comparison finds a smaller value ahead, so the order
                        ' stands.
                        If CType(AreaList(outerIndex), Double) > CType(AreaList(i), Double) Then
                            temp = CType(AreaList(i), Double)
                            ' RemoveAt followed by Insert at the same index replaces one element.
                            ' Because i is greater than outerIndex, removing at i leaves
                            ' outerIndex on the same entry, so the second pair still hits the
                            ' right slot.
                            AreaList.RemoveAt(i) : AreaList.Insert(i, AreaList(outerIndex))
                            AreaList.RemoveAt(outerIndex) : AreaList.Insert(outerIndex, temp)
                            Sk = InList(i)
                            InList.RemoveAt(i) : InList.Insert(i, InList(outerIndex))
                            InList.RemoveAt(outerIndex) : InList.Insert(outerIndex, Sk)
                        End If
                    Next
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Writes the header line, then the lines each polyline, point and text supplies through its
    ''' Part property, then END. ReadPart relies on that END: it is the keyword that turns the last
    ''' shape's lines into a shape. FileName is passed to WriteFile unchanged.
    ''' </summary>
    Public Sub SavePart(Optional ByVal FileName As String = "")
        Dim itemIndex, i As Long
        Dim AST, Askz As New ArrayList
        Dim ShapeC As xPolyline
        Dim xDT As xPoint
        Dim xD As xShape
        Dim xTD As xText
        Dim Stringe() As String
        ' The six fields go out in the order ReadPart reads them.
        AST.Add(_PartName & "," & _PartThickness.ToString & "," & _Material & "," & _Quantity.ToString & "," & _MirrorQty.ToString & "," & _Note)
        itemIndex = (_Shapes.Count - 1)
        If itemIndex >= 0 Then
            For i = 0 To itemIndex
                xD = _Shapes(i)
                If UCase(xD.ShapeType) = "POLYLINE" Then
                    ShapeC = xD
                    Askz = ShapeC.Part
                ElseIf UCase(xD.ShapeType) = "POINT" Then
                    xDT = xD
                    Askz = xDT.Part
                ElseIf UCase(xD.ShapeType) = "TEXT" Then
                    xTD = xD
                    Askz = xTD.Part
                End If
                AST.AddRange(Askz)
            Next
        End If

        AST.Add("END")

        ' Copies the ArrayList into the String array that WriteFile takes.
        ReDim Stringe(AST.Count - 1)
        For itemIndex = 0 To AST.Count - 1
            Stringe(itemIndex) = AST(itemIndex)
        Next
        WriteFile(Stringe, FileName)
    End Sub
    ''' <summary>
    ''' Parses the SavePart format and adds the shapes to the current _Shapes without clearing it.
    ''' Nothing is read unless ReadFile returns at least two lines.
    ''' </summary>
    Public Sub ReadPart(Optional ByVal FileName As String = "")
        Dim lineIndex As Long
        Dim TX As xText
        Dim AEA As xPoint
        Dim ANM As xPolyline
        Dim fileLines, ManZ As New ArrayList
        Dim Nk() As String
        Dim Astrings As String

        fileLines = ReadFile(FileName)
        If fileLines.Count > 1 Then
            Astrings = fileLines(0)
            Nk = Split(Astrings, ",")
            ' A header with fewer than six fields keeps the current header values. Numbers go
            ' through Val, so non-numeric text reads as 0, and Int floors the counts, so "3.7"
            ' becomes 3.
            If Nk.Count >= 6 Then
                _PartName = Nk(0)
                _PartThickness = Val(Nk(1))
                _Material = Nk(2)
                _Quantity = Int(Val(Nk(3)))
                _MirrorQty = Int(Val(Nk(4)))
                _Note = Nk(5)
            End If
            For lineIndex = 1 To fileLines.Count - 1
                Astrings = fileLines(lineIndex)
                ' LEFTKERF, RIGHTKERF and OFFKERF are renamed to KERFLEFT, KERFRIGHT and KERFOFF,
                ' so both spellings load onto the same layers.
                If Astrings = "LEFTKERF" Then
                    Astrings = "KERFLEFT"
                ElseIf Astrings = "RIGHTKERF" Then
                    Astrings = "KERFRIGHT"
                ElseIf Astrings = "OFFKERF" Then
                    Astrings = "KERFOFF"
                End If
                ' A keyword line closes the group gathered so far and starts a new one headed by
                ' itself; any other line joins the current group. Example: OUTSIDE, a, b, TEXTER,
                ' c, END gives a polyline from [OUTSIDE, a, b] and a text from [TEXTER, c]; the
                ' group END starts is never turned into a shape.
                If Astrings = "TEXTER" Or Astrings = "MARKER" Or Astrings = "INSIDE" Or Astrings = "OUTSIDE" _
                    Or Astrings = "KERFLEFT" Or Astrings = "KERFRIGHT" Or Astrings = "KERFOFF" Or Astrings = "DRILLING" Or Astrings = "SCREW" Or Astrings = "END" Then

                    If ManZ.Count > 0 Then
                        ' The group's first entry picks the shape: TEXTER makes text, DRILLING or
                        ' SCREW a point, and anything else a polyline whose Part setter reads the
                        ' lines. Lines before the first keyword also form a group, and since no
                        ' keyword heads it, that group goes to a polyline.
                        If ManZ(0) = "TEXTER" Then
                            TX = New xText("", New xPoint(0.0, 0.0), "", 0.0, 0.0, 1.0, Alignment.BOTTOM_LEFT)
                            TX.Part = ManZ
                            _Shapes.Add(TX)
                        ElseIf ManZ(0) = "DRILLING" Or ManZ(0) = "SCREW" Then
                            AEA = New xPoint(0, 0)
                            AEA.Part = ManZ
                            _Shapes.Add(AEA)
                        Else
                            ANM = New xPolyline
                            ANM.Part = ManZ
                            _Shapes.Add(ANM)
                        End If
                    End If
                    ' The keyword itself stays as the first entry, which the branch above checks
                    ' when this group is closed.
                    ManZ = New ArrayList
                    ManZ.Add(Astrings)
                Else
                    ManZ.Add(Astrings)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Returns through Maxp and Minp one box around the OUTSIDE, kerf and INSIDE polylines
    ''' together; markers, points and text are left out. If _Shapes is empty, both arguments come
    ''' back as they were passed in.
    ''' </summary>
    Public Sub GetMaxpAndMinp(ByRef Maxp As xPoint, ByRef Minp As xPoint)
        Dim shapeIndex As Long
        Dim xsn As String
        Dim Outside, inside, Kerf, Markers As New ArrayList
        Dim textShapes As New ArrayList
        Dim Maxp2 As New xPoint(0, 0), Minp2 As New xPoint(0, 0)
        Dim polyll As xPolyline, Text1 As xText
        If _Shapes.Count > 0 Then
            For shapeIndex = 0 To _Shapes.Count - 1
                If UCase(CType(_Shapes(shapeIndex), xShape).ShapeType) = "TEXT" Then
                    Text1 = _Shapes(shapeIndex)
                    textShapes.Add(Text1)
                ElseIf UCase(CType(_Shapes(shapeIndex), xShape).ShapeType) = "POLYLINE" Then
                    polyll = _Shapes(shapeIndex)
                    xsn = UCase(polyll.Layer)
                    If xsn = "OUTSIDE" Then
                        Outside.Add(polyll)
                    ElseIf xsn = "INSIDE" Then
                        inside.Add(polyll)
                    ElseIf xsn = "KERFOFF" Then
                        Kerf.Add(polyll)
                    ElseIf xsn = "KERFLEFT" Then
                        Kerf.Add(polyll)
                    ElseIf xsn = "KERFRIGHT" Then
                        Kerf.Add(polyll)
                    ElseIf xsn = "MARKER" Then
                        Markers.Add(polyll)
                    End If
                End If
            Next
            ' The sentinels start far beyond any drawing so the first merged box replaces them. If
            ' they survive, no box was merged and both corners become (0,0).
            Maxp = New xPoint(-9.0E+200, -9.0E+200)
            Minp = New xPoint(9.0E+200, 9.0E+200)
            If Outside.Count > 0 Then
                For shapeIndex = 0 To Outside.Count - 1
                    polyll = Outside(shapeIndex)
                    polyll.GetMaxpAndMinp(Maxp2, Minp2)
                    ' An OUTSIDE box is merged only when its max corner is at or beyond its min
                    ' corner on both axes.
                    If Maxp2.X >= Minp2.X And Maxp2.Y >= Minp2.Y Then
                        Maxp.X = Math.Max(Maxp.X, Maxp2.X)
                        Maxp.Y = Math.Max(Maxp.Y, Maxp2.Y)
                        Minp.X = Math.Min(Minp.X, Minp2.X)
                        Minp.Y = Math.Min(Minp.Y, Minp2.Y)
                    End If
                Next
            End If
            If Kerf.Count > 0 Then
                For shapeIndex = 0 To Kerf.Count - 1
                    polyll = Kerf(shapeIndex)
                    polyll.GetMaxpAndMinp(Maxp2, Minp2)
                    If Maxp2.X >= Minp2.X Or Maxp2.Y >= Minp2.Y Then
                        Maxp.X = Math.Max(Maxp.X, Maxp2.X)
                        Maxp.Y = Math.Max(Maxp.Y, Maxp2.Y)
                        Minp.X = Math.Min(Minp.X, Minp2.X)
                        Minp.Y = Math.Min(Minp.Y, Minp2.Y)
                    End If
                Next
            End If
            If inside.Count > 0 Then
                For shapeIndex = 0 To inside.Count - 1
                    polyll = inside(shapeIndex)
                    polyll.GetMaxpAndMinp(Maxp2, Minp2)
                    If Maxp2.X >= Minp2.X Or Maxp2.Y >= Minp2.Y Then
                        Maxp.X = Math.Max(Maxp.X, Maxp2.X)
                        Maxp.Y = Math.Max(Maxp.Y, Maxp2.Y)
                        Minp.X = Math.Min(Minp.X, Minp2.X)
                        Minp.Y = Math.Min(Minp.Y, Minp2.Y)
                    End If
                Next
            End If
            If Maxp.X = -9.0E+200 And Maxp.Y = -9.0E+200 Then
                'Means no shape in the part
                Maxp = New xPoint(0, 0)
                ' Minp is built as its own xPoint from Maxp rather than sharing the object.
                Minp = New xPoint(Maxp)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Measures the part from a single layer group chosen by priority: OUTSIDE if there is any,
    ''' else kerf, then INSIDE, then MARKER; with none of them both sizes are 0. Example: OUTSIDE
    ''' contours spanning x from 10 to 130.6 and y from 0 to 50 store 120.6 and 50, which PartWidth
    ''' shows as 120. An empty _Shapes leaves the stored sizes unchanged.
    ''' </summary>
    Public Sub GetWidthAndHeight()
        Dim shapeIndex As Long
        Dim xsn As String
        Dim Outside, inside, Kerf, Markers As New ArrayList
        Dim textShapes As New ArrayList
        Dim Maxp, Minp As xPoint
        Dim Maxp2 As New xPoint(0, 0), Minp2 As New xPoint(0, 0)
        Dim polyll As xPolyline, Text1 As xText
        If _Shapes.Count > 0 Then
            For shapeIndex = 0 To _Shapes.Count - 1
                If UCase(CType(_Shapes(shapeIndex), xShape).ShapeType) = "TEXT" Then
                    Text1 = _Shapes(shapeIndex)
                    textShapes.Add(Text1)
                ElseIf UCase(CType(_Shapes(shapeIndex), xShape).ShapeType) = "POLYLINE" Then
                    polyll = _Shapes(shapeIndex)
                    xsn = UCase(polyll.Layer)
                    If xsn = "OUTSIDE" Then
                        Outside.Add(polyll)
                    ElseIf xsn = "INSIDE" Then
                        inside.Add(polyll)
                    ElseIf xsn = "KERFOFF" Then
                        Kerf.Add(polyll)
                    ElseIf xsn = "KERFLEFT" Then
                        Kerf.Add(polyll)
                    ElseIf xsn = "KERFRIGHT" Then
                        Kerf.Add(polyll)
                    ElseIf xsn = "MARKER" Then
                        Markers.Add(polyll)
                    End If
                End If
            Next
            Maxp = New xPoint(-9.0E+200, -9.0E+200)
            Minp = New xPoint(9.0E+200, 9.0E+200)
            ' Lower-priority groups are not merged once a higher one exists, so a kerf reaching
            ' past the outline does not widen the part; GetMaxpAndMinp, by contrast, merges them.
            If Outside.Count > 0 Then
                For shapeIndex = 0 To Outside.Count - 1
                    polyll = Outside(shapeIndex)
                    polyll.GetMaxpAndMinp(Maxp2, Minp2)
                    Maxp.X = Math.Max(Maxp.X, Maxp2.X)
                    Maxp.Y = Math.Max(Maxp.Y, Maxp2.Y)
                    Minp.X = Math.Min(Minp.X, Minp2.X)
                    Minp.Y = Math.Min(Minp.Y, Minp2.Y)
                Next
            ElseIf Kerf.Count > 0 Then
                For shapeIndex = 0 To Kerf.Count - 1
                    polyll = Kerf(shapeIndex)
                    polyll.GetMaxpAndMinp(Maxp2, Minp2)
                    Maxp.X = Math.Max(Maxp.X, Maxp2.X)
                    Maxp.Y = Math.Max(Maxp.Y, Maxp2.Y)
                    Minp.X = Math.Min(Minp.X, Minp2.X)
                    Minp.Y = Math.Min(Minp.Y, Minp2.Y)
                Next
            ElseIf inside.Count > 0 Then
                For shapeIndex = 0 To inside.Count - 1
                    polyll = inside(shapeIndex)
                    polyll.GetMaxpAndMinp(Maxp2, Minp2)
                    Maxp.X = Math.Max(Maxp.X, Maxp2.X)
                    Maxp.Y = Math.Max(Maxp.Y, Maxp2.Y)
                    Minp.X = Math.Min(Minp.X, Minp2.X)
                    Minp.Y = Math.Min(Minp.Y, Minp2.Y)
                Next
            ElseIf Markers.Count > 0 Then
                For shapeIndex = 0 To Markers.Count - 1
                    polyll = Markers(shapeIndex)
                    polyll.GetMaxpAndMinp(Maxp2, Minp2)
                    Maxp.X = Math.Max(Maxp.X, Maxp2.X)
                    Maxp.Y = Math.Max(Maxp.Y, Maxp2.Y)
                    Minp.X = Math.Min(Minp.X, Minp2.X)
                    Minp.Y = Math.Min(Minp.Y, Minp2.Y)
                Next
            Else
                Maxp = New xPoint(0, 0)
                Minp = Maxp
            End If
            _PartWidth = Math.Abs(Maxp.X - Minp.X)
            _PartHeight = Math.Abs(Maxp.Y - Minp.Y)
        End If
    End Sub
    ''' <summary>
    ''' Moves the part so the centre of its box lands on (0,0), choosing the box group with the same
    ''' priority as GetWidthAndHeight. _Shapes is rebuilt in the order points, OUTSIDE, INSIDE,
    ''' kerf, MARKER, text. Polylines on other layers, and shapes of other types, are not put back.
    ''' </summary>
    Public Sub SetBpToCenter()
        Dim shapeIndex As Long
        Dim Outside, inside, Kerf As New ArrayList
        Dim Markers As New ArrayList
        Dim textShapes As New ArrayList
        Dim Points As New ArrayList
        Dim Maxp, Minp As xPoint
        Dim Maxp2 As New xPoint(0, 0), Minp2 As New xPoint(0, 0)
        Dim Tp As New xPoint(0, 0)
        Dim Cp As xPoint
        Dim Polyg As xPolyline, Text1 As xText
        Dim xsn As String
        If _Shapes.Count > 0 Then
            For shapeIndex = 0 To _Shapes.Count - 1
                If UCase(CType(_Shapes(shapeIndex), xShape).ShapeType) = "TEXT" Then
                    Text1 = _Shapes(shapeIndex)
                    textShapes.Add(Text1)
                ElseIf UCase(CType(_Shapes(shapeIndex), xShape).ShapeType) = UCase("Point") Then
                    Cp = _Shapes(shapeIndex)
                    Points.Add(Cp)
                ElseIf UCase(CType(_Shapes(shapeIndex), xShape).ShapeType) = "POLYLINE" Then
                    Polyg = _Shapes(shapeIndex)
                    xsn = UCase(Polyg.Layer)
                    If xsn = "OUTSIDE" Then
                        Outside.Add(Polyg)
                    ElseIf xsn = "INSIDE" Then
                        inside.Add(Polyg)
                    ElseIf xsn = "KERFOFF" Then
                        Kerf.Add(Polyg)
                    ElseIf xsn = "KERFLEFT" Then
                        Kerf.Add(Polyg)
                    ElseIf xsn = "KERFRIGHT" Then
                        Kerf.Add(Polyg)
                    ElseIf xsn = "MARKER" Then
                        Markers.Add(Polyg)
                    End If
                End If
            Next
            Maxp = New xPoint(-9.0E+200, -9.0E+200)
            Minp = New xPoint(9.0E+200, 9.0E+200)
            If Outside.Count > 0 Then
                For shapeIndex = 0 To Outside.Count - 1
                    Polyg = Outside(shapeIndex)
                    Polyg.GetMaxpAndMinp(Maxp2, Minp2)
                    Maxp.X = Math.Max(Maxp.X, Maxp2.X)
                    Maxp.Y = Math.Max(Maxp.Y, Maxp2.Y)
                    Minp.X = Math.Min(Minp.X, Minp2.X)
                    Minp.Y = Math.Min(Minp.Y, Minp2.Y)
                Next
            ElseIf Kerf.Count > 0 Then
                For shapeIndex = 0 To Kerf.Count - 1
                    Polyg = Kerf(shapeIndex)
                    Polyg.GetMaxpAndMinp(Maxp2, Minp2)
                    Maxp.X = Math.Max(Maxp.X, Maxp2.X)
                    Maxp.Y = Math.Max(Maxp.Y, Maxp2.Y)
                    Minp.X = Math.Min(Minp.X, Minp2.X)
                    Minp.Y = Math.Min(Minp.Y, Minp2.Y)
                Next
            ElseIf inside.Count > 0 Then
                For shapeIndex = 0 To inside.Count - 1
                    Polyg = inside(shapeIndex)
                    Polyg.GetMaxpAndMinp(Maxp2, Minp2)
                    Maxp.X = Math.Max(Maxp.X, Maxp2.X)
                    Maxp.Y = Math.Max(Maxp.Y, Maxp2.Y)
                    Minp.X = Math.Min(Minp.X, Minp2.X)
                    Minp.Y = Math.Min(Minp.Y, Minp2.Y)
                Next
            ElseIf Markers.Count > 0 Then
                For shapeIndex = 0 To Markers.Count - 1
                    Polyg = Markers(shapeIndex)
                    Polyg.GetMaxpAndMinp(Maxp2, Minp2)
                    Maxp.X = Math.Max(Maxp.X, Maxp2.X)
                    Maxp.Y = Math.Max(Maxp.Y, Maxp2.Y)
                    Minp.X = Math.Min(Minp.X, Minp2.X)
                    Minp.Y = Math.Min(Minp.Y, Minp2.Y)
                Next
            Else
                Maxp = New xPoint(0, 0)
                Minp = Maxp
            End If
            ' Example: a box from (0,0) to (200,100) gives a centre of (100,50), and each shape's
            ' Move receives that centre and (0,0).
            Dim xcn As New xPoint((Maxp.X + Minp.X) / 2, (Maxp.Y + Minp.Y) / 2)
            Tp = New xPoint(0, 0)
            ' The list can be replaced before the moves because every kept shape is already held
            ' in a group list.
            _Shapes = New ArrayList
            If Points.Count > 0 Then
                For Each Cp In Points
                    Cp.Move(xcn, Tp)
                    _Shapes.Add(Cp)
                Next
            End If
            If Outside.Count > 0 Then
                For shapeIndex = 0 To Outside.Count - 1
                    Polyg = Outside(shapeIndex)
                    Polyg.Move(xcn, Tp)
                    _Shapes.Add(Polyg)
                Next
            End If
            If inside.Count > 0 Then
                For shapeIndex = 0 To inside.Count - 1
                    Polyg = inside(shapeIndex)
                    Polyg.Move(xcn, Tp)
                    _Shapes.Add(Polyg)
                Next
            End If
            If Kerf.Count > 0 Then
                For shapeIndex = 0 To Kerf.Count - 1
                    Polyg = Kerf(shapeIndex)
                    Polyg.Move(xcn, Tp)
                    _Shapes.Add(Polyg)
                Next
            End If
            If Markers.Count > 0 Then
                For shapeIndex = 0 To Markers.Count - 1
                    Polyg = Markers(shapeIndex)
                    Polyg.Move(xcn, Tp)
                    _Shapes.Add(Polyg)
                Next
            End If
            If textShapes.Count > 0 Then
                For shapeIndex = 0 To textShapes.Count - 1
                    Text1 = textShapes(shapeIndex)
                    Text1.Move(xcn, Tp)
                    _Shapes.Add(Text1)
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' True when at least one polyline sits on OUTSIDE, INSIDE or a kerf layer, compared
    ''' case-insensitively; markers, points and text alone give False.
    ''' </summary>
    Public Function HaveCutting() As Boolean
        Dim shapeIndex As Long, polyll As xPolyline, Outsl As xShape
        Dim Retn As Boolean = False
        If _Shapes.Count > 0 Then
            For shapeIndex = 0 To _Shapes.Count - 1
                Outsl = _Shapes(shapeIndex)
                If UCase(Outsl.ShapeType) = UCase("Polyline") Then
                    polyll = Outsl
                    If UCase(polyll.Layer) = "OUTSIDE" Or UCase(polyll.Layer) = "INSIDE" Or UCase(polyll.Layer) = "KERFOFF" Or UCase(polyll.Layer) = "KERFLEFT" Or UCase(polyll.Layer) = "KERFRIGHT" Then Retn = True
                End If
            Next
        End If
        Return Retn
    End Function
    ''' <summary>
    ''' Largest area among the cutting polylines: GetArea for OUTSIDE and INSIDE, bounding-box area
    ''' for kerf pieces. Example: a kerf spanning 100 by 40 counts as 4000. Returns 0 when the part
    ''' has none.
    ''' </summary>
    Public Function GetMaxOutArea() As Double
        Dim shapeIndex As Long
        Dim ServLD As New xPoint(0, 0), Servp As New xPoint(0, 0)
        Dim Dpolyline As xPolyline
        Dim temp As xShape
        Dim Nm As Double = 0.0
        If _Shapes.Count > 0 Then
            For shapeIndex = 0 To _Shapes.Count - 1
                temp = _Shapes(shapeIndex)
                If UCase(temp.ShapeType) = UCase("Polyline") Then
                    Dpolyline = temp
                    If UCase(Dpolyline.Layer) = "OUTSIDE" Or UCase(Dpolyline.Layer) = "INSIDE" Then
                        Nm = Math.Max(Nm, Dpolyline.GetArea)
                    ElseIf UCase(Dpolyline.Layer) = "KERFOFF" Or UCase(Dpolyline.Layer) = "KERFLEFT" Or UCase(Dpolyline.Layer) = "KERFRIGHT" Then
                        ' Following the parameter order of GetMaxpAndMinp, Servp receives the
                        ' maximum corner and ServLD the minimum.
                        Dpolyline.GetMaxpAndMinp(Servp, ServLD)
                        Nm = Math.Max(Nm, Math.Abs(Servp.X - ServLD.X) * Math.Abs(Servp.Y - ServLD.Y))
                    End If
                End If
            Next
        End If
        Return Nm
    End Function
    ''' <summary>
    ''' Builds a new list from what each shape's Rotation returns for Bp and Ang. Any ShapeType
    ''' other than polyline or point is cast to xText. An empty part is left as it is.
    ''' </summary>
    Public Sub Rotation(ByRef Bp As xPoint, ByVal Ang As Double)
        Dim shapeIndex As Long
        Dim rotatedShapes As New ArrayList
        Dim tmpshape As xShape
        Dim Dpolyline As xPolyline
        Dim Dpoint As xPoint
        Dim Dtext As xText
        If _Shapes.Count > 0 Then
            For shapeIndex = 0 To _Shapes.Count - 1
                tmpshape = _Shapes(shapeIndex)
                If UCase(tmpshape.ShapeType) = "POLYLINE" Then
                    Dpolyline = tmpshape
                    rotatedShapes.Add(Dpolyline.Rotation(Bp, Ang))
                ElseIf UCase(tmpshape.ShapeType) = "POINT" Then
                    Dpoint = tmpshape
                    rotatedShapes.Add(Dpoint.Rotation(Bp, Ang))
                Else
                    Dtext = tmpshape
                    rotatedShapes.Add(Dtext.Rotation(Bp, Ang))
                End If
            Next
            _Shapes = rotatedShapes
        End If
    End Sub
    ''' <summary>
    ''' Same dispatch as Rotation. Points are mirrored by calling SetMir on the object itself and
    ''' are then kept, while polylines and texts are replaced by the value their SetMir returns.
    ''' </summary>
    Public Sub SetMir(ByRef Bp As xPoint)
        Dim shapeIndex As Long
        Dim mirroredShapes As New ArrayList
        Dim tmpshape As xShape
        Dim Dpolyline As xPolyline
        Dim Dpoint As xPoint
        Dim Dtext As xText
        If _Shapes.Count > 0 Then
            For shapeIndex = 0 To _Shapes.Count - 1
                tmpshape = _Shapes(shapeIndex)
                If UCase(tmpshape.ShapeType) = "POLYLINE" Then
                    Dpolyline = tmpshape
                    mirroredShapes.Add(Dpolyline.SetMir(Bp))
                ElseIf UCase(tmpshape.ShapeType) = "POINT" Then
                    Dpoint = tmpshape
                    Dpoint.SetMir(Bp)
                    mirroredShapes.Add(Dpoint)
                Else
                    Dtext = tmpshape
                    mirroredShapes.Add(Dtext.SetMir(Bp))
                End If
            Next
            _Shapes = mirroredShapes
        End If
    End Sub
    ''' <summary>
    ''' Draws the shapes into DrawBox and selects them together with a name label. The selection
    ''' becomes a block named after the part and given _Note, and the selected entities are then
    ''' deleted and the selection cleared. Returns the result of the block call, or 0 when the part
    ''' has no shapes. Shapes other than polyline, point, line and text are not drawn.
    ''' </summary>
    Public Function CreateToBox(ByRef DrawBox As AxMICRODRAWOCXLib.AxMicroDrawOcx) As Long
        Dim shapeIndex As Long
        Dim drawnIds As New ArrayList
        Dim textShape As xText
        Dim PI As xPoint
        Dim Polyline, Dpolyline As xPolyline
        Dim Line1 As xLine
        Dim selectResult As Integer, idIndex As Long
        Dim UCasess As String
        Dim xc As xShape
        Dim pointCircle As xCircle
        textShape = New xText("", New xPoint(0.0, 0.0), "", 0.0, 0.0, 1.0, Alignment.BOTTOM_LEFT)
        Polyline = New xPolyline
        xc = New xShape(1000000, "0", "Shape", "")
        DrawBox.SetActive()
        If Me.Shapes.Count > 0 Then
            ' Clears any earlier selection so that only this part's entities go into the block.
            DrawBox.ClearSelectlist(selectResult)
            For shapeIndex = 0 To Shapes.Count - 1
                xc = Shapes(shapeIndex)
                UCasess = UCase(xc.ShapeType)
                If UCasess = "POLYLINE" Then
                    Dpolyline = xc
                    drawnIds.Add(Dpolyline.DrawMe(DrawBox))
                ElseIf UCasess = "POINT" Then
                    PI = xc
                    drawnIds.Add(PI.DrawMe(DrawBox))
                    ' SCREW points get two circles, of radius 2.5 and 2.0; other points get a
                    ' single circle of radius 2.5. The circles take the point's layer.
                    If UCase(PI.Layer) = "SCREW" Then
                        pointCircle = New xCircle(PI.X, PI.Y, 2.5)
                        pointCircle.Layer = PI.Layer
                        drawnIds.Add(pointCircle.DrawMe(DrawBox))
                        pointCircle = New xCircle(PI.X, PI.Y, 2.0)
                        pointCircle.Layer = PI.Layer
                        drawnIds.Add(pointCircle.DrawMe(DrawBox))
                    Else
                        pointCircle = New xCircle(PI.X, PI.Y, 2.5)
                        pointCircle.Layer = PI.Layer
                        drawnIds.Add(pointCircle.DrawMe(DrawBox))
                    End If

                ElseIf UCasess = "LINE" Then
                    Line1 = xc
                    drawnIds.Add(Line1.DrawMe(DrawBox))
                ElseIf UCasess = "TEXT" Then
                    textShape = xc
                    drawnIds.Add(textShape.DrawMe(DrawBox))
                End If
            Next

            ' Only handles gathered in drawnIds are selected, so only they end up in the block.
            For idIndex = 0 To drawnIds.Count - 1
                DrawBox.AddObjectToSelectList(drawnIds(idIndex), selectResult)
            Next
            ' The name label sits at (0,0) on layer ZSQ with height MySet.PartNameHeight, and it
            ' is selected with the rest so it ends up in the block.
            textShape = New xText(_PartName, New xPoint(0.0, 0.0), "romans", 0.0, MySet.PartNameHeight, 1.0, Alignment.BOTTOM_LEFT)
            textShape.Layer = "ZSQ"
            drawnIds.Add(textShape.DrawMe(DrawBox))
            DrawBox.AddObjectToSelectList(drawnIds(drawnIds.Count - 1), selectResult)
            CreateToBox = DrawBox.CreateBlockBySelectObjectList(_PartName, 0.0, 0.0, _Note)
            ' Once the block exists, deleting the selection removes the loose entities that were
            ' just drawn to build it.
            DrawBox.DeleteObject(MICRODRAWOCXLib.ENTITY_OPTION.ENTLIST_SELECTED)
            DrawBox.ClearSelectlist(selectResult)
        End If

    End Function
    ''' <summary>
    ''' Like CreateToBox, but with no name label and no circles around points. drawnIds has one slot per
    ''' shape, and a shape of any other type leaves its slot at 0.
    ''' </summary>
    Public Function CreateToBoxWithOutName(ByRef DrawBox As AxMICRODRAWOCXLib.AxMicroDrawOcx) As Long
        Dim shapeIndex As Long
        Dim drawnIds() As Long
        Dim textShape As xText
        Dim PI As xPoint
        Dim Polyline, Dpolyline As xPolyline
        Dim Line1 As xLine
        Dim selectResult As Integer
        Dim UCasess As String
        Dim xc As xShape
        textShape = New xText("", New xPoint(0.0, 0.0), "", 0.0, 0.0, 1.0, Alignment.BOTTOM_LEFT)
        Polyline = New xPolyline
        xc = New xShape(1000000, "0", "Shape", "")
        DrawBox.SetActive()
        If Me.Shapes.Count > 0 Then
            ' One slot per shape, so drawnIds(shapeIndex) pairs with Shapes(shapeIndex).
            ReDim drawnIds(Me.Shapes.Count - 1)
            DrawBox.ClearSelectlist(selectResult)
            For shapeIndex = 0 To Shapes.Count - 1
                xc = Shapes(shapeIndex)
                UCasess = UCase(xc.ShapeType)
                If UCasess = "POLYLINE" Then
                    Dpolyline = xc
                    drawnIds(shapeIndex) = Dpolyline.DrawMe(DrawBox)
                ElseIf UCasess = "LINE" Then
                    Line1 = xc
                    drawnIds(shapeIndex) = Line1.DrawMe(DrawBox)
                ElseIf UCasess = "POINT" Then
                    PI = xc
                    drawnIds(shapeIndex) = PI.DrawMe(DrawBox)
                ElseIf UCasess = "TEXT" Then
                    textShape = xc
                    drawnIds(shapeIndex) = textShape.DrawMe(DrawBox)
                End If
                DrawBox.AddObjectToSelectList(drawnIds(shapeIndex), selectResult)
            Next
            DrawBox.AddObjectToSelectList(drawnIds(Shapes.Count - 1), selectResult)
            ' Same block call as CreateToBox, with the part name, 0, 0 and _Note.
            CreateToBoxWithOutName = DrawBox.CreateBlockBySelectObjectList(_PartName, 0, 0, _Note)
            DrawBox.DeleteObject(MICRODRAWOCXLib.ENTITY_OPTION.ENTLIST_SELECTED)
            DrawBox.ClearSelectlist(selectResult)
        End If

    End Function
    ''' <summary>
    ''' Redraws the part on its own. NewFile("") starts a fresh drawing in DrawBox, CreateLayers
    ''' runs on it, and then each polyline, line, point and text is drawn. No selection or block is
    ''' made, and with no shapes the drawing is not cleared.
    ''' </summary>
    Public Sub UpdateToBox(ByRef DrawBox As AxMICRODRAWOCXLib.AxMicroDrawOcx)
        Dim shapeIndex As Long
        Dim drawnIds() As Long
        Dim textShape As xText
        Dim PI As xPoint
        Dim Polyline, Dpolyline As xPolyline
        Dim Line1 As xLine
        Dim UCasess As String
        Dim xc As xShape
        textShape = New xText("", New xPoint(0.0, 0.0), "", 0.0, 0.0, 1.0, Alignment.BOTTOM_LEFT)
        Polyline = New xPolyline
        xc = New xShape(1000000, "0", "Shape", "")
        DrawBox.SetActive()
        If Me.Shapes.Count > 0 Then
            ReDim drawnIds(Me.Shapes.Count - 1)
            DrawBox.NewFile("")
            CreateLayers(DrawBox)
            For shapeIndex = 0 To Shapes.Count - 1
                xc = Shapes(shapeIndex)
                UCasess = UCase(xc.ShapeType)
                If UCasess = "POLYLINE" Then
                    Dpolyline = xc
                    drawnIds(shapeIndex) = Dpolyline.DrawMe(DrawBox)
                ElseIf UCasess = "LINE" Then
                    Line1 = xc
                    drawnIds(shapeIndex) = Line1.DrawMe(DrawBox)
                ElseIf UCasess = "POINT" Then
                    PI = xc
                    drawnIds(shapeIndex) = PI.DrawMe(DrawBox)
                ElseIf UCasess = "TEXT" Then
                    textShape = xc
                    drawnIds(shapeIndex) = textShape.DrawMe(DrawBox)
                End If
            Next

        End If

    End Sub
#End Region
End Class
