''' <summary>
''' Models an arc on the inherited xCircle by adding two angles, Sang and Eang, and derives the rest
''' from them: end points, sweep, bounding box, nearest point and distance, bulge, length, area and
''' sampled points. GetAllAngle is the hub: it calls SetAngale, which folds both stored angles into
''' 0..2π, so most methods rewrite Sang and Eang in place. It then measures the sweep from Sang to
''' Eang in the direction of increasing angle. The intersection overloads take the base class's
''' circle hits and drop those outside that sweep. GetStartPoint and GetEndPoint cache their results
''' in _Sp and _Ep, which later readers refresh before use.
''' </summary>
Public Class xArc
    Inherits xCircle
    ''' <summary>
    ''' All arguments default to 0.0, so New() gives an arc with zero R and zero sweep; the angles
    ''' are stored as given and are only folded into 0..2π when a method calls SetAngale.
    ''' </summary>
    Public Sub New(Optional ByVal Cp_X As Double = 0.0#, Optional ByVal Cp_Y As Double = 0.0#, Optional ByVal R_ As Double = 0.0#, Optional ByVal Sang_ As Double = 0.0#, Optional ByVal Eang_ As Double = 0.0#)

        MyBase.New(Cp_X, Cp_Y, R_)
        ShapeType = "Arc"
        Me.Sang = Sang_
        Me.Eang = Eang_
    End Sub
#Region "参数"
    ''' <summary>
    ''' _Sp and _Ep hold the last points computed by GetStartPoint and GetEndPoint; they are Nothing
    ''' until one of those runs and go stale if Cp, R or the angles change, so every reader below
    ''' calls those methods first.
    ''' </summary>
    Private _Sang, _Eang As Double
    Private _Sp, _Ep As xPoint

    ''' <summary>
    ''' The setter accepts any value, negative or above 2π; no folding happens here.
    ''' </summary>
    Public Property Sang() As Double
        Get
            Return _Sang
        End Get
        Set(ByVal value As Double)
            _Sang = value
        End Set
    End Property

    Public Property Eang() As Double
        Get
            Return _Eang
        End Get
        Set(ByVal value As Double)
            _Eang = value
        End Set
    End Property
#End Region
#Region "方法"
#Region "起点与终点"
    '求起点
    Public Function GetStartPoint() As xPoint
        ' Folds the angles first, so Sang is stored within 0..2π before the point is computed and
        ' cached in _Sp.
        Me.SetAngale()
        Me._Sp = Me.Cp.Polar(Me.Sang, Me.R)
        Return Me._Sp
    End Function
    '求终点
    Public Function GetEndPoint() As xPoint
        Me.SetAngale()
        Me._Ep = Me.Cp.Polar(Me.Eang, Me.R)
        Return Me._Ep
    End Function


    ''' <summary>
    ''' Folds Sang and Eang into 0..2π by repeatedly adding or subtracting 2π, so 7 becomes about
    ''' 0.717. Both bounds stay reachable, so exactly 2π is kept as 2π. The loops run once per turn,
    ''' so a huge value costs many passes, and NaN is left unchanged because every comparison is
    ''' false.
    ''' </summary>
    Private Sub SetAngale()
        Do While Me.Sang > 2 * Math.PI
            Me.Sang = Me.Sang - 2 * Math.PI
        Loop
        Do While Me.Sang < 0
            Me.Sang = Me.Sang + 2 * Math.PI
        Loop
        Do While Me.Eang > 2 * Math.PI
            Me.Eang = Me.Eang - 2 * Math.PI
        Loop
        Do While Me.Eang < 0
            Me.Eang = Me.Eang + 2 * Math.PI
        Loop
    End Sub

    ''' <summary>
    ''' Sweep from Sang to Eang going the way of increasing angle: Sang = 5.5 and Eang = 0.5 give
    ''' −5.0, wrapped to about 1.283. Equal angles give 0, not a full turn, but Sang = 0 with Eang =
    ''' 2π gives 2π because SetAngale keeps 2π.
    ''' </summary>
    Public Function GetAllAngle() As Double
        Me.SetAngale()
        Dim Angle As Double = Me.Eang - Me.Sang
        Do While Angle > 2 * Math.PI
            Angle = Angle - 2 * Math.PI
        Loop
        Do While Angle < 0
            Angle = Angle + 2 * Math.PI
        Loop

        Return Angle
    End Function
#End Region
#Region "相交 重载父类"
    Public Overloads Function IntersAline(ByVal Aline As xLine) As ArrayList

        Dim List As New ArrayList
        List = MyBase.IntersAline(Aline)
        If List.Count > 0 Then
            Dim I As Long
            Dim Ip As xPoint
            Dim Angle As Double
            ' Walks backward so RemoveAt does not shift the indices still to be visited.
            For I = List.Count - 1 To 0 Step -1
                Ip = List(I)
                Angle = Me.Cp.GetAngle(Ip)
                ' A hit is kept when its angle from Cp, offset by Sang and passed through
                ' Graphic.SetAngtoPi2, does not exceed the sweep. For example, with Sang = 0 and a
                ' sweep of π/2, a hit at π/4 stays and one at π is removed.
                If Graphic.SetAngtoPi2(Angle - Me.Sang) > GetAllAngle() Then List.RemoveAt(I)
            Next
        End If

        Return List
    End Function

    ''' <summary>
    ''' Same filtering as IntersAline, applied to the hits between this arc's circle and another
    ''' circle; the other circle's hits are not trimmed.
    ''' </summary>
    Public Overloads Function IntersAcircle(ByVal Acircle As xCircle) As ArrayList

        Dim List As New ArrayList
        List = MyBase.IntersAcircle(Acircle)
        If List.Count > 0 Then
            Dim I As Long
            Dim Ip As xPoint
            Dim Angle As Double
            For I = List.Count - 1 To 0 Step -1
                Ip = List(I)
                Angle = Me.Cp.GetAngle(Ip)
                If Graphic.SetAngtoPi2(Angle - Me.Sang) > Me.GetAllAngle Then List.RemoveAt(I)
            Next
        End If

        Return List
    End Function
    ''' <summary>
    ''' Passes the other arc to the base circle-circle routine, which accepts it because xArc
    ''' inherits xCircle. It then drops a hit when it falls outside either arc's sweep, each judged
    ''' from that arc's own Cp and Sang.
    ''' </summary>
    Public Overloads Function IntersAarc(ByVal Aarc As xArc) As ArrayList

        Dim List As New ArrayList
        List = MyBase.IntersAcircle(Aarc)
        If List.Count > 0 Then
            Dim I As Long
            Dim Ip As xPoint
            Dim Angle, Angle1 As Double
            For I = List.Count - 1 To 0 Step -1
                Ip = List(I)
                Angle = Me.Cp.GetAngle(Ip)
                Angle1 = Aarc.Cp.GetAngle(Ip)
                ' Or evaluates both sides, so Aarc.GetAllAngle runs for every candidate and also
                ' folds the other arc's stored angles.
                If Graphic.SetAngtoPi2(Angle - Me.Sang) > Me.GetAllAngle Or Graphic.Set0toPi2(Angle1 - Aarc.Sang) > Aarc.GetAllAngle Then List.RemoveAt(I)
            Next
        End If

        Return List
    End Function
#End Region
    ''' <summary>
    ''' Rebuilds this arc from three points: Graphic.PpptoCenter gives Cp, and the winding test on
    ''' Sp, Mp, Ep only decides which of Sp and Ep supplies Sang and which supplies Eang.
    ''' </summary>
    Public Sub PpptoArc(ByVal Sp As xPoint, ByVal Mp As xPoint, ByVal Ep As xPoint)

        Dim List As New ArrayList
        List.Add(Sp)
        List.Add(Mp)
        List.Add(Ep)
        ' Sp is repeated at the end to close the point list before it is handed to the winding
        ' test.
        List.Add(Sp)
        Dim IsLCK As Boolean = Graphic.Isconterclockwise(List)
        Dim R1 As Double

        If IsLCK Then
            Me.Cp = Graphic.PpptoCenter(Sp, Mp, Ep)
            R1 = Me.Cp.Distance(Sp)
            Dim R2 As Double
            R2 = Me.Cp.Distance(Ep)
            Dim R3 As Double
            R3 = Me.Cp.Distance(Mp)
            ' R is the mean of the three distances from Cp, not any single one, so small
            ' differences among them average out; distances of 10, 10.002 and 9.998 give 10.
            Me.R = (R1 + R2 + R3) / 3
            Me.Sang = Me.Cp.GetAngle(Sp)
            Me.Eang = Me.Cp.GetAngle(Ep)
        Else

            Me.Cp = Graphic.PpptoCenter(Sp, Mp, Ep)
            R1 = Me.Cp.Distance(Sp)
            Dim R2 As Double
            R2 = Me.Cp.Distance(Ep)
            Dim R3 As Double
            R3 = Me.Cp.Distance(Mp)
            Me.R = (R1 + R2 + R3) / 3
            ' On the other winding the roles swap: Eang comes from Sp and Sang from Ep.
            Me.Eang = Me.Cp.GetAngle(Sp)
            Me.Sang = Me.Cp.GetAngle(Ep)
        End If
        ' Folds the new angles and refreshes _Sp and _Ep so the cached end points match the
        ' rebuilt arc.
        Me.GetStartPoint()
        Me.GetEndPoint()
    End Sub


    '求最大值最小值
    Public Sub GetMaxpAndMinp(ByRef Maxp As xPoint, ByRef Minp As xPoint)
        ' Builds a bounding box from the start point, each axis-extreme point of the circle (Cp ±
        ' R along X or Y) that the sweep crosses, and the end point, then takes per-coordinate
        ' minimum and maximum. Maxp and Minp are replaced with new objects, overwriting the
        ' caller's references.
        Dim Sp, Ep As New xPoint(0, 0)
        Sp = Me.GetStartPoint()
        Ep = Me.GetEndPoint()

        Dim PList(0) As xPoint
        PList(0) = New xPoint(Sp)
        Dim AllAngle As Double = Me.GetAllAngle

        Dim Sang, Eang As Double
        ' Both angles are wrapped and passed through General.Rtoa so they match the 90/180/270/360
        ' bounds tested below. The −0.00001 tolerance lets a value a hair below 0 still count as
        ' the first range.
        Sang = General.Rtoa(Graphic.Set0toPi2(Me.Sang))
        Eang = General.Rtoa(Graphic.Set0toPi2(Me.Eang))
        ' Each branch appends, in sweep order, the extremes passed between Sang's range and
        ' Eang's. From 0–90 to 180–270, for example, the arc passes the top (Cp.Y + R) and then
        ' the left (Cp.X − R).
        If Sang >= -0.00001 And Sang < 90 Then
            If Eang >= -0.00001 And Eang < 90 Then
                ' When both ends fall in the same range, an Eang behind Sang means the arc runs
                ' nearly a full turn and passes all four extremes; otherwise only the two ends
                ' matter. The test uses the stored fields, which GetStartPoint has already folded.
                If Me.Eang < Me.Sang Then
                    ReDim Preserve PList(5)
                    PList(1) = New xPoint(Me.Cp.X, Me.Cp.Y + Me.R)
                    PList(2) = New xPoint(Me.Cp.X - Me.R, Me.Cp.Y)
                    PList(3) = New xPoint(Me.Cp.X, Me.Cp.Y - Me.R)
                    PList(4) = New xPoint(Me.Cp.X + Me.R, Me.Cp.Y)
                    PList(5) = New xPoint(Ep.X, Ep.Y)
                Else
                    ReDim Preserve PList(1)
                    PList(1) = New xPoint(Ep)
                End If

            ElseIf Eang >= 90 And Eang < 180 Then
                ReDim Preserve PList(2)
                PList(1) = New xPoint(Me.Cp.X, Me.Cp.Y + Me.R)
                PList(2) = New xPoint(Ep)
            ElseIf Eang >= 180 And Eang < 270 Then
                ReDim Preserve PList(3)
                PList(1) = New xPoint(Me.Cp.X, Me.Cp.Y + Me.R)
                PList(2) = New xPoint(Me.Cp.X - Me.R, Me.Cp.Y)
                PList(3) = New xPoint(Ep)
            ElseIf Eang >= 270 And Eang < 360 Then
                ReDim Preserve PList(4)
                PList(1) = New xPoint(Me.Cp.X, Me.Cp.Y + Me.R)
                PList(2) = New xPoint(Me.Cp.X - Me.R, Me.Cp.Y)
                PList(3) = New xPoint(Me.Cp.X, Me.Cp.Y - Me.R)
                PList(4) = New xPoint(Ep)
            End If

        ElseIf Sang >= 90 And Sang < 180 Then
            If Eang >= -0.00001 And Eang < 90 Then
                ReDim Preserve PList(4)
                PList(1) = New xPoint(Me.Cp.X - Me.R, Me.Cp.Y)
                PList(2) = New xPoint(Me.Cp.X, Me.Cp.Y - Me.R)
                PList(3) = New xPoint(Me.Cp.X + Me.R, Me.Cp.Y)
                PList(4) = New xPoint(Ep)
            ElseIf Eang >= 90 And Eang < 180 Then
                If Me.Eang > Me.Sang Then
                    ReDim Preserve PList(1)
                    PList(1) = New xPoint(Ep)
                Else
                    ReDim Preserve PList(5)
                    PList(1) = New xPoint(Me.Cp.X - Me.R, Me.Cp.Y)
                    PList(2) = New xPoint(Me.Cp.X, Me.Cp.Y - Me.R)
                    PList(3) = New xPoint(Me.Cp.X + Me.R, Me.Cp.Y)
                    PList(4) = New xPoint(Me.Cp.X, Me.Cp.Y + Me.R)
                    PList(5) = New xPoint(Ep)
                End If

            ElseIf Eang >= 180 And Eang < 270 Then

                ReDim Preserve PList(2)
                PList(1) = New xPoint(Me.Cp.X - Me.R, Me.Cp.Y)
                PList(2) = New xPoint(Ep)
            ElseIf Eang >= 270 And Eang < 360 Then
                ReDim Preserve PList(3)
                PList(1) = New xPoint(Me.Cp.X - Me.R, Me.Cp.Y)
                PList(2) = New xPoint(Me.Cp.X, Me.Cp.Y - Me.R)
                PList(3) = New xPoint(Ep)
            End If
        ElseIf Sang >= 180 And Sang < 270 Then
            If Eang >= -0.00001 And Eang < 90 Then
                ReDim Preserve PList(3)
                PList(1) = New xPoint(Me.Cp.X, Me.Cp.Y - Me.R)
                PList(2) = New xPoint(Me.Cp.X + Me.R, Me.Cp.Y)
                PList(3) = New xPoint(Ep)
            ElseIf Eang >= 90 And Eang < 180 Then
                ReDim Preserve PList(4)
                PList(1) = New xPoint(Me.Cp.X, Me.Cp.Y - Me.R)
                PList(2) = New xPoint(Me.Cp.X + Me.R, Me.Cp.Y)
                PList(3) = New xPoint(Me.Cp.X, Me.Cp.Y + Me.R)
                PList(4) = New xPoint(Ep)
            ElseIf Eang >= 180 And Eang < 270 Then
                If Me.Eang > Me.Sang Then
                    ReDim Preserve PList(1)
                    PList(1) = New xPoint(Ep)
                Else
                    ReDim Preserve PList(5)
                    PList(1) = New xPoint(Me.Cp.X, Me.Cp.Y - Me.R)
                    PList(2) = New xPoint(Me.Cp.X + Me.R, Me.Cp.Y)
                    PList(3) = New xPoint(Me.Cp.X, Me.Cp.Y + Me.R)
                    PList(4) = New xPoint(Me.Cp.X - Me.R, Me.Cp.Y)
                    PList(5) = New xPoint(Ep)
                End If

            ElseIf Eang >= 270 And Eang < 360 Then
                ReDim Preserve PList(2)
                PList(1) = New xPoint(Me.Cp.X, Me.Cp.Y - Me.R)
                PList(2) = New xPoint(Ep)
            End If
        ElseIf Sang >= 270 And Sang < 360 Then
            If Eang >= 0 And Eang < 90 Then
                ReDim Preserve PList(2)
                PList(1) = New xPoint(Me.Cp.X + Me.R, Me.Cp.Y)
                PList(2) = New xPoint(Ep)
            ElseIf Eang >= 90 And Eang < 180 Then
                ReDim Preserve PList(3)
                PList(1) = New xPoint(Me.Cp.X + Me.R, Me.Cp.Y)
                PList(2) = New xPoint(Me.Cp.X, Me.Cp.Y + Me.R)
                PList(3) = New xPoint(Ep)
            ElseIf Eang >= 180 And Eang < 270 Then
                ReDim Preserve PList(4)
                PList(1) = New xPoint(Me.Cp.X + Me.R, Me.Cp.Y)
                PList(2) = New xPoint(Me.Cp.X, Me.Cp.Y + Me.R)
                PList(3) = New xPoint(Me.Cp.X - Me.R, Me.Cp.Y)
                PList(4) = New xPoint(Ep)
            ElseIf Eang >= 270 And Eang < 360 Then
                If Me.Eang > Me.Sang Then
                    ReDim Preserve PList(1)
                    PList(1) = New xPoint(Ep)
                Else
                    ReDim Preserve PList(5)
                    PList(1) = New xPoint(Me.Cp.X + Me.R, Me.Cp.Y)
                    PList(2) = New xPoint(Me.Cp.X, Me.Cp.Y + Me.R)
                    PList(3) = New xPoint(Me.Cp.X - Me.R, Me.Cp.Y)
                    PList(4) = New xPoint(Me.Cp.X, Me.Cp.Y - Me.R)
                    PList(5) = New xPoint(Ep)
                End If

            End If
        End If

        ' For Cp = (0,0), R = 10, and angles mapping to 45 and 135, PList holds the start point,
        ' (0,10) and the end point. The box then spans about −7.07 to 7.07 in X and 7.07 to 10 in
        ' Y.
        Minp = New xPoint(PList(0))
        Maxp = New xPoint(Minp)
        ' Every matched branch adds at least the end point, so a single entry means no range
        ' matched; the box is then grown from points sampled by GetMZX at 0.25.
        If PList.Count > 1 Then

            Dim Row As Long
            For Row = 1 To UBound(PList)
                Minp.X = Math.Min(Minp.X, PList(Row).X)
                Minp.Y = Math.Min(Minp.Y, PList(Row).Y)
                Maxp.X = Math.Max(Maxp.X, PList(Row).X)
                Maxp.Y = Math.Max(Maxp.Y, PList(Row).Y)
            Next
        Else
            Dim PSList As ArrayList
            PSList = Me.GetMZX(0.25)
            Dim Row As Long
            For Row = 0 To PSList.Count - 1
                Dim Pp As xPoint = PSList(Row)
                Minp.X = Math.Min(Minp.X, Pp.X)
                Minp.Y = Math.Min(Minp.Y, Pp.Y)
                Maxp.X = Math.Max(Maxp.X, Pp.X)
                Maxp.Y = Math.Max(Maxp.Y, Pp.Y)
            Next

        End If

    End Sub
    '求点的垂足或最近端点
    Public Function GetPtoMePer(ByVal Ap As xPoint) As xPoint

        Dim RR As Double
        ' Nearest point on the arc to Ap: when the sweep exceeds Ap's angular offset from Sang,
        ' the result is Cp.Polar at Ap's angle and R. Otherwise it is a copy of the closer cached
        ' end point, with Sp winning a tie.
        RR = Me.Cp.Distance(Ap)
        Dim AngleP As Double
        AngleP = Me.Cp.GetAngle(Ap)

        Dim AngleA As Double
        AngleA = Me.GetAllAngle
        Dim TEang As Double
        ' AngleA is read first, and that call folds Sang, so this offset uses the folded value.
        ' Sang = 5.5 and AngleP = 0.2 give −5.3, wrapped to about 0.983.
        TEang = AngleP - Me.Sang
        Do While TEang > 2 * Math.PI
            TEang = TEang - 2 * Math.PI
        Loop
        Do While TEang < 0
            TEang = TEang + 2 * Math.PI
        Loop
        If AngleA > TEang Then
            Return Me.Cp.Polar(AngleP, Me.R)
        Else
            ' Refreshes the cached end points before _Sp and _Ep are read.
            Me.GetStartPoint()
            Me.GetEndPoint()
            Dim R1, R2 As Double
            R1 = Me._Sp.Distance(Ap)
            R2 = Me._Ep.Distance(Ap)
            If R1 > R2 Then
                Return New xPoint(Me._Ep)
            Else
                Return New xPoint(Me._Sp)
            End If
        End If
    End Function
    '求点到我的位置偏移
    Public Function GetPtoMeDis(ByVal Ap As xPoint) As Double

        Dim RR As Double
        ' Distance from Ap to the arc: within the sweep (boundary included here) it is the radial
        ' gap, so R = 10 and Ap at 13 from Cp give 3. Outside the sweep it is the distance to the
        ' nearer end point.
        RR = Me.Cp.Distance(Ap)
        Dim AngleP As Double
        AngleP = Me.Cp.GetAngle(Ap)

        Dim AngleA As Double
        AngleA = Me.GetAllAngle
        Dim TEang As Double
        TEang = AngleP - Me.Sang
        Do While TEang > 2 * Math.PI
            TEang = TEang - 2 * Math.PI
        Loop
        Do While TEang < 0
            TEang = TEang + 2 * Math.PI
        Loop
        If AngleA >= TEang Then
            Return Math.Abs(Me.R - RR)
        Else
            Me.GetStartPoint()
            Me.GetEndPoint()
            Dim R1, R2 As Double
            R1 = Me._Sp.Distance(Ap)
            R2 = Me._Ep.Distance(Ap)
            Return Math.Min(R1, R2)
        End If
    End Function

    '获得凸度
    Public Function GetBulge() As Double
        ' Tangent of a quarter of the sweep: a sweep of π gives 1 and a quarter turn about 0.414.
        ' The result is never negative because the sweep lies within 0..2π.
        Return Math.Tan(Me.GetAllAngle() / 4)
    End Function
    '获得弧长
    Public Function Length() As Double
        ' Sweep times R; equal angles give 0 rather than a full circumference.
        Return Me.GetAllAngle() * Me.R
    End Function
    '获得面积
    Public Function GetArea() As Double
        ' Refreshes _Sp and _Ep, which the chord length Rb and the point Amp are built from below.
        Me.GetStartPoint()
        Me.GetEndPoint()

        Dim Rb As Double
        Dim Amp As xPoint
        Rb = Me._Sp.Distance(_Ep)
        Amp = Me._Sp.Polar(Me._Sp.GetAngle(_Ep), Rb / 2)
        ' Sector area minus the triangle Cp, Sp, Ep, or plus it when the sweep exceeds a
        ' semicircle. Amp is the chord midpoint, so
        ' Cp.Distance(Amp) is the triangle's height. A quarter arc with R = 10 gives 78.54 −
        ' 14.142 × 7.071 / 2 = 28.54.
        If Me.GetAllAngle > Math.PI Then Return Math.Pow(Me.R, 2) * Me.GetAllAngle / 2 + Rb * Me.Cp.Distance(Amp) / 2
        Return Math.Pow(Me.R, 2) * Me.GetAllAngle / 2 - Rb * Me.Cp.Distance(Amp) / 2
    End Function
    ''' <summary>
    ''' Builds a new xPolyline through AddArctoNow and copies Layer and ID onto it.
    ''' </summary>
    Public Function ToPolyline() As xPolyline

        Dim NewPline As New xPolyline
        NewPline.AddArctoNow(Me)
        NewPline.Layer = Me.Layer
        NewPline.ID = Me.ID
        Return NewPline
    End Function

#Region "求轮廓曲线  分点"

    ''' <summary> 
    ''' 求取轮廓曲线 
    ''' </summary> 
    ''' <param name="Finess">计算精度</param>
    Public Function GetMZX(Optional ByVal Finess As Double = 0.5) As ArrayList

        ' Samples points from Sang across the sweep at equal angle steps, with each chord allowed
        ' to sit at most Finess inside the arc. HHJ = acos((R − Finess)/R) is half the angle one
        ' chord may span. For R = 10 and Finess = 0.5, HHJ ≈ 0.3176, and a sweep of π gives N =
        ' Int(π / 0.635) = 4.
        Dim PList As New ArrayList

        Try
            Dim h, HHJ, BX As Double
            Dim N As Long
            Dim AllAngle As Double = Me.GetAllAngle

            Dim NN As Long

            Dim I As Long

            H = Me.R - Finess
            ' When Finess is at least R, H is clamped to 0, giving HHJ = π/2.
            If H < 0 Then H = 0
            HHJ = Math.Acos(H / Me.R)

            N = Int(AllAngle / (HHJ * 2))   '确定需要把整个圆接近多少个正多边形的边

            ' N is held between 3 and 75, so tiny sweeps still give a polygon and large or fine
            ' ones do not produce unbounded point counts.
            If N < 3 Then
                N = 3
            End If
            If N > 75 Then
                N = 75
            End If

            NN = N

            BX = AllAngle / N    '所有小直线角度的增量

            ' The inclusive loop yields N + 1 points, so the last one lands at Sang plus the full
            ' sweep.
            For I = 0 To NN
                PList.Add(Me.Cp.Polar(Me.Sang + I * BX, Me.R))
            Next
        Catch ex As Exception
            ' The message is shown to the user and any points already added are still returned.
            MsgBox(ex.Message)
        End Try
        Return Plist

    End Function
    ''' <summary>
    ''' Splits the sweep into an even number of equal angle steps and returns ArcSteps + 1 points.
    ''' The step angle StepLen / R is capped at π/9, then raised to at least 2.5 / R, so the floor
    ''' wins when the two conflict.
    ''' </summary>
    Public Function GetSplitPsByStpAng(Optional ByVal StepLen As Double = 10) As ArrayList
        Dim PList As New ArrayList
        Dim StpAng As Double
        StpAng = Math.Min(StepLen / Me.R, Math.PI / 9)
        StpAng = Math.Max(StpAng, 2.5 / Me.R)

        Try
            Dim RTAng, SingleAng As Double
            Dim ArcSteps As Integer
            Dim ArcIdx As Integer

            RTAng = Me.GetAllAngle
            ArcSteps = Int(RTAng / StpAng)
            If ArcSteps < 2 Then ArcSteps = 2
            ' Storing the Double quotient in an Integer rounds half to even. So 10 becomes 5.5 → 6
            ' → 12, 9 becomes 5 → 10, and the minimum 2 becomes 1.5 → 2 → 4.
            ArcSteps = (ArcSteps + 1) / 2
            ArcSteps = ArcSteps * 2 '保证为偶数
            SingleAng = RTAng / ArcSteps
            For ArcIdx = 0 To ArcSteps
                PList.Add(Me.Cp.Polar(Me.Sang + ArcIdx * SingleAng, Me.R))
            Next
        Catch ex As Exception

        End Try
        Return Plist

    End Function

    ''' <summary>
    ''' Repeats the step count of GetSplitPsByStpAng and returns ArcSteps + 1 copies of Length /
    ''' ArcSteps, as many entries as that method returns points.
    ''' </summary>
    Public Function GetSplitDisByStpAng(Optional ByVal StepLen As Double = 10) As ArrayList
        Dim DisList As New ArrayList
        Dim StpAng As Double
        StpAng = Math.Min(StepLen / Me.R, Math.PI / 9)
        StpAng = Math.Max(StpAng, 2.5 / Me.R)

        Try
            Dim RTAng, SingleAng As Double
            Dim ArcSteps As Integer
            Dim ArcIdx As Integer

            RTAng = Me.GetAllAngle
            ArcSteps = Int(RTAng / StpAng)
            If ArcSteps < 2 Then ArcSteps = 2
            ArcSteps = (ArcSteps + 1) / 2
            ArcSteps = ArcSteps * 2 '保证为偶数
            Dim StpDis As Double
            StpDis = Me.Length / ArcSteps
            For ArcIdx = 0 To ArcSteps
                DisList.Add(StpDis)
            Next
        Catch ex As Exception

        End Try
        Return DisList

    End Function
#End Region

#Region "画图函数"
    ''' <summary>
    ''' Asks the late-bound DrawBox for an arc from Cp, R, Sang and Eang as currently stored, keeps
    ''' the returned handle in ID, and sets its layer string. On an exception the message is shown
    ''' and the function returns the Long default, 0.
    ''' </summary>
    Public Function DrawMe(ByRef DrawBox As Object) As Long
        Try

            ID = DrawBox.CreateArc(Cp.X, Cp.Y, R, Sang, Eang)
            DrawBox.SetString(ID, MICRODRAWOCXLib.STRING_OPTION.STRING_LAYER, Layer)

            Return ID
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
#End Region
#End Region
End Class
