' Menu and key handlers of the main form that change the polyline list and what DrawBox shows.
' Exploding swaps each polyline that ExploadMe splits for its pieces: the original and its insert
' leave the drawing, and the pieces are drawn and then appended to _MyPolylines. The plunge
' handler takes two selection lists from GetSelectObjects and asks for a vertical down speed. It
' then applies that speed with zero-length leads to every selected line. The speed-and-step
' handler edits the first selected line and redraws its milling path inside one
' ModifyBegin/ModifyEnd pair.
Imports MICRODRAWOCXLib
Imports SmartX3.Net
Imports System.Math
Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "菜单部分"
    Private Sub ExplainAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExplainAllToolStripMenuItem.Click
        Dim deleteList As New ArrayList
        If _MyPolylines.Count > 0 Then
            Dim index As Integer = 0
            ' The index is not advanced after a split, so the loop only moves on if
            ' RemovePolyLineByID takes m out of _MyPolylines and the next entry slides into the
            ' same index.
            While index < _MyPolylines.Count
                Dim m As xPolyline = _MyPolylines(index)
                Dim n As ArrayList = m.ExploadMe
                If n.Count > 0 Then
                    RemovePolyLineByID(m.ID)
                    RemoveInsertByName(m.ID)
                    ' Pieces are held back in deleteList rather than added now, so this pass never
                    ' tries to explode them again.
                    deleteList.AddRange(n)
                    For Each s As xPolyline In n
                        s.DrawMe(DrawBox)
                        If s.MillingSet IsNot Nothing Then
                            s.DrawMillingToBox(DrawBox)
                        End If
                    Next
                Else
                    index += 1
                End If
            End While
            ' Pieces join _MyPolylines only after every original has been checked; if nothing
            ' split, the list is unchanged.
            If deleteList.Count > 0 Then
                _MyPolylines.AddRange(deleteList)
            End If
        End If
    End Sub
    Private Sub PointDownToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PointDownToolStripMenuItem.Click
        '获取选择的所有对象，前面部分是MPoint对象
        Dim ast As New ArrayList
        Dim airSet As New ArrayList
        Dim cutSet As New ArrayList
        Dim MPolys As ArrayList
        Dim MPoints As ArrayList
        MPolys = New ArrayList
        MPoints = New ArrayList
        ast = GetSelectObjects()
        CreateLayers(DrawBox)
        ' The first selection list holds lines that already have milling settings; the second
        ' holds lines that need new ones.
        If ast.Count >= 2 Then
            airSet = ast(0)
            cutSet = ast(1)
            If airSet.Count + cutSet.Count > 0 Then
                Dim dbe As New DoubleEdit
                dbe.Text = "请输入垂直下刀速度"
                dbe.Unit = "dm/min"
                ' The dialog starts at 3 dm/min and allows -5 to 5 in steps of 1.
                dbe.MyValue = 3
                dbe.MyStepValue = 1
                dbe.MyStartValue = -5
                dbe.MyEndValue = 5
                If dbe.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' Objects queued in Deletes are erased from the drawing only on OK; Cancel
                    ' just forgets the queue.
                    If Me.Deletes.Count > 0 Then
                        For Each deli As Long In Deletes
                            DrawBox.DeleteObject(deli)
                        Next
                        Deletes.Clear()
                    End If
                    If cutSet.Count > 0 Then
                        ' Each line from the second list gets a fresh xMillingSet before it is
                        ' merged into airSet. Without this, the loop below would meet a line whose
                        ' MillingSet is Nothing.
                        For Each it As xPolyline In cutSet
                            it.DrawMe(DrawBox)
                            it.MillingSet = New xMillingSet
                            airSet.Add(it)
                        Next
                    End If
                    If airSet.Count > 0 Then
                        For Each it As xPolyline In airSet
                            it.MillingSet.ZeroDownSpeed = dbe.MyValue
                            ' Zeroing all four lead lengths makes the tool plunge straight down at
                            ' the start point instead of easing in along the path.
                            it.MillingSet.Lead.MyType = LeadType.Length
                            it.MillingSet.Lead.LeadInLen = 0
                            it.MillingSet.Lead.LeadOutLen = 0
                            it.MillingSet.Lead.ArcStartLeadInLen = 0
                            it.MillingSet.Lead.ArcEndLeadOutLen = 0
                            it.DrawMillingToBox(DrawBox)
                        Next
                    End If
                    ' Only the second list's lines are added here; lines from the first list are
                    ' changed in place.
                    _MyPolylines.AddRange(cutSet)
                Else
                    Deletes.Clear()
                End If
            End If
        End If
    End Sub
    Private Sub DrawBox_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles DrawBox.PreviewKeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape reuses the mouse-up handler with Nothing for both arguments, so that handler
            ' must cope with a null sender and null event args.
            DrawBox_AfterMouseUp(Nothing, Nothing)
        End If
    End Sub

    Private Sub SetSpeedAndStepToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetSpeedAndStepToolStripMenuItem.Click
        Dim ast As New ArrayList
        Dim airSet As New ArrayList
        Dim cutSet As New ArrayList
        Dim noChange As New ArrayList
        Dim MPolys As ArrayList
        Dim MPoints As ArrayList
        MPolys = New ArrayList
        MPoints = New ArrayList
        ast = GetSelectObjects()
        CreateLayers(DrawBox)
        If ast.Count >= 2 Then
            ' The whole edit is recorded as one named modification between ModifyBegin and
            ' ModifyEnd.
            DrawBox.ModifyBegin("修改单线参数")
            cutSet = ast(0)
            If cutSet.Count > 0 Then
                Dim fpe As New PolyLineLenSpeedEdit
                ' The editor works on the first line of the first selection list. Its milling path
                ' is redrawn afterwards, whichever button closed the dialog.
                Dim mya As xPolyline = cutSet(0)
                fpe.NowPolyLine = mya
                If fpe.ShowDialog = Windows.Forms.DialogResult.OK Then
                Else
                End If
                If mya.MillingSet IsNot Nothing Then
                    mya.DrawMillingToBox(DrawBox)
                End If
            Else
                Deletes.Clear()
            End If
            DrawBox.ModifyEnd()
        End If
    End Sub
#End Region

End Class
