''' <summary>
''' Dialog for choosing a start point: the combo box lists the start point type names, and MySp
''' mirrors the selection both ways, so a caller can set MySp before showing the dialog and read it
''' back after OK.
''' </summary>
Public Class StartPointSet

    '确定按钮
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    '取消按钮
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private _MySp As StartPointType = StartPointType.左下角点

    Public Property MySp() As StartPointType
        Get
            Return _MySp
        End Get
        Set(ByVal value As StartPointType)
            _MySp = value
            Try
                ' Before Load fills the combo, the value is only stored, and Load applies it.
                If (StartPointCombo.Items.Count > 0) Then
                    StartPointCombo.SelectedIndex = _MySp
                End If
            Catch ex As Exception

            End Try
        End Set
    End Property

    Private Sub StartPointSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        StartPointCombo.Items.Clear()
        ' Items are added in value order, so each item's index maps back to a start point value.
        For i As StartPointType = StartPointType.左下角点 To StartPointType.RightTop
            StartPointCombo.Items.Add(i.ToString)
        Next
        StartPointCombo.SelectedIndex = _MySp

    End Sub

    Private Sub StartPointCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartPointCombo.SelectedIndexChanged
        ' The index is stored as a start point value and becomes -1 if nothing is selected.
        _MySp = StartPointCombo.SelectedIndex
    End Sub
End Class
