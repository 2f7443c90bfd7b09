''' <summary>
''' Provides drop-down and list controls that fill themselves either from their own settings or from
''' the shared General module. NameBox and IntegerBox rebuild their items whenever a range property
''' changes. A non-empty ItemList takes precedence over the generated range. LanguageBox,
''' MaterialBox and ToolsBox rebuild their items in the constructor and again on every Enter, so
''' General.GetLanguages, General.MyLanguage and General.Tools are re-read each time the control is
''' focused. ToolsBox and ToolsList map the selected row index straight onto General.Tools, so row
''' order must follow that collection.
''' </summary>
Public Class NameBox
    Inherits ComboBox
    '字属性
    Private _MyName As String = ""
    '名字的头部文字，如“Name”，则头部可以是 Name1，Name2，...
    Private _NameHeadStr As String = "Name"
    '从几开始设置，默认1
    Private _StartNum As Integer = 1
    '到几结束，默认10
    Private _EndNum As Integer = 10
    '集合属性
    Private _UseAddName As Boolean = True
    ''' <summary>
    ''' When this list has entries, SetItems copies them as they are and ignores the head string and
    ''' the number range.
    ''' </summary>
    Private _ItemList As ArrayList = New ArrayList
    '构造函数
    Public Sub New()
        MyBase.New()
        Me.DoubleBuffered = True
        ' With the default fields and an empty Text, this fills Name1 to Name10 and shows Name1.
        SetItems()
    End Sub
    ''' <summary>
    ''' Rebuilds Items, then reapplies the name. Non-blank Text currently in the box wins over the
    ''' stored name, so a name the user typed survives a range change.
    ''' </summary>
    Private Sub SetItems()
        ' Removing spaces before comparing makes a text of only spaces count as empty.
        If Me.Text.Replace(" ", "") <> "" Then _MyName = Me.Text
        If _ItemList.Count > 0 Then
            Me.Items.Clear()
            Dim ss As String
            For Each ss In _ItemList
                Me.Items.Add(ss)
            Next
        Else
            If _UseAddName = True Then
                Me.Items.Clear()
                Dim ii As Integer
                ' The range is inclusive. For example, StartNum 3, EndNum 5 and head "Name" give
                ' Name3, Name4 and Name5.
                For ii = _StartNum To _EndNum
                    Me.Items.Add(_NameHeadStr & ii)
                Next
                If _MyName.Replace(" ", "") = "" Then _MyName = _NameHeadStr & _StartNum
            Else
                ' This branch leaves the existing Items untouched and needs at least one entry to
                ' be present, because the fallback name is taken from Items(0).
                If _MyName.Replace(" ", "") = "" Then _MyName = Me.Items(0)
            End If
        End If
        ' Text is set after the list is filled, so the shown name need not be one of the items.
        Me.Text = _MyName
    End Sub

#Region "属性"
    Public Property ItemList() As ArrayList
        Get
            Return _ItemList
        End Get
        Set(ByVal Value As ArrayList)
            _ItemList = Value
            ' Reassigning the list reruns SetItems immediately, so the box reflects the new
            ' entries at once.
            SetItems()
        End Set
    End Property
    Public Property MyName() As String
        Get
            ' The getter re-reads Text on every call, so edits typed into the box are returned. A
            ' blank text falls back to the head plus StartNum, for example "Name1".
            _MyName = Me.Text
            If _MyName.Replace(" ", "") = "" Then _MyName = _NameHeadStr & _StartNum
            Return _MyName
        End Get
        Set(ByVal Value As String)
            If Value.Replace(" ", "") <> "" Then
                _MyName = Value
            Else
                _MyName = _NameHeadStr & _StartNum
            End If
            Me.Text = _MyName
        End Set
    End Property
    Public Property NameHeadStr() As String
        Get
            Return _NameHeadStr
        End Get
        Set(ByVal Value As String)
            _NameHeadStr = Value
            SetItems()
        End Set
    End Property
    Public Property StartNum() As Integer
        Get
            Return _StartNum
        End Get
        Set(ByVal Value As Integer)
            _StartNum = Value
            ' Keeps the start below the end. For example, setting 12 while EndNum is 10 stores 5.
            If _StartNum >= _EndNum Then _StartNum = _EndNum - 5
            SetItems()
        End Set
    End Property
    Public Property EndNum() As Integer
        Get
            Return _EndNum
        End Get
        Set(ByVal Value As Integer)
            _EndNum = Value
            ' Keeps the end above the start. For example, setting 2 while StartNum is 1 stores 6.
            If _EndNum <= _StartNum Then _EndNum = _StartNum + 5
            SetItems()
        End Set
    End Property
    Public Property UseAddName() As Boolean
        Get
            Return _UseAddName
        End Get
        Set(ByVal Value As Boolean)
            ' No rebuild happens here, so the new choice takes effect the next time another
            ' property calls SetItems.
            _UseAddName = Value
        End Set
    End Property
#End Region

End Class
''' <summary>
''' Integer entry box that shows its value with an optional unit suffix and offers items from
''' ItemList or a stepped range.
''' </summary>
Public Class IntegerBox
    Inherits ComboBox
#Region "变量"
    Private _MyValue As Integer = 0
    Private _Unit As String = ""
    ''' <summary>
    ''' Read by the KeyPress handler to decide whether the minus key is accepted.
    ''' </summary>
    Private _LessZero As Boolean = False '是否可以小于0，既是否能输入“-”
    '从几到几，间隔为几
    Private _StartValue As Integer = 0
    Private _EndValue As Integer = 10
    Private _StepValue As Integer = 1
    '数据
    Private _ItemList As ArrayList = New ArrayList
#End Region
    Public Sub New()
        MyBase.New()
        Me.DoubleBuffered = True
        SetItems()
        ' Both the items and the Text are produced here. With the defaults the box lists 0 to 10
        ' and shows "0".
        If _Unit = "" Then
            Me.Text = _MyValue
        Else
            Me.Text = _MyValue & " " & _Unit
        End If
    End Sub
    ''' <summary>
    ''' Builds the drop-down values. It first repairs the range fields so the loop below always runs
    ''' toward the end value.
    ''' </summary>
    Private Sub SetItems()
        If _ItemList.Count > 0 Then
            Me.Items.Clear()
            Dim ss As Integer
            ' Because the loop variable is typed Integer, each ItemList entry is converted to
            ' Integer as it is read.
            For Each ss In _ItemList
                Me.Items.Add(ss)
            Next
        Else
            ' A step of zero skips the rebuild entirely and leaves the current items in place.
            If _StepValue <> 0 Then
                Me.Items.Clear()
                ' Equal bounds would give a single item, so the end is pushed 10 above the start.
                If _StartValue = _EndValue Then _EndValue = _StartValue + 10
                ' A step larger than the span is shrunk to a tenth of the span, but never below 1.
                ' For example, start 0, end 200 and step 500 give step 20, while start 0, end 10
                ' and step 25 give step 1.
                If Math.Abs(_StepValue) > Math.Abs(_EndValue - _StartValue) Then _StepValue = Math.Max(CInt(Math.Abs(_EndValue - _StartValue) / 10), 1)
                ' The step takes the sign of the direction. Start 10, end 0 and step 2 become step
                ' -2, listing 10, 8, and so on down to 0.
                _StepValue = If(_EndValue < _StartValue, -1, 1) * Math.Abs(_StepValue)
                Dim cc As Double
                ' The loop variable is Double, so the items are stored as Double values.
                For cc = _StartValue To _EndValue Step _StepValue
                    Me.Items.Add(cc)
                Next
            End If
        End If
    End Sub
#Region "属性"
    Public Property ItemList() As ArrayList
        Get
            Return _ItemList
        End Get
        Set(ByVal Value As ArrayList)
            _ItemList = Value
            SetItems()
        End Set
    End Property
    Public Property MyValue() As Integer
        Get
            Return _MyValue
        End Get
        Set(ByVal Value As Integer)
            _MyValue = Value
            If _Unit = "" Then
                Me.Text = _MyValue
            Else
                Me.Text = _MyValue & " " & _Unit
            End If
        End Set
    End Property
    Public Property StartValue() As Integer
        Get
            Return _StartValue
        End Get
        Set(ByVal Value As Integer)
            _StartValue = Value
            SetItems()
        End Set
    End Property
    Public Property EndValue() As Integer
        Get
            Return _EndValue
        End Get
        Set(ByVal Value As Integer)
            _EndValue = Value
            SetItems()
        End Set
    End Property
    Public Property StepValue() As Integer
        Get
            Return _StepValue
        End Get
        Set(ByVal Value As Integer)
            ' The step is stored without a sign; SetItems later gives it the direction of the
            ' range.
            _StepValue = Math.Max(Math.Abs(Value), 0)
            SetItems()
        End Set
    End Property
    Public Property Unit() As String
        Get
            Return _Unit
        End Get
        Set(ByVal Value As String)
            _Unit = Value
            If _Unit = "" Then
                Me.Text = _MyValue
            Else
                Me.Text = _MyValue & " " & _Unit
            End If
        End Set
    End Property
    Public Property LessZero() As Boolean
        Get
            Return _LessZero
        End Get
        Set(ByVal Value As Boolean)
            _LessZero = Value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' On focus the unit suffix is dropped, so the user edits only the number.
    ''' </summary>
    Private Sub IntegerBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        Me.Text = _MyValue
    End Sub
    Private Sub IntegerBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Backspace is included so that deletion still works. Any other character is suppressed by
        ' marking the key as handled.
        Dim s As String = "0123456789" & Chr(Keys.Back)
        If _LessZero = True Then s = "-" & s
        If s.IndexOf(e.KeyChar) = -1 Then e.Handled = True
    End Sub
    Private Sub IntegerBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        ' Val reads the leading numeric part of the text: "12 mm" gives 12 and "abc" gives 0. The
        ' result is clamped to the Integer range before CInt, which rounds halves to even, so
        ' "2.5" gives 2.
        _MyValue = CInt(Math.Max(Math.Min(Val(Me.Text), Integer.MaxValue), Integer.MinValue))
        If _Unit = "" Then
            Me.Text = _MyValue
        Else
            ' The suffix is restored after parsing, so the displayed text again reads like "12
            ' mm".
            Me.Text = _MyValue & " " & _Unit
        End If
    End Sub
End Class
''' <summary>
''' Language selector listing General.GetLanguages and writing the chosen entry back to
''' General.MySet.Language.
''' </summary>
Public Class LanguageBox
    Inherits ComboBox

    Public Sub New()
        MyBase.New()
        LanguageBox_Enter(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Finds the position of the stored language setting in the language list. It returns 0 when
    ''' there is no match, when the list is empty, or when reading the list throws.
    ''' </summary>
    Private Function GetIndexInItems() As Integer
        Dim re As Integer = 0
        Try
            Dim ss() As String = General.GetLanguages
            If ss.Count > 0 Then
                Dim ii As Integer
                For ii = 0 To ss.Count - 1
                    If General.MySet.Language = ss(ii) Then
                        re = ii
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
        Return re
    End Function

    Public Property MyLanguage() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal Value As String)
            Try
                ' Selects the entry at the index found for the stored language setting.
                Me.SelectedIndex = GetIndexInItems()
            Catch ex As Exception

            End Try
        End Set
    End Property
    ''' <summary>
    ''' Refills the list each time the box is entered and shows the current setting. The
    ''' DropDownList style is applied afterwards, so the text must then match an item.
    ''' </summary>
    Private Sub LanguageBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        Try
            Dim lages() As String = General.GetLanguages
            Me.Items.Clear()
            Dim str As String
            For Each str In lages
                Me.Items.Add(str)
            Next
            Me.Text = General.MySet.Language
        Catch ex As Exception

        End Try
        Me.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub

    Private Sub LanguageBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SelectedIndexChanged
        ' Each selection change writes through to the global setting at once, including changes
        ' made while the list is refilled.
        General.MySet.Language = Me.Text
    End Sub
End Class
''' <summary>
''' Material selector whose item positions stand for EmeryMaterial values.
''' </summary>
Public Class MaterialBox
    Inherits ComboBox
    Private _MyMaterial As EmeryMaterial = EmeryMaterial.金钢轮
    Public Sub New()
        MyBase.New()
        Me.DropDownStyle = ComboBoxStyle.DropDownList
        MaterialBox_Enter(Nothing, Nothing)
    End Sub
    Public Property MyMaterial() As EmeryMaterial
        Get
            Return _MyMaterial
        End Get
        Set(ByVal Value As EmeryMaterial)
            _MyMaterial = Value
            ' The enum value is used directly as a list position, which relies on items being
            ' added in enum order.
            Me.SelectedIndex = _MyMaterial
        End Set
    End Property
    Private Sub MaterialBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        Me.Items.Clear()
        ' Items are added in enum order from the first to the last value. This is what lets
        ' SelectedIndex and the enum value be converted into each other.
        For e_n As EmeryMaterial = EmeryMaterial.金钢轮 To EmeryMaterial.树脂轮
            Try
                ' When no language object exists, or when GetString throws, the enum name is shown
                ' instead of a translated text.
                If General.MyLanguage IsNot Nothing Then
                    Select Case e_n
                        Case EmeryMaterial.金钢轮
                            Me.Items.Add(General.MyLanguage.GetString(MyLanguageKeys.常用词汇, 2, 1))
                        Case EmeryMaterial.抛光轮
                            Me.Items.Add(General.MyLanguage.GetString(MyLanguageKeys.常用词汇, 2, 2))
                        Case EmeryMaterial.树脂轮
                            Me.Items.Add(General.MyLanguage.GetString(MyLanguageKeys.常用词汇, 2, 3))
                    End Select
                Else
                    Me.Items.Add(e_n.ToString)
                End If
            Catch ex As Exception
                Me.Items.Add(e_n.ToString)
            End Try
        Next
        Me.SelectedIndex = _MyMaterial
    End Sub

    Private Sub MaterialBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SelectedIndexChanged
        ' The index converts straight to EmeryMaterial. When nothing is selected, the index is -1.
        _MyMaterial = Me.SelectedIndex
    End Sub
End Class
''' <summary>
''' Tool selector built from General.Tools that keeps the chosen tool in NowTool.
''' </summary>
Public Class ToolsBox
    Inherits ComboBox
    ''' <summary>
    ''' These flags are read only when the items are rebuilt on Enter, so a change shows the next
    ''' time the box is entered.
    ''' </summary>
    Private _ShowType As Boolean = False '是否显示什么样子的刀具，如陶瓷刀具，砂轮刀具，金刚石刀具等
    Private _ShowDiameter As Boolean = False '是否显示刀具直径
    Private _ShowWidth As Boolean = False '是否显示刀具宽度
    Private _ShowOffset As Boolean = False '是否显示刀具偏离距离
    Private _NowTool As xTool = Nothing
    Public Sub New()
        MyBase.New()
        Try
            ' The first tool is the default. If General.Tools has no entries, the exception is
            ' caught here and the remaining constructor steps are skipped.
            _NowTool = General.Tools(0)
            Me.DropDownStyle = ComboBoxStyle.DropDownList
            ToolsBox_Enter(Nothing, Nothing)
        Catch ex As Exception

        End Try
    End Sub
#Region "属性"
    Public Property ShowDiameter() As Boolean
        Get
            Return _ShowDiameter
        End Get
        Set(ByVal Value As Boolean)
            _ShowDiameter = Value
        End Set
    End Property
    Public Property ShowWidth() As Boolean
        Get
            Return _ShowWidth
        End Get
        Set(ByVal Value As Boolean)
            _ShowWidth = Value
        End Set
    End Property
    Public Property ShowOffset() As Boolean
        Get
            Return _ShowOffset
        End Get
        Set(ByVal Value As Boolean)
            _ShowOffset = Value
        End Set
    End Property
    Public Property ShowType() As Boolean
        Get
            Return _ShowType
        End Get
        Set(ByVal Value As Boolean)
            _ShowType = Value
        End Set
    End Property
    Public Property NowTool() As xTool
        Get
            Return _NowTool
        End Get
        Set(ByVal Value As xTool)
            Dim ii As Integer
            Try
                ' Searches by MyToolName. When nothing matches, ii ends equal to Count, the index
                ' assignment throws, and the catch leaves the selection unchanged.
                For ii = 0 To General.Tools.Count - 1
                    Dim t As xTool = General.Tools(ii)
                    If t.MyToolName = Value.MyToolName Then Exit For
                Next
                Me.SelectedIndex = ii
            Catch ex As Exception

            End Try
        End Set
    End Property
#End Region
    Private Sub ToolsBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        Try
            ' The selection is saved before Clear resets it, and -1 becomes 0, so the same row is
            ' reselected after the rebuild.
            Dim Sel As Integer = Math.Max(Me.SelectedIndex, 0)
            Me.Items.Clear()
            If General.Tools.Count > 0 Then
                Dim i As Integer
                Dim t As xTool
                Dim s As String
                ' Exactly 20 entries are read. With fewer tools the read throws part way, keeping
                ' the rows added so far but leaving the selection unrestored.
                For i = 0 To 19
                    t = General.Tools(i)
                    ' The label is the name and material, followed by ",Typ=", ",D=", ",W=" and
                    ' ",O=" parts in that order, each added only when its flag is set.
                    s = t.MyToolName & "," & t.Material.ToString
                    If _ShowType Then s &= ",Typ=" & t.MyType.ToString
                    If _ShowDiameter Then s &= ",D=" & t.Diameter
                    If _ShowWidth Then s &= ",W=" & t.Width
                    If _ShowOffset Then s &= ",O=" & t.Offset_Dis
                    Me.Items.Add(s)
                Next
                If Me.Items.Count > 0 Then Me.SelectedIndex = Sel
            End If
        Catch ex As Exception

        End Try

    End Sub
    Private Sub EmeryCutterBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SelectedIndexChanged
        Try
            Dim i As Integer = Me.SelectedIndex
            ' The clamp maps an empty selection (-1) to the first tool and keeps the index inside
            ' General.Tools.
            i = Math.Min(Math.Max(i, 0), General.Tools.Count - 1)
            _NowTool = General.Tools(i)
        Catch ex As Exception

        End Try
    End Sub
End Class
''' <summary>
''' Detail list showing the tool table from General.Tools and tracking the selected row and its
''' tool.
''' </summary>
Public Class ToolsList
    Inherits ListView
#Region "变量"
    Private _NowTool As xTool
    ''' <summary>
    ''' The row index last selected, which is also the position of NowTool in General.Tools.
    ''' </summary>
    Private _NowSel As Integer
#End Region

#Region "属性"
    ReadOnly Property NowTool() As xTool
        Get
            Return _NowTool
        End Get
    End Property
    Public Property NowSel() As Integer
        Get
            Return _NowSel
        End Get
        Set(ByVal Value As Integer)
            Try
                _NowSel = Value
                ' Clamps into the tool range. For example, 25 with 20 tools becomes 19. Marking
                ' the row selected raises SelectedIndexChanged, which refreshes NowTool.
                _NowSel = Math.Min(Math.Max(0, _NowSel), General.Tools.Count - 1)
                If Me.Items.Count > 0 Then Me.Items(_NowSel).Selected = True
            Catch ex As Exception

            End Try
        End Set
    End Property

#End Region
    Public Sub New()
        MyBase.New()
        Me.View = View.Details
        Me.GridLines = True
        Me.MultiSelect = False
        ' Keeps the selected row highlighted while the list is not focused.
        Me.HideSelection = False
        Me.FullRowSelect = True
        ' Columns are created before the rows so that each sub-item lands under its header.
        SetColumns()
        SetItems()
    End Sub

    ''' <summary>
    ''' Adds seven headers in the same order as the sub-items written by SetItems. Without a
    ''' language object no columns are added.
    ''' </summary>
    Private Sub SetColumns()
        Me.Columns.Clear()
        Try
            If General.MyLanguage IsNot Nothing Then
                Me.Columns.Add(General.MyLanguage.GetString(MyLanguageKeys.车刀设置, 1, 0), 60, HorizontalAlignment.Center) '本索引车刀名称",  Index 0
                Me.Columns.Add(General.MyLanguage.GetString(MyLanguageKeys.车刀设置, 1, 5), 80, HorizontalAlignment.Center) '本索引车刀材质", Index 1
                Me.Columns.Add(General.MyLanguage.GetString(MyLanguageKeys.车刀设置, 1, 1), 50, HorizontalAlignment.Center) '本索引车刀类型", Index 2
                Me.Columns.Add(General.MyLanguage.GetString(MyLanguageKeys.车刀设置, 1, 2), 80, HorizontalAlignment.Center) '本索引车刀直径", Index 3
                Me.Columns.Add(General.MyLanguage.GetString(MyLanguageKeys.车刀设置, 1, 3), 80, HorizontalAlignment.Center) '本索引车刀宽度", Index 4
                Me.Columns.Add(General.MyLanguage.GetString(MyLanguageKeys.车刀设置, 1, 6), 80, HorizontalAlignment.Center) '本索引车刀偏移量", Index 5
                Me.Columns.Add(General.MyLanguage.GetString(MyLanguageKeys.车刀设置, 1, 4), 80, HorizontalAlignment.Center) '本索引车刀常用深度", Index 6
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SetItems()
        Try
            Me.Items.Clear()
            If General.Tools IsNot Nothing Then
                If General.Tools.Count > 0 Then
                    Dim ii As Integer = 1
                    Dim jj As Integer = 0
                    Dim como As xTool
                    Dim litem As ListViewItem
                    ' Exactly 20 rows are built, one per tool position.
                    For jj = 0 To 19
                        como = General.Tools(jj)
                        ' Names follow position rather than any stored value, so index 0 becomes
                        ' T1 and index 19 becomes T20.
                        como.MyToolName = "T" & ii
                        litem = New ListViewItem
                        litem.Text = "T" & ii
                        litem.SubItems.Add(como.Material.ToString)
                        litem.SubItems.Add(como.MyType.ToString)
                        litem.SubItems.Add(como.Diameter)
                        litem.SubItems.Add(como.Width)
                        litem.SubItems.Add(como.Offset_Dis)
                        litem.SubItems.Add(como.Normal_Deep)
                        Me.Items.Add(litem)
                        ii += 1
                    Next
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolsList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SelectedIndexChanged
        Try
            ' Reading the first selected index throws when the selection has just been cleared,
            ' and the catch then keeps the previous row and tool.
            Dim si As Integer = Me.SelectedIndices(0)
            _NowSel = Math.Min(Math.Max(0, si), Me.Items.Count - 1)
            If si = _NowSel Then
                _NowTool = General.Tools(_NowSel)
            Else
                Me.NowSel = _NowSel
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
