''' <summary>
''' Edits General.MySet in a PropertyGrid. The grid writes each change into MySet at once; OK
''' saves MySet to Data\Setting.sav; closing any other way puts back the values MySet had when the
''' dialog opened.
''' </summary>
Public Class MySetting
    Private _OldValues As New Hashtable

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        General.MySet.SaveMe()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub MySetting_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        If Me.DialogResult <> System.Windows.Forms.DialogResult.OK Then
            For Each P As System.ComponentModel.PropertyDescriptor In System.ComponentModel.TypeDescriptor.GetProperties(General.MySet)
                If Not Object.Equals(P.GetValue(General.MySet), _OldValues(P.Name)) Then P.SetValue(General.MySet, _OldValues(P.Name))
            Next
        End If
    End Sub

    Private Sub MySetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetLanguage()
        For Each P As System.ComponentModel.PropertyDescriptor In System.ComponentModel.TypeDescriptor.GetProperties(General.MySet)
            _OldValues(P.Name) = P.GetValue(General.MySet)
        Next
        PropertyGrid1.SelectedObject = General.MySet
    End Sub

    Private Sub SetLanguage()
        Me.Text = General.MyLanguage.GetString(1, 3, 3)
        OK_Button.Text = General.MyLanguage.GetString(5, 10, 1)
        Cancel_Button.Text = General.MyLanguage.GetString(5, 10, 2)
    End Sub
End Class
