''' <summary>
''' Models a circle by its centre Cp and radius R and supplies the geometry other code calls on it:
''' intersections with segments and circles, distance and nearest-point queries, point sampling and
''' a bounding box. Move, Rotation and SetMir act only on the centre point, and SetScale also scales
''' R, so every later query reads the transformed Cp and R. Offset and ToPolyline build new shapes
''' that keep Layer, and ToPolyline also keeps ID. DrawMe hands the circle to a late-bound drawing
''' object and stores the ID it returns, which ToPolyline then copies.
''' </summary>
Public Class xCircle
    Inherits xShape

    Private _Cp As xPoint
    Public Property Cp() As xPoint
        Get
            Return _Cp
        End Get
        Set(ByVal value As xPoint)
            _Cp = value
        End Set
    End Property

    Private _R As Double
    Public Property R() As Double
        Get
            Return _R
        End Get
        Set(ByVal value As Double)
            _R = value
        End Set
    End Property

    Sub New(Optional ByVal Cp_X As Double = 0, Optional ByVal Cp_Y As Double = 0, Optional ByVal R_ As Double = 0)
        MyBase.New(1000000, "0", "Circle", "")
        Cp = New xPoint(Cp_X, Cp_Y)
        R = R_
    End Sub

    ''' <summary>
    ''' Returns zero, one or two xPoint values where the circle meets segment Aline. Lines within
    ''' 1e-8 of vertical or horizontal are solved directly, and any other line as a quadratic in x.
    ''' A candidate is kept only if its distance to each end is at most the segment length, which
    ''' for a point on the line means it lies between the ends.
    ''' </summary>
    Function IntersAline(ByVal Aline As xLine) As ArrayList
        Dim p As New ArrayList
        ' A run-time error moves on to the next statement, so the points gathered so far are
        ' returned instead of an exception.
        On Error Resume Next
        If Math.Abs(Aline.Sp.X - Aline.Ep.X) < 1 * 10 ^ -8 Then
            If Aline.Sp.X > Cp.X - R And Aline.Sp.X < Cp.X + R Then
                Dim Px As New xPoint(0, 0)
                Px.X = Aline.Sp.X
                Px.Y = Cp.Y + Math.Sqrt(R ^ 2 - (Px.X - Cp.X) ^ 2)
                If Px.Distance(Aline.Sp) <= Aline.Length And Px.Distance(Aline.Ep) <= Aline.Length Then
                    p.Add(New xPoint(Px.X, Px.Y))
                End If
                Px.Y = Cp.Y - Math.Sqrt(R ^ 2 - (Px.X - Cp.X) ^ 2)
                If Px.Distance(Aline.Sp) <= Aline.Length And Px.Distance(Aline.Ep) <= Aline.Length Then
                    p.Add(New xPoint(Px.X, Px.Y))
                End If
            ElseIf Aline.Sp.X = Cp.X - R Or Aline.Sp.X = Cp.X + R Then
                Dim Px As New xPoint(0, 0)
                Px.X = Aline.Sp.X
                Px.Y = Cp.Y
                If Px.Distance(Aline.Sp) <= Aline.Length And Px.Distance(Aline.Ep) <= Aline.Length Then
                    p = New ArrayList
                    p.Add(New xPoint(Px.X, Px.Y))
                End If
            End If
        ElseIf Math.Abs(Aline.Sp.Y - Aline.Ep.Y) < 1 * 10 ^ -8 Then
            If Aline.Sp.Y > Cp.Y - R And Aline.Sp.Y < Cp.Y + R Then
                Dim Px As New xPoint(0, 0)
                Px.Y = Aline.Sp.Y
                Px.X = Cp.X + Math.Sqrt(R ^ 2 - (Px.Y - Cp.Y) ^ 2)
                If Px.Distance(Aline.Sp) <= Aline.Length And Px.Distance(Aline.Ep) <= Aline.Length Then
                    p = New ArrayList
                    p.Add(New xPoint(Px.X, Px.Y))

                End If
                Px = New xPoint(0, 0)
                Px.Y = Aline.Sp.Y
                Px.X = Cp.X - Math.Sqrt(R ^ 2 - (Px.Y - Cp.Y) ^ 2)
                If Px.Distance(Aline.Sp) <= Aline.Length And Px.Distance(Aline.Ep) <= Aline.Length Then
                    p.Add(New xPoint(Px.X, Px.Y))
                End If
            ElseIf Aline.Sp.Y = Cp.Y - R Or Aline.Sp.Y = Cp.Y + R Then
                Dim Px As New xPoint(0, 0)
                Px.X = Cp.X
                Px.Y = Aline.Sp.Y
                If Px.Distance(Aline.Sp) <= Aline.Length And Px.Distance(Aline.Ep) <= Aline.Length Then
                    p = New ArrayList
                    p.Add(New xPoint(Px.X, Px.Y))
                End If
            End If
        Else
            ' Substituting y = Ka*(x - Sp.X) + Sp.Y into the circle gives ArTa*x^2 + ArTb*x + ArTc
            ' = 0. Example: centre (0,0), R 5, segment (-10,-10) to (10,10): Ka 1, ArTa 2, ArTb 0,
            ' ArTc -25, discriminant 200, x = ±3.54, giving (3.54,3.54) and (-3.54,-3.54). A
            ' negative discriminant leaves the list empty.
            Dim Ka, Kb As Double
            Aline.GetAB(Ka, Kb)
            Dim ArTa As Double = Ka ^ 2 + 1
            Dim ArTb As Double = 2 * Ka * (Aline.Sp.Y - Ka * Aline.Sp.X) - 2 * Cp.X - 2 * Ka * Cp.Y
            Dim ArTc As Double = Cp.X ^ 2 + (Aline.Sp.Y - Ka * Aline.Sp.X) ^ 2 - 2 * Cp.Y * (Aline.Sp.Y - Ka * Aline.Sp.X) + Cp.Y ^ 2 - R ^ 2
            If ArTb ^ 2 - 4 * ArTa * ArTc > 0 Then
                If ArTa = 0 Then
                    Dim Px As New xPoint(0, 0)
                    Px.X = ArTc * -1 / (ArTb)
                    Px.Y = Ka * (Px.X - Aline.Sp.X) + Aline.Sp.Y
                    If Px.Distance(Aline.Sp) <= Aline.Length And Px.Distance(Aline.Ep) <= Aline.Length Then
                        p = New ArrayList
                        p.Add(New xPoint(Px.X, Px.Y))
                    End If
                Else
                    Dim Px As New xPoint(0, 0)
                    Px.X = (ArTb * -1 + Math.Sqrt(ArTb ^ 2 - 4 * ArTa * ArTc)) / (2 * ArTa)
                    Px.Y = Ka * (Px.X - Aline.Sp.X) + Aline.Sp.Y
                    If Px.Distance(Aline.Sp) <= Aline.Length And Px.Distance(Aline.Ep) <= Aline.Length Then
                        p = New ArrayList
                        p.Add(New xPoint(Px.X, Px.Y))
                    End If

                    Px = New xPoint(0, 0)
                    Px.X = (ArTb * -1 - Math.Sqrt(ArTb ^ 2 - 4 * ArTa * ArTc)) / (2 * ArTa)
                    Px.Y = Ka * (Px.X - Aline.Sp.X) + Aline.Sp.Y
                    If Px.Distance(Aline.Sp) <= Aline.Length And Px.Distance(Aline.Ep) <= Aline.Length Then
                        p.Add(New xPoint(Px.X, Px.Y))
                    End If

                End If
            ElseIf ArTb ^ 2 - 4 * ArTa * ArTc = 0 Then
                If Ka = 0 Then
                    Return p
                End If
                Dim Px As New xPoint(0, 0)
                Px.X = ArTb * -1 / (2 * ArTa)
                Px.Y = Ka * (Px.X - Aline.Sp.X) + Aline.Sp.Y
                If Px.Distance(Aline.Sp) <= Aline.Length And Px.Distance(Aline.Ep) <= Aline.Length Then
                    p = New ArrayList
                    p.Add(New xPoint(Px.X, Px.Y))
                End If
            End If
        End If
        Return p
    End Function

    ''' <summary>
    ''' Returns no point when the circles are apart or one lies wholly inside the other, one point
    ''' on exact tangency, and otherwise two.
    ''' </summary>
    Function IntersAcircle(ByVal Acircle As xCircle) As ArrayList
        Dim Ang, len, n, h As Double
        len = Cp.Distance(Acircle.Cp)
        Dim p As ArrayList = New ArrayList
        If len > R + Acircle.R Or len < Math.Abs(R - Acircle.R) Then
            Return p
        ElseIf len = R + Acircle.R Then
            p = New ArrayList

            p.Add(New xPoint(Cp.X, Cp.Y).Polar(New xPoint(Cp.X, Cp.Y).GetAngle(New xPoint(Acircle.Cp.X, Acircle.Cp.Y)), R))

            Return p
        ElseIf len = R - Acircle.R And len <> 0 Then
            p = New ArrayList

            p.Add(New xPoint(Cp.X, Cp.Y).Polar(New xPoint(Cp.X, Cp.Y).GetAngle(New xPoint(Acircle.Cp.X, Acircle.Cp.Y)), R))

            Return p
        ElseIf len = Acircle.R - R And len <> 0 Then
            p = New ArrayList

            ' When the other circle is larger, the touch point faces away from its centre, which
            ' is why PI is added.
            p.Add(New xPoint(Cp.X, Cp.Y).Polar(New xPoint(Cp.X, Cp.Y).GetAngle(New xPoint(Acircle.Cp.X, Acircle.Cp.Y)) + Math.PI, R))

            Return p
        Else
            ' n is the distance from Cp along the centre line to the common chord, and h is half
            ' that chord. Example: R 5 at (0,0) and 5 at (8,0): len 8, n = (64+25-25)/16 = 4, h 3,
            ' points (4,3) and (4,-3).
            n = (len ^ 2 + R ^ 2 - Acircle.R ^ 2) / (2 * len)
            h = Math.Sqrt(R ^ 2 - n ^ 2)
            Ang = Cp.GetAngle(Acircle.Cp)
            Dim Px = Cp.Polar(Ang, n)

            p = New ArrayList
            p.Add(Px.Polar(Ang + Math.PI / 2, h))
            p.Add(Px.Polar(Ang - Math.PI / 2, h))

            Return p
        End If
    End Function
    ''' <summary>
    ''' The array has Num+1 slots. The step accumulates in floating point, so the point at 2*PI,
    ''' which repeats the first, may or may not be produced.
    ''' </summary>
    Function Getdfpoint(ByVal Num As Long) As xPoint()
        Dim cn As Double = 2 * Math.PI / Num
        Dim K As Long = 0
        Dim Dfpoint(Num) As xPoint
        For I = 0 To 2 * Math.PI Step cn
            Dfpoint(K) = Cp.Polar(I, R)
            K = K + 1
        Next
        Return Dfpoint
    End Function
    ''' <summary>
    ''' Cn starts as the angle whose cosine is (R - Finess)/R, which keeps each chord's sag within
    ''' Finess. The clamp to -1 keeps Acos defined when Finess exceeds 2R. Example: R 10, Finess 0.5
    ''' gives Acos(0.95) = 0.318, then 19.8 steps, so Num is 19 and Cn is 0.331.
    ''' </summary>
    Function GetMZX(Optional ByVal Finess As Double = 0.5) As ArrayList
        Dim p As New ArrayList

        Dim Cn As Double = Math.Acos(Math.Max(-1.0, (R - Finess) / R))
        Dim Num As Long = Int(2 * Math.PI / Cn)
        If Num < 3 Then
            Num = 3
        End If
        Cn = 2 * Math.PI / Num
        For I = 0 To 2 * Math.PI Step Cn
            p.Add(Cp.Polar(I, R))
        Next
        Return p
    End Function
    ''' <summary>
    ''' This is the distance to the circumference, not to the centre. With centre (0,0) and R 5,
    ''' both (0,8) and (0,2) give 3.
    ''' </summary>
    Function GetPtoMeDis(ByVal Ap As xPoint) As Double
        Dim n As Double = Cp.Distance(Ap)
        Return Math.Abs(R - n)
    End Function
    Function GetPtoMePer(ByVal Ap As xPoint) As xPoint
        Dim Ang, len As Double
        len = Cp.Distance(Ap)
        Ang = Cp.GetAngle(Ap)
        Return Cp.Polar(Ang, R)
    End Function
    ''' <summary>
    ''' Moving a circle only relocates its centre, so R is left unchanged.
    ''' </summary>
    Sub Move(ByRef Spoint As xPoint, ByRef Epoint As xPoint)
        Cp.Move(Spoint, Epoint)
    End Sub
    ''' <summary>
    ''' Dis is added as given, so a negative value shrinks the copy. The ID is not carried over.
    ''' </summary>
    Function Offset(Optional ByVal Dis As Double = 0) As xCircle
        Dim p As xCircle = New xCircle(Cp.X, Cp.Y, R)
        p.R = p.R + Dis
        p.Layer = Layer
        Return p
    End Function
    Sub Rotation(ByRef Bp As xPoint, ByVal Ang As Double)
        Cp.Rotation(Bp, Ang)
    End Sub
    Sub SetMir(ByRef Bp As xPoint)
        Cp.SetMir(Bp)
    End Sub
    Sub SetScale(ByRef Bp As xPoint, ByVal Sc As Double)
        Cp.SetScale(Bp, Sc)
        R = R * Sc
    End Sub
    Function Length() As Double
        Return 2 * Math.PI * R
    End Function

    Function GetArea() As Double
        Return R * R * Math.PI
    End Function

	''' <summary>
	''' The polyline has two spans, from angle 0 to PI and back, and its third vertex repeats the
	''' first. Bv holds a 1.0 for each span, and in the usual bulge convention a value of 1 makes a
	''' half-circle arc.
	''' </summary>
	Public Function ToPolyline() As xPolyline
		Dim Bv As New ArrayList
		Dim P_ As xPoint
        Bv.Add(1.0)
        Bv.Add(1.0)

        Dim Vert_ As New ArrayList
        P_ = New xPoint(Cp).Polar(0, R)
        Vert_.Add(P_)
        Vert_.Add(New xPoint(Cp).Polar(Math.PI, R))
        Vert_.Add(New xPoint(P_))

        Dim Returner As New xPolyline(Vert_, Bv)
		Returner.Closed = True
		Returner.Layer = Layer
		Returner.ID = ID
        Return Returner
    End Function
	
	''' <summary>
	''' Both ByRef arguments are replaced with new points that lie R either side of the centre on
	''' each axis.
	''' </summary>
	Public Sub GetMaxpAndMinp(ByRef Maxp As xPoint, ByRef Minp As xPoint)
		Minp = New xPoint(0, 0)
		Maxp = New xPoint(0, 0)
		Minp.X = Cp.X - R
		Minp.Y = Cp.Y - R
		Maxp.X = Cp.X + R
		Maxp.Y = Cp.Y + R
	End Sub
	
    ''' <summary>
    ''' DrawBox is late bound, so its members resolve at run time. If an exception occurs, the
    ''' message is shown and the function ends without Return, giving 0.
    ''' </summary>
    Public Function DrawMe(ByRef DrawBox As Object) As Long
        Try

            DrawBox.SetCurrentLayer(Layer)
            ID = DrawBox.CreateCircle(Cp.X, Cp.Y, R) 'Draws a Circle based on the Circle Properties and centerpoint
            DrawBox.SetString(ID, MICRODRAWOCXLib.STRING_OPTION.STRING_LAYER, Layer)
            DrawBox.SetObjectColor(ID, General.LayerNameToColor(Layer, DrawBox))
            Return ID
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function
End Class
