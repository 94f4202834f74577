<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DatePicker
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TDate = New System.Windows.Forms.TextBox
        Me.BDown = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'TDate
        '
        Me.TDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TDate.Location = New System.Drawing.Point(18, 0)
        Me.TDate.Name = "TDate"
        Me.TDate.Size = New System.Drawing.Size(170, 20)
        Me.TDate.TabIndex = 1
        '
        'BDown
        '
        Me.BDown.BackColor = System.Drawing.Color.Transparent
        Me.BDown.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BDown.Dock = System.Windows.Forms.DockStyle.Left
        Me.BDown.Image = My.Resources.Resources.DropDown_icon
        Me.BDown.Location = New System.Drawing.Point(0, 0)
        Me.BDown.Name = "BDown"
        Me.BDown.Size = New System.Drawing.Size(18, 21)
        Me.BDown.TabIndex = 0
        Me.BDown.TabStop = False
        Me.BDown.UseVisualStyleBackColor = False
        '
        'DatePicker
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TDate)
        Me.Controls.Add(Me.BDown)
        Me.Name = "DatePicker"
        Me.Size = New System.Drawing.Size(188, 21)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BDown As System.Windows.Forms.Button
    Friend WithEvents TDate As System.Windows.Forms.TextBox

End Class
