''' <summary>
''' Dialog that collects a plate length and width and, on OK, turns them into a rectangular polyline
''' on layer "PLATE", which callers read through NowPlate after the dialog closes. Captions come
''' from the language table when the form loads.
''' </summary>
Public Class PlateEdit

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The plate is built before the dialog closes, so NowPlate is filled by the time the
        ' caller checks for an OK result.
        Call GetPlate()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub PlateEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call SetLanguage()
    End Sub
    Private Sub SetLanguage()
        Me.Text = General.MyLanguage.GetString(1, 11, 0)
        LengthStr.Text = General.MyLanguage.GetString(1, 11, 1)
        WidthStr.Text = General.MyLanguage.GetString(1, 11, 2)
        OK_Button.Text = General.MyLanguage.GetString(1, 11, 5)
        Cancel_Button.Text = General.MyLanguage.GetString(1, 11, 6)
    End Sub

    ''' <summary>
    ''' Cancel never assigns this.
    ''' </summary>
    Private _NowPlate As xPolyline = Nothing
    Public ReadOnly Property NowPlate() As xPolyline
        Get
            Return Me._NowPlate
        End Get
    End Property
    Private Sub GetPlate()
        Dim aPoints As New ArrayList
        Dim aRadius As New ArrayList
        Dim aPoint As xPoint

        ' If either size is zero or negative, no corners are added and the polyline gets an empty
        ' point list.
        If Me.LengthBox.MyValue > 0 And Me.WidthBox.MyValue > 0 Then
            ' With length 100 and width 50, the points are (0,0), (100,0), (100,50), (0,50) and
            ' (0,0) again, repeating the start point.
            aPoint = New xPoint(0, 0)
            aPoints.Add(aPoint)
            aPoint = New xPoint(Me.LengthBox.MyValue, 0)
            aPoints.Add(aPoint)
            aPoint = New xPoint(Me.LengthBox.MyValue, Me.WidthBox.MyValue)
            aPoints.Add(aPoint)
            aPoint = New xPoint(0, Me.WidthBox.MyValue)
            aPoints.Add(aPoint)
            aPoint = New xPoint(0, 0)
            aPoints.Add(aPoint)
        End If
        ' No radius values are passed, so aRadius is always empty here.
        Me._NowPlate = New xPolyline(aPoints, aRadius, 0, True)
        Me._NowPlate.Layer = "PLATE"
    End Sub
End Class
