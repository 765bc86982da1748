<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.progressWindow = New System.Windows.Forms.GroupBox
        Me.progressLabel = New System.Windows.Forms.Label
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.progressWindow.SuspendLayout()
        Me.SuspendLayout()
        '
        'progressWindow
        '
        Me.progressWindow.Controls.Add(Me.progressLabel)
        Me.progressWindow.Controls.Add(Me.ProgressBar)
        Me.progressWindow.Location = New System.Drawing.Point(4, 4)
        Me.progressWindow.Name = "progressWindow"
        Me.progressWindow.Size = New System.Drawing.Size(286, 61)
        Me.progressWindow.TabIndex = 17
        Me.progressWindow.TabStop = False
        Me.progressWindow.Text = "Progress Status"
        '
        'progressLabel
        '
        Me.progressLabel.AutoSize = True
        Me.progressLabel.Location = New System.Drawing.Point(7, 16)
        Me.progressLabel.Name = "progressLabel"
        Me.progressLabel.Size = New System.Drawing.Size(78, 13)
        Me.progressLabel.TabIndex = 12
        Me.progressLabel.Text = "  Standing by..."
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(6, 35)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(274, 15)
        Me.ProgressBar.TabIndex = 16
        '
        'Dialog1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(297, 72)
        Me.ControlBox = False
        Me.Controls.Add(Me.progressWindow)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog1"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Progress"
        Me.progressWindow.ResumeLayout(False)
        Me.progressWindow.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents progressWindow As System.Windows.Forms.GroupBox
    Friend WithEvents progressLabel As System.Windows.Forms.Label
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar

End Class
