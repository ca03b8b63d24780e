<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmcatconnection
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
        Me.txtResult = New System.Windows.Forms.TextBox()
        Me.txtstatus = New System.Windows.Forms.TextBox()
        Me.txtmessage = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'txtResult
        '
        Me.txtResult.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtResult.Location = New System.Drawing.Point(0, 274)
        Me.txtResult.Multiline = True
        Me.txtResult.Name = "txtResult"
        Me.txtResult.Size = New System.Drawing.Size(675, 147)
        Me.txtResult.TabIndex = 0
        '
        'txtstatus
        '
        Me.txtstatus.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtstatus.Location = New System.Drawing.Point(0, 0)
        Me.txtstatus.Multiline = True
        Me.txtstatus.Name = "txtstatus"
        Me.txtstatus.Size = New System.Drawing.Size(675, 131)
        Me.txtstatus.TabIndex = 1
        '
        'txtmessage
        '
        Me.txtmessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtmessage.Location = New System.Drawing.Point(0, 131)
        Me.txtmessage.Multiline = True
        Me.txtmessage.Name = "txtmessage"
        Me.txtmessage.Size = New System.Drawing.Size(675, 143)
        Me.txtmessage.TabIndex = 2
        '
        'frmcatconnection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(675, 421)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtmessage)
        Me.Controls.Add(Me.txtstatus)
        Me.Controls.Add(Me.txtResult)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmcatconnection"
        Me.Text = "CAT connections"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtResult As System.Windows.Forms.TextBox
    Friend WithEvents txtstatus As System.Windows.Forms.TextBox
    Friend WithEvents txtmessage As System.Windows.Forms.TextBox
End Class
