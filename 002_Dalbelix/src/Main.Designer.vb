Partial Class Main
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lbltime = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblcurrentuser = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblkey = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.lblerror = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbltraining = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblcredits = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbllastkey = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblzerokey = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbllastbarcode = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblreader = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tmr01 = New System.Windows.Forms.Timer(Me.components)
        Me.commkey = New System.IO.Ports.SerialPort(Me.components)
        Me.commcustomerDisplay = New System.IO.Ports.SerialPort(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblregistrationid = New System.Windows.Forms.Label()
        Me.grmeldingen = New System.Windows.Forms.GroupBox()
        Me.lsterror = New System.Windows.Forms.ListBox()
        Me.btResetError = New System.Windows.Forms.Button()
        Me.lblhash = New System.Windows.Forms.Label()
        Me.lblterminal = New System.Windows.Forms.Label()
        Me.lblversion = New System.Windows.Forms.Label()
        Me.lbllicense = New System.Windows.Forms.Label()
        Me.commprint = New System.IO.Ports.SerialPort(Me.components)
        Me.txtkey = New System.Windows.Forms.TextBox()
        Me.tmrshowlogin = New System.Windows.Forms.Timer(Me.components)
        Me.commbarcode = New System.IO.Ports.SerialPort(Me.components)
        Me.txtbarcode = New System.Windows.Forms.TextBox()
        Me.vsExport = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btlogin = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btTraining = New System.Windows.Forms.Button()
        Me.picStatus = New System.Windows.Forms.PictureBox()
        Me.btOpen = New System.Windows.Forms.Button()
        Me.btTimeRegistrations = New System.Windows.Forms.Button()
        Me.btx = New System.Windows.Forms.Button()
        Me.btUsers = New System.Windows.Forms.Button()
        Me.btStop = New System.Windows.Forms.Button()
        Me.btStock = New System.Windows.Forms.Button()
        Me.btSetup = New System.Windows.Forms.Button()
        Me.btArticles = New System.Windows.Forms.Button()
        Me.btFinancieel = New System.Windows.Forms.Button()
        Me.btCashRegister = New System.Windows.Forms.Button()
        Me.btInOut = New System.Windows.Forms.Button()
        Me.StatusStrip1.SuspendLayout()
        Me.grmeldingen.SuspendLayout()
        CType(Me.vsExport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lbltime, Me.ToolStripStatusLabel1, Me.lblcurrentuser, Me.ToolStripStatusLabel2, Me.lblkey, Me.ProgressBar, Me.lblerror, Me.lbltraining, Me.lblcredits, Me.lbllastkey, Me.lblzerokey, Me.lbllastbarcode, Me.lblreader})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 882)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(1347, 25)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lbltime
        '
        Me.lbltime.BackColor = System.Drawing.Color.Transparent
        Me.lbltime.Name = "lbltime"
        Me.lbltime.Size = New System.Drawing.Size(59, 20)
        Me.lbltime.Text = "Action :"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(21, 20)
        Me.ToolStripStatusLabel1.Text = " | "
        '
        'lblcurrentuser
        '
        Me.lblcurrentuser.Name = "lblcurrentuser"
        Me.lblcurrentuser.Size = New System.Drawing.Size(72, 20)
        Me.lblcurrentuser.Text = "gebruiker"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(21, 20)
        Me.ToolStripStatusLabel2.Text = " | "
        '
        'lblkey
        '
        Me.lblkey.Name = "lblkey"
        Me.lblkey.Size = New System.Drawing.Size(0, 20)
        '
        'ProgressBar
        '
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(133, 20)
        Me.ProgressBar.Visible = False
        '
        'lblerror
        '
        Me.lblerror.Name = "lblerror"
        Me.lblerror.Size = New System.Drawing.Size(18, 20)
        Me.lblerror.Text = "..."
        '
        'lbltraining
        '
        Me.lbltraining.ForeColor = System.Drawing.Color.Red
        Me.lbltraining.Image = My.Resources.Resources.graduated
        Me.lbltraining.Name = "lbltraining"
        Me.lbltraining.Size = New System.Drawing.Size(104, 20)
        Me.lbltraining.Text = "|TRAINING|"
        Me.lbltraining.Visible = False
        '
        'lblcredits
        '
        Me.lblcredits.Name = "lblcredits"
        Me.lblcredits.Size = New System.Drawing.Size(13, 20)
        Me.lblcredits.Text = "|"
        '
        'lbllastkey
        '
        Me.lbllastkey.Name = "lbllastkey"
        Me.lbllastkey.Size = New System.Drawing.Size(0, 20)
        '
        'lblzerokey
        '
        Me.lblzerokey.Name = "lblzerokey"
        Me.lblzerokey.Size = New System.Drawing.Size(0, 20)
        '
        'lbllastbarcode
        '
        Me.lbllastbarcode.Name = "lbllastbarcode"
        Me.lbllastbarcode.Size = New System.Drawing.Size(126, 20)
        Me.lbllastbarcode.Text = "Laatste barcode : "
        Me.lbllastbarcode.Visible = False
        '
        'lblreader
        '
        Me.lblreader.Name = "lblreader"
        Me.lblreader.Size = New System.Drawing.Size(0, 20)
        '
        'tmr01
        '
        Me.tmr01.Enabled = True
        Me.tmr01.Interval = 950
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 738)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(177, 17)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Producent : Voorbeeld Software"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 800)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(135, 17)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Registratienummer :"
        '
        'lblregistrationid
        '
        Me.lblregistrationid.AutoSize = True
        Me.lblregistrationid.Location = New System.Drawing.Point(148, 801)
        Me.lblregistrationid.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblregistrationid.Name = "lblregistrationid"
        Me.lblregistrationid.Size = New System.Drawing.Size(122, 17)
        Me.lblregistrationid.TabIndex = 19
        Me.lblregistrationid.Text = "BCAT001PPPPPP"
        '
        'grmeldingen
        '
        Me.grmeldingen.Controls.Add(Me.lsterror)
        Me.grmeldingen.Controls.Add(Me.btResetError)
        Me.grmeldingen.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grmeldingen.ForeColor = System.Drawing.Color.Red
        Me.grmeldingen.Location = New System.Drawing.Point(944, 57)
        Me.grmeldingen.Margin = New System.Windows.Forms.Padding(4)
        Me.grmeldingen.Name = "grmeldingen"
        Me.grmeldingen.Padding = New System.Windows.Forms.Padding(4)
        Me.grmeldingen.Size = New System.Drawing.Size(384, 705)
        Me.grmeldingen.TabIndex = 25
        Me.grmeldingen.TabStop = False
        Me.grmeldingen.Text = "Meldingen"
        Me.grmeldingen.Visible = False
        '
        'lsterror
        '
        Me.lsterror.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.lsterror.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lsterror.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lsterror.FormattingEnabled = True
        Me.lsterror.ItemHeight = 17
        Me.lsterror.Location = New System.Drawing.Point(8, 31)
        Me.lsterror.Margin = New System.Windows.Forms.Padding(4)
        Me.lsterror.Name = "lsterror"
        Me.lsterror.Size = New System.Drawing.Size(368, 561)
        Me.lsterror.TabIndex = 10
        '
        'btResetError
        '
        Me.btResetError.Image = My.Resources.Resources.documentdelete
        Me.btResetError.Location = New System.Drawing.Point(120, 619)
        Me.btResetError.Margin = New System.Windows.Forms.Padding(4)
        Me.btResetError.Name = "btResetError"
        Me.btResetError.Size = New System.Drawing.Size(188, 79)
        Me.btResetError.TabIndex = 9
        Me.btResetError.TabStop = False
        Me.btResetError.UseVisualStyleBackColor = True
        '
        'lblhash
        '
        Me.lblhash.AutoSize = True
        Me.lblhash.Location = New System.Drawing.Point(8, 821)
        Me.lblhash.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhash.Name = "lblhash"
        Me.lblhash.Size = New System.Drawing.Size(86, 17)
        Me.lblhash.TabIndex = 27
        Me.lblhash.Text = "SHA1 HASH"
        '
        'lblterminal
        '
        Me.lblterminal.AutoSize = True
        Me.lblterminal.Location = New System.Drawing.Point(8, 841)
        Me.lblterminal.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblterminal.Name = "lblterminal"
        Me.lblterminal.Size = New System.Drawing.Size(86, 17)
        Me.lblterminal.TabIndex = 28
        Me.lblterminal.Text = "SHA1 HASH"
        '
        'lblversion
        '
        Me.lblversion.AutoSize = True
        Me.lblversion.Location = New System.Drawing.Point(8, 759)
        Me.lblversion.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblversion.Name = "lblversion"
        Me.lblversion.Size = New System.Drawing.Size(56, 17)
        Me.lblversion.TabIndex = 29
        Me.lblversion.Text = "Versie :"
        '
        'lbllicense
        '
        Me.lbllicense.AutoSize = True
        Me.lbllicense.Location = New System.Drawing.Point(7, 780)
        Me.lbllicense.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbllicense.Name = "lbllicense"
        Me.lbllicense.Size = New System.Drawing.Size(104, 17)
        Me.lbllicense.TabIndex = 30
        Me.lbllicense.Text = "Licentie : demo"
        '
        'txtkey
        '
        Me.txtkey.Location = New System.Drawing.Point(1028, 841)
        Me.txtkey.Margin = New System.Windows.Forms.Padding(4)
        Me.txtkey.Name = "txtkey"
        Me.txtkey.Size = New System.Drawing.Size(196, 22)
        Me.txtkey.TabIndex = 31
        Me.txtkey.Visible = False
        '
        'tmrshowlogin
        '
        Me.tmrshowlogin.Interval = 5
        '
        'txtbarcode
        '
        Me.txtbarcode.Location = New System.Drawing.Point(1028, 809)
        Me.txtbarcode.Margin = New System.Windows.Forms.Padding(4)
        Me.txtbarcode.Name = "txtbarcode"
        Me.txtbarcode.Size = New System.Drawing.Size(196, 22)
        Me.txtbarcode.TabIndex = 32
        Me.txtbarcode.Visible = False
        '
        'vsExport
        '
        Me.vsExport.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.vsExport.AllowEditing = False
        Me.vsExport.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.vsExport.ColumnInfo = resources.GetString("vsExport.ColumnInfo")
        Me.vsExport.ExtendLastCol = True
        Me.vsExport.Location = New System.Drawing.Point(9, 676)
        Me.vsExport.Margin = New System.Windows.Forms.Padding(4)
        Me.vsExport.Name = "vsExport"
        Me.vsExport.Rows.Count = 1
        Me.vsExport.Rows.DefaultSize = 17
        Me.vsExport.Size = New System.Drawing.Size(261, 52)
        Me.vsExport.TabIndex = 43
        Me.vsExport.Visible = False
        Me.vsExport.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'btlogin
        '
        Me.btlogin.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btlogin.Image = My.Resources.Resources.login
        Me.btlogin.Location = New System.Drawing.Point(480, 57)
        Me.btlogin.Margin = New System.Windows.Forms.Padding(4)
        Me.btlogin.Name = "btlogin"
        Me.btlogin.Size = New System.Drawing.Size(396, 79)
        Me.btlogin.TabIndex = 10
        Me.btlogin.TabStop = False
        Me.btlogin.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.logo1
        Me.PictureBox1.Location = New System.Drawing.Point(27, 38)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(248, 258)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 26
        Me.PictureBox1.TabStop = False
        '
        'btTraining
        '
        Me.btTraining.Enabled = False
        Me.btTraining.Image = My.Resources.Resources.graduated
        Me.btTraining.Location = New System.Drawing.Point(684, 759)
        Me.btTraining.Margin = New System.Windows.Forms.Padding(4)
        Me.btTraining.Name = "btTraining"
        Me.btTraining.Size = New System.Drawing.Size(188, 79)
        Me.btTraining.TabIndex = 24
        Me.btTraining.TabStop = False
        Me.btTraining.UseVisualStyleBackColor = True
        Me.btTraining.Visible = False
        '
        'picStatus
        '
        Me.picStatus.Image = My.Resources.Resources.noregister
        Me.picStatus.Location = New System.Drawing.Point(1233, 780)
        Me.picStatus.Margin = New System.Windows.Forms.Padding(4)
        Me.picStatus.Name = "picStatus"
        Me.picStatus.Size = New System.Drawing.Size(95, 87)
        Me.picStatus.TabIndex = 16
        Me.picStatus.TabStop = False
        '
        'btOpen
        '
        Me.btOpen.Image = My.Resources.Resources.tabelname
        Me.btOpen.Location = New System.Drawing.Point(476, 470)
        Me.btOpen.Margin = New System.Windows.Forms.Padding(4)
        Me.btOpen.Name = "btOpen"
        Me.btOpen.Size = New System.Drawing.Size(188, 79)
        Me.btOpen.TabIndex = 14
        Me.btOpen.TabStop = False
        Me.btOpen.UseVisualStyleBackColor = True
        '
        'btTimeRegistrations
        '
        Me.btTimeRegistrations.Enabled = False
        Me.btTimeRegistrations.Image = My.Resources.Resources.time1
        Me.btTimeRegistrations.Location = New System.Drawing.Point(476, 564)
        Me.btTimeRegistrations.Margin = New System.Windows.Forms.Padding(4)
        Me.btTimeRegistrations.Name = "btTimeRegistrations"
        Me.btTimeRegistrations.Size = New System.Drawing.Size(188, 79)
        Me.btTimeRegistrations.TabIndex = 13
        Me.btTimeRegistrations.TabStop = False
        Me.btTimeRegistrations.UseVisualStyleBackColor = True
        '
        'btx
        '
        Me.btx.Enabled = False
        Me.btx.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btx.Image = My.Resources.Resources.useraccount
        Me.btx.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btx.Location = New System.Drawing.Point(688, 378)
        Me.btx.Margin = New System.Windows.Forms.Padding(4)
        Me.btx.Name = "btx"
        Me.btx.Size = New System.Drawing.Size(188, 79)
        Me.btx.TabIndex = 12
        Me.btx.TabStop = False
        Me.btx.Text = "X"
        Me.btx.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btx.UseVisualStyleBackColor = True
        '
        'btUsers
        '
        Me.btUsers.Enabled = False
        Me.btUsers.Image = My.Resources.Resources.useraccount
        Me.btUsers.Location = New System.Drawing.Point(684, 662)
        Me.btUsers.Margin = New System.Windows.Forms.Padding(4)
        Me.btUsers.Name = "btUsers"
        Me.btUsers.Size = New System.Drawing.Size(188, 79)
        Me.btUsers.TabIndex = 11
        Me.btUsers.TabStop = False
        Me.btUsers.UseVisualStyleBackColor = True
        '
        'btStop
        '
        Me.btStop.Image = My.Resources.Resources.logout
        Me.btStop.Location = New System.Drawing.Point(476, 759)
        Me.btStop.Margin = New System.Windows.Forms.Padding(4)
        Me.btStop.Name = "btStop"
        Me.btStop.Size = New System.Drawing.Size(396, 79)
        Me.btStop.TabIndex = 8
        Me.btStop.TabStop = False
        Me.btStop.UseVisualStyleBackColor = True
        '
        'btStock
        '
        Me.btStock.Enabled = False
        Me.btStock.Image = My.Resources.Resources.stock
        Me.btStock.Location = New System.Drawing.Point(688, 470)
        Me.btStock.Margin = New System.Windows.Forms.Padding(4)
        Me.btStock.Name = "btStock"
        Me.btStock.Size = New System.Drawing.Size(188, 79)
        Me.btStock.TabIndex = 7
        Me.btStock.TabStop = False
        Me.btStock.UseVisualStyleBackColor = True
        '
        'btSetup
        '
        Me.btSetup.Enabled = False
        Me.btSetup.Image = My.Resources.Resources.setup
        Me.btSetup.Location = New System.Drawing.Point(476, 662)
        Me.btSetup.Margin = New System.Windows.Forms.Padding(4)
        Me.btSetup.Name = "btSetup"
        Me.btSetup.Size = New System.Drawing.Size(188, 79)
        Me.btSetup.TabIndex = 5
        Me.btSetup.TabStop = False
        Me.btSetup.UseVisualStyleBackColor = True
        '
        'btArticles
        '
        Me.btArticles.Enabled = False
        Me.btArticles.Image = My.Resources.Resources.articles
        Me.btArticles.Location = New System.Drawing.Point(685, 564)
        Me.btArticles.Margin = New System.Windows.Forms.Padding(4)
        Me.btArticles.Name = "btArticles"
        Me.btArticles.Size = New System.Drawing.Size(188, 79)
        Me.btArticles.TabIndex = 4
        Me.btArticles.TabStop = False
        Me.btArticles.UseVisualStyleBackColor = True
        '
        'btFinancieel
        '
        Me.btFinancieel.Enabled = False
        Me.btFinancieel.Image = My.Resources.Resources.financial
        Me.btFinancieel.Location = New System.Drawing.Point(476, 378)
        Me.btFinancieel.Margin = New System.Windows.Forms.Padding(4)
        Me.btFinancieel.Name = "btFinancieel"
        Me.btFinancieel.Size = New System.Drawing.Size(188, 79)
        Me.btFinancieel.TabIndex = 3
        Me.btFinancieel.TabStop = False
        Me.btFinancieel.UseVisualStyleBackColor = True
        '
        'btCashRegister
        '
        Me.btCashRegister.Enabled = False
        Me.btCashRegister.Image = My.Resources.Resources.register
        Me.btCashRegister.Location = New System.Drawing.Point(479, 251)
        Me.btCashRegister.Margin = New System.Windows.Forms.Padding(4)
        Me.btCashRegister.Name = "btCashRegister"
        Me.btCashRegister.Size = New System.Drawing.Size(396, 101)
        Me.btCashRegister.TabIndex = 2
        Me.btCashRegister.TabStop = False
        Me.btCashRegister.UseVisualStyleBackColor = True
        '
        'btInOut
        '
        Me.btInOut.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btInOut.Image = My.Resources.Resources.inout
        Me.btInOut.Location = New System.Drawing.Point(479, 154)
        Me.btInOut.Margin = New System.Windows.Forms.Padding(4)
        Me.btInOut.Name = "btInOut"
        Me.btInOut.Size = New System.Drawing.Size(400, 73)
        Me.btInOut.TabIndex = 1
        Me.btInOut.TabStop = False
        Me.btInOut.Text = "Arbeid IN / Arbeid UIT"
        Me.btInOut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btInOut.UseVisualStyleBackColor = False
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.CancelButton = Me.btlogin
        Me.ClientSize = New System.Drawing.Size(1347, 907)
        Me.ControlBox = False
        Me.Controls.Add(Me.vsExport)
        Me.Controls.Add(Me.txtbarcode)
        Me.Controls.Add(Me.txtkey)
        Me.Controls.Add(Me.lbllicense)
        Me.Controls.Add(Me.lblversion)
        Me.Controls.Add(Me.lblterminal)
        Me.Controls.Add(Me.lblhash)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.grmeldingen)
        Me.Controls.Add(Me.btTraining)
        Me.Controls.Add(Me.lblregistrationid)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.picStatus)
        Me.Controls.Add(Me.btOpen)
        Me.Controls.Add(Me.btTimeRegistrations)
        Me.Controls.Add(Me.btx)
        Me.Controls.Add(Me.btUsers)
        Me.Controls.Add(Me.btlogin)
        Me.Controls.Add(Me.btStop)
        Me.Controls.Add(Me.btStock)
        Me.Controls.Add(Me.btSetup)
        Me.Controls.Add(Me.btArticles)
        Me.Controls.Add(Me.btFinancieel)
        Me.Controls.Add(Me.btCashRegister)
        Me.Controls.Add(Me.btInOut)
        Me.Controls.Add(Me.StatusStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cassys R"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.grmeldingen.ResumeLayout(False)
        CType(Me.vsExport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
