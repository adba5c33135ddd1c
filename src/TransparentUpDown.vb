''' <summary>
''' A numeric up/down control that shows a Decimal value in lblValue, formatted with FormatString. A
''' click on either arrow steps the value once. Holding an arrow down starts a timer that repeats
''' that step every ScrollTime milliseconds until the mouse is released. Each step adds or subtracts
''' Increment and clamps the result to Maximum or Minimum. Every change to the label's text raises
''' ValueChanged.
''' </summary>
Public Class TransparentUpDown
    Private _value As Decimal
    Private _minimum As Decimal
    Private _maximum As Decimal
    Private _increment As Decimal
    Private _formatstring As String
    ''' <summary>
    ''' The default is 1 because a Windows Forms timer's Interval must be positive.
    ''' </summary>
    Private _scrolltime As Integer = 1
    ''' <summary>
    ''' Records which arrow is held, so the single tick handler knows which direction to repeat.
    ''' </summary>
    Private lastButtonPressed As String
    Private WithEvents timerButtons As New System.Windows.Forms.Timer

    Public Event ValueChanged()


    Private Sub lblValue_TextChanged(ByVal sender As Object, _
     ByVal e As System.EventArgs) Handles lblValue.TextChanged
        ' The label's Text setter raises TextChanged only when the text differs. Stepping at a
        ' limit therefore leaves the text unchanged and raises no event.
        RaiseEvent ValueChanged()
    End Sub

    Private Sub TransparentUpDown_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _value = Me.Value
        lblValue.Text = _value.ToString(FormatString)
    End Sub

    Private Sub udUp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles udUp.MouseDown
        timerButtons.Interval = _scrolltime
        lastButtonPressed = "ArrowUp"
        timerButtons.Start()
    End Sub

    Private Sub udUp_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles udUp.MouseUp
        timerButtons.Stop()
    End Sub

    Private Sub udDown_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles udDown.MouseDown
        timerButtons.Interval = _scrolltime
        lastButtonPressed = "ArrowDown"
        timerButtons.Start()
    End Sub

    Private Sub udDown_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles udDown.MouseUp
        timerButtons.Stop()
    End Sub

    ''' <summary>
    ''' Calls the click handlers directly with Nothing arguments. This is safe because neither
    ''' handler reads its arguments.
    ''' </summary>
    Private Sub timerButtons_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timerButtons.Tick
        Select Case lastButtonPressed
            Case "ArrowUp"
                udUp_Click(Nothing, Nothing)
            Case "ArrowDown"
                udDown_Click(Nothing, Nothing)
        End Select
    End Sub

    Public Property Value() As Decimal
        Get
            Return _value
        End Get
        Set(ByVal myValue As Decimal)
            ' This setter does not clamp the value, so it can lie outside Minimum and Maximum.
            _value = myValue
            lblValue.Text = _value.ToString(_formatstring)
        End Set
    End Property

    Private Sub udUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles udUp.Click
        _value = _value + _increment
        ' With value 9.5, increment 1 and maximum 10, the sum 10.5 is clamped to 10.
        If _value > _maximum Then _value = _maximum
        lblValue.Text = _value.ToString(_formatstring)
    End Sub

    Private Sub udDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles udDown.Click
        _value = _value - _increment
        ' With value 0.5, increment 1 and minimum 0, the result -0.5 is raised to 0.
        If _value < _minimum Then _value = _minimum
        lblValue.Text = _value.ToString(_formatstring)
    End Sub

    Public Property Minimum() As Decimal
        Get
            Return _minimum
        End Get
        Set(ByVal myMinimum As Decimal)
            _minimum = myMinimum
        End Set
    End Property

    Public Property Maximum() As Decimal
        Get
            Return _maximum
        End Get
        Set(ByVal myMaximum As Decimal)
            _maximum = myMaximum
        End Set
    End Property

    Public Property Increment() As Decimal
        Get
            Return _increment
        End Get
        Set(ByVal myIncrement As Decimal)
            _increment = myIncrement
        End Set
    End Property

    Public Property FormatString() As String
        Get
            Return _formatstring
        End Get
        Set(ByVal myFormatstring As String)
            _formatstring = myFormatstring
        End Set
    End Property

    Public Property ScrollTime() As Integer
        Get
            Return _scrolltime
        End Get
        Set(ByVal value As Integer)
            ' Zero or a negative value becomes 1, so the timer Interval set on MouseDown is always
            ' valid.
            If value < 1 Then value = 1
            _scrolltime = value
        End Set
    End Property

End Class
