''' <summary>
''' Holds the tool's settings. A new instance loads them at once from Data\Setting.sav under
''' General.GetPath. Most numeric setters clamp their input, so a stored value stays inside its
''' range whether it was typed or loaded.
''' </summary>
Public Class xSetting
    ''' <summary>
    ''' Language list taken when the instance is built. The Language setter falls back to its first
    ''' entry, so an empty list makes that fallback throw.
    ''' </summary>
    Private Lgs() As String = General.GetLanguages

    Public Sub New()
        ' Loading goes through the property setters, so saved values are clamped again, and values
        ' out of range can raise the same confirmation boxes as typed ones.
        ReadMe()
    End Sub

    ''' <summary>
    ''' The field is kept in the Radian form. Degree reads pass through General.Rtoa and Degree
    ''' writes through General.Ator. The sign is always dropped. The default is Math.PI / 18.
    ''' </summary>
    Default Public Property MaxAng(ByVal AngType As AngleType) As Double
        Get
            If AngType = AngleType.Degree Then
                Return General.Rtoa(_MaxAng)
            Else
                Return _MaxAng
            End If
        End Get
        Set(ByVal value As Double)
            If AngType = AngleType.Degree Then
                _MaxAng = Math.Abs(General.Ator(value))
            Else
                _MaxAng = Math.Abs(value)
            End If
        End Set
    End Property
    Private _PartSpace As Double = 10

    ''' <summary>
    ''' 零件间隙
    ''' </summary>
    <System.ComponentModel.Category("零件间隙")> _
    <System.ComponentModel.DefaultValue(GetType(Double), "5.0")> _
    <System.IO.IODescription("Part to Part Space")> _
    <System.ComponentModel.Description("自动或手动套料时零件间隙")> _
    Public Property PartSapce() As Double
        Get
            If _PartSpace < 0 Then
                _PartSpace = 0
            End If
            Return _PartSpace
        End Get
        Set(ByVal value As Double)
            ' Two or more is taken as entered. Below two the user is asked: Yes keeps the value
            ' with a floor of 0, No sets 2. For example, entering 1 and confirming gives 1, and
            ' entering -3 and confirming gives 0.
            If value >= 2 Then
                _PartSpace = value
            Else
                If MsgBox("您输入的值小于2mm,过小的零件间隙切割时可能会伤害周围零件。请确认是否这样设置？", MsgBoxStyle.YesNo, "输入的零件间距过小") = MsgBoxResult.Yes Then
                    _PartSpace = Math.Max(0, value)
                Else
                    _PartSpace = 2
                End If
            End If
        End Set
    End Property
    Private _MinCircleDiameter As Double = 10

    ''' <summary>
    ''' 允许切割的最小圆直径
    ''' </summary>
    <System.ComponentModel.Description("允许切割的最小圆直径")> _
    <System.ComponentModel.DefaultValue(GetType(Double), "10.0")> _
    <System.ComponentModel.Category("最小圆直径")> _
    Public Property MinCircleDiameter() As Double
        Get
            Return _MinCircleDiameter
        End Get
        Set(ByVal value As Double)
            ' Anything below 0.1 becomes 0.1 without a prompt.
            If value >= 0.1 Then
                _MinCircleDiameter = value
            Else
                _MinCircleDiameter = 0.1
            End If
        End Set
    End Property
    Private _ToPolylinePrecision As Double = 0.1

    ''' <summary>
    ''' 将样条或椭圆等曲线或者圆弧转成直线用多段直线时的最大精度
    ''' </summary>
    <System.ComponentModel.Description("最大允许误差")> _
    <System.ComponentModel.DefaultValue(GetType(Double), "0.1")> _
    <System.ComponentModel.Category("将样条或椭圆转成直线与圆弧的参数")> _
    Public Property ToPolylinePrecision() As Double
        Get
            Return _ToPolylinePrecision
        End Get
        Set(ByVal value As Double)
            If value < 0.0005 Then
                MsgBox("您输入的精度高于0.0005mm，不能设定，请重新输入。", , "设定精度太高")
            End If
            If value > 2.5 Then
                ' Above 2.5 the value is kept only when the user answers Yes. Any other answer
                ' caps it at 2.5.
                If MsgBox("您输入的精度低于2.5mm，这样会导致切割精度太差，请确定您是否要这样设定？", MsgBoxStyle.YesNo, "设定精度太低") <> MsgBoxResult.Yes Then
                    value = 2.5
                End If
            End If
            _ToPolylinePrecision = Math.Max(value, 0.0005)
        End Set
    End Property
    ''' <summary>
    ''' 将样条或椭圆等曲线或者圆弧转成直线用多段直线时的单段直线或圆弧的最大长度
    ''' </summary>
    <System.ComponentModel.Description("圆弧或直线的最大允许长度")> _
    <System.ComponentModel.Category("将样条或椭圆转成直线与圆弧的参数")> _
      <System.ComponentModel.DefaultValue(GetType(Double), "500")> _
    Public Property ToPolylineMaxArcLength() As Double
        Get
            Return _ToPolylineMaxLen
        End Get
        Set(ByVal value As Double)
            If value < 10 Then
                MsgBox("您设定的最大长度小于10mm，不能设定，请重新输入。", , "设定值太小")
            End If
            ' The floor is 10, so 5 is stored as 10. The message above does not stop the
            ' assignment.
            _ToPolylineMaxLen = Math.Max(value, 10)
        End Set
    End Property
    Private _ToPolylineMaxLen As Double = 1000
    Private _MaxJoinClearance As Double = 0.25
    Private _ArrowHeadSize As Double = 10
    Private _CutSimulateSpeed As Double = 100

    ''' <summary>
    ''' 生成零件时对像的最大允许间隙
    ''' </summary>
    <System.ComponentModel.DefaultValue(GetType(Double), "0.5")> _
    <System.ComponentModel.Description("生成零件时对像的最大允许间隙")> _
    <System.ComponentModel.Category("零件设置")> _
    Public Property MaxJoinClearance() As Double
        Get
            Return _MaxJoinClearance
        End Get
        Set(ByVal value As Double)

            If value < 0.001 Then
                MsgBox("您设定的最大长度小于0.001mm，不能设定，请重新输入。", , "设定值太小")
            ElseIf value > 5 Then
                MsgBox("您设定的最大长度大于5mm，不能设定，请重新输入。", , "设定值太大")
            End If
            ' Clamped to the range 0.001 to 5. For example, 8 becomes 5 after the message.
            _MaxJoinClearance = Math.Min(Math.Max(value, 0.001), 5)
        End Set
    End Property
    <System.ComponentModel.DefaultValue(GetType(Double), "10.0")> _
    <System.ComponentModel.Category("箭头大小")> _
    <System.ComponentModel.Description("模拟切割时的箭头大小")> _
    Public Property ArrowHeadSize() As Double
        Get
            Return _ArrowHeadSize
        End Get
        Set(ByVal value As Double)
            If value < 1 Then
                MsgBox("您设定的最大长度小于1mm，不能设定，请重新输入。", , "设定值太小")
            ElseIf value > 1000 Then
                MsgBox("您设定的最大长度大于1000mm，不能设定，请重新输入。", , "设定值太大")
            End If
            ' Clamped to the range 1 to 1000 after any message.
            _ArrowHeadSize = Math.Min(Math.Max(value, 1), 1000)
        End Set
    End Property
    Private _Language As String = "Chinese"
    <System.ComponentModel.Category("语言")> _
    <System.ComponentModel.TypeConverter(GetType(LanguageStrChoice))> _
    <System.ComponentModel.Description("用户使用的语言设置")> _
    Public Property Language() As String
        Get
            Return _Language
        End Get
        Set(ByVal value As String)
            ' A name is accepted only if Languages\<name>.txt exists under General.GetPath.
            ' Otherwise the first listed language is used.
            If System.IO.File.Exists(General.GetPath & "\Languages\" & value & ".txt") Then
                _Language = value
            Else
                _Language = Lgs(0)
            End If
        End Set
    End Property


    ''' <summary>
    ''' 模拟切割时的速度设置
    ''' </summary>
    <System.ComponentModel.Description("模拟切割的速度设置")> _
    <System.ComponentModel.Category("模拟切割速度")> _
    <System.ComponentModel.DefaultValue(GetType(Double), "100.0")> _
    Public Property CutSimulateSpeed() As Double
        Get
            Return _CutSimulateSpeed
        End Get
        Set(ByVal value As Double)
            If value < 1 Then
                MsgBox("您设定的速度小于1mm，不能设定，请重新输入。", , "设定值太小")
            ElseIf value > 1000 Then
                MsgBox("您设定的速度大于1000mm，不能设定，请重新输入。", , "设定值太大")
            End If
            ' Clamped to the range 1 to 1000 after any message.
            _CutSimulateSpeed = Math.Min(Math.Max(value, 1), 1000)
        End Set
    End Property
    Private _PolylineToArc As Boolean = False

    ''' <summary>
    ''' 生成G代码时是否将小段直线拟合成直线与圆弧
    ''' </summary>
    <System.ComponentModel.Category("拟合小段直线")> _
      <System.ComponentModel.DefaultValue(GetType(Boolean), "False")> _
    <System.ComponentModel.Description("将线段用直线与圆弧按一定的精度进行拟合")> _
    Public Property PolylineToArc() As Boolean
        Get
            Return _PolylineToArc
        End Get
        Set(ByVal value As Boolean)
            _PolylineToArc = value
        End Set
    End Property
    Private _NoShowGcodeTypeNext As Boolean = False

    ''' <summary>
    ''' G代码类型重选择对话框是否显示
    ''' </summary>
    <System.ComponentModel.DefaultValue(GetType(Boolean), "False")> _
    <System.ComponentModel.Description("G代码类型重选择对话框是否显示")> _
    <System.ComponentModel.Category("重选择G代码类型")> _
    Public Property NoShowGcodeTypeNext() As Boolean
        Get
            Return _NoShowGcodeTypeNext
        End Get
        Set(ByVal value As Boolean)
            _NoShowGcodeTypeNext = value
        End Set
    End Property
    Private _PartNameHeight As Double = 25

    Public Property PartNameHeight() As Double
        Get
            Return _PartNameHeight
        End Get
        Set(ByVal value As Double)
            ' Silently clamped to the range 10 to 500. For example, 600 becomes 500.
            _PartNameHeight = Math.Min(Math.Max(value, 10), 500)
        End Set
    End Property
    Private _RotationStep As Double = 5

    ''' <summary>
    ''' 三角函式计算的角度
    ''' </summary>
    Public Property RotationStep() As Double
        Get
            Return _RotationStep
        End Get
        Set(ByVal value As Double)
            ' Only the magnitude is kept.
            _RotationStep = Math.Abs(value)
        End Set
    End Property
    Private _MaxAng As Double = Math.PI / 18
    Private _StartPoint As StartPointType = StartPointType.左下角点
    Public Property StartPoint() As StartPointType
        Get
            Return _StartPoint
        End Get
        Set(ByVal value As StartPointType)
            _StartPoint = value
        End Set
    End Property
    Private _LinesCanRevise As Boolean = True

    ''' <summary>
    ''' 串联多个二维线段时，如果存在开口线段的所有草图是否可以连接
    ''' </summary>
    Public Property LinesCanRevise() As Boolean
        Get
            Return _LinesCanRevise
        End Get
        Set(ByVal value As Boolean)
            _LinesCanRevise = value
        End Set
    End Property
    ''' <summary>
    ''' The order of entries below is the file format. ReadMe reads each setting back by the same
    ''' index, so inserting or reordering entries shifts every later setting.
    ''' </summary>
    Public Sub SaveMe()
        Dim FileName As String = General.GetPath & "\Data\Setting.sav"
        Dim Info As New ArrayList

        Info.Add(_PartSpace)
        Info.Add(_MinCircleDiameter)
        Info.Add(_ToPolylinePrecision)
        Info.Add(_ToPolylineMaxLen)
        Info.Add(_MaxJoinClearance)
        Info.Add(_ArrowHeadSize)
        Info.Add(_Language)
        Info.Add(_CutSimulateSpeed)
        If _PolylineToArc Then
            Info.Add("1")
        Else
            Info.Add("0")
        End If
        If _NoShowGcodeTypeNext Then
            Info.Add("1")
        Else
            Info.Add("0")
        End If
        Info.Add(_PartNameHeight.ToString(System.Globalization.CultureInfo.InvariantCulture))
        Info.Add(_RotationStep.ToString(System.Globalization.CultureInfo.InvariantCulture))
        ' Index 12 is a blank slot that ReadMe skips. It keeps MaxAng at index 13 and the later
        ' settings at their indices.
        Info.Add(" ")
        Info.Add(_MaxAng.ToString(System.Globalization.CultureInfo.InvariantCulture))
        ' The enum is stored as its number, so renumbering StartPointType changes what saved files
        ' mean.
        Info.Add(Int(_StartPoint))
        If _LinesCanRevise Then
            Info.Add("1")
        Else
            Info.Add("0")
        End If
        General.WriteFile(Info, FileName)
    End Sub

    ''' <summary>
    ''' Any exception ends loading silently. Settings read before the failure keep their new values,
    ''' and the rest keep their defaults.
    ''' </summary>
    Public Sub ReadMe()
        Dim FileName As String = General.GetPath & "\Data\Setting.sav"

        Dim Info As New ArrayList

        Try
            Info = General.ReadFile(FileName)
            ' With fewer than five entries nothing is applied.
            If Info.Count < 5 Then

            Else

                PartSapce = CType(Info.Item(0), Double)
                MinCircleDiameter = CType(Info.Item(1), Double)
                ToPolylinePrecision = CType(Info.Item(2), Double)
                ToPolylineMaxArcLength = CType(Info.Item(3), Double)
                MaxJoinClearance = CType(Info.Item(4), Double)
                ArrowHeadSize = CType(Info.Item(5), Double)
                Language = CType(Info.Item(6), String)
                CutSimulateSpeed = CType(Info.Item(7), Double)
                ' Booleans are saved as "1" or "0". Val turns anything else into a number other
                ' than 1, which reads as False.
                PolylineToArc = Val(Info.Item(8)) = 1
                NoShowGcodeTypeNext = Val(Info.Item(9)) = 1
                PartNameHeight = Val(Info.Item(10))
                RotationStep = Val(Info.Item(11))

                ' Index 12 holds the blank slot and is skipped.
                MaxAng(AngleType.Radian) = Val(Info.Item(13))
                ' These two fields are assigned directly, not through their setters.
                _StartPoint = CType(Val(Info.Item(14)), StartPointType)
                _LinesCanRevise = Val(Info.Item(15)) = 1
            End If
        Catch ex As Exception
        End Try

    End Sub

End Class
''' <summary>
''' Makes the Language property show a drop-down list of languages. Because the list is exclusive,
''' only listed names can be picked.
''' </summary>
Friend Class LanguageStrChoice
    Inherits System.ComponentModel.StringConverter
    Private Lgs() As String = General.GetLanguages
    Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function
    Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
        Return Values
    End Function
    Private theValues As System.ComponentModel.TypeConverter.StandardValuesCollection
    Private ReadOnly Property Values() As System.ComponentModel.TypeConverter.StandardValuesCollection
        Get
            'Note this sample does not dynamically change 
            'the collection. 
            If theValues Is Nothing Then
                ' Built once from the list read when the converter was created, so languages added
                ' later do not appear.
                theValues = New System.ComponentModel.TypeConverter.StandardValuesCollection(Lgs)
            End If
            Return (theValues)
        End Get
    End Property

End Class
