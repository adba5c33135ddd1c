Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' WinForms under Mono wants one thread: the tests share the X display and its message queue.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Checks the fixed flat look of the inner Button1 and that IsEnabled reads back what was set while
''' Button1 stays enabled after IsEnabled is set to False.
''' </summary>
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
    ''' <summary>
    ''' Counts ValueChanged raises. xUnit builds a new class instance for each test, so every test
    ''' starts from zero.
    ''' </summary>
    Private changes As Integer

    ''' <summary>
    ''' The handler is attached only after Show, so changes made by initializers or during loading
    ''' are not counted. The caller's Using disposes the returned form.
    ''' </summary>
    Private Function Shown(ByVal upDown As TransparentUpDown) As Form
        Dim form As New Form
        form.Controls.Add(upDown)
        form.Show()
        AddHandler upDown.ValueChanged, Sub() changes += 1
        Return form
    End Function

    ''' <summary>
    ''' Looks up a child arrow button by its control name, such as "udUp" or "udDown".
    ''' </summary>
    Private Shared Function Arrow(ByVal upDown As TransparentUpDown, ByVal name As String) As Button
        Return CType(upDown.Controls(name), Button)
    End Function

    Private Shared Function Shows(ByVal upDown As TransparentUpDown) As String
        Return upDown.Controls("lblValue").Text
    End Function

    ' Presses the arrow's left button, lets the form's message loop run, then releases it, as a user holding it does.
    Private Shared Sub Hold(ByVal arrow As Button, ByVal milliseconds As Integer)
        ' OnMouseDown and OnMouseUp are protected, so reflection invokes them with a left-button,
        ' single-click event at point (2,2).
        Dim mouseArgs = {New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0)}
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(arrow, mouseArgs)
        Pump(milliseconds)
        GetType(Control).GetMethod("OnMouseUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(arrow, mouseArgs)
    End Sub

    ''' <summary>
    ''' Application.DoEvents lets timer ticks and other queued messages run on this thread until the
    ''' deadline. Sleep(1) keeps the loop from spinning at full CPU.
    ''' </summary>
    Private Shared Sub Pump(ByVal milliseconds As Integer)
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
            ' Up, up, then down with Increment 2.5 gives 2.5, 5 and then 2.5, so three changes are
            ' counted.
            Arrow(upDown, "udUp").PerformClick()
            Arrow(upDown, "udUp").PerformClick()
            Arrow(upDown, "udDown").PerformClick()
            Assert.Equal(2.5D, upDown.Value)
            Assert.Equal(2.5D.ToString("0.00"), Shows(upDown))
            Assert.Equal(3, changes)
        End Using
    End Sub

    ' FormatString stays Nothing here, so the label shows the general Decimal format.
    <Fact>
    Public Sub StepsClampAtLimitsAndRaiseNothingWhenTextStays()
        Using upDown As New TransparentUpDown With {.Minimum = 0.5D, .Maximum = 10, .Increment = 4, .Value = 9},
              form = Shown(upDown)
            ' 9 + 4 = 13 is clamped to 10. The second up keeps 10, raises no event and leaves
            ' changes at 1.
            Arrow(upDown, "udUp").PerformClick()
            Assert.Equal(10D, upDown.Value)
            Arrow(upDown, "udUp").PerformClick()
            Assert.Equal(1, changes)
            ' Going down from 10 gives 6, then 2, then -2 clamped to the 0.5 minimum, which brings
            ' changes to 4.
            For i = 1 To 3
                Arrow(upDown, "udDown").PerformClick()
            Next
            Assert.Equal(0.5D, upDown.Value)
            Assert.Equal(0.5D.ToString(), Shows(upDown))
            ' At the minimum, this step leaves the value and text unchanged, so changes stays at
            ' 4.
            Arrow(upDown, "udDown").PerformClick()
            Assert.Equal(4, changes)
        End Using
    End Sub

    <Fact>
    Public Sub HoldingAnArrowRepeatsItsStepUntilReleased()
        Using upDown As New TransparentUpDown With {.Maximum = 1000, .Increment = 1, .Value = 500, .ScrollTime = 10},
              form = Shown(upDown)
            ' With ScrollTime 10 ms, a 300 ms hold must step more than twice. The low bound allows
            ' for timer jitter. Pump(100) then shows that stepping stops on release.
            Hold(Arrow(upDown, "udUp"), 300)
            Dim released = upDown.Value
            Assert.True(released > 502D, $"only {released} after holding the up arrow")
            Pump(100)
            Assert.Equal(released, upDown.Value)
            Hold(Arrow(upDown, "udDown"), 300)
            Assert.True(upDown.Value < released - 2D, $"only {upDown.Value} after holding the down arrow")
        End Using
    End Sub

    <Fact>
    Public Sub ScrollTimeBelowOneBecomesOneAndHoldStillRepeats()
        Using upDown As New TransparentUpDown With {.Maximum = 1000, .Increment = 1, .ScrollTime = 0},
              form = Shown(upDown)
            ' ScrollTime 0 reads back as 1.
            Assert.Equal(1, upDown.ScrollTime)
            ' Even at this shortest interval, a 100 ms hold must lift Value above 1.
            Hold(Arrow(upDown, "udUp"), 100)
            Assert.True(upDown.Value > 1D)
        End Using
    End Sub

    <Fact>
    Public Sub ValueFromCallerIsShownFormattedOnLoadAndWhenSet()
        ' Value 3 is set before loading and must already show as "3.0". The later set to 7 is the
        ' only counted change.
        Using upDown As New TransparentUpDown With {.FormatString = "0.0", .Value = 3},
              form = Shown(upDown)
            Assert.Equal(3D.ToString("0.0"), Shows(upDown))
            upDown.Value = 7
            Assert.Equal(7D, upDown.Value)
            Assert.Equal(7D.ToString("0.0"), Shows(upDown))
            Assert.Equal(1, changes)
        End Using
    End Sub
End Class
