''' <summary>
''' Drop-down list that offers the EmeryCutterType names from V to O and keeps the chosen value in a
''' field, using each value's number as its item index. Every Enter rebuilds the items and reselects
''' the stored value, and picking an item stores its index back.
''' </summary>
Public Class EmeryCutterTypeBox
    Inherits System.Windows.Forms.ComboBox
    Private _MyEmeryCutterType As EmeryCutterType = EmeryCutterType.V
    Public Sub New()
        MyBase.new()
        MyBase.DropDownStyle = ComboBoxStyle.DropDownList
        Call EmeryCutterTypeBox_Enter(Nothing, Nothing)
    End Sub
    Public Property MyEmeryCutterType() As EmeryCutterType
        Get
            Return _MyEmeryCutterType
        End Get
        Set(ByVal value As EmeryCutterType)
            _MyEmeryCutterType = value
            Try
                ' With no items yet, only the field changes and the next Enter selects it; if the
                ' value has no matching item, the Catch drops the selection change but the field
                ' keeps the value.
                If Me.Items.Count > 0 Then MyBase.SelectedIndex = value
            Catch ex As Exception
            End Try

        End Set
    End Property

    Private Sub EmeryCutterTypeBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter
        MyBase.Items.Clear()
        For i As EmeryCutterType = EmeryCutterType.V To EmeryCutterType.O
            MyBase.Items.Add(i.ToString)
        Next
        MyBase.SelectedIndex = _MyEmeryCutterType
    End Sub

    Private Sub EmeryCutterTypeBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SelectedIndexChanged
        _MyEmeryCutterType = MyBase.SelectedIndex
    End Sub
End Class
