''' <summary>
''' Its ShapeType is "Spline", so the xShape dispatch reaches this class.
''' </summary>
Public Class xSpline
    Inherits xShape

    Public Sub New(ByRef Points_ As ArrayList, ByVal Sv_ As xPoint, ByVal Ev_ As xPoint)
        MyBase.New(1000000, "0", "Spline")
        ' The caller's list is stored as it is, so later changes made through either reference are
        ' seen by both.
        Points = Points_
        StartVector = Sv_
        EndVector = Ev_
    End Sub
    Private _k As Integer '控制多边形顶点数
    ''' <summary>
    ''' NURBS曲线控制多边形顶点数，不小于2，不大于26
    ''' </summary>
    Public Property k() As Integer
        Get
            Return _k
        End Get
        Set(ByVal value As Integer)
            ' Clamped to the range 2 to 26. For example, 0 becomes 2, and both 26 and 30 become
            ' 26.
            If value > 1 And value < 26 Then
                _k = value
            ElseIf value < 2 Then
                _k = 2
            Else
                _k = 26
            End If
        End Set
    End Property
    Private _n As Long '曲线段数
    ''' <summary>
    ''' 曲线段数，段数越多曲线越精确，表面越光滑
    ''' </summary>
    Public Property n() As Long
        Get
            Return _n
        End Get
        Set(ByVal value As Long)
            ' Values below 1 become 1.
            If value > 0 Then
                _n = value
            Else
                _n = 1
            End If
        End Set
    End Property
    Private _ConPs As ArrayList
    Private _EdgePs As ArrayList
    Private _Weights As ArrayList
    Private _FitPs As ArrayList
    Private _Fittol As Double

    Public Property ConPs() As ArrayList
        Get
            Return _ConPs
        End Get
        Set(ByVal value As ArrayList)
            _ConPs = value
        End Set
    End Property
    Public Property EdgePs() As ArrayList
        Get
            Return _EdgePs
        End Get
        Set(ByVal value As ArrayList)
            _EdgePs = value
        End Set
    End Property
    Public Property FitPs() As ArrayList
        Get
            Return _FitPs
        End Get
        Set(ByVal value As ArrayList)
            _FitPs = value
        End Set
    End Property
    Public Property Weights() As ArrayList
        Get
            Return _Weights
        End Get
        Set(ByVal value As ArrayList)
            _Weights = value
        End Set
    End Property
    Public Property Fittol() As Double
        Get
            Return _Fittol
        End Get
        Set(ByVal value As Double)
            _Fittol = value
        End Set
    End Property
    Private _Points As ArrayList

    Public Property Points() As ArrayList
        Get
            Return _Points
        End Get
        Set(ByVal value As ArrayList)
            _Points = value
        End Set
    End Property
    Private _Length As Double

    Public Property LengthNum() As Double
        Get
            Return _Length
        End Get
        Set(ByVal value As Double)
            _Length = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the stored LengthNum and does not measure the curve. It is 0 until LengthNum is set.
    ''' </summary>
    Public Function Length() As Double
        Return _Length
    End Function

    Private _StartVector As xPoint
    Private _EndVector As xPoint
    Private Closed As Boolean = False

    Public Property StartVector() As xPoint
        Get
            Return _StartVector
        End Get
        Set(ByVal value As xPoint)
            _StartVector = value
        End Set
    End Property
    Public Property EndVector() As xPoint
        Get
            Return _EndVector
        End Get
        Set(ByVal value As xPoint)
            _EndVector = value
        End Set
    End Property
    Public Function ToPolyline(Optional ByVal Finess As Double = 0.1) As xPolyline
        ' Converts EdgePs, not Points. Finess is passed on to Graphic.Setpointstopolyline, and the
        ' result takes this spline's layer.
        Dim Polyline As xPolyline = Graphic.Setpointstopolyline(_EdgePs, Finess)
        Polyline.Layer = Layer
        Polyline.ID = ID
        Return Polyline
    End Function
    Public Function DrawMe(ByRef DrawBox As Object) As Long
        Dim kk As Long
        Return kk
    End Function


End Class
