''' <summary>
''' Shows the emery-cutter libraries in Data\EmeryCutters and the cutters of the chosen one. With
''' CanModify the cutters can be added, changed and deleted, and each change is written back to the
''' library file at once. After OK the caller reads the chosen cutter from NowEmeryCutter.
''' </summary>
Public Class Emery_Cutter_Edit
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Without a chosen cutter there is nothing to hand back, so OK counts as Cancel.
        If NowEmeryCutter IsNot Nothing Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        End If
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' False only lets the user pick a cutter; the edit boxes and buttons are disabled.
    ''' </summary>
    Public WriteOnly Property CanModify() As Boolean
        Set(ByVal value As Boolean)
            EditBox.Enabled = value
        End Set
    End Property

    Public ReadOnly Property NowEmeryCutter() As xEmery_cutter
        Get
            Return EmerycutterList1.NowEmeryCutter
        End Get
    End Property

    Private Sub Emery_Cutter_Edit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetLanguage()
        ' EmeryCutterFiles read the first library while it was built, before this form listened to
        ' it, so that library is shown here.
        ShowEmeryCutters()
    End Sub

    Private Sub SetLanguage()
        Me.Text = General.MyLanguage.GetString(1, 3, 1)
        EmerycutterList1.SetLanguage()
        ' The edit boxes take the captions of the matching list columns.
        EcNameStr.Text = General.MyLanguage.GetString(2, 3, 1)
        TypeStr.Text = General.MyLanguage.GetString(2, 3, 2)
        DiameterStr.Text = General.MyLanguage.GetString(2, 3, 3)
        WidthStr.Text = General.MyLanguage.GetString(2, 3, 4)
        LowWidthStr.Text = General.MyLanguage.GetString(2, 3, 5)
        NormalDeepStr.Text = General.MyLanguage.GetString(2, 3, 6)
        NoteStr.Text = General.MyLanguage.GetString(2, 3, 8)
        OK_Button.Text = General.MyLanguage.GetString(5, 10, 1)
        Cancel_Button.Text = General.MyLanguage.GetString(5, 10, 2)
    End Sub

    ''' <summary>
    ''' EmeryCutterFiles has its own handler read the chosen library through General.ReadEmeryCutters
    ''' first, so the list then holds that library's cutters.
    ''' </summary>
    Private Sub EmeryCutterFiles1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmeryCutterFiles1.SelectedIndexChanged
        ShowEmeryCutters()
    End Sub

    Private Sub ShowEmeryCutters()
        EmerycutterList1.MyEmerycutters = General.EmeryCutters
        EmerycutterList1.NowSel = 0
    End Sub

    ''' <summary>
    ''' The list's own handler has already set NowEmeryCutter to the selected row.
    ''' </summary>
    Private Sub EmerycutterList1_ItemSelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles EmerycutterList1.ItemSelectionChanged
        Dim Ec As xEmery_cutter = EmerycutterList1.NowEmeryCutter
        If e.IsSelected And Ec IsNot Nothing Then
            EcName.Text = Ec.MyName
            EmeryCutterTypeBox1.MyEmeryCutterType = Ec.MyType
            DiameterBox.MyValue = Ec.Diameter
            WidthBox.MyValue = Ec.Width
            LowWidthBox.MyValue = Ec.Low_Width
            NormalDeepBox.MyValue = Ec.Normal_Deep
            NoteBox.Text = Ec.Note
        End If
    End Sub

    ''' <summary>
    ''' Builds a cutter from the boxes in the order of a library block (type, name, diameter, width,
    ''' depth, low width, note), so it compares equal to the same cutter read from a file.
    ''' </summary>
    Private Function BoxsToEmeryCutter() As xEmery_cutter
        Dim Ec As New xEmery_cutter
        Ec.MyType = EmeryCutterTypeBox1.MyEmeryCutterType
        Ec.MyName = EcName.Text
        Ec.Diameter = DiameterBox.MyValue
        Ec.Width = WidthBox.MyValue
        Ec.Normal_Deep = NormalDeepBox.MyValue
        Ec.Low_Width = LowWidthBox.MyValue
        Ec.Note = NoteBox.Text
        Return Ec
    End Function

    ''' <summary>
    ''' Writes the shown cutters back to the chosen library file, one block per cutter.
    ''' </summary>
    Private Sub SaveEmeryCutters()
        Dim Lines As New ArrayList
        For Each Ec As xEmery_cutter In EmerycutterList1.MyEmerycutters
            Lines.AddRange(Ec.Strings)
        Next
        General.WriteFile(Lines, EmeryCutterFiles1.GetFullEcFileName)
    End Sub

    ' Add and Modify return False for a cutter equal to another in the list; the file is then left
    ' as it is.
    Private Sub AddEc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddEc.Click
        If EmerycutterList1.Add_EmeryCutter(BoxsToEmeryCutter()) Then SaveEmeryCutters()
    End Sub

    Private Sub ModifyEc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModifyEc.Click
        If EmerycutterList1.Modify_EmeryCutter(BoxsToEmeryCutter()) Then SaveEmeryCutters()
    End Sub

    Private Sub DeleteEc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteEc.Click
        If EmerycutterList1.Delete_EmeryCutter() Then SaveEmeryCutters()
    End Sub
End Class
