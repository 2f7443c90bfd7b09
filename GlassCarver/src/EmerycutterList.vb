''' <summary>
''' Details-view grid that lists emery cutter records held in an ArrayList, one row per record,
''' numbered from 1, and tracks the index of the current row. Add, modify and delete edit the list,
''' rebuild every row through SetItems, then reselect through NowSel, which clamps the index and
''' selects that row. Selecting a row raises ItemSelectionChanged, whose handler sets the current
''' record. Add and modify both refuse a record that IsEqual reports as matching another entry.
''' SetLanguage overwrites the eight headers by position, so it relies on the columns SetColumns
''' made.
''' </summary>
Public Class EmerycutterList
    Inherits System.Windows.Forms.ListView
    ''' <summary>
    ''' The property hands out this same ArrayList, so entries changed through it only show once the
    ''' list is reassigned or another edit calls SetItems.
    ''' </summary>
    Private _MyEmerycutters As New ArrayList
    ''' <summary>
    ''' Clamped to 0..Count-1 by NowSel; with an empty list the clamp gives Min(Max(0, x), -1) = -1.
    ''' </summary>
    Private _NowSel As Integer = 0
    Private _NowEmeryCutter As xEmery_cutter

    Public Sub New()
        MyBase.new()
        MyBase.View = System.Windows.Forms.View.Details
        MyBase.GridLines = True
        MyBase.MultiSelect = False
        MyBase.HideSelection = False
        MyBase.FullRowSelect = True
        Call Me.SetColumns()
        Call Me.SetItems()
    End Sub
    Public Property MyEmerycutters() As ArrayList
        Get
            Return _MyEmerycutters
        End Get
        Set(ByVal value As ArrayList)
            ' The current record is cleared before NowSel = 0, so an empty list leaves it Nothing,
            ' while a list with rows gets row 0 reselected and the handler refills it.
            _MyEmerycutters = value
            Call SetItems()
            _NowEmeryCutter = Nothing
            NowSel = 0
        End Set
    End Property
#Region "Modify Code"
    ''' <summary>
    ''' Returns False and changes nothing when any existing entry IsEqual to the input; otherwise it
    ''' appends, redraws and selects the new last row.
    ''' </summary>
    Public Function Add_EmeryCutter(ByRef In_Ec As xEmery_cutter) As Boolean
        Add_EmeryCutter = True
        If _MyEmerycutters.Count > 0 Then
            Dim Ec As xEmery_cutter
            Dim l As Integer
            For l = 0 To _MyEmerycutters.Count - 1
                Ec = _MyEmerycutters.Item(l)
                If Ec.IsEqual(In_Ec) Then
                    Return False
                End If
            Next
        End If
        _MyEmerycutters.Add(New xEmery_cutter(In_Ec))
        Call SetItems()
        ' With three entries before the add, the new one sits at index 3 and shows SN 4.
        NowSel = _MyEmerycutters.Count - 1
    End Function
    Public Function Modify_EmeryCutter(ByRef In_Ec As xEmery_cutter) As Boolean
        Modify_EmeryCutter = True
        ' With an empty list nothing is replaced and False is returned.
        If _MyEmerycutters.Count > 0 Then
            Dim Ec As xEmery_cutter
            Dim l As Integer
            For l = 0 To _MyEmerycutters.Count - 1
                ' The row being edited is skipped so a record can be saved over itself without
                ' matching its own old values.
                If l <> _NowSel Then
                    Ec = _MyEmerycutters.Item(l)
                    If Ec.IsEqual(In_Ec) Then
                        Return False
                    End If
                End If
            Next
            If _NowSel >= 0 And _NowSel < _MyEmerycutters.Count Then
                ' RemoveAt then Insert at the same index keeps the order, so the other rows keep
                ' their SN numbers.
                _MyEmerycutters.RemoveAt(_NowSel)
                _MyEmerycutters.Insert(_NowSel, In_Ec)
                Call SetItems()
                NowSel = _NowSel
            Else
                Modify_EmeryCutter = False
            End If
        Else
            Modify_EmeryCutter = False
        End If
    End Function
    Public Function Delete_EmeryCutter() As Boolean
        Delete_EmeryCutter = False
        If _MyEmerycutters.Count > 0 Then
            If _NowSel >= 0 And _NowSel < _MyEmerycutters.Count Then
                _MyEmerycutters.RemoveAt(_NowSel)
                Call SetItems()
                ' No row is left to select, so the handler would never clear the current record;
                ' it is cleared here instead.
                If _MyEmerycutters.Count = 0 Then _NowEmeryCutter = Nothing
                ' Reusing the old index through the clamp: deleting index 3 of four rows leaves
                ' three, so index 2, the new last row, is selected; deleting a middle row selects
                ' the row that moved into its place.
                NowSel = _NowSel
                Return True
            End If
        End If
    End Function
    Public Property NowSel() As Integer
        Get
            Return _NowSel
        End Get
        Set(ByVal value As Integer)
            _NowSel = value
            Try
                _NowSel = Math.Min(Math.Max(0, _NowSel), _MyEmerycutters.Count - 1)
            Catch ex As Exception

            Finally
                ' Setting Selected raises ItemSelectionChanged, which is what updates
                ' NowEmeryCutter; with no rows, nothing is selected.
                If Me.Items.Count > 0 Then Me.Items(_NowSel).Selected = True
            End Try
        End Set
    End Property
    ''' <summary>
    ''' This is set by the selection handler, so it is the row last selected in the ListView. It is cleared when the list is replaced or emptied.
    ''' </summary>
    Public ReadOnly Property NowEmeryCutter() As xEmery_cutter
        Get
            Return _NowEmeryCutter
        End Get
    End Property
#End Region
    Private Sub SetColumns()
        MyBase.Columns.Clear()
        ' The column order must match the order of the subitems added in SetItems.
        MyBase.Columns.Add("SN", 35, HorizontalAlignment.Center)
        MyBase.Columns.Add("Name", 80, HorizontalAlignment.Center)
        MyBase.Columns.Add("Type", 50, HorizontalAlignment.Center)
        MyBase.Columns.Add("Diameter(mm)", 80, HorizontalAlignment.Center)
        MyBase.Columns.Add("Width(mm)", 80, HorizontalAlignment.Center)
        MyBase.Columns.Add("Low_Width(mm)", 80, HorizontalAlignment.Center)
        MyBase.Columns.Add("Normal_Deep(mm)", 60, HorizontalAlignment.Center)
        MyBase.Columns.Add("Note", 70, HorizontalAlignment.Center)
    End Sub
    ''' <summary>
    ''' Replaces the header texts by position with strings from MyLanguage, so the eight columns
    ''' from SetColumns must already exist.
    ''' </summary>
    Public Sub SetLanguage()
        MyBase.Columns.Item(0).Text = MyLanguage.GetString(2, 3, 0)
        MyBase.Columns.Item(1).Text = MyLanguage.GetString(2, 3, 1)
        MyBase.Columns.Item(2).Text = MyLanguage.GetString(2, 3, 2)
        MyBase.Columns.Item(3).Text = MyLanguage.GetString(2, 3, 3)
        MyBase.Columns.Item(4).Text = MyLanguage.GetString(2, 3, 4)
        MyBase.Columns.Item(5).Text = MyLanguage.GetString(2, 3, 5)
        MyBase.Columns.Item(6).Text = MyLanguage.GetString(2, 3, 6)
        MyBase.Columns.Item(7).Text = MyLanguage.GetString(2, 3, 8)
    End Sub

    Private Sub SetItems()
        MyBase.Items.Clear()
        If _MyEmerycutters IsNot Nothing Then
            If _MyEmerycutters.Count > 0 Then
                Dim Sn As Integer = 1

                For Each Ec As xEmery_cutter In _MyEmerycutters
                    Dim LI As New System.Windows.Forms.ListViewItem
                    ' SN is a 1-based display number, not the list index: row 0 shows 1.
                    LI.Text = Sn
                    LI.SubItems.Add(Ec.MyName)
                    LI.SubItems.Add(Ec.MyType.ToString)
                    LI.SubItems.Add(Ec.Diameter)
                    LI.SubItems.Add(Ec.Width)
                    LI.SubItems.Add(Ec.Low_Width)
                    LI.SubItems.Add(Ec.Normal_Deep)
                    LI.SubItems.Add(Ec.Note)
                    MyBase.Items.Add(LI)

                    Sn += 1
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' The event also fires when a row loses selection; with nothing selected, SelectedIndices(0)
    ''' throws and the Catch leaves the current record unchanged.
    ''' </summary>
    Private Sub EmerycutterList_ItemSelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles Me.ItemSelectionChanged
        Try
            Dim Ni As Integer = MyBase.SelectedIndices(0)
            _NowSel = Math.Min(Math.Max(0, Ni), MyBase.Items.Count - 1)
            ' An index already in range picks the record at the same position in the ArrayList;
            ' otherwise the clamped index is pushed through NowSel to select a valid row, which
            ' raises this event again.
            If Ni = _NowSel Then
                _NowEmeryCutter = _MyEmerycutters.Item(_NowSel)
            Else
                Me.NowSel = _NowSel
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
