<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmtva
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmtva))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.cbfromz = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.cbtoz = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btRun = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btPrint = New System.Windows.Forms.ToolStripButton()
        Me.btExcel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btExit = New System.Windows.Forms.ToolStripButton()
        Me.vsTVA = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.cbTerminal = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.vsTVA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.cbfromz, Me.ToolStripLabel2, Me.cbtoz, Me.ToolStripLabel3, Me.cbTerminal, Me.ToolStripSeparator1, Me.btRun, Me.ToolStripSeparator2, Me.btPrint, Me.btExcel, Me.ToolStripSeparator3, Me.btExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(784, 39)
        Me.ToolStrip1.TabIndex = 5
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(29, 36)
        Me.ToolStripLabel1.Text = "Van:"
        '
        'cbfromz
        '
        Me.cbfromz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbfromz.Name = "cbfromz"
        Me.cbfromz.Size = New System.Drawing.Size(150, 39)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(27, 36)
        Me.ToolStripLabel2.Text = "Tot:"
        '
        'cbtoz
        '
        Me.cbtoz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbtoz.Name = "cbtoz"
        Me.cbtoz.Size = New System.Drawing.Size(150, 39)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 39)
        '
        'btRun
        '
        Me.btRun.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btRun.Image = My.Resources.Resources.run32
        Me.btRun.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btRun.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btRun.Name = "btRun"
        Me.btRun.Size = New System.Drawing.Size(36, 36)
        Me.btRun.Text = "Uitvoeren"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 39)
        '
        'btPrint
        '
        Me.btPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btPrint.Image = My.Resources.Resources.print_32
        Me.btPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btPrint.Name = "btPrint"
        Me.btPrint.Size = New System.Drawing.Size(36, 36)
        Me.btPrint.Text = "btPrint"
        '
        'btExcel
        '
        Me.btExcel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btExcel.Image = My.Resources.Resources.excell_32
        Me.btExcel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btExcel.Name = "btExcel"
        Me.btExcel.Size = New System.Drawing.Size(36, 36)
        Me.btExcel.Text = "Export to excel"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 39)
        '
        'btExit
        '
        Me.btExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btExit.Image = My.Resources.Resources.exit_32
        Me.btExit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btExit.Name = "btExit"
        Me.btExit.Size = New System.Drawing.Size(36, 36)
        Me.btExit.Text = "Sluit"
        '
        'vsTVA
        '
        Me.vsTVA.ColumnInfo = resources.GetString("vsTVA.ColumnInfo")
        Me.vsTVA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.vsTVA.Location = New System.Drawing.Point(0, 39)
        Me.vsTVA.Name = "vsTVA"
        Me.vsTVA.Rows.Count = 6
        Me.vsTVA.Rows.DefaultSize = 17
        Me.vsTVA.Size = New System.Drawing.Size(784, 522)
        Me.vsTVA.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.vsTVA.TabIndex = 6
        Me.vsTVA.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(56, 36)
        Me.ToolStripLabel3.Text = "Terminal:"
        '
        'cbTerminal
        '
        Me.cbTerminal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTerminal.Name = "cbTerminal"
        Me.cbTerminal.Size = New System.Drawing.Size(121, 39)
        '
        'frmtva
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.vsTVA)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "frmtva"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Overzicht BTW"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.vsTVA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cbfromz As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cbtoz As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btRun As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btExcel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents vsTVA As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cbTerminal As System.Windows.Forms.ToolStripComboBox
End Class
