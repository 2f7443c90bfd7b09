''' <summary>
''' Modal dialog for two numeric settings and an on/off flag. Each public property reads and writes
''' a child control directly rather than a field, so a caller sets values before showing the dialog
''' and reads them back once it closes. The dialog's DialogResult tells the caller whether to use
''' those values.
''' </summary>
Public Class CreateGcodeSet

    ''' <summary>
    ''' Setting DialogResult before Close is what ShowDialog hands back to the caller, letting it
    ''' tell OK from Cancel.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The flag is the speed control's Enabled state itself, so clearing it greys out that input
    ''' instead of storing a separate Boolean.
    ''' </summary>
    Public Property HaveZeroDown() As Boolean
        Get
            Return Me.ZeroDownSpeed.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.ZeroDownSpeed.Enabled = value
        End Set
    End Property

    Public Property MyZeroDownSpeed() As Double
        Get
            Return Me.ZeroDownSpeed.MyValue
        End Get
        Set(ByVal value As Double)
            Me.ZeroDownSpeed.MyValue = value
        End Set
    End Property

    Public Property OffsetDis() As Double
        Get
            Return Me.OffsetDistance.MyValue
        End Get
        Set(ByVal value As Double)
            Me.OffsetDistance.MyValue = value
        End Set
    End Property



    ''' <summary>
    ''' Captions are fetched from General.MyLanguage when the form loads, so they replace any text
    ''' given to these controls beforehand.
    ''' </summary>
    Private Sub CreateGcodeSet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = General.MyLanguage.GetString(11, 0, 0)
        Me.ZeroDownSpeedStr.Text = General.MyLanguage.GetString(11, 1, 1)
        Me.OffsetDistanceStr.Text = General.MyLanguage.GetString(11, 1, 2)
        Me.OK_Button.Text = General.MyLanguage.GetString(11, 2, 1)
        Me.Cancel_Button.Text = General.MyLanguage.GetString(11, 2, 2)
    End Sub

End Class
