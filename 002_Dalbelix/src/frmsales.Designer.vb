Partial Class frmsales
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmsales))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btGetBarcode = New System.Windows.Forms.Button()
        Me.btDiverse = New System.Windows.Forms.Button()
        Me.btRecycle = New System.Windows.Forms.Button()
        Me.btMessage = New System.Windows.Forms.Button()
        Me.btChangePayment = New System.Windows.Forms.Button()
        Me.chkForceMenuPrice = New System.Windows.Forms.CheckBox()
        Me.btExternalSales = New System.Windows.Forms.Button()
        Me.btMenuprice = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btOverviewTableName = New System.Windows.Forms.Button()
        Me.btTableName = New System.Windows.Forms.Button()
        Me.btGroups = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.p60 = New System.Windows.Forms.Button()
        Me.p59 = New System.Windows.Forms.Button()
        Me.p58 = New System.Windows.Forms.Button()
        Me.p57 = New System.Windows.Forms.Button()
        Me.p55 = New System.Windows.Forms.Button()
        Me.p54 = New System.Windows.Forms.Button()
        Me.p53 = New System.Windows.Forms.Button()
        Me.p52 = New System.Windows.Forms.Button()
        Me.p50 = New System.Windows.Forms.Button()
        Me.p49 = New System.Windows.Forms.Button()
        Me.p48 = New System.Windows.Forms.Button()
        Me.p47 = New System.Windows.Forms.Button()
        Me.p45 = New System.Windows.Forms.Button()
        Me.p44 = New System.Windows.Forms.Button()
        Me.p43 = New System.Windows.Forms.Button()
        Me.p42 = New System.Windows.Forms.Button()
        Me.p40 = New System.Windows.Forms.Button()
        Me.p39 = New System.Windows.Forms.Button()
        Me.p38 = New System.Windows.Forms.Button()
        Me.p37 = New System.Windows.Forms.Button()
        Me.p35 = New System.Windows.Forms.Button()
        Me.p34 = New System.Windows.Forms.Button()
        Me.p33 = New System.Windows.Forms.Button()
        Me.p32 = New System.Windows.Forms.Button()
        Me.p30 = New System.Windows.Forms.Button()
        Me.p29 = New System.Windows.Forms.Button()
        Me.p28 = New System.Windows.Forms.Button()
        Me.p27 = New System.Windows.Forms.Button()
        Me.p25 = New System.Windows.Forms.Button()
        Me.p24 = New System.Windows.Forms.Button()
        Me.p23 = New System.Windows.Forms.Button()
        Me.p22 = New System.Windows.Forms.Button()
        Me.p20 = New System.Windows.Forms.Button()
        Me.p19 = New System.Windows.Forms.Button()
        Me.p18 = New System.Windows.Forms.Button()
        Me.p17 = New System.Windows.Forms.Button()
        Me.p15 = New System.Windows.Forms.Button()
        Me.p14 = New System.Windows.Forms.Button()
        Me.p13 = New System.Windows.Forms.Button()
        Me.p12 = New System.Windows.Forms.Button()
        Me.p10 = New System.Windows.Forms.Button()
        Me.p9 = New System.Windows.Forms.Button()
        Me.p8 = New System.Windows.Forms.Button()
        Me.p7 = New System.Windows.Forms.Button()
        Me.p56 = New System.Windows.Forms.Button()
        Me.p51 = New System.Windows.Forms.Button()
        Me.p46 = New System.Windows.Forms.Button()
        Me.p41 = New System.Windows.Forms.Button()
        Me.p31 = New System.Windows.Forms.Button()
        Me.p26 = New System.Windows.Forms.Button()
        Me.p36 = New System.Windows.Forms.Button()
        Me.p21 = New System.Windows.Forms.Button()
        Me.p16 = New System.Windows.Forms.Button()
        Me.p11 = New System.Windows.Forms.Button()
        Me.p6 = New System.Windows.Forms.Button()
        Me.p5 = New System.Windows.Forms.Button()
        Me.p4 = New System.Windows.Forms.Button()
        Me.p3 = New System.Windows.Forms.Button()
        Me.p2 = New System.Windows.Forms.Button()
        Me.p1 = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.bttablstop = New System.Windows.Forms.Button()
        Me.btAccept = New System.Windows.Forms.Button()
        Me.btspare1 = New System.Windows.Forms.Button()
        Me.btreturnproducts = New System.Windows.Forms.Button()
        Me.btresetqty = New System.Windows.Forms.Button()
        Me.txtQTY = New System.Windows.Forms.TextBox()
        Me.bthome = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.bt0 = New System.Windows.Forms.Button()
        Me.bt9 = New System.Windows.Forms.Button()
        Me.bt8 = New System.Windows.Forms.Button()
        Me.bt7 = New System.Windows.Forms.Button()
        Me.bt6 = New System.Windows.Forms.Button()
        Me.bt5 = New System.Windows.Forms.Button()
        Me.bt4 = New System.Windows.Forms.Button()
        Me.bt3 = New System.Windows.Forms.Button()
        Me.bt2 = New System.Windows.Forms.Button()
        Me.bt1 = New System.Windows.Forms.Button()
        Me.vsSales = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lbltotal = New System.Windows.Forms.Label()
        Me.btChangeType = New System.Windows.Forms.Button()
        Me.btStaff = New System.Windows.Forms.Button()
        Me.btAddproduct = New System.Windows.Forms.Button()
        Me.btSearchProduct = New System.Windows.Forms.Button()
        Me.btDeleteItem = New System.Windows.Forms.Button()
        Me.btDeleteBasket = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.vsSales, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'Panel1
        Me.Panel1.Controls.Add(Me.btGetBarcode)
        Me.Panel1.Controls.Add(Me.btDiverse)
        Me.Panel1.Controls.Add(Me.btRecycle)
        Me.Panel1.Controls.Add(Me.btMessage)
        Me.Panel1.Controls.Add(Me.btChangePayment)
        Me.Panel1.Controls.Add(Me.chkForceMenuPrice)
        Me.Panel1.Controls.Add(Me.btExternalSales)
        Me.Panel1.Controls.Add(Me.btMenuprice)
        Me.Panel1.Controls.Add(Me.Button4)
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.btOverviewTableName)
        Me.Panel1.Controls.Add(Me.btTableName)
        Me.Panel1.Controls.Add(Me.btGroups)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1332, 74)
        Me.Panel1.TabIndex = 0
        'btGetBarcode
        Me.btGetBarcode.Image = My.Resources.Resources.Barcode
        Me.btGetBarcode.Location = New System.Drawing.Point(928, 4)
        Me.btGetBarcode.Margin = New System.Windows.Forms.Padding(4)
        Me.btGetBarcode.Name = "btGetBarcode"
        Me.btGetBarcode.Size = New System.Drawing.Size(92, 66)
        Me.btGetBarcode.TabIndex = 16
        Me.btGetBarcode.TabStop = False
        Me.btGetBarcode.UseVisualStyleBackColor = True
        Me.btGetBarcode.Visible = False
        'btDiverse
        Me.btDiverse.Image = My.Resources.Resources.paparclip48
        Me.btDiverse.Location = New System.Drawing.Point(733, 4)
        Me.btDiverse.Margin = New System.Windows.Forms.Padding(4)
        Me.btDiverse.Name = "btDiverse"
        Me.btDiverse.Size = New System.Drawing.Size(89, 66)
        Me.btDiverse.TabIndex = 15
        Me.btDiverse.TabStop = False
        Me.btDiverse.UseVisualStyleBackColor = True
        'btRecycle
        Me.btRecycle.Image = My.Resources.Resources.trash16
        Me.btRecycle.Location = New System.Drawing.Point(1121, 4)
        Me.btRecycle.Margin = New System.Windows.Forms.Padding(4)
        Me.btRecycle.Name = "btRecycle"
        Me.btRecycle.Size = New System.Drawing.Size(108, 65)
        Me.btRecycle.TabIndex = 14
        Me.btRecycle.TabStop = False
        Me.btRecycle.UseVisualStyleBackColor = True
        'btMessage
        Me.btMessage.Image = My.Resources.Resources.message_small
        Me.btMessage.Location = New System.Drawing.Point(541, 4)
        Me.btMessage.Margin = New System.Windows.Forms.Padding(4)
        Me.btMessage.Name = "btMessage"
        Me.btMessage.Size = New System.Drawing.Size(92, 66)
        Me.btMessage.TabIndex = 12
        Me.btMessage.TabStop = False
        Me.btMessage.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btMessage.UseVisualStyleBackColor = True
        'btChangePayment
        Me.btChangePayment.Image = My.Resources.Resources.paymethod_small
        Me.btChangePayment.Location = New System.Drawing.Point(636, 4)
        Me.btChangePayment.Margin = New System.Windows.Forms.Padding(4)
        Me.btChangePayment.Name = "btChangePayment"
        Me.btChangePayment.Size = New System.Drawing.Size(91, 66)
        Me.btChangePayment.TabIndex = 11
        Me.btChangePayment.TabStop = False
        Me.btChangePayment.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btChangePayment.UseVisualStyleBackColor = True
        'chkForceMenuPrice
        Me.chkForceMenuPrice.AutoCheck = False
        Me.chkForceMenuPrice.AutoSize = True
        Me.chkForceMenuPrice.Location = New System.Drawing.Point(835, 49)
        Me.chkForceMenuPrice.Margin = New System.Windows.Forms.Padding(4)
        Me.chkForceMenuPrice.Name = "chkForceMenuPrice"
        Me.chkForceMenuPrice.Size = New System.Drawing.Size(18, 17)
        Me.chkForceMenuPrice.TabIndex = 10
        Me.chkForceMenuPrice.TabStop = False
        Me.chkForceMenuPrice.UseVisualStyleBackColor = True
        'btExternalSales
        Me.btExternalSales.Image = My.Resources.Resources.externalsales
        Me.btExternalSales.Location = New System.Drawing.Point(927, 4)
        Me.btExternalSales.Margin = New System.Windows.Forms.Padding(4)
        Me.btExternalSales.Name = "btExternalSales"
        Me.btExternalSales.Size = New System.Drawing.Size(96, 66)
        Me.btExternalSales.TabIndex = 9
        Me.btExternalSales.TabStop = False
        Me.btExternalSales.UseVisualStyleBackColor = True
        'btMenuprice
        Me.btMenuprice.Enabled = False
        Me.btMenuprice.Image = My.Resources.Resources.menuprice2
        Me.btMenuprice.Location = New System.Drawing.Point(828, 4)
        Me.btMenuprice.Margin = New System.Windows.Forms.Padding(4)
        Me.btMenuprice.Name = "btMenuprice"
        Me.btMenuprice.Size = New System.Drawing.Size(96, 66)
        Me.btMenuprice.TabIndex = 8
        Me.btMenuprice.TabStop = False
        Me.btMenuprice.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btMenuprice.UseVisualStyleBackColor = True
        'Button4
        Me.Button4.Image = My.Resources.Resources.groups
        Me.Button4.Location = New System.Drawing.Point(437, 4)
        Me.Button4.Margin = New System.Windows.Forms.Padding(4)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(100, 66)
        Me.Button4.TabIndex = 7
        Me.Button4.TabStop = False
        Me.Button4.Text = "Group4"
        Me.Button4.UseVisualStyleBackColor = True
        'Button3
        Me.Button3.Image = My.Resources.Resources.groups
        Me.Button3.Location = New System.Drawing.Point(336, 4)
        Me.Button3.Margin = New System.Windows.Forms.Padding(4)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(100, 66)
        Me.Button3.TabIndex = 6
        Me.Button3.TabStop = False
        Me.Button3.Text = "Group3"
        Me.Button3.UseVisualStyleBackColor = True
        'Button2
        Me.Button2.Image = My.Resources.Resources.groups
        Me.Button2.Location = New System.Drawing.Point(233, 4)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(100, 66)
        Me.Button2.TabIndex = 5
        Me.Button2.TabStop = False
        Me.Button2.Text = "Group2"
        Me.Button2.UseVisualStyleBackColor = True
        'Button1
        Me.Button1.Image = My.Resources.Resources.groups
        Me.Button1.Location = New System.Drawing.Point(131, 4)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 66)
        Me.Button1.TabIndex = 4
        Me.Button1.TabStop = False
        Me.Button1.Text = "Group1"
        Me.Button1.UseVisualStyleBackColor = True
        'btOverviewTableName
        Me.btOverviewTableName.Image = My.Resources.Resources.viewcontent
        Me.btOverviewTableName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btOverviewTableName.Location = New System.Drawing.Point(1119, 5)
        Me.btOverviewTableName.Margin = New System.Windows.Forms.Padding(4)
        Me.btOverviewTableName.Name = "btOverviewTableName"
        Me.btOverviewTableName.Size = New System.Drawing.Size(209, 65)
        Me.btOverviewTableName.TabIndex = 3
        Me.btOverviewTableName.TabStop = False
        Me.btOverviewTableName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btOverviewTableName.UseVisualStyleBackColor = True
        'btTableName
        Me.btTableName.Image = My.Resources.Resources.tabelname
        Me.btTableName.Location = New System.Drawing.Point(1024, 4)
        Me.btTableName.Margin = New System.Windows.Forms.Padding(4)
        Me.btTableName.Name = "btTableName"
        Me.btTableName.Size = New System.Drawing.Size(96, 66)
        Me.btTableName.TabIndex = 1
        Me.btTableName.TabStop = False
        Me.btTableName.UseVisualStyleBackColor = True
        'btGroups
        Me.btGroups.Image = My.Resources.Resources.groups
        Me.btGroups.Location = New System.Drawing.Point(4, 4)
        Me.btGroups.Margin = New System.Windows.Forms.Padding(4)
        Me.btGroups.Name = "btGroups"
        Me.btGroups.Size = New System.Drawing.Size(119, 66)
        Me.btGroups.TabIndex = 0
        Me.btGroups.TabStop = False
        Me.btGroups.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btGroups.UseVisualStyleBackColor = True
        'Panel2
        Me.Panel2.Controls.Add(Me.p60)
        Me.Panel2.Controls.Add(Me.p59)
        Me.Panel2.Controls.Add(Me.p58)
        Me.Panel2.Controls.Add(Me.p57)
        Me.Panel2.Controls.Add(Me.p55)
        Me.Panel2.Controls.Add(Me.p54)
        Me.Panel2.Controls.Add(Me.p53)
        Me.Panel2.Controls.Add(Me.p52)
        Me.Panel2.Controls.Add(Me.p50)
        Me.Panel2.Controls.Add(Me.p49)
        Me.Panel2.Controls.Add(Me.p48)
        Me.Panel2.Controls.Add(Me.p47)
        Me.Panel2.Controls.Add(Me.p45)
        Me.Panel2.Controls.Add(Me.p44)
        Me.Panel2.Controls.Add(Me.p43)
        Me.Panel2.Controls.Add(Me.p42)
        Me.Panel2.Controls.Add(Me.p40)
        Me.Panel2.Controls.Add(Me.p39)
        Me.Panel2.Controls.Add(Me.p38)
        Me.Panel2.Controls.Add(Me.p37)
        Me.Panel2.Controls.Add(Me.p35)
        Me.Panel2.Controls.Add(Me.p34)
        Me.Panel2.Controls.Add(Me.p33)
        Me.Panel2.Controls.Add(Me.p32)
        Me.Panel2.Controls.Add(Me.p30)
        Me.Panel2.Controls.Add(Me.p29)
        Me.Panel2.Controls.Add(Me.p28)
        Me.Panel2.Controls.Add(Me.p27)
        Me.Panel2.Controls.Add(Me.p25)
        Me.Panel2.Controls.Add(Me.p24)
        Me.Panel2.Controls.Add(Me.p23)
        Me.Panel2.Controls.Add(Me.p22)
        Me.Panel2.Controls.Add(Me.p20)
        Me.Panel2.Controls.Add(Me.p19)
        Me.Panel2.Controls.Add(Me.p18)
        Me.Panel2.Controls.Add(Me.p17)
        Me.Panel2.Controls.Add(Me.p15)
        Me.Panel2.Controls.Add(Me.p14)
        Me.Panel2.Controls.Add(Me.p13)
        Me.Panel2.Controls.Add(Me.p12)
        Me.Panel2.Controls.Add(Me.p10)
        Me.Panel2.Controls.Add(Me.p9)
        Me.Panel2.Controls.Add(Me.p8)
        Me.Panel2.Controls.Add(Me.p7)
        Me.Panel2.Controls.Add(Me.p56)
        Me.Panel2.Controls.Add(Me.p51)
        Me.Panel2.Controls.Add(Me.p46)
        Me.Panel2.Controls.Add(Me.p41)
        Me.Panel2.Controls.Add(Me.p31)
        Me.Panel2.Controls.Add(Me.p26)
        Me.Panel2.Controls.Add(Me.p36)
        Me.Panel2.Controls.Add(Me.p21)
        Me.Panel2.Controls.Add(Me.p16)
        Me.Panel2.Controls.Add(Me.p11)
        Me.Panel2.Controls.Add(Me.p6)
        Me.Panel2.Controls.Add(Me.p5)
        Me.Panel2.Controls.Add(Me.p4)
        Me.Panel2.Controls.Add(Me.p3)
        Me.Panel2.Controls.Add(Me.p2)
        Me.Panel2.Controls.Add(Me.p1)
        Me.Panel2.Location = New System.Drawing.Point(4, 74)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(869, 799)
        Me.Panel2.TabIndex = 1
        'p60
        Me.p60.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p60.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p60.Location = New System.Drawing.Point(693, 731)
        Me.p60.Margin = New System.Windows.Forms.Padding(4)
        Me.p60.Name = "p60"
        Me.p60.Size = New System.Drawing.Size(173, 66)
        Me.p60.TabIndex = 73
        Me.p60.TabStop = False
        Me.p60.Text = "article"
        Me.p60.UseVisualStyleBackColor = True
        'p59
        Me.p59.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p59.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p59.Location = New System.Drawing.Point(520, 731)
        Me.p59.Margin = New System.Windows.Forms.Padding(4)
        Me.p59.Name = "p59"
        Me.p59.Size = New System.Drawing.Size(173, 66)
        Me.p59.TabIndex = 72
        Me.p59.TabStop = False
        Me.p59.Text = "article"
        Me.p59.UseVisualStyleBackColor = True
        'p58
        Me.p58.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p58.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p58.Location = New System.Drawing.Point(347, 731)
        Me.p58.Margin = New System.Windows.Forms.Padding(4)
        Me.p58.Name = "p58"
        Me.p58.Size = New System.Drawing.Size(173, 66)
        Me.p58.TabIndex = 71
        Me.p58.TabStop = False
        Me.p58.Text = "article"
        Me.p58.UseVisualStyleBackColor = True
        'p57
        Me.p57.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p57.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p57.Location = New System.Drawing.Point(173, 731)
        Me.p57.Margin = New System.Windows.Forms.Padding(4)
        Me.p57.Name = "p57"
        Me.p57.Size = New System.Drawing.Size(173, 66)
        Me.p57.TabIndex = 70
        Me.p57.TabStop = False
        Me.p57.Text = "article"
        Me.p57.UseVisualStyleBackColor = True
        'p55
        Me.p55.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p55.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p55.Location = New System.Drawing.Point(693, 665)
        Me.p55.Margin = New System.Windows.Forms.Padding(4)
        Me.p55.Name = "p55"
        Me.p55.Size = New System.Drawing.Size(173, 66)
        Me.p55.TabIndex = 69
        Me.p55.TabStop = False
        Me.p55.Text = "article"
        Me.p55.UseVisualStyleBackColor = True
        'p54
        Me.p54.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p54.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p54.Location = New System.Drawing.Point(520, 665)
        Me.p54.Margin = New System.Windows.Forms.Padding(4)
        Me.p54.Name = "p54"
        Me.p54.Size = New System.Drawing.Size(173, 66)
        Me.p54.TabIndex = 68
        Me.p54.TabStop = False
        Me.p54.Text = "article"
        Me.p54.UseVisualStyleBackColor = True
        'p53
        Me.p53.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p53.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p53.Location = New System.Drawing.Point(347, 665)
        Me.p53.Margin = New System.Windows.Forms.Padding(4)
        Me.p53.Name = "p53"
        Me.p53.Size = New System.Drawing.Size(173, 66)
        Me.p53.TabIndex = 67
        Me.p53.TabStop = False
        Me.p53.Text = "article"
        Me.p53.UseVisualStyleBackColor = True
        'p52
        Me.p52.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p52.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p52.Location = New System.Drawing.Point(173, 665)
        Me.p52.Margin = New System.Windows.Forms.Padding(4)
        Me.p52.Name = "p52"
        Me.p52.Size = New System.Drawing.Size(173, 66)
        Me.p52.TabIndex = 66
        Me.p52.TabStop = False
        Me.p52.Text = "article"
        Me.p52.UseVisualStyleBackColor = True
        'p50
        Me.p50.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p50.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p50.Location = New System.Drawing.Point(693, 598)
        Me.p50.Margin = New System.Windows.Forms.Padding(4)
        Me.p50.Name = "p50"
        Me.p50.Size = New System.Drawing.Size(173, 66)
        Me.p50.TabIndex = 65
        Me.p50.TabStop = False
        Me.p50.Text = "article"
        Me.p50.UseVisualStyleBackColor = True
        'p49
        Me.p49.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p49.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p49.Location = New System.Drawing.Point(520, 598)
        Me.p49.Margin = New System.Windows.Forms.Padding(4)
        Me.p49.Name = "p49"
        Me.p49.Size = New System.Drawing.Size(173, 66)
        Me.p49.TabIndex = 64
        Me.p49.TabStop = False
        Me.p49.Text = "article"
        Me.p49.UseVisualStyleBackColor = True
        'p48
        Me.p48.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p48.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p48.Location = New System.Drawing.Point(347, 598)
        Me.p48.Margin = New System.Windows.Forms.Padding(4)
        Me.p48.Name = "p48"
        Me.p48.Size = New System.Drawing.Size(173, 66)
        Me.p48.TabIndex = 63
        Me.p48.TabStop = False
        Me.p48.Text = "article"
        Me.p48.UseVisualStyleBackColor = True
        'p47
        Me.p47.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p47.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p47.Location = New System.Drawing.Point(173, 598)
        Me.p47.Margin = New System.Windows.Forms.Padding(4)
        Me.p47.Name = "p47"
        Me.p47.Size = New System.Drawing.Size(173, 66)
        Me.p47.TabIndex = 62
        Me.p47.TabStop = False
        Me.p47.Text = "article"
        Me.p47.UseVisualStyleBackColor = True
        'p45
        Me.p45.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p45.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p45.Location = New System.Drawing.Point(693, 532)
        Me.p45.Margin = New System.Windows.Forms.Padding(4)
        Me.p45.Name = "p45"
        Me.p45.Size = New System.Drawing.Size(173, 66)
        Me.p45.TabIndex = 61
        Me.p45.TabStop = False
        Me.p45.Text = "article"
        Me.p45.UseVisualStyleBackColor = True
        'p44
        Me.p44.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p44.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p44.Location = New System.Drawing.Point(520, 532)
        Me.p44.Margin = New System.Windows.Forms.Padding(4)
        Me.p44.Name = "p44"
        Me.p44.Size = New System.Drawing.Size(173, 66)
        Me.p44.TabIndex = 60
        Me.p44.TabStop = False
        Me.p44.Text = "article"
        Me.p44.UseVisualStyleBackColor = True
        'p43
        Me.p43.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p43.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p43.Location = New System.Drawing.Point(347, 532)
        Me.p43.Margin = New System.Windows.Forms.Padding(4)
        Me.p43.Name = "p43"
        Me.p43.Size = New System.Drawing.Size(173, 66)
        Me.p43.TabIndex = 59
        Me.p43.TabStop = False
        Me.p43.Text = "article"
        Me.p43.UseVisualStyleBackColor = True
        'p42
        Me.p42.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p42.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p42.Location = New System.Drawing.Point(173, 532)
        Me.p42.Margin = New System.Windows.Forms.Padding(4)
        Me.p42.Name = "p42"
        Me.p42.Size = New System.Drawing.Size(173, 66)
        Me.p42.TabIndex = 58
        Me.p42.TabStop = False
        Me.p42.Text = "article"
        Me.p42.UseVisualStyleBackColor = True
        'p40
        Me.p40.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p40.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p40.Location = New System.Drawing.Point(693, 465)
        Me.p40.Margin = New System.Windows.Forms.Padding(4)
        Me.p40.Name = "p40"
        Me.p40.Size = New System.Drawing.Size(173, 66)
        Me.p40.TabIndex = 57
        Me.p40.TabStop = False
        Me.p40.Text = "article"
        Me.p40.UseVisualStyleBackColor = True
        'p39
        Me.p39.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p39.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p39.Location = New System.Drawing.Point(520, 465)
        Me.p39.Margin = New System.Windows.Forms.Padding(4)
        Me.p39.Name = "p39"
        Me.p39.Size = New System.Drawing.Size(173, 66)
        Me.p39.TabIndex = 56
        Me.p39.TabStop = False
        Me.p39.Text = "article"
        Me.p39.UseVisualStyleBackColor = True
        'p38
        Me.p38.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p38.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p38.Location = New System.Drawing.Point(347, 465)
        Me.p38.Margin = New System.Windows.Forms.Padding(4)
        Me.p38.Name = "p38"
        Me.p38.Size = New System.Drawing.Size(173, 66)
        Me.p38.TabIndex = 55
        Me.p38.TabStop = False
        Me.p38.Text = "article"
        Me.p38.UseVisualStyleBackColor = True
        'p37
        Me.p37.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p37.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p37.Location = New System.Drawing.Point(173, 465)
        Me.p37.Margin = New System.Windows.Forms.Padding(4)
        Me.p37.Name = "p37"
        Me.p37.Size = New System.Drawing.Size(173, 66)
        Me.p37.TabIndex = 54
        Me.p37.TabStop = False
        Me.p37.Text = "article"
        Me.p37.UseVisualStyleBackColor = True
        'p35
        Me.p35.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p35.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p35.Location = New System.Drawing.Point(693, 399)
        Me.p35.Margin = New System.Windows.Forms.Padding(4)
        Me.p35.Name = "p35"
        Me.p35.Size = New System.Drawing.Size(173, 66)
        Me.p35.TabIndex = 53
        Me.p35.TabStop = False
        Me.p35.Text = "article"
        Me.p35.UseVisualStyleBackColor = True
        'p34
        Me.p34.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p34.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p34.Location = New System.Drawing.Point(520, 399)
        Me.p34.Margin = New System.Windows.Forms.Padding(4)
        Me.p34.Name = "p34"
        Me.p34.Size = New System.Drawing.Size(173, 66)
        Me.p34.TabIndex = 52
        Me.p34.TabStop = False
        Me.p34.Text = "article"
        Me.p34.UseVisualStyleBackColor = True
        'p33
        Me.p33.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p33.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p33.Location = New System.Drawing.Point(347, 399)
        Me.p33.Margin = New System.Windows.Forms.Padding(4)
        Me.p33.Name = "p33"
        Me.p33.Size = New System.Drawing.Size(173, 66)
        Me.p33.TabIndex = 51
        Me.p33.TabStop = False
        Me.p33.Text = "article"
        Me.p33.UseVisualStyleBackColor = True
        'p32
        Me.p32.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p32.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p32.Location = New System.Drawing.Point(173, 399)
        Me.p32.Margin = New System.Windows.Forms.Padding(4)
        Me.p32.Name = "p32"
        Me.p32.Size = New System.Drawing.Size(173, 66)
        Me.p32.TabIndex = 50
        Me.p32.TabStop = False
        Me.p32.Text = "article"
        Me.p32.UseVisualStyleBackColor = True
        'p30
        Me.p30.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p30.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p30.Location = New System.Drawing.Point(693, 332)
        Me.p30.Margin = New System.Windows.Forms.Padding(4)
        Me.p30.Name = "p30"
        Me.p30.Size = New System.Drawing.Size(173, 66)
        Me.p30.TabIndex = 49
        Me.p30.TabStop = False
        Me.p30.Text = "article"
        Me.p30.UseVisualStyleBackColor = True
        'p29
        Me.p29.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p29.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p29.Location = New System.Drawing.Point(520, 332)
        Me.p29.Margin = New System.Windows.Forms.Padding(4)
        Me.p29.Name = "p29"
        Me.p29.Size = New System.Drawing.Size(173, 66)
        Me.p29.TabIndex = 48
        Me.p29.TabStop = False
        Me.p29.Text = "article"
        Me.p29.UseVisualStyleBackColor = True
        'p28
        Me.p28.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p28.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p28.Location = New System.Drawing.Point(347, 332)
        Me.p28.Margin = New System.Windows.Forms.Padding(4)
        Me.p28.Name = "p28"
        Me.p28.Size = New System.Drawing.Size(173, 66)
        Me.p28.TabIndex = 47
        Me.p28.TabStop = False
        Me.p28.Text = "article"
        Me.p28.UseVisualStyleBackColor = True
        'p27
        Me.p27.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p27.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p27.Location = New System.Drawing.Point(173, 332)
        Me.p27.Margin = New System.Windows.Forms.Padding(4)
        Me.p27.Name = "p27"
        Me.p27.Size = New System.Drawing.Size(173, 66)
        Me.p27.TabIndex = 46
        Me.p27.TabStop = False
        Me.p27.Text = "article"
        Me.p27.UseVisualStyleBackColor = True
        'p25
        Me.p25.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p25.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p25.Location = New System.Drawing.Point(693, 266)
        Me.p25.Margin = New System.Windows.Forms.Padding(4)
        Me.p25.Name = "p25"
        Me.p25.Size = New System.Drawing.Size(173, 66)
        Me.p25.TabIndex = 45
        Me.p25.TabStop = False
        Me.p25.Text = "article"
        Me.p25.UseVisualStyleBackColor = True
        'p24
        Me.p24.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p24.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p24.Location = New System.Drawing.Point(520, 266)
        Me.p24.Margin = New System.Windows.Forms.Padding(4)
        Me.p24.Name = "p24"
        Me.p24.Size = New System.Drawing.Size(173, 66)
        Me.p24.TabIndex = 44
        Me.p24.TabStop = False
        Me.p24.Text = "article"
        Me.p24.UseVisualStyleBackColor = True
        'p23
        Me.p23.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p23.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p23.Location = New System.Drawing.Point(347, 266)
        Me.p23.Margin = New System.Windows.Forms.Padding(4)
        Me.p23.Name = "p23"
        Me.p23.Size = New System.Drawing.Size(173, 66)
        Me.p23.TabIndex = 43
        Me.p23.TabStop = False
        Me.p23.Text = "article"
        Me.p23.UseVisualStyleBackColor = True
        'p22
        Me.p22.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p22.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p22.Location = New System.Drawing.Point(173, 266)
        Me.p22.Margin = New System.Windows.Forms.Padding(4)
        Me.p22.Name = "p22"
        Me.p22.Size = New System.Drawing.Size(173, 66)
        Me.p22.TabIndex = 42
        Me.p22.TabStop = False
        Me.p22.Text = "article"
        Me.p22.UseVisualStyleBackColor = True
        'p20
        Me.p20.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p20.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p20.Location = New System.Drawing.Point(693, 199)
        Me.p20.Margin = New System.Windows.Forms.Padding(4)
        Me.p20.Name = "p20"
        Me.p20.Size = New System.Drawing.Size(173, 66)
        Me.p20.TabIndex = 41
        Me.p20.TabStop = False
        Me.p20.Text = "article"
        Me.p20.UseVisualStyleBackColor = True
        'p19
        Me.p19.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p19.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p19.Location = New System.Drawing.Point(520, 199)
        Me.p19.Margin = New System.Windows.Forms.Padding(4)
        Me.p19.Name = "p19"
        Me.p19.Size = New System.Drawing.Size(173, 66)
        Me.p19.TabIndex = 40
        Me.p19.TabStop = False
        Me.p19.Text = "article"
        Me.p19.UseVisualStyleBackColor = True
        'p18
        Me.p18.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p18.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p18.Location = New System.Drawing.Point(347, 199)
        Me.p18.Margin = New System.Windows.Forms.Padding(4)
        Me.p18.Name = "p18"
        Me.p18.Size = New System.Drawing.Size(173, 66)
        Me.p18.TabIndex = 39
        Me.p18.TabStop = False
        Me.p18.Text = "article"
        Me.p18.UseVisualStyleBackColor = True
        'p17
        Me.p17.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p17.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p17.Location = New System.Drawing.Point(173, 199)
        Me.p17.Margin = New System.Windows.Forms.Padding(4)
        Me.p17.Name = "p17"
        Me.p17.Size = New System.Drawing.Size(173, 66)
        Me.p17.TabIndex = 38
        Me.p17.TabStop = False
        Me.p17.Text = "article"
        Me.p17.UseVisualStyleBackColor = True
        'p15
        Me.p15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p15.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p15.Location = New System.Drawing.Point(693, 133)
        Me.p15.Margin = New System.Windows.Forms.Padding(4)
        Me.p15.Name = "p15"
        Me.p15.Size = New System.Drawing.Size(173, 66)
        Me.p15.TabIndex = 37
        Me.p15.TabStop = False
        Me.p15.Text = "article"
        Me.p15.UseVisualStyleBackColor = True
        'p14
        Me.p14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p14.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p14.Location = New System.Drawing.Point(520, 133)
        Me.p14.Margin = New System.Windows.Forms.Padding(4)
        Me.p14.Name = "p14"
        Me.p14.Size = New System.Drawing.Size(173, 66)
        Me.p14.TabIndex = 36
        Me.p14.TabStop = False
        Me.p14.Text = "article"
        Me.p14.UseVisualStyleBackColor = True
        'p13
        Me.p13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p13.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p13.Location = New System.Drawing.Point(347, 133)
        Me.p13.Margin = New System.Windows.Forms.Padding(4)
        Me.p13.Name = "p13"
        Me.p13.Size = New System.Drawing.Size(173, 66)
        Me.p13.TabIndex = 35
        Me.p13.TabStop = False
        Me.p13.Text = "article"
        Me.p13.UseVisualStyleBackColor = True
        'p12
        Me.p12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p12.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p12.Location = New System.Drawing.Point(173, 133)
        Me.p12.Margin = New System.Windows.Forms.Padding(4)
        Me.p12.Name = "p12"
        Me.p12.Size = New System.Drawing.Size(173, 66)
        Me.p12.TabIndex = 34
        Me.p12.TabStop = False
        Me.p12.Text = "article"
        Me.p12.UseVisualStyleBackColor = True
        'p10
        Me.p10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p10.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p10.Location = New System.Drawing.Point(693, 66)
        Me.p10.Margin = New System.Windows.Forms.Padding(4)
        Me.p10.Name = "p10"
        Me.p10.Size = New System.Drawing.Size(173, 66)
        Me.p10.TabIndex = 33
        Me.p10.TabStop = False
        Me.p10.Text = "article"
        Me.p10.UseVisualStyleBackColor = True
        'p9
        Me.p9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p9.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p9.Location = New System.Drawing.Point(520, 66)
        Me.p9.Margin = New System.Windows.Forms.Padding(4)
        Me.p9.Name = "p9"
        Me.p9.Size = New System.Drawing.Size(173, 66)
        Me.p9.TabIndex = 32
        Me.p9.TabStop = False
        Me.p9.Text = "article"
        Me.p9.UseVisualStyleBackColor = True
        'p8
        Me.p8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p8.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p8.Location = New System.Drawing.Point(347, 66)
        Me.p8.Margin = New System.Windows.Forms.Padding(4)
        Me.p8.Name = "p8"
        Me.p8.Size = New System.Drawing.Size(173, 66)
        Me.p8.TabIndex = 31
        Me.p8.TabStop = False
        Me.p8.Text = "article"
        Me.p8.UseVisualStyleBackColor = True
        'p7
        Me.p7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p7.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p7.Location = New System.Drawing.Point(173, 66)
        Me.p7.Margin = New System.Windows.Forms.Padding(4)
        Me.p7.Name = "p7"
        Me.p7.Size = New System.Drawing.Size(173, 66)
        Me.p7.TabIndex = 30
        Me.p7.TabStop = False
        Me.p7.Text = "article"
        Me.p7.UseVisualStyleBackColor = True
        'p56
        Me.p56.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p56.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p56.Location = New System.Drawing.Point(0, 731)
        Me.p56.Margin = New System.Windows.Forms.Padding(4)
        Me.p56.Name = "p56"
        Me.p56.Size = New System.Drawing.Size(173, 66)
        Me.p56.TabIndex = 29
        Me.p56.TabStop = False
        Me.p56.Text = "article"
        Me.p56.UseVisualStyleBackColor = True
        'p51
        Me.p51.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p51.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p51.Location = New System.Drawing.Point(0, 665)
        Me.p51.Margin = New System.Windows.Forms.Padding(4)
        Me.p51.Name = "p51"
        Me.p51.Size = New System.Drawing.Size(173, 66)
        Me.p51.TabIndex = 28
        Me.p51.TabStop = False
        Me.p51.Text = "article"
        Me.p51.UseVisualStyleBackColor = True
        'p46
        Me.p46.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p46.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p46.Location = New System.Drawing.Point(0, 598)
        Me.p46.Margin = New System.Windows.Forms.Padding(4)
        Me.p46.Name = "p46"
        Me.p46.Size = New System.Drawing.Size(173, 66)
        Me.p46.TabIndex = 27
        Me.p46.TabStop = False
        Me.p46.Text = "article"
        Me.p46.UseVisualStyleBackColor = True
        'p41
        Me.p41.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p41.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p41.Location = New System.Drawing.Point(0, 532)
        Me.p41.Margin = New System.Windows.Forms.Padding(4)
        Me.p41.Name = "p41"
        Me.p41.Size = New System.Drawing.Size(173, 66)
        Me.p41.TabIndex = 26
        Me.p41.TabStop = False
        Me.p41.Text = "article"
        Me.p41.UseVisualStyleBackColor = True
        'p31
        Me.p31.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p31.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p31.Location = New System.Drawing.Point(0, 399)
        Me.p31.Margin = New System.Windows.Forms.Padding(4)
        Me.p31.Name = "p31"
        Me.p31.Size = New System.Drawing.Size(173, 66)
        Me.p31.TabIndex = 25
        Me.p31.TabStop = False
        Me.p31.Text = "article"
        Me.p31.UseVisualStyleBackColor = True
        'p26
        Me.p26.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p26.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p26.Location = New System.Drawing.Point(0, 332)
        Me.p26.Margin = New System.Windows.Forms.Padding(4)
        Me.p26.Name = "p26"
        Me.p26.Size = New System.Drawing.Size(173, 66)
        Me.p26.TabIndex = 24
        Me.p26.TabStop = False
        Me.p26.Text = "article"
        Me.p26.UseVisualStyleBackColor = True
        'p36
        Me.p36.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p36.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p36.Location = New System.Drawing.Point(0, 465)
        Me.p36.Margin = New System.Windows.Forms.Padding(4)
        Me.p36.Name = "p36"
        Me.p36.Size = New System.Drawing.Size(173, 66)
        Me.p36.TabIndex = 23
        Me.p36.TabStop = False
        Me.p36.Text = "article"
        Me.p36.UseVisualStyleBackColor = True
        'p21
        Me.p21.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p21.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p21.Location = New System.Drawing.Point(0, 266)
        Me.p21.Margin = New System.Windows.Forms.Padding(4)
        Me.p21.Name = "p21"
        Me.p21.Size = New System.Drawing.Size(173, 66)
        Me.p21.TabIndex = 22
        Me.p21.TabStop = False
        Me.p21.Text = "article"
        Me.p21.UseVisualStyleBackColor = True
        'p16
        Me.p16.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p16.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p16.Location = New System.Drawing.Point(0, 199)
        Me.p16.Margin = New System.Windows.Forms.Padding(4)
        Me.p16.Name = "p16"
        Me.p16.Size = New System.Drawing.Size(173, 66)
        Me.p16.TabIndex = 21
        Me.p16.TabStop = False
        Me.p16.Text = "article"
        Me.p16.UseVisualStyleBackColor = True
        'p11
        Me.p11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p11.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p11.Location = New System.Drawing.Point(0, 133)
        Me.p11.Margin = New System.Windows.Forms.Padding(4)
        Me.p11.Name = "p11"
        Me.p11.Size = New System.Drawing.Size(173, 66)
        Me.p11.TabIndex = 20
        Me.p11.TabStop = False
        Me.p11.Text = "article"
        Me.p11.UseVisualStyleBackColor = True
        'p6
        Me.p6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p6.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p6.Location = New System.Drawing.Point(0, 66)
        Me.p6.Margin = New System.Windows.Forms.Padding(4)
        Me.p6.Name = "p6"
        Me.p6.Size = New System.Drawing.Size(173, 66)
        Me.p6.TabIndex = 15
        Me.p6.TabStop = False
        Me.p6.Text = "article"
        Me.p6.UseVisualStyleBackColor = True
        'p5
        Me.p5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p5.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p5.Location = New System.Drawing.Point(693, 0)
        Me.p5.Margin = New System.Windows.Forms.Padding(4)
        Me.p5.Name = "p5"
        Me.p5.Size = New System.Drawing.Size(173, 66)
        Me.p5.TabIndex = 4
        Me.p5.TabStop = False
        Me.p5.Text = "article"
        Me.p5.UseVisualStyleBackColor = True
        'p4
        Me.p4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p4.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p4.Location = New System.Drawing.Point(520, 0)
        Me.p4.Margin = New System.Windows.Forms.Padding(4)
        Me.p4.Name = "p4"
        Me.p4.Size = New System.Drawing.Size(173, 66)
        Me.p4.TabIndex = 3
        Me.p4.TabStop = False
        Me.p4.Text = "article"
        Me.p4.UseVisualStyleBackColor = True
        'p3
        Me.p3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p3.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p3.Location = New System.Drawing.Point(347, 0)
        Me.p3.Margin = New System.Windows.Forms.Padding(4)
        Me.p3.Name = "p3"
        Me.p3.Size = New System.Drawing.Size(173, 66)
        Me.p3.TabIndex = 2
        Me.p3.TabStop = False
        Me.p3.Text = "article"
        Me.p3.UseVisualStyleBackColor = True
        'p2
        Me.p2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p2.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p2.Location = New System.Drawing.Point(173, 0)
        Me.p2.Margin = New System.Windows.Forms.Padding(4)
        Me.p2.Name = "p2"
        Me.p2.Size = New System.Drawing.Size(173, 66)
        Me.p2.TabIndex = 1
        Me.p2.TabStop = False
        Me.p2.Text = "article"
        Me.p2.UseVisualStyleBackColor = True
        'p1
        Me.p1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p1.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.p1.Location = New System.Drawing.Point(0, 0)
        Me.p1.Margin = New System.Windows.Forms.Padding(4)
        Me.p1.Name = "p1"
        Me.p1.Size = New System.Drawing.Size(173, 66)
        Me.p1.TabIndex = 0
        Me.p1.TabStop = False
        Me.p1.Text = "article"
        Me.p1.UseVisualStyleBackColor = True
        'Panel3
        Me.Panel3.Controls.Add(Me.bttablstop)
        Me.Panel3.Controls.Add(Me.btAccept)
        Me.Panel3.Controls.Add(Me.btspare1)
        Me.Panel3.Controls.Add(Me.btreturnproducts)
        Me.Panel3.Controls.Add(Me.btresetqty)
        Me.Panel3.Controls.Add(Me.txtQTY)
        Me.Panel3.Controls.Add(Me.bthome)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.bt0)
        Me.Panel3.Controls.Add(Me.bt9)
        Me.Panel3.Controls.Add(Me.bt8)
        Me.Panel3.Controls.Add(Me.bt7)
        Me.Panel3.Controls.Add(Me.bt6)
        Me.Panel3.Controls.Add(Me.bt5)
        Me.Panel3.Controls.Add(Me.bt4)
        Me.Panel3.Controls.Add(Me.bt3)
        Me.Panel3.Controls.Add(Me.bt2)
        Me.Panel3.Controls.Add(Me.bt1)
        Me.Panel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel3.Location = New System.Drawing.Point(879, 687)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(449, 186)
        Me.Panel3.TabIndex = 2
        'bttablstop
        Me.bttablstop.Location = New System.Drawing.Point(2, 173)
        Me.bttablstop.Name = "bttablstop"
        Me.bttablstop.Size = New System.Drawing.Size(1, 1)
        Me.bttablstop.TabIndex = 16
        Me.bttablstop.Text = "Button5"
        Me.bttablstop.UseVisualStyleBackColor = True
        'btAccept
        Me.btAccept.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAccept.Image = My.Resources.Resources.accept
        Me.btAccept.Location = New System.Drawing.Point(345, 0)
        Me.btAccept.Margin = New System.Windows.Forms.Padding(4)
        Me.btAccept.Name = "btAccept"
        Me.btAccept.Size = New System.Drawing.Size(100, 97)
        Me.btAccept.TabIndex = 15
        Me.btAccept.TabStop = False
        Me.btAccept.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btAccept.UseVisualStyleBackColor = True
        'btspare1
        Me.btspare1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btspare1.Image = My.Resources.Resources.homesmall
        Me.btspare1.Location = New System.Drawing.Point(267, 123)
        Me.btspare1.Margin = New System.Windows.Forms.Padding(4)
        Me.btspare1.Name = "btspare1"
        Me.btspare1.Size = New System.Drawing.Size(67, 62)
        Me.btspare1.TabIndex = 14
        Me.btspare1.TabStop = False
        Me.btspare1.UseVisualStyleBackColor = True
        'btreturnproducts
        Me.btreturnproducts.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btreturnproducts.Location = New System.Drawing.Point(200, 123)
        Me.btreturnproducts.Margin = New System.Windows.Forms.Padding(4)
        Me.btreturnproducts.Name = "btreturnproducts"
        Me.btreturnproducts.Size = New System.Drawing.Size(67, 62)
        Me.btreturnproducts.TabIndex = 13
        Me.btreturnproducts.TabStop = False
        Me.btreturnproducts.Text = "-"
        Me.btreturnproducts.UseVisualStyleBackColor = True
        'btresetqty
        Me.btresetqty.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btresetqty.Image = My.Resources.Resources.deletesmall
        Me.btresetqty.Location = New System.Drawing.Point(133, 123)
        Me.btresetqty.Margin = New System.Windows.Forms.Padding(4)
        Me.btresetqty.Name = "btresetqty"
        Me.btresetqty.Size = New System.Drawing.Size(67, 62)
        Me.btresetqty.TabIndex = 12
        Me.btresetqty.TabStop = False
        Me.btresetqty.UseVisualStyleBackColor = True
        'txtQTY
        Me.txtQTY.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQTY.Location = New System.Drawing.Point(49, 135)
        Me.txtQTY.Margin = New System.Windows.Forms.Padding(4)
        Me.txtQTY.Name = "txtQTY"
        Me.txtQTY.ReadOnly = True
        Me.txtQTY.Size = New System.Drawing.Size(75, 37)
        Me.txtQTY.TabIndex = 11
        Me.txtQTY.TabStop = False
        Me.txtQTY.Text = "1"
        Me.txtQTY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'bthome
        Me.bthome.Image = My.Resources.Resources.login
        Me.bthome.Location = New System.Drawing.Point(345, 105)
        Me.bthome.Margin = New System.Windows.Forms.Padding(4)
        Me.bthome.Name = "bthome"
        Me.bthome.Size = New System.Drawing.Size(100, 78)
        Me.bthome.TabIndex = 2
        Me.bthome.TabStop = False
        Me.bthome.UseVisualStyleBackColor = True
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 135)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 39)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "#"
        'bt0
        Me.bt0.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt0.Location = New System.Drawing.Point(267, 62)
        Me.bt0.Margin = New System.Windows.Forms.Padding(4)
        Me.bt0.Name = "bt0"
        Me.bt0.Size = New System.Drawing.Size(67, 62)
        Me.bt0.TabIndex = 9
        Me.bt0.TabStop = False
        Me.bt0.Text = "0"
        Me.bt0.UseVisualStyleBackColor = True
        'bt9
        Me.bt9.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt9.Location = New System.Drawing.Point(200, 62)
        Me.bt9.Margin = New System.Windows.Forms.Padding(4)
        Me.bt9.Name = "bt9"
        Me.bt9.Size = New System.Drawing.Size(67, 62)
        Me.bt9.TabIndex = 8
        Me.bt9.TabStop = False
        Me.bt9.Text = "9"
        Me.bt9.UseVisualStyleBackColor = True
        'bt8
        Me.bt8.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt8.Location = New System.Drawing.Point(133, 62)
        Me.bt8.Margin = New System.Windows.Forms.Padding(4)
        Me.bt8.Name = "bt8"
        Me.bt8.Size = New System.Drawing.Size(67, 62)
        Me.bt8.TabIndex = 7
        Me.bt8.TabStop = False
        Me.bt8.Text = "8"
        Me.bt8.UseVisualStyleBackColor = True
        'bt7
        Me.bt7.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt7.Location = New System.Drawing.Point(67, 62)
        Me.bt7.Margin = New System.Windows.Forms.Padding(4)
        Me.bt7.Name = "bt7"
        Me.bt7.Size = New System.Drawing.Size(67, 62)
        Me.bt7.TabIndex = 6
        Me.bt7.TabStop = False
        Me.bt7.Text = "7"
        Me.bt7.UseVisualStyleBackColor = True
        'bt6
        Me.bt6.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt6.Location = New System.Drawing.Point(0, 62)
        Me.bt6.Margin = New System.Windows.Forms.Padding(4)
        Me.bt6.Name = "bt6"
        Me.bt6.Size = New System.Drawing.Size(67, 62)
        Me.bt6.TabIndex = 5
        Me.bt6.TabStop = False
        Me.bt6.Text = "6"
        Me.bt6.UseVisualStyleBackColor = True
        'bt5
        Me.bt5.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt5.Location = New System.Drawing.Point(267, 0)
        Me.bt5.Margin = New System.Windows.Forms.Padding(4)
        Me.bt5.Name = "bt5"
        Me.bt5.Size = New System.Drawing.Size(67, 62)
        Me.bt5.TabIndex = 4
        Me.bt5.TabStop = False
        Me.bt5.Text = "5"
        Me.bt5.UseVisualStyleBackColor = True
        'bt4
        Me.bt4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt4.Location = New System.Drawing.Point(200, 0)
        Me.bt4.Margin = New System.Windows.Forms.Padding(4)
        Me.bt4.Name = "bt4"
        Me.bt4.Size = New System.Drawing.Size(67, 62)
        Me.bt4.TabIndex = 3
        Me.bt4.TabStop = False
        Me.bt4.Text = "4"
        Me.bt4.UseVisualStyleBackColor = True
        'bt3
        Me.bt3.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt3.Location = New System.Drawing.Point(133, 0)
        Me.bt3.Margin = New System.Windows.Forms.Padding(4)
        Me.bt3.Name = "bt3"
        Me.bt3.Size = New System.Drawing.Size(67, 62)
        Me.bt3.TabIndex = 2
        Me.bt3.TabStop = False
        Me.bt3.Text = "3"
        Me.bt3.UseVisualStyleBackColor = True
        'bt2
        Me.bt2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt2.Location = New System.Drawing.Point(67, 0)
        Me.bt2.Margin = New System.Windows.Forms.Padding(4)
        Me.bt2.Name = "bt2"
        Me.bt2.Size = New System.Drawing.Size(67, 62)
        Me.bt2.TabIndex = 1
        Me.bt2.TabStop = False
        Me.bt2.Text = "2"
        Me.bt2.UseVisualStyleBackColor = True
        'bt1
        Me.bt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt1.Location = New System.Drawing.Point(0, 0)
        Me.bt1.Margin = New System.Windows.Forms.Padding(4)
        Me.bt1.Name = "bt1"
        Me.bt1.Size = New System.Drawing.Size(67, 62)
        Me.bt1.TabIndex = 0
        Me.bt1.TabStop = False
        Me.bt1.Text = "1"
        Me.bt1.UseVisualStyleBackColor = True
        'vsSales
        Me.vsSales.AllowEditing = False
        Me.vsSales.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.vsSales.AutoResize = False
        Me.vsSales.ColumnInfo = resources.GetString("vsSales.ColumnInfo")
        Me.vsSales.EditOptions = C1.Win.C1FlexGrid.EditFlags.None
        Me.vsSales.ExtendLastCol = True
        Me.vsSales.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.vsSales.Location = New System.Drawing.Point(879, 78)
        Me.vsSales.Margin = New System.Windows.Forms.Padding(4)
        Me.vsSales.Name = "vsSales"
        Me.vsSales.Rows.Count = 1
        Me.vsSales.Rows.DefaultSize = 17
        Me.vsSales.Rows.MinSize = 25
        Me.vsSales.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.vsSales.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.vsSales.ShowSort = False
        Me.vsSales.Size = New System.Drawing.Size(448, 517)
        Me.vsSales.TabIndex = 3
        Me.vsSales.TabStop = False
        Me.vsSales.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        'lbltotal
        Me.lbltotal.AutoSize = True
        Me.lbltotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltotal.Location = New System.Drawing.Point(1233, 606)
        Me.lbltotal.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbltotal.Name = "lbltotal"
        Me.lbltotal.Size = New System.Drawing.Size(66, 25)
        Me.lbltotal.TabIndex = 8
        Me.lbltotal.Text = "€ 0,00"
        Me.lbltotal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'btChangeType
        Me.btChangeType.Image = My.Resources.Resources.changeproduttype
        Me.btChangeType.Location = New System.Drawing.Point(1233, 634)
        Me.btChangeType.Margin = New System.Windows.Forms.Padding(4)
        Me.btChangeType.Name = "btChangeType"
        Me.btChangeType.Size = New System.Drawing.Size(91, 46)
        Me.btChangeType.TabIndex = 9
        Me.btChangeType.TabStop = False
        Me.btChangeType.UseVisualStyleBackColor = True
        'btStaff
        Me.btStaff.BackColor = System.Drawing.Color.LightGray
        Me.btStaff.Image = My.Resources.Resources.useraccount
        Me.btStaff.Location = New System.Drawing.Point(1028, 4)
        Me.btStaff.Margin = New System.Windows.Forms.Padding(4)
        Me.btStaff.Name = "btStaff"
        Me.btStaff.Size = New System.Drawing.Size(99, 66)
        Me.btStaff.TabIndex = 13
        Me.btStaff.TabStop = False
        Me.btStaff.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btStaff.UseVisualStyleBackColor = False
        Me.btStaff.Visible = False
        'btAddproduct
        Me.btAddproduct.Image = My.Resources.Resources.addproduct
        Me.btAddproduct.Location = New System.Drawing.Point(1145, 606)
        Me.btAddproduct.Margin = New System.Windows.Forms.Padding(4)
        Me.btAddproduct.Name = "btAddproduct"
        Me.btAddproduct.Size = New System.Drawing.Size(80, 71)
        Me.btAddproduct.TabIndex = 7
        Me.btAddproduct.TabStop = False
        Me.btAddproduct.UseVisualStyleBackColor = True
        'btSearchProduct
        Me.btSearchProduct.Image = My.Resources.Resources.search1
        Me.btSearchProduct.Location = New System.Drawing.Point(1055, 606)
        Me.btSearchProduct.Margin = New System.Windows.Forms.Padding(4)
        Me.btSearchProduct.Name = "btSearchProduct"
        Me.btSearchProduct.Size = New System.Drawing.Size(80, 74)
        Me.btSearchProduct.TabIndex = 6
        Me.btSearchProduct.TabStop = False
        Me.btSearchProduct.UseVisualStyleBackColor = True
        'btDeleteItem
        Me.btDeleteItem.Image = My.Resources.Resources.deleteone
        Me.btDeleteItem.Location = New System.Drawing.Point(967, 606)
        Me.btDeleteItem.Margin = New System.Windows.Forms.Padding(4)
        Me.btDeleteItem.Name = "btDeleteItem"
        Me.btDeleteItem.Size = New System.Drawing.Size(80, 74)
        Me.btDeleteItem.TabIndex = 5
        Me.btDeleteItem.TabStop = False
        Me.btDeleteItem.UseVisualStyleBackColor = True
        'btDeleteBasket
        Me.btDeleteBasket.Image = My.Resources.Resources.deleteall
        Me.btDeleteBasket.Location = New System.Drawing.Point(879, 603)
        Me.btDeleteBasket.Margin = New System.Windows.Forms.Padding(4)
        Me.btDeleteBasket.Name = "btDeleteBasket"
        Me.btDeleteBasket.Size = New System.Drawing.Size(80, 74)
        Me.btDeleteBasket.TabIndex = 4
        Me.btDeleteBasket.TabStop = False
        Me.btDeleteBasket.UseVisualStyleBackColor = True
        'frmsales
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1333, 945)
        Me.Controls.Add(Me.btChangeType)
        Me.Controls.Add(Me.btStaff)
        Me.Controls.Add(Me.lbltotal)
        Me.Controls.Add(Me.btAddproduct)
        Me.Controls.Add(Me.btSearchProduct)
        Me.Controls.Add(Me.btDeleteItem)
        Me.Controls.Add(Me.btDeleteBasket)
        Me.Controls.Add(Me.vsSales)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmsales"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Verkoop"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.vsSales, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
