''' <summary>
''' Holds one rectangular steel plate's size, thickness, material, quantity and note, and turns it
''' into the other forms the program uses. FromStr and ToStr read and write the same six
''' comma-separated fields in the order thickness, height, width, material, quantity, note, so text
''' from ToStr can be read back. PlateAddinMe merges a matching plate into this one by summing
''' quantities and joining notes. GetFullName builds the name used for the part and block outputs.
''' TransferToPart, TransferToPartForShow and CreateToBox each trace the same Width by Height
''' rectangle with one corner at the origin.
''' </summary>
Public Class xPlate
    ''' <summary>
    ''' Width runs along X and Height along Y in every drawing method below.
    ''' </summary>
    Private _Width As Double
    Private _Height As Double
    Private _PlateThickness As Double
    Private _Material As String
    Private _Quantity As Int64
    Private _Note As String
    ''' <summary>
    ''' Starts as an 8000 by 2000 plate, 10 thick, of the default material, quantity 1; _Note is
    ''' left Nothing, which VB string comparison treats as equal to an empty string.
    ''' </summary>
    Public Sub New()
        _Width = 8000.0#
        _Height = 2000.0#
        _PlateThickness = 10.0#
        _Material = "Q235-A"
        _Quantity = 1
    End Sub
    Public Sub New(ByVal NPlate As xPlate)
        ' Copies through the property setters rather than the fields, so an empty material on the
        ' source becomes the default material here.
        Width = NPlate.Width
        Height = NPlate.Height
        Thickness = NPlate.Thickness
        Material = NPlate.Material
        Quantity = NPlate.Quantity
        Note = NPlate.Note
    End Sub
    <System.ComponentModel.Description("钢板长度")> <System.ComponentModel.Category("1 钢板数据")> <System.ComponentModel.DefaultValue(GetType(Double), "8000")> Public Property Width() As Double
        Get
            Width = _Width
        End Get
        Set(ByVal value As Double)
            _Width = value
        End Set
    End Property
    <System.ComponentModel.Category("1 钢板数据")> <System.ComponentModel.Description("钢板宽度")> <System.ComponentModel.DefaultValue(GetType(Double), "2000")> Public Property Height() As Double
        Get
            Height = _Height
        End Get
        Set(ByVal value As Double)
            _Height = value
        End Set
    End Property
    <System.ComponentModel.Category("1 钢板数据")> <System.ComponentModel.Description("钢板厚度")> <System.ComponentModel.DefaultValue(GetType(Double), "10.0")> Public Property Thickness() As Double
        Get
            Thickness = _PlateThickness
        End Get
        Set(ByVal value As Double)
            _PlateThickness = value
        End Set
    End Property
    Public Property Material() As String
        Get
            Material = _Material
        End Get
        Set(ByVal value As String)
            ' An empty or Nothing material falls back to the same default the constructor uses, so
            ' Material is never empty after a set.
            If (value <> "") Then _Material = value Else _Material = "Q235-A"
        End Set
    End Property
    <System.ComponentModel.DefaultValue(GetType(Int64), "1")> <System.ComponentModel.Description("钢板数量")> <System.ComponentModel.Category("3 钢板数量")> Public Property Quantity() As Int64
        Get
            Quantity = _Quantity
        End Get
        Set(ByVal value As Int64)
            _Quantity = value
        End Set
    End Property
    <System.ComponentModel.DefaultValue(GetType(String), "")> <System.ComponentModel.Category("5 备注")> <System.ComponentModel.Description("备注")> Public Property Note() As String
        Get
            Note = _Note
        End Get
        Set(ByVal value As String)
            _Note = value
        End Set
    End Property
    <System.ComponentModel.DefaultValue(GetType(String), "")> <System.ComponentModel.Category("4 其它参数")> <System.ComponentModel.Description("面积(m^2)")> Public ReadOnly Property Area() As Double
        Get
            ' Dimensions are taken as millimetres and converted to square metres: the default 8000
            ' by 2000 plate gives 16000000 / 1000000 = 16.
            Area = (Height * Width) / 1000000.0#
        End Get
    End Property
    <System.ComponentModel.DefaultValue(GetType(String), "")> <System.ComponentModel.Category("4 其它参数")> <System.ComponentModel.Description("体积(m^3)")> Public ReadOnly Property Volumn() As Double
        Get
            ' Divides by 10^9 to go from cubic millimetres to cubic metres; the default plate
            ' gives 10 * 2000 * 8000 / 1000000000 = 0.16.
            Volumn = (Thickness * Height * Width) / 1000000000.0#
        End Get
    End Property
    Public Sub FromStr(ByVal Str As String)
        ' An empty string, or one with fewer than six fields, leaves the plate unchanged. Val
        ' yields 0 for text that does not start with a number, and Int drops the fraction, so a
        ' quantity field of 3.7 gives 3.
        If (Str <> "") Then
            Dim Tmp() As String = Split(Str, ",")
            If (Tmp.Count >= 6) Then
                Thickness = Val(Tmp(0))
                Height = Val(Tmp(1))
                Width = Val(Tmp(2))
                ' Goes through the Material setter, so an empty field becomes the default
                ' material.
                Material = Tmp(3)
                Quantity = Int(Val(Tmp(4)))
                Note = Tmp(5)
            End If
        End If
    End Sub
    Public Function ToStr() As String
        ToStr = Thickness.ToString & "," & Height.ToString & "," & Width.ToString & "," & Material & "," & Quantity & "," & Note
    End Function
    Public Function PlateAddinMe(ByVal InPlate As xPlate) As Boolean
        ' Merges only when thickness, height, width and material are all exactly equal, with the
        ' Doubles compared without tolerance. On a match the quantities are summed, a non-empty
        ' incoming note is appended after a space, and True is returned; otherwise nothing changes
        ' and False is returned.
        If (InPlate.Thickness = Thickness And InPlate.Height = Height And InPlate.Width = Width And InPlate.Material = Material) Then
            Quantity = Quantity + InPlate.Quantity
            If (InPlate.Note <> "") Then
                If (Note = "") Then Note = InPlate.Note Else Note = Note & " " & InPlate.Note
            End If
            PlateAddinMe = True
        Else : PlateAddinMe = False
        End If
    End Function
    '生成玻璃件名称
    Public Function GetFullName() As String
        ' With the defaults this gives Plate-10X2000X8000_Q235-A; the same text names the part and
        ' the block in the methods below.
        GetFullName = "Plate" & "-" & Thickness.ToString & "X" & Height.ToString & "X" & Width.ToString & "_" & Material
    End Function
    '将自己转换为板块stPart
    Public Function TransferToPart() As xPart
        ' The part always gets quantity 1, whatever this plate's Quantity is, and holds one closed
        ' rectangle on layer INSIDE.
        TransferToPart = New xPart
        Dim NPl As New xPolyline
        Dim Ps As New ArrayList
        Dim Bs As New ArrayList
        TransferToPart.Name = GetFullName()
        TransferToPart.Material = Material
        TransferToPart.Quantity = 1
        TransferToPart.MirrorQty = 0
        TransferToPart.Thickness = Thickness
        NPl.Layer = "INSIDE"
        ' The first corner is repeated as a fifth point, giving five points and four zero bulges,
        ' one per straight side.
        Ps.Add(New xPoint(0, 0))
        Ps.Add(New xPoint(Width, 0))
        Bs.Add(0)
        Ps.Add(New xPoint(Width, Height))
        Bs.Add(0)
        Ps.Add(New xPoint(0, Height))
        Bs.Add(0)
        Ps.Add(New xPoint(0, 0))
        Bs.Add(0)
        NPl.Points = Ps
        NPl.Bulges = Bs
        NPl.Closed = True
        TransferToPart.AddObj(NPl)
    End Function
    '创建展开的板件于绘图框中
    Public Sub CreateToBox(ByRef DrawBox As AxMICRODRAWOCXLib.AxMicroDrawOcx)
        Dim NPl As New xPolyline
        Dim Ps As New ArrayList
        Dim Bs As New ArrayList
        Dim Spoint As New xPoint(0.0#, 0.0#)
        Dim TextP As New xText("", New xPoint(0, 0), "", 0, 0, 1.0#, Alignment.BOTTOM_LEFT)
        Dim Ent As Long
        ' Four corners counterclockwise from the origin with one zero bulge each; unlike
        ' TransferToPart the first point is not repeated, and Closed alone closes the shape.
        Spoint = New xPoint(0.0#, 0.0#)
        Ps.Add(Spoint)
        Bs.Add(0)
        Spoint = New xPoint(Width, 0.0#)
        Ps.Add(Spoint)
        Bs.Add(0)
        Spoint = New xPoint(Width, Height)
        Ps.Add(Spoint)
        Bs.Add(0)
        Spoint = New xPoint(0.0#, Height)
        Ps.Add(Spoint)
        Bs.Add(0)
        NPl.Points = Ps
        NPl.Bulges = Bs
        NPl.Closed = True
        NPl.Layer = "PLATE"
        ' The name label sits 40 units below the bottom edge, outside the outline, on its own
        ' layer.
        TextP = New xText(GetFullName(), New xPoint(0.0#, 0.0# - 40.0#), "romans", 0, 25.0#, 1.0#, Alignment.BOTTOM_LEFT)
        TextP.Layer = "ZSQ"

        ' The selection list is cleared first so that only the outline and label drawn next go
        ' into the block; afterwards the selected source entities are deleted and the list cleared
        ' again.
        DrawBox.ClearSelectlist(0)
        Ent = NPl.DrawMe(DrawBox)
        DrawBox.AddObjectToSelectList(Ent, 0)
        Ent = TextP.DrawMe(DrawBox)
        DrawBox.AddObjectToSelectList(Ent, 0)
        ' The block is named with GetFullName, based at the origin and given the plate's note.
        Ent = DrawBox.CreateBlockBySelectObjectList(GetFullName, 0.0#, 0.0#, _Note)
        DrawBox.DeleteObject(MICRODRAWOCXLib.ENTITY_OPTION.ENTLIST_SELECTED)
        DrawBox.ClearSelectlist(0)

    End Sub
    '将自己转换为板块stPart  用于图形中显示
    Public Function TransferToPartForShow() As xPart
        ' Same rectangle and part values as TransferToPart; only the outline layer differs, PLATE
        ' instead of INSIDE.
        TransferToPartForShow = New xPart
        Dim NPl As New xPolyline
        Dim Ps As New ArrayList
        Dim Bs As New ArrayList
        TransferToPartForShow.Name = GetFullName()
        TransferToPartForShow.Material = Material
        TransferToPartForShow.Quantity = 1
        TransferToPartForShow.MirrorQty = 0
        TransferToPartForShow.Thickness = Thickness
        NPl.Layer = "PLATE"
        Ps.Add(New xPoint(0, 0))
        Ps.Add(New xPoint(Width, 0))
        Bs.Add(0)
        Ps.Add(New xPoint(Width, Height))
        Bs.Add(0)
        Ps.Add(New xPoint(0, Height))
        Bs.Add(0)
        Ps.Add(New xPoint(0, 0))
        Bs.Add(0)
        NPl.Points = Ps
        NPl.Bulges = Bs
        NPl.Closed = True
        TransferToPartForShow.AddObj(NPl)
    End Function
End Class
