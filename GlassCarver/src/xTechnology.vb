''' <summary>
''' Holds the milling parameters for one path: tool, feed and spindle speeds, safe height, depth
''' mode and the lead, step and closed-shape settings. GetDeepByDis turns a distance along a path
''' into a cut depth, and GetWidthByDis passes that depth to the tool to get a groove width. Strings
''' writes everything as KEY=VALUE lines inside START_MILLING_SET/END_MILLING_SET and can read the
''' same format back. Component sections are framed by their own START_/END_ markers and handed to
''' each component's own Strings property. The tool is resolved through the shared General.Tools
''' list, both in the default constructor and when reading TOOLS lines.
''' </summary>
Public Class xMillingSet
    ''' <summary>
    ''' Selects which branch of GetDeepByDis computes the depth.
    ''' </summary>
    Private _MyDeepType As DeepType = DeepType.SingleDeep
    ''' <summary>
    ''' Replaced by the first entry of General.Tools in the default constructor when that list is
    ''' not empty.
    ''' </summary>
    Private _MyTool As New xTool
    Private _ArcStep As New xArcStep
    Private _LineStep As New xLineStep
    Private _SpaceHight As Double = 2
    ''' <summary>
    ''' Supplies the lead-in and lead-out lengths that GetDeepByDis uses for its depth ramps.
    ''' </summary>
    Private _Lead As New xLead(LeadType.Length, 10, 10, 5, 5)
    Private _LowToolSpeed As Double = 1000
    Private _UpToolSpeed As Double = 1000
    Private _Speed As Double = 3500
    Private _SpaceSpeed As Double = 10000
    Private _MillingDeep As Double = 0.5
    ''' <summary>
    ''' Starts as Nothing, and Strings neither writes it nor reads it, so it lives only in memory
    ''' and in copies.
    ''' </summary>
    Private _DeepList As SortedList(Of Double, Double) = Nothing
    Private _NumDeep As New xWaveDeepNum(10, 1, 0.25)
    Private _LenDeep As New xWaveDeepLen(10, 1, 0.25)
    Private _CloseShapeRelen As New xClosedShapeReLen
    Private _BallRadius As Double = 8
    Private _CanReviser As Boolean = False
    ''' <summary>
    ''' Not set by the copy constructor, so a copy starts with MyFather as Nothing.
    ''' </summary>
    Public MyFather As xPolyline = Nothing
    ''' <summary>
    ''' Not part of the Strings output; its setter keeps it at 0.25 or more.
    ''' </summary>
    Private _ZeroDownSpeed As Double = 3
    Private _StartLen As Double = 0
    Private _EndLen As Double = 0
    Public Sub New()
        If General.Tools.Count > 0 Then
            _MyTool = General.Tools(0)
        End If
    End Sub
    ''' <summary>
    ''' Builds new component objects through their copying constructors instead of sharing the
    ''' source's references, and copies the numeric and boolean fields by value. ByRef is not needed
    ''' here because InMset is never reassigned.
    ''' </summary>
    Public Sub New(ByRef InMset As xMillingSet)
        _MyDeepType = InMset._MyDeepType
        _MyTool = New xTool(InMset._MyTool)
        _LineStep = New xLineStep(InMset._LineStep)
        _ArcStep = New xArcStep(InMset._ArcStep)
        _Lead = New xLead(InMset._Lead)
        _CloseShapeRelen = New xClosedShapeReLen(InMset._CloseShapeRelen)
        _Speed = InMset._Speed
        _LowToolSpeed = InMset._LowToolSpeed
        _UpToolSpeed = InMset._UpToolSpeed
        _SpaceSpeed = InMset._SpaceSpeed
        _SpaceHight = InMset._SpaceHight
        _MillingDeep = InMset._MillingDeep
        ' The SortedList constructor copies the source entries into a new list, so later edits to
        ' either list do not affect the other.
        If InMset._DeepList IsNot Nothing Then
            _DeepList = New SortedList(Of Double, Double)(InMset._DeepList)
        End If
        _NumDeep = New xWaveDeepNum(InMset._NumDeep)
        _LenDeep = New xWaveDeepLen(InMset._LenDeep)
        _BallRadius = InMset._BallRadius
        _CanReviser = InMset._CanReviser
        _ZeroDownSpeed = InMset._ZeroDownSpeed
        _StartLen = InMset._StartLen
        _EndLen = InMset._EndLen
    End Sub
    ''' <summary>
    ''' Forwards to the lead, and any exception is discarded so the caller carries on.
    ''' </summary>
    Public Sub SetFX()
        Try
            If _Lead IsNot Nothing Then
                _Lead.SetFX()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The setter stores the absolute value, so -2 becomes 2; the other speed and height setters
    ''' below follow the same rule.
    ''' </summary>
    Public Property SpaceHeight() As Double
        Get
            Return _SpaceHight
        End Get
        Set(ByVal value As Double)
            _SpaceHight = Math.Abs(value)
        End Set
    End Property
    Public Property LowToolSpeed() As Double
        Get
            Return _LowToolSpeed
        End Get
        Set(ByVal value As Double)
            _LowToolSpeed = Math.Abs(value)
        End Set
    End Property
    Public Property UpToolSpeed() As Double
        Get
            Return _UpToolSpeed
        End Get
        Set(ByVal value As Double)
            _UpToolSpeed = Math.Abs(value)
        End Set
    End Property
    Public Property Speed() As Double
        Get
            Return _Speed
        End Get
        Set(ByVal value As Double)
            _Speed = Math.Abs(value)
        End Set
    End Property
    Public Property SpaceSpeed() As Double
        Get
            Return _SpaceSpeed
        End Get
        Set(ByVal value As Double)
            _SpaceSpeed = Math.Abs(value)
        End Set
    End Property
    Public Property CanRevise() As Boolean
        Get
            Return _CanReviser
        End Get
        Set(ByVal value As Boolean)
            _CanReviser = value
        End Set
    End Property
    Public Property MyDeepType() As DeepType
        Get
            Return _MyDeepType
        End Get
        Set(ByVal value As DeepType)
            _MyDeepType = value
        End Set
    End Property
    ''' <summary>
    ''' Stores the given reference as is; LineStep, ArcStep, CloseShapeRelen, Lead, NumDeep and
    ''' LenDeep do the same, so the caller and this object share the instance.
    ''' </summary>
    Public Property MyTool() As xTool
        Get
            Return _MyTool
        End Get
        Set(ByVal value As xTool)
            _MyTool = value
        End Set
    End Property
    Public Property LineStep() As xLineStep
        Get
            Return _LineStep
        End Get
        Set(ByVal value As xLineStep)
            _LineStep = value
        End Set
    End Property
    Public Property ArcStep() As xArcStep
        Get
            Return _ArcStep
        End Get
        Set(ByVal value As xArcStep)
            _ArcStep = value
        End Set
    End Property
    Public Property CloseShapeRelen() As xClosedShapeReLen
        Get
            Return _CloseShapeRelen
        End Get
        Set(ByVal value As xClosedShapeReLen)
            _CloseShapeRelen = value
        End Set
    End Property
    Public Property Lead() As xLead
        Get
            Return _Lead
        End Get
        Set(ByVal value As xLead)
            _Lead = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike the speeds, a negative radius is stored unchanged.
    ''' </summary>
    Public Property BallRadius() As Double
        Get
            Return _BallRadius
        End Get
        Set(ByVal value As Double)
            _BallRadius = value
        End Set
    End Property
    Public Property MillingDeep() As Double
        Get
            Return _MillingDeep
        End Get
        Set(ByVal value As Double)
            _MillingDeep = Math.Abs(value)
        End Set
    End Property
    ''' <summary>
    ''' Returns the live list, so changes made through it change this object.
    ''' </summary>
    Public Property DeepList() As SortedList(Of Double, Double)
        Get
            Return _DeepList
        End Get
        Set(ByVal value As SortedList(Of Double, Double))
            _DeepList = value
        End Set
    End Property
    Public Property NumDeep() As xWaveDeepNum
        Get
            Return _NumDeep
        End Get
        Set(ByVal value As xWaveDeepNum)
            _NumDeep = value
        End Set
    End Property
    Public Property LenDeep() As xWaveDeepLen
        Get
            Return _LenDeep
        End Get
        Set(ByVal value As xWaveDeepLen)
            _LenDeep = value
        End Set
    End Property
    ''' <summary>
    ''' Clamped to at least 0.25: setting -0.1 gives 0.25, and setting 1 gives 1.
    ''' </summary>
    Public Property ZeroDownSpeed() As Double
        Get
            Return _ZeroDownSpeed
        End Get
        Set(ByVal value As Double)
            _ZeroDownSpeed = Math.Max(Math.Abs(value), 0.25)
        End Set
    End Property
    ''' <summary>
    ''' StartLen and EndLen are stored as given, with no sign handling.
    ''' </summary>
    Public Property StartLen() As Double
        Get
            Return _StartLen
        End Get
        Set(ByVal value As Double)
            _StartLen = value
        End Set
    End Property
    Public Property EndLen() As Double
        Get
            Return _EndLen
        End Get
        Set(ByVal value As Double)
            _EndLen = value
        End Set
    End Property
    ''' <summary>
    ''' Dis is the distance along a path of total length Len. In SingleDeep mode the depth rises
    ''' linearly over the lead-in, holds at MillingDeep, then falls linearly over the lead-out.
    ''' Example with MillingDeep 0.5, Len 100 and lead lengths of 5: Dis 2 gives 0.5*2/5 = 0.2, Dis
    ''' 50 gives 0.5, and Dis 98 gives 0.5*2/5 = 0.2.
    ''' </summary>
    Public Function GetDeepByDis(ByVal Dis As Double, ByVal Len As Double, Optional ByVal ArcStart As Boolean = False, Optional ByVal ArcEnd As Boolean = False) As Double
        Dim Deep As Double = 0
        Dim LeadIn As Double
        Dim LeadOut As Double
        Select Case _MyDeepType
            Case DeepType.SingleDeep
                ' The arc flags are passed to the lead only in this branch.
                LeadIn = _Lead.GetRealLeadInLen(Len, ArcStart)
                LeadOut = _Lead.GetRealLeadOutLen(Len, ArcEnd)
                ' The lead-in test runs first, so on a path short enough for the ramps to overlap,
                ' the lead-in formula is used.
                If Dis < LeadIn Then
                    Deep = _MillingDeep * Dis / LeadIn
                ElseIf Dis > Len - LeadOut Then
                    Deep = _MillingDeep * (Len - Dis) / LeadOut
                Else
                    Deep = _MillingDeep
                End If
            Case DeepType.NumWaveDeep
                If Dis < _Lead.GetRealLeadInLen(Len, False) Then
                ElseIf Dis > Len - _Lead.GetRealLeadOutLen(Len, False) Then
                End If
            Case DeepType.TwoDeep
                If Dis < _Lead.GetRealLeadInLen(Len, False) Then
                ElseIf Dis > Len - _Lead.GetRealLeadOutLen(Len, False) Then
                End If
            Case DeepType.LenWaveDeep

        End Select
        Return Deep
    End Function
    ''' <summary>
    ''' The width follows the same ramp as the depth, because it is the tool's groove width at the
    ''' depth from GetDeepByDis.
    ''' </summary>
    Public Function GetWidthByDis(ByVal Dis As Double, ByVal Len As Double, Optional ByVal ArcStart As Boolean = False, Optional ByVal ArcEnd As Boolean = False) As Double
        Dim Dx As Double
        Dim Wi As Double = 0
        Dx = GetDeepByDis(Dis, Len, ArcStart, ArcEnd)
        Wi = _MyTool.GrooveWidthByDeep(Dx)
        Return Wi
    End Function
    Public Property Strings() As ArrayList
        Get
            ' Numbers are written with the invariant culture so the decimal separator is always a
            ' dot, which matches Val when the values are read back.
            Dim Resalt As New ArrayList
            Resalt.Add("START_MILLING_SET")
            ' The tool is written by its name; the setter reads this key back as a number.
            Resalt.Add("TOOLS=" & _MyTool.MyToolName)
            Resalt.Add("SPEED=" & _Speed.ToString(System.Globalization.CultureInfo.InvariantCulture))
            Resalt.Add("SPACESPEED=" & _SpaceSpeed.ToString(System.Globalization.CultureInfo.InvariantCulture))
            Resalt.Add("LOWTOOLSPEED=" & _LowToolSpeed.ToString(System.Globalization.CultureInfo.InvariantCulture))
            Resalt.Add("UPTOOLSPEED=" & _UpToolSpeed.ToString(System.Globalization.CultureInfo.InvariantCulture))
            Resalt.Add("SPACEHEIGHT=" & _SpaceHight.ToString(System.Globalization.CultureInfo.InvariantCulture))
            Resalt.Add("BALLRADIUS=" & _BallRadius.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ' Concatenating the enum yields its underlying integer, which the setter turns back
            ' into a DeepType with Int(Val(...)).
            Resalt.Add("DEEPTYPE=" & _MyDeepType)
            Resalt.Add("MILLINGDEEP=" & _MillingDeep.ToString(System.Globalization.CultureInfo.InvariantCulture))
            Resalt.Add("STARTLEN=" & _StartLen.ToString(System.Globalization.CultureInfo.InvariantCulture))
            Resalt.Add("ENDLEN=" & _EndLen.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ' The component blocks follow the scalar lines in this order: lead, line step, arc
            ' step, closed-shape relength.
            Resalt.AddRange(_Lead.Strings)
            Resalt.AddRange(_LineStep.Strings)
            Resalt.AddRange(_ArcStep.Strings)
            Resalt.AddRange(_CloseShapeRelen.Strings)
            Resalt.Add("END_MILLING_SET")
            Return Resalt
        End Get
        Set(ByVal value As ArrayList)
            ' Reads lines with a small state machine. Kw is empty outside a component block, where
            ' KEY=VALUE lines set fields directly rather than through the properties. Inside a
            ' block, lines are gathered into TmpZ until the matching END_ line, and then a fresh
            ' component is built and given those lines. An empty list leaves every field
            ' unchanged.
            Dim TmpZ As New ArrayList
            Dim Kw As String = ""
            Dim Line As String
            If value.Count > 0 Then
                For Each Line In value
                    Select Case Line
                        Case "START_LEAD"
                            Kw = "LEAD"
                            TmpZ = New ArrayList
                            TmpZ.Add(Line)
                        Case "END_LEAD"
                            Kw = ""
                            TmpZ.Add(Line)
                            ' The lead is rebuilt with these defaults before the parsed block is
                            ' applied, so any value the block omits takes these numbers, not the
                            ' field initializer's.
                            _Lead = New xLead(LeadType.Length, 8, 8, 5, 5)
                            _Lead.Strings = TmpZ
                        Case "START_LINE_STEP"
                            Kw = "LINE"
                            TmpZ = New ArrayList
                            TmpZ.Add(Line)
                        Case "END_LINE_STEP"
                            Kw = ""
                            TmpZ.Add(Line)
                            _LineStep = New xLineStep()
                            _LineStep.Strings = TmpZ
                        Case "START_ARC_STEP"
                            Kw = "ARC"
                            TmpZ = New ArrayList
                            TmpZ.Add(Line)
                        Case "END_ARC_STEP"
                            Kw = ""
                            _ArcStep = New xArcStep
                            _ArcStep.Strings = TmpZ
                        Case "START_SHAPE_CLOSED_RELEN"
                            Kw = "CLOSED"
                            TmpZ = New ArrayList
                            TmpZ.Add(Line)
                        Case "END_SHAPE_CLOSED_RELEN"
                            Kw = ""
                            TmpZ.Add(Line)
                            _CloseShapeRelen = New xClosedShapeReLen
                            _CloseShapeRelen.Strings = TmpZ
                        Case Else
                            If Kw = "" Then
                                ' A line with no "=" or with more than one "=" does not split into
                                ' exactly two parts and is skipped, as are unknown keys and the
                                ' START_MILLING_SET/END_MILLING_SET markers.
                                Dim TmpStrs() As String = Split(Line, "=")
                                If TmpStrs.Count = 2 Then
                                    Dim TmpWord As String
                                    TmpWord = TmpStrs(0)
                                    Select Case TmpWord
                                        Case "TOOLS"
                                            ' Removes every "T" and reads the rest as a one-based
                                            ' index into General.Tools, so "T3" selects
                                            ' General.Tools(2).
                                            Dim Tid As Integer = Int(Val(TmpStrs(1).Replace("T", "")))
                                            _MyTool = General.Tools(Tid - 1)
                                        Case "SPEED"
                                            _Speed = Val(TmpStrs(1))
                                        Case "SPACESPEED"
                                            _SpaceSpeed = Val(TmpStrs(1))
                                        Case "LOWTOOLSPEED"
                                            _LowToolSpeed = Val(TmpStrs(1))
                                        Case "UPTOOLSPEED"
                                            _UpToolSpeed = Val(TmpStrs(1))
                                        Case "SPACEHEIGHT"
                                            _SpaceHight = Val(TmpStrs(1))
                                        Case "BALLRADIUS"
                                            _BallRadius = Val(TmpStrs(1))
                                        Case "DEEPTYPE"
                                            ' Int(Val(...)) truncates the number, which is then
                                            ' converted implicitly to DeepType.
                                            _MyDeepType = Int(Val(TmpStrs(1)))
                                        Case "MILLINGDEEP"
                                            _MillingDeep = Val(TmpStrs(1))
                                        Case "STARTLEN"
                                            _StartLen = Val(TmpStrs(1))
                                        Case "ENDLEN"
                                            _EndLen = Val(TmpStrs(1))
                                    End Select
                                End If
                            Else
                                ' Inside a block every line, keyed or not, is kept for the
                                ' component to parse.
                                TmpZ.Add(Line)
                            End If
                    End Select
                Next
            End If
        End Set
    End Property
End Class
''' <summary>
''' Holds a count with a maximum and a minimum depth; its setters keep MinDeep at or below MaxDeep.
''' </summary>
Public Class xWaveDeepNum
    Private _Qty As Double = 1
    Private _MaxDeep As Double = 1
    Private _MinDeep As Double = 0.25
    ''' <summary>
    ''' The constructor assigns the fields directly, so the abs and ordering rules of the setters do
    ''' not apply, and its default Qty of 10 replaces the field's initial 1.
    ''' </summary>
    Public Sub New(Optional ByVal Qty_ As Double = 10, Optional ByVal MaxD_ As Double = 1, Optional ByVal MinD_ As Double = 0.25)
        _Qty = Qty_
        _MaxDeep = MaxD_
        _MinDeep = MinD_
    End Sub
    Public Sub New(ByRef InW As xWaveDeepNum)
        _Qty = InW._Qty
        _MaxDeep = InW._MaxDeep
        _MinDeep = InW._MinDeep
    End Sub
    Public Property Qty() As Double
        Get
            Return _Qty
        End Get
        Set(ByVal value As Double)
            _Qty = Math.Abs(value)
        End Set
    End Property
    Public Property MaxDeep() As Double
        Get
            Return _MaxDeep
        End Get
        Set(ByVal value As Double)
            ' Never set below the current MinDeep: with MinDeep 0.25, setting -0.1 gives abs 0.1,
            ' then Max(0.1, 0.25) = 0.25. To raise both bounds, set MaxDeep before MinDeep.
            _MaxDeep = Math.Max(Math.Abs(value), _MinDeep)
        End Set
    End Property
    Public Property MinDeep() As Double
        Get
            Return _MinDeep
        End Get
        Set(ByVal value As Double)
            ' Never set above the current MaxDeep: with MaxDeep 1, setting 2 gives 1. To lower
            ' both bounds, set MinDeep before MaxDeep.
            _MinDeep = Math.Min(Math.Abs(value), _MaxDeep)
        End Set
    End Property
End Class
''' <summary>
''' Same depth bounds as xWaveDeepNum, with a spacing in place of a count.
''' </summary>
Public Class xWaveDeepLen
    Private _Space As Double = 20
    Private _MaxDeep As Double = 1
    Private _MinDeep As Double = 0.25
    ''' <summary>
    ''' The default Spc_ of 10 replaces the field's initial 20, and the fields are assigned without
    ''' the setters' checks.
    ''' </summary>
    Public Sub New(Optional ByVal Spc_ As Double = 10, Optional ByVal MaxD_ As Double = 1, Optional ByVal MinD_ As Double = 0.25)
        _Space = Spc_
        _MaxDeep = MaxD_
        _MinDeep = MinD_
    End Sub
    Public Sub New(ByRef InW As xWaveDeepLen)
        _Space = InW._Space
        _MaxDeep = InW._MaxDeep
        _MinDeep = InW._MinDeep
    End Sub
    Public Property Space() As Double
        Get
            Return _Space
        End Get
        Set(ByVal value As Double)
            ' Stored as an absolute value.
            _Space = Math.Abs(value)
        End Set
    End Property
    Public Property MaxDeep() As Double
        Get
            Return _MaxDeep
        End Get
        Set(ByVal value As Double)
            ' Kept at or above MinDeep, in the same way as in xWaveDeepNum.
            _MaxDeep = Math.Max(Math.Abs(value), _MinDeep)
        End Set
    End Property
    Public Property MinDeep() As Double
        Get
            Return _MinDeep
        End Get
        Set(ByVal value As Double)
            ' Kept at or below MaxDeep, so the order of assignment matters when both bounds
            ' change.
            _MinDeep = Math.Min(Math.Abs(value), _MaxDeep)
        End Set
    End Property
End Class
