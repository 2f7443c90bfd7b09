''' <summary>
''' Describes a grinding wheel with a V, U or W edge profile, given by diameter, width, normal depth
''' and low width. The Width, Normal_Deep, Low_Width and MyType setters recompute the profile's
''' sharp angle from the current values, so the value of each field depends on the order of
''' assignment. GrooveWidthByDeep and GetMillingLength use this geometry to give the groove's width
''' and the wheel's contact chord at a given depth. Strings writes the settings as KEY=VALUE lines
''' between start and end markers, and reads them back through the same setters.
''' </summary>
Public Class xEmery_cutter
    Private _MyType As EmeryCutterType = EmeryCutterType.V
    Private _MyName As String = "V5"
    Private _Diameter As Double
    Private _Width As Double = 5
    ''' <summary>
    ''' 150 degrees, expressed in radians.
    ''' </summary>
    Private _Sharp_Angle As Double = Math.PI / 180 * 150
    Private _Normal_Deep As Double = 0.5
    Private _Low_Width As Double = 0
    Private _MyShape As xPolyline
    Public Note As String

    ''' <summary>
    ''' Unlike the setters, the constructor stores the sharp angle as given rather than deriving it.
    ''' An empty name becomes the type name followed by the width, for example "V30". Low_Width_ is
    ''' stored without the absolute value or the clamp that the setter applies.
    ''' </summary>
    Sub New(Optional ByVal MyType_ As EmeryCutterType = EmeryCutterType.V, Optional ByVal MyName_ As String = "", Optional ByVal Diameter_ As Double = 160, Optional ByVal Width_ As Double = 30, Optional ByVal SharpAng_ As Double = Math.PI / 180 * 150, Optional ByVal Low_Width_ As Double = 0, Optional ByVal Normal_Deep_ As Double = 0.5, Optional ByVal Material_ As String = "Adamas", Optional ByVal Note_ As String = "")


        _MyType = MyType_
        If MyName_ = "" Then
            _MyName = MyType_.ToString & Width_
        Else
            _MyName = MyName_
        End If
        _Diameter = Math.Abs(Diameter_)
        _Width = Math.Abs(Width_)
        _Sharp_Angle = Math.Abs(SharpAng_)
        _Normal_Deep = Math.Abs(Normal_Deep_)
        _Low_Width = Low_Width_
        Note = Note_
    End Sub

    Sub New(ByVal InEc As xEmery_cutter)
        _MyType = InEc._MyType
        _MyName = InEc._MyName
        _Diameter = InEc._Diameter
        _Width = InEc._Width
        _Sharp_Angle = InEc._Sharp_Angle
        _Normal_Deep = InEc._Normal_Deep
        _Low_Width = InEc._Low_Width
        Note = InEc.Note
    End Sub

    ''' <summary>
    ''' Only type, diameter, width, sharp angle and normal depth are compared. Name, low width and
    ''' note are ignored.
    ''' </summary>
    Public Function IsEqual(ByRef In_Ec As xEmery_cutter) As Boolean
        Dim rEc As Boolean = True
        rEc = rEc And (_MyType = In_Ec._MyType)
        rEc = rEc And (_Diameter = In_Ec._Diameter)
        rEc = rEc And (_Width = In_Ec._Width)
        rEc = rEc And (_Sharp_Angle = In_Ec._Sharp_Angle)
        rEc = rEc And (_Normal_Deep = In_Ec._Normal_Deep)
        Return rEc
    End Function

    Public Property MyType() As EmeryCutterType
        Get
            Return _MyType
        End Get
        Set(ByVal Value As EmeryCutterType)
            _MyType = Value
            ' For V the full angle is 2·atan(half width / depth). For example, width 5 and depth
            ' 0.5 give 2·atan(5) ≈ 157.4°. For W the low width is subtracted first, and U leaves
            ' the angle unchanged. A depth of 0 divides to Infinity, and atan then gives π.
            If _MyType = EmeryCutterType.V Then
                _Sharp_Angle = Math.Atan((_Width / 2) / _Normal_Deep) * 2
            ElseIf _MyType = EmeryCutterType.W Then
                _Sharp_Angle = Math.Atan(((_Width - _Low_Width) / 2) / _Normal_Deep) * 2
            End If

        End Set
    End Property

    Public Property MyName() As String
        Get
            Return _MyName
        End Get
        Set(ByVal Value As String)
            _MyName = Value
        End Set
    End Property

    Public Property Diameter() As Double
        Get
            Return _Diameter
        End Get
        Set(ByVal Value As Double)
            _Diameter = Math.Abs(Value)
        End Set
    End Property
    Public Property Radius() As Double
        Get
            Return _Diameter / 2
        End Get
        Set(ByVal Value As Double)
            ' Setting the radius stores twice its absolute value as the diameter.
            _Diameter = Math.Abs(Value) * 2
        End Set
    End Property

    Public Property Width() As Double
        Get
            Return _Width
        End Get
        Set(ByVal Value As Double)
            _Width = Math.Abs(Value)
            If MyType = EmeryCutterType.V Then
                _Sharp_Angle = Math.Atan((_Width / 2) / _Normal_Deep) * 2
            ElseIf MyType = EmeryCutterType.W Then
                _Sharp_Angle = Math.Atan(((_Width - _Low_Width) / 2) / _Normal_Deep) * 2
            End If
        End Set
    End Property

    Public Property Normal_Deep() As Double
        Get
            Return _Normal_Deep
        End Get
        Set(ByVal Value As Double)
            _Normal_Deep = Math.Abs(Value)
            If MyType = EmeryCutterType.V Then
                _Sharp_Angle = Math.Atan((_Width / 2) / _Normal_Deep) * 2
            ElseIf MyType = EmeryCutterType.W Then
                _Sharp_Angle = Math.Atan(((_Width - _Low_Width) / 2) / _Normal_Deep) * 2
            End If
        End Set
    End Property

    Public Property Low_Width() As Double
        Get
            Return _Low_Width
        End Get
        Set(ByVal Value As Double)
            ' Clamped to the range 0..Width using the current width, so Width must be set before
            ' Low_Width.
            _Low_Width = Math.Min(Math.Abs(Value), Width)
            If MyType = EmeryCutterType.V Then
                _Sharp_Angle = Math.Atan((_Width / 2) / _Normal_Deep) * 2
            ElseIf MyType = EmeryCutterType.W Then
                _Sharp_Angle = Math.Atan(((_Width - _Low_Width) / 2) / _Normal_Deep) * 2
            End If
        End Set
    End Property

    Public ReadOnly Property Sharp_Radius() As Double
        Get
            ' A U profile has a round tip whose radius is half the width. The other profiles
            ' report 0.
            If _MyType = EmeryCutterType.U Then Return _Width / 2 Else Return 0
        End Get
    End Property


    Public Function GetMillingLength(ByVal Deep As Double) As Double
        ' The chord of the wheel circle at depth d is 2·√(R² − (R − |d|)²). Example: a diameter of
        ' 160 (R = 80) at d = 0.5 gives 2·√79.75 ≈ 17.86. A depth beyond the diameter makes the
        ' root NaN.
        Dim dz As Double = System.Math.Sqrt(System.Math.Pow(Radius, 2) - System.Math.Pow(Radius - System.Math.Abs(Deep), 2)) * 2

        Return dz

    End Function

    Public Function GrooveWidthByDeep(ByVal Deep As Double) As Double
        Dim IHC As Double = 0

        If _MyType = EmeryCutterType.V Then
            ' In a V groove the width grows linearly with depth: 2·d·tan(half angle).
            IHC = Deep * Math.Tan(_Sharp_Angle / 2) * 2
        ElseIf _MyType = EmeryCutterType.U Then
            Dim ISR As Double = Sharp_Radius
            ' Above its tip radius, a U groove is a chord of the tip circle. Example: width 30 (r
            ' = 15) at depth 5 gives 2·√(225 − 100) ≈ 22.36. From r down, the groove has the full
            ' width.
            If Deep < ISR Then
                IHC = Math.Sqrt(System.Math.Pow(Sharp_Radius, 2) - System.Math.Pow(Sharp_Radius - System.Math.Abs(Deep), 2)) * 2
            Else
                IHC = Width
            End If
        ElseIf _MyType = EmeryCutterType.W Then
            IHC = Deep * Math.Tan(_Sharp_Angle / 2) * 2 + _Low_Width
        End If
        ' No groove is reported wider than the cutter itself.
        IHC = Math.Min(IHC, Width)
        Return IHC
    End Function

    Public Property Strings() As ArrayList
        Get
            Dim rS As New ArrayList
            rS.Add("START_EMERY_CUTTER")
            ' The type is written as its numeric enum value. Numbers use the invariant culture, so
            ' the decimal point is "." and Val can read it back.
            rS.Add("TYPE=" & Int(_MyType))
            rS.Add("NAME=" & _MyName)
            rS.Add("DIAMETER=" & _Diameter.ToString(System.Globalization.CultureInfo.InvariantCulture))
            rS.Add("WIDTH=" & _Width.ToString(System.Globalization.CultureInfo.InvariantCulture))
            rS.Add("NORMAL_DEEP=" & _Normal_Deep.ToString(System.Globalization.CultureInfo.InvariantCulture))
            rS.Add("LOW_WIDTH=" & _Low_Width.ToString(System.Globalization.CultureInfo.InvariantCulture))
            rS.Add("NOTE=" & Note)
            rS.Add("END_EMERY_CUTTER")
            Return rS
        End Get
        Set(ByVal value As ArrayList)
            If value.Count > 0 Then
                Dim X As String
                Dim obj() As String
                Dim Prop As String
                For Each X In value
                    ' Only lines that split into exactly two parts are used. The marker lines, and
                    ' any value that itself contains "=", are skipped.
                    obj = Split(Trim(X), "=")
                    If obj.Count = 2 Then
                        Prop = UCase(obj(0))
                        If Prop = "TYPE" Then
                            ' Each line goes through its setter in file order, so the sharp angle
                            ' (which is not saved) is rebuilt from width and depth. Low width is
                            ' clamped against the width that has already been read. An empty list
                            ' leaves every field unchanged.
                            MyType = Val(obj(1))
                        ElseIf Prop = "NAME" Then
                            MyName = obj(1)
                        ElseIf Prop = "DIAMETER" Then
                            Diameter = Val(obj(1))
                        ElseIf Prop = "WIDTH" Then
                            Width = Val(obj(1))
                        ElseIf Prop = "NORMAL_DEEP" Then
                            Normal_Deep = Val(obj(1))
                        ElseIf Prop = "LOW_WIDTH" Then
                            Low_Width = Val(obj(1))
                        ElseIf Prop = "NOTE" Then
                            Note = obj(1)
                        End If

                    End If
                Next
            End If
        End Set
    End Property
    Public Function GetMyMap() As Bitmap
        Dim img As New Bitmap(10, 10)


        Return img
    End Function
End Class
