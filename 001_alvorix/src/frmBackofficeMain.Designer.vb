<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBackofficeMain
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

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
    Me.btOpen = New System.Windows.Forms.ToolStripButton()
    Me.btSetupProducts = New System.Windows.Forms.ToolStripButton()
    Me.btUsers = New System.Windows.Forms.ToolStripButton()
    Me.btchangePayment = New System.Windows.Forms.ToolStripButton()
    Me.btTables = New System.Windows.Forms.ToolStripButton()
    Me.btIncome = New System.Windows.Forms.ToolStripButton()
    Me.bttva = New System.Windows.Forms.ToolStripButton()
    Me.btchangeprice = New System.Windows.Forms.ToolStripButton()
    Me.btProducten = New System.Windows.Forms.ToolStripButton()
    Me.btZ = New System.Windows.Forms.ToolStripButton()
    Me.btMoneyCount = New System.Windows.Forms.ToolStripButton()
    Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
    Me.btExit = New System.Windows.Forms.ToolStripButton()
    Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
    Me.lblconnection = New System.Windows.Forms.ToolStripStatusLabel()
    Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
    Me.ToolStrip1.SuspendLayout()
    Me.StatusStrip1.SuspendLayout()
    Me.SuspendLayout()
    '
    'ToolStrip1
    '
    Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
    Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btOpen, Me.btSetupProducts, Me.btUsers, Me.btchangePayment, Me.btTables, Me.btIncome, Me.bttva, Me.btchangeprice, Me.btProducten, Me.btZ, Me.btMoneyCount, Me.ToolStripButton1, Me.ToolStripSeparator1, Me.btExit})
    Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
    Me.ToolStrip1.Name = "ToolStrip1"
    Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
    Me.ToolStrip1.Size = New System.Drawing.Size(1599, 55)
    Me.ToolStrip1.TabIndex = 1
    Me.ToolStrip1.Text = "ToolStrip1"
    '
    'btOpen
    '
    Me.btOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.btOpen.Image = My.Resources.Resources.Open32
    Me.btOpen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.btOpen.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.btOpen.Name = "btOpen"
    Me.btOpen.Size = New System.Drawing.Size(36, 52)
    Me.btOpen.Text = "Open"
    '
    'btSetupProducts
    '
    Me.btSetupProducts.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.btSetupProducts.Image = My.Resources.Resources.products_32
    Me.btSetupProducts.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.btSetupProducts.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.btSetupProducts.Name = "btSetupProducts"
    Me.btSetupProducts.Size = New System.Drawing.Size(36, 52)
    Me.btSetupProducts.Text = "Producten"
    '
    'btUsers
    '
    Me.btUsers.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.btUsers.Image = My.Resources.Resources.users
    Me.btUsers.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.btUsers.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.btUsers.Name = "btUsers"
    Me.btUsers.Size = New System.Drawing.Size(36, 52)
    Me.btUsers.Text = "Gebruikers"
    '
    'btchangePayment
    '
    Me.btchangePayment.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.btchangePayment.Image = My.Resources.Resources.if_checkout_47678
    Me.btchangePayment.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.btchangePayment.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.btchangePayment.Name = "btchangePayment"
    Me.btchangePayment.Size = New System.Drawing.Size(36, 52)
    Me.btchangePayment.Text = "Betaalmethodes wijzigen"
    '
    'btTables
    '
    Me.btTables.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.btTables.Image = My.Resources.Resources.showtables
    Me.btTables.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.btTables.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.btTables.Name = "btTables"
    Me.btTables.Size = New System.Drawing.Size(36, 52)
    Me.btTables.Text = "Locaties en tafels"
    '
    'btIncome
    '
    Me.btIncome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.btIncome.Image = My.Resources.Resources.euro
    Me.btIncome.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.btIncome.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.btIncome.Name = "btIncome"
    Me.btIncome.Size = New System.Drawing.Size(36, 52)
    Me.btIncome.Text = "Inkomsten"
    '
    'bttva
    '
    Me.bttva.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.bttva.Image = My.Resources.Resources.tva32
    Me.bttva.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.bttva.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.bttva.Name = "bttva"
    Me.bttva.Size = New System.Drawing.Size(36, 52)
    Me.bttva.Text = "BTW berekening"
    '
    'btchangeprice
    '
    Me.btchangeprice.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.btchangeprice.Image = My.Resources.Resources.price32
    Me.btchangeprice.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.btchangeprice.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.btchangeprice.Name = "btchangeprice"
    Me.btchangeprice.Size = New System.Drawing.Size(36, 52)
    Me.btchangeprice.Text = "Verander prijzen"
    '
    'btProducten
    '
    Me.btProducten.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btProducten.ForeColor = System.Drawing.Color.Blue
    Me.btProducten.Image = My.Resources.Resources.products_32
    Me.btProducten.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.btProducten.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.btProducten.Name = "btProducten"
    Me.btProducten.Size = New System.Drawing.Size(46, 52)
    Me.btProducten.Text = "Z"
    Me.btProducten.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
    Me.btProducten.ToolTipText = "Z - producten"
    '
    'btZ
    '
    Me.btZ.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.btZ.Image = My.Resources.Resources.Z32
    Me.btZ.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.btZ.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.btZ.Name = "btZ"
    Me.btZ.Size = New System.Drawing.Size(36, 52)
    Me.btZ.Text = "Z-rapport"
    '
    'btMoneyCount
    '
    Me.btMoneyCount.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.btMoneyCount.Image = My.Resources.Resources._1497560306_moneybag_euro
    Me.btMoneyCount.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.btMoneyCount.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.btMoneyCount.Name = "btMoneyCount"
    Me.btMoneyCount.Size = New System.Drawing.Size(36, 52)
    Me.btMoneyCount.Text = "Ontvangsten"
    '
    'ToolStripSeparator1
    '
    Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
    Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 55)
    '
    'btExit
    '
    Me.btExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.btExit.Image = My.Resources.Resources.exit_32
    Me.btExit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.btExit.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.btExit.Name = "btExit"
    Me.btExit.Size = New System.Drawing.Size(36, 52)
    Me.btExit.Text = "Sluiten"
    '
    'StatusStrip1
    '
    Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
    Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblconnection})
    Me.StatusStrip1.Location = New System.Drawing.Point(0, 1135)
    Me.StatusStrip1.Name = "StatusStrip1"
    Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(2, 0, 21, 0)
    Me.StatusStrip1.Size = New System.Drawing.Size(1599, 30)
    Me.StatusStrip1.TabIndex = 2
    Me.StatusStrip1.Text = "StatusStrip1"
    '
    'lblconnection
    '
    Me.lblconnection.Name = "lblconnection"
    Me.lblconnection.Size = New System.Drawing.Size(150, 25)
    Me.lblconnection.Text = "Connected : geen"
    '
    'ToolStripButton1
    '
    Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.ToolStripButton1.Image = My.Resources.Resources.excell_32
    Me.ToolStripButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.ToolStripButton1.Name = "ToolStripButton1"
    Me.ToolStripButton1.Size = New System.Drawing.Size(36, 52)
    Me.ToolStripButton1.Visible = False
    '
    'frmBackofficeMain
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(1599, 1165)
    Me.Controls.Add(Me.StatusStrip1)
    Me.Controls.Add(Me.ToolStrip1)
    Me.IsMdiContainer = True
    Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
    Me.Name = "frmBackofficeMain"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Cassys Backoffice"
    Me.ToolStrip1.ResumeLayout(False)
    Me.ToolStrip1.PerformLayout()
    Me.StatusStrip1.ResumeLayout(False)
    Me.StatusStrip1.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
  Friend WithEvents btOpen As System.Windows.Forms.ToolStripButton
  Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
  Friend WithEvents lblconnection As System.Windows.Forms.ToolStripStatusLabel
  Friend WithEvents btProducten As System.Windows.Forms.ToolStripButton
  Friend WithEvents btIncome As System.Windows.Forms.ToolStripButton
  Friend WithEvents bttva As System.Windows.Forms.ToolStripButton
  Friend WithEvents btchangeprice As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents btExit As System.Windows.Forms.ToolStripButton
  Friend WithEvents btZ As System.Windows.Forms.ToolStripButton
  Friend WithEvents btSetupProducts As System.Windows.Forms.ToolStripButton
  Friend WithEvents btUsers As System.Windows.Forms.ToolStripButton
  Friend WithEvents btTables As System.Windows.Forms.ToolStripButton
  Friend WithEvents btMoneyCount As System.Windows.Forms.ToolStripButton
  Friend WithEvents btchangePayment As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
End Class
