<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWalletAll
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWalletAll))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbusers = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbZ = New System.Windows.Forms.ComboBox()
        Me.txtdifference = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtpayed = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.vsrealpay = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.vsticketpay = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btSave = New System.Windows.Forms.Button()
        CType(Me.vsrealpay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vsticketpay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(482, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(138, 29)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Gebruiker : "
        '
        'cbusers
        '
        Me.cbusers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbusers.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbusers.FormattingEnabled = True
        Me.cbusers.Location = New System.Drawing.Point(612, 14)
        Me.cbusers.Name = "cbusers"
        Me.cbusers.Size = New System.Drawing.Size(294, 37)
        Me.cbusers.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 29)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "X/Z :"
        '
        'cbZ
        '
        Me.cbZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbZ.FormattingEnabled = True
        Me.cbZ.Location = New System.Drawing.Point(73, 12)
        Me.cbZ.Name = "cbZ"
        Me.cbZ.Size = New System.Drawing.Size(379, 37)
        Me.cbZ.TabIndex = 3
        '
        'txtdifference
        '
        Me.txtdifference.BackColor = System.Drawing.Color.White
        Me.txtdifference.Location = New System.Drawing.Point(670, 171)
        Me.txtdifference.Name = "txtdifference"
        Me.txtdifference.ReadOnly = True
        Me.txtdifference.Size = New System.Drawing.Size(176, 22)
        Me.txtdifference.TabIndex = 36
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(554, 174)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 17)
        Me.Label3.TabIndex = 35
        Me.Label3.Text = "Verschil :"
        '
        'txtpayed
        '
        Me.txtpayed.BackColor = System.Drawing.Color.White
        Me.txtpayed.Location = New System.Drawing.Point(670, 120)
        Me.txtpayed.Name = "txtpayed"
        Me.txtpayed.ReadOnly = True
        Me.txtpayed.Size = New System.Drawing.Size(176, 22)
        Me.txtpayed.TabIndex = 34
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(547, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(123, 17)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "Totaal ontvangen:"
        '
        'vsrealpay
        '
        Me.vsrealpay.ColumnInfo = resources.GetString("vsrealpay.ColumnInfo")
        Me.vsrealpay.ExtendLastCol = True
        Me.vsrealpay.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vsrealpay.Location = New System.Drawing.Point(13, 308)
        Me.vsrealpay.Margin = New System.Windows.Forms.Padding(4)
        Me.vsrealpay.Name = "vsrealpay"
        Me.vsrealpay.Rows.DefaultSize = 23
        Me.vsrealpay.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.vsrealpay.Size = New System.Drawing.Size(967, 286)
        Me.vsrealpay.StyleInfo = resources.GetString("vsrealpay.StyleInfo")
        Me.vsrealpay.TabIndex = 32
        '
        'txtTotal
        '
        Me.txtTotal.BackColor = System.Drawing.Color.White
        Me.txtTotal.Location = New System.Drawing.Point(670, 85)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(176, 22)
        Me.txtTotal.TabIndex = 31
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(547, 85)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(98, 17)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "Totaal omzet :"
        '
        'vsticketpay
        '
        Me.vsticketpay.ColumnInfo = resources.GetString("vsticketpay.ColumnInfo")
        Me.vsticketpay.ExtendLastCol = True
        Me.vsticketpay.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vsticketpay.Location = New System.Drawing.Point(13, 71)
        Me.vsticketpay.Margin = New System.Windows.Forms.Padding(4)
        Me.vsticketpay.Name = "vsticketpay"
        Me.vsticketpay.Rows.DefaultSize = 23
        Me.vsticketpay.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.vsticketpay.Size = New System.Drawing.Size(516, 229)
        Me.vsticketpay.StyleInfo = resources.GetString("vsticketpay.StyleInfo")
        Me.vsticketpay.TabIndex = 29
        '
        'Button1
        '
        Me.Button1.Image = My.Resources.Resources.accept
        Me.Button1.Location = New System.Drawing.Point(526, 631)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(144, 78)
        Me.Button1.TabIndex = 28
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btSave
        '
        Me.btSave.Image = My.Resources.Resources.save
        Me.btSave.Location = New System.Drawing.Point(337, 631)
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(144, 78)
        Me.btSave.TabIndex = 37
        Me.btSave.UseVisualStyleBackColor = True
        '
        'frmWalletAll
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1006, 818)
        Me.ControlBox = False
        Me.Controls.Add(Me.btSave)
        Me.Controls.Add(Me.txtdifference)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtpayed)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.vsrealpay)
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.vsticketpay)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cbZ)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbusers)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmWalletAll"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "alle ontvangsten controleren"
        CType(Me.vsrealpay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vsticketpay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbusers As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbZ As System.Windows.Forms.ComboBox
    Friend WithEvents txtdifference As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtpayed As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents vsrealpay As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents vsticketpay As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btSave As System.Windows.Forms.Button
End Class
