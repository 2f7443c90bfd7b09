''' <summary>
''' List box of G-code program lines that replays the toolpath on a MicroDraw drawing control as the
''' selection moves. Assigning Gcodes fills the list and runs GcodeToPoints, which parses each line
''' into its G number and a polyline, stored in _Points at the same index as the line. Selecting a
''' line draws the shapes of every line up to it, or deletes those past it, keeping one drawing id
''' per shown line in _Objects. It also moves a tool symbol, inserted from the "CutSimulateTools"
''' block, to the end of the last drawn segment. DrawBox must be set for any drawing to happen.
''' </summary>
Public Class GcodeList
    Inherits System.Windows.Forms.ListBox
    Private _MyType As GcodeType = GcodeType.Hacksaw '標示是切割工具還是成型工具
    Private _Gcodes As New ArrayList
    ''' <summary>
    ''' Drawing ids of the shapes shown so far, one per list line in order, with 0 for a line that
    ''' drew nothing; its count is how many lines are currently shown.
    ''' </summary>
    Private _Objects As New ArrayList
    ''' <summary>
    ''' Each entry is either Nothing or a two-item list: the G number, then the polyline for that
    ''' line.
    ''' </summary>
    Private _Points As New ArrayList '對應每個逗號串的座表標示
    Public DrawBox As AxMICRODRAWOCXLib.AxMicroDrawOcx = Nothing
    ''' <summary>
    ''' Id of the current tool insert; it is deleted and recreated at the end of each newly drawn
    ''' segment.
    ''' </summary>
    Private HacksawTool As Long
    Public Sub New()
        MyBase.New()
        _Gcodes = New ArrayList
        _Objects = New ArrayList
        _Points = New ArrayList
    End Sub
    Public Sub ClearAllObjects()
        _Objects = New ArrayList
        _Points = New ArrayList
        Gcodes = _Gcodes
    End Sub
    Public Property Gcodes() As ArrayList
        Get
            Return _Gcodes
        End Get
        Set(ByVal value As ArrayList)
            _Gcodes = value
            MyBase.Items.Clear()
            Dim S As String
            For Each S In _Gcodes
                MyBase.Items.Add(S)
            Next
            GcodeToPoints()
            Try
                MyBase.SelectedIndex = 0
            Catch ex As Exception
            End Try
        End Set
    End Property
    Public Property MyType() As GcodeType
        Get
            Return _MyType
        End Get
        Set(ByVal value As GcodeType)
            _MyType = value
        End Set
    End Property
    Private Sub GcodeToPoints()
        Dim Pp As New xPoint(0, 0) '前次座標
        Dim Cp As xPoint '中心座標
        Dim Active_Gn As Integer = -1
        Dim Sl As New ArrayList '程式分割的資料刀數資料區
        _Points = New ArrayList
        Call RemoveAllObjs()
        _Objects = New ArrayList
        If _Gcodes.Count > 0 Then
            '存入程式資料分割
            '有多少程式資料行數
            For Each Gl As String In _Gcodes
                ' SplitCode uppercases again, so this UCase only matters for the Trim order.
                Dim Cmds As ArrayList = SplitCode(UCase(Trim(Gl)))
                '每行程式資料找出G定座標
                '前點位置到現在位置
                Dim NGx As Double = Pp.x
                Dim NGy As Double = Pp.y
                Dim Rp, Up As Double
                Rp = 0 : Up = 0
                Dim Fv As Double
                ' The G number is reset on every line, so a line with no G word gets no shape.
                ' An M word (spindle, coolant, end) draws nothing and leaves the G number as it is.
                Active_Gn = -1
                For Each C As String In Cmds
                    ' SplitCode never returns an empty token, so Chars(0) exists; tokens led by N,
                    ' A, C, F, L, W or T match no case and are ignored.
                    Select Case UCase(C.Chars(0))
                        Case "G"c
                            ' Val reads leading digits and stops at the first other character:
                            ' "G01 " gives 1, and a bare "G" gives 0, a rapid move.
                            Active_Gn = Val(C.Substring(1))
                        Case "M"c
                        Case "X"c
                            NGx = Val(C.Substring(1))
                        Case "Y"c
                            NGy = Val(C.Substring(1))
                        Case "I"c
                            Rp = Val(C.Substring(1))
                        Case "J"c
                            Up = Val(C.Substring(1))
                        Case "Z"c
                            Fv = Val(C.Substring(1))
                    End Select
                Next
                ' A fresh list per line keeps each _Points entry separate.
                Sl = New ArrayList
                Sl.Add(Active_Gn)
                'show object 
                Select Case Active_Gn
                    ' G0 and G1 build the same straight segment; they differ only by the layer
                    ' chosen when drawn, DASHED for 0 and PATH otherwise.
                    Case 0
                        Dim Cline As New xLine(New xPoint(Pp), New xPoint(NGx, NGy))
                        Dim tmpPl As xPolyline = Cline.ToPolyline
                        Sl.Add(tmpPl)
                        _Points.Add(Sl)
                        ' Only lines that yield a shape move the current position; X and Y on
                        ' other lines are read but dropped.
                        Pp = New xPoint(NGx, NGy)
                    Case 1
                        Dim Cline As New xLine(New xPoint(Pp), New xPoint(NGx, NGy))
                        Dim tmpPl As xPolyline = Cline.ToPolyline
                        Sl.Add(tmpPl)
                        _Points.Add(Sl)
                        Pp = New xPoint(NGx, NGy)
                    Case 2
                        'findArc 
                        'create polyline
                        Cp = New xPoint(Pp.x + Rp, Pp.y + Up)
                        Dim MidP As New xPoint(NGx, NGy)
                        ' From start (10,0) with I-10 J0, the center is (0,0) and the radius is
                        ' 10, the distance from center to start. G2 passes the end angle before
                        ' the start angle, the reverse of G3, then calls SetFX on the result.
                        Dim Carc As New xArc(Cp.x, Cp.y, Cp.Distance(Pp), Cp.GetAngle(MidP), Cp.GetAngle(Pp))
                        Dim tmpPl As xPolyline = Carc.ToPolyline
                        tmpPl.SetFX()
                        Sl.Add(tmpPl)
                        _Points.Add(Sl)
                        Pp = New xPoint(NGx, NGy)
                    Case 3
                        'findArc 
                        'create polyline
                        Cp = New xPoint(Pp.x + Rp, Pp.y + Up)
                        Dim MidP As New xPoint(NGx, NGy)
                        Dim Carc As New xArc(Cp.x, Cp.y, Cp.Distance(Pp), Cp.GetAngle(Pp), Cp.GetAngle(MidP))
                        Dim tmpPl As xPolyline = Carc.ToPolyline
                        Sl.Add(tmpPl)
                        _Points.Add(Sl)
                        Pp = New xPoint(NGx, NGy)
                    Case Else
                        ' The Nothing entry keeps _Points aligned with the list line indexes.
                        _Points.Add(Nothing)
                End Select
            Next
        End If

    End Sub

    ''' <summary>
    ''' Starts a new token at each listed letter and appends every other character, spaces included.
    ''' "G01 X10.5Y-3" gives "G01 ", "X10.5" and "Y-3", while an unlisted letter stays inside a
    ''' token: "X5R2" is one token, which Val reads as 5.
    ''' </summary>
    Private Function SplitCode(ByVal Str As String) As ArrayList
        Dim tmp As String = ""
        SplitCode = New ArrayList
        For Each c As Char In UCase(Str).ToCharArray
            Select Case c
                Case "N"c
                    If tmp.Length > 0 Then SplitCode.Add(tmp)
                    tmp = c
                Case "G"c
                    If tmp.Length > 0 Then SplitCode.Add(tmp)
                    tmp = c
                Case "M"c
                    If tmp.Length > 0 Then SplitCode.Add(tmp)
                    tmp = c
                Case "X"c
                    If tmp.Length > 0 Then SplitCode.Add(tmp)
                    tmp = c
                Case "Y"c
                    If tmp.Length > 0 Then SplitCode.Add(tmp)
                    tmp = c
                Case "I"c
                    If tmp.Length > 0 Then SplitCode.Add(tmp)
                    tmp = c
                Case "J"c
                    If tmp.Length > 0 Then SplitCode.Add(tmp)
                    tmp = c
                Case "A"c
                    If tmp.Length > 0 Then SplitCode.Add(tmp)
                    tmp = c
                Case "Z"c
                    If tmp.Length > 0 Then SplitCode.Add(tmp)
                    tmp = c
                Case "C"c
                    If tmp.Length > 0 Then SplitCode.Add(tmp)
                    tmp = c
                Case "F"c
                    If tmp.Length > 0 Then SplitCode.Add(tmp)
                    tmp = c
                Case "L"c
                    If tmp.Length > 0 Then SplitCode.Add(tmp)
                    tmp = c
                Case "W"c
                    If tmp.Length > 0 Then SplitCode.Add(tmp)
                    tmp = c
                Case "T"c
                    If tmp.Length > 0 Then SplitCode.Add(tmp)
                    tmp = c
                Case Else
                    tmp &= c
            End Select
        Next
        If tmp.Length > 0 Then SplitCode.Add(tmp)
        Return SplitCode
    End Function
    ''' <summary>
    ''' Gathers the ids of all entities by walking the control's list Count times, then deletes only
    ''' tracked ids still present, so an id already gone from the drawing is never passed to
    ''' DeleteObject.
    ''' </summary>
    Private Sub RemoveAllObjs()
        Dim ObJList As New ArrayList
        Dim i As Integer
        If Not DrawBox Is Nothing Then
            Dim doc_loop_count As Integer = DrawBox.GetListCount(MICRODRAWOCXLib.ENTITY_OPTION.ENTLIST_ALL)
            If doc_loop_count > 0 Then
                Dim Obj_id As Long
                For i = 0 To doc_loop_count - 1
                    If i = 0 Then
                        Obj_id = DrawBox.GetFirstObject(MICRODRAWOCXLib.ENTITY_OPTION.ENTLIST_ALL)
                        ObJList.Add(Obj_id)
                    Else
                        Obj_id = DrawBox.GetNextObject(Obj_id)
                        ObJList.Add(Obj_id)
                    End If
                Next
            End If
            Try
                For Each Obj As Long In _Objects
                    If Not Obj = 0 Then
                        Try
                            If ObJList.Contains(Obj) Then DrawBox.DeleteObject(Obj)
                        Catch ex As Exception

                        End Try
                    End If
                Next
            Catch ex2 As Exception

            End Try
        End If
    End Sub

    Private Sub GcodeList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SelectedIndexChanged
        Try
            Dim SI As Integer = MyBase.SelectedIndex()
            If DrawBox IsNot Nothing Then
                DrawBox.SetActive()
                CreateLayers(DrawBox)
                CreateHacksawDrawing() 'create tools 
                'find gcode index current 
                If SI < _Points.Count Then
                    If _Objects.Count - 1 > SI Then
                        System.Windows.Forms.Application.DoEvents()
                        ' Walking down from the end lets RemoveAt work without shifting entries
                        ' not yet visited.
                        For i As Integer = _Objects.Count - 1 To SI + 1 Step -1
                            Dim Obj As Long = _Objects.Item(i)
                            If Not Obj = 0 Then
                                Try
                                    DrawBox.DeleteObject(Obj)
                                Catch ex As Exception

                                End Try
                            End If
                            _Objects.RemoveAt(i)
                        Next
                        Try
                            DrawBox.RedrawObject(HacksawTool)
                        Catch ex As Exception

                        End Try
                    ElseIf _Objects.Count - 1 < SI Then
                        For i As Integer = _Objects.Count To SI
                            Dim Cs As ArrayList = _Points.Item(i)
                            If Not Cs Is Nothing Then
                                System.Windows.Forms.Application.DoEvents()
                                Try
                                    'move to new place 
                                    DrawBox.RedrawObject(HacksawTool)
                                    DrawBox.DeleteObject(HacksawTool)
                                Catch ex As Exception

                                End Try

                                Dim ACode As String = Cs.Item(0)
                                Dim VPl As xPolyline = Cs.Item(1)
                                If ACode = 0 Then
                                    VPl.Layer = "DASHED"
                                Else
                                    VPl.Layer = "PATH"
                                End If
                                VPl.DrawMe(DrawBox)
                                ' The id is kept so that stepping back can delete this shape
                                ' later.
                                _Objects.Add(VPl.ID)
                                ' Cs is reused for the list GetSl returns for the end point; its
                                ' second item is a point, and the angle from the end point toward
                                ' it rotates the new tool insert.
                                Cs = VPl.GetSl(VPl.EndPoint)
                                Dim Sp As xPoint = Cs.Item(1)
                                Dim Ang As Double = VPl.EndPoint.GetAngle(Sp)
                                HacksawTool = DrawBox.CreateInsert("CutSimulateTools", VPl.EndPoint.x, VPl.EndPoint.y, Ang, 0.5, 0.5)
                            Else
                                ' A 0 entry keeps _Objects aligned with the lines even when a line
                                ' drew nothing.
                                _Objects.Add(0)
                            End If
                        Next
                    End If
                End If
            End If
            DrawBox.SetActive()
            DrawBox.Update()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Defines the "CutSimulateTools" block in the drawing from shapes centered on the origin, so
    ''' the angle given when inserting turns the whole symbol around its insert point. On Error
    ''' Resume Next lets the remaining steps run if one fails.
    ''' </summary>
    Public Sub CreateHacksawDrawing()
        Dim Pl As xPolyline
        Dim SP As xPoint = New xPoint(0, 0)
        Dim Ph As New ArrayList
        On Error Resume Next
        ' The selection handler calls this on every change, so the block is only defined the first
        ' time.
        If FindBlockByName("CutSimulateTools") Then Exit Sub
        Dim Cp As New xPart
        Cp.Name = "CutSimulateTools"
        Ph = New ArrayList
        ' The outline runs around a six-sided body 100 wide and 40 tall, back to (-50,0), and then
        ' across to (50,0).
        SP = New xPoint(-50, 0)
        Ph.Add(SP)
        SP = New xPoint(-40, -20)
        Ph.Add(SP)
        SP = New xPoint(40, -20)
        Ph.Add(SP)
        SP = New xPoint(50, 0)
        Ph.Add(SP)
        SP = New xPoint(40, 20)
        Ph.Add(SP)
        SP = New xPoint(-40, 20)
        Ph.Add(SP)
        SP = New xPoint(-50, 0)
        Ph.Add(SP)
        SP = New xPoint(50, 0)
        Ph.Add(SP)

        Pl = New xPolyline
        Pl.Points = Ph
        Pl.Bulges.Add(0)
        Pl.Bulges.Add(0)
        Pl.Bulges.Add(0)
        Pl.Bulges.Add(0)
        Pl.Bulges.Add(0)
        Pl.Layer = "PATH"
        Cp.Shapes.Add(Pl)

        Pl = New xPolyline
        Pl.Points.Add(New xPoint(0, -20))
        Pl.Points.Add(New xPoint(0, 20))
        Pl.Bulges.Add(0)
        Pl.Layer = "PATH"
        Cp.Shapes.Add(Pl)

        Dim ML As New xCircle(0, 0, 20)
        ML.Layer = "PATH"
        '建立資訊於物件庫
        Cp.CreateToBoxWithOutName(DrawBox)
    End Sub
    ''' <summary>
    ''' Compares each block's name in turn, using GetFirstObject for the first and GetNextObject for
    ''' the remaining L-1, and stops at the first match; with no blocks it returns False.
    ''' </summary>
    Public Function FindBlockByName(ByVal BlockName As String) As Boolean
        Dim OnamePre As String
        Dim L As Long
        Dim No As Long
        Dim Obj_id As Long
        FindBlockByName = False
        L = DrawBox.GetListCount(MICRODRAWOCXLib.ENTITY_OPTION.ENTLIST_BLOCK)  ' Get origin Object's layers count
        If L > 0 Then
            Obj_id = DrawBox.GetFirstObject(MICRODRAWOCXLib.ENTITY_OPTION.ENTLIST_BLOCK)
            OnamePre = DrawBox.GetString(Obj_id, MICRODRAWOCXLib.STRING_OPTION.STRING_BLOCK_NAME)

            If OnamePre = BlockName Then
                FindBlockByName = True
            Else
                For No = 1 To L - 1
                    Obj_id = DrawBox.GetNextObject(Obj_id)
                    OnamePre = DrawBox.GetString(Obj_id, MICRODRAWOCXLib.STRING_OPTION.STRING_BLOCK_NAME)
                    If OnamePre = BlockName Then
                        FindBlockByName = True
                        Exit For
                    End If
                Next
            End If
        End If
    End Function
End Class
