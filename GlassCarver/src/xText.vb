' Models a text entity on top of xShape, holding the string, base point, style name, angle,
' height, width scale and alignment. DrawMe places it on an AxMicroDrawOcx control and keeps the
' returned handle in the inherited ID. Part converts it to and from a two-entry record tagged
' "TEXTER". Rotation and SetMir return new transformed copies, whereas Move shifts this text's own
' point.
Imports System.Math
Imports AxMICRODRAWOCXLib
'----------文字----------
Public Class xText
    Inherits xShape

    Private _Str As String = ""
    Private _FontName As String = "txt.shx"
    Private _FontBigName As String = "hztxt.shx"
    Private _Bp As xPoint
    Private _TextStyle As String
    Private _Ang As Double
    Private _H As Double
    Private _WidthScale As Double
    Private _WidthSpace As Double
    Private _Oblique As Double
    Private _Aliflag As Alignment = Alignment.BOTTOM_LEFT

    Public Sub New(Str_ As String, Bp_ As xPoint, TextStyle_ As String, Optional Ang_ As Double = 0, Optional H_ As Double = 0, Optional WidthScale_ As Double = 1, Optional Aliflag_ As Alignment = Alignment.BOTTOM_LEFT)
        MyBase.New(1000000, "0", "Text", "")
        Str = Str_
        Bp = Bp_
        TextStyle = TextStyle_
        Ang = Ang_
        H = H_
        WidthScale = WidthScale_
        Aliflag = Aliflag_
    End Sub

    ''' <summary>
    ''' The point is copied through New xPoint so the two texts don't share it. FontName,
    ''' FontBigName, WidthSpace and Oblique are not copied and keep their defaults.
    ''' </summary>
    Public Sub New(ByVal Atext As xText)
        MyBase.New(1000000, "0", "Text", "")
        Str = Atext.Str
        Bp = New xPoint(Atext.Bp)
        TextStyle = Atext.TextStyle
        Ang = Atext.Ang
        H = Atext.H
        WidthScale = Atext.WidthScale
        Aliflag = Atext.Aliflag
    End Sub

    Public Property Str As String
        Get
            Return _Str
        End Get
        Set(value As String)
            _Str = value
        End Set
    End Property
    Public Property FontName As String
        Get
            Return _FontName
        End Get
        Set(value As String)
            _FontName = value
        End Set
    End Property
    Public Property FontBigName As String
        Get
            Return _FontBigName
        End Get
        Set(value As String)
            _FontBigName = value
        End Set
    End Property

    Public Property Bp As xPoint
        Get
            Return _Bp
        End Get
        Set(value As xPoint)
            _Bp = value
        End Set
    End Property
    Public Property TextStyle As String
        Get
            Return _TextStyle
        End Get
        Set(value As String)
            _TextStyle = value
        End Set
    End Property
    Public Property Ang As Double
        Get
            Return _Ang
        End Get
        Set(value As Double)
            _Ang = value
        End Set
    End Property
    Public Property H As Double
        Get
            Return _H
        End Get
        Set(value As Double)
            _H = value
        End Set
    End Property
    Public Property WidthScale As Double
        Get
            Return _WidthScale
        End Get
        Set(value As Double)
            _WidthScale = value
        End Set
    End Property
    Public Property WidthSpace As Double
        Get
            Return _WidthSpace
        End Get
        Set(value As Double)
            _WidthSpace = value
        End Set
    End Property
    Public Property Oblique As Double
        Get
            Return _Oblique
        End Get
        Set(value As Double)
            _Oblique = value
        End Set
    End Property
    Public Property Aliflag As Alignment
        Get
            Return _Aliflag
        End Get
        Set(value As Alignment)
            _Aliflag = value
        End Set
    End Property

    Public Function DrawMe(ByRef DrawBox As AxMicroDrawOcx) As Long
        Try
            ' Each call redefines one shared style named "MyStyle" from this text's fonts, height,
            ' width scale and angle just before creating the text with that style.
            DrawBox.CreateTextStyle("MyStyle", FontName, FontBigName, _H, _WidthScale, _Ang, 0, 0, 0)
            ID = DrawBox.CreateText(_Str, Bp.X, Bp.Y, "MyStyle", _Ang, _H, _WidthScale, _Aliflag)
            DrawBox.SetString(ID, MICRODRAWOCXLib.STRING_OPTION.STRING_LAYER, Layer)
            Return ID
        Catch ex As Exception
            ' On failure the message is shown and the function ends without a Return, so it yields
            ' 0.
            MsgBox(ex.Message)
        End Try
    End Function

    Public Property Part As ArrayList
        Get
            Dim tmp As New ArrayList
            tmp.Add("TEXTER")
            ' Written as x,y,height,angle,text; width scale, alignment, style and fonts are not
            ' stored.
            tmp.Add(_Bp.X.ToString & "," & _Bp.Y.ToString & "," & _H.ToString & "," & _Ang.ToString & "," & _Str)
            Return tmp
        End Get
        Set(ByVal value As ArrayList)
            ' The layer is set even when the record is then rejected.
            Layer = "ZSQ"
            Dim Tstr As String = value(1)
            Dim Tstrs As String() = Split(Tstr, ",")
            ' Exactly five fields are required, so a string holding a comma splits into more and
            ' the whole record is ignored. Example: "10,20,2.5,0,AB" gives point (10,20), height
            ' 2.5, angle 0 and text "AB". A list with fewer than two entries fails at value(1).
            If Tstrs.Count = 5 Then
                _Bp = New xPoint(Val(Tstrs(0)), Val(Tstrs(1)))
                _H = Val(Tstrs(2))
                _Ang = Val(Tstrs(3))
                _Str = Tstrs(4)
            End If
        End Set
    End Property

    Public Function Rotation(ByVal InBp As xPoint, ByVal InAng As Double) As xText
        ' WidthScale is not copied below, so the copy keeps the 1 given here.
        Dim tmp As New xText("", New xPoint(0, 0), "", 0, 0, 1, Alignment.BOTTOM_LEFT)
        Try
            tmp.Str = Str
            tmp.Bp = _Bp.Rotation(InBp, InAng)
            ' The rotation is added straight to the angle, so a text at 0.2 rotated by 0.3 ends at
            ' 0.5.
            tmp.Ang = _Ang + InAng
            tmp.H = _H
            tmp.TextStyle = _TextStyle
            tmp.Aliflag = _Aliflag
            tmp.Layer = Layer
        Catch ex As Exception

        End Try
        ' Any exception above is swallowed, and the copy is returned with whatever fields were set
        ' before it.
        Return tmp
    End Function

    Public Function SetMir(ByVal InBp As xPoint) As xText
        Dim tmp As New xText("", New xPoint(0, 0), "", 0, 0, 1, Alignment.BOTTOM_LEFT)
        Try
            tmp.Str = Str
            ' Mirroring acts on this fresh copy, leaving this text's own point as it was.
            tmp.Bp = New xPoint(_Bp)
            tmp.Bp.SetMir(InBp)
            ' Angles are in radians here: 0 becomes π, and π/2 stays π/2.
            tmp.Ang = PI - _Ang
            tmp.H = _H
            tmp.TextStyle = _TextStyle
            tmp.Aliflag = _Aliflag
            tmp.Layer = Layer
        Catch ex As Exception

        End Try
        Return tmp
    End Function

    Public Sub Move(ByVal Spoint As xPoint, ByVal Epoint As xPoint)
        ' Changes this text in place through its point, unlike Rotation and SetMir.
        _Bp.Move(Spoint, Epoint)
    End Sub

End Class
