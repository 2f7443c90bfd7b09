''' <summary>
''' A named tool built on xEmery_cutter that adds a material and an offset distance. Strings writes
''' a START_TOOL … END_TOOL block with the name, material and offset, followed by the base cutter's
''' lines. It reads such text back from KEY=VALUE lines, setting both its own fields and the
''' inherited cutter properties.
''' </summary>
Public Class xTool
    Inherits xEmery_cutter

    Private _MyToolName As String = "T1"
    Private _Material As EmeryMaterial = EmeryMaterial.抛光轮
    Private _Offset_Dis As Double = 0

    Public Sub New()
        ' 150/180*π converts a 150 degree angle to radians for the base cutter.
        MyBase.New(EmeryCutterType.V, "", 160, 30, 150 / 180 * Math.PI, 0, 0.5, "Adamas", "")
    End Sub

    Public Sub New(ByRef InTl As xTool)
        MyBase.New(InTl)
        _MyToolName = InTl._MyToolName
        _Material = InTl._Material
        _Offset_Dis = InTl._Offset_Dis
    End Sub

    Public Sub New(ByRef InEc As xEmery_cutter)
        ' Tool name, material and offset keep their field defaults: "T1", 抛光轮 and 0.
        MyBase.New(InEc)
    End Sub

    Public Property MyToolName As String
        Get
            Return _MyToolName
        End Get
        Set(ByVal value As String)
            _MyToolName = value
        End Set
    End Property

    Public Property Material As EmeryMaterial
        Get
            Return _Material
        End Get
        Set(ByVal value As EmeryMaterial)
            _Material = value
        End Set
    End Property

    Public Property Offset_Dis As Double
        Get
            Return _Offset_Dis
        End Get
        Set(ByVal value As Double)
            _Offset_Dis = value
        End Set
    End Property

    Public Overloads Property Strings As ArrayList
        Get
            Dim tmp As New ArrayList
            Dim tmp1 As ArrayList = MyBase.Strings
            ' The base list's first and last entries are dropped so only its inner lines sit
            ' inside this block. The base must return at least two entries, or RemoveAt throws.
            tmp1.RemoveAt(0)
            tmp1.RemoveAt(tmp1.Count - 1)
            tmp.Add("START_TOOL")
            tmp.Add("TOOLNAME=" & _MyToolName)
            ' Int writes the enum's number, which the MATERIAL case reads back with Val.
            tmp.Add("MATERIAL=" & Int(_Material))
            ' Invariant culture writes a point as the decimal separator, which matches Val, since
            ' Val always parses a point.
            tmp.Add("OFFSET=" & _Offset_Dis.ToString(System.Globalization.CultureInfo.InvariantCulture))
            tmp.AddRange(tmp1)
            tmp.Add("END_TOOL")
            Return tmp
        End Get
        Set(ByVal value As ArrayList)
            If value.Count > 0 Then
                For Each str As String In value
                    Dim drstr() As String = Split(Trim(str), "=")
                    ' Only lines with exactly one "=" are used, so marker lines and values
                    ' containing "=" are skipped. Keys match in any case; for example,
                    ' "offset=1.5" sets the offset to 1.5.
                    If drstr.Count = 2 Then
                        Select Case UCase(drstr(0))
                            Case "TOOLNAME"
                                _MyToolName = drstr(1)
                            Case "TYPE"
                                MyType = Val(drstr(1))
                            Case "NAME"
                                MyName = drstr(1)
                            Case "DIAMETER"
                                Diameter = Val(drstr(1))
                            Case "WIDTH"
                                Width = Val(drstr(1))
                            Case "NORMAL_DEEP"
                                Normal_Deep = Val(drstr(1))
                            Case "LOW_WIDTH"
                                Low_Width = Val(drstr(1))
                            Case "MATERIAL"
                                Material = Val(drstr(1))
                            Case "OFFSET"
                                _Offset_Dis = Val(drstr(1))
                            Case "NOTE"
                                Note = drstr(1)
                            Case Else
                        End Select
                    End If
                Next
            End If
        End Set
    End Property

End Class
