Partial Class frmSetupProducts
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetupProducts))
        Me.vsProducts = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtsort = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.dttill = New System.Windows.Forms.DateTimePicker()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.dtfrom = New System.Windows.Forms.DateTimePicker()
        Me.chkOptiondirect = New System.Windows.Forms.CheckBox()
        Me.nupscale = New System.Windows.Forms.NumericUpDown()
        Me.cbscale = New System.Windows.Forms.ComboBox()
        Me.txtbarcode = New System.Windows.Forms.TextBox()
        Me.grMenu = New System.Windows.Forms.GroupBox()
        Me.vsMenu = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btDeleteProductMenu = New System.Windows.Forms.Button()
        Me.btAddProductMenu = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.pnMaxStock = New System.Windows.Forms.NumericUpDown()
        Me.pnMinstock = New System.Windows.Forms.NumericUpDown()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.pnCurrentStock = New System.Windows.Forms.NumericUpDown()
        Me.lblPLU = New System.Windows.Forms.Label()
        Me.chkRemote = New System.Windows.Forms.CheckBox()
        Me.chkAvailable = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cbType = New System.Windows.Forms.ComboBox()
        Me.grOptions = New System.Windows.Forms.GroupBox()
        Me.btCopyOptions = New System.Windows.Forms.Button()
        Me.btDeleteOption = New System.Windows.Forms.Button()
        Me.btAddOption = New System.Windows.Forms.Button()
        Me.vsoptions = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.rbmenu = New System.Windows.Forms.RadioButton()
        Me.rbOption = New System.Windows.Forms.RadioButton()
        Me.rbNormal = New System.Windows.Forms.RadioButton()
        Me.cbgroups = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btfgc = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btbgc = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbPosition = New System.Windows.Forms.ComboBox()
        Me.cbPrinter2 = New System.Windows.Forms.ComboBox()
        Me.cbPrinter1 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.vsprices = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.vsProduct = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.chkScale = New System.Windows.Forms.CheckBox()
        Me.btSetupGroups = New System.Windows.Forms.Button()
        Me.btHome = New System.Windows.Forms.Button()
        Me.btPreview = New System.Windows.Forms.Button()
        Me.btSaveproduct = New System.Windows.Forms.Button()
        Me.btdeleteproducts = New System.Windows.Forms.Button()
        Me.btaddgroup = New System.Windows.Forms.Button()
        Me.btPrint = New System.Windows.Forms.Button()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.btInputSearch = New System.Windows.Forms.Button()
        Me.btPrintBarcode = New System.Windows.Forms.Button()
        CType(Me.vsProducts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nupscale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grMenu.SuspendLayout()
        CType(Me.vsMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.pnMaxStock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnMinstock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnCurrentStock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grOptions.SuspendLayout()
        CType(Me.vsoptions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vsprices, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vsProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'vsProducts
        '
        Me.vsProducts.AllowEditing = False
        Me.vsProducts.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.vsProducts.ColumnInfo = resources.GetString("vsProducts.ColumnInfo")
        Me.vsProducts.ExtendLastCol = True
        Me.vsProducts.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vsProducts.Location = New System.Drawing.Point(5, 15)
        Me.vsProducts.Margin = New System.Windows.Forms.Padding(4)
        Me.vsProducts.Name = "vsProducts"
        Me.vsProducts.Rows.DefaultSize = 21
        Me.vsProducts.Rows.MinSize = 20
        Me.vsProducts.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.vsProducts.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.vsProducts.Size = New System.Drawing.Size(519, 686)
        Me.vsProducts.StyleInfo = resources.GetString("vsProducts.StyleInfo")
        Me.vsProducts.TabIndex = 15
        Me.vsProducts.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtsort)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.dttill)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.dtfrom)
        Me.GroupBox1.Controls.Add(Me.chkOptiondirect)
        Me.GroupBox1.Controls.Add(Me.nupscale)
        Me.GroupBox1.Controls.Add(Me.cbscale)
        Me.GroupBox1.Controls.Add(Me.txtbarcode)
        Me.GroupBox1.Controls.Add(Me.grMenu)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.lblPLU)
        Me.GroupBox1.Controls.Add(Me.chkRemote)
        Me.GroupBox1.Controls.Add(Me.chkAvailable)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.cbType)
        Me.GroupBox1.Controls.Add(Me.grOptions)
        Me.GroupBox1.Controls.Add(Me.rbmenu)
        Me.GroupBox1.Controls.Add(Me.rbOption)
        Me.GroupBox1.Controls.Add(Me.rbNormal)
        Me.GroupBox1.Controls.Add(Me.cbgroups)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.btfgc)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.btbgc)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cbPosition)
        Me.GroupBox1.Controls.Add(Me.cbPrinter2)
        Me.GroupBox1.Controls.Add(Me.cbPrinter1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.vsprices)
        Me.GroupBox1.Controls.Add(Me.vsProduct)
        Me.GroupBox1.Controls.Add(Me.PictureBox4)
        Me.GroupBox1.Controls.Add(Me.chkScale)
        Me.GroupBox1.Location = New System.Drawing.Point(533, 15)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(805, 687)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Product"
        '
        'txtsort
        '
        Me.txtsort.Location = New System.Drawing.Point(131, 654)
        Me.txtsort.Margin = New System.Windows.Forms.Padding(4)
        Me.txtsort.MaxLength = 8
        Me.txtsort.Name = "txtsort"
        Me.txtsort.Size = New System.Drawing.Size(132, 22)
        Me.txtsort.TabIndex = 55
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 658)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(105, 17)
        Me.Label10.TabIndex = 54
        Me.Label10.Text = "PLU (sortering)"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(500, 522)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(24, 17)
        Me.Label9.TabIndex = 53
        Me.Label9.Text = "tot"
        '
        'dttill
        '
        Me.dttill.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dttill.Location = New System.Drawing.Point(544, 519)
        Me.dttill.Margin = New System.Windows.Forms.Padding(4)
        Me.dttill.Name = "dttill"
        Me.dttill.ShowUpDown = True
        Me.dttill.Size = New System.Drawing.Size(88, 22)
        Me.dttill.TabIndex = 52
        Me.dttill.Value = New Date(2015, 12, 15, 23, 59, 59, 0)
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(340, 522)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 17)
        Me.Label8.TabIndex = 51
        Me.Label8.Text = "van"
        '
        'dtfrom
        '
        Me.dtfrom.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtfrom.Location = New System.Drawing.Point(384, 519)
        Me.dtfrom.Margin = New System.Windows.Forms.Padding(4)
        Me.dtfrom.Name = "dtfrom"
        Me.dtfrom.ShowUpDown = True
        Me.dtfrom.Size = New System.Drawing.Size(88, 22)
        Me.dtfrom.TabIndex = 50
        Me.dtfrom.Value = New Date(2015, 12, 15, 0, 0, 0, 0)
        '
        'chkOptiondirect
        '
        Me.chkOptiondirect.AutoSize = True
        Me.chkOptiondirect.Checked = True
        Me.chkOptiondirect.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOptiondirect.Location = New System.Drawing.Point(341, 464)
        Me.chkOptiondirect.Margin = New System.Windows.Forms.Padding(4)
        Me.chkOptiondirect.Name = "chkOptiondirect"
        Me.chkOptiondirect.Size = New System.Drawing.Size(128, 21)
        Me.chkOptiondirect.TabIndex = 49
        Me.chkOptiondirect.Text = "Opties verplicht"
        Me.chkOptiondirect.UseVisualStyleBackColor = True
        '
        'nupscale
        '
        Me.nupscale.Location = New System.Drawing.Point(423, 640)
        Me.nupscale.Margin = New System.Windows.Forms.Padding(4)
        Me.nupscale.Name = "nupscale"
        Me.nupscale.Size = New System.Drawing.Size(67, 22)
        Me.nupscale.TabIndex = 48
        Me.nupscale.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cbscale
        '
        Me.cbscale.FormattingEnabled = True
        Me.cbscale.Items.AddRange(New Object() {"gr", "kg", "l", "ml", "cl"})
        Me.cbscale.Location = New System.Drawing.Point(497, 639)
        Me.cbscale.Margin = New System.Windows.Forms.Padding(4)
        Me.cbscale.MaxLength = 5
        Me.cbscale.Name = "cbscale"
        Me.cbscale.Size = New System.Drawing.Size(68, 24)
        Me.cbscale.TabIndex = 47
        '
        'txtbarcode
        '
        Me.txtbarcode.Location = New System.Drawing.Point(404, 594)
        Me.txtbarcode.Margin = New System.Windows.Forms.Padding(4)
        Me.txtbarcode.Name = "txtbarcode"
        Me.txtbarcode.Size = New System.Drawing.Size(228, 22)
        Me.txtbarcode.TabIndex = 45
        '
        'grMenu
        '
        Me.grMenu.Controls.Add(Me.vsMenu)
        Me.grMenu.Controls.Add(Me.btDeleteProductMenu)
        Me.grMenu.Controls.Add(Me.btAddProductMenu)
        Me.grMenu.Location = New System.Drawing.Point(333, 218)
        Me.grMenu.Margin = New System.Windows.Forms.Padding(4)
        Me.grMenu.Name = "grMenu"
        Me.grMenu.Padding = New System.Windows.Forms.Padding(4)
        Me.grMenu.Size = New System.Drawing.Size(465, 229)
        Me.grMenu.TabIndex = 43
        Me.grMenu.TabStop = False
        Me.grMenu.Text = "Menu - producten"
        Me.grMenu.Visible = False
        '
        'vsMenu
        '
        Me.vsMenu.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.Rows
        Me.vsMenu.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.vsMenu.ColumnInfo = resources.GetString("vsMenu.ColumnInfo")
        Me.vsMenu.ExtendLastCol = True
        Me.vsMenu.Location = New System.Drawing.Point(12, 20)
        Me.vsMenu.Margin = New System.Windows.Forms.Padding(4)
        Me.vsMenu.Name = "vsMenu"
        Me.vsMenu.Rows.DefaultSize = 17
        Me.vsMenu.Size = New System.Drawing.Size(364, 203)
        Me.vsMenu.TabIndex = 5
        Me.vsMenu.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'btDeleteProductMenu
        '
        Me.btDeleteProductMenu.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDeleteProductMenu.Location = New System.Drawing.Point(380, 89)
        Me.btDeleteProductMenu.Margin = New System.Windows.Forms.Padding(4)
        Me.btDeleteProductMenu.Name = "btDeleteProductMenu"
        Me.btDeleteProductMenu.Size = New System.Drawing.Size(67, 62)
        Me.btDeleteProductMenu.TabIndex = 4
        Me.btDeleteProductMenu.TabStop = False
        Me.btDeleteProductMenu.Text = "-"
        Me.btDeleteProductMenu.UseVisualStyleBackColor = True
        '
        'btAddProductMenu
        '
        Me.btAddProductMenu.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAddProductMenu.Location = New System.Drawing.Point(380, 20)
        Me.btAddProductMenu.Margin = New System.Windows.Forms.Padding(4)
        Me.btAddProductMenu.Name = "btAddProductMenu"
        Me.btAddProductMenu.Size = New System.Drawing.Size(67, 62)
        Me.btAddProductMenu.TabIndex = 3
        Me.btAddProductMenu.TabStop = False
        Me.btAddProductMenu.Text = "+"
        Me.btAddProductMenu.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.pnMaxStock)
        Me.GroupBox2.Controls.Add(Me.pnMinstock)
        Me.GroupBox2.Controls.Add(Me.PictureBox3)
        Me.GroupBox2.Controls.Add(Me.PictureBox2)
        Me.GroupBox2.Controls.Add(Me.PictureBox1)
        Me.GroupBox2.Controls.Add(Me.pnCurrentStock)
        Me.GroupBox2.Location = New System.Drawing.Point(641, 454)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(156, 162)
        Me.GroupBox2.TabIndex = 42
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Stock"
        '
        'pnMaxStock
        '
        Me.pnMaxStock.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnMaxStock.Location = New System.Drawing.Point(68, 114)
        Me.pnMaxStock.Margin = New System.Windows.Forms.Padding(4)
        Me.pnMaxStock.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.pnMaxStock.Name = "pnMaxStock"
        Me.pnMaxStock.Size = New System.Drawing.Size(79, 30)
        Me.pnMaxStock.TabIndex = 5
        '
        'pnMinstock
        '
        Me.pnMinstock.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnMinstock.Location = New System.Drawing.Point(68, 71)
        Me.pnMinstock.Margin = New System.Windows.Forms.Padding(4)
        Me.pnMinstock.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.pnMinstock.Name = "pnMinstock"
        Me.pnMinstock.Size = New System.Drawing.Size(79, 30)
        Me.pnMinstock.TabIndex = 4
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.currentstock
        Me.PictureBox3.Location = New System.Drawing.Point(11, 21)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(49, 42)
        Me.PictureBox3.TabIndex = 3
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.minimumstock
        Me.PictureBox2.Location = New System.Drawing.Point(11, 66)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(49, 42)
        Me.PictureBox2.TabIndex = 2
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.maximumstock
        Me.PictureBox1.Location = New System.Drawing.Point(11, 110)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(49, 42)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'pnCurrentStock
        '
        Me.pnCurrentStock.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnCurrentStock.Location = New System.Drawing.Point(68, 25)
        Me.pnCurrentStock.Margin = New System.Windows.Forms.Padding(4)
        Me.pnCurrentStock.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.pnCurrentStock.Name = "pnCurrentStock"
        Me.pnCurrentStock.Size = New System.Drawing.Size(79, 30)
        Me.pnCurrentStock.TabIndex = 0
        '
        'lblPLU
        '
        Me.lblPLU.AutoSize = True
        Me.lblPLU.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPLU.ForeColor = System.Drawing.Color.Red
        Me.lblPLU.Location = New System.Drawing.Point(5, 23)
        Me.lblPLU.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPLU.Name = "lblPLU"
        Me.lblPLU.Size = New System.Drawing.Size(20, 24)
        Me.lblPLU.TabIndex = 41
        Me.lblPLU.Text = "#"
        '
        'chkRemote
        '
        Me.chkRemote.AutoSize = True
        Me.chkRemote.Location = New System.Drawing.Point(341, 555)
        Me.chkRemote.Margin = New System.Windows.Forms.Padding(4)
        Me.chkRemote.Name = "chkRemote"
        Me.chkRemote.Size = New System.Drawing.Size(219, 21)
        Me.chkRemote.TabIndex = 40
        Me.chkRemote.Text = "Beschikbaar voor ""Self Order"""
        Me.chkRemote.UseVisualStyleBackColor = True
        '
        'chkAvailable
        '
        Me.chkAvailable.AutoSize = True
        Me.chkAvailable.Location = New System.Drawing.Point(341, 492)
        Me.chkAvailable.Margin = New System.Windows.Forms.Padding(4)
        Me.chkAvailable.Name = "chkAvailable"
        Me.chkAvailable.Size = New System.Drawing.Size(108, 21)
        Me.chkAvailable.TabIndex = 39
        Me.chkAvailable.Text = "Beschikbaar"
        Me.chkAvailable.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 625)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 17)
        Me.Label7.TabIndex = 38
        Me.Label7.Text = "Type"
        '
        'cbType
        '
        Me.cbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbType.FormattingEnabled = True
        Me.cbType.Location = New System.Drawing.Point(131, 622)
        Me.cbType.Margin = New System.Windows.Forms.Padding(4)
        Me.cbType.Name = "cbType"
        Me.cbType.Size = New System.Drawing.Size(184, 24)
        Me.cbType.TabIndex = 37
        '
        'grOptions
        '
        Me.grOptions.Controls.Add(Me.btCopyOptions)
        Me.grOptions.Controls.Add(Me.btDeleteOption)
        Me.grOptions.Controls.Add(Me.btAddOption)
        Me.grOptions.Controls.Add(Me.vsoptions)
        Me.grOptions.Location = New System.Drawing.Point(341, 218)
        Me.grOptions.Margin = New System.Windows.Forms.Padding(4)
        Me.grOptions.Name = "grOptions"
        Me.grOptions.Padding = New System.Windows.Forms.Padding(4)
        Me.grOptions.Size = New System.Drawing.Size(455, 229)
        Me.grOptions.TabIndex = 36
        Me.grOptions.TabStop = False
        Me.grOptions.Text = "Opties"
        '
        'btCopyOptions
        '
        Me.btCopyOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCopyOptions.Image = My.Resources.Resources.copy
        Me.btCopyOptions.Location = New System.Drawing.Point(380, 158)
        Me.btCopyOptions.Margin = New System.Windows.Forms.Padding(4)
        Me.btCopyOptions.Name = "btCopyOptions"
        Me.btCopyOptions.Size = New System.Drawing.Size(67, 62)
        Me.btCopyOptions.TabIndex = 3
        Me.btCopyOptions.TabStop = False
        Me.btCopyOptions.UseVisualStyleBackColor = True
        '
        'btDeleteOption
        '
        Me.btDeleteOption.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDeleteOption.Location = New System.Drawing.Point(380, 89)
        Me.btDeleteOption.Margin = New System.Windows.Forms.Padding(4)
        Me.btDeleteOption.Name = "btDeleteOption"
        Me.btDeleteOption.Size = New System.Drawing.Size(67, 62)
        Me.btDeleteOption.TabIndex = 2
        Me.btDeleteOption.TabStop = False
        Me.btDeleteOption.Text = "-"
        Me.btDeleteOption.UseVisualStyleBackColor = True
        '
        'btAddOption
        '
        Me.btAddOption.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAddOption.Location = New System.Drawing.Point(380, 20)
        Me.btAddOption.Margin = New System.Windows.Forms.Padding(4)
        Me.btAddOption.Name = "btAddOption"
        Me.btAddOption.Size = New System.Drawing.Size(67, 62)
        Me.btAddOption.TabIndex = 1
        Me.btAddOption.TabStop = False
        Me.btAddOption.Text = "+"
        Me.btAddOption.UseVisualStyleBackColor = True
        '
        'vsoptions
        '
        Me.vsoptions.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.Rows
        Me.vsoptions.AllowEditing = False
        Me.vsoptions.ColumnInfo = resources.GetString("vsoptions.ColumnInfo")
        Me.vsoptions.ExtendLastCol = True
        Me.vsoptions.Location = New System.Drawing.Point(9, 20)
        Me.vsoptions.Margin = New System.Windows.Forms.Padding(4)
        Me.vsoptions.Name = "vsoptions"
        Me.vsoptions.Rows.Count = 1
        Me.vsoptions.Rows.DefaultSize = 17
        Me.vsoptions.Rows.MinSize = 20
        Me.vsoptions.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.vsoptions.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.vsoptions.Size = New System.Drawing.Size(363, 198)
        Me.vsoptions.TabIndex = 0
        Me.vsoptions.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'rbmenu
        '
        Me.rbmenu.AutoSize = True
        Me.rbmenu.Location = New System.Drawing.Point(612, 23)
        Me.rbmenu.Margin = New System.Windows.Forms.Padding(4)
        Me.rbmenu.Name = "rbmenu"
        Me.rbmenu.Size = New System.Drawing.Size(64, 21)
        Me.rbmenu.TabIndex = 35
        Me.rbmenu.Text = "Menu"
        Me.rbmenu.UseVisualStyleBackColor = True
        '
        'rbOption
        '
        Me.rbOption.AutoSize = True
        Me.rbOption.Location = New System.Drawing.Point(512, 23)
        Me.rbOption.Margin = New System.Windows.Forms.Padding(4)
        Me.rbOption.Name = "rbOption"
        Me.rbOption.Size = New System.Drawing.Size(63, 21)
        Me.rbOption.TabIndex = 34
        Me.rbOption.Text = "Optie"
        Me.rbOption.UseVisualStyleBackColor = True
        '
        'rbNormal
        '
        Me.rbNormal.AutoSize = True
        Me.rbNormal.Checked = True
        Me.rbNormal.Location = New System.Drawing.Point(404, 23)
        Me.rbNormal.Margin = New System.Windows.Forms.Padding(4)
        Me.rbNormal.Name = "rbNormal"
        Me.rbNormal.Size = New System.Drawing.Size(82, 21)
        Me.rbNormal.TabIndex = 33
        Me.rbNormal.TabStop = True
        Me.rbNormal.Text = "Normaal"
        Me.rbNormal.UseVisualStyleBackColor = True
        '
        'cbgroups
        '
        Me.cbgroups.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbgroups.FormattingEnabled = True
        Me.cbgroups.Location = New System.Drawing.Point(161, 22)
        Me.cbgroups.Margin = New System.Windows.Forms.Padding(4)
        Me.cbgroups.Name = "cbgroups"
        Me.cbgroups.Size = New System.Drawing.Size(232, 24)
        Me.cbgroups.TabIndex = 31
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(93, 26)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 17)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "Groep : "
        '
        'btfgc
        '
        Me.btfgc.Location = New System.Drawing.Point(131, 583)
        Me.btfgc.Margin = New System.Windows.Forms.Padding(4)
        Me.btfgc.Name = "btfgc"
        Me.btfgc.Size = New System.Drawing.Size(188, 32)
        Me.btfgc.TabIndex = 29
        Me.btfgc.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 592)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 17)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "Tekstkleur"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 553)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(117, 17)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "Achtergrondkleur"
        '
        'btbgc
        '
        Me.btbgc.Location = New System.Drawing.Point(131, 544)
        Me.btbgc.Margin = New System.Windows.Forms.Padding(4)
        Me.btbgc.Name = "btbgc"
        Me.btbgc.Size = New System.Drawing.Size(188, 32)
        Me.btbgc.TabIndex = 26
        Me.btbgc.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 516)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 17)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Positie"
        '
        'cbPosition
        '
        Me.cbPosition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPosition.FormattingEnabled = True
        Me.cbPosition.Location = New System.Drawing.Point(85, 511)
        Me.cbPosition.Margin = New System.Windows.Forms.Padding(4)
        Me.cbPosition.Name = "cbPosition"
        Me.cbPosition.Size = New System.Drawing.Size(232, 24)
        Me.cbPosition.TabIndex = 24
        '
        'cbPrinter2
        '
        Me.cbPrinter2.FormattingEnabled = True
        Me.cbPrinter2.Location = New System.Drawing.Point(83, 474)
        Me.cbPrinter2.Margin = New System.Windows.Forms.Padding(4)
        Me.cbPrinter2.Name = "cbPrinter2"
        Me.cbPrinter2.Size = New System.Drawing.Size(233, 24)
        Me.cbPrinter2.TabIndex = 23
        '
        'cbPrinter1
        '
        Me.cbPrinter1.FormattingEnabled = True
        Me.cbPrinter1.Location = New System.Drawing.Point(83, 438)
        Me.cbPrinter1.Margin = New System.Windows.Forms.Padding(4)
        Me.cbPrinter1.Name = "cbPrinter1"
        Me.cbPrinter1.Size = New System.Drawing.Size(233, 24)
        Me.cbPrinter1.TabIndex = 22
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 478)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 17)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Printer 2"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 441)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 17)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Printer 1"
        '
        'vsprices
        '
        Me.vsprices.ColumnInfo = resources.GetString("vsprices.ColumnInfo")
        Me.vsprices.Location = New System.Drawing.Point(5, 218)
        Me.vsprices.Margin = New System.Windows.Forms.Padding(4)
        Me.vsprices.Name = "vsprices"
        Me.vsprices.Rows.Count = 8
        Me.vsprices.Rows.DefaultSize = 17
        Me.vsprices.Rows.MinSize = 20
        Me.vsprices.Size = New System.Drawing.Size(319, 212)
        Me.vsprices.TabIndex = 19
        Me.vsprices.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'vsProduct
        '
        Me.vsProduct.ColumnInfo = resources.GetString("vsProduct.ColumnInfo")
        Me.vsProduct.ExtendLastCol = True
        Me.vsProduct.Location = New System.Drawing.Point(5, 55)
        Me.vsProduct.Margin = New System.Windows.Forms.Padding(4)
        Me.vsProduct.Name = "vsProduct"
        Me.vsProduct.Rows.Count = 6
        Me.vsProduct.Rows.DefaultSize = 17
        Me.vsProduct.Rows.MinSize = 20
        Me.vsProduct.Size = New System.Drawing.Size(791, 154)
        Me.vsProduct.TabIndex = 18
        Me.vsProduct.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.Resources.Barcode
        Me.PictureBox4.Location = New System.Drawing.Point(333, 583)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(69, 51)
        Me.PictureBox4.TabIndex = 44
        Me.PictureBox4.TabStop = False
        '
        'chkScale
        '
        Me.chkScale.AutoSize = True
        Me.chkScale.Image = My.Resources.Resources.scale
        Me.chkScale.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkScale.Location = New System.Drawing.Point(341, 627)
        Me.chkScale.Margin = New System.Windows.Forms.Padding(4)
        Me.chkScale.Name = "chkScale"
        Me.chkScale.Size = New System.Drawing.Size(66, 48)
        Me.chkScale.TabIndex = 46
        Me.chkScale.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScale.UseVisualStyleBackColor = True
        '
        'btSetupGroups
        '
        Me.btSetupGroups.Image = My.Resources.Resources.groups
        Me.btSetupGroups.Location = New System.Drawing.Point(699, 709)
        Me.btSetupGroups.Margin = New System.Windows.Forms.Padding(4)
        Me.btSetupGroups.Name = "btSetupGroups"
        Me.btSetupGroups.Size = New System.Drawing.Size(105, 91)
        Me.btSetupGroups.TabIndex = 14
        Me.btSetupGroups.TabStop = False
        Me.btSetupGroups.UseVisualStyleBackColor = True
        '
        'btHome
        '
        Me.btHome.Image = My.Resources.Resources.home
        Me.btHome.Location = New System.Drawing.Point(1195, 709)
        Me.btHome.Margin = New System.Windows.Forms.Padding(4)
        Me.btHome.Name = "btHome"
        Me.btHome.Size = New System.Drawing.Size(105, 91)
        Me.btHome.TabIndex = 13
        Me.btHome.TabStop = False
        Me.btHome.UseVisualStyleBackColor = True
        '
        'btPreview
        '
        Me.btPreview.Image = My.Resources.Resources.preview
        Me.btPreview.Location = New System.Drawing.Point(585, 709)
        Me.btPreview.Margin = New System.Windows.Forms.Padding(4)
        Me.btPreview.Name = "btPreview"
        Me.btPreview.Size = New System.Drawing.Size(105, 91)
        Me.btPreview.TabIndex = 12
        Me.btPreview.TabStop = False
        Me.btPreview.UseVisualStyleBackColor = True
        '
        'btSaveproduct
        '
        Me.btSaveproduct.Image = My.Resources.Resources.save
        Me.btSaveproduct.Location = New System.Drawing.Point(472, 709)
        Me.btSaveproduct.Margin = New System.Windows.Forms.Padding(4)
        Me.btSaveproduct.Name = "btSaveproduct"
        Me.btSaveproduct.Size = New System.Drawing.Size(105, 91)
        Me.btSaveproduct.TabIndex = 11
        Me.btSaveproduct.TabStop = False
        Me.btSaveproduct.UseVisualStyleBackColor = True
        '
        'btdeleteproducts
        '
        Me.btdeleteproducts.Image = My.Resources.Resources.delete
        Me.btdeleteproducts.Location = New System.Drawing.Point(359, 709)
        Me.btdeleteproducts.Margin = New System.Windows.Forms.Padding(4)
        Me.btdeleteproducts.Name = "btdeleteproducts"
        Me.btdeleteproducts.Size = New System.Drawing.Size(105, 91)
        Me.btdeleteproducts.TabIndex = 10
        Me.btdeleteproducts.TabStop = False
        Me.btdeleteproducts.UseVisualStyleBackColor = True
        '
        'btaddgroup
        '
        Me.btaddgroup.Image = My.Resources.Resources.add
        Me.btaddgroup.Location = New System.Drawing.Point(245, 709)
        Me.btaddgroup.Margin = New System.Windows.Forms.Padding(4)
        Me.btaddgroup.Name = "btaddgroup"
        Me.btaddgroup.Size = New System.Drawing.Size(105, 91)
        Me.btaddgroup.TabIndex = 9
        Me.btaddgroup.TabStop = False
        Me.btaddgroup.UseVisualStyleBackColor = True
        '
        'btPrint
        '
        Me.btPrint.Image = My.Resources.Resources.printers
        Me.btPrint.Location = New System.Drawing.Point(812, 709)
        Me.btPrint.Margin = New System.Windows.Forms.Padding(4)
        Me.btPrint.Name = "btPrint"
        Me.btPrint.Size = New System.Drawing.Size(105, 91)
        Me.btPrint.TabIndex = 17
        Me.btPrint.TabStop = False
        Me.btPrint.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.Location = New System.Drawing.Point(5, 709)
        Me.txtSearch.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.ReadOnly = True
        Me.txtSearch.Size = New System.Drawing.Size(213, 30)
        Me.txtSearch.TabIndex = 18
        '
        'btInputSearch
        '
        Me.btInputSearch.Image = My.Resources.Resources.keyboard
        Me.btInputSearch.Location = New System.Drawing.Point(9, 748)
        Me.btInputSearch.Margin = New System.Windows.Forms.Padding(4)
        Me.btInputSearch.Name = "btInputSearch"
        Me.btInputSearch.Size = New System.Drawing.Size(211, 50)
        Me.btInputSearch.TabIndex = 19
        Me.btInputSearch.UseVisualStyleBackColor = True
        '
        'btPrintBarcode
        '
        Me.btPrintBarcode.Image = My.Resources.Resources.Barcode
        Me.btPrintBarcode.Location = New System.Drawing.Point(925, 709)
        Me.btPrintBarcode.Margin = New System.Windows.Forms.Padding(4)
        Me.btPrintBarcode.Name = "btPrintBarcode"
        Me.btPrintBarcode.Size = New System.Drawing.Size(109, 90)
        Me.btPrintBarcode.TabIndex = 20
        Me.btPrintBarcode.UseVisualStyleBackColor = True
        '
        'frmSetupProducts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1343, 815)
        Me.ControlBox = False
        Me.Controls.Add(Me.btPrintBarcode)
        Me.Controls.Add(Me.btInputSearch)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.btPrint)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.vsProducts)
        Me.Controls.Add(Me.btSetupGroups)
        Me.Controls.Add(Me.btHome)
        Me.Controls.Add(Me.btPreview)
        Me.Controls.Add(Me.btSaveproduct)
        Me.Controls.Add(Me.btdeleteproducts)
        Me.Controls.Add(Me.btaddgroup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmSetupProducts"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Producten"
        CType(Me.vsProducts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nupscale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grMenu.ResumeLayout(False)
        CType(Me.vsMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.pnMaxStock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnMinstock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnCurrentStock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grOptions.ResumeLayout(False)
        CType(Me.vsoptions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vsprices, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vsProduct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
