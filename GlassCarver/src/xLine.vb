' Models a straight segment between two points and supplies the geometry the program needs on it:
' length, angle, midpoint, bounding box, offset, extension, perpendicular foot, point distance,
' intersection, in-place transforms and splitting of collinear overlaps, plus drawing into a
' drawing control reached late-bound through Object. GetPtoMePer finds the foot of a
' perpendicular, GetPtoMeDis builds point-to-segment distance on it, and SetCommonLine and
' SplitCommonLine build their collinearity tests on that distance. Move, Rotation and SetMir work
' on the stored endpoint objects, while ContinuationFromAp, Offset and ToPolyline return new
' shapes that carry over Layer.
Option Strict Off
Option Explicit On

''' <summary>
''' 線段
''' </summary>
Public Class xLine
    Inherits xShape

    ''' <summary>
    ''' With every argument omitted this gives a zero-length segment at the origin; both
    ''' constructors pass the same fixed arguments to the base shape.
    ''' </summary>
    Sub New(Optional ByVal Sp_X As Double = 0, Optional ByVal Sp_Y As Double = 0, Optional ByVal Ep_X As Double = 0, Optional ByVal Ep_Y As Double = 0)
        MyBase.New(1000000, "0", "Line", "")
        Me.Sp = New xPoint(Sp_X, Sp_Y)
        Me.Ep = New xPoint(Ep_X, Ep_Y)
    End Sub

    ''' <summary>
    ''' Each argument is wrapped in a new xPoint, whereas the Sp and Ep setters below store the
    ''' reference they are given.
    ''' </summary>
    Sub New(ByVal Sp_ As xPoint, ByVal Ep_ As xPoint)
        MyBase.New(1000000, "0", "Line", "")
        _Sp = New xPoint(Sp_)
        _Ep = New xPoint(Ep_)
    End Sub

    Private _Sp As xPoint
    Private _Ep As xPoint

    ''' <summary>
    ''' 直線起點
    ''' </summary>
    Public Property Sp() As xPoint
        Get
            Return _Sp
        End Get
        Set(ByVal value As xPoint)
            _Sp = value
        End Set
    End Property

    ''' <summary>
    ''' 直綾終點
    ''' </summary>
    Public Property Ep() As xPoint
        Get
            Return _Ep
        End Get
        Set(ByVal value As xPoint)
            _Ep = value
        End Set
    End Property

    ''' <summary>
    ''' On success the control's handle for the new line is returned and kept in ID; if any call
    ''' throws, the message is shown and the function returns the Long default 0.
    ''' </summary>
    Public Function DrawMe(ByRef DrawBox As Object) As Long
        Try
            DrawBox.SetActive()
            DrawBox.SetCurrentLayer(Layer)
            With Me
                .ID = DrawBox.CreateLine(Sp.X, Sp.Y, Ep.X, Ep.Y)
            End With

            ' This runs after ID is assigned because SetString and SetObjectColor address the
            ' created object by that handle.
            DrawBox.SetString(ID, MICRODRAWOCXLib.STRING_OPTION.STRING_LAYER, Layer)
            DrawBox.SetObjectColor(ID, General.LayerNameToColor(Layer, DrawBox))
            Return ID
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' Returns slope and intercept of y = A*x + B through both endpoints, e.g. Sp(0,1), Ep(2,5)
    ''' gives A = (1-5)/(0-2) = 2 and B = 1 - 2*0 = 1; for a vertical segment the Double division
    ''' gives infinity or NaN rather than an exception.
    ''' </summary>
    Public Sub GetAB(ByRef Anum As Double, ByRef Bnum As Double)
        Anum = (Sp.Y - Ep.Y) / (Sp.X - Ep.X)
        Bnum = Sp.Y - Anum * Sp.X
    End Sub

    Public Function Length() As Double
        Return Sp.Distance(Ep)
    End Function

    Public Function GetAngle() As Double
        Return Sp.GetAngle(Ep)
    End Function

    Public Function GetMidPoint() As xPoint
        Return New xPoint((Sp.X + Ep.X) / 2, (Sp.Y + Ep.Y) / 2)
    End Function
    ''' <summary>
    ''' Both endpoints get the same displacement; exceptions are swallowed, so a throw from Ep.Move
    ''' leaves Sp already moved.
    ''' </summary>
    Public Sub Move(ByRef Spoint As xPoint, ByRef Epoint As xPoint)
        Try
            Sp.Move(Spoint, Epoint)
            Ep.Move(Spoint, Epoint)
        Catch ex As Exception

        End Try
    End Sub
    Public Sub Rotation(ByRef Bp As xPoint, ByVal Ang As Double)
        Try
            Sp.Rotation(Bp, Ang)
            Ep.Rotation(Bp, Ang)
        Catch ex As Exception

        End Try
    End Sub
    Public Sub SetMir(ByRef Bp As xPoint)
        Try
            Sp.SetMir(Bp)
            Ep.SetMir(Bp)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The polyline gets the two endpoint objects as vertices and one entry 0 in the second list
    ''' for its single span; if construction throws, the empty polyline created first is returned.
    ''' </summary>
    Function ToPolyline() As xPolyline
        Dim Ext As New xPolyline
        Dim Pcol As New ArrayList
        Dim Ccol As New ArrayList
        Try
            Pcol.Add(Me.Sp)
            Pcol.Add(Me.Ep)
            Ccol.Add(0)
            Ext = New xPolyline(Pcol, Ccol, 0, False)
            Ext.Layer = Me.Layer
            Ext.ID = Me.ID
            Ext.Note = Me.Note
            Ext.Attribute = Me.Attribute
        Catch ex As Exception

        End Try
        Return Ext
    End Function

    ''' <summary>
    ''' Delegates to Graphic.Inters with both segments' endpoints and forwards B unchanged;
    ''' GetPtoMePer calls it with False.
    ''' </summary>
    Public Function GetIntersPoint(ByVal Inline As xLine, Optional ByVal B As Boolean = True) As xPoint
        Dim Ip As New xPoint(0, 0)
        Ip = Graphic.Inters(Sp, Ep, Inline.Sp, Inline.Ep, B)
        Return Ip
    End Function
    ''' <summary>
    ''' Uses the foot from GetPtoMePer when both its endpoint distances are at most the length, else
    ''' the nearer endpoint; e.g. segment (0,0)-(10,0) and Ap(3,4) give foot (3,0), distances 3 and
    ''' 7, result 4. If the foot is Nothing, 0 is returned.
    ''' </summary>
    Public Function GetPtoMeDis(ByVal Ap As xPoint) As Double
        Dim Cdis As Double
        Dim CdecPt As xPoint = New xPoint(0, 0)
        Dim Ldis, Pdis, Lstdis As Double
        CdecPt = GetPtoMePer(Ap)
        If Not CdecPt Is Nothing Then
            Ldis = Me.Length
            Lstdis = CdecPt.Distance(Me.Sp)
            Pdis = CdecPt.Distance(Me.Ep)
            If Lstdis <= Ldis And Pdis <= Ldis Then
                Cdis = CdecPt.Distance(Ap)
            Else
                Lstdis = Ap.Distance(Me.Sp)
                Pdis = Ap.Distance(Me.Ep)
                If Lstdis > Pdis Then
                    Cdis = Pdis
                Else
                    Cdis = Lstdis
                End If
                Lstdis = Ap.Distance(Me.Sp)
                Pdis = Ap.Distance(Me.Ep)
                If Lstdis < Cdis Then Cdis = Lstdis
                If Pdis < Cdis Then Cdis = Pdis
            End If
        End If
        Return Cdis
    End Function


    ''' <summary>
    ''' A helper line of length 10 starts at Ap at the segment's angle plus 90 degrees and is
    ''' intersected with this segment; a result outside the endpoints' box, widened by 0.001, is
    ''' snapped to the nearer endpoint, e.g. segment (0,0)-(10,0) and Ap(15,3) give (15,0), then
    ''' (10,0).
    ''' </summary>
    Public Function GetPtoMePer(ByVal Ap As xPoint) As xPoint
        Dim Per As New xPoint(0, 0)
        Dim fline As New xLine(0, 0, 0, 0)
        fline.Sp = New xPoint(Ap.X, Ap.Y)
        Try
            fline.Ep = Ap.Polar(Me.GetAngle + Math.PI / 2, 10)
        Catch ex As Exception
            ' If Polar throws, fline.Ep keeps its constructed (0,0), and the Finally block still
            ' runs the intersection with it.
            Err.Clear()
        Finally
            Per = Me.GetIntersPoint(fline, False)
            If Not Per Is Nothing Then
                ' The empty Then branch keeps an in-range foot as it is; Nothing from the
                ' intersection is passed straight back to the caller.
                If Per.X >= Math.Min(Me.Sp.X, Me.Ep.X) - 0.001 And Per.X <= Math.Max(Me.Sp.X, Me.Ep.X) + 0.001 And Per.Y >= Math.Min(Me.Sp.Y, Me.Ep.Y) - 0.001 And Per.Y <= Math.Max(Me.Sp.Y, Me.Ep.Y) + 0.001 Then
                Else
                    If Me.Sp.Distance(Per) < Me.Ep.Distance(Per) Then
                        Per = New xPoint(Me.Sp)
                    Else
                        Per = New xPoint(Me.Ep)
                    End If
                End If
            Else

            End If
        End Try
        Return Per
    End Function


    ''' <summary>
    ''' With "S" in either case Sp is moved by -Dis along the line's own angle and Ep is copied; any
    ''' other value keeps Sp and moves Ep by Dis. Only Layer is carried over.
    ''' </summary>
    Public Function ContinuationFromAp(Optional ByVal InLoc As String = "S", Optional ByVal Dis As Double = 0) As xLine
        If UCase(InLoc) = "S" Then
            ContinuationFromAp = New xLine(0, 0, 0, 0)
            ContinuationFromAp.Sp = New xPoint(Me.Sp.Polar(Me.GetAngle, Dis * -1))
            ContinuationFromAp.Ep = New xPoint(Me.Ep)
            ContinuationFromAp.Layer = Me.Layer
        Else
            ContinuationFromAp = New xLine(0, 0, 0, 0)
            ContinuationFromAp.Sp = New xPoint(Me.Sp)
            ContinuationFromAp.Ep = New xPoint(Me.Ep.Polar(Me.GetAngle, Dis))
            ContinuationFromAp.Layer = Me.Layer
        End If
    End Function

    ''' <summary>
    ''' Both endpoints are shifted by Dis at the line angle minus 90 degrees, so which side the copy
    ''' lands on depends on the Sp-to-Ep direction and on the sign of Dis.
    ''' </summary>
    Public Function Offset(Optional ByVal Dis As Double = 0) As xLine
        Dim Oline As xLine
        Dim Ang As Double
        Oline = New xLine(Me.Sp.X, Me.Sp.Y, Me.Ep.X, Me.Ep.Y)
        Ang = Me.GetAngle
        Ang -= Math.PI / 2
        Oline.Sp = Oline.Sp.Polar(Ang, Dis)
        Oline.Ep = Oline.Ep.Polar(Ang, Dis)
        Oline.Layer = Me.Layer
        Return Oline
    End Function

    ''' <summary>
    ''' Returns the box's corners, which are endpoints only when the segment rises to the right.
    ''' </summary>
    Public Sub GetMaxpAndMinp(ByRef Maxp As xPoint, ByRef Minp As xPoint)
        Maxp = New xPoint(Math.Max(Me.Sp.X, Me.Ep.X), Math.Max(Me.Sp.Y, Me.Ep.Y))
        Minp = New xPoint(Math.Min(Me.Sp.X, Me.Ep.X), Math.Min(Me.Sp.Y, Me.Ep.Y))
    End Sub

    ''' <summary>
    ''' 確認是否為共線
    ''' </summary>
    Public Function SetCommonLine(ByRef InL As xLine) As Boolean
        ' Slopes within 0.001, with 10^200 standing for vertical, and each segment having an
        ' endpoint within 0.25 of the other count as collinear; e.g. (0,0)-(10,0) and
        ' (9.9,0.1)-(20,0.1) both have slope 0 and are 0.1 apart, giving True.
        Dim Anum As Double
        Dim Bnum As Double
        Anum = If(Math.Abs(Ep.X - Sp.X) < 0.000001, 10 ^ 200, (Ep.Y - Sp.Y) / (Ep.X - Sp.X))
        Bnum = If(Math.Abs(InL.Ep.X - InL.Sp.X) < 0.000001, 10 ^ 200, (InL.Ep.Y - InL.Sp.Y) / (InL.Ep.X - InL.Sp.X))
        If Math.Abs(Anum - Bnum) < 0.001 Then
            If Math.Min(Me.GetPtoMeDis(InL.Sp), Me.GetPtoMeDis(InL.Ep)) < 0.25 And Math.Min(InL.GetPtoMeDis(Me.Sp), InL.GetPtoMeDis(Me.Ep)) < 0.25 Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns a flag followed by lines: False with Me itself when the segments do not overlap
    ''' collinearly, True with the leftover pieces of Me outside inL, or an empty list when both
    ''' ends coincide within 0.25.
    ''' </summary>
    Public Function SplitCommonLine(ByRef inL As xLine) As ArrayList
        Dim Anum, Bnum As Double
        Dim Alin, Blin, Plin, Plins As xLine
        Dim Maxp, Minp As xPoint
        Dim Maxp1, Minp1 As xPoint
        Dim Cplin As ArrayList = New ArrayList
        Dim Aslope, Bslope As Double
        Maxp = New xPoint(0, 0)
        Maxp1 = New xPoint(0, 0)
        Minp = New xPoint(0, 0)
        Minp1 = New xPoint(0, 0)
        Me.GetMaxpAndMinp(Maxp, Minp)
        ' Only the max corners grow by 0.5, and the overlap test below then still passes for gaps
        ' of up to 0.5 between the boxes.
        Maxp.X = Maxp.X + 0.5
        Maxp.Y = Maxp.Y + 0.5
        inL.GetMaxpAndMinp(Maxp1, Minp1)
        Maxp1.X = Maxp1.X + 0.5
        Maxp1.Y = Maxp1.Y + 0.5
        If Minp.X <= Maxp1.X And Minp.Y <= Maxp1.Y And Maxp.X >= Minp1.X And Maxp.Y >= Minp1.Y Then
            Anum = Me.GetAngle
            Bnum = inL.GetAngle
            Alin = New xLine(Me.Sp, Me.Ep)
            ' Angles are in radians; a difference between 162 and 198 degrees means opposite
            ' directions, so inL is reversed to run the same way as Me.
            If Math.Abs((Bnum - Anum)) > 162 / 180 * Math.PI And Math.Abs((Bnum - Anum)) < 198 / 180 * Math.PI Then
                Blin = New xLine(inL.Ep, inL.Sp)
            Else
                Blin = New xLine(inL.Sp, inL.Ep)
            End If
            If Math.Abs(Alin.Ep.X - Alin.Sp.X) < 0.000001 Then
                Aslope = 10 ^ 200
            Else
                Aslope = (Alin.Ep.Y - Alin.Sp.Y) / (Alin.Ep.X - Alin.Sp.X)
            End If
            If Math.Abs(Blin.Ep.X - Blin.Sp.X) < 0.000001 Then
                Bslope = 10 ^ 200
            Else
                Bslope = (Blin.Ep.Y - Blin.Sp.Y) / (Blin.Ep.X - Blin.Sp.X)
            End If

            If Math.Abs(Aslope - Bslope) < 0.001 Then
                ' This branch is empty, so two segments sharing both ends give an empty list.
                If Alin.Sp.Distance(Blin.Sp) < 0.25 And Alin.Ep.Distance(Blin.Ep) < 0.25 Then
                ElseIf Alin.Ep.Distance(Blin.Sp) < 0.25 Or Blin.Ep.Distance(Alin.Sp) < 0.25 Then
                    Cplin.Add(False)
                    Cplin.Add(Me)
                Else
                    ' Blin starts on Alin, so the piece before it is kept; e.g. Alin (0,0)-(10,0)
                    ' and Blin (3,0)-(6,0) give True, (0,0)-(3,0), (6,0)-(10,0). The Count check
                    ' adds the True flag only once.
                    If Alin.GetPtoMeDis(Blin.Sp) < 0.25 Then
                        If Alin.Sp.Distance(Blin.Sp) > 0.25 Then
                            Plins = New xLine(Alin.Sp, Blin.Sp)
                            If Cplin.Count = 0 Then
                                Cplin.Add(True)
                            End If
                            Cplin.Add(Plins)
                        End If

                        If Alin.GetPtoMeDis(Blin.Ep) < 0.25 Then
                            If Blin.Ep.Distance(Alin.Ep) > 0.25 Then
                                Plin = New xLine(Blin.Ep, Alin.Ep)
                                If Cplin.Count = 0 Then
                                    Cplin.Add(True)
                                End If
                                Cplin.Add(Plin)
                            End If
                        End If
                    ElseIf Blin.GetPtoMeDis(Alin.Sp) < 0.25 Then
                        ' Alin starts inside Blin, so only the tail past Blin.Ep is kept; e.g.
                        ' Blin (-5,0)-(4,0) leaves (4,0)-(10,0).
                        If Alin.GetPtoMeDis(Blin.Ep) < 0.25 Then
                            If Alin.Ep.Distance(Blin.Ep) > 0.25 Then
                                Plins = New xLine(Blin.Ep, Alin.Ep)
                                If Cplin.Count = 0 Then
                                    Cplin.Add(True)
                                End If
                                Cplin.Add(Plins)
                            End If
                        End If
                    Else
                        ' Neither start lies on the other segment, so the pair is reported as not
                        ' overlapping.
                        Cplin.Add(False)
                        Cplin.Add(Me)
                    End If
                End If
            Else
                Cplin.Add(False)
                Cplin.Add(Me)
            End If
        Else
            Cplin.Add(False)
            Cplin.Add(Me)
        End If
        Return Cplin
    End Function

End Class
