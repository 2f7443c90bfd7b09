''' <summary>
''' Dialog for editing the ten CloseShapeRelen band values of an xMillingSet, shown to the user as
''' percentages. The caller assigns MyMillingSet before showing the form, because Load copies the
''' stored fractions into the controls. OK writes the edited values back and returns
''' DialogResult.OK. Cancel returns DialogResult.Cancel without writing anything back.
''' </summary>
Public Class ClosedSet
    ''' <summary>
    ''' Starts as a new instance so Load still has values to read if the caller never assigns the
    ''' property.
    ''' </summary>
    Private _MyMillingSet As New xMillingSet
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Control values are percentages, so dividing by 100 turns them back into stored
        ' fractions; for example, 35 is stored as 0.35.
        _MyMillingSet.CloseShapeRelen.Less20 = C0_20.MyValue / 100
        _MyMillingSet.CloseShapeRelen.Less30 = C20_30.MyValue / 100
        _MyMillingSet.CloseShapeRelen.Less40 = C30_40.MyValue / 100
        _MyMillingSet.CloseShapeRelen.Less50 = C40_50.MyValue / 100
        _MyMillingSet.CloseShapeRelen.Less80 = C50_80.MyValue / 100
        _MyMillingSet.CloseShapeRelen.Less120 = C80_120.MyValue / 100
        _MyMillingSet.CloseShapeRelen.Less200 = C120_200.MyValue / 100
        _MyMillingSet.CloseShapeRelen.Less300 = C200_300.MyValue / 100
        _MyMillingSet.CloseShapeRelen.Less500 = C300_500.MyValue / 100
        _MyMillingSet.CloseShapeRelen.Other = C500.MyValue / 100

        ' The caller of ShowDialog should read MyMillingSet only after getting OK, since only this
        ' handler writes the edits back.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Set this before the form loads, because Load reads from it.
    ''' </summary>
    Public Property MyMillingSet() As xMillingSet
        Get
            Return Me._MyMillingSet
        End Get
        Set(ByVal value As xMillingSet)
            Me._MyMillingSet = value
        End Set
    End Property

    Private Sub ClosedSet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        SetLanguage()

        ' Stored fractions are multiplied by 100 for display; for example, 0.35 shows as 35.
        C0_20.MyValue = _MyMillingSet.CloseShapeRelen.Less20 * 100
        C20_30.MyValue = _MyMillingSet.CloseShapeRelen.Less30 * 100
        C30_40.MyValue = _MyMillingSet.CloseShapeRelen.Less40 * 100
        C40_50.MyValue = _MyMillingSet.CloseShapeRelen.Less50 * 100
        C50_80.MyValue = _MyMillingSet.CloseShapeRelen.Less80 * 100
        C80_120.MyValue = _MyMillingSet.CloseShapeRelen.Less120 * 100
        C120_200.MyValue = _MyMillingSet.CloseShapeRelen.Less200 * 100
        C200_300.MyValue = _MyMillingSet.CloseShapeRelen.Less300 * 100
        C300_500.MyValue = _MyMillingSet.CloseShapeRelen.Less500 * 100
        C500.MyValue = _MyMillingSet.CloseShapeRelen.Other * 100
    End Sub

    Public Sub SetLanguage()
        ' Each caption comes from MyLanguage by three index numbers, so the labels follow the
        ' current language.
        Me.Text = MyLanguage.GetString(9, 0, 0)

        ReLenByClosedBox.Text = MyLanguage.GetString(5, 5, 0)

        C0_20Str.Text = MyLanguage.GetString(5, 5, 1)
        C20_30Str.Text = MyLanguage.GetString(5, 5, 2)
        C30_40Str.Text = MyLanguage.GetString(5, 5, 3)
        C40_50Str.Text = MyLanguage.GetString(5, 5, 4)
        C50_80Str.Text = MyLanguage.GetString(5, 5, 5)
        C80_120Str.Text = MyLanguage.GetString(5, 5, 6)
        C120_200Str.Text = MyLanguage.GetString(5, 5, 7)
        C200_300Str.Text = MyLanguage.GetString(5, 5, 8)
        C300_500Str.Text = MyLanguage.GetString(5, 5, 9)
        C500Str.Text = MyLanguage.GetString(5, 5, 10)

        OK_Button.Text = MyLanguage.GetString(5, 10, 1)
        Cancel_Button.Text = MyLanguage.GetString(5, 10, 2)
    End Sub


End Class
