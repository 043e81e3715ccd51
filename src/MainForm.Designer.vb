<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LblCurrentConnection = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'LblCurrentConnection
        '
        Me.LblCurrentConnection.AutoSize = True
        Me.LblCurrentConnection.Location = New System.Drawing.Point(12, 9)
        Me.LblCurrentConnection.Name = "LblCurrentConnection"
        Me.LblCurrentConnection.Text = "N/A"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Controls.Add(Me.LblCurrentConnection)
        Me.Name = "MainForm"
        Me.Text = "Cash Flow"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblCurrentConnection As System.Windows.Forms.Label
End Class
