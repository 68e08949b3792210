<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DebugWindow
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.txtDebugOutput = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'txtDebugOutput
        '
        Me.txtDebugOutput.Location = New System.Drawing.Point(12, 12)
        Me.txtDebugOutput.Multiline = True
        Me.txtDebugOutput.Name = "txtDebugOutput"
        Me.txtDebugOutput.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDebugOutput.Size = New System.Drawing.Size(482, 506)
        Me.txtDebugOutput.TabIndex = 0
        '
        'DebugWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(506, 530)
        Me.Controls.Add(Me.txtDebugOutput)
        Me.Name = "DebugWindow"
        Me.Text = "DebugWindow"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtDebugOutput As System.Windows.Forms.TextBox
End Class
