''' <summary>
''' Base of all drawing shapes. The ShapeType string, not the runtime type, decides which subclass
''' member Length, GetArea and DrawMe call.
''' </summary>
Public Class xShape
    Private _ID As Long
    Public Property ID() As Long
        Get
            Return _ID
        End Get
        Set(ByVal value As Long)
            _ID = value
        End Set
    End Property
    ''' <summary>
    ''' Defaults: ID 1000000, layer "0", type "Shape".
    ''' </summary>
    Sub New(Optional ByVal ID_ As Long = 1000000, Optional ByVal Layer_ As String = "0", Optional ByVal ShapeType_ As String = "Shape", Optional ByVal Note_ As String = "")
        ID = ID_
        Layer = Layer_
        ShapeType = ShapeType_
        Note = Note_
    End Sub
    Sub New(ByVal Shape As xShape)
        ID = Shape.ID
        Layer = Shape.Layer
        ShapeType = Shape.ShapeType
        ' The Hashtable reference is assigned, so the copy and the source share one attribute
        ' table.
        Attribute = Shape.Attribute
        Note = Shape.Note
    End Sub
    Private _Layer As String = "0"
    Public Property Layer() As String
        Get
            Return _Layer
        End Get
        Set(ByVal value As String)
            _Layer = value
        End Set
    End Property
    Private _ShapeType As String = "Shape"
    Public Property ShapeType() As String
        Get
            Return _ShapeType
        End Get
        Set(ByVal value As String)
            _ShapeType = value
        End Set
    End Property
    ''' <summary>
    '''存放用户自定义的属性，同时具有很好的拓展性
    ''' </summary>
    Private _Attribute As New Hashtable
    ''' <summary>
    '''存放用户自定义的属性，同时具有很好的拓展性
    ''' </summary>
    Public Property Attribute() As Hashtable
        Get
            Return _Attribute
        End Get
        Set(ByVal value As Hashtable)
            _Attribute = value
        End Set
    End Property
    Public Sub AddAtt(ByVal Name As String, ByVal Num As String)
        Try
            ' Hashtable.Add throws on a duplicate key. The error is shown in a message box and the
            ' existing value is kept.
            _Attribute.Add(Name, Num)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    Public Function GetAtt(ByVal Name As String) As String
        ' A missing key returns an empty string.
        Dim Num As String = ""
        Try
            If _Attribute.ContainsKey(Name) Then
                Num = CType(_Attribute.Item(Name), String)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Return Num
    End Function
    Private _Selected As Boolean = False
    Public Property Selected() As Boolean
        Get
            Return _Selected
        End Get
        Set(ByVal value As Boolean)
            _Selected = value
        End Set
    End Property
    Private _Note As String
    ''' <summary>
    '''形状的说明文字，初步主要用于文字的内容
    ''' </summary>
    Public Property Note() As String
        Get
            Return _Note
        End Get
        Set(ByVal value As String)
            _Note = value
        End Set
    End Property

    ''' <summary>
    '''返回形状的长度或周长
    ''' </summary>
    Public Function Length() As Double
        ' The match ignores case. The casts bind each call to the subclass member instead of this
        ' one. A ShapeType that does not match the actual class throws InvalidCastException.
        ' Unlisted types fall to Case Else and return 0.
        Select Case UCase(_ShapeType)
            Case "LINE"
                Dim Line As xLine = CType(Me, xLine)
                Return Line.Length
            Case "CIRCLE"
                Dim Circle As xCircle = CType(Me, xCircle)
                Return Circle.Length
            Case "ARC"
                Dim Arc As xArc = CType(Me, xArc)
                Return Arc.Length
            Case "ELLIPSE"
                Dim Ellipse As xEllipse = CType(Me, xEllipse)
                Return Ellipse.Length
            Case "ELLIPSEARC"
                Dim EllipseArc As xEllipseArc = CType(Me, xEllipseArc)
                Return EllipseArc.Length
            Case "POLYLINE"
                Dim Polyline As xPolyline = CType(Me, xPolyline)
                Return Polyline.Length
            Case "SPLINE"
                Dim Spline As xSpline = CType(Me, xSpline)
                Return Spline.Length
            Case Else
        End Select
    End Function
    ''' <summary>
    '''计算封闭形状的面积
    ''' </summary>
    Public Function GetArea() As Double
        ' LINE is not listed, so a line, like any unlisted type, has area 0.
        Select Case UCase(_ShapeType)
            Case "CIRCLE"
                Dim Circle As xCircle = CType(Me, xCircle)
                Return Circle.GetArea
            Case "ARC"
                Dim Arc As xArc = CType(Me, xArc)
                Return Arc.GetArea
            Case "ELLIPSE"
                Dim Ellipse As xEllipse = CType(Me, xEllipse)
                Return Ellipse.GetArea
            Case "ELLIPSEARC"
                Dim EllipseArc As xEllipseArc = CType(Me, xEllipseArc)
                Return EllipseArc.GetArea
            Case "POLYLINE"
                Dim Polyline As xPolyline = CType(Me, xPolyline)
                Return Polyline.GetArea
            Case "SPLINE"
                Dim Spline As xSpline = CType(Me, xSpline)
                Return Spline.GetArea
            Case Else
        End Select
    End Function
    ''' <summary>
    ''' ID is replaced by whatever the subclass DrawMe returns. Unlisted types return the current ID
    ''' unchanged.
    ''' </summary>
    Public Function DrawMe(ByRef DrawBox As Object) As Long
        Select Case UCase(_ShapeType)
            Case "POINT"
                Dim Point As xPoint = CType(Me, xPoint)
                ID = Point.DrawMe(DrawBox)
            Case "LINE"
                Dim Line As xLine = CType(Me, xLine)
                ID = Line.DrawMe(DrawBox)
            Case "CIRCLE"
                Dim Circle As xCircle = CType(Me, xCircle)
                ID = Circle.DrawMe(DrawBox)
            Case "ARC"
                Dim Arc As xArc = CType(Me, xArc)
                ID = Arc.DrawMe(DrawBox)
            Case "ELLIPSE"
                Dim Ellipse As xEllipse = CType(Me, xEllipse)
                ID = Ellipse.DrawMe(DrawBox)
            Case "ELLIPSEARC"
                Dim EllipseArc As xEllipseArc = CType(Me, xEllipseArc)
                ID = EllipseArc.DrawMe(DrawBox)
            Case "POLYLINE"
                Dim Polyline As xPolyline = CType(Me, xPolyline)
                ID = Polyline.DrawMe(DrawBox)
            Case "SPLINE"
                Dim Spline As xSpline = CType(Me, xSpline)
                ID = Spline.DrawMe(DrawBox)
            Case "TEXT"
                Dim Text As xText = CType(Me, xText)
                ID = Text.DrawMe(DrawBox)
            Case "MTEXT"
                Dim MText As xMtext = CType(Me, xMtext)
                ID = MText.DrawMe(DrawBox)
            Case "INSERT"
                Dim Insert As xInsert = CType(Me, xInsert)
                ID = Insert.DrawMe(DrawBox)
            Case Else
        End Select
        Return ID
    End Function
End Class
