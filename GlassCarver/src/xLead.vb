' Holds lead-in and lead-out settings and two size-banded lookup tables, each able to copy itself
' and round-trip its values through a list of KEY=value strings. xLead stores its in and out
' values in two forms: plain lengths, or percentages of a segment length. Each form also has
' separate values for when the segment starts or ends on an arc. GetRealLeadInLen and
' GetRealLeadOutLen turn these into actual lengths for one segment, and SetInOutLeadLen rewrites
' stored lengths so they fit a segment. xClosedShapeReLen scales a length by a factor picked from
' its length band, and xArcStep returns a step value picked from a radius band. Each Strings
' property writes start and end marker lines around the values and, when set, ignores lines it
' does not recognise.
Imports System.Math
Imports SGL = SmartX3.SxLib
Imports SxE = SmartX3.Enums

''' <summary>
''' MyType decides which values IsZeroDown, IsZeroUp, GetRealLeadInLen, GetRealLeadOutLen and
''' SetInOutLeadLen read. The property setters keep lengths non-negative and percentages within
''' 0..100, but the constructor, SetInOutLeadLen and the Strings setter write the fields directly.
''' </summary>
Public Class xLead
    ''' <summary>
    ''' Length mode is the default, so the length fields are used until MyType is changed.
    ''' </summary>
    Private _MyType As LeadType = LeadType.Length
    Private _LeadInLen As Double = 8
    Private _LeadOutLen As Double = 8
    ''' <summary>
    ''' Percentages of the segment length, read only outside Length mode; the LeadInSac and
    ''' LeadOutSac setters keep their sum at or below 100.
    ''' </summary>
    Private _LeadInSac As Double = 5
    Private _LeadOutSac As Double = 5

    ''' <summary>
    ''' Percentages used at an arc start or arc end. GetRealLeadInLen caps the start value at 90,
    ''' and GetRealLeadOutLen caps the end value at 100 minus the start value.
    ''' </summary>
    Private _ArcStartLeadIn As Double = 30
    Private _ArcEndLeadOut As Double = 30

    ''' <summary>
    ''' Absolute arc lengths for Length mode; when used, each is limited to half the segment length.
    ''' </summary>
    Private _ArcStartLeadInLen As Double = 21
    Private _ArcEndLeadOutLen As Double = 21

    ''' <summary>
    ''' The arc fields are not parameters here, so they keep their field defaults of 30, 30, 21 and
    ''' 21. Arguments are stored as given, without the Abs or the 100 cap that the property setters
    ''' apply.
    ''' </summary>
    Public Sub New(Optional ByVal MyType_ As LeadType = LeadType.Length, Optional ByVal InLen_ As Double = 8, Optional ByVal OutLen_ As Double = 8, Optional ByVal InSac_ As Double = 5, Optional ByVal OutSac_ As Double = 5)
        _MyType = MyType_
        _LeadInLen = InLen_
        _LeadOutLen = OutLen_
        _LeadInSac = InSac_
        _LeadOutSac = OutSac_
    End Sub
    ''' <summary>
    ''' Copies every field, the arc ones included; InLd is only read even though it is passed ByRef.
    ''' </summary>
    Public Sub New(ByRef InLd As xLead)
        _MyType = InLd._MyType
        _LeadInLen = InLd._LeadInLen
        _LeadOutLen = InLd._LeadOutLen
        _LeadInSac = InLd._LeadInSac
        _LeadOutSac = InLd._LeadOutSac

        _ArcStartLeadIn = InLd._ArcStartLeadIn
        _ArcEndLeadOut = InLd._ArcEndLeadOut

        _ArcStartLeadInLen = InLd._ArcStartLeadInLen
        _ArcEndLeadOutLen = InLd._ArcEndLeadOutLen
    End Sub
    Public Property MyType() As LeadType
        Get
            Return _MyType
        End Get
        Set(ByVal value As LeadType)
            _MyType = value
        End Set
    End Property
#Region "-- Functions"
    ''' <summary>
    ''' IsArcStart checks ArcStartLeadInLen instead of LeadInLen, or in Sacle mode ArcStartLeadIn
    ''' instead of LeadInSac. Only an exact zero counts.
    ''' </summary>
    Public Function IsZeroDown(Optional ByVal IsArcStart As Boolean = False) As Boolean
        IsZeroDown = False
        ' Any MyType other than Length is treated as percentage mode here, while GetRealLeadInLen
        ' and GetRealLeadOutLen only act on Length and Sacle.
        If _MyType = LeadType.Length Then
            If IsArcStart Then
                IsZeroDown = _ArcStartLeadInLen = 0
            Else
                IsZeroDown = _LeadInLen = 0
            End If
        Else
            If IsArcStart Then
                IsZeroDown = _ArcStartLeadIn = 0
            Else
                IsZeroDown = _LeadInSac = 0
            End If
        End If
    End Function
    ''' <summary>
    ''' IsArcEnd checks ArcEndLeadOutLen instead of LeadOutLen, or in Sacle mode ArcEndLeadOut
    ''' instead of LeadOutSac. Only an exact zero counts.
    ''' </summary>
    Public Function IsZeroUp(Optional ByVal IsArcEnd As Boolean = False) As Boolean
        IsZeroUp = False
        ' Same branching as IsZeroDown, using the out-side and arc-end fields.
        If _MyType = LeadType.Length Then
            If IsArcEnd Then
                IsZeroUp = _ArcEndLeadOutLen = 0
            Else
                IsZeroUp = _LeadOutLen = 0
            End If
        Else
            If IsArcEnd Then
                IsZeroUp = _ArcEndLeadOut = 0
            Else
                IsZeroUp = _LeadOutSac = 0
            End If
        End If
    End Function

    ''' <summary>
    ''' Length mode returns the stored length cut to Len, and at an arc start at least the arc
    ''' length limited to half of Len. Example: Len=10, LeadInLen=8, ArcStartLeadInLen=21 gives
    ''' Min(8,10)=8 and an arc candidate of Min(21,5)=5, so 8. For any other MyType value the
    ''' function returns 0, the default for a Double function result.
    ''' </summary>
    Public Function GetRealLeadInLen(ByRef Len As Double, Optional ByVal IsArcStart As Boolean = False) As Double
        If _MyType = LeadType.Length Then
            GetRealLeadInLen = Min(_LeadInLen, Len)
            If IsArcStart Then
                GetRealLeadInLen = Max(GetRealLeadInLen, Min(_ArcStartLeadInLen, Len * 0.5))
            End If
        ElseIf _MyType = LeadType.Sacle Then
            ' Percentage mode: Len=200 with LeadInSac=5 gives 10. At an arc start with
            ' ArcStartLeadIn=30 the candidate is 200*30/100=60, so 60 is returned.
            GetRealLeadInLen = Len * _LeadInSac / 100
            If IsArcStart Then
                ' Writes the cap of 90 back into ArcStartLeadIn through the property, so this call
                ' changes the object. GetRealLeadOutLen later reads the capped value.
                ArcStartLeadIn = Min(ArcStartLeadIn, 90)
                GetRealLeadInLen = Max(GetRealLeadInLen, Len * ArcStartLeadIn / 100)
            End If
        End If
    End Function
    ''' <summary>
    ''' Mirrors GetRealLeadInLen for the out side. Example in Length mode at an arc end: Len=6,
    ''' LeadOutLen=8, ArcEndLeadOutLen=21 gives Min(8,6)=6 and Min(21,3)=3, so 6.
    ''' </summary>
    Public Function GetRealLeadOutLen(ByRef Len As Double, Optional ByVal IsArcEnd As Boolean = False) As Double
        If _MyType = LeadType.Length Then
            GetRealLeadOutLen = Min(_LeadOutLen, Len)
            If IsArcEnd Then
                GetRealLeadOutLen = Max(GetRealLeadOutLen, Min(_ArcEndLeadOutLen, Len / 2))
            End If
        ElseIf _MyType = LeadType.Sacle Then
            GetRealLeadOutLen = Len * _LeadOutSac / 100
            If IsArcEnd Then
                ' Keeps the arc-end share from overlapping the arc-start share, and the cap stays
                ' in the object. With ArcStartLeadIn=90 and ArcEndLeadOut=30, the stored end value
                ' drops to 10, so Len=100 yields at least 10.
                ArcEndLeadOut = Min(ArcEndLeadOut, 100 - ArcStartLeadIn)
                GetRealLeadOutLen = Max(GetRealLeadOutLen, Len * ArcEndLeadOut / 100)
            End If
        End If
    End Function

#End Region
#Region "-- Length"
    Public Property LeadInLen() As Double
        Get
            Return _LeadInLen
        End Get
        Set(ByVal value As Double)
            ' Abs keeps lengths non-negative. There is no upper limit here; GetRealLeadInLen trims
            ' against the segment length instead.
            _LeadInLen = Abs(value)
        End Set
    End Property
    Public Property LeadOutLen() As Double
        Get
            Return _LeadOutLen
        End Get
        Set(ByVal value As Double)
            _LeadOutLen = Abs(value)
        End Set
    End Property
#End Region
#Region "-- Sacle"
    Public Property LeadInSac() As Double
        Get
            Return _LeadInSac
        End Get
        Set(ByVal value As Double)
            ' Clamps to 0..100, then shrinks the out side so that in plus out never exceeds 100.
            ' With LeadOutSac=50, setting 70 leaves LeadOutSac at 30.
            _LeadInSac = Min(Abs(value), 100)
            _LeadOutSac = Min(100 - _LeadInSac, _LeadOutSac)
        End Set
    End Property
    Public Property LeadOutSac() As Double
        Get
            Return _LeadOutSac
        End Get
        Set(ByVal value As Double)
            ' Same rule from the other side: setting the out value later shrinks the in value if
            ' the sum would pass 100.
            _LeadOutSac = Min(Abs(value), 100)
            _LeadInSac = Min(100 - _LeadOutSac, _LeadInSac)
        End Set
    End Property
#End Region
#Region "-- Arc Start Arc End"
    Public Property ArcStartLeadIn() As Double
        Get
            Return _ArcStartLeadIn
        End Get
        Set(ByVal value As Double)
            ' Only clamped to 0..100 here; the pair is balanced when GetRealLeadOutLen uses it.
            _ArcStartLeadIn = Min(Abs(value), 100)
        End Set
    End Property
    Public Property ArcEndLeadOut() As Double
        Get
            Return _ArcEndLeadOut
        End Get
        Set(ByVal value As Double)
            _ArcEndLeadOut = Min(Abs(value), 100)
        End Set
    End Property
#End Region
#Region "-- Arc Start Arc End Length"
    Public Property ArcStartLeadInLen() As Double
        Get
            Return _ArcStartLeadInLen
        End Get
        Set(ByVal value As Double)
            ' Kept non-negative only; the half-segment limit is applied in GetRealLeadInLen.
            _ArcStartLeadInLen = Abs(value)
        End Set
    End Property
    Public Property ArcEndLeadOutLen() As Double
        Get
            Return _ArcEndLeadOutLen
        End Get
        Set(ByVal value As Double)
            _ArcEndLeadOutLen = Abs(value)
        End Set
    End Property
#End Region
#Region "-- Set Leadin Out"
    ''' <summary>
    ''' Fits the in and out lengths into a segment of length Plen by rewriting stored fields, and
    ''' only in Length mode. Sa swaps in the arc-start length and Ea the arc-end length in place of
    ''' the plain ones. The branches are tested in order and the first match wins. Nothing changes
    ''' when the pair already sums to Plen or less.
    ''' </summary>
    Public Sub SetInOutLeadLen(ByVal Plen As Double, Optional ByVal Sa As Boolean = False, Optional ByVal Ea As Boolean = False)

        If _MyType = LeadType.Length Then
            If Sa And Ea Then
                ' Example: Plen=20, in=8, out=15. Since 8<20 and 23>20, out becomes 12 and the
                ' pair fills Plen exactly. The next branch trims the in side instead when in is
                ' not below Plen but out is.
                If _ArcStartLeadInLen < Plen And _ArcStartLeadInLen + _ArcEndLeadOutLen > Plen Then
                    _ArcEndLeadOutLen = (Plen - _ArcStartLeadInLen)
                ElseIf _ArcEndLeadOutLen < Plen And _ArcStartLeadInLen + _ArcEndLeadOutLen > Plen Then
                    _ArcStartLeadInLen = (Plen - _ArcEndLeadOutLen)
                ElseIf _ArcStartLeadInLen > Plen And _ArcEndLeadOutLen > Plen Then
                    _ArcStartLeadInLen = Plen * 0.5
                    _ArcEndLeadOutLen = Plen * 0.5
                ElseIf _ArcEndLeadOutLen > Plen Or _ArcStartLeadInLen > Plen Then
                    _ArcStartLeadInLen = Plen * 0.9
                    _ArcEndLeadOutLen = Plen * 0.1
                End If
            ElseIf Sa Then
                If _ArcStartLeadInLen < Plen And _ArcStartLeadInLen + _LeadOutLen > Plen Then
                    _LeadOutLen = (Plen - _ArcStartLeadInLen)
                ElseIf _LeadOutLen < Plen And _ArcStartLeadInLen + _LeadOutLen > Plen Then
                    _ArcStartLeadInLen = (Plen - _LeadOutLen)
                ElseIf _ArcStartLeadInLen > Plen And _LeadOutLen > Plen Then
                    _ArcStartLeadInLen = Plen * 0.5
                    _LeadOutLen = Plen * 0.5
                ElseIf _LeadOutLen > Plen Or _ArcStartLeadInLen > Plen Then
                    _ArcStartLeadInLen = Plen * 0.9
                    _LeadOutLen = Plen * 0.1
                End If
            ElseIf Ea Then
                If _LeadInLen < Plen And _LeadInLen + _ArcEndLeadOutLen > Plen Then
                    _ArcEndLeadOutLen = (Plen - _LeadInLen)
                ElseIf _ArcEndLeadOutLen < Plen And _LeadInLen + _ArcEndLeadOutLen > Plen Then
                    _LeadInLen = (Plen - _ArcEndLeadOutLen)
                ElseIf _LeadInLen > Plen And _ArcEndLeadOutLen > Plen Then
                    _LeadInLen = Plen * 0.5
                    _ArcEndLeadOutLen = Plen * 0.5
                ElseIf _ArcEndLeadOutLen > Plen Or _LeadInLen > Plen Then
                    _LeadInLen = Plen * 0.9
                    _ArcEndLeadOutLen = Plen * 0.1
                End If
            Else
                If _LeadInLen < Plen And _LeadInLen + _LeadOutLen > Plen Then
                    _LeadOutLen = (Plen - _LeadInLen)
                ElseIf _LeadOutLen < Plen And _LeadInLen + _LeadOutLen > Plen Then
                    _LeadInLen = (Plen - _LeadOutLen)
                ElseIf _LeadInLen > Plen And _LeadOutLen > Plen Then
                    _LeadInLen = Plen * 0.5
                    _LeadOutLen = Plen * 0.5
                ElseIf _LeadOutLen > Plen Or _LeadInLen > Plen Then
                    _LeadInLen = Plen * 0.9
                    _LeadOutLen = Plen * 0.1
                End If
            End If
        End If
    End Sub
#End Region
#Region "-- Set Fx"
    ''' <summary>
    ''' Swaps each in value with its out value across all four pairs, leaving MyType unchanged.
    ''' Calling it twice restores the original, and percentage sums stay at or below 100 because the
    ''' swap is symmetric.
    ''' </summary>
    Public Sub SetFX()
        Dim Dx As Double = _LeadInLen
        _LeadInLen = _LeadOutLen
        _LeadOutLen = Dx
        Dx = _LeadInSac
        _LeadInSac = _LeadOutSac
        _LeadOutSac = Dx
        Dx = _ArcStartLeadIn
        _ArcStartLeadIn = _ArcEndLeadOut
        _ArcEndLeadOut = Dx

        Dx = _ArcStartLeadInLen
        _ArcStartLeadInLen = _ArcEndLeadOutLen
        _ArcEndLeadOutLen = Dx


    End Sub
#End Region
#Region "-- Get Set String"
    ''' <summary>
    ''' Builds a new list on each read, framed by START_LEAD and END_LEAD. Numbers use the invariant
    ''' culture, so the decimal separator is always '.', which is what Val reads back.
    ''' </summary>
    Public Property Strings() As ArrayList
        Get
            Dim ss = New ArrayList()
            ss.Add("START_LEAD")
            ss.Add("LEADTYPE=" & _MyType)
            ss.Add("LEAD_IN_LEN=" & _LeadInLen.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ss.Add("LEAD_OUT_LEN=" & _LeadOutLen.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ss.Add("LEAD_IN_SCA=" & _LeadInSac.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ss.Add("LEAD_OUT_SCA=" & _LeadOutSac.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ss.Add("ARC_START_LEAD_IN_SCA=" & _ArcStartLeadIn.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ss.Add("ARC_END_LEAD_OUT_SCA=" & _ArcEndLeadOut.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ss.Add("ARC_START_LEAD_IN_LEN=" & _ArcStartLeadInLen.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ss.Add("ARC_END_LEAD_OUT_LEN=" & _ArcEndLeadOutLen.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ss.Add("END_LEAD")
            Return ss
        End Get
        Set(ByVal value As ArrayList)
            ' Each entry is split on '=' and used only when it has exactly one '=', so marker
            ' lines are skipped; unknown keys are skipped too and key case is ignored. Fields not
            ' listed keep their values. Values go straight into the fields, bypassing the Abs and
            ' 100 caps of the property setters. Val reads the leading number and yields 0 when the
            ' text does not start with one.
            If value.Count > 0 Then
                For Each Smx As String In value
                    Dim Parts As String() = Split(Smx, "=")
                    If Parts.Count = 2 Then
                        Select Case UCase(Parts(0))
                            Case "LEADTYPE"
                                ' The type is read as a number and cast to LeadType.
                                _MyType = CType(CInt(Val(Parts(1))), LeadType)
                            Case "LEAD_IN_LEN"
                                _LeadInLen = Val(Parts(1))
                            Case "LEAD_OUT_LEN"
                                _LeadOutLen = Val(Parts(1))
                            Case "LEAD_IN_SCA"
                                _LeadInSac = Val(Parts(1))
                            Case "LEAD_OUT_SCA"
                                _LeadOutSac = Val(Parts(1))
                            Case "ARC_START_LEAD_IN_SCA"
                                _ArcStartLeadIn = Val(Parts(1))
                            Case "ARC_END_LEAD_OUT_SCA"
                                _ArcEndLeadOut = Val(Parts(1))
                            Case "ARC_START_LEAD_IN_LEN"
                                _ArcStartLeadInLen = Val(Parts(1))
                            Case "ARC_END_LEAD_OUT_LEN"
                                _ArcEndLeadOutLen = Val(Parts(1))
                        End Select
                    End If
                Next
            End If
        End Set
    End Property
#End Region


End Class
''' <summary>
''' Ten factors keyed by length bands. GetReLenByLen multiplies its input by the factor of the
''' matching band, and with the defaults the factor falls from 1 below 20 to 0.01 at 500 and above.
''' </summary>
Public Class xClosedShapeReLen
    Private _Less20 As Double = 1
    Private _Less30 As Double = 0.8
    Private _less40 As Double = 0.5
    Private _Less50 As Double = 0.4
    Private _Less80 As Double = 0.3
    Private _Less120 As Double = 0.25
    Private _Less200 As Double = 0.2
    Private _Less300 As Double = 0.1
    Private _Less500 As Double = 0.06
    Private _Other As Double = 0.01
    ''' <summary>
    ''' Keeps the field defaults.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Copies all ten factors; InCSR is only read.
    ''' </summary>
    Public Sub New(ByRef InCSR As xClosedShapeReLen)
        _Less20 = InCSR._Less20
        _Less30 = InCSR._Less30
        _less40 = InCSR._less40
        _Less50 = InCSR._Less50
        _Less80 = InCSR._Less80
        _Less120 = InCSR._Less120
        _Less200 = InCSR._Less200
        _Less300 = InCSR._Less300
        _Less500 = InCSR._Less500
        _Other = InCSR._Other
    End Sub
#Region "Define Range"
    Public Property Less20() As Double
        Get
            Return _Less20
        End Get
        Set(ByVal value As Double)
            _Less20 = Abs(value)
        End Set
    End Property
    Public Property Less30() As Double
        Get
            Return _Less30
        End Get
        Set(ByVal value As Double)
            _Less30 = Abs(value)
        End Set
    End Property
    Public Property Less40() As Double
        Get
            Return _less40
        End Get
        Set(ByVal value As Double)
            _less40 = Abs(value)
        End Set
    End Property
    Public Property Less50() As Double
        Get
            Return _Less50
        End Get
        Set(ByVal value As Double)
            _Less50 = Abs(value)
        End Set
    End Property
    Public Property Less80() As Double
        Get
            Return _Less80
        End Get
        Set(ByVal value As Double)
            _Less80 = Abs(value)
        End Set
    End Property
    Public Property Less120() As Double
        Get
            Return _Less120
        End Get
        Set(ByVal value As Double)
            _Less120 = Abs(value)
        End Set
    End Property
    Public Property Less200() As Double
        Get
            Return _Less200
        End Get
        Set(ByVal value As Double)
            _Less200 = Abs(value)
        End Set
    End Property
    Public Property Less300() As Double
        Get
            Return _Less300
        End Get
        Set(ByVal value As Double)
            _Less300 = Abs(value)
        End Set
    End Property
    Public Property Less500() As Double
        Get
            Return _Less500
        End Get
        Set(ByVal value As Double)
            _Less500 = Abs(value)
        End Set
    End Property
    Public Property Other() As Double
        Get
            Return _Other
        End Get
        Set(ByVal value As Double)
            _Other = Abs(value)
        End Set
    End Property
    ''' <summary>
    ''' Sets one factor for every band, but the five shortest bands have floors of 0.5, 0.4, 0.3,
    ''' 0.2 and 0.1. InData=0.05 gives 0.5, 0.4, 0.3, 0.2, 0.1, then 0.05 for the rest. Unlike the
    ''' property setters, no Abs is applied.
    ''' </summary>
    Public Sub SetAllData(ByVal InData As Double)
        _Less20 = Max(InData, 0.5)
        _Less30 = Max(InData, 0.4)
        _less40 = Max(InData, 0.3)
        _Less50 = Max(InData, 0.2)
        _Less80 = Max(InData, 0.1)
        _Less120 = InData
        _Less200 = InData
        _Less300 = InData
        _Less500 = InData
        _Other = InData
    End Sub
    ''' <summary>
    ''' Bands have exclusive upper bounds and are checked from the smallest. InLen=45 falls in the
    ''' under-50 band, giving 45*0.4=18, while InLen=50 moves up a band, giving 50*0.3=15. The
    ''' starting 20 is always overwritten, because Case Else catches everything left.
    ''' </summary>
    Public Function GetReLenByLen(ByVal InLen As Double) As Double
        GetReLenByLen = 20
        Select Case InLen
            Case Is < 20
                GetReLenByLen = InLen * _Less20
            Case Is < 30
                GetReLenByLen = InLen * _Less30
            Case Is < 40
                GetReLenByLen = InLen * _less40
            Case Is < 50
                GetReLenByLen = InLen * _Less50
            Case Is < 80
                GetReLenByLen = InLen * _Less80
            Case Is < 120
                GetReLenByLen = InLen * _Less120
            Case Is < 200
                GetReLenByLen = InLen * _Less200
            Case Is < 300
                GetReLenByLen = InLen * _Less300
            Case Is < 500
                GetReLenByLen = InLen * _Less500
            Case Else
                GetReLenByLen = InLen * _Other
        End Select
    End Function
#End Region
#Region "-- Get Set String"
    ''' <summary>
    ''' Same KEY=value layout as the xLead list, framed by START_SHAPE_CLOSED_RELEN and
    ''' END_SHAPE_CLOSED_RELEN.
    ''' </summary>
    Public Property Strings() As ArrayList
        Get
            Dim ss = New ArrayList()
            ss.Add("START_SHAPE_CLOSED_RELEN")
            ss.Add("LESS20=" & _Less20.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ss.Add("LESS30=" & _Less30.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ss.Add("LESS40=" & _less40.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ss.Add("LESS50=" & _Less50.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ss.Add("LESS80=" & _Less80.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ss.Add("LESS120=" & _Less120.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ss.Add("LESS200=" & _Less200.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ss.Add("LESS300=" & _Less300.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ss.Add("LESS500=" & _Less500.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ss.Add("OTHER=" & _Other.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ss.Add("END_SHAPE_CLOSED_RELEN")
            Return ss
        End Get
        Set(ByVal value As ArrayList)
            ' Unlike the xLead setter, values pass through the properties, so negative numbers are
            ' stored as their absolute value; unknown keys and marker lines are skipped.
            If value.Count > 0 Then
                For Each Smx As String In value
                    Dim Parts As String() = Split(Smx, "=")
                    If Parts.Count = 2 Then
                        Select Case UCase(Parts(0))
                            Case "LESS20"
                                Less20 = Val(Parts(1))
                            Case "LESS30"
                                Less30 = Val(Parts(1))
                            Case "LESS40"
                                Less40 = Val(Parts(1))
                            Case "LESS50"
                                Less50 = Val(Parts(1))
                            Case "LESS80"
                                Less80 = Val(Parts(1))
                            Case "LESS120"
                                Less120 = Val(Parts(1))
                            Case "LESS200"
                                Less200 = Val(Parts(1))
                            Case "LESS300"
                                Less300 = Val(Parts(1))
                            Case "LESS500"
                                Less500 = Val(Parts(1))
                            Case "OTHER"
                                Other = Val(Parts(1))
                        End Select
                    End If
                Next
            End If
        End Set
    End Property
#End Region
End Class
''' <summary>
''' Seven step values keyed by radius bands. GetStepByR returns the matching value as is, without
''' scaling it by the radius.
''' </summary>
Public Class xArcStep
    Private _Less20 As Double = 3
    Private _Less30 As Double = 4
    Private _Less50 As Double = 7
    Private _Less100 As Double = 11
    Private _Less200 As Double = 16
    Private _Less500 As Double = 19
    Private _Other As Double = 21

    Public Sub New()
    End Sub
    ''' <summary>
    ''' Copies all seven values; InAs is only read.
    ''' </summary>
    Public Sub New(ByRef InAs As xArcStep)
        _Less20 = InAs._Less20
        _Less30 = InAs._Less30
        _Less50 = InAs._Less50
        _Less100 = InAs._Less100
        _Less200 = InAs._Less200
        _Less500 = InAs._Less500
        _Other = InAs._Other
    End Sub
#Region "- Define Range"
    Public Property Less20() As Double
        Get
            Return _Less20
        End Get
        Set(ByVal value As Double)
            _Less20 = Abs(value)
        End Set
    End Property
    Public Property Less30() As Double
        Get
            Return _Less30
        End Get
        Set(ByVal value As Double)
            _Less30 = Abs(value)
        End Set
    End Property
    Public Property Less50() As Double
        Get
            Return _Less50
        End Get
        Set(ByVal value As Double)
            _Less50 = Abs(value)
        End Set
    End Property
    Public Property Less100() As Double
        Get
            Return _Less100
        End Get
        Set(ByVal value As Double)
            _Less100 = Abs(value)
        End Set
    End Property
    Public Property Less200() As Double
        Get
            Return _Less200
        End Get
        Set(ByVal value As Double)
            _Less200 = Abs(value)
        End Set
    End Property
    Public Property Less500() As Double
        Get
            Return _Less500
        End Get
        Set(ByVal value As Double)
            _Less500 = Abs(value)
        End Set
    End Property
    Public Property Other() As Double
        Get
            Return _Other
        End Get
        Set(ByVal value As Double)
            _Other = Abs(value)
        End Set
    End Property
    ''' <summary>
    ''' Bands have exclusive upper bounds: R=75 falls in the under-100 band and returns 11 with the
    ''' defaults, R=500 returns Other, 21, and a negative R lands in the under-20 band.
    ''' </summary>
    Public Function GetStepByR(ByVal R As Double) As Double
        GetStepByR = _Other
        Select Case R
            Case Is < 20
                GetStepByR = _Less20
            Case Is < 30
                GetStepByR = _Less30
            Case Is < 50
                GetStepByR = _Less50
            Case Is < 100
                GetStepByR = _Less100
            Case Is < 200
                GetStepByR = _Less200
            Case Is < 500
                GetStepByR = _Less500
            Case Else
                GetStepByR = _Other
        End Select
    End Function
    ''' <summary>
    ''' Sets all bands from one value with clamps: the under-20 band is held within 1.25..4,
    ''' under-30 within 1.5..5, under-50 at no less than 2, and the rest at no less than 2.5.
    ''' InData=10 gives 4, 5, then 10 for the rest; InData=1 gives 1.25, 1.5, 2, then 2.5 for the
    ''' rest.
    ''' </summary>
    Public Sub SetAllData(ByVal InData As Double)
        _Less20 = Max(Min(4, InData), 1.25)
        _Less30 = Max(Min(5, InData), 1.5)
        _Less50 = Max(InData, 2)
        _Less100 = Max(InData, 2.5)
        _Less200 = Max(InData, 2.5)
        _Less500 = Max(InData, 2.5)
        _Other = Max(InData, 2.5)
    End Sub
#End Region
#Region "-- Get Set String"
    ''' <summary>
    ''' Framed by START_ARC_STEP and END_ARC_STEP, with invariant-culture numbers as in the other
    ''' lists.
    ''' </summary>
    Public Property Strings() As ArrayList
        Get
            Dim ss = New ArrayList()
            ss.Add("START_ARC_STEP")
            ss.Add("LESS20=" & _Less20.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ss.Add("LESS30=" & _Less30.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ss.Add("LESS50=" & _Less50.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ss.Add("LESS100=" & _Less100.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ss.Add("LESS200=" & _Less200.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ss.Add("LESS500=" & _Less500.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ss.Add("OTHER=" & _Other.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ss.Add("END_ARC_STEP")
            Return ss
        End Get
        Set(ByVal value As ArrayList)
            ' Values go through the properties, so Abs applies; entries without exactly one '='
            ' and unknown keys are ignored.
            If value.Count > 0 Then
                For Each Smx As String In value
                    Dim Parts As String() = Split(Smx, "=")
                    If Parts.Count = 2 Then
                        Select Case UCase(Parts(0))
                            Case "LESS20"
                                Less20 = Val(Parts(1))
                            Case "LESS30"
                                Less30 = Val(Parts(1))
                            Case "LESS50"
                                Less50 = Val(Parts(1))
                            Case "LESS100"
                                Less100 = Val(Parts(1))
                            Case "LESS200"
                                Less200 = Val(Parts(1))
                            Case "LESS500"
                                Less500 = Val(Parts(1))
                            Case "OTHER"
                                Other = Val(Parts(1))
                        End Select
                    End If
                Next
            End If
        End Set
    End Property
#End Region
End Class
