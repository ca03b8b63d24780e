<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHandleOrder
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
        Me.btdirect4 = New System.Windows.Forms.Button()
        Me.btDirect3 = New System.Windows.Forms.Button()
        Me.btDirect2 = New System.Windows.Forms.Button()
        Me.btDirect1 = New System.Windows.Forms.Button()
        Me.btTableName = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btdirect4
        '
        Me.btdirect4.Image = My.Resources.Resources.paymentmethodcardvisa
        Me.btdirect4.Location = New System.Drawing.Point(303, 17)
        Me.btdirect4.Margin = New System.Windows.Forms.Padding(4)
        Me.btdirect4.Name = "btdirect4"
        Me.btdirect4.Size = New System.Drawing.Size(209, 112)
        Me.btdirect4.TabIndex = 5
        Me.btdirect4.UseVisualStyleBackColor = True
        '
        'btDirect3
        '
        Me.btDirect3.Image = My.Resources.Resources.maestrocardpayment
        Me.btDirect3.Location = New System.Drawing.Point(65, 150)
        Me.btDirect3.Margin = New System.Windows.Forms.Padding(4)
        Me.btDirect3.Name = "btDirect3"
        Me.btDirect3.Size = New System.Drawing.Size(209, 112)
        Me.btDirect3.TabIndex = 4
        Me.btDirect3.UseVisualStyleBackColor = True
        '
        'btDirect2
        '
        Me.btDirect2.Image = My.Resources.Resources.paymentmethodmastercard
        Me.btDirect2.Location = New System.Drawing.Point(303, 150)
        Me.btDirect2.Margin = New System.Windows.Forms.Padding(4)
        Me.btDirect2.Name = "btDirect2"
        Me.btDirect2.Size = New System.Drawing.Size(209, 112)
        Me.btDirect2.TabIndex = 3
        Me.btDirect2.UseVisualStyleBackColor = True
        '
        'btDirect1
        '
        Me.btDirect1.Image = My.Resources.Resources.wallet
        Me.btDirect1.Location = New System.Drawing.Point(65, 15)
        Me.btDirect1.Margin = New System.Windows.Forms.Padding(4)
        Me.btDirect1.Name = "btDirect1"
        Me.btDirect1.Size = New System.Drawing.Size(209, 116)
        Me.btDirect1.TabIndex = 2
        Me.btDirect1.UseVisualStyleBackColor = True
        '
        'btTableName
        '
        Me.btTableName.Image = My.Resources.Resources.foodgrey
        Me.btTableName.Location = New System.Drawing.Point(65, 324)
        Me.btTableName.Margin = New System.Windows.Forms.Padding(4)
        Me.btTableName.Name = "btTableName"
        Me.btTableName.Size = New System.Drawing.Size(447, 112)
        Me.btTableName.TabIndex = 1
        Me.btTableName.UseVisualStyleBackColor = True
        '
        'btCancel
        '
        Me.btCancel.Image = My.Resources.Resources.delete
        Me.btCancel.Location = New System.Drawing.Point(65, 458)
        Me.btCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(447, 112)
        Me.btCancel.TabIndex = 0
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'frmHandleOrder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(580, 610)
        Me.ControlBox = False
        Me.Controls.Add(Me.btdirect4)
        Me.Controls.Add(Me.btDirect3)
        Me.Controls.Add(Me.btDirect2)
        Me.Controls.Add(Me.btDirect1)
        Me.Controls.Add(Me.btTableName)
        Me.Controls.Add(Me.btCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmHandleOrder"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Verwerking bestelling"
        Me.KeyPreview = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents btTableName As System.Windows.Forms.Button
    Friend WithEvents btDirect1 As System.Windows.Forms.Button
    Friend WithEvents btDirect2 As System.Windows.Forms.Button
    Friend WithEvents btDirect3 As System.Windows.Forms.Button
    Friend WithEvents btdirect4 As System.Windows.Forms.Button

End Class
