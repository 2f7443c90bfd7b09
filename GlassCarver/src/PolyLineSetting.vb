''' <summary>
''' Asks what an open polyline is to become: closed, a marker line, or a kerf line (left, right or
''' none, optionally reversed). xPolyline.SetLoopOrKerf reads the choice after OK.
''' </summary>
Public Class PolyLineSetting

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The picture of the polyline shown beside the choices.
    ''' </summary>
    Public WriteOnly Property Img() As Image
        Set(ByVal value As Image)
            Me.PictureBox1.Image = value
        End Set
    End Property

    Private Sub PolyLineSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OK_Button.Text = General.MyLanguage.GetString(5, 10, 1)
        Cancel_Button.Text = General.MyLanguage.GetString(5, 10, 2)
    End Sub
End Class
