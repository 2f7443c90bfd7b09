' Orders the polylines to be cut so the tool travels less between them, and shows the running cut
' length of the current selection. ResetAllSX first builds a greedy nearest-neighbour chain
' starting from point Sp, then repeatedly moves single polylines to earlier slots while
' GetSpaceLen reports a shorter total. Any polyline that is picked up by its end point gets SetFX
' and is redrawn on DrawBox. The reordered list replaces the caller's list through ByRef. After
' each mouse-up on DrawBox, layer colours are restored and the selection's weighted length is
' summed.
Imports MICRODRAWOCXLib
Imports System.Drawing.Printing
Imports System.Math

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A list with zero or one polyline is left untouched. Polylines are only flipped during the
    ''' greedy chain, never during the later reordering passes.
    ''' </summary>
    Private Sub ResetAllSX(ByRef Sp As xPoint, ByRef InPls As ArrayList)
        Dim PlsSX As New ArrayList
        Dim MinLen1 As Double = 1.0E+200
        Dim MinLen2 As Double
        Dim MinIndex As Integer
        Dim mypl, PL1, PL2 As xPolyline
        Dim Revs As Boolean, RevsCurPl As Boolean = False
        If InPls.Count > 1 Then
            MinIndex = 0
            For I As Integer = 0 To InPls.Count - 1
                mypl = InPls(I)
                MinLen2 = Sp.Distance(mypl.StartPoint)
                ' A later candidate replaces the current best only if it is more than 1 unit
                ' closer, so near-ties go to the earlier polyline. For example, with a best of 10,
                ' a candidate at 9.5 is ignored and one at 8.9 wins.
                If MinLen2 < MinLen1 - 1 Then
                    MinLen1 = MinLen2
                    MinIndex = I
                    RevsCurPl = False
                End If
                ' When the setting allows, a polyline may also be entered from its end point.
                ' RevsCurPl records which end won for the current best.
                If General.MySet.LinesCanRevise Then
                    MinLen2 = Sp.Distance(mypl.EndPoint)
                    If MinLen2 < MinLen1 - 1 Then
                        MinLen1 = MinLen2
                        MinIndex = I
                        RevsCurPl = True
                    End If
                End If
            Next
            mypl = InPls(MinIndex)
            ' The chosen polyline is deleted from the drawing and its insert is removed. It is
            ' then redrawn after SetFX so that the display matches its new orientation.
            If RevsCurPl Then
                DrawBox.DeleteObject(mypl.ID)
                RemoveInsertByName(mypl.ID)
                mypl.SetFX()
                mypl.DrawMe(DrawBox)
                mypl.DrawMillingToBox(DrawBox)
            End If
            PlsSX.Add(mypl)
            InPls.RemoveAt(MinIndex)
            ' Each step takes the remaining polyline whose start point, or end point if that is
            ' allowed, lies closest to where the last chained polyline ends.
            Do While InPls.Count > 0
                PL1 = PlsSX(PlsSX.Count - 1)
                Dim EndP As xPoint = PL1.EndPoint
                MinLen1 = 1.0E+200
                MinIndex = 0
                'Finding the "nearest" polyline
                For k As Integer = 0 To InPls.Count - 1
                    PL2 = InPls(k)
                    MinLen2 = EndP.Distance(PL2.StartPoint)
                    If MinLen2 < MinLen1 - 1 Then
                        MinLen1 = MinLen2
                        MinIndex = k
                        RevsCurPl = False
                    End If
                    If General.MySet.LinesCanRevise Then
                        MinLen2 = EndP.Distance(PL2.EndPoint)
                        If MinLen2 < MinLen1 - 1 Then
                            MinLen1 = MinLen2
                            MinIndex = k
                            RevsCurPl = True
                        End If
                    End If
                Next
                mypl = InPls(MinIndex)
                If RevsCurPl Then
                    DrawBox.DeleteObject(mypl.ID)
                    RemoveInsertByName(mypl.ID)
                    mypl.SetFX()
                    mypl.DrawMe(DrawBox)
                    mypl.DrawMillingToBox(DrawBox)
                End If
                PlsSX.Add(mypl)
                InPls.RemoveAt(MinIndex)
            Loop

            ' The improvement pass runs at most 31 times, and stops early after a full pass in
            ' which nothing moved.
            If PlsSX.Count > 3 Then ' Optimize!
                Revs = True
                For L As Integer = 0 To 30
                    If Revs Then
                        Revs = False
                        ' Elements from index 3 up to the last are each taken out in turn and
                        ' tried at every position from K-2 down to 0. Each trial scores the whole
                        ' order with GetSpaceLen, and only a strictly shorter total is kept.
                        For K As Integer = PlsSX.Count - 1 To 3 Step -1
                            ' This is the baseline total for the current order, measured before
                            ' the element is removed.
                            MinLen1 = GetSpaceLen(Sp, PlsSX)
                            mypl = PlsSX(K)
                            PlsSX.RemoveAt(K)
                            Dim I As Integer = K - 2
                            MinLen2 = MinLen1
                            RevsCurPl = False
                            Do While I > -1
                                PlsSX.Insert(I, mypl)
                                MinLen1 = GetSpaceLen(Sp, PlsSX)
                                If MinLen1 < MinLen2 Then
                                    MinLen2 = MinLen1
                                    MinIndex = I
                                    RevsCurPl = True
                                End If
                                PlsSX.RemoveAt(I)
                                I = I - 1
                            Loop
                            If RevsCurPl Then
                                PlsSX.Insert(MinIndex, mypl)
                                Revs = True
                            Else
                                ' If no position beat the baseline, the element goes back at K so
                                ' that the order is unchanged.
                                PlsSX.Insert(K, mypl)
                            End If
                        Next
                    End If
                Next
            End If

            ' This replaces the caller's reference with the new list. The original list object has
            ' been emptied by then.
            InPls = PlsSX
        End If

    End Sub

    ''' <summary>
    ''' Returns the empty travel for an order: the distance from Sp to the first start point plus
    ''' each gap from one end point to the next start point. For example, with Sp at (0,0), the
    ''' first polyline running (3,4)→(10,0) and the next starting at (10,5), the total is 5 + 5 =
    ''' 10. With fewer than two polylines it returns 0, so the approach from Sp is not counted then.
    ''' </summary>
    Public Function GetSpaceLen(ByRef Sp As xPoint, ByRef Npls As ArrayList) As Double
        Dim Pln1 As xPolyline
        Dim Pln2 As xPolyline
        Dim mydb As Double = 0
        If Npls.Count > 1 Then
            For I As Integer = 0 To Npls.Count - 2
                Pln1 = Npls(I)
                If I = 0 Then
                    mydb = Pln1.StartPoint.Distance(New xPoint(Sp))
                End If
                Pln2 = Npls(I + 1)
                mydb += Pln1.EndPoint.Distance(Pln2.StartPoint)
            Next
        End If
        Return mydb
    End Function

    ''' <summary>
    ''' This is a greedy variant without the reordering passes. It ranks each polyline by the sum of
    ''' the distances to both of its ends and flips it when the end point is nearer. Flipping is not
    ''' gated by the LinesCanRevise setting here.
    ''' </summary>
    Private Sub ResetAllSX_bak(ByRef Sp As xPoint, ByRef InPls As ArrayList)
        Dim PlsSX As New ArrayList
        Dim MinLen1 As Double = 1.0E+200
        Dim MinLen2, MinLen3 As Double
        Dim MinIndex As Integer
        Dim mypl, PL1, PL2 As xPolyline
        Dim EndP As xPoint
        Dim RevsCurPl As Boolean = False
        If InPls.Count > 1 Then
            MinIndex = 0
            For I As Integer = 0 To InPls.Count - 1
                mypl = InPls(I)
                MinLen2 = Sp.Distance(mypl.StartPoint)
                MinLen3 = Sp.Distance(mypl.EndPoint)

                ' Using the sum favours polylines whose two ends are both near. The same
                ' more-than-1-unit margin decides ties.
                If MinLen2 + MinLen3 < MinLen1 - 1 Then
                    MinLen1 = MinLen2 + MinLen3
                    MinIndex = I
                    RevsCurPl = MinLen3 < MinLen2
                End If
            Next

            mypl = InPls(MinIndex)
            If RevsCurPl Then
                DrawBox.DeleteObject(mypl.ID)
                RemoveInsertByName(mypl.ID)
                mypl.SetFX()
                mypl.DrawMe(DrawBox)
                mypl.DrawMillingToBox(DrawBox)
            End If
            PlsSX.Add(mypl)
            InPls.RemoveAt(MinIndex)

            Do While InPls.Count > 0
                PL1 = PlsSX(PlsSX.Count - 1)
                EndP = PL1.EndPoint
                MinLen1 = 1.0E+200
                MinIndex = 0

                For K As Integer = 0 To InPls.Count - 1
                    PL2 = InPls(K)
                    MinLen2 = EndP.Distance(PL2.StartPoint)
                    MinLen3 = EndP.Distance(PL2.EndPoint)
                    If MinLen2 + MinLen3 < MinLen1 - 1 Then
                        MinLen1 = MinLen2 + MinLen3
                        MinIndex = K
                        RevsCurPl = MinLen3 < MinLen2
                    End If
                Next

                mypl = InPls(MinIndex)
                If RevsCurPl Then
                    DrawBox.DeleteObject(mypl.ID)
                    RemoveInsertByName(mypl.ID)
                    mypl.SetFX()
                    mypl.DrawMe(DrawBox)
                    mypl.DrawMillingToBox(DrawBox)
                End If
                PlsSX.Add(mypl)
                InPls.RemoveAt(MinIndex)

            Loop
            InPls = PlsSX
        End If
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub DrawBox_AfterMouseUp(ByVal sender As Object, ByVal e As AxMICRODRAWOCXLib._DMicroDrawOcxEvents_AfterMouseUpEvent) Handles DrawBox.AfterMouseUp
        Dim SelObjs As New ArrayList
        Dim LayerSegs As ArrayList = New ArrayList, TextBoxes As ArrayList = New ArrayList
        Dim LayerIDs As New ArrayList, TextIDs As New ArrayList
        Dim myPls As New ArrayList, myTextBx As New ArrayList
        Dim myLen As Double = 0
        Dim myPL As xPolyline, myPt As xPoint
        SelObjs = GetSelectObjects()

        General.CreateLayers(DrawBox)
        ' Every known polyline that still exists in the drawing is recoloured to its layer's
        ' colour. This clears the highlight left by the previous selection. Failures for single
        ' objects are swallowed so that the loop continues.
        If _MyPolylines.Count > 0 Then
            For Each myPL In _MyPolylines
                Try
                    If FindObjectByID(myPL.ID) Then
                        DrawBox.SetLong(myPL.ID, LONG_OPTION.lo_LayerColor, General.LayerNameToColor(myPL.Layer, DrawBox))
                        DrawBox.RedrawObject(myPL.ID)
                    End If
                Catch ex As Exception
                End Try
            Next
            DrawBox.SetActive()
        End If

        If SelObjs.Count >= 2 Then
            ' The selection result is read by position: polylines, text boxes, then their two ID
            ' lists. The text entries are merged into the first two lists so that both are counted
            ' together.
            LayerSegs = SelObjs(0)
            TextBoxes = SelObjs(1)
            LayerIDs = SelObjs(2)
            TextIDs = SelObjs(3)
            LayerSegs.AddRange(TextBoxes)
            LayerIDs.AddRange(TextIDs)
            If LayerSegs.Count > 0 Then
                For Each myPL In LayerSegs
                    ' Closed polylines count at 1.2 times their length. Each counted polyline is
                    ' also recoloured to 65530 to mark it as selected.
                    If myPL.ReConfirmClosed Then
                        myLen += myPL.Length * 1.2
                    Else
                        myLen += myPL.Length
                    End If
                    If FindObjectByID(myPL.ID) Then
                        DrawBox.SetLong(myPL.ID, LONG_OPTION.lo_LayerColor, 65530)
                        DrawBox.RedrawObject(myPL.ID)
                    End If
                Next
            End If
            If LayerIDs.Count > 0 Then
                ' Each entry in the merged ID list adds a flat 20 to the length.
                For Each myPt In LayerIDs
                    myLen += 20
                Next
            End If
            ' The total is divided by 1000 and rounded to 5 places. For example, an open 1000 plus
            ' a closed 500 (counted as 600), plus two IDs (40), gives 1640, which is shown as
            ' "L=1.64m".
            SelLength.Text = "L=" & Math.Round(myLen / 1000, 5) & "m"
        End If
    End Sub

End Class
