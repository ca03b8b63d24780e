<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Wallet_check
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Wallet_check))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.vsticketpay = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.vsrealpay = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.txtpayed = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtdifference = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        CType(Me.vsticketpay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vsrealpay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Image = My.Resources.Resources.accept
        Me.Button1.Location = New System.Drawing.Point(397, 554)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(144, 78)
        Me.Button1.TabIndex = 0
        Me.Button1.UseVisualStyleBackColor = True
        '
        'vsticketpay
        '
        Me.vsticketpay.ColumnInfo = resources.GetString("vsticketpay.ColumnInfo")
        Me.vsticketpay.ExtendLastCol = True
        Me.vsticketpay.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vsticketpay.Location = New System.Drawing.Point(13, 24)
        Me.vsticketpay.Margin = New System.Windows.Forms.Padding(4)
        Me.vsticketpay.Name = "vsticketpay"
        Me.vsticketpay.Rows.Count = 1
        Me.vsticketpay.Rows.DefaultSize = 23
        Me.vsticketpay.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.vsticketpay.Size = New System.Drawing.Size(348, 191)
        Me.vsticketpay.StyleInfo = resources.GetString("vsticketpay.StyleInfo")
        Me.vsticketpay.TabIndex = 20
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(431, 62)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(131, 25)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Totaal omzet:"
        '
        'txtTotal
        '
        Me.txtTotal.BackColor = System.Drawing.Color.White
        Me.txtTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal.Location = New System.Drawing.Point(596, 62)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(176, 30)
        Me.txtTotal.TabIndex = 22
        '
        'vsrealpay
        '
        Me.vsrealpay.ColumnInfo = resources.GetString("vsrealpay.ColumnInfo")
        Me.vsrealpay.ExtendLastCol = True
        Me.vsrealpay.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vsrealpay.Location = New System.Drawing.Point(13, 223)
        Me.vsrealpay.Margin = New System.Windows.Forms.Padding(4)
        Me.vsrealpay.Name = "vsrealpay"
        Me.vsrealpay.Rows.Count = 1
        Me.vsrealpay.Rows.DefaultSize = 23
        Me.vsrealpay.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.vsrealpay.Size = New System.Drawing.Size(980, 303)
        Me.vsrealpay.StyleInfo = resources.GetString("vsrealpay.StyleInfo")
        Me.vsrealpay.TabIndex = 23
        '
        'txtpayed
        '
        Me.txtpayed.BackColor = System.Drawing.Color.White
        Me.txtpayed.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtpayed.Location = New System.Drawing.Point(596, 115)
        Me.txtpayed.Name = "txtpayed"
        Me.txtpayed.ReadOnly = True
        Me.txtpayed.Size = New System.Drawing.Size(176, 30)
        Me.txtpayed.TabIndex = 25
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(431, 115)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(170, 25)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Totaal ontvangen:"
        '
        'txtdifference
        '
        Me.txtdifference.BackColor = System.Drawing.Color.White
        Me.txtdifference.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdifference.Location = New System.Drawing.Point(596, 151)
        Me.txtdifference.Name = "txtdifference"
        Me.txtdifference.ReadOnly = True
        Me.txtdifference.Size = New System.Drawing.Size(176, 30)
        Me.txtdifference.TabIndex = 27
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(431, 151)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(93, 25)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Verschil :"
        '
        'Wallet_check
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1006, 661)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtdifference)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtpayed)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.vsrealpay)
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.vsticketpay)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "Wallet_check"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Wallet_check"
        CType(Me.vsticketpay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vsrealpay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents vsticketpay As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents vsrealpay As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtpayed As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtdifference As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
