Public Class xLineStep
    Private _Less30 As Double = 5
    Private _Less50 As Double = 10
    Private _Less70 As Double = 12
    Private _Other As Double = 27

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copies all four step values, so the new instance can be changed without affecting InLS.
    ''' </summary>
    Public Sub New(ByRef InLS As xLineStep)
        _Less30 = InLS._Less30
        _Less50 = InLS._Less50
        _Less70 = InLS._Less70
        _Other = InLS._Other
    End Sub

    Public Property Less30 As Double
        Get
            Return _Less30
        End Get
        Set(value As Double)
            _Less30 = value
        End Set
    End Property
    Public Property Less50 As Double
        Get
            Return _Less50
        End Get
        Set(value As Double)
            _Less50 = value
        End Set
    End Property
    Public Property Less70 As Double
        Get
            Return _Less70
        End Get
        Set(value As Double)
            _Less70 = value
        End Set
    End Property
    Public Property Other As Double
        Get
            Return _Other
        End Get
        Set(value As Double)
            _Other = value
        End Set
    End Property
    ''' <summary>
    ''' Cases are tested in order and the first true bound wins: Len 45 fails "&lt; 30" and matches
    ''' "&lt; 50", giving Less50. Len 70 or more gives Other, and any negative length gives Less30.
    ''' </summary>
    Public Function GetStepByLen(ByVal Len As Double) As Double
        ' Every branch below overwrites this starting value.
        Dim rVal As Double = _Other

        Select Case Len
            Case Is < 30
                rVal = _Less30
            Case Is < 50
                rVal = _Less50
            Case Is < 70
                rVal = _Less70
            Case Else
                rVal = _Other
        End Select

        Return rVal
    End Function
    ''' <summary>
    ''' Less30 is clamped to the range 2 to 5, and the other three values are raised to at least 2.
    ''' For example, 8 gives 5, 8, 8, 8, and 1 gives 2 for all four.
    ''' </summary>
    Public Sub SetAllData(ByVal InData As Double)
        _Less30 = Math.Max(Math.Min(5, InData), 2)
        _Less50 = Math.Max(InData, 2)
        _Less70 = Math.Max(InData, 2)
        _Other = Math.Max(InData, 2)
    End Sub
    ''' <summary>
    ''' Values are written with the invariant culture so the decimal point is always "." and Val in
    ''' the setter reads them back on any locale.
    ''' </summary>
    Public Property Strings() As ArrayList
        Get
            Dim rList As New ArrayList
            rList.Add("START_LINE_STEP")
            rList.Add("LESS30=" & _Less30.ToString(System.Globalization.CultureInfo.InvariantCulture))
            rList.Add("LESS50=" & _Less50.ToString(System.Globalization.CultureInfo.InvariantCulture))
            rList.Add("LESS70=" & _Less70.ToString(System.Globalization.CultureInfo.InvariantCulture))
            rList.Add("OTHER=" & _Other.ToString(System.Globalization.CultureInfo.InvariantCulture))
            rList.Add("END_LINE_STEP")
            Return rList
        End Get
        Set(value As ArrayList)
            ' Only lines split into exactly two parts by "=" are used, so the START and END
            ' markers are skipped. Keys match case-insensitively, unknown keys are ignored, and
            ' missing keys keep their current values. Val yields 0 for non-numeric text, and these
            ' values are not clamped as in SetAllData.
            If value.Count > 0 Then
                Dim mStrArr() As String
                Dim mVal As String
                Dim mSubStr0 As String
                For Each mVal In value
                    mStrArr = Split(mVal, "=")
                    If mStrArr.Count = 2 Then
                        mSubStr0 = UCase(mStrArr(0))
                        Select Case mSubStr0
                            Case "LESS30"
                                Less30 = Val(mStrArr(1))
                            Case "LESS50"
                                Less50 = Val(mStrArr(1))
                            Case "LESS70"
                                Less70 = Val(mStrArr(1))
                            Case "OTHER"
                                Other = Val(mStrArr(1))
                        End Select
                    End If
                Next
            End If
        End Set
    End Property

End Class
