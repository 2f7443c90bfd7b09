''' <summary>
''' A combo box that edits one Double, shown rounded to _XsWs decimals and followed by the unit when
''' one is set. Its drop-down comes from ItemList when that has entries, and otherwise from a range
''' built from StartValue, EndValue and StepValue. Each of those setters rebuilds the list through
''' SetItems. Gaining focus shows the bare number for editing and keystrokes are filtered. Typed or
''' picked text is only taken into _MyValue when focus leaves.
''' </summary>
<ComClass()> _
Public Class DoubleBox
    Inherits ComboBox

    ''' <summary>
    ''' 内部成员
    ''' </summary>
    ''' <remarks></remarks>
    Private _MyValue As Double = 1   '值
    Private _Unit As String = ""     '单位
    Private _LessZero As Boolean = True
    Private _StartValue As Double = 0
    Private _EndValue As Double = 10
    Private _StepValue As Double = 0
    Private _ItemList As New ArrayList
    Private _XsWs As Integer = 3 '小数精度

    Public Sub New()
        MyBase.New()
        Me.DoubleBuffered = True
        SetItems()
        If _Unit = "" Then
            Me.Text = Math.Round(_MyValue, _XsWs)
        Else
            Me.Text = Math.Round(_MyValue, _XsWs) & " " & _Unit
        End If
    End Sub

    ''' <summary>
    ''' ItemList wins whenever it has entries; otherwise a range is generated only while the step is
    ''' positive, and with neither the existing items are left untouched.
    ''' </summary>
    Private Sub SetItems()
        If _ItemList.Count > 0 Then
            Me.Items.Clear()
            For Each itm As Double In _ItemList
                Me.Items.Add(Math.Round(itm, _XsWs))
            Next
        Else
            If _StepValue > 0 Then
                Me.Items.Clear()
                ' These corrections write back into the fields, so the getters then report the
                ' adjusted values. Example: start 0, end 1, step 5 makes the step 0.1; start 10,
                ' end 0, step 2 makes it -2, listing 10, 8, 6, 4, 2, 0.
                If _StartValue = _EndValue Then _EndValue = _StartValue + 10
                If Math.Abs(_StepValue) > Math.Abs(_EndValue - _StartValue) Then _StepValue = Math.Abs(_EndValue - _StartValue) / 10
                If _EndValue < _StartValue Then _StepValue = Math.Abs(_StepValue) * -1
                For t As Double = _StartValue To _EndValue Step _StepValue
                    Me.Items.Add(Math.Round(t, _XsWs))
                Next
            End If
        End If
    End Sub

    Public Property MyValue As Double
        Get
            ' The XsWs setter clamps to 1 through 12 and the initial value is 3, so this branch is
            ' the one that runs.
            If _XsWs > 0 Then
                Return Math.Round(_MyValue, _XsWs)
            Else
                Return _MyValue
            End If
        End Get
        Set(ByVal value As Double)
            _MyValue = value
            If _Unit = "" Then
                Me.Text = Math.Round(_MyValue, _XsWs)
            Else
                Me.Text = Math.Round(_MyValue, _XsWs) & " " & _Unit
            End If
        End Set
    End Property

    Public Property StartValue As Double
        Get
            Return _StartValue
        End Get
        Set(ByVal value As Double)
            _StartValue = value
            Call SetItems()
        End Set
    End Property

    Public Property EndValue As Double
        Get
            Return _EndValue
        End Get
        Set(ByVal value As Double)
            _EndValue = value
            Call SetItems()
        End Set
    End Property

    Public Property StepValue As Double
        Get
            Return _StepValue
        End Get
        Set(ByVal value As Double)
            ' Stored as a magnitude; SetItems later picks the counting direction from whether
            ' EndValue is below StartValue.
            _StepValue = Math.Max(Math.Abs(value), 0)
            Call SetItems()
        End Set
    End Property

    Public Property ItemList As ArrayList
        Get
            Return _ItemList
        End Get
        Set(value As ArrayList)
            _ItemList = value
            Call SetItems()
        End Set
    End Property

    Public Property XsWs As Integer
        Get
            Return _XsWs
        End Get
        Set(ByVal value As Integer)
            ' The current items and text are not rebuilt here; the new precision applies from the
            ' next SetItems or text update.
            _XsWs = Math.Min(Math.Max(value, 1), 12)          '小数精度
        End Set
    End Property

    Public Property Unit As String
        Get
            Return _Unit
        End Get
        Set(ByVal value As String)
            _Unit = value
            If _Unit = "" Then
                Me.Text = Math.Round(_MyValue, _XsWs)
            Else
                Me.Text = Math.Round(_MyValue, _XsWs) & " " & _Unit
            End If
        End Set
    End Property

    Public Property LessZero As Boolean
        Get
            Return _LessZero
        End Get
        Set(ByVal value As Boolean)
            _LessZero = value
        End Set
    End Property

    Private Sub DoubleBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        ' Drops the unit suffix so the user edits the plain number.
        Me.Text = _MyValue
    End Sub

    Private Sub DoubleBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Accepts digits, the point and backspace, plus a minus sign when LessZero is set; any
        ' other key is discarded.
        Dim InpStr As String = "0123456789." & Chr(8)
        If _LessZero Then InpStr = "-" & InpStr
        If InpStr.IndexOf(e.KeyChar) = -1 Then e.Handled = True
    End Sub

    Private Sub DoubleBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus
        ' Val reads only the leading number, so "2.5 mm" gives 2.5 and text with no number gives
        ' 0.
        _MyValue = Math.Round(Val(Me.Text), _XsWs)
        If _Unit = "" Then
            Me.Text = Math.Round(_MyValue, _XsWs)
        Else
            Me.Text = Math.Round(_MyValue, _XsWs) & " " & _Unit
        End If
    End Sub

End Class
