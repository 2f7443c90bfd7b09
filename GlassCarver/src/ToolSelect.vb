''' <summary>
''' A dialog that picks a tool from ToolsList1 and can also edit a milling set. DetailSetting_Click
''' opens MillingSetting on a copy of MyMillingSet and takes that copy only when the dialog returns
''' OK. OK_Button_Click then writes the list's current tool into the held set and closes with OK.
''' Callers should read MyMillingSet after ShowDialog returns OK.
''' </summary>
Public Class ToolSelect
    Dim _MyMillingSet As New xMillingSet
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The tool is written here, after any detail edits, so the returned set always carries the
        ' list's current choice.
        _MyMillingSet.MyTool = ToolsList1.NowTool
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Property ToolSel() As Integer
        Get
            ToolSel = ToolsList1.NowSel
        End Get
        Set(ByVal value As Integer)
            ToolsList1.NowSel = value
        End Set
    End Property


    Public Property DetailEnabled() As Boolean
        Get
            DetailEnabled = DetailSetting.Enabled
        End Get
        Set(ByVal value As Boolean)
            DetailSetting.Enabled = value
        End Set
    End Property

    Private Sub ToolSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetLanguage()
    End Sub
    Private Sub SetLanguage()
        Me.Text = General.MyLanguage.GetString(10, 0, 0)
        OK_Button.Text = General.MyLanguage.GetString(10, 2, 1)

        Cancel_Button.Text = General.MyLanguage.GetString(10, 2, 2)
        DetailSetting.Text = General.MyLanguage.GetString(10, 2, 3)
    End Sub


    Public Property MyMillingSet() As xMillingSet
        Get
            MyMillingSet = _MyMillingSet
        End Get
        Set(ByVal value As xMillingSet)
            _MyMillingSet = value
        End Set
    End Property

    Private Sub DetailSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DetailSetting.Click
        Dim MillSetDig As New MillingSetting
        ' A copy is passed, so cancelling the detail dialog leaves the held set unchanged; only an
        ' OK replaces it.
        MillSetDig.MyMillingSet = New xMillingSet(MyMillingSet)
        MillSetDig.ToolsEnabled = False
        If MillSetDig.ShowDialog() = Windows.Forms.DialogResult.OK Then
            MyMillingSet = MillSetDig.MyMillingSet
        End If
        MillSetDig.Dispose()
    End Sub
End Class
