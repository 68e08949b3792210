<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ComboText
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.cboDefault = New System.Windows.Forms.ComboBox()
        Me.txtDefault = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'cboDefault
        '
        Me.cboDefault.Dock = System.Windows.Forms.DockStyle.Top
        Me.cboDefault.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefault.FormattingEnabled = True
        Me.cboDefault.Location = New System.Drawing.Point(0, 0)
        Me.cboDefault.Name = "cboDefault"
        Me.cboDefault.Size = New System.Drawing.Size(253, 21)
        Me.cboDefault.TabIndex = 19
        '
        'txtDefault
        '
        Me.txtDefault.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtDefault.Location = New System.Drawing.Point(0, 3)
        Me.txtDefault.Name = "txtDefault"
        Me.txtDefault.Size = New System.Drawing.Size(253, 20)
        Me.txtDefault.TabIndex = 20
        '
        'ComboText
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cboDefault)
        Me.Controls.Add(Me.txtDefault)
        Me.Name = "ComboText"
        Me.Size = New System.Drawing.Size(253, 23)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboDefault As System.Windows.Forms.ComboBox
    Friend WithEvents txtDefault As System.Windows.Forms.TextBox

End Class
