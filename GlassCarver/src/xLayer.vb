' Holds the display settings of one drawing layer and creates that layer in the drawing control.
' The constructor sends every argument through the property setters, so their range rules also
' apply at construction. CreateMe passes the name, color and line type to the control and stores
' the number it returns as ID.
Imports MICRODRAWOCXLib

<Serializable()> _
Public Class xLayer

    Private _ID As Long
    Private _Name As String
    Private _Color As Color
    Private _Width As Double
    Private _LineType As Long
    Private _IsShow As Boolean
    Private _IsLock As Boolean
    Private _IsFreeze As Boolean
    Private _IsPrint As Boolean
    Private _Note As String

    Public Sub New(Optional ByVal ID_ As Long = 1, Optional ByVal Name_ As String = "0", Optional ByRef Color_ As String = "red", Optional ByVal Width_ As Double = 1, Optional ByVal LineType_ As Long = 0, Optional ByVal IsShow_ As Boolean = True, Optional ByVal IsLock_ As Boolean = False, Optional ByVal IsFreeze_ As Boolean = False, Optional ByVal IsPrint_ As Boolean = True, Optional ByVal Note_ As String = "")
        ID = ID_
        Name = Name_
        ' Color_ is a color name such as "red", turned into a Color by Color.FromName.
        LayerColor = System.Drawing.Color.FromName(Color_)

        Width = Width_
        LType = LineType_

        IsShow = IsShow_
        IsLock = IsLock_
        IsFreeze = IsFreeze_
        IsPrint = IsPrint_
        Note = Note_

    End Sub
    Public Property ID() As Long
        Set(ByVal value As Long)
            _ID = value
        End Set
        Get
            Return _ID
        End Get

    End Property
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            ' An empty name becomes "0", which is also the constructor's default layer name.
            If value <> "" Then
                _Name = value
            Else
                _Name = "0"
            End If

        End Set

    End Property
    Public Property LayerColor() As Color
        Get
            Return _Color
        End Get
        Set(ByVal value As Color)
            _Color = value
        End Set

    End Property
    Public Property Width() As Double
        Get
            Return _Width
        End Get
        Set(ByVal value As Double)
            ' A negative width becomes 1; zero is kept.
            If value >= 0 Then
                _Width = value
            Else
                _Width = 1

            End If
        End Set

    End Property
    Public Property LType() As Long
        Get
            Return _LineType
        End Get
        Set(ByVal value As Long)
            ' Line types run from 0 to 99. A value outside that range, such as 150 or -1, becomes
            ' 1, not the default 0.
            If value >= 0 And value < 100 Then
                _LineType = value
            Else
                _LineType = 1

            End If
        End Set

    End Property
    Public Property IsShow() As Boolean
        Get
            Return _IsShow
        End Get
        Set(ByVal value As Boolean)
            _IsShow = value
        End Set

    End Property
    Public Property IsLock() As Boolean
        Get
            Return _IsLock
        End Get
        Set(ByVal value As Boolean)
            _IsLock = value
        End Set

    End Property
    Public Property IsFreeze() As Boolean
        Get
            Return _IsFreeze
        End Get
        Set(ByVal value As Boolean)
            _IsFreeze = value
        End Set

    End Property
    Public Property IsPrint() As Boolean
        Get
            Return _IsPrint
        End Get
        Set(ByVal value As Boolean)
            _IsPrint = value
        End Set

    End Property
    Public Property Note() As String
        Get
            Return _Note
        End Get
        Set(ByVal value As String)
            _Note = value
        End Set

    End Property
    Public Function CreateMe(ByRef DrawBox As AxMICRODRAWOCXLib.AxMicroDrawOcx) As Long

        Dim ColorL As Long
        Try
            ' ToWin32 gives the Windows COLORREF form, with red in the low byte, so Color.Red
            ' becomes 255.
            ColorL = ColorTranslator.ToWin32(LayerColor)
            ' The control's return value replaces ID, so an ID passed to the constructor lasts
            ' only until the layer is created.
            Me.ID = DrawBox.CreateLayer(Me.Name, ColorL, Me.LType, 0)

            CreateMe = Me.ID
        Catch ex As Exception
            ' On failure the message is shown and the function returns 0, the default Long, while
            ' ID keeps its earlier value.
            MsgBox(ex.Message)
        End Try
    End Function
End Class
