' Models an elliptical arc as the base ellipse plus a start angle Sang and an end angle Eang, both
' in radians. The Eang accessors keep the end angle strictly above the start by adding whole
' turns, and they treat an end angle of zero as a full turn. SetPs builds vertices in the
' ellipse's own frame, rotates them by Ang and moves them to Cp. ToPolyline turns those vertices
' into a polyline, and Length and GetArea measure that polyline. DrawMe sends the same parameters
' to an external drawing control.
Imports System.Math

Public Class xEllipseArc
    Inherits xEllipse

    Private _Sang As Double
    Private _Eang As Double

    Sub New(Optional ByVal Cp_X As Double = 0, Optional ByVal Cp_Y As Double = 0, Optional ByVal Lr_ As Double = 0, Optional ByVal Sr_ As Double = 0, Optional ByVal Ang_ As Double = 0, Optional ByVal Sang_ As Double = 0, Optional ByVal Eang_ As Double = 0)
        MyBase.New(Cp_X, Cp_Y, Lr_, Sr_, Ang_)
        ShapeType = "EllipseArc"
        Sang = Sang_
        Eang = Eang_
    End Sub

    Public Property Sang As Double
        Get
            Return _Sang
        End Get
        Set(ByVal value As Double)
            _Sang = value
        End Set
    End Property

    Public Property Eang As Double
        Get
            ' The getter normalises as well and writes the result back to _Eang. This keeps a
            ' later rise in Sang from leaving the end at or below the start.
            Do While _Eang <= _Sang
                _Eang += PI * 2
            Loop
            If _Eang = 0 Then Return PI * 2 Else Return _Eang
        End Get
        Set(ByVal value As Double)
            ' Example: with Sang = 3π/2 (≈4.71) and value = 1, one pass of the loop gives ≈7.28,
            ' so the sweep is ≈2.57 rad counter-clockwise.
            If value = 0 Then _Eang = PI * 2 Else _Eang = value
            Do While _Eang <= _Sang
                _Eang += PI * 2
            Loop
        End Set
    End Property

    ''' <summary>
    ''' Return the total length of arc: finess is 0.25 millimeter
    ''' </summary>
    ''' <returns></returns>
    Public Function Length() As Double
        ' The length is measured on the sampled polyline, so it is an approximation.
        Return ToPolyline(0.25).Length
    End Function

    ''' <summary>
    ''' Return the total area of arc: finess is 0.25 millimeter
    ''' </summary>
    ''' <returns></returns>
    Public Function GetArea() As Double
        Return ToPolyline(0.25).GetArea
    End Function

    ''' <summary>
    ''' return A new xPolyline object approximation of this entity (finess in Millimeter)
    ''' </summary>
    ''' <param name="Finess"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ToPolyline(Optional ByVal Finess As Double = 0.25) As xPolyline
        Dim r As New xPolyline
        Dim p As New ArrayList
        ' The sample count is fixed at 1440 whatever Finess is. Finess only reaches
        ' Setpointstopolyline.
        p = SetPs(1440)
        r = Graphic.Setpointstopolyline(p, Finess)
        r.Layer = Layer
        r.ID = ID
        Return r
    End Function


    ''' <summary>
    ''' return the points (Vertex) of the arc on ellipse
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetPs(Optional ByVal Num As Long = 36) As ArrayList
        Dim resul As New ArrayList
        ' A sweep from 0 to a full turn is the whole ellipse, so the base class's sampling is
        ' used.
        If Sang = 0 And Eang = (PI * 2) Then
            resul = MyBase.SetPs(Num)
        Else

            Dim ds As New xPoint(0, 0)
            Dim dp As New xPoint(0, 0)
            Dim Pl2 As New xPoint(0, 0)
            Dim m As Double
            Dim angle As Double
            m = PI * 2 / Num
            Dim Num2 As Long
            angle = Eang - Sang
            Do While angle <= 0
                angle += PI * 2
            Loop
            ' The segment count grows with the sweep. Example: with Num = 36, m is 10°, and a 90°
            ' sweep gives 9. The result is then clamped to 3..Num.
            Num2 = angle / m
            Num2 = Fix(Num2)
            If Num2 < 3 Then Num2 = 3 Else If Num2 > Num Then Num2 = Num
            ' m is recomputed so that Num2 equal steps cover the sweep exactly. The loop's 0..Num2
            ' range gives Num2+1 points, so both endpoints are included.
            m = angle / (Num2)
            With Me
                Dim i As Long
                For i = 0 To Num2
                    angle = Sang + m * i
                    dp = New xPoint(0, 0)
                    ' Intersects the ray y = x·tan(angle) with x²/Sr² + y²/Lr² = 1, giving the
                    ' positive x root. At angle 0 this is x = Sr.
                    dp.X = (1 / (1 / Sr ^ 2 + (Math.Tan(angle) / Lr) ^ 2)) ^ 0.5

                    ' The square root is always positive, so x is negated when the wrapped angle
                    ' points into the left half.
                    If Graphic.Set0toPi2(angle) > PI / 2 And Graphic.Set0toPi2(angle) < PI * (3 / 2) Then dp.X = Math.Abs(dp.X) * -1
                    dp.Y = dp.X * System.Math.Tan(angle)
                    If angle > PI And angle < PI * 2 Then
                        If dp.Y > 0 Then dp.Y = dp.Y * -1
                    End If
                    ' Rotation happens about the local origin before the move to Cp. Reversing the
                    ' order would swing the point around the wrong centre.
                    dp.Rotation(ds, Ang)
                    dp.Move(ds, Cp)
                    resul.Add(dp)
                Next i
            End With


        End If
        Return resul
    End Function
    Public Function DrawMe(ByRef DrawBox As Object) As Long
        Try
            With Me
                ' The control gets an angle shifted a quarter turn from Ang. Any exception is
                ' shown in a message box, and the function then returns its default of 0.
                .ID = DrawBox.CreateEllipseArc(Cp.X, Cp.Y, .Lr, .Sr, .Ang - PI / 2, .Sang, .Eang)
                DrawBox.SetString(.ID, MICRODRAWOCXLib.STRING_OPTION.STRING_LAYER, .Layer)
                Return .ID

            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Function
End Class
