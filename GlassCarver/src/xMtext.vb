''' <summary>
''' Multi-line text shape that is drawn on the CAD control.
''' </summary>
Public Class xMtext
    Inherits xShape

    ''' <summary>
    ''' Passed unchanged as the text body to CreateMtext.
    ''' </summary>
    Private _Str As String = ""         '文件内容
    ''' <summary>
    ''' Only its X and Y are read, when DrawMe places the text.
    ''' </summary>
    Private _Bp As xPoint              '文件起点
    ''' <summary>
    ''' Both font names go into the "MyStyle" text style that DrawMe creates before each draw.
    ''' </summary>
    Private _FontName As String = "txt.shx"     '字体名
    Private _FontBigName As String = "hztxt.shx"    '汉字大字库名
    Private _Ang As Double
    ''' <summary>
    ''' Used twice in DrawMe, as the style height and as the Mtext height, so the two always match.
    ''' </summary>
    Private _H As Double                '字高
    Private _WidthScale As Double       '宽度缩放比例
    Private _RowSpace As Double
    ''' <summary>
    ''' Passed to CreateMtext right after the height.
    ''' </summary>
    Private _ColumnSpace As Double
    Private _RectWidth As Double
    Private _Oblique As Double
    ''' <summary>
    ''' Passed to CreateMtext as the alignment, so text is placed BOTTOM_LEFT unless this is set.
    ''' </summary>
    Private _Aliflag As Alignment = Alignment.BOTTOM_LEFT
    Public Sub New()
        MyBase.New(1000000, "0", "Mtext", "")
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
    Public Property RowSpace As Double
        Get
            Return _RowSpace
        End Get
        Set(value As Double)
            _RowSpace = value
        End Set
    End Property
    Public Property ColumnSpace As Double
        Get
            Return _ColumnSpace
        End Get
        Set(value As Double)
            _ColumnSpace = value
        End Set
    End Property
    Public Property RectWidth As Double
        Get
            Return _RectWidth
        End Get
        Set(value As Double)
            _RectWidth = value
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
    ''' <summary>
    ''' Returns the new entity id, or 0 when an error is caught. A null Bp ends up here as an
    ''' exception.
    ''' </summary>
    Public Function DrawMe(ByRef DrawBox As Object) As Long
        ' Starts at 0 and is set only in the last step of the Try, so any caught failure returns
        ' 0.
        Dim rVal As Long

        ' DrawBox is typed as Object, so each call on it is bound at run time; a missing or
        ' failing method throws here and is caught below. Each draw calls CreateTextStyle for
        ' "MyStyle" again, with this shape's own fonts and height.
        Try
            ' CreateMtext refers to the style by name, so the style must be created first.
            DrawBox.CreateTextStyle("MyStyle", _FontName, _FontBigName, _H, 1, 0, 0, 0, 0)
            With Me
                ' If CreateMtext throws, ID keeps whatever value it held before this call.
                .ID = DrawBox.CreateMtext(._Str, "MyStyle", ._H, ._RectWidth, .Bp.X, .Bp.Y, ._Aliflag, 0)
                ' This uses the id just returned, so it must follow CreateMtext.
                DrawBox.SetString(.ID, MICRODRAWOCXLib.STRING_OPTION.STRING_LAYER, .Layer)
                ' If SetString fails, ID already holds the new entity id while the function still
                ' returns 0.
                rVal = .ID
            End With
        Catch ex As Exception
            ' After the message, execution falls through to return rVal.
            MsgBox(ex.Message)
        End Try
        Return rVal
    End Function
End Class
