''' <summary>
''' Describes an ellipse by its centre Cp, radii Lr and Sr and rotation Ang, and turns it into
''' points and polylines. SetPs samples the outline into a closed point list. ToPolyline passes a
''' 1440-step sample to Graphic.Setpointstopolyline, and Length and GetArea measure that polyline
''' rather than using a formula. DrawMe hands the same parameters to a late-bound drawing object and
''' keeps the returned ID, which ToPolyline copies.
''' </summary>
Public Class xEllipse
    Inherits xShape

    Private _Cp As xPoint = New xPoint(0, 0)
    Public Property Cp() As xPoint
        Get
            Return _Cp
        End Get
        Set(ByVal value As xPoint)
            _Cp = value
        End Set
    End Property

    Private _Lr As Double
    Public Property Lr() As Double
        Get
            Return _Lr
        End Get
        Set(ByVal value As Double)
            _Lr = value
        End Set
    End Property

    Private _Sr As Double
    Public Property Sr() As Double
        Get
            Return _Sr
        End Get
        Set(ByVal value As Double)
            _Sr = value
        End Set
    End Property

    Private _Ang As Double
    Public Property Ang() As Double
        Get
            Return _Ang
        End Get
        Set(ByVal value As Double)
            _Ang = value
        End Set
    End Property

    Sub New(Optional ByVal Cp_X As Double = 0, Optional ByVal Cp_Y As Double = 0, Optional ByVal Lr_ As Double = 0, Optional ByVal Sr_ As Double = 0, Optional ByVal Ang_ As Double = 0)
        MyBase.New(1000000, "0", "Ellipse", "")
        Cp = New xPoint(Cp_X, Cp_Y)
        Lr = Lr_
        Sr = Sr_
        Ang = Ang_
    End Sub
    Public Function Length() As Double
        Return Me.ToPolyline(0.25).Length()
    End Function
    Public Function GetArea() As Double
        Return Me.ToPolyline(0.25).GetArea()
    End Function
    Public Function ToPolyline(Optional ByVal Finess As Double = 0.25) As xPolyline
        Dim Hr As New xPolyline
		Dim Vert As New ArrayList
        Vert = SetPs(1440)
        Hr = GlassCarver.Graphic.Setpointstopolyline(Vert, Finess)
        Hr.Layer = Layer
        Hr.ID = ID

        Return Hr
    End Function
    ''' <summary>
    ''' Produces Cp_+1 points with the last equal to the first, and Cp_ equals Num raised to at
    ''' least 3. Sr lies on the local x axis and Lr on y. Each point is rotated by Ang about the
    ''' origin and then moved so that the origin lands on Cp.
    ''' </summary>
    Function SetPs(Optional ByVal Num As Long = 36) As ArrayList
        Dim D As xPoint = New xPoint(0, 0)
        Dim Cp_ As Long
        Dim Cx As xPoint = New xPoint(0, 0)
        Dim Ps As ArrayList = New ArrayList
        D = New xPoint(0, 0)
        Dim Cn As Double = 2 * Math.PI / Num 'step angle: full turn divided by the number of shape lines
        Dim Ang__, Th_ As Double : Th_ = 2 * Math.PI
        Cp_ = Th_ / Cn
        Cp_ = Fix(Cp_)
        If Cp_ < 3 Then
            Cp_ = 3
        ElseIf Cp_ > Num Then
            Cp_ = Num
        End If
        Cn = Th_ / (Cp_)

        For I = 0 To Cp_
            'Get The Shape Points
            Ang__ = 0 + (Cn * I)
            Cx = New xPoint(Math.Cos(Ang__) * Sr, Math.Sin(Ang__) * Lr)
            Cx.Rotation(D, Ang)
            Cx.Move(D, Cp)
            Ps.Add(Cx)
        Next


        ' When Sr is longer, the start is shifted: the repeated first point is dropped, Num/4+1
        ' points are moved to the end, and the last moved point is put in front so the list stays
        ' closed. Example with Num 36: the list runs 100, 110, ..., 360, 10, ..., 100 degrees.
        If Sr > Lr Then
            Ps.RemoveAt(0)
            For I As Long = 0 To Num / 4
                Cx = Ps(0)
                Ps.RemoveAt(0)
                Ps.Add(Cx)
            Next
            Ps.Insert(0, Cx)
        End If
        Return Ps

    End Function
	
    Public Function DrawMe(ByRef DrawBox As Object) As Long
        Try
            ' The angle is Ang less a quarter turn, and SetPs puts Lr on the local y axis, a
            ' quarter turn from x.
            ID = DrawBox.CreateEllipse(Cp.X, Cp.Y, Lr, Sr, Ang - (Math.PI / 2))
            DrawBox.SetString(ID, MICRODRAWOCXLib.STRING_OPTION.STRING_LAYER, Layer)

            Return ID
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function

End Class
