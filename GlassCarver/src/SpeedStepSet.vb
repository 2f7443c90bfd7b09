''' <summary>
''' A dialog that edits a milling set's four speeds and its line and arc steps. Load sets the
''' captions through MyLanguage and copies the set's values into the boxes. OK writes the box values
''' back and closes with OK. Cancel closes without touching the set. Assign MyMillingSet before the
''' dialog loads, or the boxes show the defaults of the field's own new xMillingSet.
''' </summary>
Public Class SpeedStepSet
    Private _MyMillingSet As xMillingSet = New xMillingSet

    ''' <summary>
    ''' The speeds and the steps are all written at once, before the dialog returns OK. A step box
    ''' left as it opened keeps the set's own bands.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        _MyMillingSet.Speed = Speed.MyValue
        _MyMillingSet.LowToolSpeed = LowSpeed.MyValue
        _MyMillingSet.UpToolSpeed = UpSpeed.MyValue
        _MyMillingSet.SpaceSpeed = SpaceSpeed.MyValue
        ' Comparing with Other means SetAllData runs only when the user changed the box. For
        ' example, if the box opened at 2 and still reads 2, the bands stay as they were; if it
        ' now reads 1.5, SetAllData(1.5) runs.
        If LineStep.MyValue <> _MyMillingSet.LineStep.Other Then _MyMillingSet.LineStep.SetAllData(LineStep.MyValue)
        If ArcStep.MyValue <> _MyMillingSet.ArcStep.Other Then _MyMillingSet.ArcStep.SetAllData(ArcStep.MyValue)
        ' Setting DialogResult before Close makes ShowDialog return OK, so the caller knows the
        ' set was updated.
        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Nothing is copied to the set here, so Cancel leaves it as it was given.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub SetLanguage()
        Me.Text = MyLanguage.GetString(7, 0, 0)
        SpeedBox.Text = MyLanguage.GetString(5, 1, 0)
        NormalSpeedStr.Text = MyLanguage.GetString(5, 1, 1)
        LowSpeedStr.Text = MyLanguage.GetString(5, 1, 2)
        UpSpeedStr.Text = MyLanguage.GetString(5, 1, 3)
        SpaceSpeedStr.Text = MyLanguage.GetString(5, 1, 4)

        LineStepStr.Text = MyLanguage.GetString(5, 3, 0)
        ArcStepStr.Text = MyLanguage.GetString(5, 2, 0)

        OK_Button.Text = MyLanguage.GetString(5, 10, 1)
        Cancel_Button.Text = MyLanguage.GetString(5, 10, 2)
    End Sub
    Private Sub SpeedStepSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetLanguage()

        Speed.MyValue = _MyMillingSet.Speed
        LowSpeed.MyValue = _MyMillingSet.LowToolSpeed
        UpSpeed.MyValue = _MyMillingSet.UpToolSpeed
        SpaceSpeed.MyValue = _MyMillingSet.SpaceSpeed
        ' Each step box opens at the step of the set's longest band.
        LineStep.MyValue = _MyMillingSet.LineStep.Other
        ArcStep.MyValue = _MyMillingSet.ArcStep.Other
    End Sub

    ''' <summary>
    ''' Load reads this property, so it must be set before the form is shown; callers read the
    ''' edited set back through it after OK.
    ''' </summary>
    Public Property MyMillingSet() As xMillingSet
        Get
            Return _MyMillingSet
        End Get
        Set(ByVal value As xMillingSet)
            _MyMillingSet = value
        End Set
    End Property
End Class
