Imports System.Drawing
Imports System.Windows.Forms
Imports ProjectControls

' Hosts both controls on a dark form and writes each new Value of the up/down control to standard output.
Module Program
    Sub Main()
        Dim upDown As New TransparentUpDown With {.Location = New Point(20, 20), .Minimum = 0, .Maximum = 10,
            .Increment = 0.5D, .FormatString = "0.0", .ScrollTime = 100}
        AddHandler upDown.ValueChanged, Sub() Console.WriteLine(upDown.Value)
        Dim form As New Form With {.Text = "ProjectControls example", .BackColor = Color.FromArgb(40, 40, 60),
            .ClientSize = New Size(200, 80)}
        form.Controls.Add(upDown)
        form.Controls.Add(New TransparentButton With {.Location = New Point(20, 45)})
        Application.Run(form)
    End Sub
End Module
