''' <summary>
''' Modal dialog that edits one Double through a single DoubleEditBox control. Every public property
''' passes straight through to that control, or to the form's own title, so the dialog keeps no
''' state of its own. A caller configures the unit, value, start, end, step and item list, then
''' shows the dialog. It reads MyValue back after DialogResult comes back OK.
''' </summary>
Public Class DoubleEdit


    ''' <summary>
    ''' DialogResult must be set before Close so that ShowDialog's return value reports the button
    ''' that ended the dialog.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Property Unit() As String
        Get
            Return Me.DoubleEditBox.Unit
        End Get
        Set(ByVal value As String)
            Me.DoubleEditBox.Unit = value
        End Set
    End Property

    Public Property MyValue() As Double
        Get
            Return Me.DoubleEditBox.MyValue
        End Get
        Set(ByVal value As Double)
            Me.DoubleEditBox.MyValue = value
        End Set
    End Property

    ''' <summary>
    ''' Start, end and step are forwarded as given; this form does no checking that start is below
    ''' end or that step is positive.
    ''' </summary>
    Public Property MyStartValue() As Double
        Get
            Return Me.DoubleEditBox.StartValue
        End Get
        Set(ByVal value As Double)
            Me.DoubleEditBox.StartValue = value
        End Set
    End Property

    Public Property MyEndValue() As Double
        Get
            Return Me.DoubleEditBox.EndValue
        End Get
        Set(ByVal value As Double)
            Me.DoubleEditBox.EndValue = value
        End Set
    End Property

    Public Property MyStepValue() As Double
        Get
            Return Me.DoubleEditBox.StepValue
        End Get
        Set(ByVal value As Double)
            Me.DoubleEditBox.StepValue = value
        End Set
    End Property

    ''' <summary>
    ''' The ArrayList reference itself is handed over in both directions, so the caller and the edit
    ''' box work on the same list object.
    ''' </summary>
    Public Property MyList() As ArrayList
        Get
            Return Me.DoubleEditBox.ItemList
        End Get
        Set(ByVal value As ArrayList)
            Me.DoubleEditBox.ItemList = value
        End Set
    End Property

    ''' <summary>
    ''' MyText just renames the form's own Text, which sets the dialog's title bar.
    ''' </summary>
    Public Property MyText() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property
    ''' <summary>
    ''' The Load handler is empty, so titles and labels here come only from the designer or from
    ''' MyText.
    ''' </summary>
    Private Sub DoubleEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
