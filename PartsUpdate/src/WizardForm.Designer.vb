<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WizardForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    Friend WithEvents Panel1db As System.Windows.Forms.Panel
    Public WithEvents lvwDatabases As System.Windows.Forms.ListView
    Public WithEvents _lvwDatabases_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel2Source As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optADI As System.Windows.Forms.RadioButton
    Friend WithEvents optPSA As System.Windows.Forms.RadioButton
    Friend WithEvents optExcel As System.Windows.Forms.RadioButton
    Friend WithEvents Panel3Excel As System.Windows.Forms.Panel
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents List1 As System.Windows.Forms.ListBox
    Friend WithEvents CD1Open As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmdPrevious As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents PanelPSA As System.Windows.Forms.Panel
    Public WithEvents txtCount As System.Windows.Forms.TextBox
    Public WithEvents cmbVendor As System.Windows.Forms.ComboBox
    Public WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents optIgnoreDiscontinued As System.Windows.Forms.RadioButton
    Public WithEvents optNotDiscontinued As System.Windows.Forms.RadioButton
    Public WithEvents optDiscontinued As System.Windows.Forms.RadioButton
    Public WithEvents txtPN As System.Windows.Forms.TextBox
    Public WithEvents txtMPN As System.Windows.Forms.TextBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents cmdCount As System.Windows.Forms.Button
    Friend WithEvents Status As System.Windows.Forms.TextBox
    Friend WithEvents DTPicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DebugMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDebug As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVerbose As System.Windows.Forms.ToolStripMenuItem
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1db = New System.Windows.Forms.Panel()
        Me.lvwDatabases = New System.Windows.Forms.ListView()
        Me._lvwDatabases_ColumnHeader_1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2Source = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optADI = New System.Windows.Forms.RadioButton()
        Me.optPSA = New System.Windows.Forms.RadioButton()
        Me.optExcel = New System.Windows.Forms.RadioButton()
        Me.Panel3Excel = New System.Windows.Forms.Panel()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.List1 = New System.Windows.Forms.ListBox()
        Me.CD1Open = New System.Windows.Forms.OpenFileDialog()
        Me.cmdPrevious = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.PanelPSA = New System.Windows.Forms.Panel()
        Me.DTPicker1 = New System.Windows.Forms.DateTimePicker()
        Me.cmdCount = New System.Windows.Forms.Button()
        Me.txtCount = New System.Windows.Forms.TextBox()
        Me.cmbVendor = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optIgnoreDiscontinued = New System.Windows.Forms.RadioButton()
        Me.optNotDiscontinued = New System.Windows.Forms.RadioButton()
        Me.optDiscontinued = New System.Windows.Forms.RadioButton()
        Me.txtPN = New System.Windows.Forms.TextBox()
        Me.txtMPN = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Status = New System.Windows.Forms.TextBox()
        Me.DebugMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuDebug = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVerbose = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1db.SuspendLayout()
        Me.Panel2Source.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel3Excel.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.PanelPSA.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.DebugMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1db
        '
        Me.Panel1db.Controls.Add(Me.lvwDatabases)
        Me.Panel1db.Controls.Add(Me.Label2)
        Me.Panel1db.Location = New System.Drawing.Point(266, 12)
        Me.Panel1db.Name = "Panel1db"
        Me.Panel1db.Size = New System.Drawing.Size(450, 350)
        Me.Panel1db.TabIndex = 0
        '
        'lvwDatabases
        '
        Me.lvwDatabases.BackColor = System.Drawing.SystemColors.Window
        Me.lvwDatabases.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._lvwDatabases_ColumnHeader_1})
        Me.lvwDatabases.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwDatabases.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvwDatabases.FullRowSelect = True
        Me.lvwDatabases.HideSelection = False
        Me.lvwDatabases.LabelEdit = True
        Me.lvwDatabases.Location = New System.Drawing.Point(33, 55)
        Me.lvwDatabases.MultiSelect = False
        Me.lvwDatabases.Name = "lvwDatabases"
        Me.lvwDatabases.Size = New System.Drawing.Size(377, 161)
        Me.lvwDatabases.TabIndex = 6
        Me.lvwDatabases.UseCompatibleStateImageBehavior = False
        Me.lvwDatabases.View = System.Windows.Forms.View.Details
        '
        '_lvwDatabases_ColumnHeader_1
        '
        Me._lvwDatabases_ColumnHeader_1.Text = "Company"
        Me._lvwDatabases_ColumnHeader_1.Width = 471
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(33, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(377, 33)
        Me.Label2.TabIndex = 5
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel2Source
        '
        Me.Panel2Source.Controls.Add(Me.GroupBox1)
        Me.Panel2Source.Location = New System.Drawing.Point(266, 12)
        Me.Panel2Source.Name = "Panel2Source"
        Me.Panel2Source.Size = New System.Drawing.Size(450, 350)
        Me.Panel2Source.TabIndex = 1
        Me.Panel2Source.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optADI)
        Me.GroupBox1.Controls.Add(Me.optPSA)
        Me.GroupBox1.Controls.Add(Me.optExcel)
        Me.GroupBox1.Location = New System.Drawing.Point(153, 72)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(131, 157)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Source"
        '
        'optADI
        '
        Me.optADI.AutoSize = True
        Me.optADI.Enabled = False
        Me.optADI.Location = New System.Drawing.Point(7, 96)
        Me.optADI.Name = "optADI"
        Me.optADI.Size = New System.Drawing.Size(75, 17)
        Me.optADI.TabIndex = 2
        Me.optADI.Text = "ADI Import"
        Me.optADI.UseVisualStyleBackColor = True
        Me.optADI.Visible = False
        '
        'optPSA
        '
        Me.optPSA.AutoSize = True
        Me.optPSA.Location = New System.Drawing.Point(9, 68)
        Me.optPSA.Name = "optPSA"
        Me.optPSA.Size = New System.Drawing.Size(78, 17)
        Me.optPSA.TabIndex = 1
        Me.optPSA.Text = "PSA Import"
        Me.optPSA.UseVisualStyleBackColor = True
        '
        'optExcel
        '
        Me.optExcel.AutoSize = True
        Me.optExcel.Checked = True
        Me.optExcel.Location = New System.Drawing.Point(11, 38)
        Me.optExcel.Name = "optExcel"
        Me.optExcel.Size = New System.Drawing.Size(106, 17)
        Me.optExcel.TabIndex = 0
        Me.optExcel.TabStop = True
        Me.optExcel.Text = "Excel or CSV File"
        Me.optExcel.UseVisualStyleBackColor = True
        '
        'Panel3Excel
        '
        Me.Panel3Excel.Controls.Add(Me.Frame1)
        Me.Panel3Excel.Location = New System.Drawing.Point(266, 12)
        Me.Panel3Excel.Name = "Panel3Excel"
        Me.Panel3Excel.Size = New System.Drawing.Size(450, 350)
        Me.Panel3Excel.TabIndex = 2
        Me.Panel3Excel.Visible = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.List1)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(42, 54)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(361, 137)
        Me.Frame1.TabIndex = 4
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Worksheets"
        '
        'List1
        '
        Me.List1.BackColor = System.Drawing.SystemColors.Window
        Me.List1.Cursor = System.Windows.Forms.Cursors.Default
        Me.List1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.List1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.List1.ItemHeight = 14
        Me.List1.Location = New System.Drawing.Point(8, 16)
        Me.List1.Name = "List1"
        Me.List1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.List1.Size = New System.Drawing.Size(345, 102)
        Me.List1.TabIndex = 4
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Location = New System.Drawing.Point(449, 383)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrevious.TabIndex = 3
        Me.cmdPrevious.Text = "Previous"
        Me.cmdPrevious.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(544, 383)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(75, 23)
        Me.cmdNext.TabIndex = 4
        Me.cmdNext.Text = "Next"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(641, 383)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'PanelPSA
        '
        Me.PanelPSA.Controls.Add(Me.DTPicker1)
        Me.PanelPSA.Controls.Add(Me.cmdCount)
        Me.PanelPSA.Controls.Add(Me.txtCount)
        Me.PanelPSA.Controls.Add(Me.cmbVendor)
        Me.PanelPSA.Controls.Add(Me.GroupBox2)
        Me.PanelPSA.Controls.Add(Me.txtPN)
        Me.PanelPSA.Controls.Add(Me.txtMPN)
        Me.PanelPSA.Controls.Add(Me.Label6)
        Me.PanelPSA.Controls.Add(Me.Label5)
        Me.PanelPSA.Controls.Add(Me.Label4)
        Me.PanelPSA.Controls.Add(Me.Label3)
        Me.PanelPSA.Controls.Add(Me.Label1)
        Me.PanelPSA.Controls.Add(Me.Label7)
        Me.PanelPSA.Location = New System.Drawing.Point(266, 12)
        Me.PanelPSA.Name = "PanelPSA"
        Me.PanelPSA.Size = New System.Drawing.Size(450, 350)
        Me.PanelPSA.TabIndex = 6
        Me.PanelPSA.Visible = False
        '
        'DTPicker1
        '
        Me.DTPicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTPicker1.Location = New System.Drawing.Point(218, 238)
        Me.DTPicker1.Name = "DTPicker1"
        Me.DTPicker1.Size = New System.Drawing.Size(187, 20)
        Me.DTPicker1.TabIndex = 30
        '
        'cmdCount
        '
        Me.cmdCount.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCount.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCount.Location = New System.Drawing.Point(218, 311)
        Me.cmdCount.Name = "cmdCount"
        Me.cmdCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCount.Size = New System.Drawing.Size(81, 25)
        Me.cmdCount.TabIndex = 29
        Me.cmdCount.Text = "&Part Count"
        Me.cmdCount.UseVisualStyleBackColor = False
        '
        'txtCount
        '
        Me.txtCount.AcceptsReturn = True
        Me.txtCount.BackColor = System.Drawing.SystemColors.Window
        Me.txtCount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCount.Location = New System.Drawing.Point(218, 272)
        Me.txtCount.MaxLength = 0
        Me.txtCount.Name = "txtCount"
        Me.txtCount.ReadOnly = True
        Me.txtCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCount.Size = New System.Drawing.Size(187, 20)
        Me.txtCount.TabIndex = 27
        '
        'cmbVendor
        '
        Me.cmbVendor.BackColor = System.Drawing.SystemColors.Window
        Me.cmbVendor.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbVendor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbVendor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbVendor.Location = New System.Drawing.Point(218, 16)
        Me.cmbVendor.Name = "cmbVendor"
        Me.cmbVendor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbVendor.Size = New System.Drawing.Size(187, 21)
        Me.cmbVendor.TabIndex = 26
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.optIgnoreDiscontinued)
        Me.GroupBox2.Controls.Add(Me.optNotDiscontinued)
        Me.GroupBox2.Controls.Add(Me.optDiscontinued)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(218, 120)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox2.Size = New System.Drawing.Size(187, 101)
        Me.GroupBox2.TabIndex = 24
        Me.GroupBox2.TabStop = False
        '
        'optIgnoreDiscontinued
        '
        Me.optIgnoreDiscontinued.BackColor = System.Drawing.SystemColors.Control
        Me.optIgnoreDiscontinued.Cursor = System.Windows.Forms.Cursors.Default
        Me.optIgnoreDiscontinued.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optIgnoreDiscontinued.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optIgnoreDiscontinued.Location = New System.Drawing.Point(12, 64)
        Me.optIgnoreDiscontinued.Name = "optIgnoreDiscontinued"
        Me.optIgnoreDiscontinued.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optIgnoreDiscontinued.Size = New System.Drawing.Size(165, 17)
        Me.optIgnoreDiscontinued.TabIndex = 12
        Me.optIgnoreDiscontinued.TabStop = True
        Me.optIgnoreDiscontinued.Text = "Ignore"
        Me.optIgnoreDiscontinued.UseVisualStyleBackColor = False
        '
        'optNotDiscontinued
        '
        Me.optNotDiscontinued.BackColor = System.Drawing.SystemColors.Control
        Me.optNotDiscontinued.Checked = True
        Me.optNotDiscontinued.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNotDiscontinued.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNotDiscontinued.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optNotDiscontinued.Location = New System.Drawing.Point(12, 40)
        Me.optNotDiscontinued.Name = "optNotDiscontinued"
        Me.optNotDiscontinued.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optNotDiscontinued.Size = New System.Drawing.Size(165, 17)
        Me.optNotDiscontinued.TabIndex = 11
        Me.optNotDiscontinued.TabStop = True
        Me.optNotDiscontinued.Text = "No"
        Me.optNotDiscontinued.UseVisualStyleBackColor = False
        '
        'optDiscontinued
        '
        Me.optDiscontinued.BackColor = System.Drawing.SystemColors.Control
        Me.optDiscontinued.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDiscontinued.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDiscontinued.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDiscontinued.Location = New System.Drawing.Point(12, 16)
        Me.optDiscontinued.Name = "optDiscontinued"
        Me.optDiscontinued.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDiscontinued.Size = New System.Drawing.Size(165, 17)
        Me.optDiscontinued.TabIndex = 10
        Me.optDiscontinued.TabStop = True
        Me.optDiscontinued.Text = "Yes"
        Me.optDiscontinued.UseVisualStyleBackColor = False
        '
        'txtPN
        '
        Me.txtPN.AcceptsReturn = True
        Me.txtPN.BackColor = System.Drawing.SystemColors.Window
        Me.txtPN.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPN.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPN.Location = New System.Drawing.Point(218, 84)
        Me.txtPN.MaxLength = 0
        Me.txtPN.Name = "txtPN"
        Me.txtPN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPN.Size = New System.Drawing.Size(187, 20)
        Me.txtPN.TabIndex = 21
        '
        'txtMPN
        '
        Me.txtMPN.AcceptsReturn = True
        Me.txtMPN.BackColor = System.Drawing.SystemColors.Window
        Me.txtMPN.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMPN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMPN.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMPN.Location = New System.Drawing.Point(218, 48)
        Me.txtMPN.MaxLength = 0
        Me.txtMPN.Name = "txtMPN"
        Me.txtMPN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMPN.Size = New System.Drawing.Size(187, 20)
        Me.txtMPN.TabIndex = 19
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(32, 276)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(177, 17)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Number of Parts to be Updated"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(32, 236)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(177, 17)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Modified Since:"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(32, 124)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(177, 17)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Discontinued:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(32, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(177, 17)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Part Number ""like"""
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(32, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(177, 17)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Mannufacturer Part Number ""like"""
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(32, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(177, 17)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "V endor ="
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(22, 12)
        Me.Status.Multiline = True
        Me.Status.Name = "Status"
        Me.Status.ReadOnly = True
        Me.Status.Size = New System.Drawing.Size(225, 350)
        Me.Status.TabIndex = 7
        Me.Status.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DebugMenu
        '
        Me.DebugMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDebug, Me.mnuVerbose})
        Me.DebugMenu.Name = "ContextMenuStrip1"
        Me.DebugMenu.Size = New System.Drawing.Size(154, 48)
        '
        'mnuDebug
        '
        Me.mnuDebug.CheckOnClick = True
        Me.mnuDebug.Name = "mnuDebug"
        Me.mnuDebug.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuDebug.Size = New System.Drawing.Size(153, 22)
        Me.mnuDebug.Text = "Debug"
        '
        'mnuVerbose
        '
        Me.mnuVerbose.CheckOnClick = True
        Me.mnuVerbose.Name = "mnuVerbose"
        Me.mnuVerbose.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuVerbose.Size = New System.Drawing.Size(153, 22)
        Me.mnuVerbose.Text = "Verbose"
        '
        'WizardForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(738, 422)
        Me.Controls.Add(Me.Panel1db)
        Me.Controls.Add(Me.Panel3Excel)
        Me.Controls.Add(Me.Status)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdPrevious)
        Me.Controls.Add(Me.PanelPSA)
        Me.Controls.Add(Me.Panel2Source)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WizardForm"
        Me.Text = "Parts Update Wizard"
        Me.Panel1db.ResumeLayout(False)
        Me.Panel2Source.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel3Excel.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.PanelPSA.ResumeLayout(False)
        Me.PanelPSA.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.DebugMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
