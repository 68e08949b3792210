<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FieldMapper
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.cboSource = New System.Windows.Forms.ComboBox()
        Me.chkUpdate = New System.Windows.Forms.CheckBox()
        Me.cboDefault = New PartsUpdate.ComboText()
        Me.lblBlanksOK = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33332!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.cboSource, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkUpdate, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cboDefault, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblBlanksOK, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(768, 30)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'cboSource
        '
        Me.cboSource.Dock = System.Windows.Forms.DockStyle.Top
        Me.cboSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSource.FormattingEnabled = True
        Me.cboSource.Location = New System.Drawing.Point(298, 3)
        Me.cboSource.Name = "cboSource"
        Me.cboSource.Size = New System.Drawing.Size(230, 21)
        Me.cboSource.TabIndex = 12
        '
        'chkUpdate
        '
        Me.chkUpdate.AutoSize = True
        Me.chkUpdate.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkUpdate.Location = New System.Drawing.Point(3, 3)
        Me.chkUpdate.Name = "chkUpdate"
        Me.chkUpdate.Size = New System.Drawing.Size(229, 17)
        Me.chkUpdate.TabIndex = 7
        Me.chkUpdate.Text = "Manufacturer Part Number"
        Me.chkUpdate.UseVisualStyleBackColor = True
        '
        'cboDefault
        '
        Me.cboDefault.DefaultStyle = "combo"
        Me.cboDefault.DefaultValue = ""
        Me.cboDefault.DefRequired = False
        Me.cboDefault.Location = New System.Drawing.Point(534, 3)
        Me.cboDefault.Name = "cboDefault"
        Me.cboDefault.Size = New System.Drawing.Size(231, 20)
        Me.cboDefault.TabIndex = 13
        '
        'lblBlanksOK
        '
        Me.lblBlanksOK.AutoSize = True
        Me.lblBlanksOK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBlanksOK.Location = New System.Drawing.Point(238, 0)
        Me.lblBlanksOK.Name = "lblBlanksOK"
        Me.lblBlanksOK.Size = New System.Drawing.Size(54, 30)
        Me.lblBlanksOK.TabIndex = 14
        Me.lblBlanksOK.Text = "Blanks OK"
        Me.lblBlanksOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FieldMapper
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "FieldMapper"
        Me.Size = New System.Drawing.Size(768, 30)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents chkUpdate As CheckBox
    Friend WithEvents cboSource As ComboBox
    Friend WithEvents cboDefault As ComboText
    Friend WithEvents lblBlanksOK As Label
End Class
