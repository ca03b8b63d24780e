<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRecycle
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRecycle))
        Me.vsRecycle = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btRecycle = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        CType(Me.vsRecycle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'vsRecycle
        '
        Me.vsRecycle.ColumnInfo = resources.GetString("vsRecycle.ColumnInfo")
        Me.vsRecycle.ExtendLastCol = True
        Me.vsRecycle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vsRecycle.Location = New System.Drawing.Point(16, 15)
        Me.vsRecycle.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.vsRecycle.Name = "vsRecycle"
        Me.vsRecycle.Rows.DefaultSize = 23
        Me.vsRecycle.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.vsRecycle.Size = New System.Drawing.Size(521, 322)
        Me.vsRecycle.StyleInfo = resources.GetString("vsRecycle.StyleInfo")
        Me.vsRecycle.TabIndex = 0
        Me.vsRecycle.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'btRecycle
        '
        Me.btRecycle.Image = My.Resources.Resources.trash16
        Me.btRecycle.Location = New System.Drawing.Point(581, 15)
        Me.btRecycle.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btRecycle.Name = "btRecycle"
        Me.btRecycle.Size = New System.Drawing.Size(163, 122)
        Me.btRecycle.TabIndex = 1
        Me.btRecycle.UseVisualStyleBackColor = True
        '
        'btCancel
        '
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.Image = My.Resources.Resources.delete
        Me.btCancel.Location = New System.Drawing.Point(581, 204)
        Me.btCancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(163, 133)
        Me.btCancel.TabIndex = 2
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'frmRecycle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.CancelButton = Me.btCancel
        Me.ClientSize = New System.Drawing.Size(777, 362)
        Me.ControlBox = False
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btRecycle)
        Me.Controls.Add(Me.vsRecycle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "frmRecycle"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Corrigeer ticket"
        Me.KeyPreview = True
        CType(Me.vsRecycle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents vsRecycle As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btRecycle As System.Windows.Forms.Button
    Friend WithEvents btCancel As System.Windows.Forms.Button
End Class
