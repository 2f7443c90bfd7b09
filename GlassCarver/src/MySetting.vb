''' <summary>
''' Edits General.MySet in a PropertyGrid. The grid writes each change into MySet at once; OK
''' saves MySet to Data\Setting.sav.
''' </summary>
Public Class MySetting
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        General.MySet.SaveMe()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub MySetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetLanguage()
        PropertyGrid1.SelectedObject = General.MySet
    End Sub

    Private Sub SetLanguage()
        Me.Text = General.MyLanguage.GetString(1, 3, 3)
        OK_Button.Text = General.MyLanguage.GetString(5, 10, 1)
        Cancel_Button.Text = General.MyLanguage.GetString(5, 10, 2)
    End Sub
End Class
