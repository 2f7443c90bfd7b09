''' <summary>
''' Represents a 2D point that may carry a milling setting, and supplies the geometry used to
''' transform it. GetAngle, Distance and Polar form the base: Rotation, SetScale and SetMir2P
''' express the point as an angle and distance from a base point, change one of them, and rebuild it
''' with Polar. Part and Strings read and write the point as text, with Strings also nesting the
''' milling setting's own lines. DrawMe, DrawMillingToBox and GetGcode turn the point into a drawing
''' entity, a drawn milling symbol, or three machine lines, the last two relying on the milling
''' setting.
''' </summary>
Public Class xPoint
    Inherits xShape
    Private _X As Double
    Private _Y As Double
    ''' <summary>
    ''' Nothing unless set or read from text; DrawMillingToBox draws only when it is set, and
    ''' GetGcode reads its values directly, so it must be set before that call.
    ''' </summary>
    Private _MillingSet As xMillingSet = Nothing
    Public Sub New(Optional ByVal X_ As Double = 0.0#, Optional ByVal Y_ As Double = 0.0#)
        MyBase.New(1000000, "0", "Point", "")
        X = X_
        Y = Y_
    End Sub

    ''' <summary>
    ''' Copies layer, note and coordinates, and builds a new milling setting object from the
    ''' source's; if that throws, the new point has no milling setting.
    ''' </summary>
    Public Sub New(ByVal Ap As xPoint)
        MyBase.New(1000000, Ap.Layer, "Point", Ap.Note)
        X = Ap.X
        Y = Ap.Y
        Try
            If Ap._MillingSet IsNot Nothing Then _MillingSet = New xMillingSet(Ap._MillingSet)
        Catch ex As Exception
        End Try
    End Sub
    Public Property MillingSet() As xMillingSet
        Get
            Return _MillingSet
        End Get
        Set(ByVal value As xMillingSet)
            _MillingSet = value
        End Set
    End Property

    Public Property X() As Double
        Get
            X = _X
        End Get
        Set(ByVal Xn As Double)
            _X = Xn
        End Set
    End Property
    Public Property Y() As Double
        Get
            Y = _Y
        End Get
        Set(ByVal Yn As Double)
            _Y = Yn
        End Set
    End Property
    Public Property Part() As ArrayList
        Get
            ' Get returns two entries, the layer in upper case and then X and Y joined by a comma.
            ' Set needs at least two entries in that order, and Val turns an unreadable number
            ' into 0.
            Part = New ArrayList
            Part.Add(UCase(Layer))
            Part.Add(X.ToString & "," & Y.ToString)
        End Get
        Set(ByVal value As ArrayList)
            Dim Tmp As String
            Dim TmpP() As String
            If value.Count > 1 Then
                Layer = value(0)
                Tmp = value(1)
                TmpP = Split(Tmp, ",")
                X = Val(TmpP(0))
                Y = Val(TmpP(1))
            End If
        End Set
    End Property
    Public Function DrawMe(ByRef DrawBox As Object) As Long
        ' Creates the point on the drawing, sets its layer and the colour derived from that layer,
        ' and keeps the entity handle in ID as well as returning it; on an exception a message box
        ' shows and 0 is returned.
        Try
            ID = DrawBox.CreatePoint(X, Y, 0)
            DrawBox.SetString(ID, MICRODRAWOCXLib.STRING_OPTION.STRING_LAYER, Layer)
            DrawBox.SetObjectColor(ID, General.LayerNameToColor(Layer, DrawBox))
            DrawMe = ID
        Catch exp As Exception
            MsgBox(exp.Message)
        End Try
    End Function
    '求与另一点的距离
    Public Function Distance(ByRef Epoint As xPoint) As Double
        Try
            Dim DX As Double = Epoint._X - _X
            Dim DY As Double = Epoint._Y - _Y
            Distance = Math.Sqrt(DX * DX + DY * DY)
        Catch exp As Exception
        End Try
    End Function
    '求与另一点的角度
    Public Function GetAngle(ByRef Epoint As xPoint) As Double
        ' Returns the direction from this point to Epoint in radians, counterclockwise from +X and
        ' within [0, 2π). Axis cases are handled before any division, so DX is never 0 when DY /
        ' DX is taken, and coincident points land in the first branch and give π. Example: DX =
        ' -1, DY = -1 reaches the last branch, π + atan(1) = 5π/4.
        Try
            Dim DX As Double = Epoint._X - _X
            Dim DY As Double = Epoint._Y - _Y
            If DY = 0 Then
                If DX > 0 Then
                    GetAngle = 0
                Else
                    GetAngle = Math.PI
                End If
            ElseIf DX = 0 Then
                If DY > 0 Then
                    GetAngle = Math.PI / 2
                Else
                    GetAngle = Math.PI * 1.5
                End If
            ElseIf DX > 0 And DY > 0 Then
                GetAngle = Math.Atan(DY / DX)
            ElseIf DX > 0 And DY < 0 Then
                GetAngle = 2 * Math.PI - Math.Atan(Math.Abs(DY / DX))
            ElseIf DX < 0 And DY > 0 Then
                GetAngle = Math.PI - Math.Atan(Math.Abs(DY / DX))
            ElseIf DX < 0 And DY < 0 Then
                GetAngle = Math.PI + Math.Atan(Math.Abs(DY / DX))
            End If
        Catch exp As Exception
        End Try
    End Function
    '求角度距离定点
    Public Function Polar(ByVal Ang As Double, ByVal Dis As Double) As xPoint
        ' Returns a new point Dis away in direction Ang, leaving this point unchanged; from (1,
        ' 1), Ang = π/2 and Dis = 2 give about (1, 3).
        Polar = New xPoint(0.0#, 0.0#)
        Try
            Dim Ty As Double = Math.Sin(Ang) * Dis
            Dim Tx As Double = Math.Cos(Ang) * Dis
            Polar.X = X + Tx
            Polar.Y = Y + Ty
        Catch exp As Exception
        End Try
    End Function
    '移动本点
    Public Sub Move(ByRef Spoint As xPoint, ByRef Epoint As xPoint)
        ' Translates by the vector from Spoint to Epoint, so (0, 0) to (5, -2) shifts the point 5
        ' along X and -2 along Y.
        Try
            Dim Xdif, Ydif As Double
            Xdif = Epoint.X - Spoint.X
            Ydif = Epoint.Y - Spoint.Y
            _X = _X + Xdif
            _Y = _Y + Ydif
        Catch exp As Exception
        End Try
    End Sub
    '旋转
    Public Function Rotation(ByRef Bp As xPoint, ByVal Ang As Double) As xPoint
        ' Turns this point counterclockwise by Ang radians about Bp, updating this point and also
        ' returning the result as a new point with the layer the (X, Y) constructor gives.
        ' Example: (1, 0) about the origin by π/2 has angle 0 and distance 1, becomes angle π/2,
        ' and ends at about (0, 1).
        Dim ADis As Double
        Dim AAng As Double
        Rotation = New xPoint(0.0#, 0.0#)
        Try
            AAng = Bp.GetAngle(Me)
            ADis = Bp.Distance(Me)
            AAng = AAng + Ang
            Rotation = Bp.Polar(AAng, ADis)
            X = Rotation.X
            Y = Rotation.Y
        Catch exp As Exception
        End Try
    End Function
    '缩放
    Public Sub SetScale(ByRef Bp As xPoint, ByVal Sc As Double)
        ' Moves this point along the line from Bp so its distance becomes Sc times the old one; Sc
        ' = 2 takes (3, 0) about the origin to (6, 0), and Sc = 0 puts it on Bp.
        Dim ADis As Double
        Dim AAng As Double
        Dim Newp As New xPoint(0.0#, 0.0#)
        Try
            ADis = Bp.Distance(Me)
            AAng = Bp.GetAngle(Me)
            ADis = ADis * Sc
            Newp = Bp.Polar(AAng, ADis)
            X = Newp.X
            Y = Newp.Y
        Catch exp As Exception
        End Try
    End Sub
    'X轴镜像
    Public Sub SetMir(ByRef Bp As xPoint)
        Try
            ' Reflects only X about the vertical line through Bp and keeps Y; with Bp.X = 5 a
            ' point at X = 2 moves to X = 8.
            X = 2 * Bp.X - X
        Catch exp As Exception
        End Try
    End Sub
    '按两点的连线为对称轴镜像
    Public Function SetMir2P(ByVal Sp As xPoint, ByVal Ep As xPoint) As xPoint
        Dim Ang As Double
        SetMir2P = New xPoint(0.0#, 0.0#)
        SetMir2P.X = X
        SetMir2P.Y = Y
        SetMir2P.Layer = Layer
        Try
            ' Works on a copy so this point is untouched: rotating by -Ang about Sp turns the
            ' Sp-Ep axis horizontal, Y is then reflected about Sp.Y, and rotating back by Ang
            ' restores the axis direction.
            Ang = Sp.GetAngle(Ep)
            SetMir2P = SetMir2P.Rotation(Sp, -Ang)
            SetMir2P.Y = Sp.Y * 2 - SetMir2P.Y
            SetMir2P = SetMir2P.Rotation(Sp, Ang)
            ' Rotation returns a point built by the (X, Y) constructor, so the layer is copied
            ' again after the last rotation.
            SetMir2P.Layer = Layer
        Catch exp As Exception
        End Try
    End Function
    Public Function DrawMillingToBox(ByRef DrawBox As AxMICRODRAWOCXLib.AxMicroDrawOcx) As Long
        Dim AngleA As Double
        Dim CPoint As New xPoint(0.0#, 0.0#)
        Dim NPoint As xPoint
        Dim TmpP As New ArrayList
        Dim TmpB As New xPart()
        TmpB.Name = CStr(ID)
        Dim UB As xInsert
        Dim TmpL As xLine
        Dim i As Int32
        Dim Tmp As Long
        ' Builds a block named after this point's ID, holding spokes from the origin to a circle
        ' of radius BallRadius plus rim segments between the spoke ends, then inserts it at this
        ' point on layer EDGE; nothing is drawn without a milling setting.
        If (_MillingSet IsNot Nothing) Then
            AngleA = 0.0#
            Do
                NPoint = CPoint.Polar(AngleA, _MillingSet.BallRadius)
                TmpP.Add(NPoint)
                TmpL = New xLine(CPoint.X, CPoint.Y, NPoint.X, NPoint.Y)
                TmpL.Layer = "EDGE"
                TmpB.Shapes.Add(TmpL)
                AngleA = AngleA + Math.PI / 10.0#
            Loop While AngleA <= (Math.PI * 2.0# + Math.PI / 1000.0#)
            For i = 0 To TmpP.Count - 2
                CPoint = TmpP(i)
                NPoint = TmpP(i + 1)
                TmpL = New xLine(CPoint.X, CPoint.Y, NPoint.X, NPoint.Y)
                TmpL.Layer = "EDGE"
                TmpB.Shapes.Add(TmpL)
            Next
            ' A block already found under this name is deleted first when its handle is positive,
            ' before the new block is created.
            If My.Forms.Main.FindBlockByName(TmpB.Name) Then
                Tmp = My.Forms.Main.GetBlockIDByName(TmpB.Name)
                If (Tmp > 0) Then
                    DrawBox.DeleteObject(Tmp)
                End If
            End If
            TmpB.CreateToBoxWithOutName(DrawBox)
            UB = New xInsert(CStr(Me.ID), X, Y, 1.0#, 1.0#, 1.0#, 0.0#)
            UB.Layer = "EDGE"
            UB.DrawMe(DrawBox)
        End If
    End Function
    ''' <summary>
    ''' Emits three lines with X and Y relative to Op: a rapid move at SpaceHeight with feed
    ''' SpaceSpeed / 100, a linear plunge to minus MillingDeep carrying BallRadius as R and tagged
    ''' POIN, and a rapid return to SpaceHeight; C is always 0. Example: the point (120.5, 30) with
    ''' Op at (100, 10) gives X20.500 Y20.000 on each line.
    ''' </summary>
    Public Function GetGcode(ByRef Op As xPoint) As ArrayList
        Dim Wz As Double
        Dim FT As Double
        GetGcode = New ArrayList
        Dim DX As Double = _X - Op.X
        Dim DY As Double = _Y - Op.Y
        Dim Tmp As String

        Dim FC, StH As Double
        StH = _MillingSet.SpaceHeight

        FC = 0
        FT = _MillingSet.SpaceSpeed
        Tmp = "F" & Math.Round(FT / 100.0#, 3) & " G00 X" & Math.Round(DX, 3).ToString("0.000") & _
        " Y" & Math.Round(DY, 3).ToString("0.000") & " Z" & Math.Round(StH, 3).ToString("0.000") & _
         " C" & Math.Round(FC, 3).ToString("0.000") & ";"
        GetGcode.Add(Tmp)

        StH = _MillingSet.MillingDeep
        Wz = _MillingSet.BallRadius
        Tmp = "       G01 X" & Math.Round(DX, 3).ToString("0.000") & _
        " Y" & Math.Round(DY, 3).ToString("0.000") & " Z" & Math.Round(StH * (-1), 3).ToString("0.000") & _
         " C" & Math.Round(FC, 3).ToString("0.000") & " R" & Math.Round(Wz, 3).ToString("0.000") & "; POIN"
        GetGcode.Add(Tmp)

        StH = _MillingSet.SpaceHeight
        Tmp = "       G00 X" & Math.Round(DX, 3).ToString("0.000") & _
        " Y" & Math.Round(DY, 3).ToString("0.000") & " Z" & Math.Round(StH, 3).ToString("0.000") & _
         " C" & Math.Round(FC, 3).ToString("0.000") & ";"
        GetGcode.Add(Tmp)
    End Function
    Public Property Strings() As ArrayList
        Get
            ' Writes a START_BALL to END_BALL block with LAYER, X and Y in invariant culture,
            ' nesting the milling setting's lines when one exists.
            Strings = New ArrayList
            Strings.Add("START_BALL")
            Strings.Add("LAYER=" & Layer)
            Strings.Add("X=" & _X.ToString(System.Globalization.CultureInfo.InvariantCulture))
            Strings.Add("Y=" & _Y.ToString(System.Globalization.CultureInfo.InvariantCulture))
            If _MillingSet IsNot Nothing Then Strings.AddRange(_MillingSet.Strings)
            Strings.Add("END_BALL")
        End Get
        Set(ByVal value As ArrayList)
            ' Lines from START_MILLING_SET to END_MILLING_SET, both included, are collected and
            ' given to a new milling setting; any other line is used only if splitting on = gives
            ' exactly two parts with key LAYER, X or Y.
            Dim Tmp As ArrayList = New ArrayList
            Dim B As String = ""
            If (value.Count > 0) Then
                For Each S As String In value
                    Select Case S
                        Case "START_MILLING_SET"
                            B = "MILLINGSET"
                            Tmp = New ArrayList
                            Tmp.Add(S)
                        Case "END_MILLING_SET"
                            B = ""
                            Tmp.Add(S)
                            _MillingSet = New xMillingSet
                            _MillingSet.Strings = Tmp
                        Case Else
                            Select Case B
                                Case "MILLINGSET"
                                    Tmp.Add(S)
                                Case Else
                                    ' START_BALL and END_BALL split into one part and are skipped
                                    ' here; Val always reads a period as the decimal point,
                                    ' matching the invariant-culture text the getter writes.
                                    Dim TmpA() As String = Split(S, "=")
                                    If TmpA.Count = 2 Then
                                        If (TmpA(0) = "LAYER") Then
                                            Layer = TmpA(1)
                                        ElseIf (TmpA(0) = "X") Then
                                            _X = Val(TmpA(1))
                                        ElseIf (TmpA(0) = "Y") Then
                                            _Y = Val(TmpA(1))
                                        End If

                                    End If
                            End Select
                    End Select
                Next
            End If
        End Set
    End Property
End Class
