Partial Class frmMap2
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMap2))
        Me.TabMap = New System.Windows.Forms.TabControl()
        Me.tabRules = New System.Windows.Forms.TabPage()
        Me.chkPriceDefault = New System.Windows.Forms.CheckBox()
        Me.chkBarCoding = New System.Windows.Forms.CheckBox()
        Me.chkErrors = New System.Windows.Forms.CheckBox()
        Me.Frame5 = New System.Windows.Forms.GroupBox()
        Me.optManufacturerCode = New System.Windows.Forms.RadioButton()
        Me.optSupplierCode = New System.Windows.Forms.RadioButton()
        Me.optSOCode = New System.Windows.Forms.RadioButton()
        Me.chkMakePrimary = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optAddNewSuppliers = New System.Windows.Forms.RadioButton()
        Me.optUpdateSuppliers = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optAddNew = New System.Windows.Forms.RadioButton()
        Me.optUpdate = New System.Windows.Forms.RadioButton()
        Me.tabBasic = New System.Windows.Forms.TabPage()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tabVendor = New System.Windows.Forms.TabPage()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TabGL = New System.Windows.Forms.TabPage()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TabUserdef = New System.Windows.Forms.TabPage()
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TabOther = New System.Windows.Forms.TabPage()
        Me.FlowLayoutPanel5 = New System.Windows.Forms.FlowLayoutPanel()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TabLog = New System.Windows.Forms.TabPage()
        Me.cmdSaveLog = New System.Windows.Forms.Button()
        Me.txtLog = New System.Windows.Forms.TextBox()
        Me.cmdUpdate = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdLoad = New System.Windows.Forms.Button()
        Me.CD1Open = New System.Windows.Forms.OpenFileDialog()
        Me.lstFields = New System.Windows.Forms.ListBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CD2Save = New System.Windows.Forms.SaveFileDialog()
        Me.FieldMapper1 = New PartsUpdate.FieldMapper()
        Me.FieldMapper2 = New PartsUpdate.FieldMapper()
        Me.FieldMapper3 = New PartsUpdate.FieldMapper()
        Me.FieldMapper4 = New PartsUpdate.FieldMapper()
        Me.FieldMapper5 = New PartsUpdate.FieldMapper()
        Me.FieldMapper6 = New PartsUpdate.FieldMapper()
        Me.FieldMapper7 = New PartsUpdate.FieldMapper()
        Me.FieldMapper8 = New PartsUpdate.FieldMapper()
        Me.FieldMapper9 = New PartsUpdate.FieldMapper()
        Me.FieldMapper10 = New PartsUpdate.FieldMapper()
        Me.FieldMapper11 = New PartsUpdate.FieldMapper()
        Me.FieldMapper12 = New PartsUpdate.FieldMapper()
        Me.FieldMapper13 = New PartsUpdate.FieldMapper()
        Me.FieldMapper14 = New PartsUpdate.FieldMapper()
        Me.FieldMapper15 = New PartsUpdate.FieldMapper()
        Me.FieldMapper16 = New PartsUpdate.FieldMapper()
        Me.FieldMapper17 = New PartsUpdate.FieldMapper()
        Me.FieldMapper18 = New PartsUpdate.FieldMapper()
        Me.FieldMapper19 = New PartsUpdate.FieldMapper()
        Me.FieldMapper20 = New PartsUpdate.FieldMapper()
        Me.FieldMapper21 = New PartsUpdate.FieldMapper()
        Me.FieldMapper22 = New PartsUpdate.FieldMapper()
        Me.FieldMapper23 = New PartsUpdate.FieldMapper()
        Me.FieldMapper24 = New PartsUpdate.FieldMapper()
        Me.FieldMapper25 = New PartsUpdate.FieldMapper()
        Me.FieldMapper26 = New PartsUpdate.FieldMapper()
        Me.FieldMapper27 = New PartsUpdate.FieldMapper()
        Me.FieldMapper28 = New PartsUpdate.FieldMapper()
        Me.FieldMapper29 = New PartsUpdate.FieldMapper()
        Me.FieldMapper30 = New PartsUpdate.FieldMapper()
        Me.FieldMapper31 = New PartsUpdate.FieldMapper()
        Me.FieldMapper32 = New PartsUpdate.FieldMapper()
        Me.FieldMapper33 = New PartsUpdate.FieldMapper()
        Me.FieldMapper34 = New PartsUpdate.FieldMapper()
        Me.FieldMapper35 = New PartsUpdate.FieldMapper()
        Me.FieldMapper36 = New PartsUpdate.FieldMapper()
        Me.FieldMapper37 = New PartsUpdate.FieldMapper()
        Me.FieldMapper38 = New PartsUpdate.FieldMapper()
        Me.FieldMapper39 = New PartsUpdate.FieldMapper()
        Me.FieldMapper40 = New PartsUpdate.FieldMapper()
        Me.FieldMapper41 = New PartsUpdate.FieldMapper()
        Me.FieldMapper42 = New PartsUpdate.FieldMapper()
        Me.FieldMapper43 = New PartsUpdate.FieldMapper()
        Me.FieldMapper44 = New PartsUpdate.FieldMapper()
        Me.FieldMapper45 = New PartsUpdate.FieldMapper()
        Me.FieldMapper46 = New PartsUpdate.FieldMapper()
        Me.FieldMapper47 = New PartsUpdate.FieldMapper()
        Me.FieldMapper48 = New PartsUpdate.FieldMapper()
        Me.FieldMapper49 = New PartsUpdate.FieldMapper()
        Me.FieldMapper50 = New PartsUpdate.FieldMapper()
        Me.TabMap.SuspendLayout()
        Me.tabRules.SuspendLayout()
        Me.Frame5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabBasic.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.tabVendor.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabGL.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabUserdef.SuspendLayout()
        Me.FlowLayoutPanel4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabOther.SuspendLayout()
        Me.FlowLayoutPanel5.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TabLog.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabMap
        '
        Me.TabMap.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabMap.Controls.Add(Me.tabRules)
        Me.TabMap.Controls.Add(Me.tabBasic)
        Me.TabMap.Controls.Add(Me.tabVendor)
        Me.TabMap.Controls.Add(Me.TabGL)
        Me.TabMap.Controls.Add(Me.TabUserdef)
        Me.TabMap.Controls.Add(Me.TabOther)
        Me.TabMap.Controls.Add(Me.TabLog)
        Me.TabMap.Location = New System.Drawing.Point(116, 0)
        Me.TabMap.Name = "TabMap"
        Me.TabMap.SelectedIndex = 0
        Me.TabMap.Size = New System.Drawing.Size(660, 667)
        Me.TabMap.TabIndex = 0
        '
        'tabRules
        '
        Me.tabRules.Controls.Add(Me.chkPriceDefault)
        Me.tabRules.Controls.Add(Me.chkBarCoding)
        Me.tabRules.Controls.Add(Me.chkErrors)
        Me.tabRules.Controls.Add(Me.Frame5)
        Me.tabRules.Controls.Add(Me.chkMakePrimary)
        Me.tabRules.Controls.Add(Me.GroupBox2)
        Me.tabRules.Controls.Add(Me.GroupBox1)
        Me.tabRules.Location = New System.Drawing.Point(4, 22)
        Me.tabRules.Name = "tabRules"
        Me.tabRules.Size = New System.Drawing.Size(652, 641)
        Me.tabRules.TabIndex = 2
        Me.tabRules.Text = "Rules"
        Me.tabRules.UseVisualStyleBackColor = True
        '
        'chkPriceDefault
        '
        Me.chkPriceDefault.AutoSize = True
        Me.chkPriceDefault.Checked = True
        Me.chkPriceDefault.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPriceDefault.Location = New System.Drawing.Point(285, 187)
        Me.chkPriceDefault.Name = "chkPriceDefault"
        Me.chkPriceDefault.Size = New System.Drawing.Size(271, 17)
        Me.chkPriceDefault.TabIndex = 36
        Me.chkPriceDefault.Text = "Use Default Multiplier When Source is Blank or 0.00"
        Me.chkPriceDefault.UseVisualStyleBackColor = True
        '
        'chkBarCoding
        '
        Me.chkBarCoding.AutoSize = True
        Me.chkBarCoding.Location = New System.Drawing.Point(285, 163)
        Me.chkBarCoding.Name = "chkBarCoding"
        Me.chkBarCoding.Size = New System.Drawing.Size(168, 17)
        Me.chkBarCoding.TabIndex = 35
        Me.chkBarCoding.Text = "Our Company Uses Barcoding"
        Me.chkBarCoding.UseVisualStyleBackColor = True
        '
        'chkErrors
        '
        Me.chkErrors.AutoSize = True
        Me.chkErrors.Checked = True
        Me.chkErrors.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkErrors.Location = New System.Drawing.Point(285, 140)
        Me.chkErrors.Name = "chkErrors"
        Me.chkErrors.Size = New System.Drawing.Size(90, 17)
        Me.chkErrors.TabIndex = 34
        Me.chkErrors.Text = "Halt on Errors"
        Me.chkErrors.UseVisualStyleBackColor = True
        '
        'Frame5
        '
        Me.Frame5.BackColor = System.Drawing.Color.Transparent
        Me.Frame5.Controls.Add(Me.optManufacturerCode)
        Me.Frame5.Controls.Add(Me.optSupplierCode)
        Me.Frame5.Controls.Add(Me.optSOCode)
        Me.Frame5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame5.Location = New System.Drawing.Point(285, 13)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame5.Size = New System.Drawing.Size(217, 98)
        Me.Frame5.TabIndex = 33
        Me.Frame5.TabStop = False
        Me.Frame5.Text = "Mapping based on:"
        '
        'optManufacturerCode
        '
        Me.optManufacturerCode.BackColor = System.Drawing.Color.Transparent
        Me.optManufacturerCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.optManufacturerCode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optManufacturerCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optManufacturerCode.Location = New System.Drawing.Point(8, 64)
        Me.optManufacturerCode.Name = "optManufacturerCode"
        Me.optManufacturerCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optManufacturerCode.Size = New System.Drawing.Size(193, 17)
        Me.optManufacturerCode.TabIndex = 35
        Me.optManufacturerCode.TabStop = True
        Me.optManufacturerCode.Text = "Manufacturer Part Number"
        Me.optManufacturerCode.UseVisualStyleBackColor = False
        '
        'optSupplierCode
        '
        Me.optSupplierCode.BackColor = System.Drawing.Color.Transparent
        Me.optSupplierCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSupplierCode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSupplierCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSupplierCode.Location = New System.Drawing.Point(8, 40)
        Me.optSupplierCode.Name = "optSupplierCode"
        Me.optSupplierCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSupplierCode.Size = New System.Drawing.Size(193, 17)
        Me.optSupplierCode.TabIndex = 34
        Me.optSupplierCode.TabStop = True
        Me.optSupplierCode.Text = "Supplier/Vendor Part Number"
        Me.optSupplierCode.UseVisualStyleBackColor = False
        '
        'optSOCode
        '
        Me.optSOCode.BackColor = System.Drawing.Color.Transparent
        Me.optSOCode.Checked = True
        Me.optSOCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSOCode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSOCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSOCode.Location = New System.Drawing.Point(8, 16)
        Me.optSOCode.Name = "optSOCode"
        Me.optSOCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSOCode.Size = New System.Drawing.Size(193, 17)
        Me.optSOCode.TabIndex = 33
        Me.optSOCode.TabStop = True
        Me.optSOCode.Text = "SedonaOffice Part Code"
        Me.optSOCode.UseVisualStyleBackColor = False
        '
        'chkMakePrimary
        '
        Me.chkMakePrimary.AutoSize = True
        Me.chkMakePrimary.Location = New System.Drawing.Point(285, 117)
        Me.chkMakePrimary.Name = "chkMakePrimary"
        Me.chkMakePrimary.Size = New System.Drawing.Size(231, 17)
        Me.chkMakePrimary.TabIndex = 2
        Me.chkMakePrimary.Text = "Mapped Supplier Becomes Primary Supplier"
        Me.chkMakePrimary.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optAddNewSuppliers)
        Me.GroupBox2.Controls.Add(Me.optUpdateSuppliers)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 97)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(244, 78)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Suppliers"
        '
        'optAddNewSuppliers
        '
        Me.optAddNewSuppliers.AutoSize = True
        Me.optAddNewSuppliers.Location = New System.Drawing.Point(6, 42)
        Me.optAddNewSuppliers.Name = "optAddNewSuppliers"
        Me.optAddNewSuppliers.Size = New System.Drawing.Size(171, 17)
        Me.optAddNewSuppliers.TabIndex = 1
        Me.optAddNewSuppliers.Text = "Add New Suppliers As Needed"
        Me.optAddNewSuppliers.UseVisualStyleBackColor = True
        '
        'optUpdateSuppliers
        '
        Me.optUpdateSuppliers.AutoSize = True
        Me.optUpdateSuppliers.Checked = True
        Me.optUpdateSuppliers.Location = New System.Drawing.Point(6, 19)
        Me.optUpdateSuppliers.Name = "optUpdateSuppliers"
        Me.optUpdateSuppliers.Size = New System.Drawing.Size(222, 17)
        Me.optUpdateSuppliers.TabIndex = 0
        Me.optUpdateSuppliers.TabStop = True
        Me.optUpdateSuppliers.Text = "Update ONLY Do Not Add New Suppliers"
        Me.optUpdateSuppliers.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optAddNew)
        Me.GroupBox1.Controls.Add(Me.optUpdate)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(244, 78)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Parts"
        '
        'optAddNew
        '
        Me.optAddNew.AutoSize = True
        Me.optAddNew.Location = New System.Drawing.Point(6, 42)
        Me.optAddNew.Name = "optAddNew"
        Me.optAddNew.Size = New System.Drawing.Size(152, 17)
        Me.optAddNew.TabIndex = 1
        Me.optAddNew.Text = "Add New Parts As Needed"
        Me.optAddNew.UseVisualStyleBackColor = True
        '
        'optUpdate
        '
        Me.optUpdate.AutoSize = True
        Me.optUpdate.Checked = True
        Me.optUpdate.Location = New System.Drawing.Point(6, 19)
        Me.optUpdate.Name = "optUpdate"
        Me.optUpdate.Size = New System.Drawing.Size(203, 17)
        Me.optUpdate.TabIndex = 0
        Me.optUpdate.TabStop = True
        Me.optUpdate.Text = "Update ONLY Do Not Add New Parts"
        Me.optUpdate.UseVisualStyleBackColor = True
        '
        'tabBasic
        '
        Me.tabBasic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabBasic.Controls.Add(Me.FlowLayoutPanel1)
        Me.tabBasic.Location = New System.Drawing.Point(4, 22)
        Me.tabBasic.Name = "tabBasic"
        Me.tabBasic.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBasic.Size = New System.Drawing.Size(652, 641)
        Me.tabBasic.TabIndex = 0
        Me.tabBasic.Text = "Basic Part"
        Me.tabBasic.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBox3)
        Me.FlowLayoutPanel1.Controls.Add(Me.FieldMapper1)
        Me.FlowLayoutPanel1.Controls.Add(Me.FieldMapper2)
        Me.FlowLayoutPanel1.Controls.Add(Me.FieldMapper3)
        Me.FlowLayoutPanel1.Controls.Add(Me.FieldMapper4)
        Me.FlowLayoutPanel1.Controls.Add(Me.FieldMapper5)
        Me.FlowLayoutPanel1.Controls.Add(Me.FieldMapper6)
        Me.FlowLayoutPanel1.Controls.Add(Me.FieldMapper7)
        Me.FlowLayoutPanel1.Controls.Add(Me.FieldMapper8)
        Me.FlowLayoutPanel1.Controls.Add(Me.FieldMapper9)
        Me.FlowLayoutPanel1.Controls.Add(Me.FieldMapper10)
        Me.FlowLayoutPanel1.Controls.Add(Me.FieldMapper11)
        Me.FlowLayoutPanel1.Controls.Add(Me.FieldMapper12)
        Me.FlowLayoutPanel1.Controls.Add(Me.FieldMapper13)
        Me.FlowLayoutPanel1.Controls.Add(Me.FieldMapper14)
        Me.FlowLayoutPanel1.Controls.Add(Me.FieldMapper15)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(16, 6)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(628, 631)
        Me.FlowLayoutPanel1.TabIndex = 0
        Me.FlowLayoutPanel1.WrapContents = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(603, 39)
        Me.GroupBox3.TabIndex = 18
        Me.GroupBox3.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(424, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Default Value"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(212, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(97, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Source Field Name"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(116, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Destination Field Name"
        '
        'tabVendor
        '
        Me.tabVendor.Controls.Add(Me.FlowLayoutPanel2)
        Me.tabVendor.Location = New System.Drawing.Point(4, 22)
        Me.tabVendor.Name = "tabVendor"
        Me.tabVendor.Padding = New System.Windows.Forms.Padding(3)
        Me.tabVendor.Size = New System.Drawing.Size(652, 641)
        Me.tabVendor.TabIndex = 1
        Me.tabVendor.Text = "Vendor/Supplier"
        Me.tabVendor.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Controls.Add(Me.GroupBox4)
        Me.FlowLayoutPanel2.Controls.Add(Me.FieldMapper16)
        Me.FlowLayoutPanel2.Controls.Add(Me.FieldMapper17)
        Me.FlowLayoutPanel2.Controls.Add(Me.FieldMapper18)
        Me.FlowLayoutPanel2.Controls.Add(Me.FieldMapper19)
        Me.FlowLayoutPanel2.Controls.Add(Me.FieldMapper20)
        Me.FlowLayoutPanel2.Controls.Add(Me.FieldMapper21)
        Me.FlowLayoutPanel2.Controls.Add(Me.FieldMapper22)
        Me.FlowLayoutPanel2.Controls.Add(Me.FieldMapper23)
        Me.FlowLayoutPanel2.Controls.Add(Me.FieldMapper24)
        Me.FlowLayoutPanel2.Controls.Add(Me.FieldMapper25)
        Me.FlowLayoutPanel2.Controls.Add(Me.FieldMapper26)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel2.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(646, 635)
        Me.FlowLayoutPanel2.TabIndex = 0
        Me.FlowLayoutPanel2.WrapContents = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(603, 39)
        Me.GroupBox4.TabIndex = 16
        Me.GroupBox4.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(425, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Default Value"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(212, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(97, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Source Field Name"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(116, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Destination Field Name"
        '
        'TabGL
        '
        Me.TabGL.Controls.Add(Me.FlowLayoutPanel3)
        Me.TabGL.Location = New System.Drawing.Point(4, 22)
        Me.TabGL.Name = "TabGL"
        Me.TabGL.Size = New System.Drawing.Size(652, 641)
        Me.TabGL.TabIndex = 3
        Me.TabGL.Text = "GL"
        Me.TabGL.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.Controls.Add(Me.GroupBox5)
        Me.FlowLayoutPanel3.Controls.Add(Me.FieldMapper27)
        Me.FlowLayoutPanel3.Controls.Add(Me.FieldMapper28)
        Me.FlowLayoutPanel3.Controls.Add(Me.FieldMapper29)
        Me.FlowLayoutPanel3.Controls.Add(Me.FieldMapper30)
        Me.FlowLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel3.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(652, 641)
        Me.FlowLayoutPanel3.TabIndex = 0
        Me.FlowLayoutPanel3.WrapContents = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(603, 39)
        Me.GroupBox5.TabIndex = 16
        Me.GroupBox5.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(428, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(71, 13)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Default Value"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(210, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(97, 13)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Source Field Name"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(116, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Destination Field Name"
        '
        'TabUserdef
        '
        Me.TabUserdef.Controls.Add(Me.FlowLayoutPanel4)
        Me.TabUserdef.Location = New System.Drawing.Point(4, 22)
        Me.TabUserdef.Name = "TabUserdef"
        Me.TabUserdef.Size = New System.Drawing.Size(652, 641)
        Me.TabUserdef.TabIndex = 4
        Me.TabUserdef.Text = "User Defined"
        Me.TabUserdef.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel4
        '
        Me.FlowLayoutPanel4.AutoScroll = True
        Me.FlowLayoutPanel4.Controls.Add(Me.GroupBox6)
        Me.FlowLayoutPanel4.Controls.Add(Me.FieldMapper31)
        Me.FlowLayoutPanel4.Controls.Add(Me.FieldMapper32)
        Me.FlowLayoutPanel4.Controls.Add(Me.FieldMapper33)
        Me.FlowLayoutPanel4.Controls.Add(Me.FieldMapper34)
        Me.FlowLayoutPanel4.Controls.Add(Me.FieldMapper35)
        Me.FlowLayoutPanel4.Controls.Add(Me.FieldMapper36)
        Me.FlowLayoutPanel4.Controls.Add(Me.FieldMapper37)
        Me.FlowLayoutPanel4.Controls.Add(Me.FieldMapper38)
        Me.FlowLayoutPanel4.Controls.Add(Me.FieldMapper39)
        Me.FlowLayoutPanel4.Controls.Add(Me.FieldMapper40)
        Me.FlowLayoutPanel4.Controls.Add(Me.FieldMapper41)
        Me.FlowLayoutPanel4.Controls.Add(Me.FieldMapper42)
        Me.FlowLayoutPanel4.Controls.Add(Me.FieldMapper43)
        Me.FlowLayoutPanel4.Controls.Add(Me.FieldMapper44)
        Me.FlowLayoutPanel4.Controls.Add(Me.FieldMapper45)
        Me.FlowLayoutPanel4.Controls.Add(Me.FieldMapper46)
        Me.FlowLayoutPanel4.Controls.Add(Me.FieldMapper47)
        Me.FlowLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel4.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        Me.FlowLayoutPanel4.Size = New System.Drawing.Size(652, 641)
        Me.FlowLayoutPanel4.TabIndex = 0
        Me.FlowLayoutPanel4.WrapContents = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Controls.Add(Me.Label16)
        Me.GroupBox6.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(603, 39)
        Me.GroupBox6.TabIndex = 17
        Me.GroupBox6.TabStop = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(428, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(71, 13)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "Default Value"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(202, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(97, 13)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "Source Field Name"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 16)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(116, 13)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Destination Field Name"
        '
        'TabOther
        '
        Me.TabOther.Controls.Add(Me.FlowLayoutPanel5)
        Me.TabOther.Location = New System.Drawing.Point(4, 22)
        Me.TabOther.Name = "TabOther"
        Me.TabOther.Size = New System.Drawing.Size(652, 641)
        Me.TabOther.TabIndex = 5
        Me.TabOther.Text = "Other"
        Me.TabOther.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel5
        '
        Me.FlowLayoutPanel5.Controls.Add(Me.GroupBox7)
        Me.FlowLayoutPanel5.Controls.Add(Me.FieldMapper48)
        Me.FlowLayoutPanel5.Controls.Add(Me.FieldMapper49)
        Me.FlowLayoutPanel5.Controls.Add(Me.FieldMapper50)
        Me.FlowLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel5.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel5.Name = "FlowLayoutPanel5"
        Me.FlowLayoutPanel5.Size = New System.Drawing.Size(652, 641)
        Me.FlowLayoutPanel5.TabIndex = 0
        Me.FlowLayoutPanel5.WrapContents = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label18)
        Me.GroupBox7.Controls.Add(Me.Label19)
        Me.GroupBox7.Controls.Add(Me.Label20)
        Me.GroupBox7.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(603, 39)
        Me.GroupBox7.TabIndex = 16
        Me.GroupBox7.TabStop = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(428, 16)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(71, 13)
        Me.Label18.TabIndex = 2
        Me.Label18.Text = "Default Value"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(212, 16)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(97, 13)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "Source Field Name"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(6, 16)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(116, 13)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "Destination Field Name"
        '
        'TabLog
        '
        Me.TabLog.Controls.Add(Me.cmdSaveLog)
        Me.TabLog.Controls.Add(Me.txtLog)
        Me.TabLog.Location = New System.Drawing.Point(4, 22)
        Me.TabLog.Name = "TabLog"
        Me.TabLog.Padding = New System.Windows.Forms.Padding(3)
        Me.TabLog.Size = New System.Drawing.Size(652, 641)
        Me.TabLog.TabIndex = 6
        Me.TabLog.Text = "Log"
        Me.TabLog.UseVisualStyleBackColor = True
        '
        'cmdSaveLog
        '
        Me.cmdSaveLog.Location = New System.Drawing.Point(557, 511)
        Me.cmdSaveLog.Name = "cmdSaveLog"
        Me.cmdSaveLog.Size = New System.Drawing.Size(87, 34)
        Me.cmdSaveLog.TabIndex = 1
        Me.cmdSaveLog.Text = "Save Log"
        Me.cmdSaveLog.UseVisualStyleBackColor = True
        '
        'txtLog
        '
        Me.txtLog.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtLog.Location = New System.Drawing.Point(3, 3)
        Me.txtLog.Multiline = True
        Me.txtLog.Name = "txtLog"
        Me.txtLog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtLog.Size = New System.Drawing.Size(646, 502)
        Me.txtLog.TabIndex = 0
        '
        'cmdUpdate
        '
        Me.cmdUpdate.Location = New System.Drawing.Point(589, 679)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.Size = New System.Drawing.Size(87, 35)
        Me.cmdUpdate.TabIndex = 1
        Me.cmdUpdate.Text = "Update"
        Me.cmdUpdate.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(682, 679)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(87, 35)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(58, 687)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(325, 20)
        Me.txtStatus.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 594)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Status"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(491, 679)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(87, 35)
        Me.cmdSave.TabIndex = 5
        Me.cmdSave.Text = "Save Layout"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdLoad
        '
        Me.cmdLoad.Location = New System.Drawing.Point(398, 679)
        Me.cmdLoad.Name = "cmdLoad"
        Me.cmdLoad.Size = New System.Drawing.Size(87, 35)
        Me.cmdLoad.TabIndex = 6
        Me.cmdLoad.Text = "Load Layout"
        Me.cmdLoad.UseVisualStyleBackColor = True
        '
        'CD1Open
        '
        Me.CD1Open.FileName = "OpenFileDialog1"
        '
        'lstFields
        '
        Me.lstFields.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstFields.FormattingEnabled = True
        Me.lstFields.Location = New System.Drawing.Point(11, 22)
        Me.lstFields.Name = "lstFields"
        Me.lstFields.Size = New System.Drawing.Size(103, 641)
        Me.lstFields.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Available Fields"
        '
        'FieldMapper1
        '
        Me.FieldMapper1.BlanksOK = False
        Me.FieldMapper1.DefaultEntry = ""
        Me.FieldMapper1.DefRequired = False
        Me.FieldMapper1.FieldCount = 0
        Me.FieldMapper1.FieldName = "Manufacturer Part Number"
        Me.FieldMapper1.HasDefault = False
        Me.FieldMapper1.Location = New System.Drawing.Point(3, 48)
        Me.FieldMapper1.Name = "FieldMapper1"
        Me.FieldMapper1.Required = False
        Me.FieldMapper1.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper1.Source = ""
        Me.FieldMapper1.TabIndex = 0
        Me.FieldMapper1.UpdateIt = False
        '
        'FieldMapper2
        '
        Me.FieldMapper2.BlanksOK = False
        Me.FieldMapper2.DefaultEntry = ""
        Me.FieldMapper2.DefRequired = False
        Me.FieldMapper2.FieldCount = 0
        Me.FieldMapper2.FieldName = "Manufacturer Part Number"
        Me.FieldMapper2.HasDefault = False
        Me.FieldMapper2.Location = New System.Drawing.Point(3, 86)
        Me.FieldMapper2.Name = "FieldMapper2"
        Me.FieldMapper2.Required = False
        Me.FieldMapper2.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper2.Source = ""
        Me.FieldMapper2.TabIndex = 1
        Me.FieldMapper2.UpdateIt = False
        '
        'FieldMapper3
        '
        Me.FieldMapper3.BlanksOK = False
        Me.FieldMapper3.DefaultEntry = ""
        Me.FieldMapper3.DefRequired = False
        Me.FieldMapper3.FieldCount = 0
        Me.FieldMapper3.FieldName = "Manufacturer Part Number"
        Me.FieldMapper3.HasDefault = False
        Me.FieldMapper3.Location = New System.Drawing.Point(3, 124)
        Me.FieldMapper3.Name = "FieldMapper3"
        Me.FieldMapper3.Required = False
        Me.FieldMapper3.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper3.Source = ""
        Me.FieldMapper3.TabIndex = 2
        Me.FieldMapper3.UpdateIt = False
        '
        'FieldMapper4
        '
        Me.FieldMapper4.BlanksOK = False
        Me.FieldMapper4.DefaultEntry = ""
        Me.FieldMapper4.DefRequired = False
        Me.FieldMapper4.FieldCount = 0
        Me.FieldMapper4.FieldName = "Manufacturer Part Number"
        Me.FieldMapper4.HasDefault = False
        Me.FieldMapper4.Location = New System.Drawing.Point(3, 162)
        Me.FieldMapper4.Name = "FieldMapper4"
        Me.FieldMapper4.Required = False
        Me.FieldMapper4.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper4.Source = ""
        Me.FieldMapper4.TabIndex = 3
        Me.FieldMapper4.UpdateIt = False
        '
        'FieldMapper5
        '
        Me.FieldMapper5.BlanksOK = False
        Me.FieldMapper5.DefaultEntry = ""
        Me.FieldMapper5.DefRequired = False
        Me.FieldMapper5.FieldCount = 0
        Me.FieldMapper5.FieldName = "Manufacturer Part Number"
        Me.FieldMapper5.HasDefault = False
        Me.FieldMapper5.Location = New System.Drawing.Point(3, 200)
        Me.FieldMapper5.Name = "FieldMapper5"
        Me.FieldMapper5.Required = False
        Me.FieldMapper5.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper5.Source = ""
        Me.FieldMapper5.TabIndex = 4
        Me.FieldMapper5.UpdateIt = False
        '
        'FieldMapper6
        '
        Me.FieldMapper6.BlanksOK = False
        Me.FieldMapper6.DefaultEntry = ""
        Me.FieldMapper6.DefRequired = False
        Me.FieldMapper6.FieldCount = 0
        Me.FieldMapper6.FieldName = "Manufacturer Part Number"
        Me.FieldMapper6.HasDefault = False
        Me.FieldMapper6.Location = New System.Drawing.Point(3, 238)
        Me.FieldMapper6.Name = "FieldMapper6"
        Me.FieldMapper6.Required = False
        Me.FieldMapper6.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper6.Source = ""
        Me.FieldMapper6.TabIndex = 5
        Me.FieldMapper6.UpdateIt = False
        '
        'FieldMapper7
        '
        Me.FieldMapper7.BlanksOK = False
        Me.FieldMapper7.DefaultEntry = ""
        Me.FieldMapper7.DefRequired = False
        Me.FieldMapper7.FieldCount = 0
        Me.FieldMapper7.FieldName = "Manufacturer Part Number"
        Me.FieldMapper7.HasDefault = False
        Me.FieldMapper7.Location = New System.Drawing.Point(3, 276)
        Me.FieldMapper7.Name = "FieldMapper7"
        Me.FieldMapper7.Required = False
        Me.FieldMapper7.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper7.Source = ""
        Me.FieldMapper7.TabIndex = 6
        Me.FieldMapper7.UpdateIt = False
        '
        'FieldMapper8
        '
        Me.FieldMapper8.BlanksOK = False
        Me.FieldMapper8.DefaultEntry = ""
        Me.FieldMapper8.DefRequired = False
        Me.FieldMapper8.FieldCount = 0
        Me.FieldMapper8.FieldName = "Manufacturer Part Number"
        Me.FieldMapper8.HasDefault = False
        Me.FieldMapper8.Location = New System.Drawing.Point(3, 314)
        Me.FieldMapper8.Name = "FieldMapper8"
        Me.FieldMapper8.Required = False
        Me.FieldMapper8.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper8.Source = ""
        Me.FieldMapper8.TabIndex = 7
        Me.FieldMapper8.UpdateIt = False
        '
        'FieldMapper9
        '
        Me.FieldMapper9.BlanksOK = False
        Me.FieldMapper9.DefaultEntry = ""
        Me.FieldMapper9.DefRequired = False
        Me.FieldMapper9.FieldCount = 0
        Me.FieldMapper9.FieldName = "Manufacturer Part Number"
        Me.FieldMapper9.HasDefault = False
        Me.FieldMapper9.Location = New System.Drawing.Point(3, 352)
        Me.FieldMapper9.Name = "FieldMapper9"
        Me.FieldMapper9.Required = False
        Me.FieldMapper9.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper9.Source = ""
        Me.FieldMapper9.TabIndex = 8
        Me.FieldMapper9.UpdateIt = False
        '
        'FieldMapper10
        '
        Me.FieldMapper10.BlanksOK = False
        Me.FieldMapper10.DefaultEntry = ""
        Me.FieldMapper10.DefRequired = False
        Me.FieldMapper10.FieldCount = 0
        Me.FieldMapper10.FieldName = "Manufacturer Part Number"
        Me.FieldMapper10.HasDefault = False
        Me.FieldMapper10.Location = New System.Drawing.Point(3, 390)
        Me.FieldMapper10.Name = "FieldMapper10"
        Me.FieldMapper10.Required = False
        Me.FieldMapper10.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper10.Source = ""
        Me.FieldMapper10.TabIndex = 9
        Me.FieldMapper10.UpdateIt = False
        '
        'FieldMapper11
        '
        Me.FieldMapper11.BlanksOK = False
        Me.FieldMapper11.DefaultEntry = ""
        Me.FieldMapper11.DefRequired = False
        Me.FieldMapper11.FieldCount = 0
        Me.FieldMapper11.FieldName = "Manufacturer Part Number"
        Me.FieldMapper11.HasDefault = False
        Me.FieldMapper11.Location = New System.Drawing.Point(3, 428)
        Me.FieldMapper11.Name = "FieldMapper11"
        Me.FieldMapper11.Required = False
        Me.FieldMapper11.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper11.Source = ""
        Me.FieldMapper11.TabIndex = 10
        Me.FieldMapper11.UpdateIt = False
        '
        'FieldMapper12
        '
        Me.FieldMapper12.BlanksOK = False
        Me.FieldMapper12.DefaultEntry = ""
        Me.FieldMapper12.DefRequired = False
        Me.FieldMapper12.FieldCount = 0
        Me.FieldMapper12.FieldName = "Manufacturer Part Number"
        Me.FieldMapper12.HasDefault = False
        Me.FieldMapper12.Location = New System.Drawing.Point(3, 466)
        Me.FieldMapper12.Name = "FieldMapper12"
        Me.FieldMapper12.Required = False
        Me.FieldMapper12.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper12.Source = ""
        Me.FieldMapper12.TabIndex = 11
        Me.FieldMapper12.UpdateIt = False
        '
        'FieldMapper13
        '
        Me.FieldMapper13.BlanksOK = False
        Me.FieldMapper13.DefaultEntry = ""
        Me.FieldMapper13.DefRequired = False
        Me.FieldMapper13.FieldCount = 0
        Me.FieldMapper13.FieldName = "Manufacturer Part Number"
        Me.FieldMapper13.HasDefault = False
        Me.FieldMapper13.Location = New System.Drawing.Point(3, 504)
        Me.FieldMapper13.Name = "FieldMapper13"
        Me.FieldMapper13.Required = False
        Me.FieldMapper13.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper13.Source = ""
        Me.FieldMapper13.TabIndex = 12
        Me.FieldMapper13.UpdateIt = False
        '
        'FieldMapper14
        '
        Me.FieldMapper14.BlanksOK = False
        Me.FieldMapper14.DefaultEntry = ""
        Me.FieldMapper14.DefRequired = False
        Me.FieldMapper14.FieldCount = 0
        Me.FieldMapper14.FieldName = "Manufacturer Part Number"
        Me.FieldMapper14.HasDefault = False
        Me.FieldMapper14.Location = New System.Drawing.Point(3, 542)
        Me.FieldMapper14.Name = "FieldMapper14"
        Me.FieldMapper14.Required = False
        Me.FieldMapper14.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper14.Source = ""
        Me.FieldMapper14.TabIndex = 13
        Me.FieldMapper14.UpdateIt = False
        '
        'FieldMapper15
        '
        Me.FieldMapper15.BlanksOK = False
        Me.FieldMapper15.DefaultEntry = ""
        Me.FieldMapper15.DefRequired = False
        Me.FieldMapper15.FieldCount = 0
        Me.FieldMapper15.FieldName = "Manufacturer Part Number"
        Me.FieldMapper15.HasDefault = False
        Me.FieldMapper15.Location = New System.Drawing.Point(3, 580)
        Me.FieldMapper15.Name = "FieldMapper15"
        Me.FieldMapper15.Required = False
        Me.FieldMapper15.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper15.Source = ""
        Me.FieldMapper15.TabIndex = 14
        Me.FieldMapper15.UpdateIt = False
        '
        'FieldMapper16
        '
        Me.FieldMapper16.BlanksOK = False
        Me.FieldMapper16.DefaultEntry = ""
        Me.FieldMapper16.DefRequired = False
        Me.FieldMapper16.FieldCount = 0
        Me.FieldMapper16.FieldName = "Manufacturer Part Number"
        Me.FieldMapper16.HasDefault = False
        Me.FieldMapper16.Location = New System.Drawing.Point(3, 48)
        Me.FieldMapper16.Name = "FieldMapper16"
        Me.FieldMapper16.Required = False
        Me.FieldMapper16.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper16.Source = ""
        Me.FieldMapper16.TabIndex = 0
        Me.FieldMapper16.UpdateIt = False
        '
        'FieldMapper17
        '
        Me.FieldMapper17.BlanksOK = False
        Me.FieldMapper17.DefaultEntry = ""
        Me.FieldMapper17.DefRequired = False
        Me.FieldMapper17.FieldCount = 0
        Me.FieldMapper17.FieldName = "Manufacturer Part Number"
        Me.FieldMapper17.HasDefault = False
        Me.FieldMapper17.Location = New System.Drawing.Point(3, 86)
        Me.FieldMapper17.Name = "FieldMapper17"
        Me.FieldMapper17.Required = False
        Me.FieldMapper17.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper17.Source = ""
        Me.FieldMapper17.TabIndex = 1
        Me.FieldMapper17.UpdateIt = False
        '
        'FieldMapper18
        '
        Me.FieldMapper18.BlanksOK = False
        Me.FieldMapper18.DefaultEntry = ""
        Me.FieldMapper18.DefRequired = False
        Me.FieldMapper18.FieldCount = 0
        Me.FieldMapper18.FieldName = "Manufacturer Part Number"
        Me.FieldMapper18.HasDefault = False
        Me.FieldMapper18.Location = New System.Drawing.Point(3, 124)
        Me.FieldMapper18.Name = "FieldMapper18"
        Me.FieldMapper18.Required = False
        Me.FieldMapper18.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper18.Source = ""
        Me.FieldMapper18.TabIndex = 2
        Me.FieldMapper18.UpdateIt = False
        '
        'FieldMapper19
        '
        Me.FieldMapper19.BlanksOK = False
        Me.FieldMapper19.DefaultEntry = ""
        Me.FieldMapper19.DefRequired = False
        Me.FieldMapper19.FieldCount = 0
        Me.FieldMapper19.FieldName = "Manufacturer Part Number"
        Me.FieldMapper19.HasDefault = False
        Me.FieldMapper19.Location = New System.Drawing.Point(3, 162)
        Me.FieldMapper19.Name = "FieldMapper19"
        Me.FieldMapper19.Required = False
        Me.FieldMapper19.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper19.Source = ""
        Me.FieldMapper19.TabIndex = 3
        Me.FieldMapper19.UpdateIt = False
        '
        'FieldMapper20
        '
        Me.FieldMapper20.BlanksOK = False
        Me.FieldMapper20.DefaultEntry = ""
        Me.FieldMapper20.DefRequired = False
        Me.FieldMapper20.FieldCount = 0
        Me.FieldMapper20.FieldName = "Manufacturer Part Number"
        Me.FieldMapper20.HasDefault = False
        Me.FieldMapper20.Location = New System.Drawing.Point(3, 200)
        Me.FieldMapper20.Name = "FieldMapper20"
        Me.FieldMapper20.Required = False
        Me.FieldMapper20.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper20.Source = ""
        Me.FieldMapper20.TabIndex = 4
        Me.FieldMapper20.UpdateIt = False
        '
        'FieldMapper21
        '
        Me.FieldMapper21.BlanksOK = False
        Me.FieldMapper21.DefaultEntry = ""
        Me.FieldMapper21.DefRequired = False
        Me.FieldMapper21.FieldCount = 0
        Me.FieldMapper21.FieldName = "Manufacturer Part Number"
        Me.FieldMapper21.HasDefault = False
        Me.FieldMapper21.Location = New System.Drawing.Point(3, 238)
        Me.FieldMapper21.Name = "FieldMapper21"
        Me.FieldMapper21.Required = False
        Me.FieldMapper21.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper21.Source = ""
        Me.FieldMapper21.TabIndex = 5
        Me.FieldMapper21.UpdateIt = False
        '
        'FieldMapper22
        '
        Me.FieldMapper22.BlanksOK = False
        Me.FieldMapper22.DefaultEntry = ""
        Me.FieldMapper22.DefRequired = False
        Me.FieldMapper22.FieldCount = 0
        Me.FieldMapper22.FieldName = "Manufacturer Part Number"
        Me.FieldMapper22.HasDefault = False
        Me.FieldMapper22.Location = New System.Drawing.Point(3, 276)
        Me.FieldMapper22.Name = "FieldMapper22"
        Me.FieldMapper22.Required = False
        Me.FieldMapper22.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper22.Source = ""
        Me.FieldMapper22.TabIndex = 6
        Me.FieldMapper22.UpdateIt = False
        '
        'FieldMapper23
        '
        Me.FieldMapper23.BlanksOK = False
        Me.FieldMapper23.DefaultEntry = ""
        Me.FieldMapper23.DefRequired = False
        Me.FieldMapper23.FieldCount = 0
        Me.FieldMapper23.FieldName = "Manufacturer Part Number"
        Me.FieldMapper23.HasDefault = False
        Me.FieldMapper23.Location = New System.Drawing.Point(3, 314)
        Me.FieldMapper23.Name = "FieldMapper23"
        Me.FieldMapper23.Required = False
        Me.FieldMapper23.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper23.Source = ""
        Me.FieldMapper23.TabIndex = 7
        Me.FieldMapper23.UpdateIt = False
        '
        'FieldMapper24
        '
        Me.FieldMapper24.BlanksOK = False
        Me.FieldMapper24.DefaultEntry = ""
        Me.FieldMapper24.DefRequired = False
        Me.FieldMapper24.FieldCount = 0
        Me.FieldMapper24.FieldName = "Manufacturer Part Number"
        Me.FieldMapper24.HasDefault = False
        Me.FieldMapper24.Location = New System.Drawing.Point(3, 352)
        Me.FieldMapper24.Name = "FieldMapper24"
        Me.FieldMapper24.Required = False
        Me.FieldMapper24.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper24.Source = ""
        Me.FieldMapper24.TabIndex = 8
        Me.FieldMapper24.UpdateIt = False
        '
        'FieldMapper25
        '
        Me.FieldMapper25.BlanksOK = False
        Me.FieldMapper25.DefaultEntry = ""
        Me.FieldMapper25.DefRequired = False
        Me.FieldMapper25.FieldCount = 0
        Me.FieldMapper25.FieldName = "Manufacturer Part Number"
        Me.FieldMapper25.HasDefault = False
        Me.FieldMapper25.Location = New System.Drawing.Point(3, 390)
        Me.FieldMapper25.Name = "FieldMapper25"
        Me.FieldMapper25.Required = False
        Me.FieldMapper25.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper25.Source = ""
        Me.FieldMapper25.TabIndex = 9
        Me.FieldMapper25.UpdateIt = False
        '
        'FieldMapper26
        '
        Me.FieldMapper26.BlanksOK = False
        Me.FieldMapper26.DefaultEntry = ""
        Me.FieldMapper26.DefRequired = False
        Me.FieldMapper26.FieldCount = 0
        Me.FieldMapper26.FieldName = "Manufacturer Part Number"
        Me.FieldMapper26.HasDefault = False
        Me.FieldMapper26.Location = New System.Drawing.Point(3, 428)
        Me.FieldMapper26.Name = "FieldMapper26"
        Me.FieldMapper26.Required = False
        Me.FieldMapper26.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper26.Source = ""
        Me.FieldMapper26.TabIndex = 10
        Me.FieldMapper26.UpdateIt = False
        '
        'FieldMapper27
        '
        Me.FieldMapper27.BlanksOK = False
        Me.FieldMapper27.DefaultEntry = ""
        Me.FieldMapper27.DefRequired = False
        Me.FieldMapper27.FieldCount = 0
        Me.FieldMapper27.FieldName = "Manufacturer Part Number"
        Me.FieldMapper27.HasDefault = False
        Me.FieldMapper27.Location = New System.Drawing.Point(3, 48)
        Me.FieldMapper27.Name = "FieldMapper27"
        Me.FieldMapper27.Required = False
        Me.FieldMapper27.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper27.Source = ""
        Me.FieldMapper27.TabIndex = 0
        Me.FieldMapper27.UpdateIt = False
        '
        'FieldMapper28
        '
        Me.FieldMapper28.BlanksOK = False
        Me.FieldMapper28.DefaultEntry = ""
        Me.FieldMapper28.DefRequired = False
        Me.FieldMapper28.FieldCount = 0
        Me.FieldMapper28.FieldName = "Manufacturer Part Number"
        Me.FieldMapper28.HasDefault = False
        Me.FieldMapper28.Location = New System.Drawing.Point(3, 86)
        Me.FieldMapper28.Name = "FieldMapper28"
        Me.FieldMapper28.Required = False
        Me.FieldMapper28.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper28.Source = ""
        Me.FieldMapper28.TabIndex = 1
        Me.FieldMapper28.UpdateIt = False
        '
        'FieldMapper29
        '
        Me.FieldMapper29.BlanksOK = False
        Me.FieldMapper29.DefaultEntry = ""
        Me.FieldMapper29.DefRequired = False
        Me.FieldMapper29.FieldCount = 0
        Me.FieldMapper29.FieldName = "Manufacturer Part Number"
        Me.FieldMapper29.HasDefault = False
        Me.FieldMapper29.Location = New System.Drawing.Point(3, 124)
        Me.FieldMapper29.Name = "FieldMapper29"
        Me.FieldMapper29.Required = False
        Me.FieldMapper29.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper29.Source = ""
        Me.FieldMapper29.TabIndex = 2
        Me.FieldMapper29.UpdateIt = False
        '
        'FieldMapper30
        '
        Me.FieldMapper30.BlanksOK = False
        Me.FieldMapper30.DefaultEntry = ""
        Me.FieldMapper30.DefRequired = False
        Me.FieldMapper30.FieldCount = 0
        Me.FieldMapper30.FieldName = "Manufacturer Part Number"
        Me.FieldMapper30.HasDefault = False
        Me.FieldMapper30.Location = New System.Drawing.Point(3, 162)
        Me.FieldMapper30.Name = "FieldMapper30"
        Me.FieldMapper30.Required = False
        Me.FieldMapper30.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper30.Source = ""
        Me.FieldMapper30.TabIndex = 3
        Me.FieldMapper30.UpdateIt = False
        '
        'FieldMapper31
        '
        Me.FieldMapper31.BlanksOK = False
        Me.FieldMapper31.DefaultEntry = ""
        Me.FieldMapper31.DefRequired = False
        Me.FieldMapper31.FieldCount = 0
        Me.FieldMapper31.FieldName = "Manufacturer Part Number"
        Me.FieldMapper31.HasDefault = False
        Me.FieldMapper31.Location = New System.Drawing.Point(3, 48)
        Me.FieldMapper31.Name = "FieldMapper31"
        Me.FieldMapper31.Required = False
        Me.FieldMapper31.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper31.Source = ""
        Me.FieldMapper31.TabIndex = 0
        Me.FieldMapper31.UpdateIt = False
        '
        'FieldMapper32
        '
        Me.FieldMapper32.BlanksOK = False
        Me.FieldMapper32.DefaultEntry = ""
        Me.FieldMapper32.DefRequired = False
        Me.FieldMapper32.FieldCount = 0
        Me.FieldMapper32.FieldName = "Manufacturer Part Number"
        Me.FieldMapper32.HasDefault = False
        Me.FieldMapper32.Location = New System.Drawing.Point(3, 86)
        Me.FieldMapper32.Name = "FieldMapper32"
        Me.FieldMapper32.Required = False
        Me.FieldMapper32.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper32.Source = ""
        Me.FieldMapper32.TabIndex = 1
        Me.FieldMapper32.UpdateIt = False
        '
        'FieldMapper33
        '
        Me.FieldMapper33.BlanksOK = False
        Me.FieldMapper33.DefaultEntry = ""
        Me.FieldMapper33.DefRequired = False
        Me.FieldMapper33.FieldCount = 0
        Me.FieldMapper33.FieldName = "Manufacturer Part Number"
        Me.FieldMapper33.HasDefault = False
        Me.FieldMapper33.Location = New System.Drawing.Point(3, 124)
        Me.FieldMapper33.Name = "FieldMapper33"
        Me.FieldMapper33.Required = False
        Me.FieldMapper33.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper33.Source = ""
        Me.FieldMapper33.TabIndex = 2
        Me.FieldMapper33.UpdateIt = False
        '
        'FieldMapper34
        '
        Me.FieldMapper34.BlanksOK = False
        Me.FieldMapper34.DefaultEntry = ""
        Me.FieldMapper34.DefRequired = False
        Me.FieldMapper34.FieldCount = 0
        Me.FieldMapper34.FieldName = "Manufacturer Part Number"
        Me.FieldMapper34.HasDefault = False
        Me.FieldMapper34.Location = New System.Drawing.Point(3, 162)
        Me.FieldMapper34.Name = "FieldMapper34"
        Me.FieldMapper34.Required = False
        Me.FieldMapper34.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper34.Source = ""
        Me.FieldMapper34.TabIndex = 3
        Me.FieldMapper34.UpdateIt = False
        '
        'FieldMapper35
        '
        Me.FieldMapper35.BlanksOK = False
        Me.FieldMapper35.DefaultEntry = ""
        Me.FieldMapper35.DefRequired = False
        Me.FieldMapper35.FieldCount = 0
        Me.FieldMapper35.FieldName = "Manufacturer Part Number"
        Me.FieldMapper35.HasDefault = False
        Me.FieldMapper35.Location = New System.Drawing.Point(3, 200)
        Me.FieldMapper35.Name = "FieldMapper35"
        Me.FieldMapper35.Required = False
        Me.FieldMapper35.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper35.Source = ""
        Me.FieldMapper35.TabIndex = 4
        Me.FieldMapper35.UpdateIt = False
        '
        'FieldMapper36
        '
        Me.FieldMapper36.BlanksOK = False
        Me.FieldMapper36.DefaultEntry = ""
        Me.FieldMapper36.DefRequired = False
        Me.FieldMapper36.FieldCount = 0
        Me.FieldMapper36.FieldName = "Manufacturer Part Number"
        Me.FieldMapper36.HasDefault = False
        Me.FieldMapper36.Location = New System.Drawing.Point(3, 238)
        Me.FieldMapper36.Name = "FieldMapper36"
        Me.FieldMapper36.Required = False
        Me.FieldMapper36.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper36.Source = ""
        Me.FieldMapper36.TabIndex = 5
        Me.FieldMapper36.UpdateIt = False
        '
        'FieldMapper37
        '
        Me.FieldMapper37.BlanksOK = False
        Me.FieldMapper37.DefaultEntry = ""
        Me.FieldMapper37.DefRequired = False
        Me.FieldMapper37.FieldCount = 0
        Me.FieldMapper37.FieldName = "Manufacturer Part Number"
        Me.FieldMapper37.HasDefault = False
        Me.FieldMapper37.Location = New System.Drawing.Point(3, 276)
        Me.FieldMapper37.Name = "FieldMapper37"
        Me.FieldMapper37.Required = False
        Me.FieldMapper37.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper37.Source = ""
        Me.FieldMapper37.TabIndex = 6
        Me.FieldMapper37.UpdateIt = False
        '
        'FieldMapper38
        '
        Me.FieldMapper38.BlanksOK = False
        Me.FieldMapper38.DefaultEntry = ""
        Me.FieldMapper38.DefRequired = False
        Me.FieldMapper38.FieldCount = 0
        Me.FieldMapper38.FieldName = "Manufacturer Part Number"
        Me.FieldMapper38.HasDefault = False
        Me.FieldMapper38.Location = New System.Drawing.Point(3, 314)
        Me.FieldMapper38.Name = "FieldMapper38"
        Me.FieldMapper38.Required = False
        Me.FieldMapper38.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper38.Source = ""
        Me.FieldMapper38.TabIndex = 7
        Me.FieldMapper38.UpdateIt = False
        '
        'FieldMapper39
        '
        Me.FieldMapper39.BlanksOK = False
        Me.FieldMapper39.DefaultEntry = ""
        Me.FieldMapper39.DefRequired = False
        Me.FieldMapper39.FieldCount = 0
        Me.FieldMapper39.FieldName = "Manufacturer Part Number"
        Me.FieldMapper39.HasDefault = False
        Me.FieldMapper39.Location = New System.Drawing.Point(3, 352)
        Me.FieldMapper39.Name = "FieldMapper39"
        Me.FieldMapper39.Required = False
        Me.FieldMapper39.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper39.Source = ""
        Me.FieldMapper39.TabIndex = 8
        Me.FieldMapper39.UpdateIt = False
        '
        'FieldMapper40
        '
        Me.FieldMapper40.BlanksOK = False
        Me.FieldMapper40.DefaultEntry = ""
        Me.FieldMapper40.DefRequired = False
        Me.FieldMapper40.FieldCount = 0
        Me.FieldMapper40.FieldName = "Manufacturer Part Number"
        Me.FieldMapper40.HasDefault = False
        Me.FieldMapper40.Location = New System.Drawing.Point(3, 390)
        Me.FieldMapper40.Name = "FieldMapper40"
        Me.FieldMapper40.Required = False
        Me.FieldMapper40.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper40.Source = ""
        Me.FieldMapper40.TabIndex = 9
        Me.FieldMapper40.UpdateIt = False
        '
        'FieldMapper41
        '
        Me.FieldMapper41.BlanksOK = False
        Me.FieldMapper41.DefaultEntry = ""
        Me.FieldMapper41.DefRequired = False
        Me.FieldMapper41.FieldCount = 0
        Me.FieldMapper41.FieldName = "Manufacturer Part Number"
        Me.FieldMapper41.HasDefault = False
        Me.FieldMapper41.Location = New System.Drawing.Point(3, 428)
        Me.FieldMapper41.Name = "FieldMapper41"
        Me.FieldMapper41.Required = False
        Me.FieldMapper41.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper41.Source = ""
        Me.FieldMapper41.TabIndex = 10
        Me.FieldMapper41.UpdateIt = False
        '
        'FieldMapper42
        '
        Me.FieldMapper42.BlanksOK = False
        Me.FieldMapper42.DefaultEntry = ""
        Me.FieldMapper42.DefRequired = False
        Me.FieldMapper42.FieldCount = 0
        Me.FieldMapper42.FieldName = "Manufacturer Part Number"
        Me.FieldMapper42.HasDefault = False
        Me.FieldMapper42.Location = New System.Drawing.Point(3, 466)
        Me.FieldMapper42.Name = "FieldMapper42"
        Me.FieldMapper42.Required = False
        Me.FieldMapper42.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper42.Source = ""
        Me.FieldMapper42.TabIndex = 11
        Me.FieldMapper42.UpdateIt = False
        '
        'FieldMapper43
        '
        Me.FieldMapper43.BlanksOK = False
        Me.FieldMapper43.DefaultEntry = ""
        Me.FieldMapper43.DefRequired = False
        Me.FieldMapper43.FieldCount = 0
        Me.FieldMapper43.FieldName = "Manufacturer Part Number"
        Me.FieldMapper43.HasDefault = False
        Me.FieldMapper43.Location = New System.Drawing.Point(3, 504)
        Me.FieldMapper43.Name = "FieldMapper43"
        Me.FieldMapper43.Required = False
        Me.FieldMapper43.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper43.Source = ""
        Me.FieldMapper43.TabIndex = 12
        Me.FieldMapper43.UpdateIt = False
        '
        'FieldMapper44
        '
        Me.FieldMapper44.BlanksOK = False
        Me.FieldMapper44.DefaultEntry = ""
        Me.FieldMapper44.DefRequired = False
        Me.FieldMapper44.FieldCount = 0
        Me.FieldMapper44.FieldName = "Manufacturer Part Number"
        Me.FieldMapper44.HasDefault = False
        Me.FieldMapper44.Location = New System.Drawing.Point(3, 542)
        Me.FieldMapper44.Name = "FieldMapper44"
        Me.FieldMapper44.Required = False
        Me.FieldMapper44.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper44.Source = ""
        Me.FieldMapper44.TabIndex = 13
        Me.FieldMapper44.UpdateIt = False
        '
        'FieldMapper45
        '
        Me.FieldMapper45.BlanksOK = False
        Me.FieldMapper45.DefaultEntry = ""
        Me.FieldMapper45.DefRequired = False
        Me.FieldMapper45.FieldCount = 0
        Me.FieldMapper45.FieldName = "Manufacturer Part Number"
        Me.FieldMapper45.HasDefault = False
        Me.FieldMapper45.Location = New System.Drawing.Point(3, 580)
        Me.FieldMapper45.Name = "FieldMapper45"
        Me.FieldMapper45.Required = False
        Me.FieldMapper45.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper45.Source = ""
        Me.FieldMapper45.TabIndex = 14
        Me.FieldMapper45.UpdateIt = False
        '
        'FieldMapper46
        '
        Me.FieldMapper46.BlanksOK = False
        Me.FieldMapper46.DefaultEntry = ""
        Me.FieldMapper46.DefRequired = False
        Me.FieldMapper46.FieldCount = 0
        Me.FieldMapper46.FieldName = "Manufacturer Part Number"
        Me.FieldMapper46.HasDefault = False
        Me.FieldMapper46.Location = New System.Drawing.Point(3, 618)
        Me.FieldMapper46.Name = "FieldMapper46"
        Me.FieldMapper46.Required = False
        Me.FieldMapper46.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper46.Source = ""
        Me.FieldMapper46.TabIndex = 15
        Me.FieldMapper46.UpdateIt = False
        '
        'FieldMapper47
        '
        Me.FieldMapper47.BlanksOK = False
        Me.FieldMapper47.DefaultEntry = ""
        Me.FieldMapper47.DefRequired = False
        Me.FieldMapper47.FieldCount = 0
        Me.FieldMapper47.FieldName = "Manufacturer Part Number"
        Me.FieldMapper47.HasDefault = False
        Me.FieldMapper47.Location = New System.Drawing.Point(3, 656)
        Me.FieldMapper47.Name = "FieldMapper47"
        Me.FieldMapper47.Required = False
        Me.FieldMapper47.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper47.Source = ""
        Me.FieldMapper47.TabIndex = 16
        Me.FieldMapper47.UpdateIt = False
        '
        'FieldMapper48
        '
        Me.FieldMapper48.BlanksOK = False
        Me.FieldMapper48.DefaultEntry = ""
        Me.FieldMapper48.DefRequired = False
        Me.FieldMapper48.FieldCount = 0
        Me.FieldMapper48.FieldName = "Manufacturer Part Number"
        Me.FieldMapper48.HasDefault = False
        Me.FieldMapper48.Location = New System.Drawing.Point(3, 48)
        Me.FieldMapper48.Name = "FieldMapper48"
        Me.FieldMapper48.Required = False
        Me.FieldMapper48.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper48.Source = ""
        Me.FieldMapper48.TabIndex = 0
        Me.FieldMapper48.UpdateIt = False
        '
        'FieldMapper49
        '
        Me.FieldMapper49.BlanksOK = False
        Me.FieldMapper49.DefaultEntry = ""
        Me.FieldMapper49.DefRequired = False
        Me.FieldMapper49.FieldCount = 0
        Me.FieldMapper49.FieldName = "Manufacturer Part Number"
        Me.FieldMapper49.HasDefault = False
        Me.FieldMapper49.Location = New System.Drawing.Point(3, 86)
        Me.FieldMapper49.Name = "FieldMapper49"
        Me.FieldMapper49.Required = False
        Me.FieldMapper49.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper49.Source = ""
        Me.FieldMapper49.TabIndex = 1
        Me.FieldMapper49.UpdateIt = False
        '
        'FieldMapper50
        '
        Me.FieldMapper50.BlanksOK = False
        Me.FieldMapper50.DefaultEntry = ""
        Me.FieldMapper50.DefRequired = False
        Me.FieldMapper50.FieldCount = 0
        Me.FieldMapper50.FieldName = "Manufacturer Part Number"
        Me.FieldMapper50.HasDefault = False
        Me.FieldMapper50.Location = New System.Drawing.Point(3, 124)
        Me.FieldMapper50.Name = "FieldMapper50"
        Me.FieldMapper50.Required = False
        Me.FieldMapper50.Size = New System.Drawing.Size(590, 32)
        Me.FieldMapper50.Source = ""
        Me.FieldMapper50.TabIndex = 2
        Me.FieldMapper50.UpdateIt = False
        '
        'frmMap2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(776, 726)
        Me.Controls.Add(Me.TabMap)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lstFields)
        Me.Controls.Add(Me.cmdLoad)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtStatus)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdUpdate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMap2"
        Me.Text = "frmMap2"
        Me.TabMap.ResumeLayout(False)
        Me.tabRules.ResumeLayout(False)
        Me.tabRules.PerformLayout()
        Me.Frame5.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabBasic.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.tabVendor.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabGL.ResumeLayout(False)
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TabUserdef.ResumeLayout(False)
        Me.FlowLayoutPanel4.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TabOther.ResumeLayout(False)
        Me.FlowLayoutPanel5.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.TabLog.ResumeLayout(False)
        Me.TabLog.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
