''' <summary>
''' Dialog for editing one milling settings object: four speeds, seven arc step values and four line
''' step values. A caller assigns MyMillingSet before showing the form, because Load copies that
''' object's fields into the input controls; if none is assigned, a fresh xMillingSet supplies the
''' starting values. OK copies every control back into the same held object and closes with
''' DialogResult.OK. Cancel closes without writing anything, so the held settings keep their loaded
''' values. The caller then reads MyMillingSet back.
''' </summary>
Public Class SpeedSet
    ''' <summary>
    ''' Holds the settings being edited; this default instance is used until the MyMillingSet
    ''' property replaces it.
    ''' </summary>
    Private _MyMillingSet As New xMillingSet
    ''' <summary>
    ''' Writes each control's MyValue into its field, the reverse of the mapping in Load; a control
    ''' added to the form needs a line in both places, or its value is shown but never saved.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        _MyMillingSet.Speed = Speed.MyValue
        _MyMillingSet.LowToolSpeed = LowSpeed.MyValue
        _MyMillingSet.UpToolSpeed = UpSpeed.MyValue
        _MyMillingSet.SpaceSpeed = SpaceSpeed.MyValue

        ' The last arc control, StepR500, feeds Other rather than a Less field, and StepL70 does
        ' the same for LineStep below.
        _MyMillingSet.ArcStep.Less20 = StepR0_20.MyValue
        _MyMillingSet.ArcStep.Less30 = StepR20_30.MyValue
        _MyMillingSet.ArcStep.Less50 = StepR30_50.MyValue
        _MyMillingSet.ArcStep.Less100 = StepR50_100.MyValue
        _MyMillingSet.ArcStep.Less200 = StepR100_200.MyValue
        _MyMillingSet.ArcStep.Less500 = StepR200_500.MyValue
        _MyMillingSet.ArcStep.Other = StepR500.MyValue

        _MyMillingSet.LineStep.Less30 = StepL0_30.MyValue
        _MyMillingSet.LineStep.Less50 = StepL30_50.MyValue
        _MyMillingSet.LineStep.Less70 = StepL50_70.MyValue
        _MyMillingSet.LineStep.Other = StepL70.MyValue

        ' Setting DialogResult tells the code that called ShowDialog that the edits were accepted.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Nothing is written back here, so the settings object keeps the values it had when the form
    ''' loaded.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub SpeedSet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetLanguage()

        ' Values come from whichever object was assigned to MyMillingSet before the form was
        ' shown; assigning it after Load does not refresh these controls.
        Speed.MyValue = _MyMillingSet.Speed
        LowSpeed.MyValue = _MyMillingSet.LowToolSpeed
        UpSpeed.MyValue = _MyMillingSet.UpToolSpeed
        SpaceSpeed.MyValue = _MyMillingSet.SpaceSpeed

        StepR0_20.MyValue = _MyMillingSet.ArcStep.Less20
        StepR20_30.MyValue = _MyMillingSet.ArcStep.Less30
        StepR30_50.MyValue = _MyMillingSet.ArcStep.Less50
        StepR50_100.MyValue = _MyMillingSet.ArcStep.Less100
        StepR100_200.MyValue = _MyMillingSet.ArcStep.Less200
        StepR200_500.MyValue = _MyMillingSet.ArcStep.Less500
        StepR500.MyValue = _MyMillingSet.ArcStep.Other

        StepL0_30.MyValue = _MyMillingSet.LineStep.Less30
        StepL30_50.MyValue = _MyMillingSet.LineStep.Less50
        StepL50_70.MyValue = _MyMillingSet.LineStep.Less70
        StepL70.MyValue = _MyMillingSet.LineStep.Other
    End Sub

    ''' <summary>
    ''' Fills every caption from MyLanguage, keyed by three numbers; the title uses group 7, while
    ''' the boxes, labels and buttons use group 5.
    ''' </summary>
    Private Sub SetLanguage()
        Me.Text = MyLanguage.GetString(7, 0, 0)
        '*******************Speed**********************
        SpeedBox.Text = MyLanguage.GetString(5, 1, 0)
        NormalSpeedStr.Text = MyLanguage.GetString(5, 1, 1)
        LowSpeedStr.Text = MyLanguage.GetString(5, 1, 2)
        UpSpeedStr.Text = MyLanguage.GetString(5, 1, 3)
        SpaceSpeedStr.Text = MyLanguage.GetString(5, 1, 4)
        '************************************************

        '*******************StepR**********************
        StepByArcBox.Text = MyLanguage.GetString(5, 2, 0)
        ArcR20Str.Text = MyLanguage.GetString(5, 2, 1)
        ArcR20_30Str.Text = MyLanguage.GetString(5, 2, 2)
        ArcR30_50Str.Text = MyLanguage.GetString(5, 2, 3)
        ArcR50_100Str.Text = MyLanguage.GetString(5, 2, 4)
        ArcR100_200Str.Text = MyLanguage.GetString(5, 2, 5)
        ArcR200_500Str.Text = MyLanguage.GetString(5, 2, 6)
        ArcR500Str.Text = MyLanguage.GetString(5, 2, 7)
        '************************************************

        '********************StepL***********************
        StepByLineBox.Text = MyLanguage.GetString(5, 3, 0)
        LineL30Str.Text = MyLanguage.GetString(5, 3, 1)
        LineL3050Str.Text = MyLanguage.GetString(5, 3, 2)
        LineL50_70Str.Text = MyLanguage.GetString(5, 3, 3)
        LineL70Str.Text = MyLanguage.GetString(5, 3, 4)
        '************************************************

        '*************************按钮********************
        OK_Button.Text = MyLanguage.GetString(5, 10, 1)
        Cancel_Button.Text = MyLanguage.GetString(5, 10, 2)
        '************************************************
    End Sub

    ''' <summary>
    ''' Assigning replaces the held object, whose fields OK then overwrites; reading after OK
    ''' returns the edited settings.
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
