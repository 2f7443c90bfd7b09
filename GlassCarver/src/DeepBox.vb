''' <summary>
''' A drop-down-only combo box that offers four fixed groove depth modes and keeps the chosen one in
''' _MySel as a DeepType. Setting MySel writes the enum's number straight into SelectedIndex, and
''' user picks flow back through SelectedIndexChanged, so the item order must match the DeepType
''' order. Gaining focus rebuilds the items and reapplies the stored mode.
''' </summary>
Public Class DeepBox
    Inherits ComboBox

    Private _MySel As DeepType

    Public Sub New()
        MyBase.New()
        DropDownStyle = ComboBoxStyle.DropDownList
        Items.Clear()
        If Not Items.Contains("单深度沟槽") Then Items.Add("单深度沟槽")
        If Not Items.Contains("定数波浪槽") Then Items.Add("定数波浪槽")
        If Not Items.Contains("定长波浪槽") Then Items.Add("定长波浪槽")
        If Not Items.Contains("距离与深度波浪列表") Then Items.Add("距离与深度波浪列表")
        MySel = DeepType.SingleDeep
    End Sub

    Public Property MySel As DeepType
        Get
            Return _MySel
        End Get
        Set(ByVal value As DeepType)
            _MySel = value
            ' The enum value is used directly as the list index, so a value below -1 or above 3
            ' makes SelectedIndex throw.
            Me.SelectedIndex = _MySel
        End Set
    End Property

    Private Sub DeepBox_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        Items.Clear()
        If Not Items.Contains("单深度沟槽") Then Items.Add("单深度沟槽")
        If Not Items.Contains("定数波浪槽") Then Items.Add("定数波浪槽")
        If Not Items.Contains("定长波浪槽") Then Items.Add("定长波浪槽")
        If Not Items.Contains("距离与深度波浪列表") Then Items.Add("距离与深度波浪列表")
        MySel = _MySel
    End Sub

    Private Sub DeepBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Me.SelectedIndexChanged
        Try
            ' Clamps the index between the values of SingleDeep and TwoDeep before storing it, so
            ' a user choice never sets _MySel outside that range.
            _MySel = CType(Math.Max(Math.Min(SelectedIndex, DeepType.TwoDeep), DeepType.SingleDeep), DeepType)
        Catch ex As Exception

        End Try
    End Sub
End Class
