Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' WinForms under Mono wants one thread: the tests share the X display and its message queue.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class TransparentButtonTests
    <Fact>
    Public Sub ShowsFlatBlackButtonAndOnlyStoresIsEnabled()
        Using form As New Form, control As New TransparentButton
            form.Controls.Add(control)
            form.Show()
            Dim button1 = CType(control.Controls("Button1"), Button)
            Assert.Equal("Button1", button1.Text)
            Assert.Equal(Color.Black, button1.BackColor)
            Assert.Equal(Color.Silver, button1.ForeColor)
            Assert.Equal(9.0F, button1.Font.Size)
            Assert.Equal(FlatStyle.Flat, button1.FlatStyle)
            Assert.Equal(0, button1.FlatAppearance.BorderSize)
            Assert.Equal(Color.Maroon, button1.FlatAppearance.MouseDownBackColor)
            Assert.Equal(Color.FromArgb(36, 38, 37), button1.FlatAppearance.MouseOverBackColor)
            Assert.Equal(Color.Transparent, control.BackColor)
            control.IsEnabled = True
            Assert.True(control.IsEnabled)
            control.IsEnabled = False
            Assert.False(control.IsEnabled)
            Assert.True(button1.Enabled)
        End Using
    End Sub
End Class

Public Class TransparentUpDownTests
    Private changes As Integer

    Private Function Shown(upDown As TransparentUpDown) As Form
        Dim form As New Form
        form.Controls.Add(upDown)
        form.Show()
        AddHandler upDown.ValueChanged, Sub() changes += 1
        Return form
    End Function

    Private Shared Function Arrow(upDown As TransparentUpDown, name As String) As Button
        Return CType(upDown.Controls(name), Button)
    End Function

    Private Shared Function Shows(upDown As TransparentUpDown) As String
        Return upDown.Controls("lblValue").Text
    End Function

    ' Raises the arrow's own MouseDown or MouseUp, as a press or release of the left button does.
    Private Shared Sub Mouse(arrow As Button, onMouse As String)
        GetType(Control).GetMethod(onMouse, BindingFlags.Instance Or BindingFlags.NonPublic) _
            .Invoke(arrow, {New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0)})
    End Sub

    Private Shared Sub Pump(milliseconds As Integer)
        Dim stopAt = DateTime.Now.AddMilliseconds(milliseconds)
        Do While DateTime.Now < stopAt
            Application.DoEvents()
            Threading.Thread.Sleep(1)
        Loop
    End Sub

    <Fact>
    Public Sub ClickOnArrowsStepsByIncrementAndShowsFormattedValue()
        Using upDown As New TransparentUpDown With {.Maximum = 10, .Increment = 2.5D, .FormatString = "0.00"},
              form = Shown(upDown)
            Arrow(upDown, "udUp").PerformClick()
            Arrow(upDown, "udUp").PerformClick()
            Arrow(upDown, "udDown").PerformClick()
            Assert.Equal(2.5D, upDown.Value)
            Assert.Equal(2.5D.ToString("0.00"), Shows(upDown))
            Assert.Equal(3, changes)
        End Using
    End Sub

    <Fact>
    Public Sub StepsClampAtLimitsAndRaiseNothingWhenTextStays()
        Using upDown As New TransparentUpDown With {.Minimum = 1, .Maximum = 10, .Increment = 4, .Value = 9},
              form = Shown(upDown)
            Arrow(upDown, "udUp").PerformClick()
            Assert.Equal(10D, upDown.Value)
            Arrow(upDown, "udUp").PerformClick()
            Assert.Equal(1, changes)
            For i = 1 To 3
                Arrow(upDown, "udDown").PerformClick()
            Next
            Assert.Equal(1D, upDown.Value)
            Assert.Equal("1", Shows(upDown))
            Arrow(upDown, "udDown").PerformClick()
            Assert.Equal(4, changes)
        End Using
    End Sub

    <Fact>
    Public Sub NothingFormatStringGivesGeneralFormat()
        Using upDown As New TransparentUpDown With {.Maximum = 10, .Increment = 1, .Value = 1.5D},
              form = Shown(upDown)
            Assert.Equal(1.5D.ToString(), Shows(upDown))
            Arrow(upDown, "udUp").PerformClick()
            Assert.Equal(2.5D.ToString(), Shows(upDown))
        End Using
    End Sub

    <Fact>
    Public Sub HoldingAnArrowRepeatsItsStepUntilReleased()
        Using upDown As New TransparentUpDown With {.Maximum = 1000, .Increment = 1, .Value = 500, .ScrollTime = 10},
              form = Shown(upDown)
            Mouse(Arrow(upDown, "udUp"), "OnMouseDown")
            Pump(300)
            Mouse(Arrow(upDown, "udUp"), "OnMouseUp")
            Dim released = upDown.Value
            Assert.True(released > 502D, $"only {released} after holding the up arrow")
            Pump(100)
            Assert.Equal(released, upDown.Value)
            Mouse(Arrow(upDown, "udDown"), "OnMouseDown")
            Pump(300)
            Mouse(Arrow(upDown, "udDown"), "OnMouseUp")
            Assert.True(upDown.Value < released - 2D, $"only {upDown.Value} after holding the down arrow")
        End Using
    End Sub

    <Fact>
    Public Sub ScrollTimeBelowOneBecomesOneAndHoldStillRepeats()
        Using upDown As New TransparentUpDown With {.Maximum = 1000, .Increment = 1, .ScrollTime = 0},
              form = Shown(upDown)
            Assert.Equal(1, upDown.ScrollTime)
            Mouse(Arrow(upDown, "udUp"), "OnMouseDown")
            Pump(100)
            Mouse(Arrow(upDown, "udUp"), "OnMouseUp")
            Assert.True(upDown.Value > 1D)
        End Using
    End Sub

    <Fact>
    Public Sub ValueFromCallerIsShownAndFormattedOnLoad()
        Using upDown As New TransparentUpDown With {.FormatString = "0.0", .Value = 3}
            Using form = Shown(upDown)
                Assert.Equal(3D.ToString("0.0"), Shows(upDown))
                upDown.Value = 7
                Assert.Equal(7D, upDown.Value)
                Assert.Equal("7", Shows(upDown))
                Assert.Equal(1, changes)
            End Using
        End Using
    End Sub
End Class
