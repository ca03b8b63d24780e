<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetup
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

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

    Public Sub New()
        InitializeComponent()
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetup))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.btHome = New System.Windows.Forms.Button()
        Me.btSaveAll = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.prn = New System.Drawing.Printing.PrintDocument()
        Me.common = New System.Windows.Forms.TabPage()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtLicence = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txtSerialNumber = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtServername = New System.Windows.Forms.TextBox()
        Me.btGetComputerName = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtCompany = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtTVA = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtStreetnr = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtzip = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtExitCode = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.cbLG = New System.Windows.Forms.ComboBox()
        Me.chkKeyboardInputs = New System.Windows.Forms.CheckBox()
        Me.chkaskpriceforzero = New System.Windows.Forms.CheckBox()
        Me.chkGroupDirect = New System.Windows.Forms.CheckBox()
        Me.chkNumberOrderPrints = New System.Windows.Forms.CheckBox()
        Me.btResetOrderNumbering = New System.Windows.Forms.Button()
        Me.chkReverseFavGroup = New System.Windows.Forms.CheckBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txtexportfolder = New System.Windows.Forms.TextBox()
        Me.btSelectExportFolder = New System.Windows.Forms.Button()
        Me.chkExportZ = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtHost = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtDatabase = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtUID = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtPWD = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtlocation1 = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtlocation2 = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtlocation3 = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtlocation4 = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtlocation5 = New System.Windows.Forms.TextBox()
        Me.printers = New System.Windows.Forms.TabPage()
        Me.lstPrinters = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtprinterid = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPrintername = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtprinterdriver = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtprinterhost = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtprinterlocation = New System.Windows.Forms.TextBox()
        Me.rbPrinterTotal = New System.Windows.Forms.RadioButton()
        Me.rbPrinterOrder = New System.Windows.Forms.RadioButton()
        Me.chkPrinterCut = New System.Windows.Forms.CheckBox()
        Me.chkDrawer = New System.Windows.Forms.CheckBox()
        Me.chkPrimary = New System.Windows.Forms.CheckBox()
        Me.chkPrinterActive = New System.Windows.Forms.CheckBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.cbGroupOrder = New System.Windows.Forms.ComboBox()
        Me.clTables = New System.Windows.Forms.CheckedListBox()
        Me.btAddprinter = New System.Windows.Forms.Button()
        Me.btDeletePrinter = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.chkNoPrint = New System.Windows.Forms.CheckBox()
        Me.chkNoTicketprints = New System.Windows.Forms.CheckBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.txtPrinterRedirect = New System.Windows.Forms.TextBox()
        Me.headerfooter = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.vsHeader = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.vsFooter = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tbPayMethods = New System.Windows.Forms.TabPage()
        Me.vsPayMethods = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpqrcodes = New System.Windows.Forms.TabPage()
        Me.lstTables = New System.Windows.Forms.ListBox()
        Me.picQRcode = New System.Windows.Forms.PictureBox()
        Me.btPrintTicket = New System.Windows.Forms.Button()
        Me.btSaveQR = New System.Windows.Forms.Button()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.chkPrintQrOnHoover = New System.Windows.Forms.CheckBox()
        Me.chkQRcodeinvalidonticket = New System.Windows.Forms.CheckBox()
        Me.tbtools = New System.Windows.Forms.TabPage()
        Me.btBackup = New System.Windows.Forms.Button()
        Me.btOptimize = New System.Windows.Forms.Button()
        Me.btDatabaseRepair = New System.Windows.Forms.Button()
        Me.btImportZ = New System.Windows.Forms.Button()
        Me.btExportZ = New System.Windows.Forms.Button()
        Me.btimport = New System.Windows.Forms.Button()
        Me.btReadJournal = New System.Windows.Forms.Button()
        Me.btAddFODuser = New System.Windows.Forms.Button()
        Me.tbMessages = New System.Windows.Forms.TabPage()
        Me.vsMessages = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btMessageAdd = New System.Windows.Forms.Button()
        Me.btMessageDelete = New System.Windows.Forms.Button()
        Me.btWriteMessage = New System.Windows.Forms.Button()
        Me.tblogin = New System.Windows.Forms.TabPage()
        Me.chkcommkeyenabled = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cbcommkeyport = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cbcommkeyspeed = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cbcommkeydatababits = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cbCommkeyparity = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cbcommkeyStopbits = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cbcommkeyhandshake = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cbcommkeyendchar = New System.Windows.Forms.ComboBox()
        Me.chkCommkeydtr = New System.Windows.Forms.CheckBox()
        Me.chkCommkeyrts = New System.Windows.Forms.CheckBox()
        Me.btAdditmatSettings = New System.Windows.Forms.Button()
        Me.chkHIDReader = New System.Windows.Forms.CheckBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.txtHIDEndChar = New System.Windows.Forms.TextBox()
        Me.tbBarcode = New System.Windows.Forms.TabPage()
        Me.chkbarcodeenabled = New System.Windows.Forms.CheckBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.cbcommbarcodeport = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cbcommbarcodebaudrate = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.cbcommbarcodedatabits = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.cbcommbarcodeparity = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.cbcommbarcodestopbits = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cbcommbarcodehandshake = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cbcommbarcodeendchar = New System.Windows.Forms.ComboBox()
        Me.chkcommbarcodedtr = New System.Windows.Forms.CheckBox()
        Me.chkcommbarcoderts = New System.Windows.Forms.CheckBox()
        Me.tbcustomerdisplay = New System.Windows.Forms.TabPage()
        Me.chkCommCustomerDisplayEnabled = New System.Windows.Forms.CheckBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.cbCommCustomerDisplayPort = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.cbCommCustomerDisplayBaudrate = New System.Windows.Forms.ComboBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.cbCommCustomerDisplayDatabits = New System.Windows.Forms.ComboBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.cbCommCustomerDisplayParity = New System.Windows.Forms.ComboBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.cbCommCustomerDisplayStopBits = New System.Windows.Forms.ComboBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.cbCommCustomerDisplayHandshake = New System.Windows.Forms.ComboBox()
        Me.chkCommCustomerDisplayDTR = New System.Windows.Forms.CheckBox()
        Me.chkCommCustomerDisplayRTS = New System.Windows.Forms.CheckBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtCDT1 = New System.Windows.Forms.TextBox()
        Me.txtCDT2 = New System.Windows.Forms.TextBox()
        Me.tbBlackbox = New System.Windows.Forms.TabPage()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.cbCommVSC = New System.Windows.Forms.ComboBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.txtPIN = New System.Windows.Forms.TextBox()
        Me.btSendPin = New System.Windows.Forms.Button()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.txtVSC = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txtFDM = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.txtProductionNumber = New System.Windows.Forms.TextBox()
        Me.chkAutoZ = New System.Windows.Forms.CheckBox()
        Me.cbAutoZ = New System.Windows.Forms.ComboBox()
        Me.chkEjournalOnBlackbox = New System.Windows.Forms.CheckBox()
        Me.tbRemote = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.vsAPI = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tbPresys = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.txtpresyshost = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.txtpresysdatabase = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.txtpresysuid = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.txtpresyspwd = New System.Windows.Forms.TextBox()
        Me.chkPushZtoPresys = New System.Windows.Forms.CheckBox()
        Me.btPushZToPresys = New System.Windows.Forms.Button()
        Me.tbExtra = New System.Windows.Forms.TabPage()
        Me.pnExtra = New System.Windows.Forms.Panel()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.txtgroupwaiters = New System.Windows.Forms.TextBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.txtzerokey = New System.Windows.Forms.TextBox()
        Me.chkPrintOrderOverView = New System.Windows.Forms.CheckBox()
        Me.chkStaff = New System.Windows.Forms.CheckBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.pnStaffMax = New System.Windows.Forms.NumericUpDown()
        Me.chkHandleOrder = New System.Windows.Forms.CheckBox()
        Me.chkDirectPayCash = New System.Windows.Forms.CheckBox()
        Me.chkDirectPayVisa = New System.Windows.Forms.CheckBox()
        Me.chkDirectPayMaestro = New System.Windows.Forms.CheckBox()
        Me.chkDirectPayBancontact = New System.Windows.Forms.CheckBox()
        Me.chkDirectPayToOrder = New System.Windows.Forms.CheckBox()
        Me.chkRecycleTicket = New System.Windows.Forms.CheckBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.chkNowork = New System.Windows.Forms.CheckBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.txtdiscountproduct = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.chkNoPrintZeroTicket = New System.Windows.Forms.CheckBox()
        Me.chkPrintSubotalZeroLines = New System.Windows.Forms.CheckBox()
        Me.chkNoOrderTicketForDirect = New System.Windows.Forms.CheckBox()
        Me.chkKeyboardQwerty = New System.Windows.Forms.CheckBox()
        Me.chkDoNotCheckUserCard = New System.Windows.Forms.CheckBox()
        Me.chkOrderBig = New System.Windows.Forms.CheckBox()
        Me.chkOptions = New System.Windows.Forms.CheckBox()
        Me.chkMessageVisible = New System.Windows.Forms.CheckBox()
        Me.chkMenuPriceAlwaysPossible = New System.Windows.Forms.CheckBox()
        Me.optmeeneemvisible = New System.Windows.Forms.RadioButton()
        Me.optBarcodesearchvisible = New System.Windows.Forms.RadioButton()
        Me.optNotVisible = New System.Windows.Forms.RadioButton()
        Me.chkExportAsShop = New System.Windows.Forms.CheckBox()
        Me.chkCalcReturn = New System.Windows.Forms.CheckBox()
        Me.chkTicketToBARDirect = New System.Windows.Forms.CheckBox()
        Me.chkSortSales = New System.Windows.Forms.CheckBox()
        Me.chkSumProductsOnTicket = New System.Windows.Forms.CheckBox()
        Me.chkPrintCashRefund = New System.Windows.Forms.CheckBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.vsLink = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.txtCassyshost = New System.Windows.Forms.TextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.txtCassysdatabase = New System.Windows.Forms.TextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.txtcassysuid = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.txtcassyspwd = New System.Windows.Forms.TextBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.txtCassysdescription = New System.Windows.Forms.TextBox()
        Me.btSyncCassys = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.txtSynchost = New System.Windows.Forms.TextBox()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.txtSyncDatabase = New System.Windows.Forms.TextBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.txtSyncUID = New System.Windows.Forms.TextBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.txtSyncPWD = New System.Windows.Forms.TextBox()
        Me.chkMailZProducten = New System.Windows.Forms.CheckBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.txtMailadres = New System.Windows.Forms.TextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.txtmailfrom = New System.Windows.Forms.TextBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.txtMailserver = New System.Windows.Forms.TextBox()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.txtMailUser = New System.Windows.Forms.TextBox()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.txtmailpwd = New System.Windows.Forms.TextBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.nmMailPort = New System.Windows.Forms.NumericUpDown()
        Me.chkUseSSL = New System.Windows.Forms.CheckBox()
        Me.btTestMail = New System.Windows.Forms.Button()
        CType(Me.vsHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vsFooter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vsPayMethods, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vsMessages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vsAPI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vsLink, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(10, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(170, 20)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = GetLG(184)
        '
        'txtLicence
        '
        Me.txtLicence.Location = New System.Drawing.Point(190, 10)
        Me.txtLicence.Name = "txtLicence"
        Me.txtLicence.Size = New System.Drawing.Size(200, 20)
        Me.txtLicence.TabIndex = 1
        '
        'Label49
        '
        Me.Label49.Location = New System.Drawing.Point(10, 36)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(170, 20)
        Me.Label49.TabIndex = 2
        Me.Label49.Text = GetLG(185)
        '
        'txtSerialNumber
        '
        Me.txtSerialNumber.Location = New System.Drawing.Point(190, 36)
        Me.txtSerialNumber.Name = "txtSerialNumber"
        Me.txtSerialNumber.Size = New System.Drawing.Size(200, 20)
        Me.txtSerialNumber.TabIndex = 3
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(10, 62)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(170, 20)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = GetLG(186)
        '
        'txtServername
        '
        Me.txtServername.Location = New System.Drawing.Point(190, 62)
        Me.txtServername.Name = "txtServername"
        Me.txtServername.Size = New System.Drawing.Size(200, 20)
        Me.txtServername.TabIndex = 5
        '
        'btGetComputerName
        '
        Me.btGetComputerName.Location = New System.Drawing.Point(400, 62)
        Me.btGetComputerName.Name = "btGetComputerName"
        Me.btGetComputerName.Size = New System.Drawing.Size(90, 24)
        Me.btGetComputerName.TabIndex = 6
        Me.btGetComputerName.Text = "PC"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(10, 92)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(170, 20)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = GetLG(188)
        '
        'txtCompany
        '
        Me.txtCompany.Location = New System.Drawing.Point(190, 92)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(200, 20)
        Me.txtCompany.TabIndex = 8
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(10, 118)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(170, 20)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = GetLG(189)
        '
        'txtTVA
        '
        Me.txtTVA.Location = New System.Drawing.Point(190, 118)
        Me.txtTVA.Name = "txtTVA"
        Me.txtTVA.Size = New System.Drawing.Size(200, 20)
        Me.txtTVA.TabIndex = 10
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(10, 144)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(170, 20)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = GetLG(190)
        '
        'txtStreetnr
        '
        Me.txtStreetnr.Location = New System.Drawing.Point(190, 144)
        Me.txtStreetnr.Name = "txtStreetnr"
        Me.txtStreetnr.Size = New System.Drawing.Size(200, 20)
        Me.txtStreetnr.TabIndex = 12
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(10, 170)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(170, 20)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = GetLG(191)
        '
        'txtzip
        '
        Me.txtzip.Location = New System.Drawing.Point(190, 170)
        Me.txtzip.Name = "txtzip"
        Me.txtzip.Size = New System.Drawing.Size(200, 20)
        Me.txtzip.TabIndex = 14
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(10, 196)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(170, 20)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = GetLG(193)
        '
        'txtExitCode
        '
        Me.txtExitCode.Location = New System.Drawing.Point(190, 196)
        Me.txtExitCode.Name = "txtExitCode"
        Me.txtExitCode.Size = New System.Drawing.Size(200, 20)
        Me.txtExitCode.TabIndex = 16
        '
        'Label59
        '
        Me.Label59.Location = New System.Drawing.Point(10, 222)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(170, 20)
        Me.Label59.TabIndex = 17
        Me.Label59.Text = GetLG(152)
        '
        'cbLG
        '
        Me.cbLG.Location = New System.Drawing.Point(190, 222)
        Me.cbLG.Name = "cbLG"
        Me.cbLG.Size = New System.Drawing.Size(200, 21)
        Me.cbLG.TabIndex = 18
        Me.cbLG.Items.AddRange(New Object() {GetLG(304), GetLG(305)})
        '
        'chkKeyboardInputs
        '
        Me.chkKeyboardInputs.AutoSize = True
        Me.chkKeyboardInputs.Location = New System.Drawing.Point(10, 249)
        Me.chkKeyboardInputs.Name = "chkKeyboardInputs"
        Me.chkKeyboardInputs.TabIndex = 19
        Me.chkKeyboardInputs.Text = GetLG(192)
        '
        'chkaskpriceforzero
        '
        Me.chkaskpriceforzero.AutoSize = True
        Me.chkaskpriceforzero.Location = New System.Drawing.Point(10, 275)
        Me.chkaskpriceforzero.Name = "chkaskpriceforzero"
        Me.chkaskpriceforzero.TabIndex = 20
        Me.chkaskpriceforzero.Text = GetLG(194)
        '
        'chkGroupDirect
        '
        Me.chkGroupDirect.AutoSize = True
        Me.chkGroupDirect.Location = New System.Drawing.Point(10, 301)
        Me.chkGroupDirect.Name = "chkGroupDirect"
        Me.chkGroupDirect.TabIndex = 21
        Me.chkGroupDirect.Text = GetLG(195)
        '
        'chkNumberOrderPrints
        '
        Me.chkNumberOrderPrints.AutoSize = True
        Me.chkNumberOrderPrints.Location = New System.Drawing.Point(10, 327)
        Me.chkNumberOrderPrints.Name = "chkNumberOrderPrints"
        Me.chkNumberOrderPrints.TabIndex = 22
        Me.chkNumberOrderPrints.Text = GetLG(196)
        '
        'btResetOrderNumbering
        '
        Me.btResetOrderNumbering.Location = New System.Drawing.Point(250, 327)
        Me.btResetOrderNumbering.Name = "btResetOrderNumbering"
        Me.btResetOrderNumbering.Size = New System.Drawing.Size(90, 24)
        Me.btResetOrderNumbering.TabIndex = 23
        Me.btResetOrderNumbering.Text = "Reset"
        '
        'chkReverseFavGroup
        '
        Me.chkReverseFavGroup.AutoSize = True
        Me.chkReverseFavGroup.Location = New System.Drawing.Point(10, 357)
        Me.chkReverseFavGroup.Name = "chkReverseFavGroup"
        Me.chkReverseFavGroup.TabIndex = 24
        Me.chkReverseFavGroup.Text = GetLG(199)
        '
        'Label50
        '
        Me.Label50.Location = New System.Drawing.Point(10, 383)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(170, 20)
        Me.Label50.TabIndex = 25
        Me.Label50.Text = GetLG(200)
        '
        'txtexportfolder
        '
        Me.txtexportfolder.Location = New System.Drawing.Point(190, 383)
        Me.txtexportfolder.Name = "txtexportfolder"
        Me.txtexportfolder.Size = New System.Drawing.Size(200, 20)
        Me.txtexportfolder.TabIndex = 26
        '
        'btSelectExportFolder
        '
        Me.btSelectExportFolder.Location = New System.Drawing.Point(400, 383)
        Me.btSelectExportFolder.Name = "btSelectExportFolder"
        Me.btSelectExportFolder.Size = New System.Drawing.Size(90, 24)
        Me.btSelectExportFolder.TabIndex = 27
        Me.btSelectExportFolder.Text = "..."
        '
        'chkExportZ
        '
        Me.chkExportZ.AutoSize = True
        Me.chkExportZ.Location = New System.Drawing.Point(10, 413)
        Me.chkExportZ.Name = "chkExportZ"
        Me.chkExportZ.TabIndex = 28
        Me.chkExportZ.Text = GetLG(201)
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(10, 439)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(170, 20)
        Me.Label13.TabIndex = 29
        Me.Label13.Text = "host"
        '
        'txtHost
        '
        Me.txtHost.Location = New System.Drawing.Point(190, 439)
        Me.txtHost.Name = "txtHost"
        Me.txtHost.Size = New System.Drawing.Size(200, 20)
        Me.txtHost.TabIndex = 30
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(10, 465)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(170, 20)
        Me.Label14.TabIndex = 31
        Me.Label14.Text = "database"
        '
        'txtDatabase
        '
        Me.txtDatabase.Location = New System.Drawing.Point(190, 465)
        Me.txtDatabase.Name = "txtDatabase"
        Me.txtDatabase.Size = New System.Drawing.Size(200, 20)
        Me.txtDatabase.TabIndex = 32
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(10, 491)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(170, 20)
        Me.Label15.TabIndex = 33
        Me.Label15.Text = "uid"
        '
        'txtUID
        '
        Me.txtUID.Location = New System.Drawing.Point(190, 491)
        Me.txtUID.Name = "txtUID"
        Me.txtUID.Size = New System.Drawing.Size(200, 20)
        Me.txtUID.TabIndex = 34
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(10, 517)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(170, 20)
        Me.Label16.TabIndex = 35
        Me.Label16.Text = "pwd"
        '
        'txtPWD
        '
        Me.txtPWD.Location = New System.Drawing.Point(190, 517)
        Me.txtPWD.Name = "txtPWD"
        Me.txtPWD.Size = New System.Drawing.Size(200, 20)
        Me.txtPWD.TabIndex = 36
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(500, 10)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(170, 20)
        Me.Label32.TabIndex = 37
        Me.Label32.Text = "locatie 1"
        '
        'txtlocation1
        '
        Me.txtlocation1.Location = New System.Drawing.Point(680, 10)
        Me.txtlocation1.Name = "txtlocation1"
        Me.txtlocation1.Size = New System.Drawing.Size(200, 20)
        Me.txtlocation1.TabIndex = 38
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(500, 36)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(170, 20)
        Me.Label33.TabIndex = 39
        Me.Label33.Text = "locatie 2"
        '
        'txtlocation2
        '
        Me.txtlocation2.Location = New System.Drawing.Point(680, 36)
        Me.txtlocation2.Name = "txtlocation2"
        Me.txtlocation2.Size = New System.Drawing.Size(200, 20)
        Me.txtlocation2.TabIndex = 40
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(500, 62)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(170, 20)
        Me.Label34.TabIndex = 41
        Me.Label34.Text = "locatie 3"
        '
        'txtlocation3
        '
        Me.txtlocation3.Location = New System.Drawing.Point(680, 62)
        Me.txtlocation3.Name = "txtlocation3"
        Me.txtlocation3.Size = New System.Drawing.Size(200, 20)
        Me.txtlocation3.TabIndex = 42
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(500, 88)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(170, 20)
        Me.Label35.TabIndex = 43
        Me.Label35.Text = "locatie 4"
        '
        'txtlocation4
        '
        Me.txtlocation4.Location = New System.Drawing.Point(680, 88)
        Me.txtlocation4.Name = "txtlocation4"
        Me.txtlocation4.Size = New System.Drawing.Size(200, 20)
        Me.txtlocation4.TabIndex = 44
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(500, 114)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(170, 20)
        Me.Label36.TabIndex = 45
        Me.Label36.Text = "locatie 5"
        '
        'txtlocation5
        '
        Me.txtlocation5.Location = New System.Drawing.Point(680, 114)
        Me.txtlocation5.Name = "txtlocation5"
        Me.txtlocation5.Size = New System.Drawing.Size(200, 20)
        Me.txtlocation5.TabIndex = 46
        '
        'common
        '
        Me.common.Location = New System.Drawing.Point(4, 22)
        Me.common.Name = "common"
        Me.common.Size = New System.Drawing.Size(992, 574)
        Me.common.TabIndex = 47
        Me.common.Text = GetLG(183)
        Me.common.AutoScroll = True
        Me.common.UseVisualStyleBackColor = True
        '
        'lstPrinters
        '
        Me.lstPrinters.Location = New System.Drawing.Point(10, 10)
        Me.lstPrinters.Name = "lstPrinters"
        Me.lstPrinters.Size = New System.Drawing.Size(300, 120)
        Me.lstPrinters.TabIndex = 48
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 136)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(170, 20)
        Me.Label1.TabIndex = 49
        Me.Label1.Text = GetLG(205)
        '
        'txtprinterid
        '
        Me.txtprinterid.Location = New System.Drawing.Point(190, 136)
        Me.txtprinterid.Name = "txtprinterid"
        Me.txtprinterid.Size = New System.Drawing.Size(200, 20)
        Me.txtprinterid.TabIndex = 50
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 162)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(170, 20)
        Me.Label2.TabIndex = 51
        Me.Label2.Text = GetLG(206)
        '
        'txtPrintername
        '
        Me.txtPrintername.Location = New System.Drawing.Point(190, 162)
        Me.txtPrintername.Name = "txtPrintername"
        Me.txtPrintername.Size = New System.Drawing.Size(200, 20)
        Me.txtPrintername.TabIndex = 52
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(10, 188)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(170, 20)
        Me.Label3.TabIndex = 53
        Me.Label3.Text = GetLG(207)
        '
        'txtprinterdriver
        '
        Me.txtprinterdriver.Location = New System.Drawing.Point(190, 188)
        Me.txtprinterdriver.Name = "txtprinterdriver"
        Me.txtprinterdriver.Size = New System.Drawing.Size(200, 20)
        Me.txtprinterdriver.TabIndex = 54
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(10, 214)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(170, 20)
        Me.Label4.TabIndex = 55
        Me.Label4.Text = GetLG(208)
        '
        'txtprinterhost
        '
        Me.txtprinterhost.Location = New System.Drawing.Point(190, 214)
        Me.txtprinterhost.Name = "txtprinterhost"
        Me.txtprinterhost.Size = New System.Drawing.Size(200, 20)
        Me.txtprinterhost.TabIndex = 56
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(10, 240)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(170, 20)
        Me.Label5.TabIndex = 57
        Me.Label5.Text = GetLG(209)
        '
        'txtprinterlocation
        '
        Me.txtprinterlocation.Location = New System.Drawing.Point(190, 240)
        Me.txtprinterlocation.Name = "txtprinterlocation"
        Me.txtprinterlocation.Size = New System.Drawing.Size(200, 20)
        Me.txtprinterlocation.TabIndex = 58
        '
        'rbPrinterTotal
        '
        Me.rbPrinterTotal.AutoSize = True
        Me.rbPrinterTotal.Location = New System.Drawing.Point(10, 266)
        Me.rbPrinterTotal.Name = "rbPrinterTotal"
        Me.rbPrinterTotal.TabIndex = 59
        Me.rbPrinterTotal.Text = GetLG(210)
        '
        'rbPrinterOrder
        '
        Me.rbPrinterOrder.AutoSize = True
        Me.rbPrinterOrder.Location = New System.Drawing.Point(250, 266)
        Me.rbPrinterOrder.Name = "rbPrinterOrder"
        Me.rbPrinterOrder.TabIndex = 60
        Me.rbPrinterOrder.Text = GetLG(211)
        '
        'chkPrinterCut
        '
        Me.chkPrinterCut.AutoSize = True
        Me.chkPrinterCut.Location = New System.Drawing.Point(10, 292)
        Me.chkPrinterCut.Name = "chkPrinterCut"
        Me.chkPrinterCut.TabIndex = 61
        Me.chkPrinterCut.Text = GetLG(212)
        '
        'chkDrawer
        '
        Me.chkDrawer.AutoSize = True
        Me.chkDrawer.Location = New System.Drawing.Point(250, 292)
        Me.chkDrawer.Name = "chkDrawer"
        Me.chkDrawer.TabIndex = 62
        Me.chkDrawer.Text = GetLG(213)
        '
        'chkPrimary
        '
        Me.chkPrimary.AutoSize = True
        Me.chkPrimary.Location = New System.Drawing.Point(10, 318)
        Me.chkPrimary.Name = "chkPrimary"
        Me.chkPrimary.TabIndex = 63
        Me.chkPrimary.Text = "Primair"
        '
        'chkPrinterActive
        '
        Me.chkPrinterActive.AutoSize = True
        Me.chkPrinterActive.Location = New System.Drawing.Point(250, 318)
        Me.chkPrinterActive.Name = "chkPrinterActive"
        Me.chkPrinterActive.TabIndex = 64
        Me.chkPrinterActive.Text = GetLG(221)
        '
        'Label66
        '
        Me.Label66.Location = New System.Drawing.Point(10, 344)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(170, 20)
        Me.Label66.TabIndex = 65
        Me.Label66.Text = GetLG(252)
        '
        'cbGroupOrder
        '
        Me.cbGroupOrder.Location = New System.Drawing.Point(190, 344)
        Me.cbGroupOrder.Name = "cbGroupOrder"
        Me.cbGroupOrder.Size = New System.Drawing.Size(200, 21)
        Me.cbGroupOrder.TabIndex = 66
        '
        'clTables
        '
        Me.clTables.Location = New System.Drawing.Point(10, 371)
        Me.clTables.Name = "clTables"
        Me.clTables.Size = New System.Drawing.Size(300, 80)
        Me.clTables.TabIndex = 67
        '
        'btAddprinter
        '
        Me.btAddprinter.Location = New System.Drawing.Point(10, 457)
        Me.btAddprinter.Name = "btAddprinter"
        Me.btAddprinter.Size = New System.Drawing.Size(90, 24)
        Me.btAddprinter.TabIndex = 68
        Me.btAddprinter.Text = "+"
        '
        'btDeletePrinter
        '
        Me.btDeletePrinter.Location = New System.Drawing.Point(110, 457)
        Me.btDeletePrinter.Name = "btDeletePrinter"
        Me.btDeletePrinter.Size = New System.Drawing.Size(90, 24)
        Me.btDeletePrinter.TabIndex = 69
        Me.btDeletePrinter.Text = "-"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(210, 457)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(90, 24)
        Me.Button2.TabIndex = 70
        Me.Button2.Text = "Test"
        '
        'chkNoPrint
        '
        Me.chkNoPrint.AutoSize = True
        Me.chkNoPrint.Location = New System.Drawing.Point(10, 487)
        Me.chkNoPrint.Name = "chkNoPrint"
        Me.chkNoPrint.TabIndex = 71
        Me.chkNoPrint.Text = GetLG(214)
        '
        'chkNoTicketprints
        '
        Me.chkNoTicketprints.AutoSize = True
        Me.chkNoTicketprints.Location = New System.Drawing.Point(10, 513)
        Me.chkNoTicketprints.Name = "chkNoTicketprints"
        Me.chkNoTicketprints.TabIndex = 72
        Me.chkNoTicketprints.Text = "Geen tickets afdrukken"
        '
        'Label67
        '
        Me.Label67.Location = New System.Drawing.Point(500, 10)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(170, 20)
        Me.Label67.TabIndex = 73
        Me.Label67.Text = "Tickets naar printer"
        '
        'txtPrinterRedirect
        '
        Me.txtPrinterRedirect.Location = New System.Drawing.Point(680, 10)
        Me.txtPrinterRedirect.Name = "txtPrinterRedirect"
        Me.txtPrinterRedirect.Size = New System.Drawing.Size(200, 20)
        Me.txtPrinterRedirect.TabIndex = 74
        '
        'printers
        '
        Me.printers.Location = New System.Drawing.Point(4, 22)
        Me.printers.Name = "printers"
        Me.printers.Size = New System.Drawing.Size(992, 574)
        Me.printers.TabIndex = 75
        Me.printers.Text = GetLG(204)
        Me.printers.AutoScroll = True
        Me.printers.UseVisualStyleBackColor = True
        '
        'vsHeader
        '
        Me.vsHeader.ColumnInfo = resources.GetString("vsHeader.ColumnInfo")
        Me.vsHeader.Rows.Count = 1
        Me.vsHeader.Location = New System.Drawing.Point(10, 20)
        Me.vsHeader.Name = "vsHeader"
        Me.vsHeader.Size = New System.Drawing.Size(900, 220)
        Me.vsHeader.TabIndex = 76
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(930, 251)
        Me.GroupBox1.TabIndex = 77
        Me.GroupBox1.Text = GetLG(216)
        '
        'vsFooter
        '
        Me.vsFooter.ColumnInfo = resources.GetString("vsFooter.ColumnInfo")
        Me.vsFooter.Rows.Count = 1
        Me.vsFooter.Location = New System.Drawing.Point(10, 20)
        Me.vsFooter.Name = "vsFooter"
        Me.vsFooter.Size = New System.Drawing.Size(900, 220)
        Me.vsFooter.TabIndex = 78
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(10, 267)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(930, 251)
        Me.GroupBox2.TabIndex = 79
        Me.GroupBox2.Text = GetLG(217)
        '
        'headerfooter
        '
        Me.headerfooter.Location = New System.Drawing.Point(4, 22)
        Me.headerfooter.Name = "headerfooter"
        Me.headerfooter.Size = New System.Drawing.Size(992, 574)
        Me.headerfooter.TabIndex = 80
        Me.headerfooter.Text = GetLG(215)
        Me.headerfooter.AutoScroll = True
        Me.headerfooter.UseVisualStyleBackColor = True
        '
        'vsPayMethods
        '
        Me.vsPayMethods.ColumnInfo = resources.GetString("vsPayMethods.ColumnInfo")
        Me.vsPayMethods.Rows.Count = 1
        Me.vsPayMethods.Location = New System.Drawing.Point(10, 10)
        Me.vsPayMethods.Name = "vsPayMethods"
        Me.vsPayMethods.Size = New System.Drawing.Size(600, 300)
        Me.vsPayMethods.TabIndex = 81
        '
        'tbPayMethods
        '
        Me.tbPayMethods.Location = New System.Drawing.Point(4, 22)
        Me.tbPayMethods.Name = "tbPayMethods"
        Me.tbPayMethods.Size = New System.Drawing.Size(992, 574)
        Me.tbPayMethods.TabIndex = 82
        Me.tbPayMethods.Text = GetLG(97)
        Me.tbPayMethods.AutoScroll = True
        Me.tbPayMethods.UseVisualStyleBackColor = True
        '
        'lstTables
        '
        Me.lstTables.Location = New System.Drawing.Point(10, 10)
        Me.lstTables.Name = "lstTables"
        Me.lstTables.Size = New System.Drawing.Size(200, 150)
        Me.lstTables.TabIndex = 83
        '
        'picQRcode
        '
        Me.picQRcode.Location = New System.Drawing.Point(220, 10)
        Me.picQRcode.Name = "picQRcode"
        Me.picQRcode.Size = New System.Drawing.Size(150, 150)
        Me.picQRcode.TabIndex = 84
        Me.picQRcode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'btPrintTicket
        '
        Me.btPrintTicket.Location = New System.Drawing.Point(10, 166)
        Me.btPrintTicket.Name = "btPrintTicket"
        Me.btPrintTicket.Size = New System.Drawing.Size(90, 24)
        Me.btPrintTicket.TabIndex = 85
        Me.btPrintTicket.Text = "Print"
        '
        'btSaveQR
        '
        Me.btSaveQR.Location = New System.Drawing.Point(110, 166)
        Me.btSaveQR.Name = "btSaveQR"
        Me.btSaveQR.Size = New System.Drawing.Size(90, 24)
        Me.btSaveQR.TabIndex = 86
        Me.btSaveQR.Text = "Bewaar"
        '
        'Label51
        '
        Me.Label51.Location = New System.Drawing.Point(10, 196)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(170, 20)
        Me.Label51.TabIndex = 87
        Me.Label51.Text = GetLG(224)
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(190, 196)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(80, 20)
        Me.NumericUpDown1.TabIndex = 88
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(280, 196)
        Me.Label52.Name = "Label52"
        Me.Label52.TabIndex = 89
        Me.Label52.Text = GetLG(225)
        '
        'chkPrintQrOnHoover
        '
        Me.chkPrintQrOnHoover.AutoSize = True
        Me.chkPrintQrOnHoover.Location = New System.Drawing.Point(10, 222)
        Me.chkPrintQrOnHoover.Name = "chkPrintQrOnHoover"
        Me.chkPrintQrOnHoover.TabIndex = 90
        Me.chkPrintQrOnHoover.Text = GetLG(226)
        '
        'chkQRcodeinvalidonticket
        '
        Me.chkQRcodeinvalidonticket.AutoSize = True
        Me.chkQRcodeinvalidonticket.Location = New System.Drawing.Point(10, 248)
        Me.chkQRcodeinvalidonticket.Name = "chkQRcodeinvalidonticket"
        Me.chkQRcodeinvalidonticket.TabIndex = 91
        Me.chkQRcodeinvalidonticket.Text = GetLG(227)
        '
        'tpqrcodes
        '
        Me.tpqrcodes.Location = New System.Drawing.Point(4, 22)
        Me.tpqrcodes.Name = "tpqrcodes"
        Me.tpqrcodes.Size = New System.Drawing.Size(992, 574)
        Me.tpqrcodes.TabIndex = 92
        Me.tpqrcodes.Text = GetLG(223)
        Me.tpqrcodes.AutoScroll = True
        Me.tpqrcodes.UseVisualStyleBackColor = True
        '
        'btBackup
        '
        Me.btBackup.Location = New System.Drawing.Point(10, 10)
        Me.btBackup.Name = "btBackup"
        Me.btBackup.Size = New System.Drawing.Size(90, 24)
        Me.btBackup.TabIndex = 93
        Me.btBackup.Text = "Backup"
        '
        'btOptimize
        '
        Me.btOptimize.Location = New System.Drawing.Point(110, 10)
        Me.btOptimize.Name = "btOptimize"
        Me.btOptimize.Size = New System.Drawing.Size(90, 24)
        Me.btOptimize.TabIndex = 94
        Me.btOptimize.Text = "Optimaliseren"
        '
        'btDatabaseRepair
        '
        Me.btDatabaseRepair.Location = New System.Drawing.Point(210, 10)
        Me.btDatabaseRepair.Name = "btDatabaseRepair"
        Me.btDatabaseRepair.Size = New System.Drawing.Size(90, 24)
        Me.btDatabaseRepair.TabIndex = 95
        Me.btDatabaseRepair.Text = "Herstellen"
        '
        'btImportZ
        '
        Me.btImportZ.Location = New System.Drawing.Point(10, 40)
        Me.btImportZ.Name = "btImportZ"
        Me.btImportZ.Size = New System.Drawing.Size(90, 24)
        Me.btImportZ.TabIndex = 96
        Me.btImportZ.Text = "Import Z"
        '
        'btExportZ
        '
        Me.btExportZ.Location = New System.Drawing.Point(110, 40)
        Me.btExportZ.Name = "btExportZ"
        Me.btExportZ.Size = New System.Drawing.Size(90, 24)
        Me.btExportZ.TabIndex = 97
        Me.btExportZ.Text = "Export Z"
        '
        'btimport
        '
        Me.btimport.Location = New System.Drawing.Point(210, 40)
        Me.btimport.Name = "btimport"
        Me.btimport.Size = New System.Drawing.Size(90, 24)
        Me.btimport.TabIndex = 98
        Me.btimport.Text = "Import"
        '
        'btReadJournal
        '
        Me.btReadJournal.Location = New System.Drawing.Point(10, 70)
        Me.btReadJournal.Name = "btReadJournal"
        Me.btReadJournal.Size = New System.Drawing.Size(90, 24)
        Me.btReadJournal.TabIndex = 99
        Me.btReadJournal.Text = "Journaal"
        '
        'btAddFODuser
        '
        Me.btAddFODuser.Location = New System.Drawing.Point(110, 70)
        Me.btAddFODuser.Name = "btAddFODuser"
        Me.btAddFODuser.Size = New System.Drawing.Size(90, 24)
        Me.btAddFODuser.TabIndex = 100
        Me.btAddFODuser.Text = "FOD"
        '
        'tbtools
        '
        Me.tbtools.Location = New System.Drawing.Point(4, 22)
        Me.tbtools.Name = "tbtools"
        Me.tbtools.Size = New System.Drawing.Size(992, 574)
        Me.tbtools.TabIndex = 101
        Me.tbtools.Text = "Tools"
        Me.tbtools.AutoScroll = True
        Me.tbtools.UseVisualStyleBackColor = True
        '
        'vsMessages
        '
        Me.vsMessages.ColumnInfo = resources.GetString("vsMessages.ColumnInfo")
        Me.vsMessages.Rows.Count = 1
        Me.vsMessages.Location = New System.Drawing.Point(10, 10)
        Me.vsMessages.Name = "vsMessages"
        Me.vsMessages.Size = New System.Drawing.Size(700, 300)
        Me.vsMessages.TabIndex = 102
        '
        'btMessageAdd
        '
        Me.btMessageAdd.Location = New System.Drawing.Point(10, 316)
        Me.btMessageAdd.Name = "btMessageAdd"
        Me.btMessageAdd.Size = New System.Drawing.Size(90, 24)
        Me.btMessageAdd.TabIndex = 103
        Me.btMessageAdd.Text = "+"
        '
        'btMessageDelete
        '
        Me.btMessageDelete.Location = New System.Drawing.Point(110, 316)
        Me.btMessageDelete.Name = "btMessageDelete"
        Me.btMessageDelete.Size = New System.Drawing.Size(90, 24)
        Me.btMessageDelete.TabIndex = 104
        Me.btMessageDelete.Text = "-"
        '
        'btWriteMessage
        '
        Me.btWriteMessage.Location = New System.Drawing.Point(210, 316)
        Me.btWriteMessage.Name = "btWriteMessage"
        Me.btWriteMessage.Size = New System.Drawing.Size(90, 24)
        Me.btWriteMessage.TabIndex = 105
        Me.btWriteMessage.Text = GetLG(255)
        '
        'tbMessages
        '
        Me.tbMessages.Location = New System.Drawing.Point(4, 22)
        Me.tbMessages.Name = "tbMessages"
        Me.tbMessages.Size = New System.Drawing.Size(992, 574)
        Me.tbMessages.TabIndex = 106
        Me.tbMessages.Text = GetLG(228)
        Me.tbMessages.AutoScroll = True
        Me.tbMessages.UseVisualStyleBackColor = True
        '
        'chkcommkeyenabled
        '
        Me.chkcommkeyenabled.AutoSize = True
        Me.chkcommkeyenabled.Location = New System.Drawing.Point(10, 10)
        Me.chkcommkeyenabled.Name = "chkcommkeyenabled"
        Me.chkcommkeyenabled.TabIndex = 107
        Me.chkcommkeyenabled.Text = GetLG(230)
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(10, 36)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(170, 20)
        Me.Label18.TabIndex = 108
        Me.Label18.Text = GetLG(235)
        '
        'cbcommkeyport
        '
        Me.cbcommkeyport.Location = New System.Drawing.Point(190, 36)
        Me.cbcommkeyport.Name = "cbcommkeyport"
        Me.cbcommkeyport.Size = New System.Drawing.Size(200, 21)
        Me.cbcommkeyport.TabIndex = 109
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(10, 63)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(170, 20)
        Me.Label19.TabIndex = 110
        Me.Label19.Text = "Snelheid"
        '
        'cbcommkeyspeed
        '
        Me.cbcommkeyspeed.Location = New System.Drawing.Point(190, 63)
        Me.cbcommkeyspeed.Name = "cbcommkeyspeed"
        Me.cbcommkeyspeed.Size = New System.Drawing.Size(200, 21)
        Me.cbcommkeyspeed.TabIndex = 111
        Me.cbcommkeyspeed.Items.AddRange(New Object() {"2400", "4800", "9600", "19200", "38400", "57600", "115200"})
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(10, 90)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(170, 20)
        Me.Label20.TabIndex = 112
        Me.Label20.Text = "Databits"
        '
        'cbcommkeydatababits
        '
        Me.cbcommkeydatababits.Location = New System.Drawing.Point(190, 90)
        Me.cbcommkeydatababits.Name = "cbcommkeydatababits"
        Me.cbcommkeydatababits.Size = New System.Drawing.Size(200, 21)
        Me.cbcommkeydatababits.TabIndex = 113
        Me.cbcommkeydatababits.Items.AddRange(New Object() {"7", "8"})
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(10, 117)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(170, 20)
        Me.Label21.TabIndex = 114
        Me.Label21.Text = "Pariteit"
        '
        'cbCommkeyparity
        '
        Me.cbCommkeyparity.Location = New System.Drawing.Point(190, 117)
        Me.cbCommkeyparity.Name = "cbCommkeyparity"
        Me.cbCommkeyparity.Size = New System.Drawing.Size(200, 21)
        Me.cbCommkeyparity.TabIndex = 115
        Me.cbCommkeyparity.Items.AddRange(New Object() {"none", "even", "odd", "mark", "space"})
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(10, 144)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(170, 20)
        Me.Label22.TabIndex = 116
        Me.Label22.Text = "Stopbits"
        '
        'cbcommkeyStopbits
        '
        Me.cbcommkeyStopbits.Location = New System.Drawing.Point(190, 144)
        Me.cbcommkeyStopbits.Name = "cbcommkeyStopbits"
        Me.cbcommkeyStopbits.Size = New System.Drawing.Size(200, 21)
        Me.cbcommkeyStopbits.TabIndex = 117
        Me.cbcommkeyStopbits.Items.AddRange(New Object() {"0", "1", "2", "1.5"})
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(10, 171)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(170, 20)
        Me.Label23.TabIndex = 118
        Me.Label23.Text = "Handshake"
        '
        'cbcommkeyhandshake
        '
        Me.cbcommkeyhandshake.Location = New System.Drawing.Point(190, 171)
        Me.cbcommkeyhandshake.Name = "cbcommkeyhandshake"
        Me.cbcommkeyhandshake.Size = New System.Drawing.Size(200, 21)
        Me.cbcommkeyhandshake.TabIndex = 119
        Me.cbcommkeyhandshake.Items.AddRange(New Object() {"geen", "xonxoff", "rts", "rtsxonxoff"})
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(10, 198)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(170, 20)
        Me.Label24.TabIndex = 120
        Me.Label24.Text = "Eindkarakter"
        '
        'cbcommkeyendchar
        '
        Me.cbcommkeyendchar.Location = New System.Drawing.Point(190, 198)
        Me.cbcommkeyendchar.Name = "cbcommkeyendchar"
        Me.cbcommkeyendchar.Size = New System.Drawing.Size(200, 21)
        Me.cbcommkeyendchar.TabIndex = 121
        Me.cbcommkeyendchar.Items.AddRange(New Object() {"CR", "LF", "CRLF"})
        '
        'chkCommkeydtr
        '
        Me.chkCommkeydtr.AutoSize = True
        Me.chkCommkeydtr.Location = New System.Drawing.Point(10, 225)
        Me.chkCommkeydtr.Name = "chkCommkeydtr"
        Me.chkCommkeydtr.TabIndex = 122
        Me.chkCommkeydtr.Text = "DTR"
        '
        'chkCommkeyrts
        '
        Me.chkCommkeyrts.AutoSize = True
        Me.chkCommkeyrts.Location = New System.Drawing.Point(250, 225)
        Me.chkCommkeyrts.Name = "chkCommkeyrts"
        Me.chkCommkeyrts.TabIndex = 123
        Me.chkCommkeyrts.Text = "RTS"
        '
        'btAdditmatSettings
        '
        Me.btAdditmatSettings.Location = New System.Drawing.Point(10, 251)
        Me.btAdditmatSettings.Name = "btAdditmatSettings"
        Me.btAdditmatSettings.Size = New System.Drawing.Size(90, 24)
        Me.btAdditmatSettings.TabIndex = 124
        Me.btAdditmatSettings.Text = "Addimat"
        '
        'chkHIDReader
        '
        Me.chkHIDReader.AutoSize = True
        Me.chkHIDReader.Location = New System.Drawing.Point(10, 281)
        Me.chkHIDReader.Name = "chkHIDReader"
        Me.chkHIDReader.TabIndex = 125
        Me.chkHIDReader.Text = "HID lezer"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(170, 281)
        Me.Label78.Name = "Label78"
        Me.Label78.TabIndex = 126
        Me.Label78.Text = "Eindkarakter"
        '
        'txtHIDEndChar
        '
        Me.txtHIDEndChar.Location = New System.Drawing.Point(330, 281)
        Me.txtHIDEndChar.Name = "txtHIDEndChar"
        Me.txtHIDEndChar.Size = New System.Drawing.Size(200, 20)
        Me.txtHIDEndChar.TabIndex = 127
        '
        'tblogin
        '
        Me.tblogin.Location = New System.Drawing.Point(4, 22)
        Me.tblogin.Name = "tblogin"
        Me.tblogin.Size = New System.Drawing.Size(992, 574)
        Me.tblogin.TabIndex = 128
        Me.tblogin.Text = GetLG(232)
        Me.tblogin.AutoScroll = True
        Me.tblogin.UseVisualStyleBackColor = True
        '
        'chkbarcodeenabled
        '
        Me.chkbarcodeenabled.AutoSize = True
        Me.chkbarcodeenabled.Location = New System.Drawing.Point(10, 10)
        Me.chkbarcodeenabled.Name = "chkbarcodeenabled"
        Me.chkbarcodeenabled.TabIndex = 129
        Me.chkbarcodeenabled.Text = GetLG(234)
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(10, 36)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(170, 20)
        Me.Label26.TabIndex = 130
        Me.Label26.Text = GetLG(235)
        '
        'cbcommbarcodeport
        '
        Me.cbcommbarcodeport.Location = New System.Drawing.Point(190, 36)
        Me.cbcommbarcodeport.Name = "cbcommbarcodeport"
        Me.cbcommbarcodeport.Size = New System.Drawing.Size(200, 21)
        Me.cbcommbarcodeport.TabIndex = 131
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(10, 63)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(170, 20)
        Me.Label27.TabIndex = 132
        Me.Label27.Text = "Snelheid"
        '
        'cbcommbarcodebaudrate
        '
        Me.cbcommbarcodebaudrate.Location = New System.Drawing.Point(190, 63)
        Me.cbcommbarcodebaudrate.Name = "cbcommbarcodebaudrate"
        Me.cbcommbarcodebaudrate.Size = New System.Drawing.Size(200, 21)
        Me.cbcommbarcodebaudrate.TabIndex = 133
        Me.cbcommbarcodebaudrate.Items.AddRange(New Object() {"2400", "4800", "9600", "19200", "38400", "57600", "115200"})
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(10, 90)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(170, 20)
        Me.Label28.TabIndex = 134
        Me.Label28.Text = "Databits"
        '
        'cbcommbarcodedatabits
        '
        Me.cbcommbarcodedatabits.Location = New System.Drawing.Point(190, 90)
        Me.cbcommbarcodedatabits.Name = "cbcommbarcodedatabits"
        Me.cbcommbarcodedatabits.Size = New System.Drawing.Size(200, 21)
        Me.cbcommbarcodedatabits.TabIndex = 135
        Me.cbcommbarcodedatabits.Items.AddRange(New Object() {"7", "8"})
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(10, 117)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(170, 20)
        Me.Label29.TabIndex = 136
        Me.Label29.Text = "Pariteit"
        '
        'cbcommbarcodeparity
        '
        Me.cbcommbarcodeparity.Location = New System.Drawing.Point(190, 117)
        Me.cbcommbarcodeparity.Name = "cbcommbarcodeparity"
        Me.cbcommbarcodeparity.Size = New System.Drawing.Size(200, 21)
        Me.cbcommbarcodeparity.TabIndex = 137
        Me.cbcommbarcodeparity.Items.AddRange(New Object() {"none", "even", "odd", "mark", "space"})
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(10, 144)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(170, 20)
        Me.Label30.TabIndex = 138
        Me.Label30.Text = "Stopbits"
        '
        'cbcommbarcodestopbits
        '
        Me.cbcommbarcodestopbits.Location = New System.Drawing.Point(190, 144)
        Me.cbcommbarcodestopbits.Name = "cbcommbarcodestopbits"
        Me.cbcommbarcodestopbits.Size = New System.Drawing.Size(200, 21)
        Me.cbcommbarcodestopbits.TabIndex = 139
        Me.cbcommbarcodestopbits.Items.AddRange(New Object() {"0", "1", "2", "1.5"})
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(10, 171)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(170, 20)
        Me.Label31.TabIndex = 140
        Me.Label31.Text = "Handshake"
        '
        'cbcommbarcodehandshake
        '
        Me.cbcommbarcodehandshake.Location = New System.Drawing.Point(190, 171)
        Me.cbcommbarcodehandshake.Name = "cbcommbarcodehandshake"
        Me.cbcommbarcodehandshake.Size = New System.Drawing.Size(200, 21)
        Me.cbcommbarcodehandshake.TabIndex = 141
        Me.cbcommbarcodehandshake.Items.AddRange(New Object() {"geen", "xonxoff", "rts", "rtsxonxoff"})
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(10, 198)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(170, 20)
        Me.Label25.TabIndex = 142
        Me.Label25.Text = "Eindkarakter"
        '
        'cbcommbarcodeendchar
        '
        Me.cbcommbarcodeendchar.Location = New System.Drawing.Point(190, 198)
        Me.cbcommbarcodeendchar.Name = "cbcommbarcodeendchar"
        Me.cbcommbarcodeendchar.Size = New System.Drawing.Size(200, 21)
        Me.cbcommbarcodeendchar.TabIndex = 143
        Me.cbcommbarcodeendchar.Items.AddRange(New Object() {"CR", "LF", "CRLF"})
        '
        'chkcommbarcodedtr
        '
        Me.chkcommbarcodedtr.AutoSize = True
        Me.chkcommbarcodedtr.Location = New System.Drawing.Point(10, 225)
        Me.chkcommbarcodedtr.Name = "chkcommbarcodedtr"
        Me.chkcommbarcodedtr.TabIndex = 144
        Me.chkcommbarcodedtr.Text = "DTR"
        '
        'chkcommbarcoderts
        '
        Me.chkcommbarcoderts.AutoSize = True
        Me.chkcommbarcoderts.Location = New System.Drawing.Point(250, 225)
        Me.chkcommbarcoderts.Name = "chkcommbarcoderts"
        Me.chkcommbarcoderts.TabIndex = 145
        Me.chkcommbarcoderts.Text = "RTS"
        '
        'tbBarcode
        '
        Me.tbBarcode.Location = New System.Drawing.Point(4, 22)
        Me.tbBarcode.Name = "tbBarcode"
        Me.tbBarcode.Size = New System.Drawing.Size(992, 574)
        Me.tbBarcode.TabIndex = 146
        Me.tbBarcode.Text = GetLG(233)
        Me.tbBarcode.AutoScroll = True
        Me.tbBarcode.UseVisualStyleBackColor = True
        '
        'chkCommCustomerDisplayEnabled
        '
        Me.chkCommCustomerDisplayEnabled.AutoSize = True
        Me.chkCommCustomerDisplayEnabled.Location = New System.Drawing.Point(10, 10)
        Me.chkCommCustomerDisplayEnabled.Name = "chkCommCustomerDisplayEnabled"
        Me.chkCommCustomerDisplayEnabled.TabIndex = 147
        Me.chkCommCustomerDisplayEnabled.Text = GetLG(237)
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(10, 36)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(170, 20)
        Me.Label38.TabIndex = 148
        Me.Label38.Text = GetLG(235)
        '
        'cbCommCustomerDisplayPort
        '
        Me.cbCommCustomerDisplayPort.Location = New System.Drawing.Point(190, 36)
        Me.cbCommCustomerDisplayPort.Name = "cbCommCustomerDisplayPort"
        Me.cbCommCustomerDisplayPort.Size = New System.Drawing.Size(200, 21)
        Me.cbCommCustomerDisplayPort.TabIndex = 149
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(10, 63)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(170, 20)
        Me.Label39.TabIndex = 150
        Me.Label39.Text = "Snelheid"
        '
        'cbCommCustomerDisplayBaudrate
        '
        Me.cbCommCustomerDisplayBaudrate.Location = New System.Drawing.Point(190, 63)
        Me.cbCommCustomerDisplayBaudrate.Name = "cbCommCustomerDisplayBaudrate"
        Me.cbCommCustomerDisplayBaudrate.Size = New System.Drawing.Size(200, 21)
        Me.cbCommCustomerDisplayBaudrate.TabIndex = 151
        Me.cbCommCustomerDisplayBaudrate.Items.AddRange(New Object() {"2400", "4800", "9600", "19200", "38400", "57600", "115200"})
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(10, 90)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(170, 20)
        Me.Label40.TabIndex = 152
        Me.Label40.Text = "Databits"
        '
        'cbCommCustomerDisplayDatabits
        '
        Me.cbCommCustomerDisplayDatabits.Location = New System.Drawing.Point(190, 90)
        Me.cbCommCustomerDisplayDatabits.Name = "cbCommCustomerDisplayDatabits"
        Me.cbCommCustomerDisplayDatabits.Size = New System.Drawing.Size(200, 21)
        Me.cbCommCustomerDisplayDatabits.TabIndex = 153
        Me.cbCommCustomerDisplayDatabits.Items.AddRange(New Object() {"7", "8"})
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(10, 117)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(170, 20)
        Me.Label41.TabIndex = 154
        Me.Label41.Text = "Pariteit"
        '
        'cbCommCustomerDisplayParity
        '
        Me.cbCommCustomerDisplayParity.Location = New System.Drawing.Point(190, 117)
        Me.cbCommCustomerDisplayParity.Name = "cbCommCustomerDisplayParity"
        Me.cbCommCustomerDisplayParity.Size = New System.Drawing.Size(200, 21)
        Me.cbCommCustomerDisplayParity.TabIndex = 155
        Me.cbCommCustomerDisplayParity.Items.AddRange(New Object() {"none", "even", "odd", "mark", "space"})
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(10, 144)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(170, 20)
        Me.Label42.TabIndex = 156
        Me.Label42.Text = "Stopbits"
        '
        'cbCommCustomerDisplayStopBits
        '
        Me.cbCommCustomerDisplayStopBits.Location = New System.Drawing.Point(190, 144)
        Me.cbCommCustomerDisplayStopBits.Name = "cbCommCustomerDisplayStopBits"
        Me.cbCommCustomerDisplayStopBits.Size = New System.Drawing.Size(200, 21)
        Me.cbCommCustomerDisplayStopBits.TabIndex = 157
        Me.cbCommCustomerDisplayStopBits.Items.AddRange(New Object() {"0", "1", "2", "1.5"})
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(10, 171)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(170, 20)
        Me.Label43.TabIndex = 158
        Me.Label43.Text = "Handshake"
        '
        'cbCommCustomerDisplayHandshake
        '
        Me.cbCommCustomerDisplayHandshake.Location = New System.Drawing.Point(190, 171)
        Me.cbCommCustomerDisplayHandshake.Name = "cbCommCustomerDisplayHandshake"
        Me.cbCommCustomerDisplayHandshake.Size = New System.Drawing.Size(200, 21)
        Me.cbCommCustomerDisplayHandshake.TabIndex = 159
        Me.cbCommCustomerDisplayHandshake.Items.AddRange(New Object() {"geen", "xonxoff", "rts", "rtsxonxoff"})
        '
        'chkCommCustomerDisplayDTR
        '
        Me.chkCommCustomerDisplayDTR.AutoSize = True
        Me.chkCommCustomerDisplayDTR.Location = New System.Drawing.Point(10, 198)
        Me.chkCommCustomerDisplayDTR.Name = "chkCommCustomerDisplayDTR"
        Me.chkCommCustomerDisplayDTR.TabIndex = 160
        Me.chkCommCustomerDisplayDTR.Text = "DTR"
        '
        'chkCommCustomerDisplayRTS
        '
        Me.chkCommCustomerDisplayRTS.AutoSize = True
        Me.chkCommCustomerDisplayRTS.Location = New System.Drawing.Point(250, 198)
        Me.chkCommCustomerDisplayRTS.Name = "chkCommCustomerDisplayRTS"
        Me.chkCommCustomerDisplayRTS.TabIndex = 161
        Me.chkCommCustomerDisplayRTS.Text = "RTS"
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(10, 224)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(170, 20)
        Me.Label37.TabIndex = 162
        Me.Label37.Text = "CDT"
        '
        'txtCDT1
        '
        Me.txtCDT1.Location = New System.Drawing.Point(190, 224)
        Me.txtCDT1.Name = "txtCDT1"
        Me.txtCDT1.Size = New System.Drawing.Size(200, 20)
        Me.txtCDT1.TabIndex = 163
        '
        'txtCDT2
        '
        Me.txtCDT2.Location = New System.Drawing.Point(400, 224)
        Me.txtCDT2.Name = "txtCDT2"
        Me.txtCDT2.Size = New System.Drawing.Size(200, 20)
        Me.txtCDT2.TabIndex = 164
        '
        'tbcustomerdisplay
        '
        Me.tbcustomerdisplay.Location = New System.Drawing.Point(4, 22)
        Me.tbcustomerdisplay.Name = "tbcustomerdisplay"
        Me.tbcustomerdisplay.Size = New System.Drawing.Size(992, 574)
        Me.tbcustomerdisplay.TabIndex = 165
        Me.tbcustomerdisplay.Text = GetLG(236)
        Me.tbcustomerdisplay.AutoScroll = True
        Me.tbcustomerdisplay.UseVisualStyleBackColor = True
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(10, 10)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(170, 20)
        Me.Label44.TabIndex = 166
        Me.Label44.Text = GetLG(235)
        '
        'cbCommVSC
        '
        Me.cbCommVSC.Location = New System.Drawing.Point(190, 10)
        Me.cbCommVSC.Name = "cbCommVSC"
        Me.cbCommVSC.Size = New System.Drawing.Size(200, 21)
        Me.cbCommVSC.TabIndex = 167
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(400, 10)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(90, 24)
        Me.Button1.TabIndex = 168
        Me.Button1.Text = "FDM"
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(10, 40)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(170, 20)
        Me.Label45.TabIndex = 169
        Me.Label45.Text = "PIN"
        '
        'txtPIN
        '
        Me.txtPIN.Location = New System.Drawing.Point(190, 40)
        Me.txtPIN.Name = "txtPIN"
        Me.txtPIN.Size = New System.Drawing.Size(200, 20)
        Me.txtPIN.TabIndex = 170
        '
        'btSendPin
        '
        Me.btSendPin.Location = New System.Drawing.Point(400, 40)
        Me.btSendPin.Name = "btSendPin"
        Me.btSendPin.Size = New System.Drawing.Size(90, 24)
        Me.btSendPin.TabIndex = 171
        Me.btSendPin.Text = "PIN"
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(10, 70)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(170, 20)
        Me.Label46.TabIndex = 172
        Me.Label46.Text = "VSC"
        '
        'txtVSC
        '
        Me.txtVSC.Location = New System.Drawing.Point(190, 70)
        Me.txtVSC.Name = "txtVSC"
        Me.txtVSC.Size = New System.Drawing.Size(200, 20)
        Me.txtVSC.TabIndex = 173
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(10, 96)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(170, 20)
        Me.Label47.TabIndex = 174
        Me.Label47.Text = "FDM"
        '
        'txtFDM
        '
        Me.txtFDM.Location = New System.Drawing.Point(190, 96)
        Me.txtFDM.Name = "txtFDM"
        Me.txtFDM.Size = New System.Drawing.Size(200, 20)
        Me.txtFDM.TabIndex = 175
        '
        'Label48
        '
        Me.Label48.Location = New System.Drawing.Point(10, 122)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(170, 20)
        Me.Label48.TabIndex = 176
        Me.Label48.Text = GetLG(187)
        '
        'txtProductionNumber
        '
        Me.txtProductionNumber.Location = New System.Drawing.Point(190, 122)
        Me.txtProductionNumber.Name = "txtProductionNumber"
        Me.txtProductionNumber.Size = New System.Drawing.Size(200, 20)
        Me.txtProductionNumber.TabIndex = 177
        '
        'chkAutoZ
        '
        Me.chkAutoZ.AutoSize = True
        Me.chkAutoZ.Location = New System.Drawing.Point(10, 148)
        Me.chkAutoZ.Name = "chkAutoZ"
        Me.chkAutoZ.TabIndex = 178
        Me.chkAutoZ.Text = GetLG(197)
        '
        'cbAutoZ
        '
        Me.cbAutoZ.Location = New System.Drawing.Point(250, 148)
        Me.cbAutoZ.Name = "cbAutoZ"
        Me.cbAutoZ.Size = New System.Drawing.Size(200, 21)
        Me.cbAutoZ.TabIndex = 179
        Me.cbAutoZ.Items.AddRange(New Object() {"00:00", "01:00", "02:00", "03:00", "04:00", "05:00", "06:00", "07:00", "08:00", "09:00", "10:00", "11:00", "12:00", "13:00", "14:00", "15:00", "16:00", "17:00", "18:00", "19:00", "20:00", "21:00", "22:00", "23:00"})
        '
        'chkEjournalOnBlackbox
        '
        Me.chkEjournalOnBlackbox.AutoSize = True
        Me.chkEjournalOnBlackbox.Location = New System.Drawing.Point(10, 175)
        Me.chkEjournalOnBlackbox.Name = "chkEjournalOnBlackbox"
        Me.chkEjournalOnBlackbox.TabIndex = 180
        Me.chkEjournalOnBlackbox.Text = GetLG(198)
        '
        'tbBlackbox
        '
        Me.tbBlackbox.Location = New System.Drawing.Point(4, 22)
        Me.tbBlackbox.Name = "tbBlackbox"
        Me.tbBlackbox.Size = New System.Drawing.Size(992, 574)
        Me.tbBlackbox.TabIndex = 181
        Me.tbBlackbox.Text = "FDM"
        Me.tbBlackbox.AutoScroll = True
        Me.tbBlackbox.UseVisualStyleBackColor = True
        '
        'vsAPI
        '
        Me.vsAPI.ColumnInfo = resources.GetString("vsAPI.ColumnInfo")
        Me.vsAPI.Rows.Count = 1
        Me.vsAPI.Location = New System.Drawing.Point(10, 20)
        Me.vsAPI.Name = "vsAPI"
        Me.vsAPI.Size = New System.Drawing.Size(800, 420)
        Me.vsAPI.TabIndex = 182
        '
        'GroupBox6
        '
        Me.GroupBox6.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(830, 451)
        Me.GroupBox6.TabIndex = 183
        Me.GroupBox6.Text = GetLG(202)
        '
        'tbRemote
        '
        Me.tbRemote.Location = New System.Drawing.Point(4, 22)
        Me.tbRemote.Name = "tbRemote"
        Me.tbRemote.Size = New System.Drawing.Size(992, 574)
        Me.tbRemote.TabIndex = 184
        Me.tbRemote.Text = GetLG(238)
        Me.tbRemote.AutoScroll = True
        Me.tbRemote.UseVisualStyleBackColor = True
        '
        'Label55
        '
        Me.Label55.Location = New System.Drawing.Point(10, 20)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(170, 20)
        Me.Label55.TabIndex = 185
        Me.Label55.Text = "host"
        '
        'txtpresyshost
        '
        Me.txtpresyshost.Location = New System.Drawing.Point(190, 20)
        Me.txtpresyshost.Name = "txtpresyshost"
        Me.txtpresyshost.Size = New System.Drawing.Size(200, 20)
        Me.txtpresyshost.TabIndex = 186
        '
        'Label56
        '
        Me.Label56.Location = New System.Drawing.Point(10, 46)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(170, 20)
        Me.Label56.TabIndex = 187
        Me.Label56.Text = "database"
        '
        'txtpresysdatabase
        '
        Me.txtpresysdatabase.Location = New System.Drawing.Point(190, 46)
        Me.txtpresysdatabase.Name = "txtpresysdatabase"
        Me.txtpresysdatabase.Size = New System.Drawing.Size(200, 20)
        Me.txtpresysdatabase.TabIndex = 188
        '
        'Label57
        '
        Me.Label57.Location = New System.Drawing.Point(10, 72)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(170, 20)
        Me.Label57.TabIndex = 189
        Me.Label57.Text = "uid"
        '
        'txtpresysuid
        '
        Me.txtpresysuid.Location = New System.Drawing.Point(190, 72)
        Me.txtpresysuid.Name = "txtpresysuid"
        Me.txtpresysuid.Size = New System.Drawing.Size(200, 20)
        Me.txtpresysuid.TabIndex = 190
        '
        'Label58
        '
        Me.Label58.Location = New System.Drawing.Point(10, 98)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(170, 20)
        Me.Label58.TabIndex = 191
        Me.Label58.Text = "pwd"
        '
        'txtpresyspwd
        '
        Me.txtpresyspwd.Location = New System.Drawing.Point(190, 98)
        Me.txtpresyspwd.Name = "txtpresyspwd"
        Me.txtpresyspwd.Size = New System.Drawing.Size(200, 20)
        Me.txtpresyspwd.TabIndex = 192
        '
        'GroupBox3
        '
        Me.GroupBox3.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(500, 129)
        Me.GroupBox3.TabIndex = 193
        Me.GroupBox3.Text = GetLG(243)
        '
        'chkPushZtoPresys
        '
        Me.chkPushZtoPresys.AutoSize = True
        Me.chkPushZtoPresys.Location = New System.Drawing.Point(10, 145)
        Me.chkPushZtoPresys.Name = "chkPushZtoPresys"
        Me.chkPushZtoPresys.TabIndex = 194
        Me.chkPushZtoPresys.Text = GetLG(244)
        '
        'btPushZToPresys
        '
        Me.btPushZToPresys.Location = New System.Drawing.Point(250, 145)
        Me.btPushZToPresys.Name = "btPushZToPresys"
        Me.btPushZToPresys.Size = New System.Drawing.Size(90, 24)
        Me.btPushZToPresys.TabIndex = 195
        Me.btPushZToPresys.Text = "Push Z"
        '
        'tbPresys
        '
        Me.tbPresys.Location = New System.Drawing.Point(4, 22)
        Me.tbPresys.Name = "tbPresys"
        Me.tbPresys.Size = New System.Drawing.Size(992, 574)
        Me.tbPresys.TabIndex = 196
        Me.tbPresys.Text = GetLG(242)
        Me.tbPresys.AutoScroll = True
        Me.tbPresys.UseVisualStyleBackColor = True
        '
        'Label60
        '
        Me.Label60.Location = New System.Drawing.Point(10, 10)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(170, 20)
        Me.Label60.TabIndex = 197
        Me.Label60.Text = GetLG(391)
        '
        'txtgroupwaiters
        '
        Me.txtgroupwaiters.Location = New System.Drawing.Point(190, 10)
        Me.txtgroupwaiters.Name = "txtgroupwaiters"
        Me.txtgroupwaiters.Size = New System.Drawing.Size(200, 20)
        Me.txtgroupwaiters.TabIndex = 198
        '
        'Label61
        '
        Me.Label61.Location = New System.Drawing.Point(10, 36)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(170, 20)
        Me.Label61.TabIndex = 199
        Me.Label61.Text = GetLG(392)
        '
        'txtzerokey
        '
        Me.txtzerokey.Location = New System.Drawing.Point(190, 36)
        Me.txtzerokey.Name = "txtzerokey"
        Me.txtzerokey.Size = New System.Drawing.Size(200, 20)
        Me.txtzerokey.TabIndex = 200
        '
        'chkPrintOrderOverView
        '
        Me.chkPrintOrderOverView.AutoSize = True
        Me.chkPrintOrderOverView.Location = New System.Drawing.Point(10, 62)
        Me.chkPrintOrderOverView.Name = "chkPrintOrderOverView"
        Me.chkPrintOrderOverView.TabIndex = 201
        Me.chkPrintOrderOverView.Text = "Overzicht bestelling afdrukken"
        '
        'chkStaff
        '
        Me.chkStaff.AutoSize = True
        Me.chkStaff.Location = New System.Drawing.Point(10, 88)
        Me.chkStaff.Name = "chkStaff"
        Me.chkStaff.TabIndex = 202
        Me.chkStaff.Text = GetLG(393)
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(170, 88)
        Me.Label62.Name = "Label62"
        Me.Label62.TabIndex = 203
        Me.Label62.Text = GetLG(395)
        '
        'pnStaffMax
        '
        Me.pnStaffMax.Location = New System.Drawing.Point(330, 88)
        Me.pnStaffMax.Name = "pnStaffMax"
        Me.pnStaffMax.Size = New System.Drawing.Size(80, 20)
        Me.pnStaffMax.TabIndex = 204
        Me.pnStaffMax.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        '
        'chkHandleOrder
        '
        Me.chkHandleOrder.AutoSize = True
        Me.chkHandleOrder.Location = New System.Drawing.Point(10, 114)
        Me.chkHandleOrder.Name = "chkHandleOrder"
        Me.chkHandleOrder.TabIndex = 205
        Me.chkHandleOrder.Text = "Bestelling afhandelen"
        '
        'chkDirectPayCash
        '
        Me.chkDirectPayCash.AutoSize = True
        Me.chkDirectPayCash.Location = New System.Drawing.Point(10, 140)
        Me.chkDirectPayCash.Name = "chkDirectPayCash"
        Me.chkDirectPayCash.TabIndex = 206
        Me.chkDirectPayCash.Text = "Cash"
        '
        'chkDirectPayVisa
        '
        Me.chkDirectPayVisa.AutoSize = True
        Me.chkDirectPayVisa.Location = New System.Drawing.Point(170, 140)
        Me.chkDirectPayVisa.Name = "chkDirectPayVisa"
        Me.chkDirectPayVisa.TabIndex = 207
        Me.chkDirectPayVisa.Text = "Visa"
        '
        'chkDirectPayMaestro
        '
        Me.chkDirectPayMaestro.AutoSize = True
        Me.chkDirectPayMaestro.Location = New System.Drawing.Point(330, 140)
        Me.chkDirectPayMaestro.Name = "chkDirectPayMaestro"
        Me.chkDirectPayMaestro.TabIndex = 208
        Me.chkDirectPayMaestro.Text = "Maestro"
        '
        'chkDirectPayBancontact
        '
        Me.chkDirectPayBancontact.AutoSize = True
        Me.chkDirectPayBancontact.Location = New System.Drawing.Point(10, 166)
        Me.chkDirectPayBancontact.Name = "chkDirectPayBancontact"
        Me.chkDirectPayBancontact.TabIndex = 209
        Me.chkDirectPayBancontact.Text = "Bancontact"
        '
        'chkDirectPayToOrder
        '
        Me.chkDirectPayToOrder.AutoSize = True
        Me.chkDirectPayToOrder.Location = New System.Drawing.Point(250, 166)
        Me.chkDirectPayToOrder.Name = "chkDirectPayToOrder"
        Me.chkDirectPayToOrder.TabIndex = 210
        Me.chkDirectPayToOrder.Text = "Bestelling"
        '
        'chkRecycleTicket
        '
        Me.chkRecycleTicket.AutoSize = True
        Me.chkRecycleTicket.Location = New System.Drawing.Point(10, 192)
        Me.chkRecycleTicket.Name = "chkRecycleTicket"
        Me.chkRecycleTicket.TabIndex = 211
        Me.chkRecycleTicket.Text = GetLG(398)
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(250, 192)
        Me.Label63.Name = "Label63"
        Me.Label63.TabIndex = 212
        Me.Label63.Text = GetLG(400)
        '
        'chkNowork
        '
        Me.chkNowork.AutoSize = True
        Me.chkNowork.Location = New System.Drawing.Point(10, 218)
        Me.chkNowork.Name = "chkNowork"
        Me.chkNowork.TabIndex = 213
        Me.chkNowork.Text = "Geen werk"
        '
        'Label64
        '
        Me.Label64.Location = New System.Drawing.Point(10, 244)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(170, 20)
        Me.Label64.TabIndex = 214
        Me.Label64.Text = GetLG(399)
        '
        'txtdiscountproduct
        '
        Me.txtdiscountproduct.Location = New System.Drawing.Point(190, 244)
        Me.txtdiscountproduct.Name = "txtdiscountproduct"
        Me.txtdiscountproduct.Size = New System.Drawing.Size(200, 20)
        Me.txtdiscountproduct.TabIndex = 215
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(400, 244)
        Me.Label65.Name = "Label65"
        Me.Label65.TabIndex = 216
        Me.Label65.Text = GetLG(401)
        '
        'chkNoPrintZeroTicket
        '
        Me.chkNoPrintZeroTicket.AutoSize = True
        Me.chkNoPrintZeroTicket.Location = New System.Drawing.Point(10, 270)
        Me.chkNoPrintZeroTicket.Name = "chkNoPrintZeroTicket"
        Me.chkNoPrintZeroTicket.TabIndex = 217
        Me.chkNoPrintZeroTicket.Text = "Geen ticket bij 0"
        '
        'chkPrintSubotalZeroLines
        '
        Me.chkPrintSubotalZeroLines.AutoSize = True
        Me.chkPrintSubotalZeroLines.Location = New System.Drawing.Point(10, 296)
        Me.chkPrintSubotalZeroLines.Name = "chkPrintSubotalZeroLines"
        Me.chkPrintSubotalZeroLines.TabIndex = 218
        Me.chkPrintSubotalZeroLines.Text = "Subtotaal 0-lijnen afdrukken"
        '
        'chkNoOrderTicketForDirect
        '
        Me.chkNoOrderTicketForDirect.AutoSize = True
        Me.chkNoOrderTicketForDirect.Location = New System.Drawing.Point(10, 322)
        Me.chkNoOrderTicketForDirect.Name = "chkNoOrderTicketForDirect"
        Me.chkNoOrderTicketForDirect.TabIndex = 219
        Me.chkNoOrderTicketForDirect.Text = "Geen besteltickets bij direct"
        '
        'chkKeyboardQwerty
        '
        Me.chkKeyboardQwerty.AutoSize = True
        Me.chkKeyboardQwerty.Location = New System.Drawing.Point(10, 348)
        Me.chkKeyboardQwerty.Name = "chkKeyboardQwerty"
        Me.chkKeyboardQwerty.TabIndex = 220
        Me.chkKeyboardQwerty.Text = "Qwerty"
        '
        'chkDoNotCheckUserCard
        '
        Me.chkDoNotCheckUserCard.AutoSize = True
        Me.chkDoNotCheckUserCard.Location = New System.Drawing.Point(10, 374)
        Me.chkDoNotCheckUserCard.Name = "chkDoNotCheckUserCard"
        Me.chkDoNotCheckUserCard.TabIndex = 221
        Me.chkDoNotCheckUserCard.Text = "Gebruikerskaart niet controleren"
        '
        'chkOrderBig
        '
        Me.chkOrderBig.AutoSize = True
        Me.chkOrderBig.Location = New System.Drawing.Point(10, 400)
        Me.chkOrderBig.Name = "chkOrderBig"
        Me.chkOrderBig.TabIndex = 222
        Me.chkOrderBig.Text = "Grote bestelling"
        '
        'chkOptions
        '
        Me.chkOptions.AutoSize = True
        Me.chkOptions.Location = New System.Drawing.Point(10, 426)
        Me.chkOptions.Name = "chkOptions"
        Me.chkOptions.TabIndex = 223
        Me.chkOptions.Text = "Opties"
        '
        'chkMessageVisible
        '
        Me.chkMessageVisible.AutoSize = True
        Me.chkMessageVisible.Location = New System.Drawing.Point(10, 452)
        Me.chkMessageVisible.Name = "chkMessageVisible"
        Me.chkMessageVisible.TabIndex = 224
        Me.chkMessageVisible.Text = GetLG(228)
        '
        'chkMenuPriceAlwaysPossible
        '
        Me.chkMenuPriceAlwaysPossible.AutoSize = True
        Me.chkMenuPriceAlwaysPossible.Location = New System.Drawing.Point(10, 478)
        Me.chkMenuPriceAlwaysPossible.Name = "chkMenuPriceAlwaysPossible"
        Me.chkMenuPriceAlwaysPossible.TabIndex = 225
        Me.chkMenuPriceAlwaysPossible.Text = "Menuprijs altijd mogelijk"
        '
        'optmeeneemvisible
        '
        Me.optmeeneemvisible.AutoSize = True
        Me.optmeeneemvisible.Location = New System.Drawing.Point(10, 504)
        Me.optmeeneemvisible.Name = "optmeeneemvisible"
        Me.optmeeneemvisible.TabIndex = 226
        Me.optmeeneemvisible.Text = "Meeneem"
        '
        'optBarcodesearchvisible
        '
        Me.optBarcodesearchvisible.AutoSize = True
        Me.optBarcodesearchvisible.Location = New System.Drawing.Point(170, 504)
        Me.optBarcodesearchvisible.Name = "optBarcodesearchvisible"
        Me.optBarcodesearchvisible.TabIndex = 227
        Me.optBarcodesearchvisible.Text = "Barcode zoeken"
        '
        'optNotVisible
        '
        Me.optNotVisible.AutoSize = True
        Me.optNotVisible.Location = New System.Drawing.Point(330, 504)
        Me.optNotVisible.Name = "optNotVisible"
        Me.optNotVisible.TabIndex = 228
        Me.optNotVisible.Text = GetLG(390)
        '
        'chkExportAsShop
        '
        Me.chkExportAsShop.AutoSize = True
        Me.chkExportAsShop.Location = New System.Drawing.Point(500, 10)
        Me.chkExportAsShop.Name = "chkExportAsShop"
        Me.chkExportAsShop.TabIndex = 229
        Me.chkExportAsShop.Text = "Export als winkel"
        '
        'chkCalcReturn
        '
        Me.chkCalcReturn.AutoSize = True
        Me.chkCalcReturn.Location = New System.Drawing.Point(500, 36)
        Me.chkCalcReturn.Name = "chkCalcReturn"
        Me.chkCalcReturn.TabIndex = 230
        Me.chkCalcReturn.Text = "Wisselgeld afdrukken"
        '
        'chkTicketToBARDirect
        '
        Me.chkTicketToBARDirect.AutoSize = True
        Me.chkTicketToBARDirect.Location = New System.Drawing.Point(500, 62)
        Me.chkTicketToBARDirect.Name = "chkTicketToBARDirect"
        Me.chkTicketToBARDirect.TabIndex = 231
        Me.chkTicketToBARDirect.Text = "Ticket naar bar direct"
        '
        'chkSortSales
        '
        Me.chkSortSales.AutoSize = True
        Me.chkSortSales.Location = New System.Drawing.Point(500, 88)
        Me.chkSortSales.Name = "chkSortSales"
        Me.chkSortSales.TabIndex = 232
        Me.chkSortSales.Text = "Verkoop niet sorteren"
        '
        'chkSumProductsOnTicket
        '
        Me.chkSumProductsOnTicket.AutoSize = True
        Me.chkSumProductsOnTicket.Location = New System.Drawing.Point(500, 114)
        Me.chkSumProductsOnTicket.Name = "chkSumProductsOnTicket"
        Me.chkSumProductsOnTicket.TabIndex = 233
        Me.chkSumProductsOnTicket.Text = "Producten optellen op ticket"
        '
        'chkPrintCashRefund
        '
        Me.chkPrintCashRefund.AutoSize = True
        Me.chkPrintCashRefund.Location = New System.Drawing.Point(500, 140)
        Me.chkPrintCashRefund.Name = "chkPrintCashRefund"
        Me.chkPrintCashRefund.TabIndex = 234
        Me.chkPrintCashRefund.Text = "Terugbetaling afdrukken"
        '
        'Label68
        '
        Me.Label68.Location = New System.Drawing.Point(500, 166)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(170, 20)
        Me.Label68.TabIndex = 235
        Me.Label68.Text = "Links"
        '
        'vsLink
        '
        Me.vsLink.ColumnInfo = resources.GetString("vsLink.ColumnInfo")
        Me.vsLink.Rows.Count = 4
        Me.vsLink.Location = New System.Drawing.Point(680, 166)
        Me.vsLink.Name = "vsLink"
        Me.vsLink.Size = New System.Drawing.Size(300, 100)
        Me.vsLink.TabIndex = 236
        '
        'Label69
        '
        Me.Label69.Location = New System.Drawing.Point(10, 20)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(170, 20)
        Me.Label69.TabIndex = 237
        Me.Label69.Text = "host"
        '
        'txtCassyshost
        '
        Me.txtCassyshost.Location = New System.Drawing.Point(190, 20)
        Me.txtCassyshost.Name = "txtCassyshost"
        Me.txtCassyshost.Size = New System.Drawing.Size(200, 20)
        Me.txtCassyshost.TabIndex = 238
        '
        'Label70
        '
        Me.Label70.Location = New System.Drawing.Point(10, 46)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(170, 20)
        Me.Label70.TabIndex = 239
        Me.Label70.Text = "database"
        '
        'txtCassysdatabase
        '
        Me.txtCassysdatabase.Location = New System.Drawing.Point(190, 46)
        Me.txtCassysdatabase.Name = "txtCassysdatabase"
        Me.txtCassysdatabase.Size = New System.Drawing.Size(200, 20)
        Me.txtCassysdatabase.TabIndex = 240
        '
        'Label71
        '
        Me.Label71.Location = New System.Drawing.Point(10, 72)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(170, 20)
        Me.Label71.TabIndex = 241
        Me.Label71.Text = "uid"
        '
        'txtcassysuid
        '
        Me.txtcassysuid.Location = New System.Drawing.Point(190, 72)
        Me.txtcassysuid.Name = "txtcassysuid"
        Me.txtcassysuid.Size = New System.Drawing.Size(200, 20)
        Me.txtcassysuid.TabIndex = 242
        '
        'Label72
        '
        Me.Label72.Location = New System.Drawing.Point(10, 98)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(170, 20)
        Me.Label72.TabIndex = 243
        Me.Label72.Text = "pwd"
        '
        'txtcassyspwd
        '
        Me.txtcassyspwd.Location = New System.Drawing.Point(190, 98)
        Me.txtcassyspwd.Name = "txtcassyspwd"
        Me.txtcassyspwd.Size = New System.Drawing.Size(200, 20)
        Me.txtcassyspwd.TabIndex = 244
        '
        'Label73
        '
        Me.Label73.Location = New System.Drawing.Point(10, 124)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(170, 20)
        Me.Label73.TabIndex = 245
        Me.Label73.Text = "Omschrijving"
        '
        'txtCassysdescription
        '
        Me.txtCassysdescription.Location = New System.Drawing.Point(190, 124)
        Me.txtCassysdescription.Name = "txtCassysdescription"
        Me.txtCassysdescription.Size = New System.Drawing.Size(200, 20)
        Me.txtCassysdescription.TabIndex = 246
        '
        'btSyncCassys
        '
        Me.btSyncCassys.Location = New System.Drawing.Point(10, 150)
        Me.btSyncCassys.Name = "btSyncCassys"
        Me.btSyncCassys.Size = New System.Drawing.Size(90, 24)
        Me.btSyncCassys.TabIndex = 247
        Me.btSyncCassys.Text = "Sync"
        '
        'GroupBox4
        '
        Me.GroupBox4.Location = New System.Drawing.Point(500, 272)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(500, 185)
        Me.GroupBox4.TabIndex = 248
        Me.GroupBox4.Text = "Cassys"
        '
        'Label74
        '
        Me.Label74.Location = New System.Drawing.Point(10, 20)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(170, 20)
        Me.Label74.TabIndex = 249
        Me.Label74.Text = "host"
        '
        'txtSynchost
        '
        Me.txtSynchost.Location = New System.Drawing.Point(190, 20)
        Me.txtSynchost.Name = "txtSynchost"
        Me.txtSynchost.Size = New System.Drawing.Size(200, 20)
        Me.txtSynchost.TabIndex = 250
        '
        'Label75
        '
        Me.Label75.Location = New System.Drawing.Point(10, 46)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(170, 20)
        Me.Label75.TabIndex = 251
        Me.Label75.Text = "database"
        '
        'txtSyncDatabase
        '
        Me.txtSyncDatabase.Location = New System.Drawing.Point(190, 46)
        Me.txtSyncDatabase.Name = "txtSyncDatabase"
        Me.txtSyncDatabase.Size = New System.Drawing.Size(200, 20)
        Me.txtSyncDatabase.TabIndex = 252
        '
        'Label76
        '
        Me.Label76.Location = New System.Drawing.Point(10, 72)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(170, 20)
        Me.Label76.TabIndex = 253
        Me.Label76.Text = "uid"
        '
        'txtSyncUID
        '
        Me.txtSyncUID.Location = New System.Drawing.Point(190, 72)
        Me.txtSyncUID.Name = "txtSyncUID"
        Me.txtSyncUID.Size = New System.Drawing.Size(200, 20)
        Me.txtSyncUID.TabIndex = 254
        '
        'Label77
        '
        Me.Label77.Location = New System.Drawing.Point(10, 98)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(170, 20)
        Me.Label77.TabIndex = 255
        Me.Label77.Text = "pwd"
        '
        'txtSyncPWD
        '
        Me.txtSyncPWD.Location = New System.Drawing.Point(190, 98)
        Me.txtSyncPWD.Name = "txtSyncPWD"
        Me.txtSyncPWD.Size = New System.Drawing.Size(200, 20)
        Me.txtSyncPWD.TabIndex = 256
        '
        'GroupBox5
        '
        Me.GroupBox5.Location = New System.Drawing.Point(500, 463)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(500, 129)
        Me.GroupBox5.TabIndex = 257
        Me.GroupBox5.Text = "Sync"
        '
        'chkMailZProducten
        '
        Me.chkMailZProducten.AutoSize = True
        Me.chkMailZProducten.Location = New System.Drawing.Point(990, 10)
        Me.chkMailZProducten.Name = "chkMailZProducten"
        Me.chkMailZProducten.TabIndex = 258
        Me.chkMailZProducten.Text = "Mail Z producten"
        '
        'Label79
        '
        Me.Label79.Location = New System.Drawing.Point(990, 36)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(170, 20)
        Me.Label79.TabIndex = 259
        Me.Label79.Text = "E-mail"
        '
        'txtMailadres
        '
        Me.txtMailadres.Location = New System.Drawing.Point(1170, 36)
        Me.txtMailadres.Name = "txtMailadres"
        Me.txtMailadres.Size = New System.Drawing.Size(200, 20)
        Me.txtMailadres.TabIndex = 260
        '
        'Label84
        '
        Me.Label84.Location = New System.Drawing.Point(990, 62)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(170, 20)
        Me.Label84.TabIndex = 261
        Me.Label84.Text = "Afzender"
        '
        'txtmailfrom
        '
        Me.txtmailfrom.Location = New System.Drawing.Point(1170, 62)
        Me.txtmailfrom.Name = "txtmailfrom"
        Me.txtmailfrom.Size = New System.Drawing.Size(200, 20)
        Me.txtmailfrom.TabIndex = 262
        '
        'Label80
        '
        Me.Label80.Location = New System.Drawing.Point(990, 88)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(170, 20)
        Me.Label80.TabIndex = 263
        Me.Label80.Text = "SMTP server"
        '
        'txtMailserver
        '
        Me.txtMailserver.Location = New System.Drawing.Point(1170, 88)
        Me.txtMailserver.Name = "txtMailserver"
        Me.txtMailserver.Size = New System.Drawing.Size(200, 20)
        Me.txtMailserver.TabIndex = 264
        '
        'Label81
        '
        Me.Label81.Location = New System.Drawing.Point(990, 114)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(170, 20)
        Me.Label81.TabIndex = 265
        Me.Label81.Text = "Gebruiker"
        '
        'txtMailUser
        '
        Me.txtMailUser.Location = New System.Drawing.Point(1170, 114)
        Me.txtMailUser.Name = "txtMailUser"
        Me.txtMailUser.Size = New System.Drawing.Size(200, 20)
        Me.txtMailUser.TabIndex = 266
        '
        'Label82
        '
        Me.Label82.Location = New System.Drawing.Point(990, 140)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(170, 20)
        Me.Label82.TabIndex = 267
        Me.Label82.Text = "Paswoord"
        '
        'txtmailpwd
        '
        Me.txtmailpwd.Location = New System.Drawing.Point(1170, 140)
        Me.txtmailpwd.Name = "txtmailpwd"
        Me.txtmailpwd.Size = New System.Drawing.Size(200, 20)
        Me.txtmailpwd.TabIndex = 268
        '
        'Label83
        '
        Me.Label83.Location = New System.Drawing.Point(990, 166)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(170, 20)
        Me.Label83.TabIndex = 269
        Me.Label83.Text = GetLG(235)
        '
        'nmMailPort
        '
        Me.nmMailPort.Location = New System.Drawing.Point(1170, 166)
        Me.nmMailPort.Name = "nmMailPort"
        Me.nmMailPort.Size = New System.Drawing.Size(80, 20)
        Me.nmMailPort.TabIndex = 270
        Me.nmMailPort.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        '
        'chkUseSSL
        '
        Me.chkUseSSL.AutoSize = True
        Me.chkUseSSL.Location = New System.Drawing.Point(1260, 166)
        Me.chkUseSSL.Name = "chkUseSSL"
        Me.chkUseSSL.TabIndex = 271
        Me.chkUseSSL.Text = "SSL"
        '
        'btTestMail
        '
        Me.btTestMail.Location = New System.Drawing.Point(990, 192)
        Me.btTestMail.Name = "btTestMail"
        Me.btTestMail.Size = New System.Drawing.Size(90, 24)
        Me.btTestMail.TabIndex = 272
        Me.btTestMail.Text = "Test mail"
        '
        'pnExtra
        '
        Me.pnExtra.Name = "pnExtra"
        Me.pnExtra.TabIndex = 273
        Me.pnExtra.AutoScroll = True
        Me.pnExtra.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'tbExtra
        '
        Me.tbExtra.Location = New System.Drawing.Point(4, 22)
        Me.tbExtra.Name = "tbExtra"
        Me.tbExtra.Size = New System.Drawing.Size(992, 574)
        Me.tbExtra.TabIndex = 274
        Me.tbExtra.Text = GetLG(396)
        Me.tbExtra.AutoScroll = True
        Me.tbExtra.UseVisualStyleBackColor = True
        Me.common.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label6, Me.txtLicence, Me.Label49, Me.txtSerialNumber, Me.Label12, Me.txtServername, Me.btGetComputerName, Me.Label7, Me.txtCompany, Me.Label8, Me.txtTVA, Me.Label9, Me.txtStreetnr, Me.Label10, Me.txtzip, Me.Label17, Me.txtExitCode, Me.Label59, Me.cbLG, Me.chkKeyboardInputs, Me.chkaskpriceforzero, Me.chkGroupDirect, Me.chkNumberOrderPrints, Me.btResetOrderNumbering, Me.chkReverseFavGroup, Me.Label50, Me.txtexportfolder, Me.btSelectExportFolder, Me.chkExportZ, Me.Label13, Me.txtHost, Me.Label14, Me.txtDatabase, Me.Label15, Me.txtUID, Me.Label16, Me.txtPWD, Me.Label32, Me.txtlocation1, Me.Label33, Me.txtlocation2, Me.Label34, Me.txtlocation3, Me.Label35, Me.txtlocation4, Me.Label36, Me.txtlocation5})
        Me.TabControl1.Controls.AddRange(New System.Windows.Forms.Control() {Me.common, Me.printers, Me.headerfooter, Me.tbPayMethods, Me.tpqrcodes, Me.tbtools, Me.tbMessages, Me.tblogin, Me.tbBarcode, Me.tbcustomerdisplay, Me.tbBlackbox, Me.tbRemote, Me.tbPresys, Me.tbExtra})
        Me.printers.Controls.AddRange(New System.Windows.Forms.Control() {Me.lstPrinters, Me.Label1, Me.txtprinterid, Me.Label2, Me.txtPrintername, Me.Label3, Me.txtprinterdriver, Me.Label4, Me.txtprinterhost, Me.Label5, Me.txtprinterlocation, Me.rbPrinterTotal, Me.rbPrinterOrder, Me.chkPrinterCut, Me.chkDrawer, Me.chkPrimary, Me.chkPrinterActive, Me.Label66, Me.cbGroupOrder, Me.clTables, Me.btAddprinter, Me.btDeletePrinter, Me.Button2, Me.chkNoPrint, Me.chkNoTicketprints, Me.Label67, Me.txtPrinterRedirect})
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.vsHeader})
        Me.headerfooter.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox1, Me.GroupBox2})
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.vsFooter})
        Me.tbPayMethods.Controls.AddRange(New System.Windows.Forms.Control() {Me.vsPayMethods})
        Me.tpqrcodes.Controls.AddRange(New System.Windows.Forms.Control() {Me.lstTables, Me.picQRcode, Me.btPrintTicket, Me.btSaveQR, Me.Label51, Me.NumericUpDown1, Me.Label52, Me.chkPrintQrOnHoover, Me.chkQRcodeinvalidonticket})
        Me.tbtools.Controls.AddRange(New System.Windows.Forms.Control() {Me.btBackup, Me.btOptimize, Me.btDatabaseRepair, Me.btImportZ, Me.btExportZ, Me.btimport, Me.btReadJournal, Me.btAddFODuser})
        Me.tbMessages.Controls.AddRange(New System.Windows.Forms.Control() {Me.vsMessages, Me.btMessageAdd, Me.btMessageDelete, Me.btWriteMessage})
        Me.tblogin.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkcommkeyenabled, Me.Label18, Me.cbcommkeyport, Me.Label19, Me.cbcommkeyspeed, Me.Label20, Me.cbcommkeydatababits, Me.Label21, Me.cbCommkeyparity, Me.Label22, Me.cbcommkeyStopbits, Me.Label23, Me.cbcommkeyhandshake, Me.Label24, Me.cbcommkeyendchar, Me.chkCommkeydtr, Me.chkCommkeyrts, Me.btAdditmatSettings, Me.chkHIDReader, Me.Label78, Me.txtHIDEndChar})
        Me.tbBarcode.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkbarcodeenabled, Me.Label26, Me.cbcommbarcodeport, Me.Label27, Me.cbcommbarcodebaudrate, Me.Label28, Me.cbcommbarcodedatabits, Me.Label29, Me.cbcommbarcodeparity, Me.Label30, Me.cbcommbarcodestopbits, Me.Label31, Me.cbcommbarcodehandshake, Me.Label25, Me.cbcommbarcodeendchar, Me.chkcommbarcodedtr, Me.chkcommbarcoderts})
        Me.tbcustomerdisplay.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkCommCustomerDisplayEnabled, Me.Label38, Me.cbCommCustomerDisplayPort, Me.Label39, Me.cbCommCustomerDisplayBaudrate, Me.Label40, Me.cbCommCustomerDisplayDatabits, Me.Label41, Me.cbCommCustomerDisplayParity, Me.Label42, Me.cbCommCustomerDisplayStopBits, Me.Label43, Me.cbCommCustomerDisplayHandshake, Me.chkCommCustomerDisplayDTR, Me.chkCommCustomerDisplayRTS, Me.Label37, Me.txtCDT1, Me.txtCDT2})
        Me.tbBlackbox.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label44, Me.cbCommVSC, Me.Button1, Me.Label45, Me.txtPIN, Me.btSendPin, Me.Label46, Me.txtVSC, Me.Label47, Me.txtFDM, Me.Label48, Me.txtProductionNumber, Me.chkAutoZ, Me.cbAutoZ, Me.chkEjournalOnBlackbox})
        Me.GroupBox6.Controls.AddRange(New System.Windows.Forms.Control() {Me.vsAPI})
        Me.tbRemote.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox6})
        Me.GroupBox3.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label55, Me.txtpresyshost, Me.Label56, Me.txtpresysdatabase, Me.Label57, Me.txtpresysuid, Me.Label58, Me.txtpresyspwd})
        Me.tbPresys.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox3, Me.chkPushZtoPresys, Me.btPushZToPresys})
        Me.pnExtra.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label60, Me.txtgroupwaiters, Me.Label61, Me.txtzerokey, Me.chkPrintOrderOverView, Me.chkStaff, Me.Label62, Me.pnStaffMax, Me.chkHandleOrder, Me.chkDirectPayCash, Me.chkDirectPayVisa, Me.chkDirectPayMaestro, Me.chkDirectPayBancontact, Me.chkDirectPayToOrder, Me.chkRecycleTicket, Me.Label63, Me.chkNowork, Me.Label64, Me.txtdiscountproduct, Me.Label65, Me.chkNoPrintZeroTicket, Me.chkPrintSubotalZeroLines, Me.chkNoOrderTicketForDirect, Me.chkKeyboardQwerty, Me.chkDoNotCheckUserCard, Me.chkOrderBig, Me.chkOptions, Me.chkMessageVisible, Me.chkMenuPriceAlwaysPossible, Me.optmeeneemvisible, Me.optBarcodesearchvisible, Me.optNotVisible, Me.chkExportAsShop, Me.chkCalcReturn, Me.chkTicketToBARDirect, Me.chkSortSales, Me.chkSumProductsOnTicket, Me.chkPrintCashRefund, Me.Label68, Me.vsLink, Me.GroupBox4, Me.GroupBox5, Me.chkMailZProducten, Me.Label79, Me.txtMailadres, Me.Label84, Me.txtmailfrom, Me.Label80, Me.txtMailserver, Me.Label81, Me.txtMailUser, Me.Label82, Me.txtmailpwd, Me.Label83, Me.nmMailPort, Me.chkUseSSL, Me.btTestMail})
        Me.GroupBox4.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label69, Me.txtCassyshost, Me.Label70, Me.txtCassysdatabase, Me.Label71, Me.txtcassysuid, Me.Label72, Me.txtcassyspwd, Me.Label73, Me.txtCassysdescription, Me.btSyncCassys})
        Me.GroupBox5.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label74, Me.txtSynchost, Me.Label75, Me.txtSyncDatabase, Me.Label76, Me.txtSyncUID, Me.Label77, Me.txtSyncPWD})
        Me.tbExtra.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnExtra})
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1000, 620)
        Me.TabControl1.TabIndex = 0
        '
        'btHome
        '
        Me.btHome.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btHome.Location = New System.Drawing.Point(10, 630)
        Me.btHome.Name = "btHome"
        Me.btHome.Size = New System.Drawing.Size(120, 40)
        Me.btHome.TabIndex = 1
        Me.btHome.Text = "Home"
        '
        'btSaveAll
        '
        Me.btSaveAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btSaveAll.Location = New System.Drawing.Point(870, 630)
        Me.btSaveAll.Name = "btSaveAll"
        Me.btSaveAll.Size = New System.Drawing.Size(120, 40)
        Me.btSaveAll.TabIndex = 2
        Me.btSaveAll.Text = "OK"
        '
        'frmSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 680)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btHome)
        Me.Controls.Add(Me.btSaveAll)
        Me.KeyPreview = True
        Me.Name = "frmSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = GetLG(203)
        CType(Me.vsHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vsFooter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vsPayMethods, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vsMessages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vsAPI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vsLink, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub


    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents common As System.Windows.Forms.TabPage
    Friend WithEvents printers As System.Windows.Forms.TabPage
    Friend WithEvents btHome As System.Windows.Forms.Button
    Friend WithEvents btDeletePrinter As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents btAddprinter As System.Windows.Forms.Button
    Friend WithEvents rbPrinterOrder As System.Windows.Forms.RadioButton
    Friend WithEvents rbPrinterTotal As System.Windows.Forms.RadioButton
    Friend WithEvents txtprinterlocation As System.Windows.Forms.TextBox
    Friend WithEvents txtprinterhost As System.Windows.Forms.TextBox
    Friend WithEvents txtprinterdriver As System.Windows.Forms.TextBox
    Friend WithEvents txtPrintername As System.Windows.Forms.TextBox
    Friend WithEvents txtprinterid As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstPrinters As System.Windows.Forms.ListBox
    Friend WithEvents btSaveAll As System.Windows.Forms.Button
    Friend WithEvents headerfooter As System.Windows.Forms.TabPage
    Friend WithEvents chkDrawer As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrinterCut As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents vsHeader As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tbPayMethods As System.Windows.Forms.TabPage
    Friend WithEvents vsPayMethods As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpqrcodes As System.Windows.Forms.TabPage
    Friend WithEvents btSaveQR As System.Windows.Forms.Button
    Friend WithEvents lstTables As System.Windows.Forms.ListBox
    Friend WithEvents btPrintTicket As System.Windows.Forms.Button
    Friend WithEvents picQRcode As System.Windows.Forms.PictureBox
    Friend WithEvents prn As System.Drawing.Printing.PrintDocument
    Friend WithEvents tbtools As System.Windows.Forms.TabPage
    Friend WithEvents btBackup As System.Windows.Forms.Button
    Friend WithEvents btImportZ As System.Windows.Forms.Button
    Friend WithEvents btExportZ As System.Windows.Forms.Button
    Friend WithEvents btDatabaseRepair As System.Windows.Forms.Button
    Friend WithEvents btOptimize As System.Windows.Forms.Button
    Friend WithEvents vsFooter As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tbMessages As System.Windows.Forms.TabPage
    Friend WithEvents btMessageAdd As System.Windows.Forms.Button
    Friend WithEvents vsMessages As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btMessageDelete As System.Windows.Forms.Button
    Friend WithEvents btWriteMessage As System.Windows.Forms.Button
    Friend WithEvents txtStreetnr As System.Windows.Forms.TextBox
    Friend WithEvents txtTVA As System.Windows.Forms.TextBox
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents txtzip As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtLicence As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtExitCode As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents chkKeyboardInputs As System.Windows.Forms.CheckBox
    Friend WithEvents txtPWD As System.Windows.Forms.TextBox
    Friend WithEvents txtUID As System.Windows.Forms.TextBox
    Friend WithEvents txtDatabase As System.Windows.Forms.TextBox
    Friend WithEvents txtHost As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtServername As System.Windows.Forms.TextBox
    Friend WithEvents tblogin As System.Windows.Forms.TabPage
    Friend WithEvents cbCommkeyparity As System.Windows.Forms.ComboBox
    Friend WithEvents cbcommkeydatababits As System.Windows.Forms.ComboBox
    Friend WithEvents cbcommkeyspeed As System.Windows.Forms.ComboBox
    Friend WithEvents cbcommkeyport As System.Windows.Forms.ComboBox
    Friend WithEvents chkcommkeyenabled As System.Windows.Forms.CheckBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents chkCommkeyrts As System.Windows.Forms.CheckBox
    Friend WithEvents chkCommkeydtr As System.Windows.Forms.CheckBox
    Friend WithEvents cbcommkeyhandshake As System.Windows.Forms.ComboBox
    Friend WithEvents cbcommkeyStopbits As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cbcommkeyendchar As System.Windows.Forms.ComboBox
    Friend WithEvents tbBarcode As System.Windows.Forms.TabPage
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cbcommbarcodeendchar As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents chkcommbarcoderts As System.Windows.Forms.CheckBox
    Friend WithEvents chkcommbarcodedtr As System.Windows.Forms.CheckBox
    Friend WithEvents cbcommbarcodehandshake As System.Windows.Forms.ComboBox
    Friend WithEvents cbcommbarcodestopbits As System.Windows.Forms.ComboBox
    Friend WithEvents cbcommbarcodeparity As System.Windows.Forms.ComboBox
    Friend WithEvents cbcommbarcodedatabits As System.Windows.Forms.ComboBox
    Friend WithEvents cbcommbarcodebaudrate As System.Windows.Forms.ComboBox
    Friend WithEvents cbcommbarcodeport As System.Windows.Forms.ComboBox
    Friend WithEvents chkbarcodeenabled As System.Windows.Forms.CheckBox
    Friend WithEvents txtlocation5 As System.Windows.Forms.TextBox
    Friend WithEvents txtlocation4 As System.Windows.Forms.TextBox
    Friend WithEvents txtlocation3 As System.Windows.Forms.TextBox
    Friend WithEvents txtlocation2 As System.Windows.Forms.TextBox
    Friend WithEvents txtlocation1 As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents chkaskpriceforzero As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupDirect As System.Windows.Forms.CheckBox
    Friend WithEvents tbcustomerdisplay As System.Windows.Forms.TabPage
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents chkCommCustomerDisplayRTS As System.Windows.Forms.CheckBox
    Friend WithEvents chkCommCustomerDisplayDTR As System.Windows.Forms.CheckBox
    Friend WithEvents cbCommCustomerDisplayHandshake As System.Windows.Forms.ComboBox
    Friend WithEvents cbCommCustomerDisplayStopBits As System.Windows.Forms.ComboBox
    Friend WithEvents cbCommCustomerDisplayParity As System.Windows.Forms.ComboBox
    Friend WithEvents cbCommCustomerDisplayDatabits As System.Windows.Forms.ComboBox
    Friend WithEvents cbCommCustomerDisplayBaudrate As System.Windows.Forms.ComboBox
    Friend WithEvents cbCommCustomerDisplayPort As System.Windows.Forms.ComboBox
    Friend WithEvents chkCommCustomerDisplayEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents txtCDT2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCDT1 As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents chkNumberOrderPrints As System.Windows.Forms.CheckBox
    Friend WithEvents btResetOrderNumbering As System.Windows.Forms.Button
    Friend WithEvents tbBlackbox As System.Windows.Forms.TabPage
    Friend WithEvents txtFDM As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents txtVSC As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents txtPIN As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents cbCommVSC As System.Windows.Forms.ComboBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents txtProductionNumber As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents chkAutoZ As System.Windows.Forms.CheckBox
    Friend WithEvents cbAutoZ As System.Windows.Forms.ComboBox
    Friend WithEvents btSendPin As System.Windows.Forms.Button
    Friend WithEvents chkNoPrint As System.Windows.Forms.CheckBox
    Friend WithEvents chkEjournalOnBlackbox As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkReverseFavGroup As System.Windows.Forms.CheckBox
    Friend WithEvents btAddFODuser As System.Windows.Forms.Button
    Friend WithEvents btGetComputerName As System.Windows.Forms.Button
    Friend WithEvents btSelectExportFolder As System.Windows.Forms.Button
    Friend WithEvents txtexportfolder As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents chkExportZ As System.Windows.Forms.CheckBox
    Friend WithEvents tbRemote As System.Windows.Forms.TabPage
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkPrintQrOnHoover As System.Windows.Forms.CheckBox
    Friend WithEvents chkQRcodeinvalidonticket As System.Windows.Forms.CheckBox
    Friend WithEvents btimport As System.Windows.Forms.Button
    Friend WithEvents txtSerialNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents tbPresys As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtpresyspwd As System.Windows.Forms.TextBox
    Friend WithEvents txtpresysuid As System.Windows.Forms.TextBox
    Friend WithEvents txtpresysdatabase As System.Windows.Forms.TextBox
    Friend WithEvents txtpresyshost As System.Windows.Forms.TextBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents chkPushZtoPresys As System.Windows.Forms.CheckBox
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents cbLG As System.Windows.Forms.ComboBox
    Friend WithEvents btAdditmatSettings As System.Windows.Forms.Button
    Friend WithEvents btPushZToPresys As System.Windows.Forms.Button
    Friend WithEvents txtgroupwaiters As System.Windows.Forms.TextBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents chkPrintOrderOverView As System.Windows.Forms.CheckBox
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents txtzerokey As System.Windows.Forms.TextBox
    Friend WithEvents tbExtra As System.Windows.Forms.TabPage
    Friend WithEvents chkHandleOrder As System.Windows.Forms.CheckBox
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents pnStaffMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkStaff As System.Windows.Forms.CheckBox
    Friend WithEvents chkRecycleTicket As System.Windows.Forms.CheckBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents chkNowork As System.Windows.Forms.CheckBox
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents txtdiscountproduct As System.Windows.Forms.TextBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents chkNoPrintZeroTicket As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintSubotalZeroLines As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoOrderTicketForDirect As System.Windows.Forms.CheckBox
    Friend WithEvents cbGroupOrder As System.Windows.Forms.ComboBox
    Friend WithEvents chkPrinterActive As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrimary As System.Windows.Forms.CheckBox
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents clTables As System.Windows.Forms.CheckedListBox
    Friend WithEvents btReadJournal As System.Windows.Forms.Button
    Friend WithEvents chkKeyboardQwerty As System.Windows.Forms.CheckBox
    Friend WithEvents chkDoNotCheckUserCard As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoTicketprints As System.Windows.Forms.CheckBox
    Friend WithEvents txtPrinterRedirect As System.Windows.Forms.TextBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents chkOptions As System.Windows.Forms.CheckBox
    Friend WithEvents chkOrderBig As System.Windows.Forms.CheckBox
    Friend WithEvents chkMessageVisible As System.Windows.Forms.CheckBox
    Friend WithEvents vsLink As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents chkMenuPriceAlwaysPossible As System.Windows.Forms.CheckBox
    Friend WithEvents pnExtra As System.Windows.Forms.Panel
    Friend WithEvents btSyncCassys As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtcassyspwd As System.Windows.Forms.TextBox
    Friend WithEvents txtcassysuid As System.Windows.Forms.TextBox
    Friend WithEvents txtCassysdatabase As System.Windows.Forms.TextBox
    Friend WithEvents txtCassyshost As System.Windows.Forms.TextBox
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents optBarcodesearchvisible As System.Windows.Forms.RadioButton
    Friend WithEvents optmeeneemvisible As System.Windows.Forms.RadioButton
    Friend WithEvents optNotVisible As System.Windows.Forms.RadioButton
    Friend WithEvents txtCassysdescription As System.Windows.Forms.TextBox
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSyncPWD As System.Windows.Forms.TextBox
    Friend WithEvents txtSyncUID As System.Windows.Forms.TextBox
    Friend WithEvents txtSyncDatabase As System.Windows.Forms.TextBox
    Friend WithEvents txtSynchost As System.Windows.Forms.TextBox
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents chkExportAsShop As System.Windows.Forms.CheckBox
    Friend WithEvents txtHIDEndChar As System.Windows.Forms.TextBox
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents chkHIDReader As System.Windows.Forms.CheckBox
    Friend WithEvents chkDirectPayToOrder As System.Windows.Forms.CheckBox
    Friend WithEvents chkDirectPayBancontact As System.Windows.Forms.CheckBox
    Friend WithEvents chkDirectPayMaestro As System.Windows.Forms.CheckBox
    Friend WithEvents chkDirectPayVisa As System.Windows.Forms.CheckBox
    Friend WithEvents chkDirectPayCash As System.Windows.Forms.CheckBox
    Friend WithEvents chkMailZProducten As System.Windows.Forms.CheckBox
    Friend WithEvents txtMailadres As System.Windows.Forms.TextBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents chkCalcReturn As System.Windows.Forms.CheckBox
    Friend WithEvents btTestMail As System.Windows.Forms.Button
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents nmMailPort As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkUseSSL As System.Windows.Forms.CheckBox
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents txtmailpwd As System.Windows.Forms.TextBox
    Friend WithEvents txtMailUser As System.Windows.Forms.TextBox
    Friend WithEvents txtMailserver As System.Windows.Forms.TextBox
    Friend WithEvents txtmailfrom As System.Windows.Forms.TextBox
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents chkTicketToBARDirect As System.Windows.Forms.CheckBox
    Friend WithEvents vsAPI As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents chkSortSales As System.Windows.Forms.CheckBox
    Friend WithEvents chkSumProductsOnTicket As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintCashRefund As System.Windows.Forms.CheckBox

    Dim printerids() As Int64
    Dim folderBrowserDialog1 As FolderBrowserDialog
    Dim blnremote As Boolean
    Dim printerloading As Boolean
End Class
