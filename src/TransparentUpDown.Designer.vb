<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TransparentUpDown
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TransparentUpDown))
        Me.lblValue = New System.Windows.Forms.Label
        Me.udDown = New System.Windows.Forms.Button
        Me.udUp = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblValue
        '
        Me.lblValue.BackColor = System.Drawing.Color.Transparent
        Me.lblValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValue.ForeColor = System.Drawing.Color.Silver
        Me.lblValue.Location = New System.Drawing.Point(1, -3)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(30, 19)
        Me.lblValue.TabIndex = 0
        Me.lblValue.Text = "0"
        Me.lblValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'udDown
        '
        Me.udDown.AutoSize = True
        Me.udDown.BackgroundImage = CType(resources.GetObject("udDown.BackgroundImage"), System.Drawing.Image)
        Me.udDown.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.udDown.FlatAppearance.BorderSize = 0
        Me.udDown.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Red
        Me.udDown.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Silver
        Me.udDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.udDown.Location = New System.Drawing.Point(33, 8)
        Me.udDown.Name = "udDown"
        Me.udDown.Size = New System.Drawing.Size(12, 6)
        Me.udDown.TabIndex = 24
        Me.udDown.UseVisualStyleBackColor = True
        '
        'udUp
        '
        Me.udUp.AutoSize = True
        Me.udUp.BackgroundImage = CType(resources.GetObject("udUp.BackgroundImage"), System.Drawing.Image)
        Me.udUp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.udUp.FlatAppearance.BorderSize = 0
        Me.udUp.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Red
        Me.udUp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Silver
        Me.udUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.udUp.Location = New System.Drawing.Point(33, 1)
        Me.udUp.Name = "udUp"
        Me.udUp.Size = New System.Drawing.Size(12, 6)
        Me.udUp.TabIndex = 23
        Me.udUp.UseVisualStyleBackColor = True
        '
        'TransparentUpDown
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.udDown)
        Me.Controls.Add(Me.udUp)
        Me.Controls.Add(Me.lblValue)
        Me.Name = "TransparentUpDown"
        Me.Size = New System.Drawing.Size(52, 20)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents udDown As System.Windows.Forms.Button
    Friend WithEvents udUp As System.Windows.Forms.Button

End Class
