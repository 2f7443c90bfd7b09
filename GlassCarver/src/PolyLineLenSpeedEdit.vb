' Dialog that shows a polyline one segment at a time and lets the user edit each segment's length
' value and speed. Assigning NowPolyLine fills the controls for segment 1 and bounds the segment
' selector. Moving the selector reloads the preview image and both values, and leaving either edit
' box writes its value back to the polyline at the selected index.
Imports SmartX3.SmartX3TabCtl
Public Class PolyLineLenSpeedEdit

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private _NowPolyLine As xPolyline = Nothing

    Public Property NowPolyLine() As xPolyline
        Get
            Return _NowPolyLine
        End Get
        Set(ByVal value As xPolyline)
            _NowPolyLine = value
            If _NowPolyLine IsNot Nothing Then
                ' Segment 1 is loaded explicitly because setting LineNum.Value to 1 raises no
                ' ValueChanged when the value is already 1.
                Me.DrawBox.Image = _NowPolyLine.GetImage(1)
                Me.Length.MyValue = _NowPolyLine.GetStep(1)
                Me.Speed.MyValue = _NowPolyLine.GetSpeed(1)
                Me.LineNum.Minimum = 1
                ' Indexes address the segments between consecutive points, so a polyline with 5
                ' points gives segments 1 to 4.
                Me.LineNum.Maximum = _NowPolyLine.Points.Count - 1
                Me.LineNum.Value = 1
            End If
        End Set
    End Property
    
    Private Sub PolyLineLenSpeedEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetLanguage()
    End Sub
    Private Sub SetLanguage()

        ' Every caption is read from group 5, 30 of the language table, picked by the last
        ' argument.
        Me.Text = MyLanguage.GetString(5, 30, 0)
        Me.LineNumStr.Text = MyLanguage.GetString(5, 30, 1)
        Me.EditBox.Text = MyLanguage.GetString(5, 30, 2)
        Me.LengthStr.Text = MyLanguage.GetString(5, 30, 3)
        Me.SpeedStr.Text = MyLanguage.GetString(5, 30, 4)
        Me.OK_Button.Text = MyLanguage.GetString(5, 30, 10)
        Me.Cancel_Button.Text = MyLanguage.GetString(5, 30, 11)
    End Sub

    Private Sub LineNum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LineNum.ValueChanged
        Dim i As Integer = CInt(Me.LineNum.Value)
        If Me._NowPolyLine IsNot Nothing Then
            Me.DrawBox.Image = Me._NowPolyLine.GetImage(i)
            Me.Length.MyValue = Me._NowPolyLine.GetStep(i)
            Me.Speed.MyValue = Me._NowPolyLine.GetSpeed(i)
        End If
    End Sub

    ''' <summary>
    ''' The value is written back when focus leaves rather than on OK, so a change is already
    ''' applied to the polyline whether the dialog later closes with OK or Cancel.
    ''' </summary>
    Private Sub Length_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Length.LostFocus
        Dim i As Integer = CInt(Me.LineNum.Value)
        If Me._NowPolyLine IsNot Nothing Then
            Me._NowPolyLine.SetStep(i, Me.Length.MyValue)
        End If
    End Sub

    Private Sub Speed_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Speed.LostFocus
        Dim i As Integer = CInt(Me.LineNum.Value)
        If Me._NowPolyLine IsNot Nothing Then
            Me._NowPolyLine.SetSpeed(i, Me.Speed.MyValue)

        End If
    End Sub

    Private Sub Speed_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Length_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

End Class
