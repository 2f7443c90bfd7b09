' Gathers the objects currently selected in the DrawBox control and turns each into the program's
' own geometry, mostly polylines, sorting them into four lists. It also loads G-code from a file
' and steps through it as a simulation. GetSelectObjects fills the shared Deletes field with raw
' objects that matched nothing the program already tracks. The path reviser uses only the first of
' the four lists: it erases and redraws each known plate with its milling path. The simulation
' walks MillingGcodeList one line at a time, and the Start button's caption stands for the run
' state.
Imports System.IO
Imports System.Text
Imports Microsoft.VisualBasic.FileIO
Imports MICRODRAWOCXLib
Imports System.Runtime.InteropServices
Imports System.Math

Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "Find Object"
    ''' <summary>
    ''' Returns a list of four lists in fixed order: [0] known polylines with refreshed geometry,
    ''' [1] polylines built from other raw objects, [2] known points, [3] new points. When nothing
    ''' is selected it returns an empty list, so callers must check Count before indexing.
    ''' </summary>
    Private Function GetSelectObjects() As ArrayList
        Dim ObjectList As New ArrayList
        Dim SelectObjects As New ArrayList

        Dim LayerMILL As New ArrayList
        Dim ReturnCAD As New ArrayList
        Dim PtList As New ArrayList
        Dim myPtList As New ArrayList

        Dim Points As New ArrayList
        Dim Bulges As New ArrayList

        Dim Count As Integer = DrawBox.GetSelectCount
        ' Cleared first so Deletes reflects this selection only and never keeps entries from an
        ' earlier call.
        Deletes.Clear()

        If Count > 0 Then
            ' All selected IDs are copied out before any lookup, so the loop below works on a
            ' fixed snapshot of the selection.
            For I As Integer = 0 To Count - 1
                Dim Obj As Long = DrawBox.GetSelectObject(I)
                SelectObjects.Add(Obj)
            Next
        End If

        If SelectObjects.Count > 0 Then
            For Each SelectObject As Long In SelectObjects
                Dim CanDelete As Boolean = True

                Select Case DrawBox.GetObjectType(SelectObject)
                    Case 0
                        ' Point objects are never queued for deletion. Ones that GetPointByID
                        ' finds go to PtList, and the rest are built fresh with the control's
                        ' layer and ID.
                        Dim ExistsObj As xPoint = GetPointByID(SelectObject)
                        CanDelete = False

                        If ExistsObj IsNot Nothing Then
                            PtList.Add(ExistsObj)
                        Else
                            ExistsObj = New xPoint(DrawBox.GetPointX(SelectObject, -1), DrawBox.GetPointY(SelectObject, -1))
                            ExistsObj.Layer = DrawBox.GetString(SelectObject, STRING_OPTION.STRING_LAYER)
                            ExistsObj.ID = SelectObject
                            myPtList.Add(ExistsObj)
                        End If

                    Case 12
                        Dim ExistsObj As xPolyline = GetPLByID(SelectObject)

                        ' For a known polyline, all vertices and bulges are read again from the
                        ' control and replace the stored lists. The closed flag is refreshed too,
                        ' so edits made in the drawing carry back into the object.
                        If ExistsObj IsNot Nothing Then
                            Points = New ArrayList
                            Bulges = New ArrayList

                            Dim PointCount As Integer = DrawBox.GetLong(SelectObject, LONG_OPTION.LONG_PTCOUNT)

                            For I As Integer = 0 To PointCount - 1
                                Points.Add(New xPoint(DrawBox.GetPointX(SelectObject, I), DrawBox.GetPointY(SelectObject, I)))
                                Bulges.Add(DrawBox.GetRealEx(SelectObject, I, -132))
                            Next

                            ExistsObj.Points = Points
                            ExistsObj.Bulges = Bulges

                            If DrawBox.IsClosed(SelectObject) = 1 Then
                                ExistsObj.Closed = True
                            Else
                                ExistsObj.Closed = False
                            End If

                            LayerMILL.Add(ExistsObj)
                            CanDelete = False
                        Else
                            ' The plate's own outline is skipped completely: it is kept out of
                            ' every list and out of Deletes.
                            If _MyPlate IsNot Nothing Then
                                If _MyPlate.ID = SelectObject Then
                                    CanDelete = False

                                    Continue For
                                End If
                            End If

                            Dim PointCount As Integer = DrawBox.GetLong(SelectObject, LONG_OPTION.LONG_PTCOUNT)

                            ' An unknown polyline with no points is added to no list, but
                            ' CanDelete stays True, so it is still queued in Deletes.
                            If PointCount > 0 Then
                                Points = New ArrayList
                                Bulges = New ArrayList

                                For I As Integer = 0 To PointCount - 1
                                    Points.Add(New xPoint(DrawBox.GetPointX(SelectObject, I), DrawBox.GetPointY(SelectObject, I)))
                                    Bulges.Add(DrawBox.GetRealEx(SelectObject, I, -132))
                                Next

                                If DrawBox.IsClosed(SelectObject) = 1 Then
                                    ExistsObj = New xPolyline(Points, Bulges, 0, True) With {.Layer = "0"}
                                Else
                                    ExistsObj = New xPolyline(Points, Bulges, 0, False) With {.Layer = "0"}
                                End If

                                ExistsObj.ID = SelectObject
                                ReturnCAD.Add(ExistsObj)
                            End If
                        End If

                    Case 22
                        ' The block name is read as a polyline ID through Val, which yields 0 for
                        ' text that does not start with a number. A block that matches no polyline
                        ' stays deletable.
                        Dim Trim As String = DrawBox.GetString(SelectObject, STRING_OPTION.STRING_BLOCK_NAME)
                        Dim ExistsObj As xPolyline = GetPLByID(Val(Trim))

                        If ExistsObj IsNot Nothing Then
                            LayerMILL.Add(ExistsObj)
                            CanDelete = False
                        End If

                    Case 1
                        Dim StartPoint As New xPoint(DrawBox.GetPointX(SelectObject, -1), DrawBox.GetPointY(SelectObject, -1))
                        Dim EndPoint As New xPoint(DrawBox.GetPointX(SelectObject, -2), DrawBox.GetPointY(SelectObject, -2))

                        Dim Line As New xLine(StartPoint, EndPoint) With {.ID = SelectObject}
                        ReturnCAD.Add(Line.ToPolyline)

                    Case 2
                        Dim asPl As AsPtList = DrawBox.GetPtList(SelectObject)

                        ' Every bulge is 0, so each segment between the sampled points stays
                        ' straight.
                        If asPl.count > 0 Then
                            Points = New ArrayList
                            Bulges = New ArrayList

                            For I As Integer = 0 To asPl.count - 1
                                Points.Add(New xPoint(asPl.Points(I).x, asPl.Points(I).y))
                                Bulges.Add(0.0)
                            Next
                        End If

                        Dim FreeHand As New xPolyline(Points, Bulges, 0, False) With {.Layer = DrawBox.GetString(SelectObject, STRING_OPTION.STRING_LAYER), .ID = SelectObject}
                        ReturnCAD.Add(FreeHand)

                    Case 6
                        Dim Circle As New xCircle(DrawBox.GetPointX(SelectObject, -3), DrawBox.GetPointY(SelectObject, -3), DrawBox.GetReal(SelectObject, -103)) With {.Layer = DrawBox.GetString(SelectObject, STRING_OPTION.STRING_LAYER), .ID = SelectObject}
                        ReturnCAD.Add(Circle.ToPolyline)

                    Case 7
                        Dim Arc As New xArc(DrawBox.GetPointX(SelectObject, -3), DrawBox.GetPointY(SelectObject, -3), DrawBox.GetReal(SelectObject, -103), DrawBox.GetReal(SelectObject, -120), DrawBox.GetReal(SelectObject, -121)) With {.Layer = DrawBox.GetString(SelectObject, STRING_OPTION.STRING_LAYER), .ID = SelectObject}
                        ReturnCAD.Add(Arc.ToPolyline)

                    Case 8
                        Dim Ellipse As New xEllipse(DrawBox.GetPointX(SelectObject, -3), DrawBox.GetPointY(SelectObject, -3), DrawBox.GetReal(SelectObject, -103), DrawBox.GetReal(SelectObject, -104), DrawBox.GetReal(SelectObject, -102)) With {.Layer = DrawBox.GetString(SelectObject, STRING_OPTION.STRING_LAYER), .ID = SelectObject}
                        ReturnCAD.Add(Ellipse.ToPolyline(0.25))

                    Case 9
                        Dim EllipseArc As New xEllipseArc(DrawBox.GetPointX(SelectObject, -3), DrawBox.GetPointY(SelectObject, -3), DrawBox.GetReal(SelectObject, -103), DrawBox.GetReal(SelectObject, -104), DrawBox.GetReal(SelectObject, -102), DrawBox.GetReal(SelectObject, -120), DrawBox.GetReal(SelectObject, -121)) With {.Layer = DrawBox.GetString(SelectObject, STRING_OPTION.STRING_LAYER), .ID = SelectObject}
                        ReturnCAD.Add(EllipseArc.ToPolyline(0.25))

                    Case 10
                        Dim CtrlPointCount As Integer = DrawBox.GetLong(SelectObject, LONG_OPTION.LONG_FIT_PTCOUNT)

                        If CtrlPointCount > 0 Then
                            Points = New ArrayList
                            Bulges = New ArrayList
                            For m = 0 To CtrlPointCount - 1
                                Points.Add(New xPoint(DrawBox.GetPointX(SelectObject, m), DrawBox.GetPointY(SelectObject, m)))
                                Bulges.Add(0.0)
                            Next
                        End If

                        ' The two zero points passed to the constructor are replaced right away by
                        ' the With initializer with vectors read from the control.
                        Dim Spline As New xSpline(Points, New xPoint(0, 0), New xPoint(0, 0)) With {.StartVector = New xPoint(DrawBox.GetPointX(SelectObject, -15), DrawBox.GetPointY(SelectObject, -15)), .EndVector = New xPoint(DrawBox.GetPointX(SelectObject, -16), DrawBox.GetPointY(SelectObject, -16))}

                        Spline.k = DrawBox.GetLong(SelectObject, LONG_OPTION.LONG_BSPLINE_DEGREE)
                        Spline.Fittol = DrawBox.GetReal(SelectObject, -135)
                        Spline.LengthNum = DrawBox.GetReal(SelectObject, -100)
                        ' Spline settings and edge points are read before ToPolyline, since the
                        ' conversion can only use what has been set on the object at that point.
                        Dim EdgePointCount As Integer = DrawBox.GetLong(SelectObject, LONG_OPTION.LONG_POS_EDGE_SIZE)
                        If EdgePointCount > 0 Then
                            Points = New ArrayList
                            For n = 0 To EdgePointCount - 1
                                Points.Add(New xPoint(DrawBox.GetPointXEx(SelectObject, n, -19), DrawBox.GetPointYEx(SelectObject, n, -19)))
                            Next
                        End If
                        Spline.EdgePs = Points

                        Spline.Layer = DrawBox.GetString(SelectObject, STRING_OPTION.STRING_LAYER)
                        Spline.ID = SelectObject
                        ReturnCAD.Add(Spline.ToPolyline(0.1))
                End Select

                ' Deletes is a field; it holds the raw objects of this selection only. Objects that
                ' map to an existing plate or point are never added.
                If CanDelete = True Then
                    Deletes.Add(SelectObject)
                End If
            Next

            ' Removes polylines with the same ID, which can occur when both a polyline and a block
            ' insert resolve to it. Each pass drops at most one duplicate per outer index and then
            ' repeats until a pass removes nothing. For IDs [5,7,5,5], the first pass gives
            ' [5,7,5], the second gives [5,7], and the third finds nothing more.
            Dim NeedCheck As Boolean = True
            While NeedCheck = True
                NeedCheck = False

                Dim I As Integer = 0
                While I < LayerMILL.Count - 1
                    Dim PL As xPolyline = CType(LayerMILL.Item(I), xPolyline)
                    For J As Integer = I + 1 To LayerMILL.Count - 1
                        Dim myPl As xPolyline = CType(LayerMILL.Item(J), xPolyline)

                        If PL.ID = myPl.ID Then
                            LayerMILL.RemoveAt(J)
                            NeedCheck = True

                            Exit For
                        End If
                    Next

                    I += 1
                End While
            End While

            ' Same removal of duplicates by ID for points found through GetPointByID. New points
            ' in myPtList are not checked.
            NeedCheck = True
            While NeedCheck = True
                NeedCheck = False

                Dim I As Integer = 0
                While I < PtList.Count - 1
                    Dim OnePoint As xPoint = CType(PtList.Item(I), xPoint)
                    For J As Integer = I + 1 To PtList.Count - 1
                        Dim TwoPoint As xPoint = CType(PtList.Item(J), xPoint)

                        If OnePoint.ID = TwoPoint.ID Then
                            PtList.RemoveAt(J)
                            NeedCheck = True

                            Exit For
                        End If
                    Next

                    I += 1
                End While
            End While

            ' Callers index the result by position, so this order must not change.
            ObjectList.Add(LayerMILL)
            ObjectList.Add(ReturnCAD)
            ObjectList.Add(PtList)
            ObjectList.Add(myPtList)
        End If

        Return ObjectList
    End Function
#End Region

    ''' <summary>
    ''' Redraws every known polyline in the selection. The other three lists are ignored.
    ''' </summary>
    Private Sub PathReviserToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PathReviserToolStripMenuItem.Click
        Dim SelectObjects As New ArrayList
        Dim ResultObjects As New ArrayList

        Dim LayerMILL As New ArrayList
        Dim MayChangePath As New ArrayList
        Dim LayerPoint As New ArrayList

        SelectObjects = GetSelectObjects()
        ' Layers are created even when the selection is empty and nothing gets redrawn.
        CreateLayers(DrawBox)
        ' Count >= 2 guards against the empty list returned when nothing is selected.
        If SelectObjects.Count >= 2 Then
            LayerMILL = SelectObjects.Item(0)

            If LayerMILL.Count > 0 Then
                For Each Plate As xPolyline In LayerMILL
                    ' Deletes is emptied on each iteration, so the list GetSelectObjects built is
                    ' discarded here.
                    Deletes.Clear()
                    ' The old drawing object is removed, and RemoveInsertByName gets the same ID,
                    ' before SetFX and the two draw calls put the plate back.
                    DrawBox.DeleteObject(Plate.ID)
                    RemoveInsertByName(Plate.ID)

                    Plate.SetFX()
                    Plate.DrawMe(DrawBox)
                    Plate.DrawMillingToBox(DrawBox)
                Next
            End If

        End If
    End Sub

    Private Sub ReturnGcodeFromFile_Click(sender As Object, e As EventArgs) Handles ReturnGcodeFromFile.Click
        Dim OpenDialog As New OpenFileDialog With {.Filter = "Gcode file(*.nc)|*.nc|All file(*.*)|*.*", .CheckFileExists = True}

        If OpenDialog.ShowDialog = DialogResult.OK Then
            If File.Exists(OpenDialog.FileName) Then
                Dim Codes As ArrayList = ReadFile(OpenDialog.FileName)
                ' An empty or unreadable result leaves the current G-code list unchanged.
                If Codes.Count > 0 Then
                    MillingGcodeList.Gcodes = Codes
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The button caption is the run flag. A click while running flips it back, and the loop sees
    ''' this after DoEvents. That second click runs this handler nested: it steps once more, exits
    ''' at its own check, and the outer loop then stops too.
    ''' </summary>
    Private Sub StartSimulate_Click(sender As Object, e As EventArgs) Handles StartSimulate.Click
        If MillingGcodeList.Gcodes.Count > 0 Then
            If StartSimulate.Text = MyLanguage.GetString(1, 8, 5) Then
                StartSimulate.Text = MyLanguage.GetString(1, 8, 6)
            Else
                StartSimulate.Text = MyLanguage.GetString(1, 8, 5)
            End If

            ' Stepping starts at the current selection. When the last line is already selected,
            ' only the caption toggles.
            If MillingGcodeList.SelectedIndex < MillingGcodeList.Items.Count - 1 Then
                For I As Integer = MillingGcodeList.SelectedIndex To MillingGcodeList.Items.Count - 1
                    ' The delay is 1000 minus the speed setting, clamped to 0–1000 ms. A speed of
                    ' 300 gives 700 ms, 1200 gives 0, and −50 gives 1000.
                    Threading.Thread.Sleep(Min(Max(0, 1000 - MySet.CutSimulateSpeed), 1000))
                    MillingGcodeList.SelectedIndex = I
                    ' DoEvents keeps the form responsive and lets the stop click and the speed bar
                    ' act during the loop.
                    Application.DoEvents()
                    If StartSimulate.Text = MyLanguage.GetString(1, 8, 5) Then
                        Exit For
                    End If
                Next
                ' The caption is restored when the loop ends or is stopped, so the next click
                ' starts again.
                StartSimulate.Text = MyLanguage.GetString(1, 8, 5)
            End If
        End If
    End Sub

    Private Sub SimulateSpeedBar_Scroll(sender As Object, e As EventArgs) Handles SimulateSpeedBar.Scroll
        ' The loop reads this setting on every step, so moving the bar changes the pace of a
        ' running simulation at once.
        MySet.CutSimulateSpeed = SimulateSpeedBar.Value
    End Sub
End Class
