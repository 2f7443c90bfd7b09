' Builds a CNC G-code program from the drawing's selected (or all) point objects and polylines,
' then offers to save it as an .nc file. The click handler sorts each item into one of twenty
' buckets by the tool name T1 to T20 on its MillingSet. In tool-number order, it then writes a
' tool line and M03, followed by the G-code each item produces. Every point bucket is written
' before any polyline bucket. Before each bucket, a running tool position is passed to
' ResetAllPointSX or ResetAllSX, and afterwards it moves to that bucket's last item. The output
' starts with a plate-size line and ends with M02; it is stored in MillingGcodeList.Gcodes and,
' when MyMac.HaveDog returned True, written through WriteFile.
Imports MicroDraw.Cad
Imports SmartX3
Partial Public Class Main
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Handles the Save G-code menu click. Nothing is produced when the selection holds neither
    ''' points nor polylines. A tool name outside T1 to T20 matches no Case, so its item never
    ''' reaches the output.
    ''' </summary>
    Private Sub SaveGcodeToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveGcodeToolStripMenuItem1.Click

        ' mind and maxd stay at (0, 0) unless a plate exists to fill them, so the start corner and
        ' the default tool position then both fall on the origin.
        Dim mind As New xPoint(0, 0) '最下点
        Dim maxd As New xPoint(0, 0) '最上点
        ' toolpos is the running position handed to the reordering calls; it is moved to the end
        ' of each group after that group is written.
        Dim toolpos As New xPoint(0, 0)


        ' listfp collects every output line as a string, in the exact order the saved file will
        ' contain them.
        Dim listfp As New ArrayList

        ' listObjects receives element 1 and listpolys element 0 of the selection result; both
        ' start empty so the count checks below work when nothing is returned.
        Dim listObjects As New ArrayList
        Dim listpolys As New ArrayList

        ' Each tNlist holds point objects and each tNpolylist holds polylines for tool TN; N comes
        ' from an exact match on the MillingSet tool name.
        Dim t1list As New ArrayList, t1polylist As New ArrayList
        Dim t2list As New ArrayList, t2polylist As New ArrayList
        Dim t3list As New ArrayList, t3polylist As New ArrayList
        Dim t4list As New ArrayList, t4polylist As New ArrayList
        Dim t5list As New ArrayList, t5polylist As New ArrayList
        Dim t6list As New ArrayList, t6polylist As New ArrayList
        Dim t7list As New ArrayList, t7polylist As New ArrayList
        Dim t8list As New ArrayList, t8polylist As New ArrayList
        Dim t9list As New ArrayList, t9polylist As New ArrayList
        Dim t10list As New ArrayList, t10polylist As New ArrayList
        Dim t11list As New ArrayList, t11polylist As New ArrayList
        Dim t12list As New ArrayList, t12polylist As New ArrayList
        Dim t13list As New ArrayList, t13polylist As New ArrayList
        Dim t14list As New ArrayList, t14polylist As New ArrayList
        Dim t15list As New ArrayList, t15polylist As New ArrayList
        Dim t16list As New ArrayList, t16polylist As New ArrayList
        Dim t17list As New ArrayList, t17polylist As New ArrayList
        Dim t18list As New ArrayList, t18polylist As New ArrayList
        Dim t19list As New ArrayList, t19polylist As New ArrayList
        Dim t20list As New ArrayList, t20polylist As New ArrayList

        Dim p As xPoint

        Dim poly As xPolyline
        Dim pollist As ArrayList
        Dim MyMac As SmartX3

        ' toolpos2d is chosen once from the plate corners and passed unchanged to every GetGcode
        ' call, unlike toolpos which moves group by group.
        Dim toolpos2d As xPoint
        toolpos2d = New xPoint(0, 0)
        Dim tmppoly As xPolyline
        ' str remembers the last tool written, so the polyline phase can skip a tool change that
        ' the point phase already wrote for the same tool.
        Dim str As String

        MyMac = New SmartX3
        Dim istrial As Boolean
        ' istrial comes from MyMac.HaveDog and controls two things: whether ShowWarning runs here,
        ' and whether the save dialog is offered at the end. The G-code list is built either way.
        istrial = MyMac.HaveDog

        Dim ispassed As Boolean
        ispassed = False

        str = ""
        If (istrial = True) Then
        Else
            MyMac.ShowWarning()


        End If

        ' Element 0 of the returned list is taken as the polylines and element 1 as the point
        ' objects; when the list is empty both stay as the empty lists created above.
        pollist = GetSelectOrAllObjects()
        Dim iws As Double, ihs As Double
        If (pollist.Count > 0) Then
            listObjects = CType(pollist(1), ArrayList)
            listpolys = CType(pollist(0), ArrayList)
        End If
        If (listpolys.Count + listObjects.Count > 0) Then
            ' The corner used for toolpos2d follows MySet.StartPoint. With mind (0, 0) and maxd
            ' (1200, 600): LeftDown gives (1200, 600), LeftTop gives (1200, 0), RightDown gives
            ' (0, 600) and RightTop gives (0, 0). Any other value leaves it at the origin.
            If (Not _MyPlate Is Nothing) Then
                Call _MyPlate.GetMaxpAndMinp(mind, maxd)
                Select Case (MySet.StartPoint)
                    Case StartPointType.LeftDown
                        toolpos2d = New xPoint(maxd)
                    Case StartPointType.LeftTop
                        toolpos2d = New xPoint(maxd.X, mind.Y)
                    Case StartPointType.RightDown
                        toolpos2d = New xPoint(mind.X, maxd.Y)
                    Case StartPointType.RightTop
                        toolpos2d = New xPoint(mind)
                End Select


            End If
            ' The header line puts the height after L and the width after W, each with three
            ' decimals. For example, ihs 600.5 and iws 1200 give "L600.500 W1200.000". ToString
            ' follows the current culture, so the decimal separator depends on the machine's
            ' regional settings.
            Call GetPlateWidthAndHeight(iws, ihs)
            listfp.Add("L" + ihs.ToString("0.000") + " W" + iws.ToString("0.000"))

            ' The default tool position is always the (maxd.X, mind.Y) corner, whatever
            ' MySet.StartPoint says.
            toolpos = New xPoint(maxd.X, mind.Y)

        End If
        ' The bar runs from 0 to 40. Steps 1 to 20 cover the twenty point groups and steps 21 to
        ' 40 cover the twenty polyline groups.
        ProgressBar.Visible = True
        ProgressBar.Minimum = 0
        ProgressBar.Maximum = 40
        ProgressBar.Value = 0

        ' The bar was already made visible above, so this early exit has to hide it again.
        If (listpolys.Count + listObjects.Count < 1) Then
            MsgBox("没有设定相应的对像，不能生成G代码。请选打开一个DWG或DXF图形。")
            ProgressBar.Visible = False
            Exit Sub
        End If

        If (listObjects.Count > 0) Then


            ' p is typed xPoint, so every element of listObjects must be an xPoint. An item whose
            ' tool name is not T1 to T20 falls through the Select without being stored.
            For Each p In listObjects
                Select Case p.MillingSet.MyTool.MyToolName
                    Case "T1"
                        t1list.Add(p)
                    Case "T2"
                        t2list.Add(p)
                    Case "T3"
                        t3list.Add(p)
                    Case "T4"
                        t4list.Add(p)
                    Case "T5"
                        t5list.Add(p)
                    Case "T6"
                        t6list.Add(p)
                    Case "T7"
                        t7list.Add(p)
                    Case "T8"
                        t8list.Add(p)
                    Case "T9"
                        t9list.Add(p)
                    Case "T10"
                        t10list.Add(p)
                    Case "T11"
                        t11list.Add(p)
                    Case "T12"
                        t12list.Add(p)
                    Case "T13"
                        t13list.Add(p)
                    Case "T14"
                        t14list.Add(p)
                    Case "T15"
                        t15list.Add(p)
                    Case "T16"
                        t16list.Add(p)
                    Case "T17"
                        t17list.Add(p)
                    Case "T18"
                        t18list.Add(p)
                    Case "T19"
                        t19list.Add(p)
                    Case "T20"
                        t20list.Add(p)
                End Select
            Next

            ' Each point group follows the same steps: reorder from the current toolpos, write the
            ' tool line and M03, and add each point's G-code. toolpos then moves to the group's
            ' last point and str records the tool. In this phase the tool line is written whatever
            ' str already holds.
            If (t1list.Count > 0) Then
                Call ResetAllPointSX(toolpos, t1list)
                listfp.Add("T01")
                listfp.Add("M03")
                ' GetGcode receives toolpos2d, not toolpos, so every point's code is generated
                ' against the same fixed corner.
                For Each p In t1list
                    listfp.AddRange(p.GetGcode(toolpos2d))


                Next
                ' The last element is read after ResetAllPointSX has run on the list, so toolpos
                ' follows the list order as it stands after that call.
                p = CType(t1list(t1list.Count - 1), xPoint)
                ' toolpos gets its own xPoint built from p rather than the list element itself.
                toolpos = New xPoint(p)
                str = "T1"
            End If
            ' The bar advances even when the group was empty, so it stands at the tool's number
            ' after each point group regardless of which tools are used.
            ProgressBar.Value = 1
            If (t2list.Count > 0) Then
                Call ResetAllPointSX(toolpos, t2list)
                listfp.Add("T02")
                listfp.Add("M03")
                For Each p In t2list
                    listfp.AddRange(p.GetGcode(toolpos2d))
                Next
                p = CType(t2list(t2list.Count - 1), xPoint)
                toolpos = New xPoint(p)
                str = "T2"
            End If
            ProgressBar.Value = 2
            If (t3list.Count > 0) Then
                Call ResetAllPointSX(toolpos, t3list)
                listfp.Add("T03")
                listfp.Add("M03")
                For Each p In t3list
                    listfp.AddRange(p.GetGcode(toolpos2d))
                Next
                p = CType(t3list(t3list.Count - 1), xPoint)
                toolpos = New xPoint(p)
                str = "T3"
            End If
            ProgressBar.Value = 3
            If (t4list.Count > 0) Then
                Call ResetAllPointSX(toolpos, t4list)
                listfp.Add("T04")
                listfp.Add("M03")
                For Each p In t4list
                    listfp.AddRange(p.GetGcode(toolpos2d))
                Next
                p = CType(t4list(t4list.Count - 1), xPoint)
                toolpos = New xPoint(p)
                str = "T4"
            End If
            ProgressBar.Value = 4
            If (t5list.Count > 0) Then
                Call ResetAllPointSX(toolpos, t5list)
                listfp.Add("T05")
                listfp.Add("M03")
                For Each p In t5list
                    listfp.AddRange(p.GetGcode(toolpos2d))
                Next
                p = CType(t5list(t5list.Count - 1), xPoint)
                toolpos = New xPoint(p)
                str = "T5"
            End If
            ProgressBar.Value = 5
            If (t6list.Count > 0) Then
                Call ResetAllPointSX(toolpos, t6list)
                listfp.Add("T06")
                listfp.Add("M03")
                For Each p In t6list
                    listfp.AddRange(p.GetGcode(toolpos2d))
                Next
                p = CType(t6list(t6list.Count - 1), xPoint)
                toolpos = New xPoint(p)
                str = "T6"
            End If
            ProgressBar.Value = 6
            If (t7list.Count > 0) Then
                Call ResetAllPointSX(toolpos, t7list)
                listfp.Add("T07")
                listfp.Add("M03")
                For Each p In t7list
                    listfp.AddRange(p.GetGcode(toolpos2d))
                Next
                p = CType(t7list(t7list.Count - 1), xPoint)
                toolpos = New xPoint(p)
                str = "T7"
            End If
            ProgressBar.Value = 7
            If (t8list.Count > 0) Then
                Call ResetAllPointSX(toolpos, t8list)
                listfp.Add("T08")
                listfp.Add("M03")
                For Each p In t8list
                    listfp.AddRange(p.GetGcode(toolpos2d))
                Next
                p = CType(t8list(t8list.Count - 1), xPoint)
                toolpos = New xPoint(p)
                str = "T8"
            End If
            ProgressBar.Value = 8
            If (t9list.Count > 0) Then
                Call ResetAllPointSX(toolpos, t9list)
                listfp.Add("T09")
                listfp.Add("M03")
                For Each p In t9list
                    listfp.AddRange(p.GetGcode(toolpos2d))
                Next
                p = CType(t9list(t9list.Count - 1), xPoint)
                toolpos = New xPoint(p)
                str = "T9"
            End If
            ProgressBar.Value = 9
            ' From T10 upward the tool name already has two digits, so the written tool line is
            ' the same as the name.
            If (t10list.Count > 0) Then
                Call ResetAllPointSX(toolpos, t10list)
                listfp.Add("T10")
                listfp.Add("M03")
                For Each p In t10list
                    listfp.AddRange(p.GetGcode(toolpos2d))
                Next
                p = CType(t10list(t10list.Count - 1), xPoint)
                toolpos = New xPoint(p)
                str = "T10"
            End If
            ProgressBar.Value = 10
            If (t11list.Count > 0) Then
                Call ResetAllPointSX(toolpos, t11list)
                listfp.Add("T11")
                listfp.Add("M03")
                For Each p In t11list
                    listfp.AddRange(p.GetGcode(toolpos2d))
                Next
                p = CType(t11list(t11list.Count - 1), xPoint)
                toolpos = New xPoint(p)
                str = "T11"
            End If
            ProgressBar.Value = 11
            If (t12list.Count > 0) Then
                Call ResetAllPointSX(toolpos, t12list)
                listfp.Add("T12")
                listfp.Add("M03")
                For Each p In t12list
                    listfp.AddRange(p.GetGcode(toolpos2d))
                Next
                p = CType(t12list(t12list.Count - 1), xPoint)
                toolpos = New xPoint(p)
                str = "T12"
            End If
            ProgressBar.Value = 12
            If (t13list.Count > 0) Then
                Call ResetAllPointSX(toolpos, t13list)
                listfp.Add("T13")
                listfp.Add("M03")
                For Each p In t13list
                    listfp.AddRange(p.GetGcode(toolpos2d))
                Next
                p = CType(t13list(t13list.Count - 1), xPoint)
                toolpos = New xPoint(p)
                str = "T13"
            End If
            ProgressBar.Value = 13
            If (t14list.Count > 0) Then
                Call ResetAllPointSX(toolpos, t14list)
                listfp.Add("T14")
                listfp.Add("M03")
                For Each p In t14list
                    listfp.AddRange(p.GetGcode(toolpos2d))
                Next
                p = CType(t14list(t14list.Count - 1), xPoint)
                toolpos = New xPoint(p)
                str = "T14"
            End If
            ProgressBar.Value = 14
            If (t15list.Count > 0) Then
                Call ResetAllPointSX(toolpos, t15list)
                listfp.Add("T15")
                listfp.Add("M03")
                For Each p In t15list
                    listfp.AddRange(p.GetGcode(toolpos2d))
                Next
                p = CType(t15list(t15list.Count - 1), xPoint)
                toolpos = New xPoint(p)
                str = "T15"
            End If
            ProgressBar.Value = 15
            If (t16list.Count > 0) Then
                Call ResetAllPointSX(toolpos, t16list)
                listfp.Add("T16")
                listfp.Add("M03")
                For Each p In t16list
                    listfp.AddRange(p.GetGcode(toolpos2d))
                Next
                p = CType(t16list(t16list.Count - 1), xPoint)
                toolpos = New xPoint(p)
                str = "T16"
            End If
            ProgressBar.Value = 16
            If (t17list.Count > 0) Then
                Call ResetAllPointSX(toolpos, t17list)
                listfp.Add("T17")
                listfp.Add("M03")
                For Each p In t17list
                    listfp.AddRange(p.GetGcode(toolpos2d))
                Next
                p = CType(t17list(t17list.Count - 1), xPoint)
                toolpos = New xPoint(p)
                str = "T17"
            End If
            ProgressBar.Value = 17
            If (t18list.Count > 0) Then
                Call ResetAllPointSX(toolpos, t18list)
                listfp.Add("T18")
                listfp.Add("M03")
                For Each p In t18list
                    listfp.AddRange(p.GetGcode(toolpos2d))
                Next
                p = CType(t18list(t18list.Count - 1), xPoint)
                toolpos = New xPoint(p)
                str = "T18"
            End If
            ProgressBar.Value = 18
            If (t19list.Count > 0) Then
                Call ResetAllPointSX(toolpos, t19list)
                listfp.Add("T19")
                listfp.Add("M03")
                For Each p In t19list
                    listfp.AddRange(p.GetGcode(toolpos2d))
                Next
                p = CType(t19list(t19list.Count - 1), xPoint)
                toolpos = New xPoint(p)
                str = "T19"
            End If
            ProgressBar.Value = 19
            ' The end point stored after this last point group is not read later, because toolpos
            ' is reset before the polyline groups start.
            If (t20list.Count > 0) Then
                Call ResetAllPointSX(toolpos, t20list)
                listfp.Add("T20")
                listfp.Add("M03")
                For Each p In t20list
                    listfp.AddRange(p.GetGcode(toolpos2d))
                Next
                p = CType(t20list(t20list.Count - 1), xPoint)
                toolpos = New xPoint(p)
                str = "T20"
            End If

        End If

        ' The bar reaches 20 here even when there were no point objects at all.
        ProgressBar.Value = 20
        If (listpolys.Count > 0) Then

            ' Polylines of length 10 or less are dropped. Each one kept has DeleteShortLine called
            ' on the original polyline object before it is grouped and before any copy is made.
            For Each poly In listpolys
                If (poly.Length > 10) Then
                    poly.DeleteShortLine()
                    Select Case poly.MillingSet.MyTool.MyToolName
                        Case "T1"
                            t1polylist.Add(poly)
                        Case "T2"
                            t2polylist.Add(poly)
                        Case "T3"
                            t3polylist.Add(poly)
                        Case "T4"
                            t4polylist.Add(poly)
                        Case "T5"
                            t5polylist.Add(poly)
                        Case "T6"
                            t6polylist.Add(poly)
                        Case "T7"
                            t7polylist.Add(poly)
                        Case "T8"
                            t8polylist.Add(poly)
                        Case "T9"
                            t9polylist.Add(poly)
                        Case "T10"
                            t10polylist.Add(poly)
                        Case "T11"
                            t11polylist.Add(poly)
                        Case "T12"
                            t12polylist.Add(poly)
                        Case "T13"
                            t13polylist.Add(poly)
                        Case "T14"
                            t14polylist.Add(poly)
                        Case "T15"
                            t15polylist.Add(poly)
                        Case "T16"
                            t16polylist.Add(poly)
                        Case "T17"
                            t17polylist.Add(poly)
                        Case "T18"
                            t18polylist.Add(poly)
                        Case "T19"
                            t19polylist.Add(poly)
                        Case "T20"
                            t20polylist.Add(poly)
                    End Select


                End If

            Next

            ' The polyline phase starts again from the (maxd.X, mind.Y) corner, so where the point
            ' phase ended has no effect on how the polylines are ordered.
            toolpos = New xPoint(maxd.X, mind.Y)


            ' The tool line and M03 are written only when str names a different tool. For example,
            ' if the last point group used T1, the T1 polylines continue without a second T01/M03
            ' pair.
            If (t1polylist.Count > 0) Then
                Call ResetAllSX(toolpos, t1polylist)
                If str <> "T1" Then
                    listfp.Add("T01")
                    listfp.Add("M03")
                    str = "T1"
                End If

                ' Each polyline is emitted through tmppoly. When the tool's Offset_Dis is nonzero,
                ' tmppoly is the result of Offset; otherwise it is a new xPolyline built from the
                ' source. The grouped source polyline is not the object given the settings below.
                For Each poly In t1polylist
                    If (poly.MillingSet.MyTool.Offset_Dis <> 0) Then
                        tmppoly = poly.Offset(poly.MillingSet.MyTool.Offset_Dis)
                    Else
                        tmppoly = New xPolyline(poly)
                    End If
                    ' MillingSet, ZeroDownSpeed and ID are set on tmppoly before GetGcode, so the
                    ' generated code carries the source polyline's milling settings and
                    ' identifier.
                    tmppoly.MillingSet = poly.MillingSet

                    tmppoly.ZeroDownSpeed = poly.MillingSet.ZeroDownSpeed
                    tmppoly.ID = poly.ID
                    ' As with points, the fixed toolpos2d is passed here, not the moving toolpos.
                    listfp.AddRange(tmppoly.GetGcode(toolpos2d))

                Next

                ' toolpos takes the EndPoint of the last source polyline, not of its offset copy;
                ' the next group is reordered starting from that point.
                poly = CType(t1polylist(t1polylist.Count - 1), xPolyline)
                toolpos = poly.EndPoint
            End If
            ' Step 21 marks the T1 polyline group; each later group adds one, reaching 39 before
            ' T20.
            ProgressBar.Value = 21
            If (t2polylist.Count > 0) Then
                ' The T2 group is reordered from where the T1 polylines ended, or from the start
                ' corner when T1 had no polylines.
                Call ResetAllSX(toolpos, t2polylist)
                If str <> "T2" Then
                    listfp.Add("T02")
                    listfp.Add("M03")
                    str = "T2"
                End If
                For Each poly In t2polylist
                    If (poly.MillingSet.MyTool.Offset_Dis <> 0) Then
                        tmppoly = poly.Offset(poly.MillingSet.MyTool.Offset_Dis)
                    Else
                        tmppoly = New xPolyline(poly)
                    End If
                    tmppoly.MillingSet = poly.MillingSet

                    tmppoly.ZeroDownSpeed = poly.MillingSet.ZeroDownSpeed
                    tmppoly.ID = poly.ID
                    listfp.AddRange(tmppoly.GetGcode(toolpos2d))
                Next
                ' The group's last element is taken only after ResetAllSX has run on this list.
                poly = CType(t2polylist(t2polylist.Count - 1), xPolyline)
                toolpos = poly.EndPoint
            End If
            ProgressBar.Value = 22
            If (t3polylist.Count > 0) Then
                Call ResetAllSX(toolpos, t3polylist)
                If str <> "T3" Then
                    listfp.Add("T03")
                    listfp.Add("M03")
                    str = "T3"
                End If
                For Each poly In t3polylist
                    If (poly.MillingSet.MyTool.Offset_Dis <> 0) Then
                        tmppoly = poly.Offset(poly.MillingSet.MyTool.Offset_Dis)
                    Else
                        tmppoly = New xPolyline(poly)
                    End If
                    tmppoly.MillingSet = poly.MillingSet

                    tmppoly.ZeroDownSpeed = poly.MillingSet.ZeroDownSpeed
                    tmppoly.ID = poly.ID
                    listfp.AddRange(tmppoly.GetGcode(toolpos2d))
                Next
                poly = CType(t3polylist(t3polylist.Count - 1), xPolyline)
                toolpos = poly.EndPoint
            End If
            ProgressBar.Value = 23
            If (t4polylist.Count > 0) Then
                Call ResetAllSX(toolpos, t4polylist)
                If str <> "T4" Then
                    listfp.Add("T04")
                    listfp.Add("M03")
                    str = "T4"
                End If
                For Each poly In t4polylist
                    If (poly.MillingSet.MyTool.Offset_Dis <> 0) Then
                        tmppoly = poly.Offset(poly.MillingSet.MyTool.Offset_Dis)
                    Else
                        tmppoly = New xPolyline(poly)
                    End If
                    tmppoly.MillingSet = poly.MillingSet

                    tmppoly.ZeroDownSpeed = poly.MillingSet.ZeroDownSpeed
                    tmppoly.ID = poly.ID
                    listfp.AddRange(tmppoly.GetGcode(toolpos2d))
                Next
                poly = CType(t4polylist(t4polylist.Count - 1), xPolyline)
                toolpos = poly.EndPoint
            End If
            ProgressBar.Value = 24
            If (t5polylist.Count > 0) Then
                Call ResetAllSX(toolpos, t5polylist)
                If str <> "T5" Then
                    listfp.Add("T05")
                    listfp.Add("M03")
                    str = "T5"
                End If
                For Each poly In t5polylist
                    If (poly.MillingSet.MyTool.Offset_Dis <> 0) Then
                        tmppoly = poly.Offset(poly.MillingSet.MyTool.Offset_Dis)
                    Else
                        tmppoly = New xPolyline(poly)
                    End If
                    tmppoly.MillingSet = poly.MillingSet

                    tmppoly.ZeroDownSpeed = poly.MillingSet.ZeroDownSpeed
                    tmppoly.ID = poly.ID
                    listfp.AddRange(tmppoly.GetGcode(toolpos2d))
                Next
                poly = CType(t5polylist(t5polylist.Count - 1), xPolyline)
                toolpos = poly.EndPoint
            End If
            ProgressBar.Value = 25
            If (t6polylist.Count > 0) Then
                Call ResetAllSX(toolpos, t6polylist)
                If str <> "T6" Then
                    listfp.Add("T06")
                    listfp.Add("M03")
                    str = "T6"
                End If
                For Each poly In t6polylist
                    If (poly.MillingSet.MyTool.Offset_Dis <> 0) Then
                        tmppoly = poly.Offset(poly.MillingSet.MyTool.Offset_Dis)
                    Else
                        tmppoly = New xPolyline(poly)
                    End If
                    tmppoly.MillingSet = poly.MillingSet

                    tmppoly.ZeroDownSpeed = poly.MillingSet.ZeroDownSpeed
                    tmppoly.ID = poly.ID
                    listfp.AddRange(tmppoly.GetGcode(toolpos2d))
                Next
                poly = CType(t6polylist(t6polylist.Count - 1), xPolyline)
                toolpos = poly.EndPoint
            End If
            ProgressBar.Value = 26
            If (t7polylist.Count > 0) Then
                Call ResetAllSX(toolpos, t7polylist)
                If str <> "T7" Then
                    listfp.Add("T07")
                    listfp.Add("M03")
                    str = "T7"
                End If
                For Each poly In t7polylist
                    If (poly.MillingSet.MyTool.Offset_Dis <> 0) Then
                        tmppoly = poly.Offset(poly.MillingSet.MyTool.Offset_Dis)
                    Else
                        tmppoly = New xPolyline(poly)
                    End If
                    tmppoly.MillingSet = poly.MillingSet

                    tmppoly.ZeroDownSpeed = poly.MillingSet.ZeroDownSpeed
                    tmppoly.ID = poly.ID
                    listfp.AddRange(tmppoly.GetGcode(toolpos2d))
                Next
                poly = CType(t7polylist(t7polylist.Count - 1), xPolyline)
                toolpos = poly.EndPoint
            End If
            ProgressBar.Value = 27
            If (t8polylist.Count > 0) Then
                Call ResetAllSX(toolpos, t8polylist)
                If str <> "T8" Then
                    listfp.Add("T08")
                    listfp.Add("M03")
                    str = "T8"
                End If
                For Each poly In t8polylist
                    If (poly.MillingSet.MyTool.Offset_Dis <> 0) Then
                        tmppoly = poly.Offset(poly.MillingSet.MyTool.Offset_Dis)
                    Else
                        tmppoly = New xPolyline(poly)
                    End If
                    tmppoly.MillingSet = poly.MillingSet

                    tmppoly.ZeroDownSpeed = poly.MillingSet.ZeroDownSpeed
                    tmppoly.ID = poly.ID
                    listfp.AddRange(tmppoly.GetGcode(toolpos2d))
                Next
                poly = CType(t8polylist(t8polylist.Count - 1), xPolyline)
                toolpos = poly.EndPoint
            End If
            ProgressBar.Value = 28
            If (t9polylist.Count > 0) Then
                Call ResetAllSX(toolpos, t9polylist)
                If str <> "T9" Then
                    listfp.Add("T09")
                    listfp.Add("M03")
                    str = "T9"
                End If
                For Each poly In t9polylist
                    If (poly.MillingSet.MyTool.Offset_Dis <> 0) Then
                        tmppoly = poly.Offset(poly.MillingSet.MyTool.Offset_Dis)
                    Else
                        tmppoly = New xPolyline(poly)
                    End If
                    tmppoly.MillingSet = poly.MillingSet

                    tmppoly.ZeroDownSpeed = poly.MillingSet.ZeroDownSpeed
                    tmppoly.ID = poly.ID
                    listfp.AddRange(tmppoly.GetGcode(toolpos2d))

                Next
                poly = CType(t9polylist(t9polylist.Count - 1), xPolyline)
                toolpos = poly.EndPoint
            End If
            ProgressBar.Value = 29
            If (t10polylist.Count > 0) Then
                Call ResetAllSX(toolpos, t10polylist)
                If str <> "T10" Then
                    ' As with the point groups, T10 and above write the tool name unchanged as the
                    ' tool line.
                    listfp.Add("T10")
                    listfp.Add("M03")
                    str = "T10"
                End If
                For Each poly In t10polylist
                    If (poly.MillingSet.MyTool.Offset_Dis <> 0) Then
                        tmppoly = poly.Offset(poly.MillingSet.MyTool.Offset_Dis)
                    Else
                        tmppoly = New xPolyline(poly)
                    End If
                    tmppoly.MillingSet = poly.MillingSet

                    tmppoly.ZeroDownSpeed = poly.MillingSet.ZeroDownSpeed
                    tmppoly.ID = poly.ID
                    listfp.AddRange(tmppoly.GetGcode(toolpos2d))

                Next

                poly = CType(t10polylist(t10polylist.Count - 1), xPolyline)
                toolpos = poly.EndPoint
            End If
            ProgressBar.Value = 30
            If (t11polylist.Count > 0) Then
                Call ResetAllSX(toolpos, t11polylist)
                If str <> "T11" Then
                    listfp.Add("T11")
                    listfp.Add("M03")
                    str = "T11"
                End If
                For Each poly In t11polylist
                    If (poly.MillingSet.MyTool.Offset_Dis <> 0) Then
                        tmppoly = poly.Offset(poly.MillingSet.MyTool.Offset_Dis)
                    Else
                        tmppoly = New xPolyline(poly)
                    End If
                    tmppoly.MillingSet = poly.MillingSet

                    tmppoly.ZeroDownSpeed = poly.MillingSet.ZeroDownSpeed
                    tmppoly.ID = poly.ID
                    listfp.AddRange(tmppoly.GetGcode(toolpos2d))

                Next
                poly = CType(t11polylist(t11polylist.Count - 1), xPolyline)
                toolpos = poly.EndPoint
            End If
            ProgressBar.Value = 31
            If (t12polylist.Count > 0) Then
                Call ResetAllSX(toolpos, t12polylist)
                If str <> "T12" Then
                    listfp.Add("T12")
                    listfp.Add("M03")
                    str = "T12"
                End If
                For Each poly In t12polylist
                    If (poly.MillingSet.MyTool.Offset_Dis <> 0) Then
                        tmppoly = poly.Offset(poly.MillingSet.MyTool.Offset_Dis)
                    Else
                        tmppoly = New xPolyline(poly)
                    End If
                    tmppoly.MillingSet = poly.MillingSet

                    tmppoly.ZeroDownSpeed = poly.MillingSet.ZeroDownSpeed
                    tmppoly.ID = poly.ID
                    listfp.AddRange(tmppoly.GetGcode(toolpos2d))

                Next
                poly = CType(t12polylist(t12polylist.Count - 1), xPolyline)
                toolpos = poly.EndPoint
            End If
            ProgressBar.Value = 32
            If (t13polylist.Count > 0) Then
                Call ResetAllSX(toolpos, t13polylist)
                If str <> "T13" Then
                    listfp.Add("T13")
                    listfp.Add("M03")
                    str = "T13"
                End If
                For Each poly In t13polylist
                    If (poly.MillingSet.MyTool.Offset_Dis <> 0) Then
                        tmppoly = poly.Offset(poly.MillingSet.MyTool.Offset_Dis)
                    Else
                        tmppoly = New xPolyline(poly)
                    End If
                    tmppoly.MillingSet = poly.MillingSet

                    tmppoly.ZeroDownSpeed = poly.MillingSet.ZeroDownSpeed
                    tmppoly.ID = poly.ID
                    listfp.AddRange(tmppoly.GetGcode(toolpos2d))

                Next
                poly = CType(t13polylist(t13polylist.Count - 1), xPolyline)
                toolpos = poly.EndPoint
            End If
            ProgressBar.Value = 33
            If (t14polylist.Count > 0) Then
                Call ResetAllSX(toolpos, t14polylist)
                If str <> "T14" Then
                    listfp.Add("T14")
                    listfp.Add("M03")
                    str = "T14"
                End If
                For Each poly In t14polylist
                    If (poly.MillingSet.MyTool.Offset_Dis <> 0) Then
                        tmppoly = poly.Offset(poly.MillingSet.MyTool.Offset_Dis)
                    Else
                        tmppoly = New xPolyline(poly)
                    End If
                    tmppoly.MillingSet = poly.MillingSet

                    tmppoly.ZeroDownSpeed = poly.MillingSet.ZeroDownSpeed
                    tmppoly.ID = poly.ID
                    listfp.AddRange(tmppoly.GetGcode(toolpos2d))

                Next
                poly = CType(t14polylist(t14polylist.Count - 1), xPolyline)
                toolpos = poly.EndPoint
            End If
            ProgressBar.Value = 34
            If (t15polylist.Count > 0) Then
                Call ResetAllSX(toolpos, t15polylist)
                If str <> "T15" Then
                    listfp.Add("T15")
                    listfp.Add("M03")
                    str = "T15"
                End If
                For Each poly In t15polylist
                    If (poly.MillingSet.MyTool.Offset_Dis <> 0) Then
                        tmppoly = poly.Offset(poly.MillingSet.MyTool.Offset_Dis)
                    Else
                        tmppoly = New xPolyline(poly)
                    End If
                    tmppoly.MillingSet = poly.MillingSet

                    tmppoly.ZeroDownSpeed = poly.MillingSet.ZeroDownSpeed
                    tmppoly.ID = poly.ID
                    listfp.AddRange(tmppoly.GetGcode(toolpos2d))

                Next
                poly = CType(t15polylist(t15polylist.Count - 1), xPolyline)
                toolpos = poly.EndPoint
            End If
            ProgressBar.Value = 35
            If (t16polylist.Count > 0) Then
                Call ResetAllSX(toolpos, t16polylist)
                If str <> "T16" Then
                    listfp.Add("T16")
                    listfp.Add("M03")
                    str = "T16"
                End If
                For Each poly In t16polylist
                    If (poly.MillingSet.MyTool.Offset_Dis <> 0) Then
                        tmppoly = poly.Offset(poly.MillingSet.MyTool.Offset_Dis)
                    Else
                        tmppoly = New xPolyline(poly)
                    End If
                    tmppoly.MillingSet = poly.MillingSet

                    tmppoly.ZeroDownSpeed = poly.MillingSet.ZeroDownSpeed
                    tmppoly.ID = poly.ID
                    listfp.AddRange(tmppoly.GetGcode(toolpos2d))

                Next
                poly = CType(t16polylist(t16polylist.Count - 1), xPolyline)
                toolpos = poly.EndPoint
            End If
            ProgressBar.Value = 36
            If (t17polylist.Count > 0) Then

                Call ResetAllSX(toolpos, t17polylist)
                If str <> "T17" Then
                    listfp.Add("T17")
                    listfp.Add("M03")
                    str = "T17"
                End If
                For Each poly In t17polylist
                    If (poly.MillingSet.MyTool.Offset_Dis <> 0) Then
                        tmppoly = poly.Offset(poly.MillingSet.MyTool.Offset_Dis)
                    Else
                        tmppoly = New xPolyline(poly)
                    End If
                    tmppoly.MillingSet = poly.MillingSet

                    tmppoly.ZeroDownSpeed = poly.MillingSet.ZeroDownSpeed
                    tmppoly.ID = poly.ID
                    listfp.AddRange(tmppoly.GetGcode(toolpos2d))

                Next
                poly = CType(t17polylist(t17polylist.Count - 1), xPolyline)
                toolpos = poly.EndPoint
            End If
            ProgressBar.Value = 37
            If (t18polylist.Count > 0) Then
                Call ResetAllSX(toolpos, t18polylist)
                If str <> "T18" Then
                    listfp.Add("T18")
                    listfp.Add("M03")
                    str = "T18"
                End If
                For Each poly In t18polylist
                    If (poly.MillingSet.MyTool.Offset_Dis <> 0) Then
                        tmppoly = poly.Offset(poly.MillingSet.MyTool.Offset_Dis)
                    Else
                        tmppoly = New xPolyline(poly)
                    End If
                    tmppoly.MillingSet = poly.MillingSet

                    tmppoly.ZeroDownSpeed = poly.MillingSet.ZeroDownSpeed
                    tmppoly.ID = poly.ID

                    listfp.AddRange(tmppoly.GetGcode(toolpos2d))

                Next

                poly = CType(t18polylist(t18polylist.Count - 1), xPolyline)
                toolpos = poly.EndPoint
            End If
            ProgressBar.Value = 38
            If (t19polylist.Count > 0) Then
                Call ResetAllSX(toolpos, t19polylist)
                If str <> "T19" Then
                    listfp.Add("T19")
                    listfp.Add("M03")
                    str = "T19"
                End If
                For Each poly In t19polylist
                    If (poly.MillingSet.MyTool.Offset_Dis <> 0) Then
                        tmppoly = poly.Offset(poly.MillingSet.MyTool.Offset_Dis)
                    Else
                        tmppoly = New xPolyline(poly)
                    End If
                    tmppoly.MillingSet = poly.MillingSet

                    tmppoly.ZeroDownSpeed = poly.MillingSet.ZeroDownSpeed
                    tmppoly.ID = poly.ID
                    listfp.AddRange(tmppoly.GetGcode(toolpos2d))

                Next
                poly = CType(t19polylist(t19polylist.Count - 1), xPolyline)
                toolpos = poly.EndPoint
            End If
            ProgressBar.Value = 39
            ' The last group does not move toolpos, because no reordering follows it.
            If (t20polylist.Count > 0) Then
                Call ResetAllSX(toolpos, t20polylist)
                If str <> "T20" Then
                    listfp.Add("T20")
                    listfp.Add("M03")
                    str = "T20"
                End If
                For Each poly In t20polylist
                    If (poly.MillingSet.MyTool.Offset_Dis <> 0) Then
                        tmppoly = poly.Offset(poly.MillingSet.MyTool.Offset_Dis)
                    Else
                        tmppoly = New xPolyline(poly)
                    End If
                    tmppoly.MillingSet = poly.MillingSet

                    tmppoly.ZeroDownSpeed = poly.MillingSet.ZeroDownSpeed
                    tmppoly.ID = poly.ID
                    listfp.AddRange(tmppoly.GetGcode(toolpos2d))

                Next

            End If
            ' The bar is set to 40 again below, so it ends full even when there were no polylines.
            ProgressBar.Value = 40
        End If

        ' M02 is added after all tool groups, as the final line of the program.
        listfp.Add("M02")
        ' The finished list is handed to MillingGcodeList.Gcodes whether or not a file is saved
        ' afterwards.
        MillingGcodeList.Gcodes() = listfp
        ProgressBar.Value = 40

        ' M02 was just added, so the count check always passes. The dialog appears only when
        ' istrial is True, and nothing is written if the user cancels it.
        If (listfp.Count > 0) Then
            If (istrial = True) Then
                Dim sfd As New System.Windows.Forms.SaveFileDialog
                ' The filter lists .nc files first and offers All files as the second choice.
                sfd.Filter = "Gcode files(*.nc)|*.nc|All files(*.*)|*.*"
                sfd.CheckPathExists = True
                sfd.ShowHelp = False
                sfd.SupportMultiDottedExtensions = False
                sfd.AddExtension = True
                If sfd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    ' WriteFile receives the same listfp that was assigned to
                    ' MillingGcodeList.Gcodes, together with the path the user chose.
                    WriteFile(listfp, sfd.FileName)

                End If

            End If
        End If
        ' The bar is hidden on every exit after the empty check, whether or not a file was saved.
        ProgressBar.Visible = False
    End Sub

End Class
